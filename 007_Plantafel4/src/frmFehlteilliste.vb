Imports BauVB4.BauVB4
Imports Universal4
Imports BauLayout4.BauLayout4
Imports DevExpress.XtraTreeList.Nodes
Imports Formulargenerator

Partial Public Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

    'Wird vom Windows Form-Designer benötigt.

    Dim dtTreeView As New DataTable
    Dim dtFehlteile As New DataTable
    Dim dtNettoFehlteile As New DataTable
    ''' <summary>
    ''' Each SortedList here throws an ArgumentException when Add gets a key it already holds;
    ''' assigning through the indexer replaces the value instead.
    ''' </summary>
    Dim slKommLager As New SortedList(Of String, Integer)
    Dim slLagerverwaltung As New SortedList(Of String, Double)
    Dim slBestellungen As New SortedList(Of String, DataRow)  'Mit dem Key für die schnelle Suche nach dem hineingehörigen Bestelldachschlüssel
    Dim slReservierungen As New SortedList(Of String, Integer)
    Dim slLeitstand As New SortedList(Of String, Integer)
    Dim slFertigungsschritte As New SortedList(Of String, SortedList(Of Date, Fertigungsstatus))
    Dim slPlanKW As New SortedList(Of String, String)
    ''' <summary>
    ''' The inner lists run in ascending date order, and all rows for one date share one List.
    ''' </summary>
    Dim slZukunft_Bestellungen As New SortedList(Of String, SortedList(Of Date, List(Of DataRow))) 'Key = Teil_ID
    Dim slZukunft_Reservierungen As New SortedList(Of String, SortedList(Of Date, SortedList(Of String, List(Of DataRow)))) 'Key = Teil_ID / Datum / Bestelldachschlüssel
    Dim slLagerbestand As New SortedList(Of String, Double)  'Key = Teil_ID
    Dim slMindestbestand As New SortedList(Of String, Double)  'Key = Teil_ID
    ''' <summary>
    ''' Dates kept as String keys sort as text, so the order is by date only if the date format
    ''' sorts that way.
    ''' </summary>
    Dim slNettoText As New SortedList(Of String, String)  'Key = Datum
    Dim slNettoBedarf As New SortedList(Of String, SortedList(Of String, Double)) 'Key ist Datum/Tooltipp, der anderen Schlüssel ist die Teil_ID
    Dim slAbteilungen As New SortedList(Of String, String) 'Key=TeilID-Woche-JahrErstesVorkommen , Value = Abteilung
    Dim Abteilungen_ausblenden As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from the finalizer, where managed components must not be
        ' touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
