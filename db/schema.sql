-- Database schema the jobs need (shared/schema.md §1), as SQL Server DDL. Loaded by scripts/sqlserver.sh through
-- the SQL Server stand-in into a fresh database. No demo rows: tests make the rows they need.

-- 1.1 Login, users, company
CREATE TABLE Mitarbeiter (ID int NOT NULL PRIMARY KEY, Name nvarchar(100) NULL, WWS ntext NULL, Ersatz2 nvarchar(10) NULL, Passwort nvarchar(50) NULL)
GO
CREATE TABLE Firmenstamm (Nummer nvarchar(10) NOT NULL PRIMARY KEY, Name nvarchar(100) NULL, Pfad nvarchar(255) NULL)
GO
CREATE TABLE Firmenadresse (Name1 nvarchar(100) NULL)
GO
CREATE TABLE KopfFuß (StatictxtKundenname nvarchar(255) NULL, E_StatictxtKundenname nvarchar(255) NULL, F_StatictxtKundenname nvarchar(255) NULL)
GO
CREATE TABLE Ansprechpartner (ID int NOT NULL PRIMARY KEY, Kundennummer nvarchar(16) NULL, Anrede nvarchar(100) NULL,
    Vorname nvarchar(100) NULL, Name nvarchar(100) NULL, EMail nvarchar(100) NULL, Vorwahl_Telefon nvarchar(50) NULL,
    Hauptwahl_Telefon nvarchar(50) NULL, Handy nvarchar(50) NULL, Telefon_Privat nvarchar(50) NULL, Handy_Privat nvarchar(50) NULL)
GO

-- 1.2 Licensing, permissions, locks
CREATE TABLE Lizenz (Feld1 nvarchar(255) NULL, Feld2 nvarchar(255) NULL, Feld3 nvarchar(255) NULL, Feld4 nvarchar(255) NULL)
GO
CREATE TABLE Lizenz_Module (FeldPID int NOT NULL PRIMARY KEY, Feld1 varchar(255) NULL, Feld2 varchar(255) NULL, Feld4 varchar(255) NULL)
GO
CREATE TABLE Module_Mitarbeiter (MitarbeiterID int NOT NULL, PID int NOT NULL, Ersatz2 int NULL)
GO
CREATE TABLE EinstellungenAllgemein (NeueBerechtigungen int NULL)
GO
CREATE TABLE GroupPermissions (GroupID int NOT NULL, PermissionKey nvarchar(255) NULL, Refused int NULL)
GO
CREATE TABLE Groups (ID int NOT NULL PRIMARY KEY)
GO
CREATE TABLE UsersInGroup (UserID int NOT NULL, GroupID int NOT NULL)
GO
CREATE TABLE ModuleGestartet (Modul varchar(255) NOT NULL, BenutzerID varchar(50) NOT NULL, Datum datetime NULL)
GO

-- 1.3 Grid layouts
CREATE TABLE GridLayouts (LayoutID int NOT NULL PRIMARY KEY, UserID int NULL, ProgrammName varchar(255) NULL, FormularName varchar(255) NULL,
    GridControlName varchar(255) NULL, GridViewName varchar(255) NULL, LayoutName varchar(255) NULL, Layout text NULL)
GO
CREATE TABLE GridLayoutStatus (UserID int NOT NULL, ProgrammName varchar(255) NOT NULL, FormularName varchar(255) NOT NULL,
    GridContolName varchar(255) NOT NULL, LastUsedLayoutID int NULL, Sichtbar tinyint NULL, Groesse int NULL,
    ZusaetzlicheFilter tinyint NULL, Spaltenbeschriftung tinyint NULL, Geloeschte tinyint NULL)
GO

-- 1.4 Starter panel
CREATE TABLE Starterpanel_Anwendungen (ID int NOT NULL PRIMARY KEY, Bezeichnung nvarchar(255) NULL, Anmeldung int NULL, Parameter ntext NULL,
    Pfad ntext NULL, ImageSmall ntext NULL, ImageMedium ntext NULL, ImageLarge ntext NULL, ImageMediumDisabled ntext NULL,
    BeschreibungKurz nvarchar(255) NULL, BeschreibungLang ntext NULL, URLProdukt nvarchar(255) NULL, URLKB nvarchar(255) NULL,
    hauptversion int NULL, nebenversion int NULL, buildversion int NULL, revisionsversion int NULL, sichtbar bit NULL)
GO
CREATE TABLE Starterpanel_Mitarbeiter (Anwendung_ID int NOT NULL, Mitarbeiter_ID int NOT NULL, Berechtigung bit NULL, Parameter ntext NULL)
GO

