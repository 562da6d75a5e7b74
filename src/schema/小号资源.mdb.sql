CREATE TABLE 出错库 (出错内容 TEXT, 所在函数 TEXT, 时间 DATETIME);
