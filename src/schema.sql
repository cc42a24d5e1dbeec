-- The recipe database (main.rcp). Text compares as Jet compares it, without regard to case.
CREATE TABLE tblKategorier (
    uid INTEGER PRIMARY KEY AUTOINCREMENT,
    webuid INTEGER NOT NULL DEFAULT 0,
    kategori TEXT COLLATE NOCASE
);
CREATE TABLE tblRecept (
    uid INTEGER PRIMARY KEY AUTOINCREMENT,
    webuid INTEGER NOT NULL DEFAULT 0,
    titel TEXT COLLATE NOCASE,
    kategori INTEGER NOT NULL DEFAULT 0,
    portioner TEXT,
    tid TEXT,
    ingredienser TEXT,
    anvisningar TEXT,
    rating INTEGER NOT NULL DEFAULT 0,
    webrating INTEGER NOT NULL DEFAULT 0,
    ratingsubmited INTEGER NOT NULL DEFAULT 0,
    receptsubmitted INTEGER NOT NULL DEFAULT 0,
    favorit INTEGER NOT NULL DEFAULT 0,
    anvrecept INTEGER NOT NULL DEFAULT 0,
    epost TEXT,
    anvnamn TEXT,
    hemsida TEXT(50),
    indatum TEXT,
    lastedit TEXT
);
CREATE TABLE tblMatsedel (
    uid INTEGER PRIMARY KEY AUTOINCREMENT,
    recept INTEGER NOT NULL DEFAULT 0,
    datum TEXT
);
