-- Apotek database: the tables, work tables and views named by the SQL of the program, and the seed
-- rows a first start needs (one administrator, the company row, the linked accounts, a small chart of
-- accounts, the version row). Batches are separated by lines holding only GO.
-- Column order matters wherever the program inserts without a column list or reads by position
-- (SELECT * into grids, Reader.GetValue(n), DataRow(n)); the comments name those readers.
-- Document numbers and keys are computed by the program (MAX()+1), so no column is an IDENTITY.

-- ============================================================================================
-- Master data
-- ============================================================================================

-- Read by position: Barang_Deleted grid 0-13, CSP.vb row.Item(7) = Harga; Barang_Temp and the
-- Excel/CSV import copy it with SELECT *.
CREATE TABLE Barang (
    Kode nvarchar(50),
    Nama nvarchar(255),
    Jenis int,
    Satuan nvarchar(50),
    Satuan_G nvarchar(50),
    HPP money,
    Harga_G money,
    Harga money,
    Stock_A decimal(18,2),
    Disc decimal(18,2),
    Status bit,
    Stock_Minimum decimal(18,2),
    Consignor nvarchar(50),
    Stocked bit,
    BKP bit,
    Gambar nvarchar(255),
    Indikasi nvarchar(255),
    Harga_GS money
)
GO

-- Jenis.vb compares KodeJenis unquoted with My.Settings.Jasa.
CREATE TABLE Jenis (
    KodeJenis int,
    NamaJenis nvarchar(100)
)
GO

CREATE TABLE Lokasi (
    Kode nvarchar(50),
    Nama nvarchar(100)
)
GO

-- Exactly 8 columns: History_Cleaner does INSERT INTO Customer SELECT * FROM Customer_Temp.
CREATE TABLE Customer (
    Kode nvarchar(50),
    Nama nvarchar(100),
    Alamat nvarchar(255),
    Region nvarchar(100),
    Telepon nvarchar(50),
    SaldoAwal money,
    Grosir bit,
    TipeHarga nvarchar(50)
)
GO

-- Exactly 5 columns: History_Cleaner does INSERT INTO Supplier SELECT * FROM Supplier_Temp.
CREATE TABLE Supplier (
    Kode nvarchar(50),
    Nama nvarchar(100),
    Alamat nvarchar(255),
    Telepon nvarchar(50),
    SaldoAwal money
)
GO

-- Dokter.vb reads GetValue(1..3) = Nama, Alamat, Telepon.
CREATE TABLE Dokter (
    Kode nvarchar(50),
    Nama nvarchar(100),
    Alamat nvarchar(255),
    Telepon nvarchar(50)
)
GO

-- Salesman.vb: INSERT INTO Salesman VALUES(@Salesman,@Target).
CREATE TABLE Salesman (
    Salesman nvarchar(100),
    Target money
)
GO

-- CSP.vb: INSERT INTO CSP VALUES(@CSP,@Customer,@BKode,@NamaBrg,@Harga); grid 0-4.
CREATE TABLE CSP (
    CSP nvarchar(100),
    Customer nvarchar(50),
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Harga money
)
GO

-- Login.vb reads GetValue(0..3); Find_User grid hides column 2 (Password); Sales_User reads
-- GetValue(1) as the name.
CREATE TABLE Users (
    User_ID nvarchar(50),
    UserName nvarchar(100),
    Password nvarchar(100),
    Level nvarchar(50)
)
GO

-- One row per Level; MDI_Parent.AccessAndMenu.vb reads every right by name.
CREATE TABLE Hak_Akses (
    Level nvarchar(50),
    Editing bit,
    Barang bit,
    Jenis bit,
    Customer bit,
    Supplier bit,
    Salesman bit,
    Lokasi bit,
    Users bit,
    HakAkses bit,
    Perusahaan bit,
    PenjualanPOS bit,
    PenjualanFaktur bit,
    SalesOrder bit,
    Pembelian bit,
    PecahStock bit,
    Transfer bit,
    ReturJual bit,
    ReturBeli bit,
    Piutang bit,
    Hutang bit,
    Penggunaan bit,
    Penyesuaian bit,
    BKM bit,
    BKK bit,
    MUT bit,
    NonKas bit,
    JUM bit,
    LKPenjualan bit,
    LKKasHarian bit,
    LKas bit,
    LPenjualan bit,
    LPiutang bit,
    LHutang bit,
    LReturJual bit,
    LReturBeli bit,
    LPenyesuaian bit,
    LLRByHPP bit,
    LCustomer bit,
    LSupplier bit,
    LStock bit,
    LStockKonsinyasi bit,
    LStockKritis bit,
    LAKas bit,
    LAJUM bit,
    LABB bit,
    LAKeuangan bit,
    Pencarian bit,
    AccountList bit,
    SaldoAwal bit,
    AutoJurnal bit,
    TutupBuku bit,
    BatalTutupBuku bit,
    Setting bit,
    ServerSetting bit,
    Maintenance bit
)
GO

-- Company profile, read as SELECT (NamaPerusahaan),(NPWP),(Alamat),(Tlp),(Promo) FROM System.
CREATE TABLE System (
    NamaPerusahaan nvarchar(100),
    NPWP nvarchar(50),
    Alamat nvarchar(255),
    Tlp nvarchar(50),
    Promo nvarchar(255)
)
GO

CREATE TABLE Aktiva_Jenis (
    Kode_Jenis nvarchar(50),
    Nama_Jenis nvarchar(100)
)
GO

-- Fixed-asset register behind Aktiva_Daftar_Q (its entry form is not in the tree).
CREATE TABLE Aktiva_Daftar (
    Kode_Aktiva nvarchar(50),
    Kode_Jenis nvarchar(50),
    Nama_Aktiva nvarchar(255),
    Harga_Perolehan money,
    Tgl_Perolehan datetime,
    Umur_Ekonomis int,
    Penyusutan money,
    Akm_Penyusutan money
)
GO

-- Co-op members (Anggota, Anggota_List through Anggota_Daftar_Q).
CREATE TABLE Anggota (
    NoAnggota nvarchar(50),
    CID nvarchar(50),
    Nama nvarchar(100),
    Alamat nvarchar(255)
)
GO

-- Anggota_Simpanan_List grid: 3-5 amounts, 6 = Jurnal_ID.
CREATE TABLE Anggota_Simpanan (
    NoTrx nvarchar(50),
    TglTrx datetime,
    Customer nvarchar(50),
    SP money,
    SW money,
    SS money,
    Jurnal_ID nvarchar(50)
)
GO

-- ============================================================================================
-- Configuration and version
-- ============================================================================================

-- Read by position 0-18 (MDI_Parent.Version Read_Setting, Conected_Account); Hutang_PPN by name.
-- Conected_Account saves by DELETE and an INSERT without Hutang_PPN (it has no box for it), so
-- the column defaults to the seeded account.
CREATE TABLE Settings (
    Kas nvarchar(50),
    Persediaan nvarchar(50),
    Piutang nvarchar(50),
    Hutang nvarchar(50),
    Penjualan nvarchar(50),
    HPP nvarchar(50),
    By_Disc nvarchar(50),
    Pnd_Disc nvarchar(50),
    By_Retur nvarchar(50),
    Pnd_HPP nvarchar(50),
    By_HPP nvarchar(50),
    Pnd_Stok nvarchar(50),
    By_Stok nvarchar(50),
    Laba_Ditahan nvarchar(50),
    SP nvarchar(50),
    SW nvarchar(50),
    SS nvarchar(50),
    Penjualan_Jasa nvarchar(50),
    Penggunaan_Stock nvarchar(50),
    Hutang_PPN nvarchar(50) DEFAULT '2211011002'
)
GO

-- DB_Upgrade: INSERT INTO Ver VALUES (@Ver).
CREATE TABLE Ver (
    DB_Ver nvarchar(10)
)
GO

-- ============================================================================================
-- Chart of accounts and general ledger
-- ============================================================================================

CREATE TABLE Akun_Category (
    ID int,
    CategoryName nvarchar(100)
)
GO

CREATE TABLE Akun_Group (
    CID int,
    GID int,
    GroupName nvarchar(100)
)
GO

CREATE TABLE Akun_Header (
    CID int,
    GID int,
    HID int,
    Header_Name nvarchar(100)
)
GO

-- 12 columns; History_Cleaner does INSERT INTO Akun_Daftar SELECT * FROM Akun_Awal_Closed;
-- Find_Account grid reads column 3 = KodeAkun, 4 = NamaAkun. Normal_Post is Debet or Kredit.
CREATE TABLE Akun_Daftar (
    CID int,
    GID int,
    HID int,
    KodeAkun nvarchar(50),
    NamaAkun nvarchar(100),
    Normal_Post nvarchar(10),
    Saldo_Awal money,
    CF bit,
    MT bit,
    NR bit,
    LR bit,
    PM bit
)
GO

CREATE TABLE Akun_Awal_Closed (
    CID int,
    GID int,
    HID int,
    KodeAkun nvarchar(50),
    NamaAkun nvarchar(100),
    Normal_Post nvarchar(10),
    Saldo_Awal money,
    CF bit,
    MT bit,
    NR bit,
    LR bit,
    PM bit
)
GO

