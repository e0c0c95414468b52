-- The vault's data file (db/addbk.mdb beside the program): the tables and columns that the program reads and writes.
CREATE TABLE category (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    title TEXT,
    icon INTEGER
);
-- The master password row has catid 0.
CREATE TABLE pwds (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    catid INTEGER NOT NULL DEFAULT 0,
    [desc] TEXT,
    url TEXT,
    type TEXT,
    icon INTEGER,
    tags TEXT,
    autologin INTEGER,
    updatedate DATETIME,
    pwd BLOB,
    f1 BLOB,
    f2 BLOB,
    f3 BLOB,
    f4 BLOB,
    f8 BLOB
);
CREATE TABLE keys (
    f1 BLOB,
    f2 BLOB,
    f3 BLOB,
    f4 BLOB
);
CREATE TABLE loginseq (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    pwd_id INTEGER,
    keystroke TEXT,
    seq INTEGER
);
CREATE TABLE options (
    lockonmin BOOLEAN NOT NULL DEFAULT 0,
    hidepass BOOLEAN NOT NULL DEFAULT 0,
    copytoclip BOOLEAN NOT NULL DEFAULT 0,
    clearclipafter2 BOOLEAN NOT NULL DEFAULT 0
);
INSERT INTO options (lockonmin, hidepass, copytoclip, clearclipafter2) VALUES (0, 0, 0, 0);
CREATE VIEW catpwds AS
    SELECT pwds.*, category.title AS title FROM pwds INNER JOIN category ON pwds.catid = category.id;
