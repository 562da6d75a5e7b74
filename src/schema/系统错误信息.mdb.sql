CREATE TABLE 系统错误信息 (系统错误 TEXT, 页面 TEXT, 日期 DATETIME);
