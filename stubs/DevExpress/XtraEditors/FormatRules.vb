' Stand-in for DevExpress DevExpress.XtraEditors (the control suite cannot be had here): editors, repository items and their item collections.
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
