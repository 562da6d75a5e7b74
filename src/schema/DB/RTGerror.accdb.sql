CREATE TABLE userlist (BBS TEXT, tgid TEXT, month DATETIME);
