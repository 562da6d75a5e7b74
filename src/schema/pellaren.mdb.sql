CREATE TABLE FirstReply (ID INTEGER, Title TEXT, Content TEXT, AtContent TEXT, AtPicturePath TEXT);
