Imports DevExpress.XtraReports.UI
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class XtraReport
  Inherits DevExpress.XtraReports.UI.XtraReport

  Public Sub New()
    InitializeComponent()
  End Sub

  'XtraReport overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the XtraReport designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the XtraReport designer
  'It can be modified using the XtraReport designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    components = New ComponentModel.Container
    Detail = New DetailBand
    TopMargin = New TopMarginBand
    BottomMargin = New BottomMarginBand
    CType(Me, ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail
    '
    Detail.Name = "Detail"
    '
    'TopMargin
    '
    TopMargin.Height = 100
    TopMargin.Name = "TopMargin"
    '
    'BottomMargin
    '
    BottomMargin.Height = 100
    BottomMargin.Name = "BottomMargin"
    '
    'XtraReport
    '
    Bands.AddRange(New Band() {Detail, TopMargin, BottomMargin})
    CType(Me, ComponentModel.ISupportInitialize).EndInit()

  End Sub

  Friend WithEvents Detail As DetailBand
  Friend WithEvents TopMargin As TopMarginBand
  Friend WithEvents BottomMargin As BottomMarginBand
End Class
