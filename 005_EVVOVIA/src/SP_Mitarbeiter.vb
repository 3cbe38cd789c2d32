Imports System.Data.OleDb
Imports Universal4.Database

''' <summary>
''' Zuordnung der Starterpanel-Anwendungen zu den Mitarbeitern (Tabelle Starterpanel_Mitarbeiter)
''' </summary>
Public Class SP_Mitarbeiter

    ''' <summary>
    ''' Nimmt allen Mitarbeitern die Berechtigung für die Anwendung (Berechtigungsfeld auf 0)
    ''' </summary>
    ''' <param name="AnwendungID">Die ID des Programms in den SP_Anwendungen (nicht ProgrammID)</param>
    Public Shared Sub Loeschen(AnwendungID As Integer)
        Dim Params As New ArrayList
        DBSParameterAdd(Params, AnwendungID, "Anwendung_ID", OleDbType.Integer)
        DBSExecute("UPDATE Starterpanel_Mitarbeiter SET Berechtigung = 0 WHERE Anwendung_ID = " & DBParameter(Params).ValueList, Params, False, True, Nothing)
    End Sub

End Class
