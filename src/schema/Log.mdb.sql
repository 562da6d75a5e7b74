CREATE TABLE rizhi (日志信息 TEXT, 日志发生函数 TEXT, 日志日期 DATETIME);
CREATE TABLE 用户操作日志 (操作内容 TEXT, 操作者 TEXT, 操作时间 DATETIME);
CREATE TABLE daylog (Note TEXT, Type TEXT, applydate DATETIME);
CREATE TABLE tb_loger (loger_msg TEXT, loger_js TEXT, loger_time DATETIME);
