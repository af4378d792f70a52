-- The tables and columns renlaZo reads and writes; a database for the OLE DB stand-in is made with
-- sqlite3 demo.db < schema.sql
CREATE TABLE EMailsToSend (emID TEXT PRIMARY KEY, emTo TEXT, emSubject TEXT, emBody TEXT, emHTMLBody TEXT,
    emAttachments TEXT, emPrioritaet INTEGER, emCC TEXT, emBCC TEXT, emFrom TEXT, SendeDatumGeplant TEXT,
    Status INTEGER, Code TEXT, Name TEXT, AdressenName TEXT, Freigabe INTEGER);
CREATE TABLE Mailbausteine (Bezeichnung TEXT, Typ TEXT, Verweis TEXT, Inhalt TEXT, InhaltHTML TEXT);
CREATE TABLE Systematiken (Typ TEXT, Code TEXT);
CREATE TABLE Schlagworttypen (Typkürzel TEXT, Typaufbau TEXT);
CREATE TABLE Adressen (Name TEXT, NummerTyp1 TEXT, Nummer1 TEXT, NummerTyp2 TEXT, Nummer2 TEXT);
