' Shows the external documents recorded for an article, a customer address or an order number,
' each in its own tab with a grid. A caller invokes one or more of the three public loaders with a
' number. Each loader reads the matching ExterneDokumente rows, strips quotes from Pfad, derives a
' bare file name into the added Datei column, binds the table to its grid and labels the tab. A
' button in each grid's path column starts the focused row's Pfad through the shell. Every failure
' is written to ERROR.LOG rather than raised to the caller.
Imports ValdaTro
Imports BAU_VB4
Imports Universal4
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views

''' <summary>
''' The three loaders and the three button handlers are paired per tab: Artikel, Kunde and Formulare
''' each have their own grid, view and open handler.
''' </summary>
Public Class frmExterneDokumente

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    '-------------------------------------------------------------------------------------------
    '   Prozedur: ExterneDokumente_Artikel
    '         .: DevEx Version
    '
    '-------------------------------------------------------------------------------------------
    Public Sub ExterneDokumente_Artikel(ByVal Artikelnummer As String)
        ' dt is expected to be filled by DBSRead; if it stays Nothing, dt.Rows throws and the
        ' Catch logs it, leaving the grid as it was.
        Dim dt As DataTable = Nothing

        ' The query adds an empty Datei column for the derived file name, and single quotes in the
        ' number are doubled so they stay inside the SQL string literal.
        Try

            '   Dokumentenliste abrufen
            '-------------------------------------------------------------------------------------------
            Call Database.DBSRead(dt, "SELECT *, '' AS Datei FROM ExterneDokumente WHERE Art='Artikelstamm'" _
                                  & " ANd Nummer='" & Database.NINS(Artikelnummer, "", "").Replace("'", "''") & "'", Nothing, False, True)

            '   Dateipfade auf Dateinamen säubern
            '-------------------------------------------------------------------------------------------
            For i As Integer = 0 To dt.Rows.Count - 1
                ' Example: a Pfad of "X:\Akten\plan.pdf" with surrounding double quotes and a
                ' trailing blank becomes X:\Akten\plan.pdf, and Datei becomes plan.pdf, the text
                ' after the last backslash.
                With dt.Rows(i)
                    .Item("Pfad") = Database.NINS(.Item("Pfad"), "", "").Replace(Chr(34), String.Empty).Trim
                    ' A path without any backslash keeps Datei as the empty string from the query.
                    If Database.NINS(.Item("Pfad"), "", "").Contains("\") Then .Item("Datei") = Database.NINS(.Item("Pfad"), "", "").Substring(Database.NINS(.Item("Pfad"), "", "").LastIndexOf("\") + 1)
                End With
            Next

            ' Binding replaces whatever this grid showed before, and BestFitColumns runs
            ' afterwards so widths match the new rows.
            gcArtikel.DataSource = dt
            gvArtikel.BestFitColumns()

            ' The tab caption shows which article number the list belongs to.
            xtpArtikel.Text = "Artikel " & Database.NINS(Artikelnummer, "", "")

        Catch ex As Exception
            Call Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    '-------------------------------------------------------------------------------------------
    '   Prozedur: ExterneDokumente_Adresse
    '         .: DevEx Version
    '
    '-------------------------------------------------------------------------------------------
    Public Sub ExterneDokumente_Adresse(ByVal Kundennummer As String)
        Dim dt As DataTable = Nothing

        ' Same flow as the article loader, but filtered on Art 'Adressenstamm' and shown in the
        ' customer tab.
        Try

            '   Dokumentenliste abrufen
            '-------------------------------------------------------------------------------------------
            Call Database.DBSRead(dt, "SELECT *, '' AS Datei FROM ExterneDokumente WHERE Art='Adressenstamm'" _
                                  & " ANd Nummer='" & Database.NINS(Kundennummer, "", "").Replace("'", "''") & "'", Nothing, False, True)

            '   Dateipfade auf Dateinamen säubern
            '-------------------------------------------------------------------------------------------
            For i As Integer = 0 To dt.Rows.Count - 1
                With dt.Rows(i)
                    .Item("Pfad") = Database.NINS(.Item("Pfad"), "", "").Replace(Chr(34), String.Empty).Trim
                    If Database.NINS(.Item("Pfad"), "", "").Contains("\") Then .Item("Datei") = Database.NINS(.Item("Pfad"), "", "").Substring(Database.NINS(.Item("Pfad"), "", "").LastIndexOf("\") + 1)
                End With
            Next

            gcKunde.DataSource = dt
            gvKunde.BestFitColumns()

            xtpKunde.Text = "Kunde " & Database.NINS(Kundennummer, "", "")

        Catch ex As Exception
            Call Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    '-------------------------------------------------------------------------------------------
    '   Prozedur: ExterneDokumente_Formulare
    '         .: DevEx Version
    '
    '-------------------------------------------------------------------------------------------
    Public Sub ExterneDokumente_Formulare(ByVal Formularnummer As String)
        Dim dt As DataTable = Nothing

        Try

            ' Spaces are removed here and in the SQL via REPLACE on Nummer, so "A 100" and "A100"
            ' match each other on both sides.
            Formularnummer = Database.NINS(Formularnummer, "", "").Replace(" ", String.Empty).Trim

            '   Dokumentenliste abrufen
            '-------------------------------------------------------------------------------------------
            Call Database.DBSRead(dt, "SELECT *, '' AS Datei FROM ExterneDokumente WHERE Art IN ('Formulare','Auftrag')" _
                                  & " AND REPLACE(Nummer,' ','') ='" & Formularnummer.Replace("'", "''") & "'", Nothing, False, True)

            '   Dateipfade auf Dateinamen säubern
            '-------------------------------------------------------------------------------------------
            For i As Integer = 0 To dt.Rows.Count - 1
                ' Each row's path is cleaned the same way as in the other two loaders.
                With dt.Rows(i)
                    .Item("Pfad") = Database.NINS(.Item("Pfad"), "", "").Replace(Chr(34), String.Empty).Trim
                    If Database.NINS(.Item("Pfad"), "", "").Contains("\") Then .Item("Datei") = Database.NINS(.Item("Pfad"), "", "").Substring(Database.NINS(.Item("Pfad"), "", "").LastIndexOf("\") + 1)
                End With
            Next

            gcFormulare.DataSource = dt
            gvFormulare.BestFitColumns()

            ' The caption shows the number after its spaces have been removed.
            xtpFormular.Text = "Auftrag " & Database.NINS(Formularnummer, "", "")

        Catch ex As Exception
            Call Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    '---------------------------------------------------------------------------------------------------------------------------------------
    '   Formular schließen
    '-------------------------------------------------------------------------------------------
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnClose.ItemClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the focused article row's cleaned Pfad with its associated program; a missing file, an
    ''' empty path or no focused row ends in the logged exception.
    ''' </summary>
    Private Sub itmArt_Pfad_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles itmArt_Pfad.ButtonClick
        Try
            System.Diagnostics.Process.Start(gvArtikel.GetFocusedRowCellValue("Pfad"))
        Catch ex As Exception
            Call Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Same open action for the customer grid.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit1_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemButtonEdit1.ButtonClick
        Try
            System.Diagnostics.Process.Start(gvKunde.GetFocusedRowCellValue("Pfad"))
        Catch ex As Exception
            Call Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Same open action for the order/form grid, which holds both 'Formulare' and 'Auftrag'
    ''' entries.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit2_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemButtonEdit2.ButtonClick
        Try
            System.Diagnostics.Process.Start(gvFormulare.GetFocusedRowCellValue("Pfad"))
        Catch ex As Exception
            Call Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
End Class
