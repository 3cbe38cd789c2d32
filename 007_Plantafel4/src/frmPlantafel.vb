' Declares the fields of a designer-generated DevExpress XtraForm and holds no executable code.
' The fields cover one grid control with its grid view, a navigation bar with groups and items,
' three timers, image collections, legend labels, a progress panel, and a group of server, port,
' user, password, path and fingerprint editors. They also cover repository editor items, style
' format conditions and private working state. Every partial part of the class shares these
' fields, and the WithEvents ones let handlers in any part bind with Handles clauses. Option
' Strict On forbids implicit narrowing conversions and late binding in this file.
Option Strict On

Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports Rebex.Net
Imports BAU_Case
Imports PelveNo
Imports BAU_Language
Imports BAU_Layout4
Imports ValbeRix
Imports EVVOVIA.clSharePoint
Imports BAU_Universal4
Imports PelveNo.DevHelp
Imports BAU_Printing4
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports BAU_VB4
Imports DevExpress.Data
Imports ValdaTro
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors.Repository
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPlantafel
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Windows Forms timers raise Tick through the message loop on the thread that created them, so
    ''' their handlers can touch the controls below directly. A handler that runs longer than the
    ''' interval delays later ticks instead of overlapping with them.
    ''' </summary>
    Friend WithEvents timer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Image collections hand out images by index, so any code that picks images from them by
    ''' number depends on the order in which the images were added.
    ''' </summary>
    Friend WithEvents icAbteilung As DevExpress.Utils.ImageCollection
    Friend WithEvents icEmbeddedNavigator As DevExpress.Utils.ImageCollection
    Friend WithEvents icStatus As DevExpress.Utils.ImageCollection
    Friend WithEvents timerStart As System.Windows.Forms.Timer
    Friend WithEvents icRückstand As DevExpress.Utils.ImageCollection
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents SplitContainerControl2 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents panelLegende As System.Windows.Forms.Panel
    Friend WithEvents lblGrün As System.Windows.Forms.Label
    Friend WithEvents lblBlau As System.Windows.Forms.Label
    Friend WithEvents lblGelb As System.Windows.Forms.Label
    Friend WithEvents lblRot As System.Windows.Forms.Label
    Friend WithEvents groupLegendeRückstand As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblRückstand As System.Windows.Forms.Label
    Friend WithEvents lblKeinRückstand As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid control displays data only through a view; gvPlantafel is declared next to it as a
    ''' GridView, and its events can be bound with Handles because both fields are WithEvents.
    ''' </summary>
    Friend WithEvents gcPlantafel As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvPlantafel As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents panelProgressBar As System.Windows.Forms.Panel
    ''' <summary>
    ''' A ProgressBarControl clamps its position to its Minimum and Maximum, so code stepping it
    ''' does not fail when it overshoots the end.
    ''' </summary>
    Friend WithEvents pbRefreshData As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents lblProgressBar As System.Windows.Forms.Label
    Friend WithEvents ListBoxControl1 As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnSpeichern As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnLöschen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnZurücksetzen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents groupFTP As DevExpress.XtraEditors.GroupControl
    Friend WithEvents panelPort As System.Windows.Forms.Panel
    ''' <summary>
    ''' A SpinEdit returns its value as Decimal, so under Option Strict On it must be converted
    ''' explicitly wherever it is used as an Integer port number.
    ''' </summary>
    Friend WithEvents sePort As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents panelServer As System.Windows.Forms.Panel
    Friend WithEvents teServer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents panelKennwort As System.Windows.Forms.Panel
    ''' <summary>
    ''' This TextEdit keeps its text as entered, so it stays readable unless masking is switched on
    ''' in its properties.
    ''' </summary>
    Friend WithEvents teKennwort As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblKennwort As System.Windows.Forms.Label
    Friend WithEvents panelBenutzer As System.Windows.Forms.Panel
    Friend WithEvents teBenutzer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblBenutzer As System.Windows.Forms.Label
    Friend WithEvents lblAbbrechen As System.Windows.Forms.Label
    Friend WithEvents lblSpeichern As System.Windows.Forms.Label
    Friend WithEvents panelVerwenden As System.Windows.Forms.Panel
    Friend WithEvents ceVerwenden As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents panelPfad As System.Windows.Forms.Panel
    Friend WithEvents tePfad As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblPfad As System.Windows.Forms.Label
    Friend WithEvents groupFtpSuccess As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblCloseFtpSuccess As System.Windows.Forms.Label
    Friend WithEvents panelCount As System.Windows.Forms.Panel
    Friend WithEvents lblSchließen As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblSekunden As System.Windows.Forms.Label
    Friend WithEvents PanelZeit As System.Windows.Forms.Panel
    Friend WithEvents panelUhrzeit As System.Windows.Forms.Panel
    Friend WithEvents lblUhrzeit As System.Windows.Forms.Label
    Friend WithEvents lblUhrzeitText As System.Windows.Forms.Label
    Friend WithEvents panelDatum As System.Windows.Forms.Panel
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblDatumText As System.Windows.Forms.Label
    Friend WithEvents lblIcon As System.Windows.Forms.Label
    Friend WithEvents timerClose As System.Windows.Forms.Timer
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblOrange As System.Windows.Forms.Label
    Friend WithEvents lblLightGreen As System.Windows.Forms.Label
    ''' <summary>
    ''' The ContextMenuStrip opens only where it is assigned to a control's ContextMenuStrip
    ''' property or shown from code, and its item raises Click like any ToolStripMenuItem.
    ''' </summary>
    Friend WithEvents cmsAlarm As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAlarmAusschalten As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A RepositoryItemGridLookUpEdit shows its drop-down rows through an embedded GridView, and
    ''' repViewBestellungen is declared with that type right after it.
    ''' </summary>
    Friend WithEvents repBestellungen As DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit
    Friend WithEvents repViewBestellungen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents repPalettenscheine As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents lblBearbeitungsmodus As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' These columns are declared WithEvents as individual fields, so code can reach each one
    ''' directly instead of looking it up by field name in a view's Columns collection.
    ''' </summary>
    Friend WithEvents gcolBelegnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLieferant As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolArtikelnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolBestellmenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolZugeteilteMenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolRückstand As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolGeliefert As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnBestellungShortView As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    ''' <summary>
    ''' NavBarControl items raise LinkClicked when clicked, and because every group and item here is
    ''' WithEvents, each one can have its own Handles-bound handler.
    ''' </summary>
    Friend WithEvents nbFavos As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents nbgLayout As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents nbgVerwaltung As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents nbiShowStatAdmin As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiLanguage As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiFTP As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiLicens As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiPPP As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbgHauptfunktionen As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents nbiAktualisieren As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiPrint As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiExcl As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiShowIntern As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiAlarm As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiGroupPanel As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiShowFilter As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiShowHeader As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiShowColumnChoose As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiColumnAutoWidth As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiShowLayoutbox As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiExpandAll As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiColapsAll As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiGewicht As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiColors As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiLegend As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiHier As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiExDok As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbgFavos As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents nbiSaveFavos As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiDeleteFavos As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiDetailansicht As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiVariablerTermin As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiVersandmodus As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiFertigungspapiereDesigner As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiFertigungspapiereDrucken As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiKommissionsplan As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents nbiFehlteillisteAnzeigen As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents panelFingerprint As System.Windows.Forms.Panel
    Friend WithEvents teFingerprint As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblFingerprint As System.Windows.Forms.Label
    Friend WithEvents nbiTerminÄnderungsProtokoll As DevExpress.XtraNavBar.NavBarItem

    ''' <summary>
    ''' Repository items declared without WithEvents cannot use Handles clauses, so any event wiring
    ''' for them has to go through AddHandler. The Friend ones are also reachable from other classes
    ''' in the same assembly.
    ''' </summary>
    Friend repAbteilung As RepositoryItemImageComboBox
    Friend repStatus As RepositoryItemImageComboBox
    Private repRückstand As RepositoryItemCheckEdit
    Private repMenge As RepositoryItemCalcEdit
    Private repProzent As RepositoryItemProgressBar
    Friend repInternalStatus As RepositoryItemGridLookUpEdit
    Private repBemerkungWWS As RepositoryItemMemoExEdit
    Private repExterneDok As RepositoryItemImageComboBox
    Private repType As RepositoryItemComboBox
    Private repHatTerminÄnderung As RepositoryItemImageComboBox

    ''' <summary>
    ''' A StyleFormatCondition pairs a condition with an appearance that the grid applies to
    ''' matching cells or rows. Keeping each condition in its own field lets later code reach the
    ''' same instance after it has been created.
    ''' </summary>
    Private scGrünWunsch As StyleFormatCondition
    Private scGrünLiefer As StyleFormatCondition
    Private scBlauWunsch As StyleFormatCondition
    Private scBlauLiefer As StyleFormatCondition
    Private scGelbWunsch As StyleFormatCondition
    Private scGelbLiefer As StyleFormatCondition
    Private scRotWunsch As StyleFormatCondition
    Private scRotLiefer As StyleFormatCondition
    Private scGrünLieferT As StyleFormatCondition
    Private scRotLieferT As StyleFormatCondition
    Private scBlauLieferT As StyleFormatCondition
    Private scGelbLieferT As StyleFormatCondition
    Private scAuftragGeändert As StyleFormatCondition

#Region "Declarations and Events"

    Private c As structConnection
    Private pPPPPFad As String

    ''' <summary>
    ''' Reference-type fields such as this list start as Nothing until code assigns them, so reading
    ''' them earlier throws NullReferenceException.
    ''' </summary>
    Friend LoadStates As List(Of String)
    Friend Message As Structures.Message
    Friend MessageAbteilung As Structures.Message

    Friend Abteilung As Structures.Abteilung
    Private Abteilungsliste As List(Of String)

    ''' <summary>
    ''' Like the other DataTable fields, this one is Nothing until it is created or assigned.
    ''' </summary>
    Private dtSheme As DataTable

    Private Expanded As List(Of Integer)

    Private KW As String

    Private LastFocused As Structures.LastFocused
    ''' <summary>
    ''' Boolean fields in this class start as False until code sets them.
    ''' </summary>
    Private StandardLayoutSaved As Boolean

    Friend Vertical As Structures.Vertical

    ''' <summary>
    ''' As a Friend field, this table can be replaced or read by other classes in the assembly, not
    ''' only by this form.
    ''' </summary>
    Friend dtStatus As DataTable
    Private dtBestellungen As DataTable
    Private LayoutList As List(Of String)

    Private reload As Boolean

    Private xTermine As clVariablerTermin

    ''' <summary>
    ''' Until assigned, this field holds the default value of WorkingModes, which for an enumeration
    ''' is its zero member.
    ''' </summary>
    Private Mode As WorkingModes

    Private FertigungAnzeigen As Boolean
    Private GewichtAnzeigen As Boolean

    ''' <summary>
    ''' Public fields can be set from any assembly and start as Nothing, so code concatenating or
    ''' displaying them must allow for that.
    ''' </summary>
    Public msgWouSav As String
    Public msgSav As String

#End Region

    ''' <summary>
    ''' The event is raised through its delegate type; in Visual Basic, RaiseEvent does nothing when
    ''' no handler is attached, so raising it needs no null check.
    ''' </summary>
    Public Event eGewichtAnzeigen As eGewichtAnzeigenEventHandler
    ''' <summary>
    ''' TimeSpan is a value type, so this field starts at TimeSpan.Zero rather than Nothing.
    ''' </summary>
    Private lastRefresh As TimeSpan

    Private ShowColumsCustomization As Boolean

    ''' <summary>
    ''' Under Visual Basic's default integer overflow checking, incrementing this counter past
    ''' Integer.MaxValue (2147483647) throws an OverflowException instead of wrapping around.
    ''' </summary>
    Private Ticks As Integer

End Class
