-- Sample data of the SQL Server stand-in: the reference account set 999, year 2026, whose item
-- rows are as they should be. It has no QuoteVouchs table.
CREATE TABLE Vouchers (cCardName TEXT, CardNumber TEXT, AppName TEXT, ItemTblName TEXT);
INSERT INTO Vouchers VALUES ('采购入库单', '24', '库存管理', 'RdRecords');
INSERT INTO Vouchers VALUES ('材料出库单', '11', '库存管理', 'RdRecords');
INSERT INTO Vouchers VALUES ('销售发票', '07', '销售管理', 'SaleBillVouchs');
CREATE TABLE RdRecords (CardNum TEXT, iRowNo INTEGER, cFieldName TEXT, cCaption TEXT, iWidth INTEGER);
INSERT INTO RdRecords VALUES ('24', 1, 'cInvCode', '存货编码', 80);
INSERT INTO RdRecords VALUES ('24', 2, 'iQuantity', '数量', 60);
INSERT INTO RdRecords VALUES ('24', 3, 'iPrice', '单价', 60);
INSERT INTO RdRecords VALUES ('11', 1, 'cInvCode', '材料编码', 70);
INSERT INTO RdRecords VALUES ('11', 2, 'iQuantity', '数量', 50);
CREATE TABLE SaleBillVouchs (CardNum TEXT, iRowNo INTEGER, cFieldName TEXT, cCaption TEXT, iWidth INTEGER);
INSERT INTO SaleBillVouchs VALUES ('07', 1, 'cInvCode', '存货编码', 80);
INSERT INTO SaleBillVouchs VALUES ('07', 2, 'iMoney', '金额', 80);
