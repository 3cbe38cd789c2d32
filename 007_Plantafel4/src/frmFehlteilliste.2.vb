' Classifies one production-step row as finished, begun, planned or unplanned by checking its
' quantity, delivery and calendar-week columns in that priority order.
Imports BAU_VB4
Imports ValbeRix

Imports Universal4.Enumerations
Imports Universal4.Declarations
Imports Universal4.Database
Imports Universal4.Common
Imports Universal4.FileIO
Imports Universal4.ToolsWinFormsDX

Partial Public Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

    Private Function Status_Fertigungsschritt(ByVal Fertigungsschritt As DataRow) As FS_Status
        Try


            ' An Anzahl of exactly 999999 marks the step finished whatever was delivered.
            If NINI(Fertigungsschritt("Anzahl"), 0, 0) = 999999 Then
                Return FS_Status.Fertig
            End If

            ' For example, Ablieferung 50 against Auftragsmenge 50 returns Fertig.
            If NIND(Fertigungsschritt("Ablieferung"), 0, 0) >= NIND(Fertigungsschritt("Auftragsmenge"), 0, 0) Then
                Return FS_Status.Fertig
            End If
            ' Any partial delivery or nonzero Anzahl means work has begun.
            If NIND(Fertigungsschritt("Ablieferung"), 0, 0) > 0 OrElse NINI(Fertigungsschritt("Anzahl"), 0, 0) > 0 Then
                Return FS_Status.Begonnen
            End If


            If NINS(Fertigungsschritt("Kalenderwoche"), "", "").Length > 0 Then
                Return FS_Status.Geplant
            Else
                Return FS_Status.Ungeplant
            End If
        Catch ex As Exception
            ' Any error is logged, and the step is reported as Ungeplant.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            Return FS_Status.Ungeplant
        End Try


    End Function

End Class
