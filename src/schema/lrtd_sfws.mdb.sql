CREATE TABLE lrtd_citiao_toupiao (推广文件夹 TEXT, 推广时间 DATETIME, 生成状态 BIT, 二维码名称 TEXT);
CREATE TABLE lrtd_citiao_bm (推广文件夹 TEXT, 推广时间 DATETIME, 生成状态 BIT, 二维码名称 TEXT);
CREATE TABLE lrtd_citiao_dc (推广文件夹 TEXT, 推广时间 DATETIME, 生成状态 BIT, 二维码名称 TEXT);
