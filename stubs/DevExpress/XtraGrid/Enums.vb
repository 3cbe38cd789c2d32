' Stand-in for DevExpress DevExpress.XtraGrid, DevExpress.XtraGrid.Views.Base, DevExpress.XtraGrid.Views.Grid (the control suite cannot be had here): grid control, views, columns, options.
Namespace DevExpress.XtraGrid

Public Enum ColumnFilterMode
    Value
    DisplayText
End Enum

Public Enum ColumnSortMode
    [Default]
    Value
    Custom
End Enum

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

Public Enum ShowButtonModeEnum
    [Default]
    ShowAlways
End Enum

Public Enum ShowFilterPanelMode
    [Default]
    Never
End Enum

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

Public Enum DetailExpandButtonMode
    [Default]
    CheckAllDetails
End Enum

Public Enum DrawFocusRectStyle
    None
    RowFocus
End Enum

End Namespace
