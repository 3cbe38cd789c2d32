' Stand-in for DevExpress DevExpress.XtraPrinting (the control suite cannot be had here): printing system and links.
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

Namespace DevExpress.XtraPrinting

Public Class BrickGraphics
    Public Function DrawPageInfo(pageInfo As PageInfo, format As String, foreColor As Color, rect As RectangleF, sides As BorderSide) As PageInfoBrick
        Return Nothing
    End Function
End Class

Public Class ComponentPrinterBase
    Public Shared Function IsPrintingAvailable(throwException As Boolean) As Boolean
        Return True
    End Function
End Class

Public Class CreateAreaEventArgs
    Inherits System.EventArgs
    Public Property Graph As BrickGraphics
End Class

Public Class LinkCollection
    Inherits DXCollection(Of LinkBase)
End Class

Public Class PageFooterArea
    Inherits PageArea
End Class

Public Class PageHeaderFooter
    Public Sub New()
    End Sub
    Public ReadOnly Property Footer As New PageFooterArea
End Class

Public Class PageInfoBrick
    Inherits TextBrick
    Public Property Alignment As BrickAlignment
    Public Property AutoWidth As Boolean
    Public Property Font As Font
    Public Property LineAlignment As BrickAlignment
End Class

Public Class PrintableComponentLink
    Inherits PrintableComponentLinkBase
    Public Sub New()
    End Sub
    Public Sub New(printingSystem As PrintingSystem)
        Me.PrintingSystem = printingSystem
    End Sub
End Class

Public Class PrintingSystem
    Inherits PrintingSystemBase
    Public Sub New()
    End Sub
End Class

Public Class PrintingSystemBase
    Inherits System.ComponentModel.Component
    Public ReadOnly Property ExportOptions As New ExportOptions
    Public ReadOnly Property Links As New LinkCollection
    Public Sub SetCommandVisibility(command As PrintingSystemCommand, visibility As CommandVisibility)
    End Sub
End Class

Public Enum ActionAfterExport
    None
End Enum

Public Enum BorderSide
    None
End Enum

Public Enum BrickAlignment
    None
    Near
    Center
    Far
End Enum

Public Enum CommandVisibility
    None
End Enum

Public Enum PageInfo
    None
    DateTime
    NumberOfTotal
End Enum

Public Enum PdfJpegImageQuality
    Low
End Enum

Public Enum PrintingSystemCommand
    None
End Enum

Public Enum SaveMode
    None
End Enum

Public Interface IPrintable
End Interface

Public Class LinkBase
    Inherits System.ComponentModel.Component
    Public Property Margins As New Margins(100, 100, 100, 100)
    Public Property Landscape As Boolean
    Public Property PaperKind As PaperKind
    Public Sub ShowPreview()
    End Sub
    Public Sub CreateDocument()
    End Sub
    Public Sub ShowPreviewDialog()
    End Sub
    Public Event CreateMarginalFooterArea As CreateAreaEventHandler
    Public Event CreateMarginalHeaderArea As CreateAreaEventHandler
    Public Property CustomPaperSize As Size
    Public Property PageHeaderFooter As Object
    Public Property PaperName As String
    Public Property PrintingSystem As PrintingSystem
End Class

Public Class PageArea
    Public ReadOnly Property Content As New StringCollection
    Public Property LineAlignment As BrickAlignment
End Class

Public Class PrintableComponentLinkBase
    Inherits LinkBase
    Public Property Component As IPrintable
End Class

Public Class TextBrick
    Inherits VisualBrick
End Class

Public Class VisualBrick
    Inherits Brick
End Class

Public Class Brick
End Class

Public Delegate Sub CreateAreaEventHandler(sender As Object, e As CreateAreaEventArgs)

End Namespace
