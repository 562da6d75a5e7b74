CREATE TABLE config (注册邮箱 TEXT, 密码 TEXT, tjyuser TEXT, tjyauto TEXT);
