' Persists the detail form's eleven grid views as XML layout files and three display options as
' INI keys. Layouts go to a Layouts folder under the startup path, one file per view, per login ID
' and per slot. The _STD pair of methods writes and reads a standard set, and the _MY pair a
' personal set. A load only finds what a save with the same ID, slot and view name wrote, so both
' methods of a pair must build names identically. The settings properties read or write the INI
' file on every access, and the toolbar handlers push each change into them at once.
Imports Universal4.FileIO
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors

Partial Public Class frmDetail
    Inherits DevExpress.XtraEditors.XtraForm

#Region " Eigene Layouts "

#Region " Speichern "

    ''' <summary>
    ''' Writes the current layout of every grid view to its _STD file, overwriting any earlier save
    ''' for the same login ID.
    ''' </summary>
    Private Sub SaveStandardLayout()
        Try

            ' SaveMyLayout creates this folder too and writes into it.
            If Not My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\Layouts") Then
                My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Layouts")
            End If

            ' Each file name is the login ID, then the slot suffix, then the view's Name, then
            ' .xml, with no separator between the parts.
            Dim XMLName As String = String.Empty
            Dim STD As String = "_STD"

            ' For example, a login ID of 7 gives 7_STDgvDetailansicht.xml here. Renaming a view's
            ' Name property therefore orphans every file saved under the old name.
            XMLName = LoginData.ID & STD & Me.gvDetailansicht.Name & ".xml"
            ' FullLayout stores all layout option groups of the view, not just columns, so the
            ' restore below gets back the same full set.
            Me.gvDetailansicht.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            ' The views are listed in the same sequence in all four layout methods. A view added
            ' to the form must be added to each of them to be saved and restored.
            XMLName = LoginData.ID & STD & Me.gvArtikel.Name & ".xml"
            Me.gvArtikel.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvFertigungsdaten.Name & ".xml"
            Me.gvFertigungsdaten.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvBestellungen_Verkaufsprodukt.Name & ".xml"
            Me.gvBestellungen_Verkaufsprodukt.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvBestand.Name & ".xml"
            Me.gvBestand.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvFehlteile.Name & ".xml"
            Me.gvFehlteile.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvFertigungsdaten_Fehlteile.Name & ".xml"
            Me.gvFertigungsdaten_Fehlteile.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvBestellungen_Fehlteile.Name & ".xml"
            Me.gvBestellungen_Fehlteile.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvProduktionsauftrag.Name & ".xml"
            Me.gvProduktionsauftrag.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvFertigungsschritte.Name & ".xml"
            Me.gvFertigungsschritte.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvLagerbestand.Name & ".xml"
            Me.gvLagerbestand.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)

        Catch ex As Exception
            ' One Try covers all eleven calls, so if one view's save throws, the views after it
            ' are not written. The error is only logged, and the caller gets no signal that the
            ' save was partial.
            WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        End Try
    End Sub

#End Region

#Region " Laden "

    ''' <summary>
    ''' Restores each grid view from the _STD file that SaveStandardLayout wrote for the current
    ''' login ID. Nothing here checks that the folder or the files exist.
    ''' </summary>
    Private Sub LoadStandardLayout()
        Try
            Dim XMLName As String = String.Empty
            Dim STD As String = "_STD"

            ' The name must match SaveStandardLayout exactly, including the _STD suffix and the
            ' view's Name, or this view restores from a different or absent file.
            XMLName = LoginData.ID & STD & Me.gvDetailansicht.Name & ".xml"
            Me.gvDetailansicht.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvArtikel.Name & ".xml"
            Me.gvArtikel.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvFertigungsdaten.Name & ".xml"
            Me.gvFertigungsdaten.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvBestellungen_Verkaufsprodukt.Name & ".xml"
            Me.gvBestellungen_Verkaufsprodukt.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvBestand.Name & ".xml"
            Me.gvBestand.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvFehlteile.Name & ".xml"
            Me.gvFehlteile.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvFertigungsdaten_Fehlteile.Name & ".xml"
            Me.gvFertigungsdaten_Fehlteile.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvBestellungen_Fehlteile.Name & ".xml"
            Me.gvBestellungen_Fehlteile.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvProduktionsauftrag.Name & ".xml"
            Me.gvProduktionsauftrag.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvFertigungsschritte.Name & ".xml"
            Me.gvFertigungsschritte.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & STD & Me.gvLagerbestand.Name & ".xml"
            Me.gvLagerbestand.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)

        Catch ex As Exception
            ' If one restore throws, for example on an unreadable file, the remaining views keep
            ' their current layout, and the failure is only logged.
            WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        End Try
    End Sub

#End Region

