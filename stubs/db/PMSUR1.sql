-- Stands in for the host program's UR database schema (PMSUR1.accdb: purchase-import column settings), with sample rows. Load: sqlite3 PMSUR1.accdb < PMSUR1.sql
-- Positions are 1-based file columns, 0 = not in the file. Date formats: 0 DDMMYYYY, 1 YYYYMMDD, 2 MMDDYYYY, 3 DD/MM/YYYY, 4 YYYY/MM/DD, 5 MM/DD/YYYY, 6 DMMYYYY, 7 DDMYYYY.
-- fileType: EXCELFILE, CSVFILE or OTHERFILE; prdNamePos may list up to three comma-separated columns; pcode is the supplier (party) in the main database.
BEGIN;
CREATE TABLE PurImportSetting (sno INTEGER PRIMARY KEY AUTOINCREMENT, sname TEXT COLLATE NOCASE, pcode LONG, pname TEXT COLLATE NOCASE, fileType TEXT COLLATE NOCASE, fileName TEXT COLLATE NOCASE,
 headPos LONG DEFAULT 0, invnoPos LONG DEFAULT 0, invDatePos LONG DEFAULT 0, invDateFormat LONG DEFAULT 0, barcodePos LONG DEFAULT 0, prdNamePos TEXT COLLATE NOCASE DEFAULT '',
 groupPos LONG DEFAULT 0, batchPos LONG DEFAULT 0, qtyPos LONG DEFAULT 0, freeQtyPos LONG DEFAULT 0, mrpPos LONG DEFAULT 0, saleRatePos LONG DEFAULT 0, purRatePos LONG DEFAULT 0,
 tradeRatePos LONG DEFAULT 0, instRatePos LONG DEFAULT 0, sizePos LONG DEFAULT 0, colorPos LONG DEFAULT 0, hsnPos LONG DEFAULT 0, taxPos LONG DEFAULT 0, sdisPos LONG DEFAULT 0,
 disPos LONG DEFAULT 0, disPerPos LONG DEFAULT 0, schemePos LONG DEFAULT 0, expDatePos LONG DEFAULT 0, expDateFormat LONG DEFAULT 0, excisePos LONG DEFAULT 0, freightPos LONG DEFAULT 0,
 cashDisPos LONG DEFAULT 0, footerPos LONG DEFAULT 0);
-- MEDISUP CSV: InvNo,InvDate,Barcode,Product,Batch,Expiry,Qty,Free,MRP,PurRate,SaleRate,GST%,HSN,Disc%
INSERT INTO PurImportSetting (sname,pcode,pname,fileType,fileName,headPos,invnoPos,invDatePos,invDateFormat,barcodePos,prdNamePos,batchPos,expDatePos,expDateFormat,qtyPos,freeQtyPos,mrpPos,purRatePos,saleRatePos,taxPos,hsnPos,disPerPos)
 VALUES ('MEDISUP CSV',201,'MEDISUP DISTRIBUTORS','CSVFILE','/tmp/pmsie/purimport/medisup.csv',1,1,2,3,3,'4',5,6,3,7,8,9,10,11,12,13,14);
-- HEALWELL XLS: Barcode,Product,Pack,Batch,Expiry(MMYYYY as DDMMYYYY),Qty,Free,MRP,Rate,GST%
INSERT INTO PurImportSetting (sname,pcode,pname,fileType,fileName,headPos,barcodePos,prdNamePos,batchPos,expDatePos,expDateFormat,qtyPos,freeQtyPos,mrpPos,purRatePos,taxPos)
 VALUES ('HEALWELL XLS',202,'HEALWELL PHARMA','EXCELFILE','/tmp/pmsie/purimport/healwell.xlsx',1,1,'2,3',4,5,0,6,7,8,9,10);
COMMIT;
