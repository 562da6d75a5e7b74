CREATE TABLE daylog (Note TEXT, Type TEXT, applydate DATETIME);
