' Order-related properties of the form: the order number, the position, and a type string whose
' value decides which schedule rows the constructor shows.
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
#Region "Variablen Auftragsdaten"
    Private _Auftragsnummer As String = String.Empty
    Public Property Auftragsnummer() As String
        Get
            Return _Auftragsnummer
        End Get
        Set(ByVal Value As String)
            ' The value is stored wrapped in single quotes, so setting 4711 makes the getter
            ' return '4711'; the constructor writes the field directly and skips this quoting.
            _Auftragsnummer = "'" & Value & "'"

        End Set

    End Property
    ''' <summary>
    ''' Stays -1 until a position is assigned.
    ''' </summary>
    Private _Auftragsposition As Int32 = -1
    Public Property Auftragsposition() As Int32
        Get
            Return _Auftragsposition
        End Get
        Set(ByVal Value As Int32)
            _Auftragsposition = Value

        End Set

    End Property
    ''' <summary>
    ''' With this value the constructor's filter matches only Allgemein rows, since both of its
    ''' conditions then become the same.
    ''' </summary>
    Private _MyType As String = "Allgemein"
    Public Property MyType() As String
        Get
            Return _MyType
        End Get
        Set(ByVal Value As String)
            _MyType = Value
        End Set

    End Property
#End Region

End Class
