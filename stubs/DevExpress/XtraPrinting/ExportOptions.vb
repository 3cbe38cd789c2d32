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

Public Class EmailOptions
    Public Property Body As String
    Public Property Subject As String
End Class

Public Class ExportOptions
    Public ReadOnly Property Email As New EmailOptions
    Public ReadOnly Property Pdf As New PdfExportOptions
    Public ReadOnly Property PrintPreview As New PrintPreviewOptions
End Class

Public Class PdfDocumentOptions
    Public Property Application As String
    Public Property Author As String
    Public Property Keywords As String
    Public Property Subject As String
    Public Property Title As String
End Class

Public Class PdfExportOptions
    Public ReadOnly Property DocumentOptions As New PdfDocumentOptions
    Public Property Compressed As Boolean
    Public Property ImageQuality As PdfJpegImageQuality
End Class

Public Class PrintPreviewOptions
    Public Property ActionAfterExport As ActionAfterExport
    Public Property DefaultExportFormat As PrintingSystemCommand
    Public Property DefaultFileName As String
    Public Property DefaultSendFormat As PrintingSystemCommand
    Public Property SaveMode As SaveMode
    Public Property ShowOptionsBeforeExport As Boolean
End Class

End Namespace
