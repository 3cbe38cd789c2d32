Imports System.IO
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports Universal4

Public Class Report

  Private Shared _Report As XtraReport
  Private Shared _ReportDesignTool As ReportDesignTool
  Private Shared _ReportPrintTool As ReportPrintTool
  Private Shared fShowErrors As Boolean = True

  ''' <summary>
  ''' Sets a shared flag, so it changes error display for every later call of the shared methods,
  ''' not just for this instance.
  ''' </summary>
  Public Sub New(Optional ShowErrors As Boolean = True)
    fShowErrors = ShowErrors
  End Sub

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Die Anzeige erfolgt im Printpreview.</summary>
  Public Shared Sub Show(Data As Object)
    Try
      ' Without a name, the layout file is "<AssemblyName>.repx".
      _Show(Data, My.Application.Info.AssemblyName)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
    End Try
  End Sub

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Die Anzeige erfolgt im Printpreview.</summary>
  Public Shared Sub Show(Data As Object, Name As String)
    Try
      _Show(Data, Name)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
    End Try
  End Sub

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Die Anzeige erfolgt im Printpreview.</summary>
  Public Shared Sub Show(Data As Object, Name As String, MailSubject As String, MailBody As String)
    Try
      _Show(Data, Name, False, MailSubject, MailBody)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
    End Try
  End Sub

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Die Anzeige erfolgt im Printpreview.</summary>
  Public Shared Sub ShowDialog(Data As Object)
    Try
      ' Passes True for Dialog, so the preview blocks until the user closes it.
      _Show(Data, My.Application.Info.AssemblyName, True)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
    End Try
  End Sub

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Die Anzeige erfolgt im Printpreview.</summary>
  Public Shared Sub ShowDialog(Data As Object, Name As String)
    Try
      _Show(Data, Name, True)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
    End Try
  End Sub

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Die Anzeige erfolgt im Printpreview.</summary>
  Public Shared Sub ShowDialog(Data As Object, Name As String, MailSubject As String, MailBody As String)
    Try
      _Show(Data, Name, True, MailSubject, MailBody)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
    End Try
  End Sub

  Public Shared Sub ShowDialog(Data As Object, Name As String, NoPrint As Boolean)
    Try
      ' The skipped arguments keep their defaults, so no mail subject or body is set.
      _Show(Data, Name, True, , , NoPrint)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
    End Try
  End Sub

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Der Print wird direkt aus dem Programm ausgeführt und der entsprechende Drucker benutzt.</summary>
  Public Shared Function Print(Data As Object) As DialogResult
    Try
      Return _Print(Data, My.Application.Info.AssemblyName)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      ' Abort is returned whenever the call fails, whether or not the error is shown.
      Return DialogResult.Abort
    End Try
  End Function

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Der Print wird direkt aus dem Programm ausgeführt und der entsprechende Drucker benutzt.</summary>
  Public Shared Function Print(Data As Object, Name As String) As DialogResult
    Try
      Return _Print(Data, Name)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      Return DialogResult.Abort
    End Try
  End Function

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Der Print wird direkt aus dem Programm ausgeführt und der entsprechende Drucker benutzt. 
  ''' Das Layout wird um die gewünschten Titel für Mail, Datei und PDF-Meta-Daten angepasst.</summary>
  Public Shared Function Print(Data As Object, Name As String, MailSubject As String, MailBody As String) As DialogResult
    Try
      Return _Print(Data, Name, , , MailSubject, MailBody)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      Return DialogResult.Abort
    End Try
  End Function

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Der Print wird direkt aus dem Programm ausgeführt und der entsprechende Drucker ausgewählt.</summary>
  Public Shared Function PrintDialog(Data As Object) As DialogResult
    Try
      ' Passes True for Dialog, so the printer is chosen by the user. The dialog's result is
      ' returned.
      Return _Print(Data, My.Application.Info.AssemblyName, True)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      Return DialogResult.Abort
    End Try
  End Function

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Der Print wird direkt aus dem Programm ausgeführt und der entsprechende Drucker ausgewählt.</summary>
  Public Shared Function PrintDialog(Data As Object, Name As String) As DialogResult
    Try
      Return _Print(Data, Name, True)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      Return DialogResult.Abort
    End Try
  End Function

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Der Print wird direkt aus dem Programm ausgeführt und der entsprechende Drucker ausgewählt. 
  ''' Das Layout wird um die gewünschten Titel für Mail, Datei und PDF-Meta-Daten angepasst.</summary>
  Public Shared Function PrintDialog(Data As Object, Name As String, MailSubject As String, MailBody As String) As DialogResult
    Try
      Return _Print(Data, Name, True, , MailSubject, MailBody)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      Return DialogResult.Abort
    End Try
  End Function

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet.</summary>
  Public Shared Function PrintOnPrinter(Data As Object, Drucker As String) As DialogResult
    Try
      ' Prints on the named printer without a dialog. An empty name falls back to the default
      ' printer.
      Return _Print(Data, My.Application.Info.AssemblyName, , Drucker)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      Return DialogResult.Abort
    End Try
  End Function

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet.</summary>
  Public Shared Function PrintOnPrinter(Data As Object, Name As String, Drucker As String) As DialogResult
    Try
      Return _Print(Data, Name, , Drucker)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      Return DialogResult.Abort
    End Try
  End Function

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Das Layout wird um die gewünschten Titel für Mail, Datei und PDF-Meta-Daten angepasst.</summary>
  Public Shared Function PrintOnPrinter(Data As Object, Name As String, Drucker As String, MailSubject As String, MailBody As String) As DialogResult
    Try
      Return _Print(Data, Name, , Drucker, MailSubject, MailBody)
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      Return DialogResult.Abort
    End Try
  End Function


