Partial Class frmDetail
    Inherits DevExpress.XtraEditors.XtraForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition
        Dim StyleFormatCondition3 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition
        Dim StyleFormatCondition4 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetail))
        Me.gcolArtikel_Art = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gvArtikel = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gbArtikel_Auftragsdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolArtikel_Auftragsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Auftragsposition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Position = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbArtikel_Artikeldaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolArtikel_Artikelgruppe = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Artikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Bezeichnung1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Bezeichnung2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Bezeichnung3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Bezeichnung4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.repMemoTexte = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.gcolArtikel_Zeichnungsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbArtikel_Mengen = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolArtikel_Artikeleinheit = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Auftragsmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Produziert = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Verbraucht = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Kommissioniert = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Benötigt = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Komm_Status = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.repKommStatus = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icKommProgress = New DevExpress.Utils.ImageCollection(Me.components)
        Me.gbArtikel_Fertigung = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolArtikel_Fertigungsstatus = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.repFertigungsstatus = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icStatus = New DevExpress.Utils.ImageCollection(Me.components)
        Me.gcolArtikel_MyKey = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Bezeichnung_Englisch = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikel_Bezeichnung_Französisch = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gDetailansicht = New DevExpress.XtraGrid.GridControl()
        Me.gvDetailansicht = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolDetail_Auftragsnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolDetail_Auftragsposition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolDetail_Kommission = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolDetail_Kundennummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolDetail_Kundenname = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolDetail_WunschKW = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repKW = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.gcolDetail_LieferKW = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolDetail_Liefertermin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.bMenü = New DevExpress.XtraBars.Bar()
        Me.btnClose = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.btnResetLayout = New DevExpress.XtraBars.BarButtonItem()
        Me.btnEinstellungen = New DevExpress.XtraBars.BarSubItem()
        Me.ckKANBAN = New DevExpress.XtraBars.BarCheckItem()
        Me.ckAUFTRAGSMENGENULL = New DevExpress.XtraBars.BarCheckItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.beiBasiswert = New DevExpress.XtraBars.BarEditItem()
        Me.repBasiswert = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.repFSStatus = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icAbteilung = New DevExpress.Utils.ImageCollection(Me.components)
        Me.repLagertyp = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icLagerTyp = New DevExpress.Utils.ImageCollection(Me.components)
        Me.repEbene = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.repHatBestellungen = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icBestellungen = New DevExpress.Utils.ImageCollection(Me.components)
        Me.repHatProduktionsaufträge = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icProduktionsaufträge = New DevExpress.Utils.ImageCollection(Me.components)
        Me.repHatLagerbestand = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icLagerbestand = New DevExpress.Utils.ImageCollection(Me.components)
        Me.gvBestand = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolBestand_Artikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBestand_Lagerort = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBestand_Chargennummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBestand_Menge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBestand_Lagertyp = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBestand_Bemerkung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gvLagerbestand = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolLager_Artikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Lagerort = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Chargennummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Menge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Lagertyp = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Bemerkung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gvFertigungsdaten = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gbFertDat_Auftragsdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFertDat_Auftragsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertDat_Auftragsposition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertDat_Position = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertDat_Artikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFertDat_Fertigungsschritte = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFertDat_FS_Nr = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertDat_FS_Bezeichnung = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertDat_FS_Definition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFertDat_Status = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFertDat_Auftragsmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertDat_Anzahl = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertDat_Status = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gvFertigungsdaten_Fehlteile = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gbFertFehl_Auftragsdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFertFehl_Auftragsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertFehl_Auftragsposition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertFehl_Position = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertFehl_Artikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFertFehl_Fertigungsschritte = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFertFehl_FS_Nr = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertFehl_FS_Bezeichnung = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertFehl_FS_Definition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFertFehl_Status = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFertFehl_Auftragsmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertFehl_Anzahl = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFertFehl_Status = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gvBestellungen_Verkaufsprodukt = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gbBestVerk_Kopfdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolBestVerk_Belegnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Belegdatum = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Lieferantennummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Lieferant = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbBestVerk_Termine = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolBestVerk_GTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_BTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbBestVerk_Positionsdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolBestVerk_Position = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Artikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Bestelltext1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Bestelltext2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Bestelltext3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Bestelltext4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Bestellmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_Rückstand = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_BestätigteMenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_GTerminKW = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestVerk_BTerminKW = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gvBestellungen_Fehlteile = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gbBestFehl_Kopfdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolBestFehl_Belegnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Belegdatum = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Lieferantennummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Lieferant = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbBestFehl_Termine = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolBestFehl_GTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_BTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbBestFehl_Positionsdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolBestFehl_Position = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Artikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Bestelltext1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Bestelltext2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Bestelltext3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Bestelltext4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Bestellmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_Rückstand = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_GTerminKW = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_BTerminKW = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestFehl_BestätigteMenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gvFehlteile = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gbFehlteile_Ebene = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFehlteile_Position = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Ebene = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFehlteile_Auftragsdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFehlteile_Auftragsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Auftragsposition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFehlteile_Artikeldaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFehlteile_Art = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Artikelgruppe = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Artikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Bezeichnung1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Bezeichnung2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Bezeichnung3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Bezeichnung4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Zeichnungsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFehlteile_Mengen = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFehlteile_Auftragsmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Produziert = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Verbraucht = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Kommissioniert = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Benötigt = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Komm_Status = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFehlteile_Fertigung = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFehlteile_Fertigungsstatus = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_HatBestellungen = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_HatProduktionsaufträge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_HatLagerbestand = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_SummeLagerbestand = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_MyKey = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Bezeichnung_Englisch = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Bezeichnung_Französisch = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFehlteile_Artikeleinheit = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gvFertigungsschritte = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gbFS_Auftragsdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFS_Auftragsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFS_Auftragsposition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFS_Position = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFS_Artikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFS_Fertigungsschritte = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFS_FS_Nr = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFS_FS_Bezeichnung = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFS_FS_Definition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbFS_Status = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolFS_Auftragsmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFS_Anzahl = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolFS_Status = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gvProduktionsauftrag = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gbProdAuftr_Auftragsdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolProdAuft_Auftragsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_WunschKW = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_LieferKW = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Auftragsposition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Position = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbProdAuftr_Artikeldaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolProdAuft_Art = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Artikelgruppe = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Artikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Bezeichnung1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Bezeichnung2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Bezeichnung3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Bezeichnung4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Zeichnungsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbProdAuftr_Menge = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolProdAuft_Auftragsmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Artikeleinheit = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbProdAuftr_Bemerkungen = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolProdAuft_Bemerkungen1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Bemerkungen2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Bemerkungen3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Bezeichnung_Englisch = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolProdAuft_Bezeichnung_Französisch = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcol_Relevanz = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repRelevanz = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.lcMain = New DevExpress.XtraLayout.LayoutControl()
        Me.gTermine = New DevExpress.XtraGrid.GridControl()
        Me.gvTermine = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcol_Bezeichnung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcol_Basis = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repBasis = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.gcol_BasisDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcol_ErgebnisDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcol_PlusMinusTage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcol_Sortierung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lcgMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciDetailansicht = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgTermine = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciTermine = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.icRückstand = New DevExpress.Utils.ImageCollection(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        CType(Me.gvArtikel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repMemoTexte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repKommStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icKommProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repFertigungsstatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gDetailansicht, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvDetailansicht, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repKW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repBasiswert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repFSStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icAbteilung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repLagertyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icLagerTyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repEbene, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repHatBestellungen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icBestellungen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repHatProduktionsaufträge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icProduktionsaufträge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repHatLagerbestand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icLagerbestand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvBestand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvLagerbestand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvFertigungsdaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvFertigungsdaten_Fehlteile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvBestellungen_Verkaufsprodukt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvBestellungen_Fehlteile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvFehlteile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvFertigungsschritte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProduktionsauftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repRelevanz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lcMain.SuspendLayout()
        CType(Me.gTermine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvTermine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repBasis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDetailansicht, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgTermine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTermine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icRückstand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gcolArtikel_Art
        '
        Me.gcolArtikel_Art.Caption = "Art"
        Me.gcolArtikel_Art.FieldName = "Art"
        Me.gcolArtikel_Art.Name = "gcolArtikel_Art"
        Me.gcolArtikel_Art.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Art.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Art.Visible = True
        Me.gcolArtikel_Art.Width = 68
        '
        'gvArtikel
        '
        Me.gvArtikel.Appearance.BandPanel.BackColor = System.Drawing.Color.Yellow
        Me.gvArtikel.Appearance.BandPanel.Options.UseBackColor = True
        Me.gvArtikel.Appearance.GroupPanel.BackColor = System.Drawing.Color.Yellow
        Me.gvArtikel.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvArtikel.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Yellow
        Me.gvArtikel.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvArtikel.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbArtikel_Auftragsdaten, Me.gbArtikel_Artikeldaten, Me.gbArtikel_Mengen, Me.gbArtikel_Fertigung})
        Me.gvArtikel.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolArtikel_Auftragsnummer, Me.gcolArtikel_Auftragsposition, Me.gcolArtikel_Position, Me.gcolArtikel_Artikelnummer, Me.gcolArtikel_MyKey, Me.gcolArtikel_Bezeichnung1, Me.gcolArtikel_Bezeichnung2, Me.gcolArtikel_Bezeichnung3, Me.gcolArtikel_Bezeichnung4, Me.gcolArtikel_Bezeichnung_Englisch, Me.gcolArtikel_Bezeichnung_Französisch, Me.gcolArtikel_Art, Me.gcolArtikel_Artikelgruppe, Me.gcolArtikel_Artikeleinheit, Me.gcolArtikel_Zeichnungsnummer, Me.gcolArtikel_Auftragsmenge, Me.gcolArtikel_Produziert, Me.gcolArtikel_Verbraucht, Me.gcolArtikel_Kommissioniert, Me.gcolArtikel_Benötigt, Me.gcolArtikel_Komm_Status, Me.gcolArtikel_Fertigungsstatus})
        Me.gvArtikel.DetailHeight = 1200
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.AliceBlue
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.gcolArtikel_Art
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = "Einkaufsartikel"
        StyleFormatCondition2.Appearance.BackColor = System.Drawing.Color.Honeydew
        StyleFormatCondition2.Appearance.Options.UseBackColor = True
        StyleFormatCondition2.ApplyToRow = True
        StyleFormatCondition2.Column = Me.gcolArtikel_Art
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition2.Value1 = "Baugruppe"
        StyleFormatCondition3.Appearance.BackColor = System.Drawing.Color.Linen
        StyleFormatCondition3.Appearance.Options.UseBackColor = True
        StyleFormatCondition3.ApplyToRow = True
        StyleFormatCondition3.Column = Me.gcolArtikel_Art
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition3.Value1 = "Verkaufsprodukt"
        StyleFormatCondition4.Appearance.BackColor = System.Drawing.Color.Gainsboro
        StyleFormatCondition4.Appearance.Options.UseBackColor = True
        StyleFormatCondition4.ApplyToRow = True
        StyleFormatCondition4.Column = Me.gcolArtikel_Art
        StyleFormatCondition4.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition4.Value1 = "Bauteil"
        Me.gvArtikel.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2, StyleFormatCondition3, StyleFormatCondition4})
        Me.gvArtikel.GridControl = Me.gDetailansicht
        Me.gvArtikel.Name = "gvArtikel"
        Me.gvArtikel.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvArtikel.OptionsDetail.SmartDetailExpandButtonMode = DevExpress.XtraGrid.Views.Grid.DetailExpandButtonMode.CheckAllDetails
        Me.gvArtikel.OptionsPrint.PrintDetails = True
        Me.gvArtikel.PaintStyleName = "UltraFlat"
        Me.gvArtikel.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolArtikel_Position, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'gbArtikel_Auftragsdaten
        '
        Me.gbArtikel_Auftragsdaten.Caption = "Auftragsdaten"
        Me.gbArtikel_Auftragsdaten.Columns.Add(Me.gcolArtikel_Auftragsnummer)
        Me.gbArtikel_Auftragsdaten.Columns.Add(Me.gcolArtikel_Auftragsposition)
        Me.gbArtikel_Auftragsdaten.Columns.Add(Me.gcolArtikel_Position)
        Me.gbArtikel_Auftragsdaten.Name = "gbArtikel_Auftragsdaten"
        Me.gbArtikel_Auftragsdaten.Visible = False
        Me.gbArtikel_Auftragsdaten.VisibleIndex = -1
        Me.gbArtikel_Auftragsdaten.Width = 200
        '
        'gcolArtikel_Auftragsnummer
        '
        Me.gcolArtikel_Auftragsnummer.Caption = "Auftragsnummer"
        Me.gcolArtikel_Auftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolArtikel_Auftragsnummer.Name = "gcolArtikel_Auftragsnummer"
        Me.gcolArtikel_Auftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Auftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Auftragsnummer.Visible = True
        Me.gcolArtikel_Auftragsnummer.Width = 200
        '
        'gcolArtikel_Auftragsposition
        '
        Me.gcolArtikel_Auftragsposition.Caption = "Auftragsposition"
        Me.gcolArtikel_Auftragsposition.FieldName = "Auftragsposition"
        Me.gcolArtikel_Auftragsposition.Name = "gcolArtikel_Auftragsposition"
        Me.gcolArtikel_Auftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Auftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Auftragsposition.RowIndex = 1
        Me.gcolArtikel_Auftragsposition.Visible = True
        Me.gcolArtikel_Auftragsposition.Width = 129
        '
        'gcolArtikel_Position
        '
        Me.gcolArtikel_Position.Caption = "Position"
        Me.gcolArtikel_Position.FieldName = "Position"
        Me.gcolArtikel_Position.Name = "gcolArtikel_Position"
        Me.gcolArtikel_Position.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Position.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Position.RowIndex = 1
        Me.gcolArtikel_Position.Visible = True
        Me.gcolArtikel_Position.Width = 71
        '
        'gbArtikel_Artikeldaten
        '
        Me.gbArtikel_Artikeldaten.Caption = "Artikeldaten"
        Me.gbArtikel_Artikeldaten.Columns.Add(Me.gcolArtikel_Art)
        Me.gbArtikel_Artikeldaten.Columns.Add(Me.gcolArtikel_Artikelgruppe)
        Me.gbArtikel_Artikeldaten.Columns.Add(Me.gcolArtikel_Artikelnummer)
        Me.gbArtikel_Artikeldaten.Columns.Add(Me.gcolArtikel_Bezeichnung1)
        Me.gbArtikel_Artikeldaten.Columns.Add(Me.gcolArtikel_Bezeichnung2)
        Me.gbArtikel_Artikeldaten.Columns.Add(Me.gcolArtikel_Bezeichnung3)
        Me.gbArtikel_Artikeldaten.Columns.Add(Me.gcolArtikel_Bezeichnung4)
        Me.gbArtikel_Artikeldaten.Columns.Add(Me.gcolArtikel_Zeichnungsnummer)
        Me.gbArtikel_Artikeldaten.Name = "gbArtikel_Artikeldaten"
        Me.gbArtikel_Artikeldaten.VisibleIndex = 0
        Me.gbArtikel_Artikeldaten.Width = 710
        '
        'gcolArtikel_Artikelgruppe
        '
        Me.gcolArtikel_Artikelgruppe.Caption = "Artikelgruppe"
        Me.gcolArtikel_Artikelgruppe.FieldName = "Artikelgruppe"
        Me.gcolArtikel_Artikelgruppe.Name = "gcolArtikel_Artikelgruppe"
        Me.gcolArtikel_Artikelgruppe.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Artikelgruppe.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Artikelgruppe.Visible = True
        Me.gcolArtikel_Artikelgruppe.Width = 129
        '
        'gcolArtikel_Artikelnummer
        '
        Me.gcolArtikel_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolArtikel_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolArtikel_Artikelnummer.Name = "gcolArtikel_Artikelnummer"
        Me.gcolArtikel_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Artikelnummer.Visible = True
        Me.gcolArtikel_Artikelnummer.Width = 128
        '
        'gcolArtikel_Bezeichnung1
        '
        Me.gcolArtikel_Bezeichnung1.Caption = "Bezeichnung1"
        Me.gcolArtikel_Bezeichnung1.FieldName = "Bezeichnung1"
        Me.gcolArtikel_Bezeichnung1.Name = "gcolArtikel_Bezeichnung1"
        Me.gcolArtikel_Bezeichnung1.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Bezeichnung1.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Bezeichnung1.Visible = True
        Me.gcolArtikel_Bezeichnung1.Width = 194
        '
        'gcolArtikel_Bezeichnung2
        '
        Me.gcolArtikel_Bezeichnung2.Caption = "Bezeichnung2"
        Me.gcolArtikel_Bezeichnung2.FieldName = "Bezeichnung2"
        Me.gcolArtikel_Bezeichnung2.Name = "gcolArtikel_Bezeichnung2"
        Me.gcolArtikel_Bezeichnung2.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Bezeichnung2.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Bezeichnung2.Visible = True
        Me.gcolArtikel_Bezeichnung2.Width = 191
        '
        'gcolArtikel_Bezeichnung3
        '
        Me.gcolArtikel_Bezeichnung3.Caption = "Bezeichnung3"
        Me.gcolArtikel_Bezeichnung3.FieldName = "Bezeichnung3"
        Me.gcolArtikel_Bezeichnung3.Name = "gcolArtikel_Bezeichnung3"
        Me.gcolArtikel_Bezeichnung3.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Bezeichnung3.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Bezeichnung3.RowIndex = 1
        Me.gcolArtikel_Bezeichnung3.Visible = True
        Me.gcolArtikel_Bezeichnung3.Width = 197
        '
        'gcolArtikel_Bezeichnung4
        '
        Me.gcolArtikel_Bezeichnung4.Caption = "Bezeichnung4"
        Me.gcolArtikel_Bezeichnung4.ColumnEdit = Me.repMemoTexte
        Me.gcolArtikel_Bezeichnung4.FieldName = "Bezeichnung4"
        Me.gcolArtikel_Bezeichnung4.Name = "gcolArtikel_Bezeichnung4"
        Me.gcolArtikel_Bezeichnung4.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Bezeichnung4.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Bezeichnung4.RowIndex = 1
        Me.gcolArtikel_Bezeichnung4.Visible = True
        Me.gcolArtikel_Bezeichnung4.Width = 323
        '
        'repMemoTexte
        '
        Me.repMemoTexte.AutoHeight = False
        Me.repMemoTexte.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repMemoTexte.Name = "repMemoTexte"
        Me.repMemoTexte.ReadOnly = True
        Me.repMemoTexte.ShowIcon = False
        '
        'gcolArtikel_Zeichnungsnummer
        '
        Me.gcolArtikel_Zeichnungsnummer.Caption = "Zeichnungsnummer"
        Me.gcolArtikel_Zeichnungsnummer.FieldName = "Zeichnungsnummer"
        Me.gcolArtikel_Zeichnungsnummer.Name = "gcolArtikel_Zeichnungsnummer"
        Me.gcolArtikel_Zeichnungsnummer.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Zeichnungsnummer.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Zeichnungsnummer.RowIndex = 1
        Me.gcolArtikel_Zeichnungsnummer.Visible = True
        Me.gcolArtikel_Zeichnungsnummer.Width = 190
        '
        'gbArtikel_Mengen
        '
        Me.gbArtikel_Mengen.Caption = "Mengen"
        Me.gbArtikel_Mengen.Columns.Add(Me.gcolArtikel_Artikeleinheit)
        Me.gbArtikel_Mengen.Columns.Add(Me.gcolArtikel_Auftragsmenge)
        Me.gbArtikel_Mengen.Columns.Add(Me.gcolArtikel_Produziert)
        Me.gbArtikel_Mengen.Columns.Add(Me.gcolArtikel_Verbraucht)
        Me.gbArtikel_Mengen.Columns.Add(Me.gcolArtikel_Kommissioniert)
        Me.gbArtikel_Mengen.Columns.Add(Me.gcolArtikel_Benötigt)
        Me.gbArtikel_Mengen.Columns.Add(Me.gcolArtikel_Komm_Status)
        Me.gbArtikel_Mengen.Name = "gbArtikel_Mengen"
        Me.gbArtikel_Mengen.VisibleIndex = 1
        Me.gbArtikel_Mengen.Width = 660
        '
        'gcolArtikel_Artikeleinheit
        '
        Me.gcolArtikel_Artikeleinheit.Caption = "Artikeleinheit"
        Me.gcolArtikel_Artikeleinheit.FieldName = "Artikeleinheit"
        Me.gcolArtikel_Artikeleinheit.Name = "gcolArtikel_Artikeleinheit"
        Me.gcolArtikel_Artikeleinheit.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Artikeleinheit.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Artikeleinheit.Width = 657
        '
        'gcolArtikel_Auftragsmenge
        '
        Me.gcolArtikel_Auftragsmenge.Caption = "Auftragsmenge"
        Me.gcolArtikel_Auftragsmenge.DisplayFormat.FormatString = "n3"
        Me.gcolArtikel_Auftragsmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolArtikel_Auftragsmenge.FieldName = "A_Menge"
        Me.gcolArtikel_Auftragsmenge.Name = "gcolArtikel_Auftragsmenge"
        Me.gcolArtikel_Auftragsmenge.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Auftragsmenge.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Auftragsmenge.Visible = True
        Me.gcolArtikel_Auftragsmenge.Width = 106
        '
        'gcolArtikel_Produziert
        '
        Me.gcolArtikel_Produziert.Caption = "Produziert"
        Me.gcolArtikel_Produziert.DisplayFormat.FormatString = "n3"
        Me.gcolArtikel_Produziert.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolArtikel_Produziert.FieldName = "Produziert"
        Me.gcolArtikel_Produziert.Name = "gcolArtikel_Produziert"
        Me.gcolArtikel_Produziert.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Produziert.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Produziert.Visible = True
        Me.gcolArtikel_Produziert.Width = 97
        '
        'gcolArtikel_Verbraucht
        '
        Me.gcolArtikel_Verbraucht.Caption = "Verbraucht"
        Me.gcolArtikel_Verbraucht.DisplayFormat.FormatString = "n3"
        Me.gcolArtikel_Verbraucht.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolArtikel_Verbraucht.FieldName = "Verbraucht"
        Me.gcolArtikel_Verbraucht.Name = "gcolArtikel_Verbraucht"
        Me.gcolArtikel_Verbraucht.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Verbraucht.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Verbraucht.Visible = True
        Me.gcolArtikel_Verbraucht.Width = 95
        '
        'gcolArtikel_Kommissioniert
        '
        Me.gcolArtikel_Kommissioniert.Caption = "Kommissioniert"
        Me.gcolArtikel_Kommissioniert.DisplayFormat.FormatString = "n3"
        Me.gcolArtikel_Kommissioniert.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolArtikel_Kommissioniert.FieldName = "Kommissioniert"
        Me.gcolArtikel_Kommissioniert.Name = "gcolArtikel_Kommissioniert"
        Me.gcolArtikel_Kommissioniert.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Kommissioniert.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Kommissioniert.Visible = True
        Me.gcolArtikel_Kommissioniert.Width = 122
        '
        'gcolArtikel_Benötigt
        '
        Me.gcolArtikel_Benötigt.Caption = "Benötigt"
        Me.gcolArtikel_Benötigt.DisplayFormat.FormatString = "n3"
        Me.gcolArtikel_Benötigt.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolArtikel_Benötigt.FieldName = "Benötigt"
        Me.gcolArtikel_Benötigt.Name = "gcolArtikel_Benötigt"
        Me.gcolArtikel_Benötigt.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Benötigt.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Benötigt.Visible = True
        Me.gcolArtikel_Benötigt.Width = 93
        '
        'gcolArtikel_Komm_Status
        '
        Me.gcolArtikel_Komm_Status.Caption = "Status"
        Me.gcolArtikel_Komm_Status.ColumnEdit = Me.repKommStatus
        Me.gcolArtikel_Komm_Status.FieldName = "Status"
        Me.gcolArtikel_Komm_Status.Name = "gcolArtikel_Komm_Status"
        Me.gcolArtikel_Komm_Status.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Komm_Status.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Komm_Status.Visible = True
        Me.gcolArtikel_Komm_Status.Width = 147
        '
        'repKommStatus
        '
        Me.repKommStatus.AutoHeight = False
        Me.repKommStatus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repKommStatus.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 0, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 1, 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 2, 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 3, 3), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 4, 4), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 5, 5), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 6, 6), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 7, 7), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 8, 8), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 9, 9), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 10, 10), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 11, 11)})
        Me.repKommStatus.LargeImages = Me.icKommProgress
        Me.repKommStatus.Name = "repKommStatus"
        Me.repKommStatus.SmallImages = Me.icKommProgress
        '
        'icKommProgress
        '
        Me.icKommProgress.ImageSize = New System.Drawing.Size(64, 16)
        Me.icKommProgress.ImageStream = CType(resources.GetObject("icKommProgress.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icKommProgress.Images.SetKeyName(0, "box_progress_0.png")
        Me.icKommProgress.Images.SetKeyName(1, "box_progress_10.png")
        Me.icKommProgress.Images.SetKeyName(2, "box_progress_20.png")
        Me.icKommProgress.Images.SetKeyName(3, "box_progress_30.png")
        Me.icKommProgress.Images.SetKeyName(4, "box_progress_40.png")
        Me.icKommProgress.Images.SetKeyName(5, "box_progress_50.png")
        Me.icKommProgress.Images.SetKeyName(6, "box_progress_60.png")
        Me.icKommProgress.Images.SetKeyName(7, "box_progress_70.png")
        Me.icKommProgress.Images.SetKeyName(8, "box_progress_80.png")
        Me.icKommProgress.Images.SetKeyName(9, "box_progress_90.png")
        Me.icKommProgress.Images.SetKeyName(10, "box_progress_100.png")
        Me.icKommProgress.Images.SetKeyName(11, "box_progress_100_over.png")
        '
        'gbArtikel_Fertigung
        '
        Me.gbArtikel_Fertigung.Caption = "Fertigung"
        Me.gbArtikel_Fertigung.Columns.Add(Me.gcolArtikel_Fertigungsstatus)
        Me.gbArtikel_Fertigung.Name = "gbArtikel_Fertigung"
        Me.gbArtikel_Fertigung.VisibleIndex = 2
        Me.gbArtikel_Fertigung.Width = 151
        '
        'gcolArtikel_Fertigungsstatus
        '
        Me.gcolArtikel_Fertigungsstatus.Caption = "Fertigungsstatus"
        Me.gcolArtikel_Fertigungsstatus.ColumnEdit = Me.repFertigungsstatus
        Me.gcolArtikel_Fertigungsstatus.FieldName = "Fertigungsstatus"
        Me.gcolArtikel_Fertigungsstatus.Name = "gcolArtikel_Fertigungsstatus"
        Me.gcolArtikel_Fertigungsstatus.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Fertigungsstatus.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Fertigungsstatus.Visible = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
