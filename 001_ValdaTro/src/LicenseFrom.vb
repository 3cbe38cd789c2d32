' Licence checks of ValdaTro (LicenseIS2008, LicenseFrom). Their logic is not in the code base, so
' they refuse: IsLicensed is False, HasLicense is never OK, there is no licence code and no firm name
' from a licence. No key, setting, date or file lets them pass.

''' <summary>Prüfung der Lizenz einer zum Start notwendigen Komponente: gilt als nicht lizenziert.</summary>
Public Class LicenseIS2008

    Public Shared Function IsLicensed() As Boolean
        Return False
    End Function

End Class

''' <summary>
''' Lizenzdialog hinter der Klasse License: meldet, dass keine gültige Lizenz vorliegt, und gibt
''' weder Lizenzcode noch Firmennamen heraus.
''' </summary>
Public Class LicenseFrom
    Inherits Form

    Public Sub New()
        Text = "Lizenz"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
        ClientSize = New Size(380, 120)
        Dim btnClose As New Button With {.Name = "btnCancel", .Text = "Schließen", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Controls.Add(New Label With {.Name = "lblMeldung", .Dock = DockStyle.Fill, .Padding = New Padding(8), .Text = "Für dieses Programm liegt keine gültige Lizenz vor."})
        Controls.Add(btnClose)
        CancelButton = btnClose
    End Sub

    ''' <summary>Zeigt die Meldung; das Ergebnis ist nie OK.</summary>
    Public Overloads Function Show(Caption As String) As DialogResult
        If Not String.IsNullOrEmpty(Caption) Then Text = Caption
        ShowDialog()
        Return DialogResult.Cancel
    End Function

    Public Function HasLicense(FirmFile As Object, ApplicationFile As Object) As License.LicenseResult
        Return License.LicenseResult.WrongLicense
    End Function

    Public Function GetFirmName(FirmFile As Object) As String
        Return String.Empty
    End Function

    Public Function GetLicenseCode(MasterKey As String, ApplicationFile As Object, WriteLicenseFile As Boolean) As String
        Return String.Empty
    End Function

End Class
