CREATE TABLE userlist (username TEXT, Password TEXT, Passwordp TEXT, LastLoginpw TEXT, Qqnum TEXT, Phonenum TEXT, CmCode TEXT, diqu1 INTEGER, diqu2 INTEGER);
