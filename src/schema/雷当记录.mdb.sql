CREATE TABLE 异常记录 (出错记录 TEXT, 类型 TEXT, 记录时间 DATETIME);