-- 1.6 Orders, reservations, production plan
CREATE TABLE Reservierungen (Auftragsnummer nvarchar(50) NOT NULL, Auftragsposition int NOT NULL, Position int NOT NULL, Ebene int NULL,
    Artikelnummer nvarchar(50) NULL, Bezeichnung1 nvarchar(255) NULL, Bezeichnung2 nvarchar(255) NULL, Bezeichnung3 nvarchar(255) NULL,
    Bezeichnung4 nvarchar(255) NULL, Art nvarchar(50) NULL, Zeichnungsnummer nvarchar(100) NULL, Auftragsmenge float NULL,
    Ablieferung float NULL, Menge_Warenentnahme float NULL, Einzelbedarf float NULL, Verfügbar float NULL, gew_Termin nvarchar(10) NULL,
    best_Termin nvarchar(10) NULL, Liefertermin datetime NULL, Kommission nvarchar(50) NULL, Kundennummer nvarchar(16) NULL,
    Kundenname nvarchar(100) NULL, Bemerkungen1 nvarchar(255) NULL, Bemerkungen2 nvarchar(255) NULL, Bemerkungen3 nvarchar(max) NULL,
    Erledigt int NULL, Oberbaugruppe nvarchar(50) NULL, Kommissionierungslag nvarchar(20) NULL,
    CONSTRAINT PK_Reservierungen PRIMARY KEY (Auftragsnummer, Auftragsposition, Position))
GO
CREATE TABLE Produktionsplan (Auftragsnummer nvarchar(50) NOT NULL, Auftragsposition int NOT NULL, WunschKW char(6) NULL, LieferKW char(6) NULL,
    CONSTRAINT PK_Produktionsplan PRIMARY KEY (Auftragsnummer, Auftragsposition))
GO
CREATE TABLE pl_Status (ID int NOT NULL PRIMARY KEY, Status nvarchar(255) NULL)
GO
CREATE TABLE pl_AuftragsStatus (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Auftragsnummer nvarchar(50) NULL, Auftragsposition int NULL, StatusID int NULL)
GO
CREATE TABLE BemerkungenAuftrag (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Auftragsnummer varchar(50) NULL, Auftragsposition int NULL,
    Artikelnummer varchar(20) NULL, Kundennummer varchar(16) NULL, Bemerkung text NULL, Programmtyp varchar(255) NULL,
    Alarm tinyint NULL, AlarmAus tinyint NULL)
GO
CREATE TABLE Terminänderungsprotokoll (Belegnummer nvarchar(50) NULL, Position int NULL, Datum datetime NULL, Terminart nvarchar(50) NULL,
    Benutzer nvarchar(50) NULL, Terminalt datetime NULL, Terminneu datetime NULL)
GO
CREATE TABLE Formularprotokoll (AutoWertIdentität int IDENTITY(1,1) NOT NULL PRIMARY KEY, Formularart nvarchar(50) NULL,
    Belegnummer nvarchar(50) NULL, Aktion nvarchar(50) NULL)
GO
CREATE TABLE Formularverfolgung (Nummer nvarchar(50) NULL, Auftragsbestätigung_Betreff nvarchar(255) NULL, Lieferschein nvarchar(50) NULL,
    Lieferschein_Text5 int NULL)
GO
CREATE TABLE Formular_Auftragsbestätigung (Nummer nvarchar(50) NULL, Lieferanschrift nvarchar(max) NULL)
GO
CREATE TABLE Formular_Lieferschein (Nummer nvarchar(50) NULL, Ersatz4 nvarchar(50) NULL)
GO
CREATE TABLE ScannerProduktion (Formular nvarchar(50) NULL, Aktion nvarchar(50) NULL)
GO
CREATE TABLE ExterneDokumente (Art nvarchar(50) NULL, Nummer nvarchar(50) NULL, Pfad nvarchar(500) NULL, Bezeichnung nvarchar(255) NULL,
    Benutzer nvarchar(50) NULL, Datum datetime NULL)
GO

-- 1.7 Articles, addresses, purchasing
CREATE TABLE Artikelstamm (Artikelnummer nvarchar(50) NOT NULL PRIMARY KEY, Bezeichnung1 nvarchar(255) NULL, Bezeichnung2 nvarchar(255) NULL,
    Bezeichnung3 nvarchar(255) NULL, Bezeichnung_Englisch nvarchar(255) NULL, Bezeichnung_Französisch nvarchar(255) NULL,
    Artikelgruppe nvarchar(50) NULL, Artikeleinheit nvarchar(20) NULL, Durchlaufteil int NULL, Zeichnungsnummer nvarchar(100) NULL,
    Art nvarchar(50) NULL, Gewicht float NULL, Gesamtbestand float NULL, KeinLager int NULL, Mindestbestand float NULL, Geloescht int NULL)
