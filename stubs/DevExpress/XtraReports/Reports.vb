' Stand-in for DevExpress DevExpress.XtraReports.UI (the control suite cannot be had here): reports.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Collections.Specialized
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.StyleFormatConditions

Namespace DevExpress.XtraReports.UI

Public Class Band
    Inherits XRControl
    Public Property Height As Single
End Class

Public Class BandCollection
    Inherits DXCollection(Of Band)
End Class

Public Class BottomMarginBand
    Inherits Band
    Public Sub New()
    End Sub
End Class

Public Class DetailBand
    Inherits Band
    Public Sub New()
    End Sub
End Class

Public Class ReportDesignTool
End Class

Public Class ReportPrintTool
    Public Sub New(report As XtraReport)
        Me.Report = report
    End Sub
    Public ReadOnly Property Report As XtraReport
    Public Sub Print(printerName As String)
    End Sub
    Public Sub Print()
    End Sub
    Public Function PrintDialog() As Boolean?
        Return Nothing
    End Function
    Public Sub ShowPreview()
    End Sub
    Public Sub ShowPreviewDialog()
    End Sub
End Class

Public Class TopMarginBand
    Inherits Band
    Public Sub New()
    End Sub
End Class

Public Class XRControl
    Inherits System.ComponentModel.Component
    Public Property Name As String
End Class

Public Class XtraReport
    Inherits XtraReportBase
    Implements System.ComponentModel.ISupportInitialize
    Public Sub LoadLayout(fileName As String)
    End Sub
    Public Sub CreateDocument()
    End Sub
    Public ReadOnly Property PrintingSystem As New PrintingSystem
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class XtraReportBase
    Inherits Band
    Public Property DataSource As Object
    Public ReadOnly Property Bands As New BandCollection
End Class

End Namespace
