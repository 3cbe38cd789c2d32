' Form-wide data containers: a DataSet, eight DataTables and two sorted lists, each created empty
' when the form is constructed, so none is Nothing before loading.
Imports ValdaTro.BAU_Database
Imports BAU_VB4.BAU_VB
Imports PelveNo.BAU_DevEx
Imports BAU_Layout4.BAU_Layout
Imports Universal4.Universal
Imports Universal4.Konstanten
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports ValbeRix.BAU_Lizenz

Partial Public Class frmDetail

    'Fehlteile daten
    Private dsPlantafel As New DataSet
    Private dtPlantafel As New DataTable
    Private dtVerkaufsProdukt As New DataTable
    Private dtBestellungen As New DataTable
    Private dtAufträge As New DataTable
    Private dtFertigungsschritte As New DataTable
    Private dtLager As New DataTable
    Private dtReservierungen As New DataTable
    Private dtKommissioniert As New DataTable
    ''' <summary>
    ''' Entries stay ordered by their string key, and Add with a key already present throws, so a
    ''' repeated key has to be updated rather than added again.
    ''' </summary>
    Private slMengen As New SortedList(Of String, stMengen)
    Private slKomm As New SortedList(Of String, stMengen)

End Class
