' Stand-in for DevExpress DevExpress.XtraEditors.Mask, DevExpress.XtraEditors.Repository (the control suite cannot be had here): editors, repository items and their item collections.

Namespace DevExpress.XtraEditors.Mask

Public Class MaskProperties
    ''' <summary>
    ''' TextEdit does not apply these settings, so its input is not masked, unlike DevExpress.
    ''' </summary>
    Public Property EditMask As String
    Public Property MaskType As MaskType
    Public Property UseMaskAsDisplayFormat As Boolean
End Class

Public Enum MaskType
    None
    RegEx
End Enum

End Namespace

Namespace DevExpress.XtraEditors.Repository

Public Class RepositoryItem
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.ISupportInitialize
    Public Property AutoHeight As Boolean
    Public Property Name As String
    Public ReadOnly Property Appearance As New AppearanceObject
    Public Property [ReadOnly] As Boolean
    Public Property AllowFocused As Boolean
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class RepositoryItemButtonEdit
    Inherits RepositoryItemTextEdit
    Public Sub New()
    End Sub
    Public ReadOnly Property Buttons As New EditorButtonCollection
    Public Event ButtonClick As ButtonPressedEventHandler
    Public Property TextEditStyle As TextEditStyles

    ''' <summary>A button of a grid cell that shows this editor was clicked.</summary>
    Friend Sub RaiseButtonClick(sender As Object, b As EditorButton)
        RaiseEvent ButtonClick(sender, New ButtonPressedEventArgs(b))
    End Sub
End Class

Public Class RepositoryItemCalcEdit
    Inherits RepositoryItemPopupBase
End Class

Public Class RepositoryItemCheckEdit
    Inherits RepositoryItem
    Public Sub New()
    End Sub
    Public Property ValueChecked As Object = True
    Public Property ValueUnchecked As Object = False
    Public Property Caption As String
    Public Property NullStyle As StyleIndeterminate
End Class

Public Class RepositoryItemCollection
    Inherits DXCollection(Of RepositoryItem)
    Default Public Overloads ReadOnly Property Item(name As String) As RepositoryItem
        Get
            For Each r As RepositoryItem In Me
                If String.Equals(r.Name, name, StringComparison.Ordinal) Then Return r
            Next
            Return Nothing
        End Get
    End Property
End Class

Public Class RepositoryItemComboBox
    Inherits RepositoryItemPopupBase
    Public Sub New()
    End Sub
    Public ReadOnly Property Items As New ComboBoxItemCollection
End Class

Public Class RepositoryItemDateEdit
    Inherits RepositoryItemPopupBase
    Public Sub New()
    End Sub
    Public ReadOnly Property CalendarTimeProperties As New RepositoryItemTimeEdit
    Public Property ShowWeekNumbers As Boolean
End Class

Public Class RepositoryItemGridLookUpEdit
    Inherits RepositoryItemGridLookUpEditBase
    Public Sub New()
    End Sub
    Public ReadOnly Property View As GridView
        Get
            ' This is Nothing until PopupView is set, whereas DevExpress creates a GridView for
            ' the popup by default.
            Return TryCast(PopupView, GridView)
        End Get
    End Property
    Public Property PopupView As ColumnView
    Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
End Class

Public Class RepositoryItemImageComboBox
    Inherits RepositoryItemComboBox
    Public Sub New()
    End Sub
    Public Shadows ReadOnly Property Items As New ImageComboBoxItemCollection
    Public Property LargeImages As Object
    Public Property SmallImages As Object
    Public Property GlyphAlignment As HorzAlignment
End Class

Public Class RepositoryItemMarqueeProgressBar
    Inherits RepositoryItemBaseProgressBar
    Public Sub New()
    End Sub
End Class

Public Class RepositoryItemMemoEdit
    Inherits RepositoryItemTextEdit
    Public Sub New()
    End Sub
End Class

Public Class RepositoryItemMemoExEdit
    Inherits RepositoryItemPopupBase
    Public Sub New()
    End Sub
    Public Property ShowIcon As Boolean
    Public Property ScrollBars As ScrollBars
End Class

Public Class RepositoryItemProgressBar
    Inherits RepositoryItemBaseProgressBar
    Public Sub New()
    End Sub
    Public Property Maximum As Integer = 100
    Public Property [Step] As Integer = 10
    Public Property PercentView As Boolean
End Class

Public Class RepositoryItemRadioGroup
    Inherits RepositoryItem
    Public Sub New()
    End Sub
    Public ReadOnly Property Items As New RadioGroupItemCollection
End Class

Public Class RepositoryItemSpinEdit
    Inherits RepositoryItemButtonEdit
    ''' <summary>
    ''' SpinEdit does not read IsFloatValue, so it steps and accepts decimals either way. In
    ''' DevExpress, False limits the value to whole numbers.
    ''' </summary>
    Public Property IsFloatValue As Boolean
    Public Property MaxValue As Decimal
    Public Property MinValue As Decimal
End Class

Public Class RepositoryItemTextEdit
    Inherits RepositoryItem
    Public Property ValidateOnEnterKey As Boolean
    Public ReadOnly Property Mask As New MaskProperties
    Public Sub New()
    End Sub
    Public Property CharacterCasing As CharacterCasing
    Public Property MaxLength As Integer
    Public Property PasswordChar As Char
End Class

Public Class RepositoryItemTimeEdit
    Inherits RepositoryItemButtonEdit
End Class

Public Class RepositoryItemBaseProgressBar
    Inherits RepositoryItem
    Public Property ShowTitle As Boolean
    Public Property ProgressViewStyle As ProgressViewStyle
End Class

Public Class RepositoryItemGridLookUpEditBase
    Inherits RepositoryItemPopupBase
    Public Property DataSource As Object
    Public Property DisplayMember As String
    Public Property ValueMember As String
End Class

Public Class RepositoryItemPopupBase
    Inherits RepositoryItemButtonEdit
    Public Property PopupFormSize As Size
End Class

End Namespace
