CREATE TABLE iItem (Itemname TEXT, webwdcode TEXT, webid INTEGER);
CREATE TABLE iWebSite (wSiteID INTEGER, wSiteident INTEGER);
CREATE TABLE iErrLog (ErrorType TEXT, ErrorPage TEXT, ErrorTime DATETIME);
