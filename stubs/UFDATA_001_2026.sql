-- Sample data of the SQL Server stand-in: the working account set 001, year 2026. Its
-- 采购入库单 (24) item rows have lost their captions and widths, and 销售发票 (07) has an extra row.
CREATE TABLE Vouchers (cCardName TEXT, CardNumber TEXT, AppName TEXT, ItemTblName TEXT);
INSERT INTO Vouchers VALUES ('采购入库单', '24', '库存管理', 'RdRecords');
INSERT INTO Vouchers VALUES ('材料出库单', '11', '库存管理', 'RdRecords');
INSERT INTO Vouchers VALUES ('销售发票', '07', '销售管理', 'SaleBillVouchs');
INSERT INTO Vouchers VALUES ('报价单', '17', '销售管理', 'QuoteVouchs');
CREATE TABLE RdRecords (CardNum TEXT, iRowNo INTEGER, cFieldName TEXT, cCaption TEXT, iWidth INTEGER);
INSERT INTO RdRecords VALUES ('24', 1, 'cInvCode', '', 0);
INSERT INTO RdRecords VALUES ('24', 2, 'iQuantity', '', 0);
INSERT INTO RdRecords VALUES ('11', 1, 'cInvCode', '材料编码', 80);
INSERT INTO RdRecords VALUES ('11', 2, 'iQuantity', '数量', 60);
CREATE TABLE SaleBillVouchs (CardNum TEXT, iRowNo INTEGER, cFieldName TEXT, cCaption TEXT, iWidth INTEGER);
INSERT INTO SaleBillVouchs VALUES ('07', 1, 'cInvCode', '存货编码', 80);
INSERT INTO SaleBillVouchs VALUES ('07', 2, 'iMoney', '金额', 80);
INSERT INTO SaleBillVouchs VALUES ('07', 3, 'iMoney', '金额', 80);
CREATE TABLE QuoteVouchs (CardNum TEXT, iRowNo INTEGER, cFieldName TEXT, cCaption TEXT, iWidth INTEGER);
INSERT INTO QuoteVouchs VALUES ('17', 1, 'cInvCode', '存货编码', 80);
