-- Schema of the tables the plug-in's SQL and its grids read and write (SQLite). On SQL Server
-- they live in the host's database: Q_SU_VB and Q_SU_VB_EKZ are views there, the T_telvz_*
-- tables views of the phone directory, PIDX and SEC_ASSIGN are in the schema TORTERIO_DOX.
-- Types: BIT reads back as Boolean, DATETIME as DateTime; values the plug-in writes as raw text
-- from its text boxes (areas, heights, readings, tariffs) are NVARCHAR, and so are the meters'
-- dates DATUM_BEGINN/DATUM_ENDE (12 characters yyyyMMddHHmm) and the years (jahr) of entries.

-- Energy accounting units (EBB: buildings) and their types
CREATE TABLE T_EM_EBBTYP (
    typ_id INT NOT NULL PRIMARY KEY,
    typbezeichnung NVARCHAR(100),
    typkommentar NVARCHAR(255),
    typgruppe NVARCHAR(100)
);

CREATE TABLE T_EM_EBB (
    ebb_id INT NOT NULL PRIMARY KEY,
    bezeichnung NVARCHAR(255),
    typ_id INT,
    liegid NVARCHAR(20),
    objid NVARCHAR(20),
    strasse NVARCHAR(255),
    ort NVARCHAR(100),
    plz NVARCHAR(10),
    telefon NVARCHAR(50),
    email NVARCHAR(255),
    verantwortlich1 NVARCHAR(100),
    verantwortlich2 NVARCHAR(100),
    dwv1 NVARCHAR(50),
    dwv2 NVARCHAR(50),
    adrhg INT,
    abteilung NVARCHAR(100),
    pnr1 NVARCHAR(10),
    pnr2 NVARCHAR(10),
    datenlieferant NVARCHAR(100),
    datenlieferantpnr NVARCHAR(10),
    teldatenlieferant NVARCHAR(50),
    ausblenden BIT,
    externeUserID NVARCHAR(255)
);

-- Links of a unit to Liegenschaft/object pairs of the facility register
CREATE TABLE T_EM_EBB_RKV (
    ebb_id INT NOT NULL,
    lieg_id NVARCHAR(20) NOT NULL,
    obj_id NVARCHAR(20) NOT NULL,
    PRIMARY KEY (ebb_id, lieg_id, obj_id)
);

-- Meters and their master data
CREATE TABLE T_EM_ZAEHLER (
    ZAEHLER_ID INT NOT NULL PRIMARY KEY,
    ZAEHLER_NR NVARCHAR(50),
    ZAEHLER_NAME NVARCHAR(255),
    EBB_ID INT,
    gruppe INT,
    energietraeger INT,
    TARIF_ID INT,
    ZAEHL_JA NVARCHAR(1),
    konstante NVARCHAR(20),
    DATUM_BEGINN NVARCHAR(12),
    DATUM_ENDE NVARCHAR(12),
    NachfolgeZaehler INT,
    PIDX_UID NVARCHAR(50)
);

CREATE TABLE T_EM_ENERGIE (
    ENT_ID INT NOT NULL PRIMARY KEY,
    NAME NVARCHAR(100),
    EINHEIT NVARCHAR(20),
    EN_ART NVARCHAR(10)
);

CREATE TABLE T_EM_TARIF (
    TARIF_ID INT NOT NULL PRIMARY KEY,
    ME_VERGLEICH NVARCHAR(20),
    FO_VERGLEICH FLOAT
);

CREATE TABLE T_EM_TARIF_GRUPPE (
    tgru_id INT NOT NULL PRIMARY KEY,
    tarifgruppe NVARCHAR(100)
);

CREATE TABLE T_EM_LOOKUP (
    SHORT NVARCHAR(20),
    LONG NVARCHAR(100),
    TYPE NVARCHAR(20)
);

-- Yearly entries of the meters (FEingabe), all values as typed
CREATE TABLE T_EM_ENERGIE_EXTERNE_EINGABE (
    autoid INTEGER PRIMARY KEY AUTOINCREMENT,
    zaehler_id NVARCHAR(50),
    ebbid INT,
    jahr NVARCHAR(4),
    gruppe NVARCHAR(10),
    energietraeger NVARCHAR(100),
    mengeneinheit NVARCHAR(20),
    verbrauchsstelle NVARCHAR(255),
    ablesedatum DATETIME,
    zaehlerstand NVARCHAR(50),
    zaehlerkonstante NVARCHAR(50),
    tankinhaltjahresmenge NVARCHAR(50),
    einkaufsmenge NVARCHAR(50),
    kostennetto NVARCHAR(50),
    lagerstand NVARCHAR(50),
    einfachtarif NVARCHAR(50),
    wintertag NVARCHAR(50),
    winternacht NVARCHAR(50),
    sommertag NVARCHAR(50),
    sommernacht NVARCHAR(50),
    winter NVARCHAR(50),
    sommer NVARCHAR(50),
    tag NVARCHAR(50),
    nacht NVARCHAR(50),
    verbrauch NVARCHAR(50),
    preisdurchschnitt NVARCHAR(50),
    kanalverrechnung NVARCHAR(10),
    anmerkung NVARCHAR(255),
    bemerkung NVARCHAR(1000),
    status NVARCHAR(20),
    abgeschlossen BIT,
    cruid INT,
    crdat DATETIME
);

