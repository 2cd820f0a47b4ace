-- Schema of a Palettenkonto PostgreSQL database, run by clsDBPostgreSQL.DBCreate/DBRefresh.
-- Each part between the separators is one command; every part is safe to run again on an existing database.
CREATE TABLE IF NOT EXISTS system (
    key text PRIMARY KEY NOT NULL,
    value text NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS tablechanges (
    tablename text PRIMARY KEY NOT NULL,
    value bigint NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS connections (
    key serial PRIMARY KEY,
    tick integer NOT NULL DEFAULT 0,
    benutzername text NOT NULL DEFAULT '',
    logon_time bigint NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS benutzer (
    key serial PRIMARY KEY,
    benutzername text NOT NULL DEFAULT '',
    kennwort text NOT NULL DEFAULT '',
    rechte text NOT NULL DEFAULT '',
    vorname text NOT NULL DEFAULT '',
    nachname text NOT NULL DEFAULT '',
    tel text NOT NULL DEFAULT '',
    fax text NOT NULL DEFAULT '',
    email text NOT NULL DEFAULT '',
    lockedtp integer NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS tauschpartner (
    key serial PRIMARY KEY,
    kurzbez text NOT NULL DEFAULT '',
    bez1 text NOT NULL DEFAULT '',
    bez2 text NOT NULL DEFAULT '',
    strasse text NOT NULL DEFAULT '',
    land text NOT NULL DEFAULT '',
    plz text NOT NULL DEFAULT '',
    ort text NOT NULL DEFAULT '',
    email text NOT NULL DEFAULT '',
    tel text NOT NULL DEFAULT '',
    fax text NOT NULL DEFAULT '',
    text_info text NOT NULL DEFAULT '',
    text_auswertung text NOT NULL DEFAULT '',
    text_tauschbeleg text NOT NULL DEFAULT '',
    create_user text NOT NULL DEFAULT '',
    create_time bigint NOT NULL DEFAULT 0,
    edit_user text NOT NULL DEFAULT '',
    edit_time bigint NOT NULL DEFAULT 0,
    inaktiv integer NOT NULL DEFAULT 0,
    killed integer NOT NULL DEFAULT 0,
    lock integer NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS ladungstraeger (
    key serial PRIMARY KEY,
    kurzbez text NOT NULL DEFAULT '',
    bez1 text NOT NULL DEFAULT '',
    bez2 text NOT NULL DEFAULT '',
    create_user text NOT NULL DEFAULT '',
    create_time bigint NOT NULL DEFAULT 0,
    edit_user text NOT NULL DEFAULT '',
    edit_time bigint NOT NULL DEFAULT 0,
    inaktiv integer NOT NULL DEFAULT 0,
    killed integer NOT NULL DEFAULT 0,
    lock integer NOT NULL DEFAULT 0,
    image text NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS bewegungen_kopf (
    key serial PRIMARY KEY,
    belegnr text NOT NULL DEFAULT '',
    text text NOT NULL DEFAULT '',
    zeit bigint NOT NULL DEFAULT 0,
    tp1_key integer NOT NULL DEFAULT 0,
    tp2_key integer NOT NULL DEFAULT 0,
    create_user text NOT NULL DEFAULT '',
    create_time bigint NOT NULL DEFAULT 0,
    edit_user text NOT NULL DEFAULT '',
    edit_time bigint NOT NULL DEFAULT 0,
    userfield1 text NOT NULL DEFAULT '',
    userfield2 text NOT NULL DEFAULT '',
    userfield3 text NOT NULL DEFAULT '',
    lock integer NOT NULL DEFAULT 0
);
CREATE INDEX IF NOT EXISTS idx_bewegungen_kopf_tp1_key ON bewegungen_kopf (tp1_key);
CREATE INDEX IF NOT EXISTS idx_bewegungen_kopf_tp2_key ON bewegungen_kopf (tp2_key);
GO!
CREATE TABLE IF NOT EXISTS bewegungen (
    key serial PRIMARY KEY,
    bewegungen_kopf_key integer NOT NULL DEFAULT 0,
    lt_key integer NOT NULL DEFAULT 0,
    tp1_lt integer NOT NULL DEFAULT 0,
    tp1_lt_multi integer NOT NULL DEFAULT 1,
    tp2_lt integer NOT NULL DEFAULT 0,
    tp2_lt_multi integer NOT NULL DEFAULT 1,
    bemerkung text NOT NULL DEFAULT '',
    valid_key integer NOT NULL DEFAULT 0
);
CREATE INDEX IF NOT EXISTS idx_bewegungen_bewegungen_kopf_key ON bewegungen (bewegungen_kopf_key);
GO!
CREATE TABLE IF NOT EXISTS validated (
    key serial PRIMARY KEY,
    create_user text NOT NULL DEFAULT '',
    create_time bigint NOT NULL DEFAULT 0,
    bemerkung text NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS bestand (
    tp_key integer NOT NULL DEFAULT 0,
    lt_key integer NOT NULL DEFAULT 0,
    value integer NOT NULL DEFAULT 0,
    minvalue integer NOT NULL DEFAULT 0,
    PRIMARY KEY (tp_key, lt_key)
);
GO!
CREATE TABLE IF NOT EXISTS groups (
    key serial PRIMARY KEY,
    type text NOT NULL DEFAULT '',
    name text NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS grouprelations (
    type text NOT NULL DEFAULT '',
    group_key integer NOT NULL DEFAULT 0,
    type_key integer NOT NULL DEFAULT 0
);
GO!
CREATE TABLE IF NOT EXISTS userlist (
    key serial PRIMARY KEY,
    userfield_number integer NOT NULL DEFAULT 0,
    value text NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS mobil_connections (
    key serial PRIMARY KEY,
    tag text NOT NULL DEFAULT '',
    mobilename text NOT NULL DEFAULT '',
    benutzer_key integer NOT NULL DEFAULT 0,
    enddate bigint NOT NULL DEFAULT 0,
    startdate bigint NOT NULL DEFAULT 0,
    token text NOT NULL DEFAULT '',
    mobil_token text NOT NULL DEFAULT '',
    lastcontact text NULL
);
GO!
CREATE TABLE IF NOT EXISTS mobil_bewegungen_kopf (
    key integer NOT NULL DEFAULT 0,
    session_id text NOT NULL DEFAULT '',
    belegnr text NOT NULL DEFAULT '',
    text text NOT NULL DEFAULT '',
    zeit bigint NOT NULL DEFAULT 0,
    tp1_key integer NOT NULL DEFAULT 0,
    tp2_key integer NOT NULL DEFAULT 0,
    create_user text NOT NULL DEFAULT '',
    create_time bigint NOT NULL DEFAULT 0,
    userfield1 text NOT NULL DEFAULT '',
    userfield2 text NOT NULL DEFAULT '',
    userfield3 text NOT NULL DEFAULT ''
);
GO!
CREATE TABLE IF NOT EXISTS mobil_bewegungen (
    bewegungen_kopf_key integer NOT NULL DEFAULT 0,
    session_id text NOT NULL DEFAULT '',
    lt_key integer NOT NULL DEFAULT 0,
    tp1_lt integer NOT NULL DEFAULT 0,
    tp1_lt_multi integer NOT NULL DEFAULT 1,
    tp2_lt integer NOT NULL DEFAULT 0,
    tp2_lt_multi integer NOT NULL DEFAULT 1,
    bemerkung text NOT NULL DEFAULT ''
);
GO!
INSERT INTO tablechanges (tablename, value) VALUES ('tauschpartner', 0) ON CONFLICT (tablename) DO NOTHING;
INSERT INTO tablechanges (tablename, value) VALUES ('ladungstraeger', 0) ON CONFLICT (tablename) DO NOTHING;
INSERT INTO tablechanges (tablename, value) VALUES ('bewegungen', 0) ON CONFLICT (tablename) DO NOTHING;
INSERT INTO tablechanges (tablename, value) VALUES ('bewegungen_kopf', 0) ON CONFLICT (tablename) DO NOTHING;
GO!
CREATE OR REPLACE FUNCTION fn_tablechanges() RETURNS trigger AS '
BEGIN
    UPDATE tablechanges SET value = value + 1 WHERE tablename = TG_TABLE_NAME;
    RETURN NULL;
END;
' LANGUAGE plpgsql;
GO!
DROP TRIGGER IF EXISTS trg_tablechanges ON tauschpartner;
CREATE TRIGGER trg_tablechanges AFTER INSERT OR UPDATE OR DELETE ON tauschpartner FOR EACH STATEMENT EXECUTE PROCEDURE fn_tablechanges();
DROP TRIGGER IF EXISTS trg_tablechanges ON ladungstraeger;
CREATE TRIGGER trg_tablechanges AFTER INSERT OR UPDATE OR DELETE ON ladungstraeger FOR EACH STATEMENT EXECUTE PROCEDURE fn_tablechanges();
DROP TRIGGER IF EXISTS trg_tablechanges ON bewegungen;
CREATE TRIGGER trg_tablechanges AFTER INSERT OR UPDATE OR DELETE ON bewegungen FOR EACH STATEMENT EXECUTE PROCEDURE fn_tablechanges();
DROP TRIGGER IF EXISTS trg_tablechanges ON bewegungen_kopf;
CREATE TRIGGER trg_tablechanges AFTER INSERT OR UPDATE OR DELETE ON bewegungen_kopf FOR EACH STATEMENT EXECUTE PROCEDURE fn_tablechanges();
GO!
INSERT INTO system (key, value) VALUES ('version', '%%VERSION%%') ON CONFLICT (key) DO UPDATE SET value = EXCLUDED.value;
GO!
