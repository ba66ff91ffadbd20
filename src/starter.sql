-- Vorlage-Datenbank starter.mdb (Version 4), vom Build mit sqlite3 im Programmverzeichnis erzeugt.
CREATE TABLE Daten (ID INTEGER PRIMARY KEY AUTOINCREMENT, int_lfdNr INTEGER, txt_Text VARCHAR(255), lon_Zahl INTEGER, Bemerkung VARCHAR(255));
CREATE TABLE Baum (ID GUID PRIMARY KEY, txt_Bezeichnung VARCHAR(255), ID__Parent GUID, lon_lfdNr INTEGER, jn__gesperrt BIT);
CREATE TABLE Register (ID GUID PRIMARY KEY, id__idBaum GUID, txt_Bezeichnung VARCHAR(255), lon_lfdNr INTEGER, jn__gesperrt BIT);
CREATE TABLE Links (ID GUID PRIMARY KEY, txt_Text VARCHAR(255), txt_UrlPfad VARCHAR(255), id__idRegister GUID, lon_lfdNr INTEGER,
  jn__gesperrt BIT, txt_Bemerkung VARCHAR(255), lon_Aufrufe INTEGER, jn__pos_groesse BIT, lon_X INTEGER, lon_Y INTEGER,
  lon_breite INTEGER, lon_hoehe INTEGER, lon_processID INTEGER, txt_S1 VARCHAR(100), txt_S2 VARCHAR(100));
INSERT INTO Daten (int_lfdNr, txt_Text, lon_Zahl, Bemerkung) VALUES (4, '', 0, '');
INSERT INTO Daten (int_lfdNr, txt_Text, lon_Zahl, Bemerkung) VALUES (17, '', 4, '');
INSERT INTO Daten (int_lfdNr, txt_Text, lon_Zahl, Bemerkung) VALUES (27, '', 0, '');
