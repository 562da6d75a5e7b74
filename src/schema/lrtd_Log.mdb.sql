CREATE TABLE sys_Error (Title TEXT, UserName TEXT, CreateDate DATETIME);
