CREATE TABLE 错误日志 (错误原因 TEXT, 错误代码 TEXT, 测试 DATETIME);
