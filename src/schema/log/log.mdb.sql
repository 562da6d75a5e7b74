CREATE TABLE log (wrongmessage TEXT, fromwhere TEXT, times DATETIME);
