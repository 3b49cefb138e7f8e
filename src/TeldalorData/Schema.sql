CREATE TABLE SoftwareSetting (
    DBVersion           INTEGER NOT NULL,
    InitialLang         INTEGER NOT NULL,
    ConWayShow          INTEGER NOT NULL,
    MPShow              INTEGER NOT NULL,
    BPShow              INTEGER NOT NULL,
    IRTShow             INTEGER NOT NULL,
    GlucoseUnit         INTEGER NOT NULL,
    KetoneUnit          INTEGER NOT NULL,
    CHOLUnit            INTEGER NOT NULL,
    UAUnit              INTEGER NOT NULL,
    LactateUnit         INTEGER NOT NULL,
    HbUnit              INTEGER NOT NULL,
    HCTUnit             INTEGER NOT NULL,
    BPUnit              INTEGER NOT NULL,
    IRTUnit             INTEGER NOT NULL,
    HeightUnit          INTEGER NOT NULL,
    WeightUnit          INTEGER NOT NULL,
    Default_GlucoseUnit INTEGER NOT NULL,
    Default_KetoneUnit  INTEGER NOT NULL,
    Default_CHOLUnit    INTEGER NOT NULL,
    Default_UAUnit      INTEGER NOT NULL,
    Default_LactateUnit INTEGER NOT NULL,
    Default_HbUnit      INTEGER NOT NULL,
    Default_HCTUnit     INTEGER NOT NULL,
    Default_BPUnit      INTEGER NOT NULL,
    Default_IRTUnit     INTEGER NOT NULL,
    Default_HeightUnit  INTEGER NOT NULL,
    Default_WeightUnit  INTEGER NOT NULL,
    SpecGlucoseLow      INTEGER NOT NULL,
    SpecGlucoseHigh     INTEGER NOT NULL,
    SpecKetoneLow       INTEGER NOT NULL,
    SpecKetoneHigh      INTEGER NOT NULL,
    SpecCHOLLow         INTEGER NOT NULL,
    SpecCHOLHigh        INTEGER NOT NULL,
    SpecUALow           INTEGER NOT NULL,
    SpecUAHigh          INTEGER NOT NULL,
    SpecLACLow          INTEGER NOT NULL,
    SpecLACHigh         INTEGER NOT NULL,
    SpecHbLow           INTEGER NOT NULL,
    SpecHbHigh          INTEGER NOT NULL,
    SpecHCTLow          INTEGER NOT NULL,
    SpecHCTHigh         INTEGER NOT NULL
);

CREATE TABLE LanguageName (
    AutoNo      INTEGER PRIMARY KEY,
    LangResName TEXT    NOT NULL,
    Visible     INTEGER NOT NULL,
    OrderNo     INTEGER NOT NULL
);

CREATE TABLE DateFormat (
    "No"   INTEGER PRIMARY KEY,
    Format TEXT    NOT NULL
);

CREATE TABLE MeterInfo (
    AutoNo   INTEGER PRIMARY KEY,
    MeterID  TEXT    NOT NULL UNIQUE,
    MeterName TEXT   NOT NULL UNIQUE,
    UserNo   INTEGER NOT NULL,
    Visible  INTEGER NOT NULL,
    OrderNo  INTEGER NOT NULL UNIQUE,
    MPShow   INTEGER NOT NULL,
    BPShow   INTEGER NOT NULL,
    IRTShow  INTEGER NOT NULL,
    MPRound  INTEGER NOT NULL,
    BPRound  INTEGER NOT NULL,
    IrtRound INTEGER NOT NULL
);

CREATE TABLE UserProfile (
    UserNo         INTEGER PRIMARY KEY AUTOINCREMENT,
    UserID         TEXT    NOT NULL DEFAULT '',
    UserName       TEXT    NOT NULL DEFAULT '',
    TechnicianName TEXT    NOT NULL DEFAULT '',
    Note           TEXT    NOT NULL DEFAULT '',
    Gender         INTEGER NOT NULL DEFAULT 0,
    LanguageNo     INTEGER NOT NULL DEFAULT 1,
    Date_Format    INTEGER NOT NULL DEFAULT 1,
    MeterNo        INTEGER NOT NULL DEFAULT 1,
    MeterUserNo    INTEGER NOT NULL DEFAULT 0,
    ConWay         INTEGER NOT NULL DEFAULT 0,
    MeterComPort   INTEGER NOT NULL DEFAULT 0,
    GlucoseUnit    INTEGER NOT NULL DEFAULT 1,
    KetoneUnit     INTEGER NOT NULL DEFAULT 2,
    CHOLUnit       INTEGER NOT NULL DEFAULT 1,
    UAUnit         INTEGER NOT NULL DEFAULT 1,
    LactateUnit    INTEGER NOT NULL DEFAULT 2,
    HbUnit         INTEGER NOT NULL DEFAULT 8,
    HCTUnit        INTEGER NOT NULL DEFAULT 16,
    BPUnit         INTEGER NOT NULL DEFAULT 32,
    IRTUnit        INTEGER NOT NULL DEFAULT 128,
    HeightUnit     INTEGER NOT NULL DEFAULT 512,
    WeightUnit     INTEGER NOT NULL DEFAULT 2048,
    TargetBG_L     REAL NOT NULL DEFAULT 70,
    TargetBG_U     REAL NOT NULL DEFAULT 180,
    TargetKetone_L REAL NOT NULL DEFAULT 0,
    TargetKetone_U REAL NOT NULL DEFAULT 18,
    TargetCHOL_L   REAL NOT NULL DEFAULT 0,
    TargetCHOL_U   REAL NOT NULL DEFAULT 200,
    TargetUA_L     REAL NOT NULL DEFAULT 30,
    TargetUA_U     REAL NOT NULL DEFAULT 70,
    TargetLAC_L    REAL NOT NULL DEFAULT 4.5,
    TargetLAC_U    REAL NOT NULL DEFAULT 19.8,
    TargetHb_L     REAL NOT NULL DEFAULT 120,
    TargetHb_U     REAL NOT NULL DEFAULT 160,
    TargetHCT_L    REAL NOT NULL DEFAULT 35,
    TargetHCT_U    REAL NOT NULL DEFAULT 50,
    TargetIRT_L    REAL NOT NULL DEFAULT 355,
    TargetIRT_U    REAL NOT NULL DEFAULT 375,
    TargetSys_L    REAL NOT NULL DEFAULT 90,
    TargetSys_U    REAL NOT NULL DEFAULT 140,
    TargetDia_L    REAL NOT NULL DEFAULT 60,
    TargetDia_U    REAL NOT NULL DEFAULT 90,
    TargetHR_L     REAL NOT NULL DEFAULT 60,
    TargetHR_U     REAL NOT NULL DEFAULT 100
);