-- Rows are reserved with INSERT (No_Trx) and filled by UPDATE; Posted must start at 0 because
-- the posting queries test Posted=0. List_Transaksi grid: 0 No_Trx, 1 Tanggal, 4 Posted.
CREATE TABLE Jurnal_Head (
    No_Trx nvarchar(50) NOT NULL,
    Tanggal datetime,
    Jenis_Trx nvarchar(50),
    Nominal money,
    Posted bit DEFAULT 0
)
GO

-- Inserted with a column list that leaves Posted out, so Posted defaults to 0.
CREATE TABLE Jurnal_Detail (
    No_Trx nvarchar(50) NOT NULL,
    Tanggal datetime,
    Idx int,
    KodeAkun nvarchar(50),
    NamaAkun nvarchar(100),
    Debet money,
    Kredit money,
    Keterangan nvarchar(255),
    Posted bit DEFAULT 0
)
GO

CREATE TABLE Jurnal_Detail_Temp (
    No_Trx nvarchar(50) NOT NULL,
    Tanggal datetime,
    Idx int,
    KodeAkun nvarchar(50),
    NamaAkun nvarchar(100),
    Debet money,
    Kredit money,
    Keterangan nvarchar(255)
)
GO

CREATE TABLE Jurnal_Closed (
    No_Trx nvarchar(50) NOT NULL,
    Tanggal datetime,
    Idx int,
    KodeAkun nvarchar(50),
    Debet money,
    Kredit money
)
GO

-- Posted journal lines after the report period (Report.vb COPY_PA).
CREATE TABLE Jurnal_PA (
    No_Trx nvarchar(50) NOT NULL,
    Tanggal datetime,
    Idx int,
    KodeAkun nvarchar(50),
    Debet money,
    Kredit money
)
GO

-- Unposted journal lines inside the report period (Report.vb COPY_PI).
CREATE TABLE Jurnal_PI (
    No_Trx nvarchar(50) NOT NULL,
    Tanggal datetime,
    Idx int,
    KodeAkun nvarchar(50),
    Debet money,
    Kredit money
)
GO

-- ============================================================================================
-- Sales
-- ============================================================================================

-- Grid order (Sales_List*, through Jual_Head with the customer name inserted at 4); the
-- 11/12-value INSERTs in Sales_Faktur.Save / Sales_Faktur_ReadOnly cover the first columns only.
CREATE TABLE JualHead (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    JTempo datetime,
    Customer nvarchar(50),
    Total money,
    Discount money,
    Bayar money,
    Sisa money,
    Jurnal_ID nvarchar(50),
    SalesType nvarchar(50),
    Lunas bit,
    Sisa_Faktur money,
    Salesman nvarchar(100),
    Jenis nvarchar(50),
    Dokter nvarchar(50)
)
GO

CREATE TABLE JualDetail (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    Jenis int,
    KodeBrg nvarchar(50),
    HPP money,
    Harga money,
    Discount money,
    Qty decimal(18,2),
    SubHPP money,
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

-- Cart lines; grids read 0 NoFak, 1 Idx, 4 KodeBrg, 5 NamaBrg, 7 Harga, 8 Discount, 9 Qty.
-- Sales_Faktur and Sales_Order FORMAT_DGX hide a 17th column (index 16): ID.
CREATE TABLE JualDetailTemp (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    Jenis int,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    HPP money,
    Harga money,
    Discount money,
    Qty decimal(18,2),
    Satuan nvarchar(50),
    SubHPP money,
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50),
    ID int
)
GO

-- Jual_HeadOrder grid: 0 NoFaktur, 1 TglOrder, 2 TglKirim, 3 Customer, (4 name), 12 Terkirim,
-- 13 Salesman.
CREATE TABLE JualHeadOrder (
    NoFaktur nvarchar(50),
    TglOrder datetime,
    TglKirim datetime,
    Customer nvarchar(50),
    Total money,
    Discount money,
    Bayar money,
    Sisa money,
    Jurnal_ID nvarchar(50),
    SalesType nvarchar(50),
    Lunas bit,
    Terkirim bit,
    Salesman nvarchar(100)
)
GO

