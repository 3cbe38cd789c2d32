' Stand-in for DevExpress DevExpress.XtraEditors (the control suite cannot be had here): editors, repository items and their item collections.

Namespace DevExpress.XtraEditors

Public Enum LabelAutoSizeMode
    [Default]
    Vertical
End Enum

Public Enum SplitFixedPanel
    None
    Panel1
    Panel2
End Enum

Public Enum SplitPanelVisibility
    Both
    Panel1
    Panel2
End Enum

End Namespace
