' Partial form class that declares the designer-held DevExpress grid columns, check-box repository
' editors and toolbar items, and keeps four per-instance fields that identify an order
' (pAuftragsnummer, pAuftragsposition) and a plan (pKommissionsplan_Nr, pKommissionsplan_Version).
Imports System.Data.SqlClient
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmKommissionierplan
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on explicit disposal (disposing True), not
        ' when called from a finalizer, and only if it was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose always runs, even when components is Nothing, so the form's own
        ' resources are still released.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses bind to these columns', editors' and bar items'
    ''' events.
    ''' </summary>
    Friend WithEvents repKommissionieren As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents gcolAisKANBAN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repisKANBAN As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents gcolAisOberbaugruppe As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repisOberbaugruppe As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents gcolABenötigteMenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolAStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolBME As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolAZeichnungsnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolAME As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ckDesigner As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents gcolKeineKommissionierung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repisKeineKommissionierung As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents ckMitKeineKommissionierung As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnDruckenAlles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ckBuchungenVerdichten As DevExpress.XtraBars.BarCheckItem

#Region "Variablen"

    ''' <summary>
    ''' These fields start as Nothing or 0 until assigned.
    ''' </summary>
    Dim pAuftragsnummer As String
    Dim pAuftragsposition As Integer
    Dim pKommissionsplan_Nr As String
    Dim pKommissionsplan_Version As Integer

#End Region

End Class
