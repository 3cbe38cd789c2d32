Imports System.IO
Imports DevExpress.XtraReports.UI
Imports Universal4

''' <summary>
''' Öffnet den Report-Designer für ein benanntes Report-Layout ("Name + .repx") mit den Daten des
''' Aufrufers. Gespeichert wird in die Datei, in der Report das Layout sucht.
''' </summary>
Public Class Designer

  ''' <summary>Zeigt das Layout "Name + .repx" (oder ein leeres, wenn es noch keins gibt) im Designer an.
  ''' Als Datenquelle wird "Data" verwendet, damit die Tabellen und Felder des Aufrufers gewählt werden können.</summary>
  Public Shared Sub ShowDialog(Data As DataSet, Name As String)
    Try
      Dim Datei As String = LayoutDatei(Name)
      Dim Bericht As New XtraReport
      If File.Exists(Datei) Then Bericht.LoadLayout(Datei)
      Bericht.Name = Name
      Bericht.DataSource = Data
      ' Der Designer speichert in die Quelldatei des Reports, auch wenn es sie noch nicht gibt.
      Bericht.SourceUrl = Datei
      Dim Werkzeug As New ReportDesignTool(Bericht)
      Werkzeug.ShowDesignerDialog()
    Catch ex As Exception
      WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
    End Try
  End Sub

  ''' <summary>Dieselben Orte wie Report: zuerst ".\Name.repx", sonst der Ordner dieser DLL.</summary>
  Private Shared Function LayoutDatei(Name As String) As String
    If File.Exists(".\" & Name & ".repx") Then Return ".\" & Name & ".repx"
    Return Path.Combine(Path.GetDirectoryName(GetType(Designer).Assembly.Location), Name & ".repx")
  End Function

End Class
