' Stand-in for DevExpress DevExpress.XtraPrinting (the control suite cannot be had here): printing system and links.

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
    ''' <summary>
    ''' This stub's WritePdf ignores this flag and never compresses; the suite compresses PDF
    ''' streams when it is set.
    ''' </summary>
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
