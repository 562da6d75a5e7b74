CREATE TABLE tb_wangzhan (客户序号 TEXT, 商品链接 TEXT);
