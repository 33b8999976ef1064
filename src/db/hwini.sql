-- hwini.mdb: the program's settings (clsPN.GetIni / SetIni).
CREATE TABLE INI (Grp TEXT COLLATE NOCASE, Var TEXT COLLATE NOCASE, Wert TEXT);
