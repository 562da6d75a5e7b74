CREATE TABLE 任务总 (编号 INTEGER PRIMARY KEY, 任务总可投数 INTEGER, 任务总实投数 INTEGER, 任务总已投数 INTEGER, 任务总投入状态 TEXT, 任务总对象 TEXT);
CREATE TABLE txt词库 (项目编号 INTEGER, 是否投入 BIT);
CREATE TABLE web词库 (项目编号 INTEGER, 是否投入 BIT);
CREATE TABLE 顺序词库 (项目编号 INTEGER, 是否投入 BIT);
