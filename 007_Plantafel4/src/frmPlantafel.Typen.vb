' Nested types and members of frmPlantafel that its pieces use and no file holds (gaps.md §7.7).
Partial Public Class frmPlantafel

#Region "Typen"

    Private Class structConnection
    End Class

    Private Enum WorkingModes
        Anzeige
        Bearbeitung
    End Enum

    ''' <summary>
    ''' Handlers of any event declared with this delegate receive no arguments at all, not even a
    ''' sender, so whatever they need must be read from the form itself.
    ''' </summary>
    Public Delegate Sub eGewichtAnzeigenEventHandler()

    Friend Class Structures
        Friend Structure Message
            Public Überschrift As String
            Public Meldung As String
        End Structure
        Friend Class Abteilung
        End Class
        Friend Structure LastFocused
            Public row As RowHandles
        End Structure
        ''' <summary>
        ''' Holds two separate integer handles for one row reference; LastFocused keeps exactly one
        ''' such pair, so both values are stored and restored together.
        ''' </summary>
        Friend Structure RowHandles
            Public User As Integer
            Public Auto As Integer
        End Structure
        Friend Structure Vertical
            Public Use As Boolean
        End Structure
    End Class

    Private Class SaveBemerkung
        Public Auftragsnummer As String
        Public Auftragsposition As Integer
        Public Artikelnummer As String
        Public Kundennummer As String
        Public Bemerkung As String
    End Class

    Private Enum eFeld
        Bemerkung
        Bemerkung2
        Bemerkung3
        TerminTyp
        Alarm
        AlarmAus
    End Enum

    ''' <summary>
    ''' The constructor builds an item in one expression; the implicit parameterless form leaves
    ''' Nummer as Nothing and Gesamtbestand as 0.
    ''' </summary>
    Private Structure StructArtikel
        Public Nummer As String
        Public Gesamtbestand As Double
        Public Sub New(Nummer As String, Gesamtbestand As Double)
            Me.Nummer = Nummer
            Me.Gesamtbestand = Gesamtbestand
        End Sub
    End Structure

    Private Enum eVonBis
        Von
        Bis
    End Enum

    Private Structure FTPConnectionData
        Public host As String
        Public port As Integer
        Public user As String
        Public pass As String
        Public path As String
        Public fingerprint As String
    End Structure

#End Region

#Region "Members"

    ''' <summary>
    ''' Callers pass only the tag, because the grid gcPlantafel is fixed here; the index therefore
    ''' always refers to that grid's embedded navigator buttons.
    ''' </summary>
    Public Function GetCustomButtonIndexByTag(Tag As String) As Integer
        Return PelveNo.Grid.EmbeddedNavigator.GetCustomButtonIndexByTag(gcPlantafel, Tag)
    End Function

#End Region

End Class
