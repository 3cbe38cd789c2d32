' Stand-in for DevExpress DevExpress.XtraEditors (the control suite cannot be had here): editors, repository items and their item collections.

Namespace DevExpress.XtraEditors

Public Class FormatConditionRuleValue
    Inherits FormatConditionRuleAppearanceBase
    Public Sub New()
    End Sub
    Public Property Condition As FormatCondition
    Public Property Value1 As Object
End Class

Public Enum FormatCondition
    None
    Equal
End Enum

Public Class FormatConditionRuleAppearanceBase
    Inherits FormatConditionRuleBase
    Public ReadOnly Property Appearance As New AppearanceObject
End Class

Public Class FormatConditionRuleBase
End Class

Public Class StyleFormatConditionBase
    Public ReadOnly Property Appearance As New AppearanceObject
    Public Property Condition As FormatConditionEnum
    Public Property Value1 As Object
    Public Property Value2 As Object
    Public Property Expression As String
End Class

End Namespace
