-- Stands in for the host program's WT database schema (PMSWT1.accdb: invoice-number pools), with sample rows. Load: sqlite3 PMSWT1.accdb < PMSWT1.sql
-- A free number has invdate NULL and usingstatus 0; a window claims it with usingstatus 2 and its windowid.
BEGIN;
CREATE TABLE invlist (invno TEXT COLLATE NOCASE, SeriesName TEXT COLLATE NOCASE DEFAULT '', csno LONG, invdate DATETIME, usingstatus LONG DEFAULT 0, windowid TEXT COLLATE NOCASE);
CREATE TABLE invnoList (invno TEXT COLLATE NOCASE, SeriesName TEXT COLLATE NOCASE DEFAULT '', csno LONG, invdate DATETIME, usingstatus LONG DEFAULT 0, windowid TEXT COLLATE NOCASE);
CREATE TABLE moneyInvnoList (invno TEXT COLLATE NOCASE, SeriesName TEXT COLLATE NOCASE DEFAULT '', csno LONG, invdate DATETIME, usingstatus LONG DEFAULT 0, windowid TEXT COLLATE NOCASE);
CREATE TABLE orderininvnoList (invno TEXT COLLATE NOCASE, SeriesName TEXT COLLATE NOCASE DEFAULT '', csno LONG, invdate DATETIME, usingstatus LONG DEFAULT 0, windowid TEXT COLLATE NOCASE);
-- Sale series S continues after S3 in the main database; orders after sno 2.
INSERT INTO invlist (invno,SeriesName,csno,invdate,usingstatus) VALUES ('S3','S',3,'2026-12-15 00:00:00',1),('S4','S',4,NULL,0),('S5','S',5,NULL,0),('S6','S',6,NULL,0),('R1','R',1,NULL,0),('R2','R',2,NULL,0);
INSERT INTO invnoList (invno,SeriesName,csno,invdate,usingstatus) VALUES ('S3','S',3,'2026-12-15 00:00:00',1),('S4','S',4,NULL,0),('S5','S',5,NULL,0),('S6','S',6,NULL,0),('R1','R',1,NULL,0),('R2','R',2,NULL,0);
INSERT INTO moneyInvnoList (invno,SeriesName,csno) VALUES ('1','',1),('2','',2),('3','',3);
INSERT INTO orderininvnoList (invno,SeriesName,csno) VALUES ('3','',3),('4','',4),('5','',5);
COMMIT;
