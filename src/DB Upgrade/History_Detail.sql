CREATE VIEW History_Detail AS
SELECT h.NoFak, h.Idx, h.TglFak, h.Jam, h.Customer, h.KodeBrg, h.NamaBrg, h.Harga, h.Discount,
       h.Qty, h.Harga * h.Qty AS [Sub Total], h.Discount * h.Qty AS [Sub Discount],
       (h.Harga - h.Discount) * h.Qty AS [Grand Total], h.UserID, u.UserName
FROM History h
LEFT JOIN Users u ON u.User_ID = h.UserID
