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
