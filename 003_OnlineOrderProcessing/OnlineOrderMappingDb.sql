-- The program's own mapping database (OnlineOrderMappingDb.mdb, a SQLite file read through ODBC):
-- each online order entered into the POS, against the POS's order id.
CREATE TABLE OrderInfo (OnlineOrderId TEXT, OnlineOrderNumber TEXT, PosOrderId INTEGER, RecievedOn TEXT, Status TEXT, SendType TEXT);
