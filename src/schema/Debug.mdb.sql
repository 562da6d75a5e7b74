CREATE TABLE ExceptionLog (Message TEXT, Source TEXT, NowDateTime DATETIME);