#Region "Backends"
  Public Shared RepXPath As String = ""

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Die Anzeige erfolgt im Printpreview.
  ''' Das Layout wird um die gewünschten Titel für Mail, Datei und PDF-Meta-Daten angepasst.</summary>
  Private Shared Sub _Show(DS As Object, Layout As String, Optional Dialog As Boolean = False, Optional MailSubject As String = Nothing,
                                       Optional MailBody As String = Nothing, Optional NoPrint As Boolean = False)
    ' Errors inside here are shown in a message box when fShowErrors is set and are never
    ' rethrown. The public wrappers therefore rarely reach their own catch.
    Try
      Dim CallDir As String = ""
      Dim UseBIN As Boolean = True
      ' Only an existing path ending in lower-case ".repx" is loaded as given. Anything else,
      ' including "X.REPX", is treated as a bare layout name and gets ".repx" appended.
      If Layout.EndsWith(".repx") AndAlso File.Exists(Layout) Then
        UseBIN = False
      Else
        ' Location of the assembly whose method called this one. The file name is cut off only
        ' when the path ends in ".dll" (any case) and contains a directory separator, so "C:\App\Lib.dll"
        ' becomes "C:\App". Any other path is kept whole.
        CallDir = Reflection.Assembly.GetCallingAssembly.Location
        If CallDir.ToLower.EndsWith(".dll") AndAlso CallDir.Contains(Path.DirectorySeparatorChar) Then CallDir = CallDir.Substring(0, CallDir.LastIndexOf(Path.DirectorySeparatorChar))
      End If
      ' These are shared fields, so every call replaces the report and tool of the previous call.
      ' Two overlapping calls share one slot.
      _Report = New XtraReport
      _ReportPrintTool = New ReportPrintTool(_Report)
      Dim RS As PrintingSystemBase
      With _Report
        If UseBIN Then
          ' The current working directory is searched first and the calling assembly's folder
          ' second. If the same name is in both, the working directory wins.
          If File.Exists(".\" & Layout & ".repx") Then
            .LoadLayout(".\" & Layout & ".repx")
          ElseIf File.Exists(CallDir & "\" & Layout & ".repx") Then
            .LoadLayout(CallDir & "\" & Layout & ".repx")
          Else
            ' The message names only the CallDir path, although the working directory was searched
            ' as well. The method returns without showing anything, and no exception reaches the
            ' caller.
            WriteErrorLog("Layoutdatei '" & CallDir & "\" & Layout & ".repx' nicht gefunden", "Report", Nothing, fShowErrors, "ERROR.LOG", False)
            Exit Sub
          End If
        Else
          .LoadLayout(Layout)
        End If
        ' Without a subject the report is named after the layout string, which may be a full path
        ' when a .repx file was passed.
        If MailSubject Is Nothing Then
          .Name = Layout
        Else
          .Name = MailSubject
        End If
        .DataSource = DS
      End With
      RS = _Report.PrintingSystem
      With RS.ExportOptions
        ' This hides the listed preview toolbar commands. It only affects the preview window, not
        ' the export options set below.
        If NoPrint Then
          RS.SetCommandVisibility(CType(6, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(7, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(32, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(27, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(29, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(38, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(33, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(30, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(36, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(31, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(34, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(35, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(39, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(64, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(65, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(43, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(28, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(40, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(44, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(41, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(47, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(42, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(46, PrintingSystemCommand), CommandVisibility.None)
          RS.SetCommandVisibility(CType(49, PrintingSystemCommand), CommandVisibility.None)
        End If
        ' The same export settings are set in _Print; keep both blocks in step.
        With .PrintPreview
          .ActionAfterExport = CType(0, ActionAfterExport)
          .DefaultExportFormat = CType(30, PrintingSystemCommand)
          ' MailSubject may be Nothing here. In that case DefaultFileName, and the PDF Subject
          ' below, are set to Nothing.
          .DefaultFileName = MailSubject
          .DefaultSendFormat = CType(41, PrintingSystemCommand)
          .SaveMode = CType(0, SaveMode)
          .ShowOptionsBeforeExport = False
        End With
        With .Email
          ' Subject and body are only overwritten when given, so values stored in the layout file
          ' stay otherwise.
          If MailSubject IsNot Nothing Then .Subject = MailSubject
          If MailBody IsNot Nothing Then .Body = MailBody
        End With
        With .Pdf
          .Compressed = True
          .ImageQuality = PdfJpegImageQuality.Low
          .DocumentOptions.Application = My.Application.Info.ProductName
          ' The current Windows user name is written into the PDF author field.
          .DocumentOptions.Author = My.User.Name
          .DocumentOptions.Keywords = Layout
          .DocumentOptions.Subject = MailSubject
          .DocumentOptions.Title = Layout
        End With
      End With
      ' The document must be built after the layout, DataSource and export options are set, and
      ' before the preview is shown. Settings made later do not reach the shown pages.
      _Report.CreateDocument()
      With _ReportPrintTool
        If Dialog Then
          .ShowPreviewDialog()
        Else
          ' ShowPreview returns while the window is still open, whereas ShowPreviewDialog blocks
          ' until it is closed. In both cases the fields below are cleared once the call returns.
          .ShowPreview()
        End If
      End With
      ' The references are dropped only after a successful show. On the missing-layout exit or on
      ' an exception they keep the new objects.
      _ReportPrintTool = Nothing
      _Report = Nothing
    Catch ex As Exception
      If fShowErrors Then
        MessageBox.Show(ex.Message, ex.Source, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
    End Try
  End Sub

  ''' <summary>Führt ein benanntes Report-Layout aus, wobei "Name + .repx" als physische Datei angegeben werden muss. 
  ''' Als Datenquelle (Datapainter!!!) wird "DS" verwendet. Der Print wird direkt aus dem Programm ausgeführt und der entsprechende Drucker ausgewählt.
  ''' Das Layout wird um die gewünschten Titel für Mail, Datei und PDF-Meta-Daten angepasst.</summary>
  Private Shared Function _Print(DS As Object, Layout As String, Optional Dialog As Boolean = False, Optional Druckername As String = "",
                                       Optional MailSubject As String = Nothing, Optional MailBody As String = Nothing) As DialogResult
    ' Loads and binds the same way as _Show, then prints instead of previewing. Any exception is
    ' logged and turned into DialogResult.Abort, so callers receive a result instead of an
    ' exception.
    Try
      Dim CallDir As String = ""
      Dim UseBIN As Boolean = True
      If Layout.EndsWith(".repx") AndAlso File.Exists(Layout) Then
        UseBIN = False
      Else
        CallDir = Reflection.Assembly.GetCallingAssembly.Location
        If CallDir.ToLower.EndsWith(".dll") AndAlso CallDir.Contains(Path.DirectorySeparatorChar) Then CallDir = CallDir.Substring(0, CallDir.LastIndexOf(Path.DirectorySeparatorChar))
      End If
      _Report = New XtraReport
      _ReportPrintTool = New ReportPrintTool(_Report)
      With _Report
        If UseBIN Then
          If File.Exists(".\" & Layout & ".repx") Then     'Alternativ aus Programm Ebene
            .LoadLayout(".\" & Layout & ".repx")
          ElseIf File.Exists(CallDir & "\" & Layout & ".repx") Then   'Alternativ aus Aufrufender DLL
            .LoadLayout(CallDir & "\" & Layout & ".repx")
          Else
            WriteErrorLog("Layoutdatei '" & CallDir & "\" & Layout & ".repx' nicht gefunden", "Report", Nothing, fShowErrors, "ERROR.LOG", False)
            Return DialogResult.Abort
          End If
        Else
          .LoadLayout(Layout)
        End If
        If MailSubject Is Nothing Then
          .Name = Layout
        Else
          .Name = MailSubject
        End If
        .DataSource = DS
      End With
      With _Report.PrintingSystem.ExportOptions
        ' The same export settings are set in _Show; keep both blocks in step.
        With .PrintPreview
          .ActionAfterExport = CType(0, ActionAfterExport)
          .DefaultExportFormat = CType(30, PrintingSystemCommand)
          .DefaultFileName = MailSubject
          .DefaultSendFormat = CType(41, PrintingSystemCommand)
          .SaveMode = CType(0, SaveMode)
          .ShowOptionsBeforeExport = False
        End With
        With .Email
          If MailSubject IsNot Nothing Then .Subject = MailSubject
          If MailBody IsNot Nothing Then .Body = MailBody
        End With
        With .Pdf
          .Compressed = True
          .ImageQuality = PdfJpegImageQuality.Low
          .DocumentOptions.Application = My.Application.Info.ProductName
          .DocumentOptions.Author = My.User.Name
          .DocumentOptions.Keywords = Layout
          .DocumentOptions.Subject = MailSubject
          .DocumentOptions.Title = Layout
        End With
      End With
      _Report.CreateDocument()
      With _ReportPrintTool
        If Dialog Then
          Return If(.PrintDialog, DialogResult.OK, DialogResult.Cancel)
        ElseIf Druckername.Length > 0 Then
          .Print(Druckername)
          ' Ignore means the job was sent without a dialog, so it is not a user answer. Abort is
          ' used for every failure.
          Return DialogResult.Ignore
        Else
          .Print()
          Return DialogResult.Ignore
        End If
      End With
    Catch ex As Exception
      If fShowErrors Then WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
      Return DialogResult.Abort
    End Try
  End Function

#End Region
End Class
