' Answers the modal dialogs that the code under test opens, as a user would: a timer on the test's UI thread
' waits for the form with the given caption, lets the test fill it, then clicks the button (or tool bar item) with the given text.
' An instance kept for the length of a test closes any modal dialog left unanswered (an error the code shows)
' so that the test does not hang, and reports it when disposed.

Friend NotInheritable Class OffenerDialog
    Implements IDisposable

    Private ReadOnly _Wache As New Timer With {.Interval = 3000}
    Private _Offen As New List(Of Form)
    Private ReadOnly _Unbeantwortet As New List(Of String)

    Public Sub New()
        AddHandler _Wache.Tick, Sub()
                                    ' a dialog open since the previous tick was answered by no one
                                    Dim Jetzt = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.Modal).ToList
                                    For Each f In Jetzt.Where(Function(x) _Offen.Contains(x))
                                        _Unbeantwortet.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                        f.Close()
                                    Next
                                    _Offen = Jetzt
                                End Sub
        _Wache.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Wache.Dispose()
        If _Unbeantwortet.Count > 0 Then Throw New InvalidOperationException("Unbeantworteter Dialog: " & String.Join(" | ", _Unbeantwortet))
    End Sub

    ''' <summary>Arms the answer before the call that shows the dialog. Gives up after 30 s.</summary>
    Public Shared Sub Beantworten(Titel As String, Knopf As String, Optional Vorher As Action(Of Form) = Nothing)
        Dim Ende = Now.AddSeconds(30)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Visible AndAlso f.Text = Titel Then
                                       t.Stop()
                                       If Vorher IsNot Nothing Then Vorher(f)
                                       ' without that button the dialog is closed unanswered; the test's checks then fail
                                       If Not Klicken(f, Knopf) Then f.Close()
                                       Return
                                   End If
                               Next
                               If Now > Ende Then t.Stop()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Lets Mono's file dialogs open in Ordner (the folder they remember, LastFolder of ~/.mono/mwf_config). In a folder
    ''' with pictures (/tmp holds screenshots) the dialog makes thumbnails on a thread that holds its lock while it Invokes
    ''' the UI thread; OK or Cancel then waits for that lock on the UI thread: a deadlock. A folder that no longer exists
    ''' makes it open "Desktop://", where OK is refused when ~/Desktop is missing. Ordner must hold no pictures.
    ''' Returns the folder remembered before, to be set back when the test's folder is gone.
    ''' </summary>
    Friend Shared Function DateidialogOrdner(Ordner As String) As String
        Dim Konfig = GetType(Form).Assembly.GetType("System.Windows.Forms.MWFConfig")
        Dim Vorher = CStr(Konfig.GetMethod("GetValue").Invoke(Nothing, {"FileDialog", "LastFolder"}))
        If Ordner IsNot Nothing Then Konfig.GetMethod("SetValue").Invoke(Nothing, {"FileDialog", "LastFolder", Ordner})
        Return Vorher
    End Function

    ''' <summary>Clicks the button, or the tool bar item, with the given text inside c; False if there is none.</summary>
    Friend Shared Function Klicken(c As Control, Text As String) As Boolean
        For Each k As Control In c.Controls
            If TypeOf k Is IButtonControl AndAlso k.Text.Replace("&", "") = Text Then
                CType(k, IButtonControl).PerformClick()
                Return True
            End If
            If TypeOf k Is ToolStrip Then
                For Each i As ToolStripItem In CType(k, ToolStrip).Items
                    If i.Text.Replace("&", "") = Text Then
                        i.PerformClick()
                        Return True
                    End If
                Next
            End If
            If Klicken(k, Text) Then Return True
        Next
        Return False
    End Function

End Class

''' <summary>Lets the UI thread work until the condition holds; fails the test after the given seconds.</summary>
Friend Module Warteschleife

    Friend Sub Warten(Bedingung As Func(Of Boolean), Optional Sekunden As Integer = 30)
        Dim Ende = Now.AddSeconds(Sekunden)
        While Not Bedingung() AndAlso Now < Ende
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(Bedingung(), "Zeit abgelaufen")
    End Sub

End Module

''' <summary>Clicks as the user does on a control and in a grid's table.</summary>
Friend Module Gitterklick

    ''' <summary>A click as the user makes it on a control without PerformClick (label, list box).</summary>
    Friend Sub Klick(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>A mouse event (OnMouseDown, OnMouseMove, OnMouseUp) of the left button at this point of the control, as the user makes it.</summary>
    Friend Sub Maus(c As Control, Ereignis As String, Punkt As Point)
        GetType(Control).GetMethod(Ereignis, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, Punkt.X, Punkt.Y, 0)})
        Application.DoEvents()
    End Sub

    ''' <summary>Into the focused row's cell of the field, X pixels from its left edge; without X on the cell's rightmost button.</summary>
    Friend Sub Zellklick(v As DevExpress.XtraGrid.Views.Grid.GridView, Feld As String, Optional X As Integer = -1)
        Application.DoEvents()
        Dim Tabelle = v.GridControl.Controls.OfType(Of DataGridView).First(Function(t) t.Visible)
        Dim Spalte = Tabelle.Columns(v.VisibleColumns.IndexOf(v.Columns(Feld)))
        Dim e As New DataGridViewCellMouseEventArgs(Spalte.Index, v.GetVisibleIndex(v.FocusedRowHandle), If(X < 0, Spalte.Width - 5, X), 5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        GetType(DataGridView).GetMethod("OnCellMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Tabelle, {e})
    End Sub

End Module