CREATE TABLE JualDetailOrder (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    Jenis int,
    KodeBrg nvarchar(50),
    HPP money,
    Harga money,
    Discount money,
    Qty decimal(18,2),
    SubHPP money,
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

-- Same shape as JualHead (Sales_List_Pending grid: 8 Jurnal_ID, 13 Jenis, 14 Dokter).
CREATE TABLE PendingHead (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    JTempo datetime,
    Customer nvarchar(50),
    Total money,
    Discount money,
    Bayar money,
    Sisa money,
    Jurnal_ID nvarchar(50),
    SalesType nvarchar(50),
    Lunas bit,
    Sisa_Faktur money,
    Salesman nvarchar(100),
    Jenis nvarchar(50),
    Dokter nvarchar(50)
)
GO

CREATE TABLE PendingDetail (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    Jenis int,
    KodeBrg nvarchar(50),
    HPP money,
    Harga money,
    Discount money,
    Qty decimal(18,2),
    SubHPP money,
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

-- Payment_Card.vb: INSERT INTO CardDetail Values (7 values).
CREATE TABLE CardDetail (
    NoFaktur nvarchar(50),
    JenisKartu nvarchar(50),
    Bank nvarchar(100),
    NomorKartu nvarchar(50),
    Nominal money,
    Tanggal datetime,
    User_ID nvarchar(50)
)
GO

-- Insert INTO History Values(11 values).
CREATE TABLE History (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    Jam nvarchar(20),
    Customer nvarchar(100),
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Harga money,
    Discount money,
    Qty decimal(18,2),
    UserID nvarchar(50)
)
GO

-- Receivable payments; Piutang_List grid 0-6; Salesman_Piutang copies it with SELECT *.
CREATE TABLE Piutang (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Customer nvarchar(50),
    Bayar money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50),
    ID_Penjualan nvarchar(50),
    Salesman nvarchar(100),
    Dokter nvarchar(50)
)
GO

-- Sales returns (entry form not in the tree); same shape as ReturBeli.
CREATE TABLE ReturJual (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Idx int,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Qty decimal(18,2),
    Harga money,
    SubHarga money,
    Keterangan nvarchar(255),
    Lokasi nvarchar(50)
)
GO

-- Sales_Return_List grid: 0 NoTrx, 1 Tanggal, 4 Nominal, 5 Metode, 6 Jurnal_ID, 7 sale number,
-- 8 Piutang number.
CREATE TABLE ReturJualHead (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Kode_Customer nvarchar(50),
    Nama_Customer nvarchar(100),
    Nominal money,
    Metode nvarchar(50),
    Jurnal_ID nvarchar(50),
    Jual_ID nvarchar(50),
    Piutang_ID nvarchar(50)
)
GO

-- ============================================================================================
-- Purchasing and payables
-- ============================================================================================

-- Beli_Head grid (supplier name inserted at 4): 11 Sisa_Faktur, 12 PPN, 13 Disc_Akhir.
CREATE TABLE BeliHead (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    JTempo datetime,
    Supplier nvarchar(50),
    Total money,
    Discount money,
    Bayar money,
    Sisa money,
    Jurnal_ID nvarchar(50),
    Lunas bit,
    Sisa_Faktur money,
    PPN nvarchar(50),
    Disc_Akhir numeric(18,2)
)
GO

CREATE TABLE BeliDetail (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    KodeBrg nvarchar(50),
    HPP money,
    Discount money,
    Qty decimal(18,2),
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

-- Purchase.Lines grid: 1 Idx, 2 TglFak, 3 KodeBrg, 4 NamaBrg, 5-7 amounts, 11 UserID, 12 Lokasi.
CREATE TABLE BeliDetailTemp (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    HPP money,
    Discount money,
    Qty decimal(18,2),
    Satuan nvarchar(50),
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

-- Payable payments; Purchase_Return.vb: INSERT INTO Hutang VALUES (7 values).
CREATE TABLE Hutang (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Supplier nvarchar(50),
    Bayar money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50),
    Beli_ID nvarchar(50)
)
GO

-- Purchase_Return grid: 0 NoTrx, 1 Tanggal, 2 Idx, 3 KodeBrg, 4 NamaBrg, 5 Qty, 6 HPP,
-- 7 SubHPP, 8 Keterangan, 9 Lokasi.
CREATE TABLE ReturBeli (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Idx int,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Qty decimal(18,2),
    HPP money,
    SubHPP money,
    Keterangan nvarchar(255),
    Lokasi nvarchar(50)
)
GO

-- Purchase_Return_List grid: 4 Nominal, 5 Metode, 6 Jurnal_ID, 7 Beli_ID, 8 Hutang_ID.
CREATE TABLE ReturBeliHead (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Kode_Supplier nvarchar(50),
    Nama_Supplier nvarchar(100),
    Nominal money,
    Metode nvarchar(50),
    Jurnal_ID nvarchar(50),
    Beli_ID nvarchar(50),
    Hutang_ID nvarchar(50)
)
GO

-- ============================================================================================
-- Stock movements and costing
-- ============================================================================================

-- Opening stock per item and location; exactly 3 columns (History_Cleaner copies
-- Stock_Awal_Temp into it with SELECT *).
CREATE TABLE Stock_Awal (
    Kode nvarchar(50),
    Lokasi nvarchar(50),
    Stock decimal(18,2)
)
GO

-- Stock adjustments; Stock_Atur grid 0-11. Selisih = Sekarang - Sebelum.
CREATE TABLE AturStock (
    NoTrx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Sebelum decimal(18,2),
    Sekarang decimal(18,2),
    Selisih decimal(18,2),
    HPP money,
    Subtotal money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

-- By_OP_List grid: 0 NoTrx, 1 Tanggal, 2 Jumlah, 3 Keterangan.
CREATE TABLE By_OP (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Jumlah money,
    Keterangan nvarchar(255)
)
GO

-- LR_By_HPP grid: 3 HPP_Lama, 4 HPP_Baru, 5 Selisih, 6 Qty, 7 Subtotal.
CREATE TABLE LR_By_HPP (
    NoTrx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    HPP_Lama money,
    HPP_Baru money,
    Selisih money,
    Qty decimal(18,2),
    Subtotal money,
    Jurnal_ID nvarchar(50)
)
GO

-- Unit splits: INSERT INTO PecahStock VALUES (5 values); the source item is stored with a
-- negative Jumlah, the target item with a positive one.
CREATE TABLE PecahStock (
    NoTrx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    Jumlah decimal(18,2),
    Lokasi nvarchar(50)
)
GO

-- Internal use of stock; Penggunaan_Stock_List grid: 0 NoTrx, 1 Tanggal, 2 Total, 3 Jurnal_ID.
CREATE TABLE PStockHead (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Total money,
    Jurnal_ID nvarchar(50)
)
GO

CREATE TABLE PStockDetail (
    NoTrx nvarchar(50),
    Idx int,
    Tanggal datetime,
    KodeBarang nvarchar(50),
    HPP money,
    Qty decimal(18,2),
    SubTotal money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

-- Penggunaan_Stock grid: 1 Idx, 2 Tanggal, 3 KodeBarang, 4 NamaBarang, 8 UserID, 9 Lokasi.
CREATE TABLE PStockDetailTemp (
    NoTrx nvarchar(50),
    Idx int,
    Tanggal datetime,
    KodeBarang nvarchar(50),
    NamaBarang nvarchar(255),
    HPP money,
    Qty decimal(18,2),
    SubTotal money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

-- Stock_Transfer.vb: INSERT INTO Stock_Transfer VALUES (8 values).
CREATE TABLE Stock_Transfer (
    No_Trx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Dari nvarchar(50),
    Ke nvarchar(50),
    Jumlah decimal(18,2),
    Idx int
)
GO

-- Stock_Transfer.vb: INSERT INTO Stock_Transfer_Head VALUES (5 values).
CREATE TABLE Stock_Transfer_Head (
    No_Trx nvarchar(50),
    Tanggal datetime,
    Dari nvarchar(50),
    Ke nvarchar(50),
    Username nvarchar(100)
)
GO

-- ============================================================================================
-- Work tables the program empties and refills (or drops and re-creates with SELECT INTO)
-- ============================================================================================

CREATE TABLE Barang_Temp (
    Kode nvarchar(50),
    Nama nvarchar(255),
    Jenis int,
    Satuan nvarchar(50),
    Satuan_G nvarchar(50),
    HPP money,
    Harga_G money,
    Harga money,
    Stock_A decimal(18,2),
    Disc decimal(18,2),
    Status bit,
    Stock_Minimum decimal(18,2),
    Consignor nvarchar(50),
    Stocked bit,
    BKP bit,
    Gambar nvarchar(255),
    Indikasi nvarchar(255),
    Harga_GS money
)
GO

CREATE TABLE Barang_Deleted (
    Kode nvarchar(50),
    Nama nvarchar(255),
    Jenis int,
    Satuan nvarchar(50),
    Satuan_G nvarchar(50),
    HPP money,
    Harga_G money,
    Harga money,
    Stock_A decimal(18,2),
    Disc decimal(18,2),
    Status bit,
    Stock_Minimum decimal(18,2),
    Consignor nvarchar(50),
    Stocked bit,
    BKP bit,
    Gambar nvarchar(255),
    Indikasi nvarchar(255),
    Harga_GS money
)
GO

-- INSERT INTO Barang_Duplicate SELECT Kode,Count(*) FROM Barang GROUP BY Kode ...
CREATE TABLE Barang_Duplicate (
    Kode nvarchar(50),
    Jumlah int
)
GO

CREATE TABLE Customer_Temp (
    Kode nvarchar(50),
    Nama nvarchar(100),
    Alamat nvarchar(255),
    Region nvarchar(100),
    Telepon nvarchar(50),
    Saldo money,
    Grosir bit,
    TipeHarga nvarchar(50)
)
GO

CREATE TABLE Supplier_Temp (
    Kode nvarchar(50),
    Nama nvarchar(100),
    Alamat nvarchar(255),
    Telepon nvarchar(50),
    Saldo money
)
GO

CREATE TABLE Stock_Awal_Temp (
    Kode nvarchar(50),
    Lokasi nvarchar(50),
    Stock decimal(18,2)
)
GO

CREATE TABLE Grafik_Bulanan (
    Bulan int,
    SubTotal money,
    SubHPP money,
    SubDiscount money,
    Persentase decimal(18,2)
)
GO

CREATE TABLE Grafik_Harian (
    Num int,
    SubTotal money,
    SubHPP money,
    SubDiscount money,
    Persentase decimal(18,2)
)
GO

CREATE TABLE JualDetail_Daily (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    Jenis int,
    KodeBrg nvarchar(50),
    HPP money,
    Harga money,
    Discount money,
    Qty decimal(18,2),
    SubHPP money,
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE JualDetail_Perodic (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    Jenis int,
    KodeBrg nvarchar(50),
    HPP money,
    Harga money,
    Discount money,
    Qty decimal(18,2),
    SubHPP money,
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE Stock_Daily_Table (
    Tanggal datetime,
    Kode nvarchar(50),
    Awal decimal(18,2),
    Jual decimal(18,2),
    Stock decimal(18,2)
)
GO

CREATE TABLE Lokasi_Stock_Daily_Table (
    Tanggal datetime,
    Lokasi nvarchar(50),
    Kode nvarchar(50),
    Awal decimal(18,2),
    Jual decimal(18,2),
    Stock decimal(18,2)
)
GO

CREATE TABLE JualHead_InPeriod (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Customer nvarchar(50),
    Total money,
    Bayar money,
    Discount money,
    Sisa money,
    Jurnal_ID nvarchar(50)
)
GO

CREATE TABLE JualHead_AfterPeriod (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Customer nvarchar(50),
    Total money,
    Bayar money,
    Discount money,
    Sisa money,
    Jurnal_ID nvarchar(50)
)
GO

CREATE TABLE Piutang_InPeriod (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Customer nvarchar(50),
    Bayar money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50)
)
GO

CREATE TABLE Piutang_AfterPeriod (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Customer nvarchar(50),
    Bayar money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50)
)
GO

CREATE TABLE BeliHead_InPeriod (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Supplier nvarchar(50),
    Total money,
    Bayar money,
    Discount money,
    Sisa money,
    Jurnal_ID nvarchar(50),
    PPN nvarchar(50),
    Disc_Akhir numeric(18,2)
)
GO

CREATE TABLE BeliHead_AfterPeriod (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Supplier nvarchar(50),
    Total money,
    Bayar money,
    Discount money,
    Sisa money,
    Jurnal_ID nvarchar(50),
    PPN nvarchar(50),
    Disc_Akhir numeric(18,2)
)
GO

CREATE TABLE Hutang_InPeriod (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Supplier nvarchar(50),
    Bayar money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50),
    Beli_ID nvarchar(50)
)
GO

CREATE TABLE Hutang_AfterPeriod (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Supplier nvarchar(50),
    Bayar money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50),
    Beli_ID nvarchar(50)
)
GO

-- Copy of JualHead (R_Sales_Salesman: DROP TABLE, then SELECT * INTO ... FROM JualHead).
CREATE TABLE Salesman_JualHead (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    JTempo datetime,
    Customer nvarchar(50),
    Total money,
    Discount money,
    Bayar money,
    Sisa money,
    Jurnal_ID nvarchar(50),
    SalesType nvarchar(50),
    Lunas bit,
    Sisa_Faktur money,
    Salesman nvarchar(100),
    Jenis nvarchar(50),
    Dokter nvarchar(50)
)
GO

-- Copy of Piutang (INSERT INTO Salesman_Piutang SELECT * FROM Piutang).
CREATE TABLE Salesman_Piutang (
    NoFaktur nvarchar(50),
    TglFaktur datetime,
    Customer nvarchar(50),
    Bayar money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50),
    ID_Penjualan nvarchar(50),
    Salesman nvarchar(100),
    Dokter nvarchar(50)
)
GO

-- Period snapshots (R_Stock_Periodic deletes, drops and re-creates them with SELECT INTO).
CREATE TABLE AturStock_InPeriod (
    NoTrx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Sebelum decimal(18,2),
    Sekarang decimal(18,2),
    Selisih decimal(18,2),
    HPP money,
    Subtotal money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE AturStock_AfterPeriod (
    NoTrx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Sebelum decimal(18,2),
    Sekarang decimal(18,2),
    Selisih decimal(18,2),
    HPP money,
    Subtotal money,
    Keterangan nvarchar(255),
    Jurnal_ID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE BeliDetail_InPeriod (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    KodeBrg nvarchar(50),
    HPP money,
    Discount money,
    Qty decimal(18,2),
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE BeliDetail_AfterPeriod (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    KodeBrg nvarchar(50),
    HPP money,
    Discount money,
    Qty decimal(18,2),
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE JualDetail_InPeriod (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    Jenis int,
    KodeBrg nvarchar(50),
    HPP money,
    Harga money,
    Discount money,
    Qty decimal(18,2),
    SubHPP money,
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE JualDetail_AfterPeriod (
    NoFak nvarchar(50),
    Idx int,
    TglFak datetime,
    Jenis int,
    KodeBrg nvarchar(50),
    HPP money,
    Harga money,
    Discount money,
    Qty decimal(18,2),
    SubHPP money,
    SubTotal money,
    SubDiscount money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE PecahStock_InPeriod (
    NoTrx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    Jumlah decimal(18,2),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE PecahStock_AfterPeriod (
    NoTrx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    Jumlah decimal(18,2),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE PStockDetail_InPeriod (
    NoTrx nvarchar(50),
    Idx int,
    Tanggal datetime,
    KodeBarang nvarchar(50),
    HPP money,
    Qty decimal(18,2),
    SubTotal money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE PStockDetail_AfterPeriod (
    NoTrx nvarchar(50),
    Idx int,
    Tanggal datetime,
    KodeBarang nvarchar(50),
    HPP money,
    Qty decimal(18,2),
    SubTotal money,
    UserID nvarchar(50),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE ReturBeli_InPeriod (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Idx int,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Qty decimal(18,2),
    HPP money,
    SubHPP money,
    Keterangan nvarchar(255),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE ReturBeli_AfterPeriod (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Idx int,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Qty decimal(18,2),
    HPP money,
    SubHPP money,
    Keterangan nvarchar(255),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE ReturJual_InPeriod (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Idx int,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Qty decimal(18,2),
    Harga money,
    SubHarga money,
    Keterangan nvarchar(255),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE ReturJual_AfterPeriod (
    NoTrx nvarchar(50),
    Tanggal datetime,
    Idx int,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Qty decimal(18,2),
    Harga money,
    SubHarga money,
    Keterangan nvarchar(255),
    Lokasi nvarchar(50)
)
GO

CREATE TABLE Stock_Transfer_InPeriod (
    No_Trx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Dari nvarchar(50),
    Ke nvarchar(50),
    Jumlah decimal(18,2)
)
GO

CREATE TABLE Stock_Transfer_AfterPeriod (
    No_Trx nvarchar(50),
    Tanggal datetime,
    KodeBrg nvarchar(50),
    NamaBrg nvarchar(255),
    Dari nvarchar(50),
    Ke nvarchar(50),
    Jumlah decimal(18,2)
)
GO

-- Copy of view Lokasi_Barang; Idx is its key (ALTER TABLE ... ADD PRIMARY KEY (Idx)).
CREATE TABLE Lokasi_Barang_Table (
    Idx bigint NOT NULL PRIMARY KEY,
    Kode nvarchar(50),
    Nama nvarchar(255),
    Jenis int,
    Satuan nvarchar(50),
    HPP money,
    Consignor nvarchar(50),
    Stocked bit,
    Lokasi nvarchar(50)
)
GO

-- Copies of views Lokasi_Stock_Periodic / _Unempty (SELECT * INTO).
CREATE TABLE Lokasi_Stock_Periodic_Table (
    Idx bigint,
    Kode nvarchar(50),
    Nama nvarchar(255),
    Jenis int,
    Satuan nvarchar(50),
    HPP money,
    Consignor nvarchar(50),
    Stocked bit,
    Lokasi nvarchar(50),
    Awal decimal(18,2),
    Beli decimal(18,2),
    Jual decimal(18,2),
    Retur_Beli decimal(18,2),
    Retur_Jual decimal(18,2),
    Penyesuaian decimal(18,2),
    Transfer_Masuk decimal(18,2),
    Transfer_Keluar decimal(18,2),
    Penggunaan decimal(18,2),
    Pecah decimal(18,2),
    Akhir decimal(18,2)
)
GO

CREATE TABLE Lokasi_Stock_Periodic_Unempty_Table (
    Idx bigint,
    Kode nvarchar(50),
    Nama nvarchar(255),
    Jenis int,
    Satuan nvarchar(50),
    HPP money,
    Consignor nvarchar(50),
    Stocked bit,
    Lokasi nvarchar(50),
    Awal decimal(18,2),
    Beli decimal(18,2),
    Jual decimal(18,2),
    Retur_Beli decimal(18,2),
    Retur_Jual decimal(18,2),
    Penyesuaian decimal(18,2),
    Transfer_Masuk decimal(18,2),
    Transfer_Keluar decimal(18,2),
    Penggunaan decimal(18,2),
    Pecah decimal(18,2),
    Akhir decimal(18,2)
)
GO

-- Copy of view Stock_Kritis (Stock_Kritis.vb drops it if present and re-creates it).
CREATE TABLE Stock_Kritis_Table (
    Kode nvarchar(50),
    Nama nvarchar(255),
    Satuan nvarchar(50),
    Stock decimal(18,2),
    Stock_Minimum decimal(18,2),
    HPP money,
    Consignor nvarchar(50),
    Jenis int
)
GO

-- ============================================================================================
-- Views
-- ============================================================================================

-- Stock of every item at every location: opening stock (Stock_Awal) plus purchases, customer
-- returns, adjustments, incoming transfers and unit splits, minus sales, returns to suppliers,
-- outgoing transfers and internal use.
CREATE VIEW Lokasi_Stock AS
SELECT b.Kode, b.Nama, b.Jenis, b.Satuan, b.HPP, l.Kode AS Lokasi,
       COALESCE(m.Stock, 0) AS Stock,
       b.Stocked, b.Consignor, b.Stock_Minimum
FROM Barang b
CROSS JOIN Lokasi l
LEFT JOIN (
    SELECT x.Kode, x.Lokasi, SUM(x.Qty) AS Stock
    FROM (
        SELECT Kode, Lokasi, Stock AS Qty FROM Stock_Awal
        UNION ALL SELECT KodeBrg, Lokasi, Qty FROM BeliDetail
        UNION ALL SELECT KodeBrg, Lokasi, 0 - Qty FROM JualDetail
        UNION ALL SELECT KodeBrg, Lokasi, 0 - Qty FROM ReturBeli
        UNION ALL SELECT KodeBrg, Lokasi, Qty FROM ReturJual
        UNION ALL SELECT KodeBrg, Lokasi, Selisih FROM AturStock
        UNION ALL SELECT KodeBrg, Dari, 0 - Jumlah FROM Stock_Transfer
        UNION ALL SELECT KodeBrg, Ke, Jumlah FROM Stock_Transfer
        UNION ALL SELECT KodeBarang, Lokasi, 0 - Qty FROM PStockDetail
        UNION ALL SELECT KodeBrg, Lokasi, Jumlah FROM PecahStock
    ) x
    GROUP BY x.Kode, x.Lokasi
) m ON m.Kode = b.Kode AND m.Lokasi = l.Kode
GO

-- Barang with its stock over all locations (Find_Barang addresses columns by name).
CREATE VIEW Barangs AS
SELECT b.Kode, b.Nama, b.Jenis, b.Satuan, b.Satuan_G, b.HPP, b.Harga_G, b.Harga, b.Stock_A,
       b.Disc, b.Status, b.Stock_Minimum, b.Consignor, b.Stocked, b.BKP, b.Gambar, b.Indikasi,
       b.Harga_GS, COALESCE(s.Stock, 0) AS Stock
FROM Barang b
LEFT JOIN (
    SELECT Kode, SUM(Stock) AS Stock FROM Lokasi_Stock GROUP BY Kode
) s ON s.Kode = b.Kode
GO

-- Stock_Kritis grid: 0 Kode, 1 Nama, 2 Satuan, 3-5 numbers, 6 text, 7 hidden; the program keeps
-- the rows with Stock < Stock_Minimum.
CREATE VIEW Stock_Kritis AS
SELECT Kode, Nama, Satuan, Stock, Stock_Minimum, HPP, Consignor, Jenis
FROM Barangs
WHERE Stocked = 1
GO

-- Item x location list with a unique Idx (the key of Lokasi_Barang_Table). ISNULL makes Idx a
-- NOT NULL column in SELECT * INTO Lokasi_Barang_Table, so ADD PRIMARY KEY (Idx) can follow.
CREATE VIEW Lokasi_Barang AS
SELECT ISNULL(ROW_NUMBER() OVER (ORDER BY b.Kode, l.Kode), 0) AS Idx,
       b.Kode, b.Nama, b.Jenis, b.Satuan, b.HPP, b.Consignor, b.Stocked, l.Kode AS Lokasi
FROM Barang b
CROSS JOIN Lokasi l
GO

-- Stock per item and location for the period R_Stock_Periodic has copied into the *_InPeriod
-- and *_AfterPeriod tables: Akhir = stock now minus movements after the period, Awal = Akhir
-- minus movements inside it.
CREATE VIEW Lokasi_Stock_Periodic AS
SELECT lb.Idx, lb.Kode, lb.Nama, lb.Jenis, lb.Satuan, lb.HPP, lb.Consignor, lb.Stocked, lb.Lokasi,
       COALESCE(ls.Stock, 0) - COALESCE(a.Net, 0) - COALESCE(i.Net, 0) AS Awal,
       COALESCE(i.Beli, 0) AS Beli,
       COALESCE(i.Jual, 0) AS Jual,
       COALESCE(i.Retur_Beli, 0) AS Retur_Beli,
       COALESCE(i.Retur_Jual, 0) AS Retur_Jual,
       COALESCE(i.Penyesuaian, 0) AS Penyesuaian,
       COALESCE(i.Transfer_Masuk, 0) AS Transfer_Masuk,
       COALESCE(i.Transfer_Keluar, 0) AS Transfer_Keluar,
       COALESCE(i.Penggunaan, 0) AS Penggunaan,
       COALESCE(i.Pecah, 0) AS Pecah,
       COALESCE(ls.Stock, 0) - COALESCE(a.Net, 0) AS Akhir
FROM Lokasi_Barang_Table lb
LEFT JOIN Lokasi_Stock ls ON ls.Kode = lb.Kode AND ls.Lokasi = lb.Lokasi
LEFT JOIN (
    SELECT x.Kode, x.Lokasi,
           SUM(CASE WHEN x.Tipe = 'B' THEN x.Qty ELSE 0 END) AS Beli,
           SUM(CASE WHEN x.Tipe = 'J' THEN 0 - x.Qty ELSE 0 END) AS Jual,
           SUM(CASE WHEN x.Tipe = 'RB' THEN 0 - x.Qty ELSE 0 END) AS Retur_Beli,
           SUM(CASE WHEN x.Tipe = 'RJ' THEN x.Qty ELSE 0 END) AS Retur_Jual,
           SUM(CASE WHEN x.Tipe = 'A' THEN x.Qty ELSE 0 END) AS Penyesuaian,
           SUM(CASE WHEN x.Tipe = 'TM' THEN x.Qty ELSE 0 END) AS Transfer_Masuk,
           SUM(CASE WHEN x.Tipe = 'TK' THEN 0 - x.Qty ELSE 0 END) AS Transfer_Keluar,
           SUM(CASE WHEN x.Tipe = 'U' THEN 0 - x.Qty ELSE 0 END) AS Penggunaan,
           SUM(CASE WHEN x.Tipe = 'P' THEN x.Qty ELSE 0 END) AS Pecah,
           SUM(x.Qty) AS Net
    FROM (
        SELECT KodeBrg AS Kode, Lokasi, 'B' AS Tipe, Qty FROM BeliDetail_InPeriod
        UNION ALL SELECT KodeBrg, Lokasi, 'J', 0 - Qty FROM JualDetail_InPeriod
        UNION ALL SELECT KodeBrg, Lokasi, 'RB', 0 - Qty FROM ReturBeli_InPeriod
        UNION ALL SELECT KodeBrg, Lokasi, 'RJ', Qty FROM ReturJual_InPeriod
        UNION ALL SELECT KodeBrg, Lokasi, 'A', Selisih FROM AturStock_InPeriod
        UNION ALL SELECT KodeBrg, Ke, 'TM', Jumlah FROM Stock_Transfer_InPeriod
        UNION ALL SELECT KodeBrg, Dari, 'TK', 0 - Jumlah FROM Stock_Transfer_InPeriod
        UNION ALL SELECT KodeBarang, Lokasi, 'U', 0 - Qty FROM PStockDetail_InPeriod
        UNION ALL SELECT KodeBrg, Lokasi, 'P', Jumlah FROM PecahStock_InPeriod
    ) x
    GROUP BY x.Kode, x.Lokasi
) i ON i.Kode = lb.Kode AND i.Lokasi = lb.Lokasi
LEFT JOIN (
    SELECT y.Kode, y.Lokasi, SUM(y.Qty) AS Net
    FROM (
        SELECT KodeBrg AS Kode, Lokasi, Qty FROM BeliDetail_AfterPeriod
        UNION ALL SELECT KodeBrg, Lokasi, 0 - Qty FROM JualDetail_AfterPeriod
        UNION ALL SELECT KodeBrg, Lokasi, 0 - Qty FROM ReturBeli_AfterPeriod
        UNION ALL SELECT KodeBrg, Lokasi, Qty FROM ReturJual_AfterPeriod
        UNION ALL SELECT KodeBrg, Lokasi, Selisih FROM AturStock_AfterPeriod
        UNION ALL SELECT KodeBrg, Ke, Jumlah FROM Stock_Transfer_AfterPeriod
        UNION ALL SELECT KodeBrg, Dari, 0 - Jumlah FROM Stock_Transfer_AfterPeriod
        UNION ALL SELECT KodeBarang, Lokasi, 0 - Qty FROM PStockDetail_AfterPeriod
        UNION ALL SELECT KodeBrg, Lokasi, Jumlah FROM PecahStock_AfterPeriod
    ) y
    GROUP BY y.Kode, y.Lokasi
) a ON a.Kode = lb.Kode AND a.Lokasi = lb.Lokasi
GO

CREATE VIEW Lokasi_Stock_Periodic_Unempty AS
SELECT Idx, Kode, Nama, Jenis, Satuan, HPP, Consignor, Stocked, Lokasi, Awal, Beli, Jual,
       Retur_Beli, Retur_Jual, Penyesuaian, Transfer_Masuk, Transfer_Keluar, Penggunaan, Pecah,
       Akhir
FROM Lokasi_Stock_Periodic
WHERE Awal <> 0 OR Beli <> 0 OR Jual <> 0 OR Retur_Beli <> 0 OR Retur_Jual <> 0
   OR Penyesuaian <> 0 OR Transfer_Masuk <> 0 OR Transfer_Keluar <> 0 OR Penggunaan <> 0
   OR Pecah <> 0 OR Akhir <> 0
GO

-- Stock of today per location: R_Daily_Sales first copies the JualDetail rows of today into
-- JualDetail_Daily; Awal is the stock before those sales.
CREATE VIEW Lokasi_Stock_Daily AS
SELECT ls.Lokasi, ls.Kode,
       ls.Stock + COALESCE(j.Jual, 0) AS Awal,
       COALESCE(j.Jual, 0) AS Jual,
       ls.Stock
FROM Lokasi_Stock ls
LEFT JOIN (
    SELECT KodeBrg, Lokasi, SUM(Qty) AS Jual FROM JualDetail_Daily GROUP BY KodeBrg, Lokasi
) j ON j.KodeBrg = ls.Kode AND j.Lokasi = ls.Lokasi
GO

CREATE VIEW Stock_Daily AS
SELECT Kode, SUM(Awal) AS Awal, SUM(Jual) AS Jual, SUM(Stock) AS Stock
FROM Lokasi_Stock_Daily
GROUP BY Kode
GO

-- Stock_Transfer grid: 0 No_Trx (hidden), 1 Idx, then the line.
CREATE VIEW Stock_Transfer_Q AS
SELECT t.No_Trx, t.Idx, t.Tanggal, t.KodeBrg, t.NamaBrg, t.Jumlah, b.Satuan, t.Dari, t.Ke
FROM Stock_Transfer t
LEFT JOIN Barang b ON b.Kode = t.KodeBrg
GO

-- Customer with receivable balance: Saldo = SaldoAwal + credit sales (JualHead.Sisa) - payments
-- (Piutang.Bayar). Customer_List formats 5-11 as amounts and hides 12; the program reads the
-- rest by name.
CREATE VIEW Customer_Detail AS
SELECT c.Kode, c.Nama, c.Alamat, c.Region, c.Telepon, c.SaldoAwal,
       COALESCE(j.Penjualan, 0) AS Penjualan,
       COALESCE(j.Tunai, 0) AS Tunai,
       COALESCE(j.Kredit, 0) AS Kredit,
       COALESCE(p.Pembayaran, 0) AS Pembayaran,
       COALESCE(r.Retur, 0) AS Retur,
       COALESCE(c.SaldoAwal, 0) + COALESCE(j.Kredit, 0) - COALESCE(p.Pembayaran, 0) AS Saldo,
       c.Grosir, c.TipeHarga
FROM Customer c
LEFT JOIN (
    SELECT Customer, SUM(Total) AS Penjualan, SUM(Bayar) AS Tunai, SUM(Sisa) AS Kredit
    FROM JualHead GROUP BY Customer
) j ON j.Customer = c.Kode
LEFT JOIN (
    SELECT Customer, SUM(Bayar) AS Pembayaran FROM Piutang GROUP BY Customer
) p ON p.Customer = c.Kode
LEFT JOIN (
    SELECT Kode_Customer, SUM(Nominal) AS Retur FROM ReturJualHead GROUP BY Kode_Customer
) r ON r.Kode_Customer = c.Kode
GO

-- Supplier with payable balance: Saldo = SaldoAwal + credit purchases (BeliHead.Sisa) - payments
-- (Hutang.Bayar, which also holds the returns settled against an invoice). Supplier_List formats
-- 4-10 as amounts; Find_Supplier shows column 10.
CREATE VIEW Supplier_Detail AS
SELECT s.Kode, s.Nama, s.Alamat, s.Telepon, s.SaldoAwal,
       COALESCE(b.Pembelian, 0) AS Pembelian,
       COALESCE(b.Tunai, 0) AS Tunai,
       COALESCE(b.Kredit, 0) AS Kredit,
       COALESCE(h.Pembayaran, 0) AS Pembayaran,
       COALESCE(r.Retur, 0) AS Retur,
       COALESCE(s.SaldoAwal, 0) + COALESCE(b.Kredit, 0) - COALESCE(h.Pembayaran, 0) AS Saldo
FROM Supplier s
LEFT JOIN (
    SELECT Supplier, SUM(Total) AS Pembelian, SUM(Bayar) AS Tunai, SUM(Sisa) AS Kredit
    FROM BeliHead GROUP BY Supplier
) b ON b.Supplier = s.Kode
LEFT JOIN (
    SELECT Supplier, SUM(Bayar) AS Pembayaran FROM Hutang GROUP BY Supplier
) h ON h.Supplier = s.Kode
LEFT JOIN (
    SELECT Kode_Supplier, SUM(Nominal) AS Retur FROM ReturBeliHead GROUP BY Kode_Supplier
) r ON r.Kode_Supplier = s.Kode
GO

-- Dokter with the sales written on prescriptions of the doctor.
CREATE VIEW Dokter_Detail AS
SELECT d.Kode, d.Nama, d.Alamat, d.Telepon,
       COALESCE(j.Jumlah, 0) AS Jumlah_Faktur,
       COALESCE(j.Penjualan, 0) AS Penjualan
FROM Dokter d
LEFT JOIN (
    SELECT Dokter, COUNT(*) AS Jumlah, SUM(Total) AS Penjualan FROM JualHead GROUP BY Dokter
) j ON j.Dokter = d.Kode
GO

-- JualHead with the customer name as column 4 (Nama, searched by Sales_List cboCari).
CREATE VIEW Jual_Head AS
SELECT h.NoFaktur, h.TglFaktur, h.JTempo, h.Customer, c.Nama, h.Total, h.Discount, h.Bayar,
       h.Sisa, h.Jurnal_ID, h.SalesType, h.Lunas, h.Sisa_Faktur, h.Salesman, h.Jenis, h.Dokter
FROM JualHead h
LEFT JOIN Customer c ON c.Kode = h.Customer
GO

CREATE VIEW Jual_HeadOrder AS
SELECT o.NoFaktur, o.TglOrder, o.TglKirim, o.Customer, c.Nama, o.Total, o.Discount, o.Bayar,
       o.Sisa, o.Jurnal_ID, o.SalesType, o.Lunas, o.Terkirim, o.Salesman
FROM JualHeadOrder o
LEFT JOIN Customer c ON c.Kode = o.Customer
GO

-- Sale lines with item name and unit; INS_MANY_History reads 0 NoFak, 1 Idx, 3 KodeBrg, 4 Nama,
-- 6 Harga, 7 Discount, 8 Qty.
CREATE VIEW Jual_Detail AS
SELECT d.NoFak, d.Idx, d.TglFak, d.KodeBrg, b.Nama, d.HPP, d.Harga, d.Discount, d.Qty,
       b.Satuan, d.SubHPP, d.SubTotal, d.SubDiscount, d.UserID, d.Lokasi, d.Jenis, b.BKP,
       h.TglFaktur, b.Consignor
FROM JualDetail d
LEFT JOIN Barang b ON b.Kode = d.KodeBrg
LEFT JOIN JualHead h ON h.NoFaktur = d.NoFak
GO

CREATE VIEW Jual_DetailOrder AS
SELECT d.NoFak, d.Idx, d.TglFak, d.KodeBrg, b.Nama, d.HPP, d.Harga, d.Discount, d.Qty,
       b.Satuan, d.SubHPP, d.SubTotal, d.SubDiscount, d.UserID, d.Lokasi, d.Jenis, b.BKP,
       o.TglOrder, b.Consignor
FROM JualDetailOrder d
LEFT JOIN Barang b ON b.Kode = d.KodeBrg
LEFT JOIN JualHeadOrder o ON o.NoFaktur = d.NoFak
GO

CREATE VIEW Pending_Detail AS
SELECT d.NoFak, d.Idx, d.TglFak, d.KodeBrg, b.Nama, d.HPP, d.Harga, d.Discount, d.Qty,
       b.Satuan, d.SubHPP, d.SubTotal, d.SubDiscount, d.UserID, d.Lokasi, d.Jenis, b.BKP
FROM PendingDetail d
LEFT JOIN Barang b ON b.Kode = d.KodeBrg
GO

-- Cart lines re-priced at the standard, wholesale (Grosir) and special wholesale (Grosir
-- Special) tiers (UPDATE JualDetailTemp ... FROM JualDetailTemp_Q* JOIN JualDetailTemp).
CREATE VIEW JualDetailTemp_Q AS
SELECT t.NoFak, t.Idx, t.KodeBrg, b.Harga, b.Harga * t.Qty AS SubTotal
FROM JualDetailTemp t
INNER JOIN Barang b ON b.Kode = t.KodeBrg
GO

CREATE VIEW JualDetailTemp_QG AS
SELECT t.NoFak, t.Idx, t.KodeBrg, b.Harga_G AS Harga, b.Harga_G * t.Qty AS SubTotal
FROM JualDetailTemp t
INNER JOIN Barang b ON b.Kode = t.KodeBrg
GO

CREATE VIEW JualDetailTemp_QGS AS
SELECT t.NoFak, t.Idx, t.KodeBrg, b.Harga_GS AS Harga, b.Harga_GS * t.Qty AS SubTotal
FROM JualDetailTemp t
INNER JOIN Barang b ON b.Kode = t.KodeBrg
GO

-- BeliHead with the supplier name as column 4 (Purchase_List grid 0-13).
CREATE VIEW Beli_Head AS
SELECT h.NoFaktur, h.TglFaktur, h.JTempo, h.Supplier, s.Nama, h.Total, h.Discount, h.Bayar,
       h.Sisa, h.Jurnal_ID, h.Lunas, h.Sisa_Faktur, h.PPN, h.Disc_Akhir
FROM BeliHead h
LEFT JOIN Supplier s ON s.Kode = h.Supplier
GO

CREATE VIEW Beli_Detail AS
SELECT d.NoFak, d.Idx, d.TglFak, d.KodeBrg, b.Nama, d.HPP, d.Discount, d.Qty, b.Satuan,
       d.SubTotal, d.SubDiscount, d.UserID, d.Lokasi
FROM BeliDetail d
LEFT JOIN Barang b ON b.Kode = d.KodeBrg
GO

CREATE VIEW PStock_Detail AS
SELECT d.NoTrx, d.Idx, d.Tanggal, d.KodeBarang, b.Nama, d.HPP, d.Qty, d.SubTotal, d.UserID,
       d.Lokasi
FROM PStockDetail d
LEFT JOIN Barang b ON b.Kode = d.KodeBarang
GO

-- Sold-line audit trail with totals and the name of the cashier (History_List addresses columns by
-- name).
CREATE VIEW History_Detail AS
SELECT h.NoFak, h.Idx, h.TglFak, h.Jam, h.Customer, h.KodeBrg, h.NamaBrg, h.Harga, h.Discount,
       h.Qty, h.Harga * h.Qty AS [Sub Total], h.Discount * h.Qty AS [Sub Discount],
       (h.Harga - h.Discount) * h.Qty AS [Grand Total], h.UserID, u.UserName
FROM History h
LEFT JOIN Users u ON u.User_ID = h.UserID
GO

-- Journal lines (Jurnal_Umum, Buku_Besar grids: 0 Tanggal, 1 type, 2 No_Trx hidden, 3 KodeAkun,
-- 4 NamaAkun, 5 Debet, 6 Kredit, 7 Keterangan).
CREATE VIEW QJurnal_Detail AS
SELECT d.Tanggal, h.Jenis_Trx, d.No_Trx, d.KodeAkun, d.NamaAkun, d.Debet, d.Kredit,
       d.Keterangan, d.Idx, d.Posted
FROM Jurnal_Detail d
LEFT JOIN Jurnal_Head h ON h.No_Trx = d.No_Trx
GO

-- The linked accounts of Settings with their names.
CREATE VIEW Conected_Account AS
SELECT x.Akun, x.KodeAkun, a.NamaAkun
FROM (
    SELECT 'Kas' AS Akun, Kas AS KodeAkun FROM Settings
    UNION ALL SELECT 'Persediaan', Persediaan FROM Settings
    UNION ALL SELECT 'Piutang', Piutang FROM Settings
    UNION ALL SELECT 'Hutang', Hutang FROM Settings
    UNION ALL SELECT 'Penjualan', Penjualan FROM Settings
    UNION ALL SELECT 'HPP', HPP FROM Settings
    UNION ALL SELECT 'By_Disc', By_Disc FROM Settings
    UNION ALL SELECT 'Pnd_Disc', Pnd_Disc FROM Settings
    UNION ALL SELECT 'By_Retur', By_Retur FROM Settings
    UNION ALL SELECT 'Pnd_HPP', Pnd_HPP FROM Settings
    UNION ALL SELECT 'By_HPP', By_HPP FROM Settings
    UNION ALL SELECT 'Pnd_Stok', Pnd_Stok FROM Settings
    UNION ALL SELECT 'By_Stok', By_Stok FROM Settings
    UNION ALL SELECT 'Laba_Ditahan', Laba_Ditahan FROM Settings
    UNION ALL SELECT 'SP', SP FROM Settings
    UNION ALL SELECT 'SW', SW FROM Settings
    UNION ALL SELECT 'SS', SS FROM Settings
    UNION ALL SELECT 'Penjualan_Jasa', Penjualan_Jasa FROM Settings
    UNION ALL SELECT 'Penggunaan_Stock', Penggunaan_Stock FROM Settings
    UNION ALL SELECT 'Hutang_PPN', Hutang_PPN FROM Settings
) x
LEFT JOIN Akun_Daftar a ON a.KodeAkun = x.KodeAkun
GO

-- Akun_Daftar with the closing balance of the posted journal as Saldo_Awal, in the normal
-- direction of the account; same 12 columns as Akun_Daftar (year-end close).
CREATE VIEW Akun_Awal AS
SELECT a.CID, a.GID, a.HID, a.KodeAkun, a.NamaAkun, a.Normal_Post,
       COALESCE(a.Saldo_Awal, 0) +
       CASE WHEN a.Normal_Post = 'Kredit'
            THEN COALESCE(j.Kredit, 0) - COALESCE(j.Debet, 0)
            ELSE COALESCE(j.Debet, 0) - COALESCE(j.Kredit, 0) END AS Saldo_Awal,
       a.CF, a.MT, a.NR, a.LR, a.PM
FROM Akun_Daftar a
LEFT JOIN (
    SELECT KodeAkun, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit
    FROM Jurnal_Detail WHERE Posted = 1 GROUP BY KodeAkun
) j ON j.KodeAkun = a.KodeAkun
GO

-- Profit and loss accounts with their posted balance, credit positive, so that
-- SUM(Saldo_Awal) is the result of the year.
CREATE VIEW RL_Awal AS
SELECT a.KodeAkun, a.NamaAkun, a.Normal_Post,
       CASE WHEN a.Normal_Post = 'Kredit' THEN COALESCE(a.Saldo_Awal, 0)
            ELSE 0 - COALESCE(a.Saldo_Awal, 0) END
       + COALESCE(j.Kredit, 0) - COALESCE(j.Debet, 0) AS Saldo_Awal
FROM Akun_Daftar a
LEFT JOIN (
    SELECT KodeAkun, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit
    FROM Jurnal_Detail WHERE Posted = 1 GROUP BY KodeAkun
) j ON j.KodeAkun = a.KodeAkun
WHERE a.LR = 1
GO

-- Balance-sheet report views (Report.vb refills Jurnal_PI with the unposted lines inside the
-- period and Jurnal_PA with those after it): Saldo is the balance at the end of the period,
-- Saldo_Awal the balance at its start, in the normal direction; assets (category 1) and
-- liabilities/equity (category 2) are the two halves of Neraca_Saldo.
CREATE VIEW Neraca_Saldo AS
SELECT a.CID, a.GID, a.HID, a.KodeAkun, a.NamaAkun, a.Normal_Post,
       COALESCE(a.Saldo_Awal, 0)
       + (CASE WHEN a.Normal_Post = 'Kredit' THEN -1 ELSE 1 END)
         * (COALESCE(t.Net, 0) - COALESCE(jpa.Net, 0) - COALESCE(jpi.Net, 0)) AS Saldo_Awal,
       COALESCE(a.Saldo_Awal, 0)
       + (CASE WHEN a.Normal_Post = 'Kredit' THEN -1 ELSE 1 END)
         * (COALESCE(t.Net, 0) - COALESCE(jpa.Net, 0)) AS Saldo
FROM Akun_Daftar a
LEFT JOIN (
    SELECT KodeAkun, SUM(COALESCE(Debet, 0) - COALESCE(Kredit, 0)) AS Net
    FROM Jurnal_Detail WHERE Posted = 0 GROUP BY KodeAkun
) t ON t.KodeAkun = a.KodeAkun
LEFT JOIN (
    SELECT KodeAkun, SUM(COALESCE(Debet, 0) - COALESCE(Kredit, 0)) AS Net
    FROM Jurnal_PI GROUP BY KodeAkun
) jpi ON jpi.KodeAkun = a.KodeAkun
LEFT JOIN (
    SELECT KodeAkun, SUM(COALESCE(Debet, 0) - COALESCE(Kredit, 0)) AS Net
    FROM Jurnal_PA GROUP BY KodeAkun
) jpa ON jpa.KodeAkun = a.KodeAkun
WHERE a.LR = 0
GO

CREATE VIEW rpt_Neraca_Aktiva AS
SELECT * FROM Neraca_Saldo WHERE CID = 1
GO

CREATE VIEW rpt_Neraca_Pasiva AS
SELECT * FROM Neraca_Saldo WHERE CID = 2
GO

-- Profit and loss accounts, credit positive, so that SUM(Saldo) is the result to the period end.
CREATE VIEW rpt_Neraca_LR AS
SELECT a.CID, a.GID, a.HID, a.KodeAkun, a.NamaAkun, a.Normal_Post,
       CASE WHEN a.Normal_Post = 'Kredit' THEN COALESCE(a.Saldo_Awal, 0)
            ELSE 0 - COALESCE(a.Saldo_Awal, 0) END
       - (COALESCE(t.Net, 0) - COALESCE(jpa.Net, 0) - COALESCE(jpi.Net, 0)) AS Saldo_Awal,
       CASE WHEN a.Normal_Post = 'Kredit' THEN COALESCE(a.Saldo_Awal, 0)
            ELSE 0 - COALESCE(a.Saldo_Awal, 0) END
       - (COALESCE(t.Net, 0) - COALESCE(jpa.Net, 0)) AS Saldo
FROM Akun_Daftar a
LEFT JOIN (
    SELECT KodeAkun, SUM(COALESCE(Debet, 0) - COALESCE(Kredit, 0)) AS Net
    FROM Jurnal_Detail WHERE Posted = 0 GROUP BY KodeAkun
) t ON t.KodeAkun = a.KodeAkun
LEFT JOIN (
    SELECT KodeAkun, SUM(COALESCE(Debet, 0) - COALESCE(Kredit, 0)) AS Net
    FROM Jurnal_PI GROUP BY KodeAkun
) jpi ON jpi.KodeAkun = a.KodeAkun
LEFT JOIN (
    SELECT KodeAkun, SUM(COALESCE(Debet, 0) - COALESCE(Kredit, 0)) AS Net
    FROM Jurnal_PA GROUP BY KodeAkun
) jpa ON jpa.KodeAkun = a.KodeAkun
WHERE a.LR = 1
GO

-- Fixed-asset register (Aktiva_List grid 0-9): book value = cost - accumulated depreciation.
CREATE VIEW Aktiva_Daftar_Q AS
SELECT d.Kode_Aktiva, d.Kode_Jenis, d.Nama_Aktiva, d.Harga_Perolehan, d.Tgl_Perolehan,
       d.Umur_Ekonomis, d.Penyusutan, d.Akm_Penyusutan,
       COALESCE(d.Harga_Perolehan, 0) - COALESCE(d.Akm_Penyusutan, 0) AS Nilai_Buku,
       j.Nama_Jenis
FROM Aktiva_Daftar d
LEFT JOIN Aktiva_Jenis j ON j.Kode_Jenis = d.Kode_Jenis
GO

-- Co-op members (the customers) with their savings totals (Anggota_List grid: 0 NoAnggota,
-- 1 CID, 2 Nama, 4-6 SP, SW, SS).
CREATE VIEW Anggota_Daftar_Q AS
SELECT a.NoAnggota, a.CID, a.Nama, a.Alamat,
       COALESCE(s.SP, 0) AS SP, COALESCE(s.SW, 0) AS SW, COALESCE(s.SS, 0) AS SS
FROM Anggota a
LEFT JOIN (
    SELECT Customer, SUM(SP) AS SP, SUM(SW) AS SW, SUM(SS) AS SS
    FROM Anggota_Simpanan GROUP BY Customer
) s ON s.Customer = a.NoAnggota
GO

-- ============================================================================================
-- Seed rows
-- ============================================================================================

-- Full rights come from the Hak_Akses row of the Level of the user.
INSERT INTO Users (User_ID, UserName, Password, Level) VALUES ('01', 'Admin', 'admin', 'Administrator')
GO

INSERT INTO Hak_Akses (Level, Editing, Barang, Jenis, Customer, Supplier, Salesman, Lokasi, Users,
    HakAkses, Perusahaan, PenjualanPOS, PenjualanFaktur, SalesOrder, Pembelian, PecahStock,
    Transfer, ReturJual, ReturBeli, Piutang, Hutang, Penggunaan, Penyesuaian, BKM, BKK, MUT,
    NonKas, JUM, LKPenjualan, LKKasHarian, LKas, LPenjualan, LPiutang, LHutang, LReturJual,
    LReturBeli, LPenyesuaian, LLRByHPP, LCustomer, LSupplier, LStock, LStockKonsinyasi,
    LStockKritis, LAKas, LAJUM, LABB, LAKeuangan, Pencarian, AccountList, SaldoAwal, AutoJurnal,
    TutupBuku, BatalTutupBuku, Setting, ServerSetting, Maintenance)
VALUES ('Administrator', 1, 1, 1, 1, 1, 1, 1, 1,
    1, 1, 1, 1, 1, 1, 1,
    1, 1, 1, 1, 1, 1, 1, 1, 1, 1,
    1, 1, 1, 1, 1, 1, 1, 1, 1,
    1, 1, 1, 1, 1, 1, 1,
    1, 1, 1, 1, 1, 1, 1, 1, 1,
    1, 1, 1, 1, 1)
GO

INSERT INTO System (NamaPerusahaan, NPWP, Alamat, Tlp, Promo)
VALUES ('Apotek Sehat', '-', 'Jl. Merdeka No. 1', '021-5550001', 'Semoga Lekas Sembuh')
GO

INSERT INTO Ver (DB_Ver) VALUES ('10')
GO

-- KodeJenis 1000 is the services category: the code hides 1000 from the category lists unless
-- Usaha_Jasa is on (Barang.vb, R_Stock.vb ...), so My.Settings.Jasa = 1000.
INSERT INTO Jenis (KodeJenis, NamaJenis) VALUES (1, 'Obat')
GO
INSERT INTO Jenis (KodeJenis, NamaJenis) VALUES (1000, 'Jasa')
GO

-- My.Settings.Location holds a Lokasi.Kode.
INSERT INTO Lokasi (Kode, Nama) VALUES ('Gudang', 'Gudang Utama')
GO

-- Code 000 is the walk-in customer, the default supplier and no doctor.
INSERT INTO Customer (Kode, Nama, Alamat, Region, Telepon, SaldoAwal, Grosir, TipeHarga)
VALUES ('000', 'Umum', '-', '-', '-', 0, 0, 'Harga')
GO
INSERT INTO Supplier (Kode, Nama, Alamat, Telepon, SaldoAwal) VALUES ('000', 'Umum', '-', '-', 0)
GO
INSERT INTO Dokter (Kode, Nama, Alamat, Telepon) VALUES ('000', '-', '-', '-')
GO

-- Chart of accounts: categories 1 Aktiva and 2 Passiva (balance sheet, NR=1), 3 Pendapatan and
-- 4 Biaya (profit and loss, LR=1). CF=1 marks cash accounts, MT=1 accounts usable in transfers.
-- Codes are as Account's tree and forms build them: category 1 character, group 2 (category
-- and a digit), header 6 (category, group and 101...), account 10 (header and 1001...).
INSERT INTO Akun_Category (ID, CategoryName) VALUES (1, 'Aktiva')
GO
INSERT INTO Akun_Category (ID, CategoryName) VALUES (2, 'Passiva')
GO
INSERT INTO Akun_Category (ID, CategoryName) VALUES (3, 'Pendapatan')
GO
INSERT INTO Akun_Category (ID, CategoryName) VALUES (4, 'Biaya')
GO

INSERT INTO Akun_Group (CID, GID, GroupName) VALUES (1, 11, 'Aktiva Lancar')
GO
INSERT INTO Akun_Group (CID, GID, GroupName) VALUES (2, 21, 'Kewajiban')
GO
INSERT INTO Akun_Group (CID, GID, GroupName) VALUES (2, 22, 'Modal')
GO
INSERT INTO Akun_Group (CID, GID, GroupName) VALUES (3, 31, 'Pendapatan Usaha')
GO
INSERT INTO Akun_Group (CID, GID, GroupName) VALUES (4, 41, 'Biaya Usaha')
GO

INSERT INTO Akun_Header (CID, GID, HID, Header_Name) VALUES (1, 11, 111101, 'Kas dan Bank')
GO
INSERT INTO Akun_Header (CID, GID, HID, Header_Name) VALUES (1, 11, 111102, 'Piutang')
GO
INSERT INTO Akun_Header (CID, GID, HID, Header_Name) VALUES (1, 11, 111103, 'Persediaan')
GO
INSERT INTO Akun_Header (CID, GID, HID, Header_Name) VALUES (2, 21, 221101, 'Hutang')
GO
INSERT INTO Akun_Header (CID, GID, HID, Header_Name) VALUES (2, 22, 222101, 'Modal')
GO
INSERT INTO Akun_Header (CID, GID, HID, Header_Name) VALUES (3, 31, 331101, 'Pendapatan')
GO
INSERT INTO Akun_Header (CID, GID, HID, Header_Name) VALUES (4, 41, 441101, 'Biaya')
GO

INSERT INTO Akun_Daftar VALUES (1, 11, 111101, '1111011001', 'Kas', 'Debet', 0, 1, 1, 1, 0, 0)
GO
INSERT INTO Akun_Daftar VALUES (1, 11, 111101, '1111011002', 'Bank', 'Debet', 0, 1, 1, 1, 0, 0)
GO
INSERT INTO Akun_Daftar VALUES (1, 11, 111102, '1111021001', 'Piutang Dagang', 'Debet', 0, 0, 0, 1, 0, 0)
GO
INSERT INTO Akun_Daftar VALUES (1, 11, 111103, '1111031001', 'Persediaan Barang', 'Debet', 0, 0, 0, 1, 0, 0)
GO
INSERT INTO Akun_Daftar VALUES (2, 21, 221101, '2211011001', 'Hutang Dagang', 'Kredit', 0, 0, 0, 1, 0, 0)
GO
INSERT INTO Akun_Daftar VALUES (2, 21, 221101, '2211011002', 'Hutang PPN', 'Kredit', 0, 0, 0, 1, 0, 0)
GO
INSERT INTO Akun_Daftar VALUES (2, 21, 221101, '2211011003', 'Simpanan Sukarela', 'Kredit', 0, 0, 0, 1, 0, 0)
GO
INSERT INTO Akun_Daftar VALUES (2, 22, 222101, '2221011001', 'Modal', 'Kredit', 0, 0, 0, 1, 0, 1)
GO
INSERT INTO Akun_Daftar VALUES (2, 22, 222101, '2221011002', 'Laba Ditahan', 'Kredit', 0, 0, 0, 1, 0, 1)
GO
INSERT INTO Akun_Daftar VALUES (2, 22, 222101, '2221011003', 'Simpanan Pokok', 'Kredit', 0, 0, 0, 1, 0, 1)
GO
INSERT INTO Akun_Daftar VALUES (2, 22, 222101, '2221011004', 'Simpanan Wajib', 'Kredit', 0, 0, 0, 1, 0, 1)
GO
INSERT INTO Akun_Daftar VALUES (3, 31, 331101, '3311011001', 'Penjualan', 'Kredit', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (3, 31, 331101, '3311011002', 'Pendapatan Jasa', 'Kredit', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (3, 31, 331101, '3311011003', 'Pendapatan Discount', 'Kredit', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (3, 31, 331101, '3311011004', 'Pendapatan Selisih HPP', 'Kredit', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (3, 31, 331101, '3311011005', 'Pendapatan Selisih Stock', 'Kredit', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (4, 41, 441101, '4411011001', 'Harga Pokok Penjualan', 'Debet', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (4, 41, 441101, '4411011002', 'Biaya Discount', 'Debet', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (4, 41, 441101, '4411011003', 'Biaya Retur', 'Debet', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (4, 41, 441101, '4411011004', 'Biaya Selisih HPP', 'Debet', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (4, 41, 441101, '4411011005', 'Biaya Selisih Stock', 'Debet', 0, 0, 0, 0, 1, 0)
GO
INSERT INTO Akun_Daftar VALUES (4, 41, 441101, '4411011006', 'Biaya Penggunaan Stock', 'Debet', 0, 0, 0, 0, 1, 0)
GO

-- The linked accounts, in the column order Read_Setting reads them.
INSERT INTO Settings (Kas, Persediaan, Piutang, Hutang, Penjualan, HPP, By_Disc, Pnd_Disc,
    By_Retur, Pnd_HPP, By_HPP, Pnd_Stok, By_Stok, Laba_Ditahan, SP, SW, SS, Penjualan_Jasa,
    Penggunaan_Stock, Hutang_PPN)
VALUES ('1111011001', '1111031001', '1111021001', '2211011001', '3311011001', '4411011001', '4411011002',
    '3311011003', '4411011003', '3311011004', '4411011004', '3311011005', '4411011005', '2221011002',
    '2221011003', '2221011004', '2211011003', '3311011002', '4411011006', '2211011002')
GO