-- Reference sizes of a unit per year
CREATE TABLE T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN (
    autoid INTEGER PRIMARY KEY AUTOINCREMENT,
    ebbid INT,
    jahr NVARCHAR(4),
    benennung NVARCHAR(100),
    abk NVARCHAR(20),
    flaechenetto NVARCHAR(50),
    flaechebrutto NVARCHAR(50),
    lichteRaumhoehe NVARCHAR(50),
    lichteBruttoFlaeche NVARCHAR(50),
    behBruttoVol NVARCHAR(50),
    status NVARCHAR(20),
    abgeschlossen BIT,
    cruid INT,
    crdat DATETIME
);

-- Address and contacts of a unit as corrected by the data supplier (FLiegInfo)
CREATE TABLE T_EM_ENERGIE_EXTERNE_EINGABE_LIEGINFO (
    autoid INTEGER PRIMARY KEY AUTOINCREMENT,
    ebbid INT,
    wirtschaftskoerper NVARCHAR(255),
    strasse NVARCHAR(255),
    plz NVARCHAR(10),
    ort NVARCHAR(100),
    telefon NVARCHAR(50),
    emailadresse NVARCHAR(255),
    verantwortlicher1 NVARCHAR(100),
    tel1 NVARCHAR(50),
    verantwortlicher2 NVARCHAR(100),
    tel2 NVARCHAR(50),
    chuid INT,
    chdat DATETIME
);

-- Consumption per meter and year (views on SQL Server), degree days, reference quantities
CREATE TABLE Q_SU_VB (
    EBB_ID INT,
    ZAEHLER_ID INT,
    JAHR INT,
    GMEH FLOAT,
    GMKO FLOAT,
    GMKONETTO FLOAT,
    Tage INT,
    T INT
);

CREATE TABLE Q_SU_VB_EKZ (
    EBB_ID INT,
    ZAEHLER_ID INT,
    JAHR INT,
    GMEH FLOAT,
    GMKO FLOAT,
    GMKONETTO FLOAT,
    Tage INT,
    T INT
);

CREATE TABLE T_EM_HGT (
    ADRHG INT,
    ORT NVARCHAR(100),
    HGT FLOAT,
    HTZ INT,
    JAHR INT
);

CREATE TABLE T_EM_BEZGR (
    BEZGR_ID INT NOT NULL PRIMARY KEY,
    BEZGR NVARCHAR(20),
    BEZGRNAME NVARCHAR(100)
);

CREATE TABLE T_EM_ZUW_BEZGR_EBB (
    ebb_id INT,
    bezgr_id INT,
    menge FLOAT,
    datumvon NVARCHAR(20)
);

-- Facility register: Liegenschaften, objects
CREATE TABLE T_LIEGENSCHAFT (
    LIEGID NVARCHAR(20) NOT NULL PRIMARY KEY,
    WIRTSCHAFTSKOERPER NVARCHAR(255),
    STRASSE NVARCHAR(255),
    HAUSNR NVARCHAR(20),
    PLZ NVARCHAR(10),
    ORT NVARCHAR(100),
    OBJEKTTYP NVARCHAR(100)
);

CREATE TABLE T_OBJEKT (
    LIEGID NVARCHAR(20) NOT NULL,
    OBJID NVARCHAR(20) NOT NULL,
    BEZ NVARCHAR(255),
    PRIMARY KEY (LIEGID, OBJID)
);

-- Persons, phone directory, departments
CREATE TABLE T_FMS_Person (
    PNR NVARCHAR(10) NOT NULL PRIMARY KEY,
    IDENT NVARCHAR(100)
);

CREATE TABLE T_telvz_vwMitarbeiterErw (
    Id INT NOT NULL PRIMARY KEY,
    HauptNrBez NVARCHAR(50),
    Klappe NVARCHAR(20),
    AbteilungsID INT
);

CREATE TABLE T_telvz_vwDienststellen (
    abtid INT NOT NULL PRIMARY KEY,
    email NVARCHAR(255)
);

-- The host's user accounts and their links (xid 1: user to PNR group)
CREATE TABLE ixUser (
    id INT NOT NULL PRIMARY KEY,
    name NVARCHAR(100),
    pnr NVARCHAR(10)
);

CREATE TABLE ixxtab (
    xid INT,
    id1 INT,
    id2 INT
);

-- The host's documents: file (ixDoc), category and period (T_DOC_EXT), assignments
CREATE TABLE ixDoc (
    id INT NOT NULL PRIMARY KEY,
    name NVARCHAR(255),
    label NVARCHAR(255),
    ext NVARCHAR(10),
    path NVARCHAR(500),
    tooltip NVARCHAR(500),
    rkvid NVARCHAR(100)
);

CREATE TABLE T_DOC_EXT (
    DocID INT NOT NULL PRIMARY KEY,
    bezeichnung NVARCHAR(255),
    CategoryID INT,
    WID INT,
    rkv_id NVARCHAR(100),
    laufzeitvon DATETIME
);

CREATE TABLE T_DOC_ASSIGN (
    id INT NOT NULL PRIMARY KEY,
    ASSIGN_TYPE INT,
    ASSIGN_KEY_STR NVARCHAR(100)
);

-- Asset register (TORTERIO_DOX): elements with their hierarchy id, assignments (XID 10: app space)
CREATE TABLE PIDX (
    UID NVARCHAR(50) NOT NULL PRIMARY KEY,
    HID NVARCHAR(255)
);

CREATE TABLE SEC_ASSIGN (
    Id1 NVARCHAR(50),
    Id2 NVARCHAR(50),
    XID INT
);
