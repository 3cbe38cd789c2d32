' Saves, lists, restores and deletes DevExpress grid view layouts as XML files with the extension
' .lay, and resets views to an unfiltered, unsorted state. Every file operation builds its folder
' the same way: LayoutStoragePath resolves the optional path against the Layout folder under the
' start directory, and the view's caption, if any, is then added as a subfolder, so each captioned
' view keeps its own set of layouts. The ListBox and list-of-views overloads only pick a name or
' loop, then hand off to the single-view overload. Errors are written to ERROR.LOG and reported as
' False or an empty list instead of being thrown.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports DXGridView = DevExpress.XtraGrid.Views.Grid.GridView
Imports Universal4
Friend Class GridLayoutFunctions

#Region "VARIABLEN"
#Region "KONSTANTEN"
    ''' <summary>
    ''' Built once from the start directory, e.g. "C:\App" gives "C:\App\Layout\". The trailing
    ''' backslash lets LayoutStoragePath append a relative path directly.
    ''' </summary>
    Private Shared LayoutBasePath As String = Application.StartupPath & "\Layout\"
#End Region
#End Region

#Region "GET LISTEN"


    ''' <summary>
    ''' Holt alle verfügbaren Layouts und fügt Sie in die ListBox ein
    ''' </summary>
    ''' <param name="GridView">AdvBandedGridView</param>
    ''' <param name="ListBox">Listbox</param>
    ''' <returns>Boolean</returns>
    Public Shared Function GetLayoutList(ByRef GridView As DXGridView, ByRef ListBox As ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        ' Fills the box from the list overload below, in the order the folder returns the files.
        ' If that overload fails or the folder is missing, it returns an empty list, so the box is
        ' simply emptied and True is still returned.
        Try
            Dim sLayouts As List(Of String) = GetLayoutList(GridView, LayoutPath)

            With ListBox
                .Items.Clear()
                For i = 0 To sLayouts.Count - 1
                    .Items.Add(sLayouts(i))
                Next
                ' Clears any selection, so the Save, Load and Delete overloads that read the box
                ' see SelectedIndex -1 until the user picks a name. Save then offers no default
                ' name, while Load and Delete return False.
                .SelectedIndex = -1
            End With

            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Holt alle verfügbaren Layouts und gibt diese als Liste zurück
    ''' </summary>
    ''' <param name="GridView">AdvBandedGridView</param>
    ''' <returns> As List(Of String)</returns>
    Public Shared Function GetLayoutList(ByRef GridView As DXGridView, Optional LayoutPath As String = Nothing) As List(Of String)
        ' Returns an empty list, never Nothing, when the folder is missing or an error occurs, so
        ' callers can loop over the result without a null check.
        Try
            Dim lList As New List(Of String)
            Dim sLayoutPath As String = LayoutStoragePath(LayoutPath)
            ' Uses the same caption subfolder rule as save, load and delete, so only layouts saved
            ' from a view with this caption are listed.
            If Database.NINS(GridView.ViewCaption, "", "").Length > 0 Then sLayoutPath &= Database.NINS(GridView.ViewCaption, "", "") & "\"
            If IO.Directory.Exists(sLayoutPath) Then
                ' A three-letter extension in the search pattern also matches longer extensions
                ' that begin with it, so a file such as "A.layout" would be listed as "A".
                Dim sLayouts As String() = IO.Directory.GetFiles(path:=sLayoutPath, searchPattern:="*.lay")
                For i = 0 To sLayouts.Length - 1
                    ' Each entry is a full path. Everything up to the last slash or backslash and
                    ' everything from the last dot onward is cut, e.g.
                    ' "C:\App\Layout\Orders\My.Old.lay" becomes "My.Old".
                    If sLayouts(i).Length > 4 Then
                        sLayouts(i) = sLayouts(i).Substring(sLayouts(i).LastIndexOfAny({"\"c, "/"c}) + 1)
                        sLayouts(i) = sLayouts(i).Substring(0, sLayouts(i).LastIndexOf("."))
                        ' Names beginning with "!" are left out of the list, yet LoadLayout and
                        ' DeleteLayout still find them when given the name directly.
                        If Not sLayouts(i).StartsWith("!") Then lList.Add(sLayouts(i))
                    End If
                Next

                Return lList
            Else
                Return New List(Of String)
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return New List(Of String)
        End Try
    End Function


#End Region

#Region "LAYOUT SPEICHERN"
    Public Shared Function SaveLayout(ByVal GridViewList As List(Of DXGridView), ByRef ListBox As ListBoxControl, Optional ByVal LayoutName As String = Nothing, Optional LayoutPath As String = Nothing) As Boolean
        Try
            ' Every view is tried even after one fails, and the result is True only when all
            ' succeed; an empty list gives True. With LayoutName Nothing, each view shows its own
            ' name prompt.
            Dim bReturn As Boolean = True
            For i = 0 To GridViewList.Count - 1
                If Not SaveLayout(GridViewList(i), ListBox, LayoutName, LayoutPath) Then
                    bReturn = False
                End If
            Next
            Return bReturn
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Speichert das aktuelle Layout
    ''' </summary>
    ''' <param name="GridView">AdvBandedGridView</param>
    ''' <param name="LayoutName">Name des Layouts</param>
    ''' <returns>Boolean</returns>
    Public Shared Function SaveLayout(ByRef GridView As DXGridView, ByRef ListBox As ListBoxControl, Optional ByVal LayoutName As String = Nothing, Optional LayoutPath As String = Nothing) As Boolean
        Try
            Dim sDefaultName As String = Nothing
            ' The selected entry only becomes the text prefilled in the name prompt; when a
            ' LayoutName is given, it is not used.
            If ListBox.SelectedIndex >= 0 Then sDefaultName = Database.NINS(ListBox.SelectedValue, "", "")

            Return SaveLayout(GridView, sDefaultName, LayoutName, LayoutPath)
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try

    End Function
    Public Shared Function SaveLayout(ByVal GridViewList As List(Of DXGridView), Optional DefaultName As String = Nothing, Optional ByVal LayoutName As String = Nothing, Optional LayoutPath As String = Nothing) As Boolean
        Try
            ' As in the ListBox variant, all views are attempted with one prompt per view when
            ' LayoutName is Nothing, and the same DefaultName is offered each time.
            Dim bReturn As Boolean = True
            For i = 0 To GridViewList.Count - 1
                If Not SaveLayout(GridViewList(i), DefaultName, LayoutName, LayoutPath) Then
                    bReturn = False
                End If
            Next
            Return bReturn
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Speichert das aktuelle Layout
    ''' </summary>
    ''' <param name="GridView">AdvBandedGridView</param>
    ''' <param name="LayoutName">Name des Layouts</param>
    ''' <returns>Boolean</returns>
    Public Shared Function SaveLayout(ByRef GridView As DXGridView, Optional DefaultName As String = Nothing, Optional ByVal LayoutName As String = Nothing, Optional LayoutPath As String = Nothing) As Boolean
        Try
            Dim sSaveLayoutPath As String = LayoutStoragePath(LayoutPath)
            Dim sName As String = String.Empty

            ' Only Nothing, not an empty string, opens the prompt. The typed text goes through
            ' GenerateFileName, while a LayoutName given by the caller is used as it stands.
            If LayoutName Is Nothing Then
                sName = Functions.GenerateFileName(Database.NINS(InputBox.Show("Bitte geben Sie einen Namen für die aktuelle Layouteinstellung ein!" & vbNewLine & vbNewLine & "(Nur Buchstaben, Zahlen, Leerzeichen, Unterstrich und Bindestrich sind für den Namen zulässig)",
                                                                  "Layout speichern", Database.NINS(DefaultName, "", ""),
                                                                  InputBox.InputBoxIcon.Asterisk, ContentAlignment.MiddleCenter, Nothing, InputBox.Colors.Black, Nothing, Nothing, Nothing, 400, 300, Nothing, Nothing), "", ""), False, False, False)
            Else
                sName = LayoutName
            End If
            ' A name that comes out empty ends the save with False before any folder or file is
            ' touched.
            If Database.NINS(sName, "", "").Length <= 0 Then Return False

            ' Example: with LayoutPath Nothing, caption "Orders" and name "Standard", the target
            ' is "<StartupPath>\Layout\Orders\Standard.lay". With an empty caption, the file goes
            ' directly into the resolved base folder.
            If Database.NINS(GridView.ViewCaption, "", "").Length > 0 Then sSaveLayoutPath &= Database.NINS(GridView.ViewCaption, "", "") & "\"
            ' Creating the folder here lets the first save for a new caption or path succeed;
            ' listing, loading and deleting never create it.
            If Not IO.Directory.Exists(sSaveLayoutPath) Then IO.Directory.CreateDirectory(sSaveLayoutPath)
            ' Two views with the same caption write to the same file, so when a list of views is
            ' saved under one name, the last view written wins.
            GridView.SaveLayoutToXml(sSaveLayoutPath & sName & ".lay")
            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function

#End Region

#Region "LAYOUT LADEN"
    Public Shared Function LoadLayout(ByVal GridViewList As List(Of DXGridView), ByRef ListBox As ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        Try
            ' With no selection, the method returns False without touching any view. Otherwise the
            ' same selected name is restored into every view, each from its own caption folder.
            If ListBox.SelectedIndex >= 0 Then
                Dim bReturn As Boolean = True
                For i = 0 To GridViewList.Count - 1
                    If Not LoadLayout(GridViewList(i), Database.NINS(ListBox.SelectedValue, "", ""), LayoutPath) Then
                        bReturn = False
                    End If
                Next
                Return bReturn
            Else
                Return False
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lädt ein Layout
    ''' </summary>
    ''' <param name="GridView">AdvBandedGridView</param>
    ''' <param name="ListBox">Listbox</param>
    ''' <returns>Boolean</returns>
    Public Shared Function LoadLayout(ByRef GridView As DXGridView, ByRef ListBox As ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        Try
            If ListBox.SelectedIndex >= 0 Then
                ' The selection's value serves as the layout name; the result is that of the
                ' name-based overload.
                Return LoadLayout(GridView, Database.NINS(ListBox.SelectedValue, "", ""), LayoutPath)
            Else
                Return False
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function

    Public Shared Function LoadLayout(ByVal GridViewList As List(Of DXGridView), ByVal LayoutName As String, Optional LayoutPath As String = Nothing) As Boolean
        Try

            ' Every view is tried; a missing file for one view makes the result False, but the
            ' remaining views are still restored.
            Dim bReturn As Boolean = True
            For i = 0 To GridViewList.Count - 1
                If Not LoadLayout(GridViewList(i), LayoutName, LayoutPath) Then
                    bReturn = False
                End If
            Next
            Return bReturn
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Lädt ein Layout
    ''' </summary>
    ''' <param name="GridView">AdvBandedGridView</param>
    ''' <param name="LayoutName">Name des Layouts</param>
    ''' <returns>Boolean</returns>
    Public Shared Function LoadLayout(ByRef GridView As DXGridView, ByVal LayoutName As String, Optional LayoutPath As String = Nothing) As Boolean
        Try
            ' Builds exactly the folder SaveLayout used, so a layout is found only under the
            ' caption the view had when it was saved.
            Dim sSaveLayoutPath As String = LayoutStoragePath(LayoutPath)
            If Database.NINS(GridView.ViewCaption, "", "").Length > 0 Then sSaveLayoutPath &= Database.NINS(GridView.ViewCaption, "", "") & "\"
            If IO.Directory.Exists(sSaveLayoutPath) Then
                ' From here on, LayoutName holds the full file path instead of the bare name.
                LayoutName = sSaveLayoutPath & Database.NINS(LayoutName, "", "") & ".lay"
                ' A missing folder or file returns False and leaves the view's current layout as
                ' it is. An exception from RestoreLayoutFromXml is logged and also gives False.
                If IO.File.Exists(LayoutName) Then
                    GridView.RestoreLayoutFromXml(LayoutName)
                Else
                    Return False
                End If
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function

#End Region

#Region "DELETE LAYOUT"
    Public Shared Function DeleteLayout(ByVal GridViewList As List(Of DXGridView), ByRef ListBox As ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        Try
            ' Deletes the selected layout from each view's caption folder. The box itself is not
            ' updated, so the caller must refill it with GetLayoutList to drop the name.
            If ListBox.SelectedIndex >= 0 Then
                Dim bReturn As Boolean = True
                For i = 0 To GridViewList.Count - 1
                    If Not DeleteLayout(GridViewList(i), Database.NINS(ListBox.SelectedValue, "", ""), LayoutPath) Then
                        bReturn = False
                    End If
                Next
                Return bReturn
            Else
                Return False
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Löscht ein Layout
    ''' </summary>
    ''' <param name="GridView">AdvBandedGridView</param>
    ''' <param name="ListBox">Listbox</param>
    ''' <returns>Boolean</returns>
    Public Shared Function DeleteLayout(ByRef GridView As DXGridView, ByRef ListBox As ListBoxControl, Optional LayoutPath As String = Nothing) As Boolean
        Try

            If ListBox.SelectedIndex >= 0 Then
                Return DeleteLayout(GridView, Database.NINS(ListBox.SelectedValue, "", ""), LayoutPath)
            Else
                Return False
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try

    End Function

    Public Shared Function DeleteLayout(ByVal GridViewList As List(Of DXGridView), ByVal LayoutName As String, Optional LayoutPath As String = Nothing) As Boolean
        Try
            ' When several views share a caption, the first one deletes the file, and the later
            ' ones find it gone, which makes the result False.
            Dim bReturn As Boolean = True
            For i = 0 To GridViewList.Count - 1
                If Not DeleteLayout(GridViewList(i), LayoutName, LayoutPath) Then
                    bReturn = False
                End If
            Next
            Return bReturn
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Löscht ein Layout
    ''' </summary>
    ''' <param name="GridView">AdvBandedGridView</param>
    ''' <param name="LayoutName">Name des Layouts</param>
    ''' <returns>Boolean</returns>
    Public Shared Function DeleteLayout(ByRef GridView As DXGridView, ByVal LayoutName As String, Optional LayoutPath As String = Nothing) As Boolean
        Try
            Dim sSaveLayoutPath As String = LayoutStoragePath(LayoutPath)
            If Database.NINS(GridView.ViewCaption, "", "").Length > 0 Then sSaveLayoutPath &= Database.NINS(GridView.ViewCaption, "", "") & "\"

            If IO.Directory.Exists(sSaveLayoutPath) Then
                ' Reuses LayoutName as the full path, built the same way as in LoadLayout.
                LayoutName = sSaveLayoutPath & Database.NINS(LayoutName, "", "") & ".lay"
                ' Only an existing file is deleted; a missing one is reported as False instead of
                ' being passed to File.Delete.
                If IO.File.Exists(LayoutName) Then
                    IO.File.Delete(LayoutName)
                Else
                    Return False
                End If
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try

    End Function

#End Region

#Region "LAYOUT RESTE"
    Public Shared Function ResetLayout(ByRef GridView As BaseView) As Boolean
        ' Resets every view registered on the control that owns this view, not only the view
        ' passed in.
        Return ResetLayout(GridView.GridControl)
    End Function
    Public Shared Function ResetLayout(ByRef GridControl As DevExpress.XtraGrid.GridControl) As Boolean
        Try
            Dim bReturn As Boolean = True
            ' Dispatch uses the exact runtime type name. A view whose class has any other name
            ' falls to Case Else and makes the result False, though the remaining views are still
            ' reset.
            For i = 0 To GridControl.Views.Count - 1
                Select Case GridControl.Views(i).GetType.Name
                    Case "GridView" : If Not ResetLayout(CType(GridControl.Views(i), DXGridView)) Then bReturn = False
                    Case "CardView" : If Not ResetLayout(CType(GridControl.Views(i), CardView)) Then bReturn = False
                    Case "BandedGridView" : If Not ResetLayout(CType(GridControl.Views(i), BandedGridView)) Then bReturn = False
                    Case "AdvBandedGridView" : If Not ResetLayout(CType(GridControl.Views(i), AdvBandedGridView)) Then bReturn = False
                    Case Else : bReturn = False
                End Select
            Next
            Return bReturn
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    Public Shared Function ResetLayout(ByRef GridView As AdvBandedGridView) As Boolean
        Try
            With GridView
                ' Clears filter, grouping and sorting, then makes every column visible. Column
                ' order and widths are left untouched, so this differs from loading a saved
                ' layout.
                .ClearColumnsFilter()
                .ClearGrouping()
                .ClearSorting()
                For i = 0 To .Columns.Count - 1
                    .Columns(i).Visible = True
                Next
            End With
            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    Public Shared Function ResetLayout(ByRef GridView As BandedGridView) As Boolean
        Try
            With GridView
                ' Same steps as the AdvBandedGridView overload; each view class has its own
                ' overload so the GridControl variant can call it after CType.
                .ClearColumnsFilter()
                .ClearGrouping()
                .ClearSorting()
                For i = 0 To .Columns.Count - 1
                    .Columns(i).Visible = True
                Next
            End With
            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    Public Shared Function ResetLayout(ByRef GridView As CardView) As Boolean
        Try
            With GridView
                ' Unlike the other overloads, a card view gets only its filter and sorting
                ' cleared, with no grouping step.
                .ClearColumnsFilter()
                .ClearSorting()
                For i = 0 To .Columns.Count - 1
                    .Columns(i).Visible = True
                Next
            End With
            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
    Public Shared Function ResetLayout(ByRef GridView As DXGridView) As Boolean
        Try
            With GridView
                ' Target of the "GridView" case above; same steps as the banded overloads.
                .ClearColumnsFilter()
                .ClearGrouping()
                .ClearSorting()
                For i = 0 To .Columns.Count - 1
                    .Columns(i).Visible = True
                Next
            End With
            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function
#End Region

#Region "INTERNE FUNKTIONEN"
    ''' <summary>
    ''' Nothing or empty gives the base folder. A value with ":" as its second character, or one
    ''' starting with "//" or "\\", is used as is. Anything else is appended to the base folder. For
    ''' example, "Archive" becomes "&lt;StartupPath&gt;\Layout\Archive\" and "D:\Lay" becomes
    ''' "D:\Lay\".
    ''' </summary>
    Private Shared Function LayoutStoragePath(ByVal Path As String) As String
        Try
            Dim sPath As String = String.Empty

            If String.IsNullOrEmpty(Path) Then
                sPath = LayoutBasePath
            Else
                If Path.IndexOf(":") = 1 Or Path.StartsWith("//") Or Path.StartsWith("\\") Then
                    sPath = Path
                Else
                    sPath = LayoutBasePath & Path
                End If
            End If
            ' The trailing separator is needed because callers append the caption folder and the
            ' file name without adding one.
            If Not sPath.EndsWith("\") Then sPath &= "\"
            Return sPath
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            ' On failure, the argument is returned unchanged, without the trailing backslash being
            ' added.
            Return Path
        End Try
    End Function
#End Region

End Class