GO
CREATE TABLE Artikelstamm1 (Artikelnummer nvarchar(50) NOT NULL PRIMARY KEY, KeineKommissionierung int NULL)
GO
CREATE TABLE Adressenstamm (Kunden_Nr nvarchar(16) NOT NULL PRIMARY KEY, Name1 nvarchar(100) NULL, Name2 nvarchar(100) NULL,
    Straße1 nvarchar(100) NULL, Land1 nvarchar(100) NULL, PLZ1 nvarchar(10) NULL, Ort1 nvarchar(100) NULL)
GO
CREATE TABLE Bestellungen (Belegnummer nvarchar(50) NOT NULL, Position int NOT NULL, Belegdatum datetime NULL, Nummer nvarchar(16) NULL,
    Lieferant nvarchar(100) NULL, Artikelnummer nvarchar(50) NULL, Bestelltext1 nvarchar(255) NULL, Bestelltext2 nvarchar(255) NULL,
    Bestelltext3 nvarchar(255) NULL, Bestelltext4 nvarchar(255) NULL, Bestellmenge float NULL, Rückstand float NULL, GTermin datetime NULL,
    BTermin datetime NULL, GTerminKW nvarchar(10) NULL, BTerminKW nvarchar(10) NULL, BestätigteMenge float NULL, BestellungErledigt int NULL,
    Kommission nvarchar(50) NULL, RahmBest int NULL,
    CONSTRAINT PK_Bestellungen PRIMARY KEY (Belegnummer, Position))
GO
CREATE TABLE BestellungAuftrag (Belegnummer nvarchar(50) NULL, Belegposition int NULL, Auftragsnummer nvarchar(50) NULL,
    Auftragsposition int NULL, Menge float NULL)
GO
CREATE TABLE Veredeln (belegnummer nvarchar(50) NULL, Artikelnummer nvarchar(50) NULL, Menge float NULL)
GO
CREATE TABLE Einkaufsdaten (Nummer nvarchar(50) NULL, EK_Sonstiges1 nvarchar(255) NULL, EK_Sonstiges2 nvarchar(255) NULL,
    EK_Sonstiges3 nvarchar(255) NULL, EK_Sonstiges4 nvarchar(255) NULL, EK_Sonstiges5 nvarchar(255) NULL, EK_Sonstiges6 nvarchar(255) NULL,
    EK_Sonstiges7 nvarchar(255) NULL, EK_Sonstiges8 nvarchar(255) NULL, EK_Sonstiges9 nvarchar(255) NULL)
GO

-- 1.8 Production steps and planning
CREATE TABLE Fertigungsschritte_Neu (Artikelnummer nvarchar(50) NULL, FS_Nr int NULL, FS_Bezeichnung nvarchar(50) NULL, FS_Definition nvarchar(max) NULL)
GO
CREATE TABLE Backlog_Fertigungsschritte (Auftragsnummer nvarchar(50) NULL, Auftragsposition int NULL, Hier_Pos int NULL, FS_Nr int NULL,
    Datum datetime NULL, Anzahl int NULL)
GO
CREATE TABLE Leitstand (Auftragsnummer nvarchar(50) NULL, Auftragsposition int NULL, Position int NULL, FS_Nr int NULL,
    FS_Bezeichnung nvarchar(50) NULL, geplant float NULL, Satzart int NULL, Kalenderwoche nvarchar(10) NULL, erledigt int NULL)
GO
CREATE TABLE Firmenkalender (Jahr int NULL, Monat int NULL, Tag int NULL, Datum datetime NULL, KW nvarchar(10) NULL, ArbTageWoche int NULL)
GO
CREATE TABLE Arbeitszeiten (Bez nvarchar(20) NULL, Von nvarchar(5) NULL, Bis nvarchar(5) NULL, Minuten int NULL)
GO
CREATE TABLE EinstellungenProduktion (AMinuten int NULL)
GO

-- 1.9 Stock, picking, pallets
CREATE TABLE Lagerverwaltung (Artikelnummer nvarchar(50) NULL, Lagerort nvarchar(50) NULL, Chargennummer nvarchar(50) NULL, Menge float NULL,
    Lagertyp int NULL, Bemerkung nvarchar(255) NULL, gedruckt int NULL)
