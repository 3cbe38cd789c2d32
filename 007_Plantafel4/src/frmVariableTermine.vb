Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' Grid dialog for relative date rules; Speichern returns OK, Abbrechen returns Cancel.
''' </summary>
Public Class frmVariableTermine
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub
End Class
