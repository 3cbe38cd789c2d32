' Resources of the project: blank placeholder images for the names the designer code uses.
Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Plantafel4.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Excel_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Excel_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property alarmclock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("alarmclock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bookmark() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bookmark", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_preferences() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_preferences", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_view_new() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_view_new", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_view_reset() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_view_reset", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calendar_preferences() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("calendar_preferences", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calendar_warning() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("calendar_warning", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property colors() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("colors", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property column_preferences() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("column_preferences", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property components() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("components", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cubes_print() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cubes_print", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disk_blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("disk_blue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_lock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_lock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property door() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("door", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_preferences() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_preferences", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_germany() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_germany", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_usa() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_usa", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property funnel_preferences() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("funnel_preferences", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gear_preferences() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gear_preferences", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property layout_center() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("layout_center", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property layout_horizontal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("layout_horizontal", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property layout_vertical() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("layout_vertical", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property node_print() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("node_print", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property note_pinned() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("note_pinned", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property palette() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("palette", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer_clock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer_clock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer_floppy_disk() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer_floppy_disk", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer_preferences() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer_preferences", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer_view() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer_view", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property recycle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("recycle", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property refresh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property row_preferences() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("row_preferences", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property selection_down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("selection_down", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property selection_up() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("selection_up", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property server() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("server", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property server_lock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("server_lock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property star_yellow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("star_yellow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property star_yellow_delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("star_yellow_delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property star_yellow_floppy_disk() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("star_yellow_floppy_disk", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property table_selection_block() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("table_selection_block", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_code_colored() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_code_colored", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_code_print() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_code_print", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_tree() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_tree", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property window_sidebar() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("window_sidebar", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
