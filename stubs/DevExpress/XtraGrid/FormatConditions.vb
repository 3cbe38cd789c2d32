' Stand-in for DevExpress DevExpress.XtraGrid (the control suite cannot be had here): style format conditions and format rules of a view; the view evaluates them for every cell it shows or prints.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid

Public Class GridFormatRule
    Public Sub New()
    End Sub
    Public Property Column As GridColumn
    Public Property Name As String
    Public Property Rule As FormatConditionRuleBase
    Public Property ApplyToRow As Boolean
    Public Property ColumnApplyTo As GridColumn
    Public Property Enabled As Boolean = True
    Public Property StopIfTrue As Boolean
End Class

Public Class GridFormatRuleCollection
    Inherits DevExpress.Utils.DXCollection(Of GridFormatRule)
    Public Sub New()
    End Sub
    Friend Sub New(view As ColumnView)
        AfterChange = Sub() view.SettingsChanged(False)
    End Sub
End Class

Public Class StyleFormatCondition
    Inherits StyleFormatConditionBase
    Public Sub New()
    End Sub
    Public Sub New(condition As FormatConditionEnum, column As GridColumn, tag As Object, value1 As Object)
        Me.Condition = condition
        Me.Column = column
        Me.Tag = tag
        Me.Value1 = value1
    End Sub
    Public Property Column As GridColumn
    Public Property ApplyToRow As Boolean
    Public Property Tag As Object
End Class

Public Class StyleFormatConditionCollection
    Inherits DevExpress.Utils.DXCollection(Of Global.DevExpress.XtraGrid.StyleFormatCondition)
    Public Sub New()
    End Sub
    Friend Sub New(view As ColumnView)
        AfterChange = Sub() view.SettingsChanged(False)
    End Sub
End Class

Public Enum FormatConditionEnum
    None
    Equal
    NotEqual
    Between
    NotBetween
    Less
    Greater
    GreaterOrEqual
    LessOrEqual
    Expression
End Enum

End Namespace
