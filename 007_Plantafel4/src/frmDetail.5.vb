' Holds the schedule object and finishes the layout once the form is first displayed.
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
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports ValbeRix.BAU_Lizenz

Partial Public Class frmDetail


    ''' <summary>
    ''' The constructor replaces this with a new instance on which calc has already run.
    ''' </summary>
    Private pTermine As New clVariablerTermin
    Public Property Termine() As clVariablerTermin
        Get
            Return pTermine
        End Get
        Set(ByVal value As clVariablerTermin)
            pTermine = value
        End Set
    End Property

    ''' <summary>
    ''' Shown fires only after the constructor has finished, including its data load and grid
    ''' binding, so these steps run after both.
    ''' </summary>
    Private Sub frmDetail_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        SaveStandardLayout()
        LoadMyLayout()
        setStyleConditionsBestelltermine()
    End Sub
End Class
