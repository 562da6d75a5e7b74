CREATE TABLE yclist (szresult TEXT, sztition TEXT, fabutime DATETIME);