#Region " Speichern "

    ''' <summary>
    ''' Same as SaveStandardLayout but writes to the _MY slot, so the standard and personal sets
    ''' never overwrite each other.
    ''' </summary>
    Private Sub SaveMyLayout()
        Try
            ' Directory.CreateDirectory does nothing when the folder already exists, so no
            ' existence check is needed before it.
            IO.Directory.CreateDirectory(Application.StartupPath & "\Layouts")

            Dim XMLName As String = String.Empty
            ' Only this suffix separates the personal files from the standard ones. LoadMyLayout
            ' must use the same string to find them.
            Dim MY As String = "_MY"

            XMLName = LoginData.ID & MY & Me.gvDetailansicht.Name & ".xml"
            Me.gvDetailansicht.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvArtikel.Name & ".xml"
            Me.gvArtikel.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvFertigungsdaten.Name & ".xml"
            Me.gvFertigungsdaten.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvBestellungen_Verkaufsprodukt.Name & ".xml"
            Me.gvBestellungen_Verkaufsprodukt.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvBestand.Name & ".xml"
            Me.gvBestand.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvFehlteile.Name & ".xml"
            Me.gvFehlteile.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvFertigungsdaten_Fehlteile.Name & ".xml"
            Me.gvFertigungsdaten_Fehlteile.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvBestellungen_Fehlteile.Name & ".xml"
            Me.gvBestellungen_Fehlteile.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvProduktionsauftrag.Name & ".xml"
            Me.gvProduktionsauftrag.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvFertigungsschritte.Name & ".xml"
            Me.gvFertigungsschritte.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvLagerbestand.Name & ".xml"
            Me.gvLagerbestand.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)

        Catch ex As Exception
            ' As in the other methods, a failure partway through leaves the earlier views saved
            ' and the later ones unsaved.
            WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        End Try
    End Sub

#End Region

#Region " Laden "

    ''' <summary>
    ''' Reads back the _MY files written by SaveMyLayout for the current login ID. The view list and
    ''' name scheme must stay in step with that method.
    ''' </summary>
    Private Sub LoadMyLayout()
        Try
            Dim XMLName As String = String.Empty
            Dim MY As String = "_MY"

            XMLName = LoginData.ID & MY & Me.gvDetailansicht.Name & ".xml"
            Me.gvDetailansicht.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvArtikel.Name & ".xml"
            Me.gvArtikel.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvFertigungsdaten.Name & ".xml"
            Me.gvFertigungsdaten.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvBestellungen_Verkaufsprodukt.Name & ".xml"
            Me.gvBestellungen_Verkaufsprodukt.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvBestand.Name & ".xml"
            Me.gvBestand.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvFehlteile.Name & ".xml"
            Me.gvFehlteile.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvFertigungsdaten_Fehlteile.Name & ".xml"
            Me.gvFertigungsdaten_Fehlteile.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvBestellungen_Fehlteile.Name & ".xml"
            Me.gvBestellungen_Fehlteile.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvProduktionsauftrag.Name & ".xml"
            Me.gvProduktionsauftrag.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvFertigungsschritte.Name & ".xml"
            Me.gvFertigungsschritte.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            XMLName = LoginData.ID & MY & Me.gvLagerbestand.Name & ".xml"
            Me.gvLagerbestand.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & XMLName, DevExpress.Utils.OptionsLayoutBase.FullLayout)

        Catch ex As Exception
            ' Errors are swallowed after logging, so a missing personal layout leaves the grids as
            ' they were.
            WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        End Try
    End Sub
#End Region

#End Region

#Region " Settings "

    ''' <summary>
    ''' The value is not cached. Each get reads the INI file and each set writes it, so repeated
    ''' reads touch the file every time.
    ''' </summary>
    Public Property _Setting_KanbanAnzeigen() As Boolean
        Get
            ' The file is named after the product under the startup path, in section
            ' DETAILANSICHT. CBool turns whatever INIRead returns into the Boolean, so a
            ' non-Boolean text in the file makes the getter throw.
            Return CBool(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "DETAILANSICHT", "KANBAN_ANZEIGEN", True, TextEncodings.Default, True, False))
        End Get
        Set(ByVal Value As Boolean)
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "DETAILANSICHT", "KANBAN_ANZEIGEN", Value, TextEncodings.Default, True, False)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same file and section as the Kanban setting, differing only in the key name.
    ''' </summary>
    Public Property _Setting_AuftragsmengeNullAnzeigen() As Boolean
        Get
            Return CBool(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "DETAILANSICHT", "AUFTRAGSMENGE_NULL_ANZEIGEN", True, TextEncodings.Default, True, False))
        End Get
        Set(ByVal Value As Boolean)
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "DETAILANSICHT", "AUFTRAGSMENGE_NULL_ANZEIGEN", Value, TextEncodings.Default, True, False)
        End Set
    End Property

    Public Property _Setting_BasiswertProduktion() As Boolean
        Get
            ' Unlike the other two getters, this call passes False in the fourth argument instead
            ' of True.
            Return CBool(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "DETAILANSICHT", "BASISWERT_PRODUKTION", False, TextEncodings.Default, True, False))
        End Get
        Set(ByVal Value As Boolean)
            INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "DETAILANSICHT", "BASISWERT_PRODUKTION", Value, TextEncodings.Default, True, False)
        End Set
    End Property

    ''' <summary>
    ''' Saves the checkbox state the moment it changes. A programmatic change to Checked also raises
    ''' this event and writes the file.
    ''' </summary>
    Private Sub ckKANBAN_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ckKANBAN.CheckedChanged
        Me._Setting_KanbanAnzeigen = Me.ckKANBAN.Checked
    End Sub

    ''' <summary>
    ''' Each toggle writes through the property setter straight to the INI file.
    ''' </summary>
    Private Sub ckAUFTRAGSMENGENULL_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ckAUFTRAGSMENGENULL.CheckedChanged
        Me._Setting_AuftragsmengeNullAnzeigen = Me.ckAUFTRAGSMENGENULL.Checked
    End Sub

    Private Sub beiBasiswert_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles beiBasiswert.EditValueChanged
        ' CBool(Nothing) yields False, so an empty edit value is stored as False rather than
        ' raising an error.
        Me._Setting_BasiswertProduktion = CBool(Me.beiBasiswert.EditValue)
    End Sub


#End Region

End Class
