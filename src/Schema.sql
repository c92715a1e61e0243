-- Schema and reference data for the SQLite stand-in of the host database.
-- Derived from the SQL in the files of the plug-in (src/*.vb): every table and column that the
-- plug-in reads or writes, plus the tables that the stand-ins of the host framework use.
-- Declared types follow SQL Server so that Mono.Data.Sqlite types the columns:
--   int -> Int32, integer -> Int64 (keys), bit -> Boolean, float -> Double,
--   datetime -> DateTime, nvarchar(n) -> String, image -> byte[].
-- Dates that the plug-in keeps as text (dd.MM.yyyy) are nvarchar(10).
-- SQLite treats identifiers case-insensitively, so one table serves every spelling of its name.
-- Column names are spelled as the plug-in writes them (mostly in PersMain.LoadData): SQLite
-- reports an unaliased column by its declared name, and ucDetails compares ColumnName = "gebdat".
-- Comments hold no semicolons or quote characters, so the file can be split at each semicolon.

-- ============================================================================================
-- Persons
-- ============================================================================================

-- Persons (one row per PNR and DVERNR). Written by DBLayer.UpdatePerson, the imports and the
-- framework FMPerson functions, read by PersMain.LoadData and many others.
CREATE TABLE T_FMS_PERSON (
    pnr         nvarchar(20) NOT NULL,
    dvernr      int NOT NULL DEFAULT 1,
    ident       nvarchar(255),
    fnam        nvarchar(100),
    vnam        nvarchar(100),
    knam        nvarchar(20),
    GESCHL      nvarchar(2),
    gebdat      nvarchar(10),            -- dd.MM.yyyy as text
    perstype    int,                     -- T_FMS_PERSON_TYP.id
    PNRExtern   nvarchar(50),
    DSTNR       nvarchar(50),
    DSTNRZ      nvarchar(50),
    DSTNRK      nvarchar(100),
    DSTNRZK     nvarchar(100),
    ORGBEZ      nvarchar(100),
    ORGBEZZ     nvarchar(100),
    ZUGEWKURZ   nvarchar(100),
    ZUGEWLANG   nvarchar(255),
    dort        nvarchar(100),           -- service location, matched against T_LIEGENSCHAFT.KBEZ
    DPOABWE     nvarchar(100),           -- reason of absence
    ABWVON      nvarchar(10),            -- dd.MM.yyyy as text
    ABWBIS      nvarchar(10),            -- dd.MM.yyyy as text
    EINDAT      nvarchar(10),            -- dd.MM.yyyy as text
    AUSDAT      nvarchar(10),            -- dd.MM.yyyy as text
    PENSDT      nvarchar(10),            -- dd.MM.yyyy as text
    audat       nvarchar(10),            -- only named in a statement the SOLDERIO import copies to the clipboard
    BEXAUSM     float,                   -- extent of employment in percent
    akgrk       nvarchar(50),
    akgrl       nvarchar(255),
    akgr2k      nvarchar(50),
    akgr2l      nvarchar(255),
    btitk       nvarchar(50),
    btitl       nvarchar(255),
    ftitk       nvarchar(50),
    ftitl       nvarchar(255),
    atitk       nvarchar(50),
    atitl       nvarchar(255),
    STR         nvarchar(255),
    STR2        nvarchar(255),
    ORT         nvarchar(100),
    ORT2        nvarchar(100),
    PLZ         nvarchar(10),
    PLZ2        nvarchar(10),
    MANDANT_ID  int,                     -- T_FM_MANDANT.MANDANT_ID
    cruid       int,
    crdat       datetime,
    chuid       int,
    chdat       datetime
);
CREATE INDEX IX_T_FMS_PERSON_PNR ON T_FMS_PERSON (pnr, dvernr);

-- Person types. IDs are given by the code (new types: highest id below 10000 plus 10).
CREATE TABLE T_FMS_PERSON_TYP (
    id          int NOT NULL PRIMARY KEY,
    bezeichnung nvarchar(100)
);

-- Extra data per PNR and DVERNR (notes, employment kind, supervisor, mentor, pneumatic-post
-- address, photo).
CREATE TABLE T_FMS_PERSON_EXTENDED (
    autoid                  integer PRIMARY KEY AUTOINCREMENT,
    pnr                     nvarchar(20) NOT NULL,
    dvernr                  int NOT NULL DEFAULT 1,
    bemerkung               nvarchar(4000),
    Beschaeftigungsart      nvarchar(100),
    vorgesetzter            nvarchar(255),
    Mentor                  nvarchar(255),
    Rohrpost                nvarchar(100),
    keineBelegungNotwendig  bit DEFAULT 0,
    image                   image,
    CRUID                   int,
    CRDAT                   datetime,
    CHUID                   int,
    CHDAT                   datetime
);
CREATE INDEX IX_T_FMS_PERSON_EXTENDED_PNR ON T_FMS_PERSON_EXTENDED (pnr, dvernr);

-- Contact data of a person (a view in the host, the plug-in inserts into it). ID is the PNR as
-- text, the overview joins it as right("0000000" + id, 7).
-- AbteilungsID is text: the plug-in writes " " as well as 1 and 0 into it.
CREATE TABLE T_telvz_vwMitarbeiterErw (
    id           nvarchar(20) NOT NULL,
    vorname      nvarchar(100),
    nachname     nvarchar(100),
    HauptNrBez   nvarchar(100),
    Klappe       nvarchar(255),
    Handy        nvarchar(255),
    Fax          nvarchar(100),
    Email        nvarchar(255),
    AbteilungsID nvarchar(20)
);
CREATE INDEX IX_T_telvz_vwMitarbeiterErw_ID ON T_telvz_vwMitarbeiterErw (id);

-- Phone book of the host (read by FBericht).
CREATE TABLE ixtelefonbuch (
    autoid      integer PRIMARY KEY AUTOINCREMENT,
    pnr         nvarchar(20),
    hauptnummer nvarchar(100),
    klappe      nvarchar(100),
    handy       nvarchar(100),
    fax         nvarchar(100),
    email       nvarchar(255)
);

-- Users of the host (GetIxUserId looks up Id by PNR).
CREATE TABLE ixUser (
    Id          integer PRIMARY KEY AUTOINCREMENT,
    PNR         nvarchar(20),
    Name        nvarchar(255),
    LoginName   nvarchar(100),
    Email       nvarchar(255),
    MandantId   int
);

-- Clients (GetMandantName).
CREATE TABLE T_FM_MANDANT (
    MANDANT_ID   int NOT NULL PRIMARY KEY,
    Mandant_Name nvarchar(255)
);

-- Reminders per person. erinnerungsdatum is a real date (written from Date parameters,
-- compared with GETDATE() and formatted with convert(nvarchar, x, 104)).
CREATE TABLE T_FMS_PERSON_ERINNERUNG (
    autoid           integer PRIMARY KEY AUTOINCREMENT,
    pnr              nvarchar(20) NOT NULL,
    Erinnerungsdatum datetime,
    art              nvarchar(100),
    Beschreibung     nvarchar(4000),
    anmerkung        nvarchar(4000),
    zusaetzlichePNR  nvarchar(4000),     -- PNRs, separated by semicolons
    inaktiv          bit DEFAULT 0,
    cruid            int,
    crdat            datetime,
    chuid            int,
    chdat            datetime
);

-- Title list for the combos (Unterscheidung: "Akad", "Beruf", "Funktion", "Amtstitel").
CREATE TABLE T_FMS_PERSON_TITEL (
    autoid         integer PRIMARY KEY AUTOINCREMENT,
    titel          nvarchar(255),
    abk            nvarchar(50),
    Unterscheidung nvarchar(50)
);

-- Title replacements per property. UNTERSCHEIDUNG holds the column code (AKGRK, BTITL, ...).
CREATE TABLE T_FMS_PERSON_TITEL_TO_LIEGID (
    autoid         integer PRIMARY KEY AUTOINCREMENT,
    oldvalue       nvarchar(255),
    newvalue       nvarchar(255),
    unterscheidung nvarchar(50),
    liegid         nvarchar(20),
    geschl         nvarchar(2),
    cruid          int,
    crdat          datetime,
    chuid          int,
    chdat          datetime
);

-- Assignments of real persons (ZUWPNR) to virtual persons (REFPNR). UID is a Guid written as
-- text by the plug-in. VON/BIS are compared with Now and shown in date columns.
CREATE TABLE T_FMS_PERSON_VIRTUELLE (
    uid             nvarchar(36) NOT NULL PRIMARY KEY,
    REFPNR          nvarchar(20) NOT NULL,
    zuwpnr          nvarchar(20) NOT NULL,
    von             datetime,
    bis             datetime,
    Namensbemerkung nvarchar(255),
    inaktiv         bit DEFAULT 0,
    cruid           int,
    crdat           datetime,
    chuid           int,
    chdat           datetime
);

-- ============================================================================================
-- Identity cards
-- ============================================================================================

-- Identity cards. The dates are text (dd.MM.yyyy): the import writes them as text and the
-- plug-in parses them with ParseExact "dd.MM.yyyy". AUSDAT = issue date (read as
-- "ausgabedatum"), RUECKDAT = return date, VORRUECKDAT = expected return date.
CREATE TABLE T_FMS_PERS_AUSWEIS (
    autoid       integer PRIMARY KEY AUTOINCREMENT,
    ausweisnr    nvarchar(50),
    anmerkung    nvarchar(4000),
    pnr          nvarchar(20),
    ident        nvarchar(255),
    dienststelle nvarchar(255),
    gebdat       nvarchar(10),
    ausdat       nvarchar(10),
    rueckdat     nvarchar(10),
    vorRueckDat  nvarchar(10),
    cruid        int,
    crdat        datetime,
    chuid        int,
    chdat        datetime
);

-- History of issue and return of identity cards (DBLayerAusweis.InsertHistoryEintrag).
CREATE TABLE T_FMS_PERS_AUSWEIS_HISTORY (
    autoid         integer PRIMARY KEY AUTOINCREMENT,
    ausweisautoid  int,
    datum          nvarchar(10),
    art            nvarchar(50),         -- "Ausgabe" / "Rueckgabe"
    benutzer       nvarchar(100)
);

-- Staging table of the ID card import (PersMain.cmnuDatenimport). Text columns default to ""
-- because the import compares them with String.Empty.
CREATE TABLE XX_TempFuerPAImport (
    autoid          integer PRIMARY KEY AUTOINCREMENT,
    nr              nvarchar(50) DEFAULT '',
    vorname         nvarchar(100) DEFAULT '',
    nachname        nvarchar(100) DEFAULT '',
    anm             nvarchar(4000) DEFAULT '',
    dst             nvarchar(255) DEFAULT '',
    gebdate         nvarchar(10) DEFAULT '',
    ausstellungsdat nvarchar(10) DEFAULT ''
);

-- External personnel data shown by the ZALROTIX import (GenericDataGridView keyed by PNR).
CREATE TABLE T_GKKDW_EXTPERS (
    PNR     nvarchar(20) NOT NULL PRIMARY KEY,
    FNAM    nvarchar(100),
    VNAM    nvarchar(100),
    GESCHL  nvarchar(2),
    GEBDAT  nvarchar(10),
    DSTNRK  nvarchar(100),
    ORGBEZ  nvarchar(100),
    EINDAT  nvarchar(10),
    AUSDAT  nvarchar(10),
    EMAIL   nvarchar(255)
);

-- ============================================================================================
-- Properties, rooms and occupancy (read by the overview when occupancy data is shown)
-- ============================================================================================

CREATE TABLE T_LIEGENSCHAFT (
    LIEGID             nvarchar(20) NOT NULL PRIMARY KEY,
    KBEZ               nvarchar(100),
    BEZ                nvarchar(255),
    Wirtschaftskoerper nvarchar(255)
);

CREATE TABLE T_OBJEKT (
    LIEGID nvarchar(20) NOT NULL,
    OBJID  nvarchar(20) NOT NULL,
    bez    nvarchar(255),
    PRIMARY KEY (LIEGID, OBJID)
);

-- Project tree of the host (objects and floors by RKV key).
CREATE TABLE fmsProject (
    ID      integer PRIMARY KEY AUTOINCREMENT,
    RKV_KEY nvarchar(50),
    Name    nvarchar(255)
);

CREATE TABLE QRR_RAUM (
    RKV_ID         nvarchar(50) NOT NULL PRIMARY KEY,
    TUERSNR        nvarchar(50),
    raumbuchnummer nvarchar(50),
    NUTZUNG        nvarchar(255)
);

-- Versions of the occupancy planning. Only BESTAND <> 0 counts, BER_ID 7 are the cost versions.
CREATE TABLE T_FM_VERSION (
    ID          int NOT NULL PRIMARY KEY,
    ber_id      int,
    Bestand     bit DEFAULT 0,
    BEZEICHNUNG nvarchar(255)
);

CREATE TABLE T_FM_ABTEILUNG (
    ID        int NOT NULL PRIMARY KEY,
    NAME      nvarchar(100),
    NAME_LANG nvarchar(255)
);

CREATE TABLE T_FM_RAUMTYP (
    ID   int NOT NULL PRIMARY KEY,
    NAME nvarchar(100)
);

-- Rooms of an occupancy version.
CREATE TABLE T_FM_BELEGPERS_RAUM (
    AUTOID     integer PRIMARY KEY AUTOINCREMENT,
    VERSION_ID int NOT NULL,
    RAUMNR     int NOT NULL,
    RKV_ID     nvarchar(50),
    RAUMTYP    int
);

-- Persons placed in rooms of an occupancy version.
CREATE TABLE T_FM_BELEGPERS (
    AUTOID      integer PRIMARY KEY AUTOINCREMENT,
    VERSION_ID  int NOT NULL,
    RAUMNR      int,
    PNR         nvarchar(20),
    DVERNR      int,
    ABT_ID      int,
    APFREI      bit DEFAULT 0,           -- workplace free (no person)
    ipa_pnr     nvarchar(20),
    ipa_dstnrk  nvarchar(100),
    ipa_dstnrzk nvarchar(100)
);

-- Cost centres per person and version (PROZENT = share in percent).
CREATE TABLE T_FM_BELEGKOSTEN_PERS (
    autoid    integer PRIMARY KEY AUTOINCREMENT,
    VERS_ID   int,
    pnr       nvarchar(20),
    dvernr    int,
    KOSTEN_ID nvarchar(50),
    prozent   float,
    cruid     int,
    crdat     datetime,
    chuid     int,
    chdat     datetime
);

-- ============================================================================================
-- Documents
-- ============================================================================================

-- Document links. RKV_ID is the PNR (person documents, CategoryID 1450, WID 10/100/110) or
-- "PNR-autoid" of a reminder (WID 20).
CREATE TABLE T_DOC_EXT (
    docid       integer PRIMARY KEY AUTOINCREMENT,
    CategoryID  int,
    WID         int,
    RKV_ID      nvarchar(100),
    FileName    nvarchar(255),
    Path        nvarchar(1000),
    Bezeichnung nvarchar(255),
    created     datetime
);

-- ============================================================================================
-- Tables for the stand-ins of host framework functions. The SQL of the plug-in names none of these,
-- the names are chosen here for the stand-ins (FMDocuments.CreateCategory/CreateWord,
-- FMCommon.InsertIntoHistory, events of Termin/CreateEventAbortExsisting/AbortEvent,
-- FMWPFLayer.SaveListenansicht/ApplyListenansicht, FMPerson.GetZuweisungenPers).
-- ============================================================================================

CREATE TABLE T_DOC_CATEGORY (
    CATEGORYID  int NOT NULL PRIMARY KEY,
    MODUL       nvarchar(100),
    NAME        nvarchar(255),
    BEZEICHNUNG nvarchar(255)
);

CREATE TABLE T_DOC_WORD (
    CATEGORYID  int NOT NULL,
    WID         int NOT NULL,
    BEZEICHNUNG nvarchar(255),
    PRIMARY KEY (CATEGORYID, WID)
);

CREATE TABLE T_FM_HISTORY (
    AUTOID       integer PRIMARY KEY AUTOINCREMENT,
    MODUL        nvarchar(100),
    BEREICH      nvarchar(100),
    AKTION       nvarchar(255),
    BESCHREIBUNG nvarchar(4000),
    USERID       int,
    DATUM        datetime
);

-- Events (Termin). Key: MODUL / BEREICH / SCHLUESSEL (e.g. "Personaldatenverwaltung" /
-- "Erinnerung_Personal" / reminder autoid).
CREATE TABLE T_FM_EVENT (
    AUTOID       integer PRIMARY KEY AUTOINCREMENT,
    MODUL        nvarchar(100),
    BEREICH      nvarchar(100),
    SCHLUESSEL   int,
    TITEL        nvarchar(255),
    BESCHREIBUNG nvarchar(4000),
    ART          nvarchar(100),
    EMAIL1       nvarchar(1000),
    EMAIL2       nvarchar(1000),
    DATUM        datetime,
    ABGEBROCHEN  bit DEFAULT 0,
    CRUID        int,
    CRDAT        datetime
);

-- Saved list layouts (column width and display index per user).
CREATE TABLE T_FM_LISTENANSICHT (
    AUTOID      integer PRIMARY KEY AUTOINCREMENT,
    MODUL       nvarchar(100),
    ANSICHT     nvarchar(100),
    USERID      int,
    SPALTE      nvarchar(100),
    EIGENSCHAFT nvarchar(50),
    WERT        nvarchar(100)
);

-- ============================================================================================
-- Reference data
-- ============================================================================================

-- Person types: 10 staff (preselected in the overview), 10005/10010 company management
-- (company and contact persons, not deleted here), 11000 virtual person, 11500 virtual person
-- created automatically.
INSERT INTO T_FMS_PERSON_TYP (id, bezeichnung) VALUES (10, 'Mitarbeiter');
INSERT INTO T_FMS_PERSON_TYP (id, bezeichnung) VALUES (10005, 'Firma');
INSERT INTO T_FMS_PERSON_TYP (id, bezeichnung) VALUES (10010, 'Firma Ansprechperson');
INSERT INTO T_FMS_PERSON_TYP (id, bezeichnung) VALUES (11000, 'Virtuelle Person');
INSERT INTO T_FMS_PERSON_TYP (id, bezeichnung) VALUES (11500, 'Virtuelle Person automatisch');

-- One entry per title kind the detail combos query.
INSERT INTO T_FMS_PERSON_TITEL (titel, abk, Unterscheidung) VALUES ('Doktor', 'Dr.', 'Akad');
INSERT INTO T_FMS_PERSON_TITEL (titel, abk, Unterscheidung) VALUES ('Magister', 'Mag.', 'Akad');
INSERT INTO T_FMS_PERSON_TITEL (titel, abk, Unterscheidung) VALUES ('Ingenieur', 'Ing.', 'Beruf');
INSERT INTO T_FMS_PERSON_TITEL (titel, abk, Unterscheidung) VALUES ('Abteilungsleiter', 'AL', 'Funktion');
INSERT INTO T_FMS_PERSON_TITEL (titel, abk, Unterscheidung) VALUES ('Hofrat', 'HR', 'Amtstitel');

-- The current cost version (ber_id 7, Bestand) that the cost centre column of the overview uses.
INSERT INTO T_FM_VERSION (ID, ber_id, Bestand, BEZEICHNUNG) VALUES (1, 7, 1, 'Bestand');
