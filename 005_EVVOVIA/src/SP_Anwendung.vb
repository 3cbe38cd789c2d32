' Models one starter-panel application and moves it between the database, the Windows registry and
' a version web service. MeineAnwendungen and Laden build lists from Starterpanel_Anwendungen
' rows, decoding Base64 image columns or using the icon of the executable at Pfad, and both return
' the list sorted by Bezeichnung. Setting Pfad or Parameter marks an instance as changed.
' Speichern writes back only marked instances and then clears the mark, so AnwendungenGeändert
' tells whether a save is still pending. The GetRegInstallationspfad overloads build executable
' paths from registry subkeys, and VersionsnummerOnlineVerfuegbar reads the newest version number
' from a web service.
Imports System.IO
Imports System.Net
Imports System.Web.Script.Serialization
Imports Universal4.Database

Public Class SP_Anwendung

    ''' <summary>
    ''' ID in Tabelle Starterpanel_Anwendungen (nicht die ProgrammID)
    ''' </summary>
    Public ReadOnly Property ID As Integer
    ''' <summary>
    ''' Fixed at construction; Speichern writes it to the Anmeldung column as its integer value 0, 1
    ''' or 2.
    ''' </summary>
    Public ReadOnly Property Anmeldung As AnmeldungArt
    Public ReadOnly Property Bezeichnung As String
    Private _Pfad As String
    ''' <summary>
    ''' The setter marks the object changed even when the new value equals the old one. The
    ''' constructor and the loaders assign _Pfad directly, so freshly loaded objects start unmarked.
    ''' </summary>
    Public Property Pfad As String
        Get
            Return _Pfad
        End Get
        Set(ByVal value As String)
            _Geändert = True
            _Pfad = value
        End Set
    End Property

    Private _Parameter As String
    Public Property Parameter As String
        Get
            Return _Parameter
        End Get
        Set(ByVal value As String)
            _Geändert = True
            _Parameter = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by the Pfad and Parameter setters and cleared only by Speichern after that object's
    ''' row has been written.
    ''' </summary>
    Private _Geändert As Boolean
    Public ReadOnly Property Geändert As Boolean
        Get
            Return _Geändert
        End Get
    End Property

    Private _Aktiv As Boolean
    ''' <summary>
    ''' Not part of the change tracking: MeineAnwendungen sets it True for every row it returns,
    ''' while Laden leaves it False.
    ''' </summary>
    Public Property Aktiv As Boolean
        Get
            Return _Aktiv
        End Get
        Set(ByVal value As Boolean)
            _Aktiv = value
        End Set
    End Property

    Private _ImageSmall As Image
    Public Property ImageSmall As Image
        Get
            Return _ImageSmall
        End Get
        Set(value As Image)
            _ImageSmall = value
        End Set
    End Property

    Private _ImageMedium As Image
    Public Property ImageMedium As Image
        Get
            Return _ImageMedium
        End Get
        Set(ByVal value As Image)
            _ImageMedium = value
        End Set
    End Property

    Private _ImageLarge As Image
    Public Property ImageLarge As Image
        Get
            Return _ImageLarge
        End Get
        Set(ByVal value As Image)
            _ImageLarge = value
        End Set
    End Property

    Private _ImageMediumDisabled As Image
    Public Property ImageMediumDisabled As Image
        Get
            Return _ImageMediumDisabled
        End Get
        Set(value As Image)
            _ImageMediumDisabled = value
        End Set
    End Property

    Public Property URLProdukt As String
    Public Property URLKB As String
    Public Property BeschreibungKurz As String
    Public Property BeschreibungLang As String
    ''' <summary>
    ''' Only MeineAnwendungen fills this from the four version columns; objects from Laden keep
    ''' Nothing.
    ''' </summary>
    Private _Programmversion As Version
    Public ReadOnly Property Programmversion As Version
        Get
            Return _Programmversion
        End Get
    End Property

    ''' <summary>
    ''' Erzeugt ein neues SP_Anwendungs Objekt
    ''' </summary>
    ''' <param name="ID">Die ID aus der Datenbank</param>
    Public Sub New(ByVal ID As Integer, ByVal Bezeichnung As String, ByVal Anmeldung As AnmeldungArt, Optional ByVal Parameter As String = "", Optional ByVal ImageSmall As Image = Nothing)
        ' Parameter and the image go straight into their backing fields, so a new object reports
        ' Geändert False.
        Me.ID = ID
        Me.Bezeichnung = Bezeichnung
        Me.Anmeldung = Anmeldung
        _Parameter = Parameter
        _ImageSmall = ImageSmall
    End Sub


    ''' <summary>
    ''' Die MitarbeiterID muss vorher eingebarbeitet werden
    ''' </summary>
    ''' <param name="IconWidth">Desired icon width</param>
    ''' <param name="IconHeight">Desired icon height</param>
    Public Shared Function MeineAnwendungen(MitarbeiterID As Integer, Optional ByVal IconWidth As Integer = 16, Optional ByVal IconHeight As Integer = 16) As List(Of SP_Anwendung)
        Dim dt As New Data.DataTable
        'in der Datenbank wird das Parameter-Feld des Programms an das des Mitarbeiters angehängt. So hat der Mitarbeiter auch weiterhin einen individuellen Parameter
        DBSRead(dt, String.Format("SELECT SP_A.ID, SP_A.Bezeichnung as Bezeichnung, SP_A.Anmeldung, Ltrim(RTrim(Convert(varchar(MAX), IsNull(SP_A.Parameter, ''))) + ' ' + Convert(varchar(MAX), IsNull(SP_M.Parameter, ''))) as Parameter, SP_A.Pfad, SP_A.ImageSmall, SP_A.ImageMedium, SP_A.ImageLarge, SP_A.ImageMediumDisabled, SP_A.BeschreibungKurz, SP_A.BeschreibungLang, SP_A.URLProdukt, SP_A.URLKB, SP_A.hauptversion, SP_A.nebenversion, SP_A.buildversion, SP_A.revisionsversion
                                            FROM Starterpanel_Mitarbeiter AS SP_M
                                            LEFT JOIN  Starterpanel_Anwendungen AS SP_A
                                            ON SP_A.ID = SP_M.Anwendung_ID
                                            WHERE SP_M.Mitarbeiter_ID = {0} And SP_M.Berechtigung = 1 and Len(Convert(varchar(MAX), IsNull(SP_A.Pfad, ''))) > 0 and sichtbar = 1", MitarbeiterID), Nothing, False, True)
        ' The query keeps only rows where Berechtigung is 1, sichtbar is 1 and Pfad is not empty.
        ' If the program parameter is "/a" and the employee parameter is "/b", Parameter arrives
        ' as "/a /b"; if both are empty, trimming leaves "".
        Dim L As New List(Of SP_Anwendung)
        For Each dr As Data.DataRow In dt.Rows
            ' All three images start as the executable's icon at the requested size (16x16 by
            ' default), so Medium and Large only differ when the row holds stored images. Version
            ' columns 2, 1, 0, 5 give Programmversion 2.1.0.5.
            Dim Neu As New SP_Anwendung(NINI(dr.Item("ID"), 0, 0), NINS(dr.Item("Bezeichnung"), "", ""), NINI(dr.Item("Anmeldung"), 0, 0), NINS(dr.Item("Parameter"), "", "")) With {._Parameter = NINS(dr.Item("Parameter"), "", ""), ._Pfad = NINS(dr.Item("Pfad"), "", ""), .ImageSmall = ProgrammIcon(NINS(dr.Item("Pfad"), "", ""), New Size(IconWidth, IconHeight)), .ImageMedium = ProgrammIcon(NINS(dr.Item("Pfad"), "", ""), New Size(IconWidth, IconHeight)), .ImageLarge = ProgrammIcon(NINS(dr.Item("Pfad"), "", ""), New Size(IconWidth, IconHeight)), .BeschreibungKurz = NINS(dr.Item("BeschreibungKurz"), "", ""), .BeschreibungLang = NINS(dr.Item("BeschreibungLang"), "", ""), .URLProdukt = NINS(dr.Item("URLProdukt"), "", ""), .URLKB = NINS(dr.Item("URLKB"), "", ""), ._Programmversion = New Version(NINI(dr.Item("hauptversion"), 0, 0), NINI(dr.Item("nebenversion"), 0, 0), NINI(dr.Item("buildversion"), 0, 0), NINI(dr.Item("revisionsversion"), 0, 0))}

            ' Stored Base64 images replace the extracted icons and are used at their own size, not
            ' scaled to IconWidth and IconHeight. There is no Try here, so an unreadable string
            ' throws out of the whole method.
            If NINS(dr.Item("ImageLarge"), "", "").Length > 0 Then Neu.ImageLarge = Image.FromStream(New MemoryStream(Convert.FromBase64String(NINS(dr.Item("ImageLarge"), "", ""))))
            If NINS(dr.Item("ImageMedium"), "", "").Length > 0 Then Neu.ImageMedium = Image.FromStream(New MemoryStream(Convert.FromBase64String(NINS(dr.Item("ImageMedium"), "", ""))))
            If NINS(dr.Item("ImageSmall"), "", "").Length > 0 Then Neu.ImageSmall = Image.FromStream(New MemoryStream(Convert.FromBase64String(NINS(dr.Item("ImageSmall"), "", ""))))
            ' Without a stored small image the icon is extracted again; if the file cannot be
            ' read, ProgrammIcon gives Nothing and ImageSmall stays Nothing.
            If NINS(dr.Item("ImageSmall"), "", "").Length = 0 Then Neu.ImageSmall = ProgrammIcon(NINS(dr.Item("Pfad"), "", ""), New Size(IconWidth, IconHeight))
            If NINS(dr.Item("ImageMediumDisabled"), "", "").Length > 0 Then Neu.ImageMediumDisabled = Image.FromStream(New MemoryStream(Convert.FromBase64String(NINS(dr.Item("ImageMediumDisabled"), "", ""))))

            Neu.Aktiv = True

            L.Add(Neu)
        Next

        ' Sorting uses the default string comparison of Bezeichnung.
        Return L.OrderBy(Function(x) x.Bezeichnung).ToList
    End Function

    ''' <summary>
    ''' Any failure, such as an empty path or a missing file, is caught and yields Nothing instead
    ''' of an exception.
    ''' </summary>
    Private Shared Function ProgrammIcon(ByVal Pfad As String, ByVal IconSize As Size) As Image
        Dim retVal As Image = Nothing
        Try
            'Programm Icon als Bitmap aus exe-Datei auslesen
            Using ico As Icon = Icon.ExtractAssociatedIcon(Pfad)
                'Kopie des Icons in ein neues Bild zeichen, denn Icon.ToBitmap liefert scheinbar ein 16-Farben-Bild
                Using b As New Bitmap(ico.Width, ico.Height)
                    Using g As Graphics = Graphics.FromImage(b)
                        ' Clearing to transparent keeps the pixels the icon does not cover
                        ' transparent in the copy.
                        g.Clear(Color.Transparent)
                        g.DrawIcon(ico, 0, 0)
                    End Using

                    ' The Bitmap constructor scales the drawn copy to IconSize, e.g. a 32x32 icon
                    ' becomes 16x16. The result is a new bitmap, so it stays valid after b is
                    ' disposed.
                    retVal = (New Bitmap(b, IconSize.Width, IconSize.Height))
                End Using
            End Using
        Catch ex As Exception
            retVal = Nothing
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Gibt an, ob eine eine gelaufene oder zurückgesetze Anwendung in der Liste ist
    ''' </summary>
    Public Shared Function AnwendungenGeändert(ByVal Anwendungen As List(Of SP_Anwendung)) As Boolean
        ' True as soon as one element is marked; an empty list gives False.
        Return Anwendungen.Where(Function(x) x.Geändert).Any
    End Function


    ''' <summary>
    ''' Löscht die Pfad-Angabe bei den Anwendungen und setzt das Berechtigtungsfeld auf 0
    ''' </summary>
    ''' <param name="AnwendungID">Die ID des Programms in den SP_Anwendungen (nicht ProgrammID)</param>
    Public Shared Sub Loeschen(AnwendungID As Integer)
        ' With Pfad empty, the row no longer passes MeineAnwendungen's non-empty Pfad filter. The
        ' same ID is then handed to SP_Mitarbeiter.Loeschen.
        DBSExecute(String.Format("UPDATE Starterpanel_Anwendungen SET Pfad = '', Parameter = '' WHERE ID = {0}", AnwendungID), Nothing, False, True, Nothing)
        SP_Mitarbeiter.Loeschen(AnwendungID)
    End Sub


    ''' <summary>
    ''' Speichert alle Änderungen von geladenen Anwendungen in die Datenbank
    ''' </summary>
    Public Shared Sub Speichern(ByVal Anwendungen As List(Of SP_Anwendung))
        ' ToArray takes a snapshot of the marked objects before any of them has its mark cleared
        ' in the loop.
        For Each Anwendung In (From x In Anwendungen Where x.Geändert Select x).ToArray
            ' Doubling single quotes lets each value sit inside an SQL string literal, e.g. O'Neil
            ' becomes O''Neil.
            Dim PfadSql As String = Replace(Anwendung.Pfad, "'", "''")
            Dim ParameterSql As String = Replace(Anwendung.Parameter, "'", "''")
            Dim BezeichnungSql As String = Replace(Anwendung.Bezeichnung, "'", "''")
            ' The ID goes into {0}, {5} and {6}: an existing row is updated, otherwise a row is
            ' inserted with just these five columns. Images, descriptions and versions are not
            ' written.
            DBSExecute(String.Format("IF EXISTS (SELECT * FROM Starterpanel_Anwendungen WHERE ID = {0})
                                                        Update Starterpanel_Anwendungen Set Pfad = '{1}', Parameter = '{2}', Bezeichnung = '{3}', Anmeldung = {4} WHERE ID = {5}
                                                     ELSE
	                                                    Insert Into Starterpanel_Anwendungen (ID, Bezeichnung, Pfad, Parameter, Anmeldung) Values({6}, '{7}', '{8}', '{9}', {10})", Anwendung.ID, PfadSql, ParameterSql, BezeichnungSql, CInt(Anwendung.Anmeldung), Anwendung.ID, Anwendung.ID, BezeichnungSql, PfadSql, ParameterSql, CInt(Anwendung.Anmeldung)), Nothing, False, True, Nothing)
            ' Cleared per object right after its statement, so objects written earlier in the loop
            ' stay cleared even if a later one fails.
            Anwendung._Geändert = False
        Next
    End Sub

    Public Shared Function Laden() As List(Of SP_Anwendung)
        Dim dt As New Data.DataTable

        ' Unlike MeineAnwendungen, this reads every visible row, regardless of employee or whether
        ' Pfad is empty.
        DBSRead(dt, "SELECT * FROM Starterpanel_Anwendungen WHERE sichtbar = 1", Nothing, False, True)
        Dim L As New List(Of SP_Anwendung)
        For Each dr As Data.DataRow In dt.Rows
            Try
                ' An empty ImageSmall leaves the image Nothing. An unreadable one makes
                ' Image.FromStream throw, so that row is skipped without any message.
                Dim Neu As SP_Anwendung = New SP_Anwendung(NINI(dr.Item("ID"), 0, 0), NINS(dr.Item("Bezeichnung"), "", ""), NINI(dr.Item("Anmeldung"), 0, 0), NINS(dr.Item("Parameter"), "", ""), If(NINS(dr.Item("ImageSmall"), "", "").Length > 0, Image.FromStream(New MemoryStream(Convert.FromBase64String(NINS(dr.Item("ImageSmall"), "", "")))), Nothing)) With {._Pfad = NINS(dr.Item("Pfad"), "", "")}

                L.Add(Neu)
            Catch ex As Exception
            End Try

        Next

        ' Skipped rows are simply missing; the remaining rows are sorted by Bezeichnung.
        Return L.OrderBy(Function(x) x.Bezeichnung).ToList
    End Function

    ''' <summary>
    ''' Result is keyed by the ProgrammID value of each subkey. InstallPfad "C:\Prog" with
    ''' StartDatei "Start" gives "C:\Prog\Start.exe". A subkey with missing values or a repeated
    ''' ProgrammID makes Add throw, and the inner Catch skips it. If the base key is absent,
    ''' GetSubKeyNames fails and the outer Catch returns Nothing.
    ''' </summary>
    Public Shared Function GetRegInstallationspfad() As SortedList(Of Integer, String)
        Try
            Using InstanzenKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("Software\OBVOZA Software", False)

                Dim InstanzenKey2 As Microsoft.Win32.RegistryKey
                Dim Pfad As String = ""
                Dim Pfade As New SortedList(Of Integer, String)
                For Each InstanzenName As String In InstanzenKey.GetSubKeyNames
                    InstanzenKey2 = InstanzenKey.OpenSubKey(InstanzenName)
                    Try
                        Pfad = IO.Path.Combine(CStr(InstanzenKey2.GetValue("InstallPfad")), CStr(InstanzenKey2.GetValue("StartDatei")))
                        If Not Pfad.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then Pfad = Pfad + ".exe"
                        Pfade.Add(CInt(InstanzenKey2.GetValue("ProgrammID")), Pfad)
                    Catch ex As Exception
                    Finally
                        ' Each subkey is closed in Finally, also when its values could not be
                        ' read.
                        If InstanzenKey2 IsNot Nothing Then InstanzenKey2.Close()
                    End Try
                Next
                Return Pfade
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Compares AnwendungID with each subkey's ProgrammID value and builds the path of the first
    ''' match. Returns "" when nothing matches or the base key cannot be read.
    ''' </summary>
    Public Shared Function GetRegInstallationspfad(ByVal AnwendungID As Integer) As String
        Try
            Using InstanzenKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("Software\OBVOZA Software", False)

                Dim InstanzenKey2 As Microsoft.Win32.RegistryKey
                Dim Pfad As String = ""
                For Each InstanzenName As String In InstanzenKey.GetSubKeyNames
                    InstanzenKey2 = InstanzenKey.OpenSubKey(InstanzenName)
                    Try
                        If AnwendungID = CInt(InstanzenKey2.GetValue("ProgrammID")) Then
                            Pfad = IO.Path.Combine(CStr(InstanzenKey2.GetValue("InstallPfad")), CStr(InstanzenKey2.GetValue("StartDatei")))
                            If Not Pfad.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then Pfad = Pfad + ".exe"
                            ' Leaving the loop from inside the Try still runs Finally, so the
                            ' matching subkey is closed.
                            Exit For
                        End If
                    Catch ex As Exception
                    Finally
                        If InstanzenKey2 IsNot Nothing Then InstanzenKey2.Close()
                    End Try
                Next
                Return Pfad
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Gibt die Online verfügbare Versionsnummer für das zugehörige Programm zurück.
    ''' </summary>
    Public Shared Function VersionsnummerOnlineVerfuegbar(ProgrammID As Integer) As Version
        Dim retVal As Version
        Try
            ' SecurityProtocol is process-wide, so this restricts later HTTPS requests in the same
            ' process to TLS 1.2 as well.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim req As WebRequest = WebRequest.Create(String.Format("https://www.obvozasoftware.de/API/programme/versionsnummer.php?id={0}", ProgrammID))
            ' Timeout is in milliseconds, i.e. 20 seconds for the request.
            req.Timeout = 20000

            Dim readed As String
            Using webResponse = req.GetResponse
                Using responseReader As New StreamReader(webResponse.GetResponseStream)
                    readed = responseReader.ReadToEnd
                End Using
            End Using

            Dim js = New JavaScriptSerializer
            Dim ob As Object = js.DeserializeObject(readed)
            ' JSON properties Major, Minor, Build and Revision map onto VInfo; missing ones stay
            ' 0, so {"Major":4,"Minor":2} gives 4.2.0.0.
            Dim VInfo = js.Deserialize(Of VInfo)(readed)

            retVal = New Version(VInfo.Major, VInfo.Minor, VInfo.Build, VInfo.Revision)
        Catch ex As Exception
            ' Network, JSON and Version constructor errors, including negative parts, all end in
            ' this one generic exception, and the original exception is not passed on.
            Throw New Exception("Versionsnummer konnte nicht ermittelt werden")
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Shape of the JSON answer; only these four integer properties are read.
    ''' </summary>
    Private Class VInfo
        Public Property Major As Integer
        Public Property Minor As Integer
        Public Property Build As Integer
        Public Property Revision As Integer
    End Class


    ''' <summary>
    ''' Stored as an integer in the Anmeldung column; the loaders read that integer back with NINI.
    ''' </summary>
    Public Enum AnmeldungArt
        Deaktiviert = 0
        VB6 = 1
        NET = 2
    End Enum

End Class
