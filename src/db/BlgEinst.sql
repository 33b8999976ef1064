-- BlgEinst.mdb: transfer status (clsMobil.Status_Add) and the employees' mobile devices (clsWS.Empfangen).
CREATE TABLE Mobilstatus (Tabelle TEXT, KeyID INTEGER, Datum DATETIME, MitArbNr INTEGER, Status TEXT, Dateiname TEXT);
CREATE TABLE MitarbMobileGeraet (MitArbNr INTEGER, MobileGeraet TEXT);
