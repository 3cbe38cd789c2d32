' Builds the form: stores the order keys, computes the schedule from the delivery date, shows only
' general rows and rows of this form's type, copies three settings into controls, then loads the
' data.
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

    Public Sub New(ByVal xAuftragsnummer As String, ByVal xAuftragsposition As Int32, ByVal xLiefertermin As Date, ByVal xMyType As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me._Auftragsnummer = xAuftragsnummer
        Me._Auftragsposition = xAuftragsposition
        Me._MyType = xMyType

        Me.Termine = New clVariablerTermin
        ' calc runs before dtTermine is read below, so the filter works on dates computed for this
        ' delivery date.
        Me.Termine.calc(xLiefertermin)

        Dim dt As New DataTable
        ' Clone copies only the columns, giving the grid its own table that the matching rows are
        ' copied into by column name.
        dt = Me.Termine.dtTermine.Clone
        For Each dr As DataRow In Me.Termine.dtTermine.Select("Typ = 'Allgemein' OR Typ = '" & Me._MyType & "'")
            Dim nr As DataRow = dt.NewRow
            For Each dc As DataColumn In dt.Columns
                nr(dc.ColumnName) = dr(dc.ColumnName)
            Next
            dt.Rows.Add(nr)
        Next
        Me.gTermine.DataSource = dt

        Me.ckKANBAN.Checked = _Setting_KanbanAnzeigen
        Me.ckAUFTRAGSMENGENULL.Checked = _Setting_AuftragsmengeNullAnzeigen
        Me.beiBasiswert.EditValue = _Setting_BasiswertProduktion

        Me.ladeDaten()

    End Sub
End Class
