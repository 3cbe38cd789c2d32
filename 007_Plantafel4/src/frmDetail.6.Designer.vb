Partial Class frmDetail
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents lcMain As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents gDetailansicht As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvDetailansicht As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lcgMain As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciDetailansicht As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents gvArtikel As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents gvBestand As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gvLagerbestand As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents repFSStatus As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents icAbteilung As DevExpress.Utils.ImageCollection
    Friend WithEvents gvFertigungsdaten As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents gvBestellungen_Verkaufsprodukt As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents gvFehlteile As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents gvFertigungsdaten_Fehlteile As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents gvBestellungen_Fehlteile As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents gvFertigungsschritte As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView

    Friend WithEvents gcolDetail_Auftragsnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolDetail_Auftragsposition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolDetail_Kommission As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolDetail_Kundennummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolDetail_Kundenname As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolDetail_WunschKW As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolDetail_LieferKW As DevExpress.XtraGrid.Columns.GridColumn

    Friend WithEvents gcolArtikel_Auftragsnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Auftragsposition As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Position As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Artikelnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_MyKey As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Bezeichnung1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Bezeichnung2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Bezeichnung3 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Bezeichnung4 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Bezeichnung_Englisch As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Bezeichnung_Französisch As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Art As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Artikelgruppe As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Artikeleinheit As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Zeichnungsnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Auftragsmenge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Produziert As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Verbraucht As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Kommissioniert As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Benötigt As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikel_Komm_Status As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn

    Friend WithEvents gcolBestVerk_Belegnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Belegdatum As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Lieferantennummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Lieferant As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Position As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Artikelnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Bestelltext1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Bestelltext2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Bestelltext3 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Bestelltext4 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Bestellmenge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_Rückstand As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestVerk_GTermin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn

End Class
