' Stand-in for DevExpress DevExpress.Data (the control suite cannot be had here): appearance, images, shared helpers.

Namespace DevExpress.Data

Public Enum ColumnSortOrder
    None
    Ascending
    Descending
End Enum

Public Enum SummaryItemType
    None
    Sum
    Count
End Enum

End Namespace
