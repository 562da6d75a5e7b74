CREATE TABLE errlogssss (errname TEXT, loginword TEXT, errtime DATETIME);