CREATE TABLE MResult (
    AutoNo          INTEGER PRIMARY KEY,
    UserNo          INTEGER NOT NULL,
    MDate           TEXT    NOT NULL,
    MTime           TEXT    NOT NULL,
    PParasType      INTEGER NOT NULL,
    PParasSubType   INTEGER NOT NULL,
    PValue1         REAL    NOT NULL,
    PValue2         REAL    NOT NULL,
    PValue3         REAL    NOT NULL,
    PMeterSlotType  INTEGER NOT NULL,
    PAPSlot         INTEGER NOT NULL,
    SMPType         INTEGER NOT NULL,
    SValue1         REAL    NOT NULL,
    Note            TEXT    NOT NULL DEFAULT '',
    MeterNo         INTEGER NOT NULL,
    SaveDTime       TEXT    NOT NULL,
    PMeasuredStatus INTEGER NOT NULL,
    SMeasuredStatus INTEGER NOT NULL
);

INSERT INTO SoftwareSetting VALUES (
    108, 1, 3,
    125, 1, 1,
    3, 2, 3, 5, 2, 8, 16, 96, 384, 1536, 6144,
    1, 2, 1, 1, 2, 8, 16, 32, 128, 512, 2048,
    20, 600, 3, 240, 100, 400, 30, 200, 7, 198, 70, 260, 20, 70
);

INSERT INTO LanguageName (AutoNo, LangResName, Visible, OrderNo) VALUES (1, 'English', 1, 1);

INSERT INTO DateFormat ("No", Format) VALUES (1, 'yyyy/MM/dd');
INSERT INTO DateFormat ("No", Format) VALUES (2, 'MM/dd/yyyy');
INSERT INTO DateFormat ("No", Format) VALUES (3, 'dd/MM/yyyy');

INSERT INTO MeterInfo VALUES ( 1, 'TD4243',  'TD4243',  1, 1,  1, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES ( 2, 'TD4231',  'TD4231',  1, 1,  2, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES ( 3, 'TD4223',  'TD4223',  1, 1,  3, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES ( 4, 'TD4225',  'TD4225',  1, 1,  4, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES ( 5, 'TD4227',  'TD4227',  1, 1,  5, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES ( 6, 'TD4222B', 'TD4222B', 1, 1,  6, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES ( 7, 'TD4209A', 'TD4209A', 1, 1,  7, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES ( 8, 'TD4207',  'TD4207',  1, 1,  8, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES ( 9, 'TD4238',  'TD4238',  1, 1,  9, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (10, 'TD4253',  'TD4253',  1, 1, 10, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (11, 'TD4255',  'TD4255',  1, 1, 11, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (12, 'TD4261',  'TD4261',  1, 1, 12, 1, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (13, 'TD4235',  'TD4235',  1, 1, 13, 2, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (14, 'TD3261',  'TD3261',  1, 1, 14, 1, 0, 0, 1, 0, 0);
INSERT INTO MeterInfo VALUES (15, 'TD1261',  'TD1261',  1, 1, 15, 0, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (16, 'TD1119',  'TD1119',  1, 1, 16, 0, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (17, 'TD3128',  'TD3128',  1, 1, 17, 0, 1, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (18, 'TD3022',  'TD3022',  1, 1, 18, 0, 1, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (19, 'TD3018',  'TD3018',  1, 1, 19, 0, 1, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (20, 'TD3026',  'TD3026',  1, 1, 20, 0, 1, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (21, 'TD3213',  'TD3213',  1, 1, 21, 0, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (22, 'TD3215',  'TD3215',  1, 1, 22, 0, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (23, 'TD3232',  'TD3232',  1, 1, 23, 0, 0, 0, 0, 0, 0);
INSERT INTO MeterInfo VALUES (24, 'TD3252',  'TD3252',  1, 1, 24, 0, 0, 0, 0, 0, 0);
