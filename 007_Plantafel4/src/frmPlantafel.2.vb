' Gives the form three properties that pass values straight through to fields it already holds,
' with no checks, conversion or side effects: a private string and two public Boolean values.
Option Strict On
Option Explicit On
Imports DevExpress
Imports BAU.Eventlog
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports BAU.Language
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors.Repository
Imports System.Threading

Partial Public Class frmPlantafel
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Deklarationen"

    ''' <summary>
    ''' Being Private, only code of this form reads or sets the string, and the setter stores it
    ''' unchanged, so an empty or Nothing value is kept as given.
    ''' </summary>
    Private Property PPPPfad As String
        Get
            Return pPPPPFad
        End Get
        Set(value As String)
            pPPPPFad = value
        End Set
    End Property

    ''' <summary>
    ''' Public so callers outside the form can set it; the setter only assigns the field and raises
    ''' no event itself.
    ''' </summary>
    Public Property pFertigungAnzeigen As Boolean
        Get
            Return FertigungAnzeigen
        End Get
        Set(value As Boolean)
            FertigungAnzeigen = value
        End Set
    End Property

    ''' <summary>
    ''' Works the same way as pFertigungAnzeigen, but over its own separate field.
    ''' </summary>
    Public Property pGewichtAnzeigen As Boolean
        Get
            Return GewichtAnzeigen
        End Get
        Set(value As Boolean)
            GewichtAnzeigen = value
        End Set
    End Property

#End Region

End Class
