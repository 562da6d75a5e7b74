CREATE TABLE errorinfo (error TEXT, username TEXT, time DATETIME);
