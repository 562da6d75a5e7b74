CREATE TABLE JOB_RW (ID INTEGER, CurentRw TEXT, CurentPage INTEGER, gress DOUBLE, marred DOUBLE, last DATETIME);
CREATE TABLE speseld (jobid INTEGER, farness DOUBLE);
CREATE TABLE reurl (reurl TEXT, grillage INTEGER, spurious INTEGER, jagged DOUBLE);
