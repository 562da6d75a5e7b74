CREATE TABLE log (Message TEXT, Computer TEXT, Datehistory DATETIME);
