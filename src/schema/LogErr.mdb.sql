-- Its tables are named only by hidden strings: the file is made empty.
PRAGMA user_version = 0;
