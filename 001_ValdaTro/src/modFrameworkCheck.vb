' Decides whether a required full .NET Framework version is present and lets the user choose what
' happens when it is not. IsFrameWorkInstalled first reads a stored per-version setting, then
' probes the registry through CheckForFramework, and only then shows a dialog whose text includes
' the names from GetOSVersion and getOsArchitecture. Choosing Ignore stores that setting, so later
' calls for the same version return True without probing or asking. Retry probes once more and, if
' the framework is still absent, shows a download hint, opens a web page and returns False.
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports Microsoft.Win32
Imports Universal4
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid

Module modFrameworkCheck
    ''' <summary>
    ''' True means the caller may go on starting. Any exception thrown inside the check also yields
    ''' True, so an error during the check never stops the start.
    ''' </summary>
    Public Function IsFrameWorkInstalled(FrameworkVersion As Integer) As Boolean
        Try

            ' The key is built from the version, so version 4 reads "Framework4" in section
            ' "ApplicationFramework", with an empty string as the default.
            Dim woDialog As String = FileIO.ConfigSRead("ApplicationFramework", "Framework" & FrameworkVersion, String.Empty)

            ' Only the exact value "Ignore", which the Ignore branch below writes, skips the
            ' registry probe.
            If woDialog = "Ignore" Then Return True


            If CheckForFramework(FrameworkVersion) = True Then Return True

            ' Both helper calls catch their own exceptions and return "Unbekannt", so building
            ' this text does not fail because of them.
            Dim ergebnis As System.Windows.Forms.DialogResult = XtraMessageBox.Show("Das zum Starten des Programms benötigte .NET Framework " & FrameworkVersion & " ist auf diesem Rechner nicht installiert." & vbCrLf & "Bitte installieren Sie das .NET Framework " & FrameworkVersion & " für Ihr Betriebssystem '" & GetOSVersion() & " ( " & getOsArchitecture() & ")'.", "Abbruch", MessageBoxButtons.AbortRetryIgnore)
            Select Case ergebnis
                Case System.Windows.Forms.DialogResult.Abort
                    Return False
                Case System.Windows.Forms.DialogResult.Retry

                    ' Retry probes a single further time and does not loop back to the first
                    ' dialog.
                    If CheckForFramework(FrameworkVersion) = True Then Return True

                    ' This overload takes alignment, colors, border style and a 400 by 200 size,
                    ' so it is not the standard Windows Forms MessageBox.Show.
                    MessageBox.Show("Das zum Starten des Programms benötigte .NET Framework " & FrameworkVersion & " ist auf diesem Rechner nicht installiert." & vbCrLf & "Auf folgender Seite können Sie das .NET Framework " & FrameworkVersion & " herunterladen.", "Abbruch", MessageBoxButtons.OK, MessageBox.MessageBoxIcon.None, ContentAlignment.MiddleCenter, Nothing, MessageBox.Colors.Black, Nothing, Nothing, BorderStyles.NoBorder, 400, 200)

                    ' Only version 4 has its own page; every other version opens a general web
                    ' page.
                    Select Case FrameworkVersion
                        Case 4
                            Process.Start("http://www.software-vendor.example/Frameworks/framework4.htm")
                        Case Else
                            Process.Start("http://www.google.de")
                    End Select

                    ' Returns False even after opening the page, because any installation happens
                    ' outside this process.
                    Return False

                Case System.Windows.Forms.DialogResult.Ignore
                    ' Storing "Ignore" makes every later call for this version return True at the
                    ' settings check.
                    FileIO.ConfigSWrite("ApplicationFramework", "Framework" & FrameworkVersion, "Ignore")
                    Return True
                Case Else
                    Return False
            End Select

        Catch ex As Exception
            Return True
        End Try
    End Function
    Private Function CheckForFramework(ByVal FrameworkVersion As Integer) As Boolean
        Try
            ' For version 4 this is "SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full" under
            ' HKLM. Only the existence of the subkey counts; no values are read.
            Dim framework_regkey As String = "SOFTWARE\Microsoft\NET Framework Setup\NDP\v" & FrameworkVersion.ToString & "\Full"

            Using framework_key As RegistryKey = Registry.LocalMachine.OpenSubKey(framework_regkey)
                ' Returning inside the Using block still disposes the key.
                If IsNothing(framework_key) = False Then Return True
            End Using


            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Maps the platform and the major and minor version numbers to a German-labelled name.
    ''' </summary>
    Public Function GetOSVersion() As String
        Try
            Dim ServicePack As Integer
            Select Case Environment.OSVersion.Platform
                Case PlatformID.Win32S
                    Return "Windows 3.1"
                Case PlatformID.Win32Windows
                    Select Case Environment.OSVersion.Version.Minor
                        Case 0
                            Return "Windows 95"
                        Case 10
                            ServicePack = Environment.OSVersion.Version.Build
                            ' Build 2222 is the only value told apart among Win32Windows systems
                            ' with minor version 10.
                            If ServicePack = 2222 Then
                                Return "Windows 98 - Second Edition"
                            Else
                                Return "Windows 98"
                            End If
                        Case 90
                            Return "Windows ME"
                        Case Else
                            Return "Unbekannt"
                    End Select
                Case PlatformID.Win32NT
                    Select Case Environment.OSVersion.Version.Major
                        Case 3
                            ' A minor number not listed here, or in the other nested selects,
                            ' falls out to the final Return "Unbekannt".
                            Select Case Environment.OSVersion.Version.Minor
                                Case 0
                                    Return "Windows NT 3"
                                Case 1
                                    Return "Windows NT 3.1"
                                Case 5
                                    Return "Windows NT 3.5"
                                Case 51
                                    Return "Windows NT 3.51"
                            End Select
                        Case 4
                            Return "Windows NT 4.0"
                        Case 5
                            Select Case Environment.OSVersion.Version.Minor
                                Case 0
                                    Return "Windows 2000"
                                Case 1
                                    Return "Windows XP"
                                Case 2
                                    Return "Windows 2003"
                            End Select
                        Case 6
                            ' Minor versions above 1 and major versions above 6 both end as
                            ' "Unbekannt".
                            Select Case Environment.OSVersion.Version.Minor
                                Case 0
                                    Return "Windows Vista/Windows 2008 Server"
                                Case 1
                                    Return "Windows 7"
                            End Select
                        Case Else
                            Return "Unbekannt"
                    End Select
                Case PlatformID.WinCE
                    Return "Windows CE"
                Case PlatformID.Xbox
                    Return "XBox"
                Case PlatformID.MacOSX
                    Return "Mac OS X"
                Case PlatformID.Unix
                    Return "Unix"
                Case Else
                    Return "Unbekannt"
            End Select
            Return "Unbekannt"
        Catch ex As Exception
            Return "Unbekannt"
        End Try
    End Function
    Public Function getOsArchitecture() As String
        Try
            ' Queries WMI for the computer system's "systemtype" value.
            Using Query As New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")
                Using WMI_Result As System.Management.ManagementObjectCollection = Query.Get
                    Dim ResultStr As String = "Unbekannt"
                    For Each Obj As System.Management.ManagementObject In WMI_Result
                        ' Each object overwrites the result, so the last one wins. An empty
                        ' collection leaves "Unbekannt", and a null value makes ToString throw
                        ' into the catch.
                        ResultStr = Obj("systemtype").ToString
                    Next
                    Return ResultStr
                End Using
            End Using
        Catch ex As Exception
            Return "Unbekannt"
        End Try
    End Function


End Module
