' Stand-in for DevExpress DevExpress.Utils (the control suite cannot be had here): appearance, images, shared helpers.

Namespace DevExpress.Utils

Public Class AppearanceObject
    Public ReadOnly Property Options As New AppearanceOptions
    Public Property BackColor As Color
    Public Property ForeColor As Color
    Public Property Font As Font
    Public ReadOnly Property TextOptions As New TextOptions
    Public Property BackColor2 As Color
    Public Property GradientMode As System.Drawing.Drawing2D.LinearGradientMode
    ''' <summary>
    ''' ApplyTo copies only the colours and the font. TextOptions, BackColor2 and GradientMode go
    ''' unused, though DevExpress paints alignment and gradients from them.
    ''' </summary>
    Friend Sub ApplyTo(c As System.Windows.Forms.Control)
        If Options.UseBackColor AndAlso BackColor <> Color.Empty Then c.BackColor = BackColor
        If Options.UseForeColor AndAlso ForeColor <> Color.Empty Then c.ForeColor = ForeColor
        If Options.UseFont AndAlso Font IsNot Nothing Then c.Font = Font
    End Sub
End Class

Public Class AppearanceOptions
    Public Property UseBackColor As Boolean
    Public Property UseForeColor As Boolean
    Public Property UseFont As Boolean
    Public Property UseTextOptions As Boolean
End Class

Public Class FormatInfo
    Public Property FormatType As FormatType
    Public Property FormatString As String
End Class

Public Class SerializableAppearanceObject
    Inherits AppearanceObject
    Public Sub New()
    End Sub
End Class

Public Class TextOptions
    Public Property HAlignment As HorzAlignment
    Public Property WordWrap As WordWrap
    Public Property VAlignment As VertAlignment
End Class

End Namespace
