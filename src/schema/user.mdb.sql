CREATE TABLE 分组数据库 (分组序号 INTEGER, 分组名称 TEXT, 功效 TEXT, 分组编号得到g TEXT);
