-- Schema of a Palettenkonto SQLite database, run by clsDBSQLite.DBCreate/DBRefresh inside one transaction.
-- Each part between the separators is one command; every part is safe to run again on an existing database.
CREATE TABLE IF NOT EXISTS system (
    key TEXT PRIMARY KEY NOT NULL,
    value TEXT NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS tablechanges (
    tablename TEXT PRIMARY KEY NOT NULL,
    value INTEGER NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS connections (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    tick INTEGER NOT NULL DEFAULT 0,
    benutzername TEXT NOT NULL DEFAULT '',
    logon_time INTEGER NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS benutzer (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    benutzername TEXT NOT NULL DEFAULT '',
    kennwort TEXT NOT NULL DEFAULT '',
    rechte TEXT NOT NULL DEFAULT '',
    vorname TEXT NOT NULL DEFAULT '',
    nachname TEXT NOT NULL DEFAULT '',
    tel TEXT NOT NULL DEFAULT '',
    fax TEXT NOT NULL DEFAULT '',
    email TEXT NOT NULL DEFAULT '',
    lockedtp INTEGER NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS tauschpartner (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    kurzbez TEXT NOT NULL DEFAULT '',
    bez1 TEXT NOT NULL DEFAULT '',
    bez2 TEXT NOT NULL DEFAULT '',
    strasse TEXT NOT NULL DEFAULT '',
    land TEXT NOT NULL DEFAULT '',
    plz TEXT NOT NULL DEFAULT '',
    ort TEXT NOT NULL DEFAULT '',
    email TEXT NOT NULL DEFAULT '',
    tel TEXT NOT NULL DEFAULT '',
    fax TEXT NOT NULL DEFAULT '',
    text_info TEXT NOT NULL DEFAULT '',
    text_auswertung TEXT NOT NULL DEFAULT '',
    text_tauschbeleg TEXT NOT NULL DEFAULT '',
    create_user TEXT NOT NULL DEFAULT '',
    create_time INTEGER NOT NULL DEFAULT 0,
    edit_user TEXT NOT NULL DEFAULT '',
    edit_time INTEGER NOT NULL DEFAULT 0,
    inaktiv INTEGER NOT NULL DEFAULT 0,
    killed INTEGER NOT NULL DEFAULT 0,
    lock INTEGER NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS ladungstraeger (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    kurzbez TEXT NOT NULL DEFAULT '',
    bez1 TEXT NOT NULL DEFAULT '',
    bez2 TEXT NOT NULL DEFAULT '',
    create_user TEXT NOT NULL DEFAULT '',
    create_time INTEGER NOT NULL DEFAULT 0,
    edit_user TEXT NOT NULL DEFAULT '',
    edit_time INTEGER NOT NULL DEFAULT 0,
    inaktiv INTEGER NOT NULL DEFAULT 0,
    killed INTEGER NOT NULL DEFAULT 0,
    lock INTEGER NOT NULL DEFAULT 0,
    image TEXT NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS bewegungen_kopf (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    belegnr TEXT NOT NULL DEFAULT '',
    text TEXT NOT NULL DEFAULT '',
    zeit INTEGER NOT NULL DEFAULT 0,
    tp1_key INTEGER NOT NULL DEFAULT 0,
    tp2_key INTEGER NOT NULL DEFAULT 0,
    create_user TEXT NOT NULL DEFAULT '',
    create_time INTEGER NOT NULL DEFAULT 0,
    edit_user TEXT NOT NULL DEFAULT '',
    edit_time INTEGER NOT NULL DEFAULT 0,
    userfield1 TEXT NOT NULL DEFAULT '',
    userfield2 TEXT NOT NULL DEFAULT '',
    userfield3 TEXT NOT NULL DEFAULT '',
    lock INTEGER NOT NULL DEFAULT 0
);
CREATE INDEX IF NOT EXISTS idx_bewegungen_kopf_tp1_key ON bewegungen_kopf (tp1_key);
CREATE INDEX IF NOT EXISTS idx_bewegungen_kopf_tp2_key ON bewegungen_kopf (tp2_key);
GO!
CREATE TABLE IF NOT EXISTS bewegungen (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    bewegungen_kopf_key INTEGER NOT NULL DEFAULT 0,
    lt_key INTEGER NOT NULL DEFAULT 0,
    tp1_lt INTEGER NOT NULL DEFAULT 0,
    tp1_lt_multi INTEGER NOT NULL DEFAULT 1,
    tp2_lt INTEGER NOT NULL DEFAULT 0,
    tp2_lt_multi INTEGER NOT NULL DEFAULT 1,
    bemerkung TEXT NOT NULL DEFAULT '',
    valid_key INTEGER NOT NULL DEFAULT 0
);
CREATE INDEX IF NOT EXISTS idx_bewegungen_bewegungen_kopf_key ON bewegungen (bewegungen_kopf_key);
GO!
CREATE TABLE IF NOT EXISTS validated (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    create_user TEXT NOT NULL DEFAULT '',
    create_time INTEGER NOT NULL DEFAULT 0,
    bemerkung TEXT NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS bestand (
    tp_key INTEGER NOT NULL DEFAULT 0,
    lt_key INTEGER NOT NULL DEFAULT 0,
    value INTEGER NOT NULL DEFAULT 0,
    minvalue INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (tp_key, lt_key)
);
GO!
CREATE TABLE IF NOT EXISTS groups (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    type TEXT NOT NULL DEFAULT '',
    name TEXT NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS grouprelations (
    type TEXT NOT NULL DEFAULT '',
    group_key INTEGER NOT NULL DEFAULT 0,
    type_key INTEGER NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS userlist (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    userfield_number INTEGER NOT NULL DEFAULT 0,
    value TEXT NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS mobil_connections (
    key INTEGER PRIMARY KEY AUTOINCREMENT,
    tag TEXT NOT NULL DEFAULT '',
    mobilename TEXT NOT NULL DEFAULT '',
    benutzer_key INTEGER NOT NULL DEFAULT 0,
    enddate INTEGER NOT NULL DEFAULT 0,
    startdate INTEGER NOT NULL DEFAULT 0,
    token TEXT NOT NULL DEFAULT '',
    mobil_token TEXT NOT NULL DEFAULT '',
    lastcontact TEXT NULL
);
GO!
CREATE TABLE IF NOT EXISTS mobil_bewegungen_kopf (
    key INTEGER NOT NULL DEFAULT 0,
    session_id TEXT NOT NULL DEFAULT '',
    belegnr TEXT NOT NULL DEFAULT '',
    text TEXT NOT NULL DEFAULT '',
    zeit INTEGER NOT NULL DEFAULT 0,
    tp1_key INTEGER NOT NULL DEFAULT 0,
    tp2_key INTEGER NOT NULL DEFAULT 0,
    create_user TEXT NOT NULL DEFAULT '',
    create_time INTEGER NOT NULL DEFAULT 0,
    userfield1 TEXT NOT NULL DEFAULT '',
    userfield2 TEXT NOT NULL DEFAULT '',
    userfield3 TEXT NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS mobil_bewegungen (
    bewegungen_kopf_key INTEGER NOT NULL DEFAULT 0,
    session_id TEXT NOT NULL DEFAULT '',
    lt_key INTEGER NOT NULL DEFAULT 0,
    tp1_lt INTEGER NOT NULL DEFAULT 0,
    tp1_lt_multi INTEGER NOT NULL DEFAULT 1,
    tp2_lt INTEGER NOT NULL DEFAULT 0,
    tp2_lt_multi INTEGER NOT NULL DEFAULT 1,
    bemerkung TEXT NOT NULL DEFAULT ''
);
GO!
INSERT OR IGNORE INTO tablechanges (tablename, value) VALUES ('tauschpartner', 0);
INSERT OR IGNORE INTO tablechanges (tablename, value) VALUES ('ladungstraeger', 0);
INSERT OR IGNORE INTO tablechanges (tablename, value) VALUES ('bewegungen', 0);
INSERT OR IGNORE INTO tablechanges (tablename, value) VALUES ('bewegungen_kopf', 0);
GO!
CREATE TRIGGER IF NOT EXISTS trg_tauschpartner_insert AFTER INSERT ON tauschpartner
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'tauschpartner';
END;
CREATE TRIGGER IF NOT EXISTS trg_tauschpartner_update AFTER UPDATE ON tauschpartner
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'tauschpartner';
END;
CREATE TRIGGER IF NOT EXISTS trg_tauschpartner_delete AFTER DELETE ON tauschpartner
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'tauschpartner';
END;
GO!
CREATE TRIGGER IF NOT EXISTS trg_ladungstraeger_insert AFTER INSERT ON ladungstraeger
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'ladungstraeger';
END;
CREATE TRIGGER IF NOT EXISTS trg_ladungstraeger_update AFTER UPDATE ON ladungstraeger
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'ladungstraeger';
END;
CREATE TRIGGER IF NOT EXISTS trg_ladungstraeger_delete AFTER DELETE ON ladungstraeger
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'ladungstraeger';
END;
GO!
CREATE TRIGGER IF NOT EXISTS trg_bewegungen_insert AFTER INSERT ON bewegungen
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'bewegungen';
END;
CREATE TRIGGER IF NOT EXISTS trg_bewegungen_update AFTER UPDATE ON bewegungen
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'bewegungen';
END;
CREATE TRIGGER IF NOT EXISTS trg_bewegungen_delete AFTER DELETE ON bewegungen
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'bewegungen';
END;
GO!
CREATE TRIGGER IF NOT EXISTS trg_bewegungen_kopf_insert AFTER INSERT ON bewegungen_kopf
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'bewegungen_kopf';
END;
CREATE TRIGGER IF NOT EXISTS trg_bewegungen_kopf_update AFTER UPDATE ON bewegungen_kopf
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'bewegungen_kopf';
END;
CREATE TRIGGER IF NOT EXISTS trg_bewegungen_kopf_delete AFTER DELETE ON bewegungen_kopf
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = 'bewegungen_kopf';
END;
GO!
INSERT OR REPLACE INTO system (key, value) VALUES ('version', '%%VERSION%%');
GO!
