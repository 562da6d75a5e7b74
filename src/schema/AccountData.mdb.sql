CREATE TABLE userdata (userid INTEGER, username TEXT, nickname TEXT);