GO
CREATE TABLE Lagerorte (Lagerort nvarchar(50) NOT NULL PRIMARY KEY, Maximale_Kapazitaet float NULL, Lagertyp int NULL, VeredelungJN int NULL)
GO
CREATE TABLE KommLager (Belegnummer nvarchar(50) NULL, Position int NULL, Lagerort nvarchar(50) NULL)
GO
CREATE TABLE KommlagerZeitraum (Position int NULL, Lagerort nvarchar(50) NULL, Belegnummer nvarchar(50) NULL, Datum datetime NULL, ZuAb nvarchar(2) NULL)
GO
CREATE TABLE Lagerbuchungen_Protokoll (Artikelnummer nvarchar(50) NULL, Lagerort nvarchar(50) NULL)
GO
CREATE TABLE Scanner_Kommplan (ID int NOT NULL PRIMARY KEY, Auftragsnummer nvarchar(50) NULL, KP_Version int NULL, Artikelnummer nvarchar(50) NULL,
    von_Lager nvarchar(50) NULL, nach_Lager nvarchar(50) NULL, Chargennummer nvarchar(50) NULL, zu_buchende_Menge float NULL,
    gebuchte_Menge float NULL, Auftragsmenge float NULL, Buchungsstatus smallint NULL)
GO
CREATE TABLE Palette (Nummer nvarchar(50) NULL, Feld nvarchar(50) NULL, Inhalt nvarchar(255) NULL, Artikel nvarchar(50) NULL, Datum datetime NULL,
    Auftrag nvarchar(50) NULL, Position int NULL, Kunde nvarchar(16) NULL, InhaltMemo nvarchar(max) NULL, KZ nvarchar(50) NULL,
    Netto float NULL, Brutto float NULL, Lieferschein nvarchar(50) NULL, HoechsteNr float NULL, Bestellung nvarchar(50) NULL,
    Gesperrt int NULL, LieferterminKW nvarchar(10) NULL, Liefertermin datetime NULL, ChargendatumKW nvarchar(10) NULL,
    Chargendatum datetime NULL, Chargennotizen nvarchar(max) NULL, AnzahlLeergut float NULL, Gedruckt nvarchar(10) NULL,
    BestellungArtikelnummer nvarchar(50) NULL)
GO
CREATE TABLE PaletteLebenslauf (PalNr nvarchar(50) NULL, Aktion nvarchar(255) NULL, Datum datetime NULL, Auftrag nvarchar(50) NULL,
    Position int NULL, Artikel nvarchar(50) NULL, Benutzer nvarchar(50) NULL, Kunde nvarchar(16) NULL, Menge float NULL)
GO

-- Views: open order lines are the Position-0 rows of Reservierungen (the sold product), planned weeks from Produktionsplan
CREATE VIEW View_Produktionsplan AS
SELECT R.Auftragsnummer, R.Auftragsposition, R.Auftragsmenge, R.Ablieferung, R.Kundennummer, P.WunschKW, P.LieferKW,
       R.Artikelnummer, R.Erledigt, R.Erledigt AS AB_Erledigt
FROM Reservierungen AS R LEFT OUTER JOIN Produktionsplan AS P
     ON P.Auftragsnummer = R.Auftragsnummer AND P.Auftragsposition = R.Auftragsposition
WHERE R.Position = 0
GO
CREATE VIEW View_BestellungAuftrag AS
SELECT BA.Auftragsnummer, BA.Auftragsposition, B.Artikelnummer, R.Kundennummer, B.BestellungErledigt, B.Rückstand,
       B.Belegnummer AS bestellnummer, R.Erledigt AS AB_Erledigt
FROM (BestellungAuftrag AS BA INNER JOIN Bestellungen AS B ON B.Belegnummer = BA.Belegnummer AND B.Position = BA.Belegposition)
     LEFT OUTER JOIN Reservierungen AS R
     ON R.Auftragsnummer = BA.Auftragsnummer AND R.Auftragsposition = BA.Auftragsposition AND R.Position = 0
GO
CREATE VIEW View_ProduktionFS AS
SELECT R.Auftragsnummer, R.Auftragsposition, FS.FS_Nr, R.Auftragsmenge, BFS.Anzahl AS fs_Anzahl, R.Ablieferung, FS.FS_Bezeichnung,
       R.Artikelnummer
FROM (Reservierungen AS R INNER JOIN Fertigungsschritte_Neu AS FS ON FS.Artikelnummer = R.Artikelnummer)
     LEFT OUTER JOIN Backlog_Fertigungsschritte AS BFS
     ON BFS.Auftragsnummer = R.Auftragsnummer AND BFS.Auftragsposition = R.Auftragsposition AND BFS.Hier_Pos = R.Position AND BFS.FS_Nr = FS.FS_Nr
WHERE R.Position = 0
GO
