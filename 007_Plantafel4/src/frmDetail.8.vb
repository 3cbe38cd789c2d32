' Handles the ribbon commands of the detail form and colors the date columns of two order grids.
' Close, refresh and print act directly. Layout reset reloads the standard layout and then
' rebuilds the date coloring, and closing the form saves the current layout. The coloring reads
' the relevant rows of Termine.dtTermine for the form's _MyType. For each row it adds four
' date-range style conditions to the GTermin and BTermin columns of gvBestellungen_Verkaufsprodukt
' and gvBestellungen_Fehlteile.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports Universal4

Partial Public Class frmDetail
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Holds four Decimal quantity values as plain properties.
    ''' </summary>
    Private Class stMengen
        Public Property Auftragsmenge As Decimal
        Public Property Produziert As Decimal
        Public Property Verbraucht As Decimal
        Public Property Kommissioniert As Decimal
    End Class

    Private Sub btnClose_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnClose.ItemClick
        Me.Close()
    End Sub

    Private Sub btnRefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRefresh.ItemClick
        ladeDaten()
    End Sub

    Private Sub btnResetLayout_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnResetLayout.ItemClick
        LoadStandardLayout()
        ' The format conditions are rebuilt after the standard layout is loaded, so the date
        ' coloring is recreated on the reset grids.
        setStyleConditionsBestelltermine()
    End Sub

    Private Sub frmDetail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including the one started by btnClose, so the user's layout is
        ' kept.
        SaveMyLayout()
    End Sub

    Private Sub btnPrint_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrint.ItemClick
        Dim ps As New PrintingSystem()

        Dim pcLink As New PrintableComponentLink(ps)
        pcLink.Component = gDetailansicht
        pcLink.Landscape = True
        ' Margins are in hundredths of an inch, so 25 gives a quarter inch on each side.
        pcLink.Margins = New System.Drawing.Printing.Margins(25, 25, 25, 25)
        pcLink.PaperKind = System.Drawing.Printing.PaperKind.A4
        pcLink.CreateDocument()
        ' Opens a preview of the grid instead of printing directly, and the user prints from
        ' there.
        pcLink.ShowPreview()

    End Sub

    Private Sub setStyleConditionsBestelltermine()
        Try
            ' Cleared first because CreateStyleConditions only adds conditions, so repeated calls
            ' would otherwise stack duplicate colorings.
            gvBestellungen_Verkaufsprodukt.FormatConditions.Clear()
            CreateStyleConditions(gvBestellungen_Verkaufsprodukt, "GTermin")
            CreateStyleConditions(gvBestellungen_Verkaufsprodukt, "BTermin")

            gvBestellungen_Fehlteile.FormatConditions.Clear()
            CreateStyleConditions(gvBestellungen_Fehlteile, "GTermin")
            CreateStyleConditions(gvBestellungen_Fehlteile, "BTermin")
        Catch ex As Exception
            ' Errors are logged and not rethrown, and any conditions added before the failure stay
            ' on the grid.
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds four colored date bands on one column for each relevant schedule row. Each band is
    ''' anchored on the Monday of the week of that row's ErgebnisDatum.
    ''' </summary>
    Private Sub CreateStyleConditions(ByRef gvDummy As GridView, colName As String)
        Try
            Dim ErgebnisDatum As Date

            ' One set of four conditions is built per matching row, so several relevant rows put
            ' several sets on the same column.
            For Each elem As DataRow In Termine.dtTermine.Select("Relevanz = 1 AND Typ = '" + _MyType + "'")

                Dim condition_Ausgebucht = New StyleFormatCondition
                Dim condition_Abweichung14 = New StyleFormatCondition
                Dim condition_Überfällig = New StyleFormatCondition
                Dim condition_Fehlmenge = New StyleFormatCondition


                With condition_Ausgebucht
                    .Appearance.Options.UseBackColor = True
                    .Appearance.BackColor = Color.Green

                    .Appearance.Options.UseForeColor = True
                    .Appearance.ForeColor = Color.White

                    .ApplyToRow = False
                    .Column = gvDummy.Columns(colName)
                    .Condition = FormatConditionEnum.Less

                    ErgebnisDatum = NINT(elem.Item("ErgebnisDatum"))

                    ErgebnisDatum = ErgebnisDatum.Date
                    ' Moves the date back to the Monday of its week. A Wednesday (DayOfWeek 3)
                    ' shifts by -2. A Sunday (DayOfWeek 0) shifts by +1, to the following Monday.
                    ErgebnisDatum = ErgebnisDatum.AddDays((NINT(elem.Item("ErgebnisDatum")).DayOfWeek - 1) * -1)

                    ' Green marks cell dates earlier than 14 days before that Monday.
                    .Value1 = ErgebnisDatum.AddDays(-14)

                End With

                With condition_Abweichung14
                    .Appearance.Options.UseBackColor = True
                    .Appearance.BackColor = Color.Blue

                    .Appearance.Options.UseForeColor = True
                    .Appearance.ForeColor = Color.White

                    .ApplyToRow = False
                    .Column = gvDummy.Columns(colName)
                    .Condition = FormatConditionEnum.Between

                    ErgebnisDatum = NINT(elem.Item("ErgebnisDatum"))
                    ErgebnisDatum = ErgebnisDatum.Date
                    ErgebnisDatum = ErgebnisDatum.AddDays((NINT(elem.Item("ErgebnisDatum")).DayOfWeek - 1) * -1)

                    ' Blue covers the span from 15 days to 7 days before the Monday. It overlaps
                    ' the green and yellow bands at their edges.
                    .Value1 = ErgebnisDatum.AddDays(-15)

                    ErgebnisDatum = NINT(elem.Item("ErgebnisDatum"))
                    ErgebnisDatum = ErgebnisDatum.Date
                    ErgebnisDatum = ErgebnisDatum.AddDays((NINT(elem.Item("ErgebnisDatum")).DayOfWeek - 1) * -1)

                    .Value2 = ErgebnisDatum.AddDays(-7)

                End With

                With condition_Überfällig
                    .Appearance.Options.UseBackColor = True
                    .Appearance.BackColor = Color.Yellow

                    .Appearance.Options.UseForeColor = True
                    .Appearance.ForeColor = Color.Black

                    .ApplyToRow = False
                    .Column = gvDummy.Columns(colName)
                    .Condition = FormatConditionEnum.Between

                    ErgebnisDatum = NINT(elem.Item("ErgebnisDatum"))
                    ErgebnisDatum = ErgebnisDatum.Date
                    ErgebnisDatum = ErgebnisDatum.AddDays((NINT(elem.Item("ErgebnisDatum")).DayOfWeek - 1) * -1)

                    .Value1 = ErgebnisDatum.AddDays(-8)

                    ErgebnisDatum = NINT(elem.Item("ErgebnisDatum"))
                    ErgebnisDatum = ErgebnisDatum.Date

                    ' The yellow band ends one day after the unshifted result date, not after the
                    ' Monday, so it starts at Monday minus 8 and runs past the result date.
                    .Value2 = ErgebnisDatum.AddDays(1)
                End With

                With condition_Fehlmenge
                    .Appearance.Options.UseBackColor = True
                    .Appearance.BackColor = Color.Red

                    .Appearance.Options.UseForeColor = True
                    .Appearance.ForeColor = Color.White

                    .ApplyToRow = False
                    .Column = gvDummy.Columns(colName)
                    .Condition = FormatConditionEnum.Greater

                    ErgebnisDatum = NINT(elem.Item("ErgebnisDatum"))
                    ' Red marks cell dates later than the result date itself.
                    .Value1 = ErgebnisDatum.Date

                End With

                ' A condition is added only if the collection does not already contain it.
                If gvDummy.FormatConditions.Contains(condition_Ausgebucht) = False Then
                    gvDummy.FormatConditions.Add(condition_Ausgebucht)
                End If

                If gvDummy.FormatConditions.Contains(condition_Abweichung14) = False Then
                    gvDummy.FormatConditions.Add(condition_Abweichung14)
                End If

                If gvDummy.FormatConditions.Contains(condition_Überfällig) = False Then
                    gvDummy.FormatConditions.Add(condition_Überfällig)
                End If

                If gvDummy.FormatConditions.Contains(condition_Fehlmenge) = False Then
                    gvDummy.FormatConditions.Add(condition_Fehlmenge)
                End If

            Next

        Catch ex As Exception
            ' Errors are logged and swallowed, so a bad row stops the loop and the sets already
            ' added stay in place.
            FileIO.WriteErrorLog(ex)
        End Try

    End Sub

End Class
