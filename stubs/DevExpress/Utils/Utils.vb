' Stand-in for DevExpress DevExpress.Utils, DevExpress.Utils.Menu (the control suite cannot be had here): appearance, images, shared helpers.

Namespace DevExpress.Utils

Public Class KeyShortcut
    Public Sub New(key As Keys)
        Me.Key = key
    End Sub
    Public ReadOnly Property Key As Keys
End Class

Public Class OptionsLayoutBase
    Public Shared ReadOnly Property FullLayout As New OptionsLayoutBase
End Class

''' <summary>
''' In this stub these settings are only stored and nothing shows tooltips, whereas DevExpress draws
''' its tooltips from them.
''' </summary>
Public Class ToolTipController
    Inherits System.ComponentModel.Component
    Public Shared ReadOnly Property DefaultController As New ToolTipController
    Public Property AllowHtmlText As Boolean
    Public ReadOnly Property Appearance As New AppearanceObject
    Public ReadOnly Property AppearanceTitle As New AppearanceObject
    Public Property AutoPopDelay As Integer
    Public Property InitialDelay As Integer
    Public Property ToolTipType As ToolTipType
End Class

Public Enum DefaultBoolean
    [Default]
    [True]
    [False]
End Enum

Public Enum FormatType
    None
    Numeric
    DateTime
    Custom
End Enum

Public Enum HorzAlignment
    [Default]
    Near
    Center
End Enum

Public Enum ToolTipAnchor
    [Default]
End Enum

Public Enum ToolTipType
    [Default]
    SuperTip
End Enum

Public Enum VertAlignment
    [Default]
    Center
    Bottom
End Enum

Public Enum WordWrap
    [Default]
    Wrap
    NoWrap
End Enum

End Namespace

Namespace DevExpress.Utils.Menu

Public Interface IDXMenuManager
End Interface

End Namespace
