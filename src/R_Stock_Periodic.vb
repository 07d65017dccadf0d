' Builds period stock reports from copies of the stock movement tables. A processing run drops and
' rebuilds snapshot tables from each movement table: one holds the rows dated inside the chosen
' range, the other the rows dated after it. The run also snapshots the location stock sources. The
' report buttons then load one of several Crystal Reports files, pass it the company details and
' the two dates, and apply a record selection formula built from the check boxes and combo boxes.
' Stock_Load keeps the report buttons disabled until btnProcess_Click has run DROP and then
' INSERT, and a change to either date disables them again. Commands, datasets, the connection
' helper SQL_Conn and the progress bar PB are shared by all the methods.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports VB = Microsoft.VisualBasic
Public Class R_Stock_Periodic
    Dim strSQLSumStock As String
    ''' <summary>
    ''' Runs the query text held in strSQLStock and loads the result into dsStock as table
    ''' "MDT_Stock", then points dtStock at it. strSQLStock is assigned outside this method, so it
    ''' must hold a query before the call.
    ''' </summary>
    Sub SELECT_Stock()
        Try
            cmdStock = New SqlClient.SqlCommand
            With cmdStock
                ' The connection is whatever SQL_Conn.Open returns. Both the success path and the
                ' Catch end with SQL_Conn.Close.
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLStock
            End With
            daStock = New SqlClient.SqlDataAdapter(cmdStock)
            ' Clear empties every table in dsStock first, because Fill appends rows; without it a
            ' second call would list each row twice.
            dsStock.Clear()
            daStock.Fill(dsStock, "MDT_Stock")
            SQL_Conn.Close()
            ' This runs only after a successful Fill, so when the query throws, dtStock keeps the
            ' table it pointed at before.
            dtStock = dsStock.Tables("MDT_Stock")
        Catch ex As Exception
            ' The message is joined straight onto the text with no separator, and the error is not
            ' passed on to the caller.
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the Jenis table into dsJenis as "MDT_Jenis" for the type combo box. The row whose
    ''' KodeJenis is 1000 is left out, so it can never be picked as a filter.
    ''' </summary>
    Sub SELECT_Jenis()
        Try
            cmdJenis = New SqlClient.SqlCommand
            With cmdJenis
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Jenis Where KodeJenis<>1000"
            End With
            daJenis = New SqlClient.SqlDataAdapter(cmdJenis)
            ' As in SELECT_Stock, clearing first keeps repeated loads from duplicating the combo
            ' box entries.
            dsJenis.Clear()
            daJenis.Fill(dsJenis, "MDT_Jenis")
            SQL_Conn.Close()
            dtJenis = dsJenis.Tables("MDT_Jenis")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads every row of Lokasi into dsLokasi as "MDT_Lokasi". Stock_Load uses the Kode column as
    ''' both the shown text and the value of cboLocation.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlClient.SqlCommand
            With cmdLokasi
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Lokasi"
            End With
            daLokasi = New SqlClient.SqlDataAdapter(cmdLokasi)
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Empties the same 18 snapshot tables that DROP removes, in the same order, but keeps the
    ''' tables and their columns, which COPY needs because it inserts into existing tables. One
    ''' SqlCommand is reused for every statement, and PB advances by 10 per table, 180 in all. The
    ''' first statement that throws jumps to the Catch, so the tables after it keep their rows.
    ''' </summary>
    Sub DELETE()
        ' Lets pending window messages run, such as repainting PB, before the form is held up by
        ' the series of statements.
        Application.DoEvents()

        Dim _Command As SqlClient.SqlCommand
        Try
            _Command = New SqlClient.SqlCommand
            With _Command
                ' The connection is taken again from SQL_Conn.Open before each statement.
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM Lokasi_Barang_Table "
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM AturStock_AfterPeriod "
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM BeliDetail_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM JualDetail_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM PecahStock_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM PStockDetail_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM ReturBeli_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM ReturJual_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            ' This step assigns no connection, so it runs on the one set in the step before.
            With _Command
                .CommandText = "DELETE FROM Stock_Transfer_AfterPeriod"  'Execute Query
                .ExecuteNonQuery()
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM AturStock_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM BeliDetail_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM JualDetail_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM PecahStock_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM PStockDetail_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM ReturBeli_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM ReturJual_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM Stock_Transfer_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM Lokasi_Stock_Periodic_Table"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM Lokasi_Stock_Periodic_Unempty_Table"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10
            ' Reached only when every delete succeeded.
            _Command = Nothing
        Catch myerror As Exception
            ' Shows the error with the critical icon and returns, with PB left at the last
            ' completed step.
            MsgBox(myerror.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the existing snapshot tables with INSERT ... SELECT instead of creating them, so it
    ''' expects them to exist and, for meaningful totals, to have been emptied by DELETE. Each
    ''' movement table is copied twice: once for rows between the two dates and once for rows after
    ''' the end date. Only the two location stock tables are dropped and rebuilt. PB advances by 10
    ''' for each copy step and for each rebuild, 190 in all.
    ''' </summary>
    Sub COPY()
        Application.DoEvents()

        Dim _Command As SqlClient.SqlCommand
        Try
            _Command = New SqlClient.SqlCommand
            With _Command
                .CommandType = CommandType.Text
                ' Both parameters are added once and stay on the reused command, so every later
                ' CommandText can refer to them. Statements that do not mention them still run
                ' with them attached. .Date cuts off the time of day, so both values are midnight
                ' on the picked days.
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' SELECT * relies on Lokasi_Barang_Table having the same number and order of
                ' columns as Lokasi_Barang. The other steps name their columns on both sides.
                .CommandText = "INSERT INTO Lokasi_Barang_Table " & _
                                   "SELECT * FROM Lokasi_Barang "
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' BETWEEN includes both ends. Worked example with Dari 1 March and Sampai 31
                ' March: a row dated 1 March 00:00 or 31 March 00:00 lands here, while a row dated
                ' 31 March 15:00 is later than @Sampai (midnight) and falls outside the range, if
                ' the column stores a time.
                .CommandText = "Insert Into AturStock_InPeriod(" & _
                                "NoTrx,Tanggal,KodeBrg,NamaBrg,Sebelum," & _
                                "Sekarang,Selisih,HPP,Subtotal,Keterangan,Jurnal_ID,Lokasi)" & _
                                "SELECT NoTrx,Tanggal,KodeBrg,NamaBrg,Sebelum," & _
                                       "Sekarang,Selisih,HPP,Subtotal,Keterangan,Jurnal_ID,Lokasi " & _
                                       "FROM AturStock " & _
                                       "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Rows later than @Sampai go here. With Sampai 31 March, a row dated 31 March
                ' 15:00 lands here rather than in the in-period table, and a row dated 28 February
                ' goes into neither table, because rows before @Dari are copied nowhere.
                .CommandText = "Insert Into AturStock_AfterPeriod(" & _
                                "NoTrx,Tanggal,KodeBrg,NamaBrg,Sebelum," & _
                                "Sekarang,Selisih,HPP,Subtotal,Keterangan,Jurnal_ID,Lokasi)" & _
                                "SELECT NoTrx,Tanggal,KodeBrg,NamaBrg,Sebelum," & _
                                       "Sekarang,Selisih,HPP,Subtotal,Keterangan,Jurnal_ID,Lokasi " & _
                                       "FROM AturStock " & _
                                       "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Purchase detail rows are dated by TglFak rather than Tanggal. The split between
                ' the two tables follows the same BETWEEN / greater-than rule.
                .CommandText = "Insert Into BeliDetail_InPeriod(" & _
                               "NoFak,Idx,TglFak,KodeBrg,HPP,Discount,Qty,SubTotal,SubDiscount,UserID,Lokasi)" & _
                               "SELECT NoFak,Idx,TglFak,KodeBrg,HPP,Discount,Qty,SubTotal,SubDiscount,UserID,Lokasi " & _
                                       "FROM BeliDetail " & _
                                       "WHERE TglFak BETWEEN @Dari AND @Sampai"

                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "Insert Into BeliDetail_AfterPeriod(" & _
                               "NoFak,Idx,TglFak,KodeBrg,HPP,Discount,Qty,SubTotal,SubDiscount,UserID,Lokasi)" & _
                               "SELECT NoFak,Idx,TglFak,KodeBrg,HPP,Discount,Qty,SubTotal,SubDiscount,UserID,Lokasi " & _
                                       "FROM BeliDetail " & _
                                       "WHERE TglFak > @Sampai"

                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Sales detail uses TglFak too, and the column list must match JualDetail_InPeriod
                ' in count and order, because INSERT pairs the columns by position.
                .CommandText = "Insert Into JualDetail_InPeriod(" & _
                               "NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi)" & _
                               "SELECT NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi " & _
                                       "FROM JualDetail " & _
                                       "WHERE TglFak BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "Insert Into JualDetail_AfterPeriod(" & _
                               "NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi)" & _
                               "SELECT NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi " & _
                                       "FROM JualDetail " & _
                                       "WHERE TglFak > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' PecahStock carries only five columns, and each one is named on both sides of the
                ' copy.
                .CommandText = "Insert Into PecahStock_InPeriod(" & _
                               "NoTrx,Tanggal,KodeBrg,Jumlah,Lokasi)" & _
                               "SELECT NoTrx,Tanggal,KodeBrg,Jumlah,Lokasi " & _
                               "FROM PecahStock " & _
                               "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "Insert Into PecahStock_AfterPeriod(" & _
                               "NoTrx,Tanggal,KodeBrg,Jumlah,Lokasi)" & _
                               "SELECT NoTrx,Tanggal,KodeBrg,Jumlah,Lokasi " & _
                               "FROM PecahStock " & _
                               "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' This table names its item column KodeBarang rather than KodeBrg. Both lists use
                ' that spelling, so the source and target agree.
                .CommandText = "Insert Into PStockDetail_InPeriod(" & _
                               "NoTrx,Idx,Tanggal,KodeBarang,HPP,Qty,SubTotal,UserID,Lokasi)" & _
                               "SELECT NoTrx,Idx,Tanggal,KodeBarang,HPP,Qty,SubTotal,UserID,Lokasi " & _
                               "FROM PStockDetail " & _
                               "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "Insert Into PStockDetail_AfterPeriod(" & _
                               "NoTrx,Idx,Tanggal,KodeBarang,HPP,Qty,SubTotal,UserID,Lokasi)" & _
                               "SELECT NoTrx,Idx,Tanggal,KodeBarang,HPP,Qty,SubTotal,UserID,Lokasi " & _
                               "FROM PStockDetail " & _
                               "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Purchase returns are split by Tanggal with the same inclusive start and end as
                ' the other in-period copies.
                .CommandText = "Insert Into ReturBeli_InPeriod(" & _
                               "NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,HPP,SubHPP,Keterangan,Lokasi)" & _
                               "SELECT NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,HPP,SubHPP,Keterangan,Lokasi " & _
                               "FROM ReturBeli " & _
                               "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "Insert Into ReturBeli_AfterPeriod(" & _
                               "NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,HPP,SubHPP,Keterangan,Lokasi)" & _
                               "SELECT NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,HPP,SubHPP,Keterangan,Lokasi " & _
                               "FROM ReturBeli " & _
                               "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Sales returns carry Harga and SubHarga where purchase returns carry HPP and
                ' SubHPP.
                .CommandText = "Insert Into ReturJual_InPeriod(" & _
                               "NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,Harga,SubHarga,Keterangan,Lokasi)" & _
                               "SELECT NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,Harga,SubHarga,Keterangan,Lokasi " & _
                               "FROM ReturJual " & _
                               "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "Insert Into ReturJual_AfterPeriod(" & _
                               "NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,Harga,SubHarga,Keterangan,Lokasi)" & _
                               "SELECT NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,Harga,SubHarga,Keterangan,Lokasi " & _
                               "FROM ReturJual " & _
                               "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Dari and Ke here are columns of Stock_Transfer, not the parameters. Only the
                ' names that start with @ refer to the picked dates. This table has no Lokasi
                ' column.
                .CommandText = "Insert Into Stock_Transfer_InPeriod(" & _
                               "No_Trx,Tanggal,KodeBrg,NamaBrg,Dari,Ke,Jumlah)" & _
                               "SELECT No_Trx,Tanggal,KodeBrg,NamaBrg,Dari,Ke,Jumlah " & _
                               "FROM Stock_Transfer " & _
                               "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10


            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "Insert Into Stock_Transfer_AfterPeriod(" & _
                               "No_Trx,Tanggal,KodeBrg,NamaBrg,Dari,Ke,Jumlah)" & _
                               "SELECT No_Trx,Tanggal,KodeBrg,NamaBrg,Dari,Ke,Jumlah " & _
                               "FROM Stock_Transfer " & _
                               "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' This DROP has no existence check. If the table is missing, the statement throws,
                ' the Catch shows the message, and the two rebuild steps below do not run.
                .CommandText = "DROP TABLE Lokasi_Stock_Periodic_Table"
                .ExecuteNonQuery()  'Execute Query
            End With
            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "DROP TABLE Lokasi_Stock_Periodic_Unempty_Table"
                .ExecuteNonQuery()  'Execute Query
            End With

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' SELECT INTO creates its target and fails when that table already exists, which
                ' is why both drops come first. The new table takes its columns and data from
                ' Lokasi_Stock_Periodic as it reads at this moment, after the copies above have
                ' finished.
                .CommandText = "SELECT * INTO Lokasi_Stock_Periodic_Table FROM Lokasi_Stock_Periodic"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10


            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Same rebuild for the Unempty variant, which feeds the reports picked when
                ' chkEmpty is cleared.
                .CommandText = "SELECT * INTO Lokasi_Stock_Periodic_Unempty_Table FROM Lokasi_Stock_Periodic_Unempty"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10
            _Command = Nothing
        Catch myerror As Exception
            MsgBox(myerror.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the 18 snapshot tables that INSERT creates, in the same order as DELETE, and
    ''' advances PB by 10 per table, 180 in all. btnProcess_Click calls it just before INSERT
    ''' because SELECT INTO can only create tables that do not yet exist.
    ''' </summary>
    Sub DROP()
        Application.DoEvents()

        Dim _Command As SqlClient.SqlCommand
        ' A table that is not there yet is skipped. Any other error is caught and ignored, and the
        ' drops after the failing one are not attempted. A table left in place makes its SELECT INTO in
        ' INSERT fail, and the catch there then skips every later snapshot.
        Try
            _Command = New SqlClient.SqlCommand
            With _Command
                .Connection = SQL_Conn.Open
                ' OBJECT_ID returns NULL for a name with no table behind it, so on a database that
                ' has never been processed each guarded drop does nothing and the sequence goes
                ' on.
                .CommandText = "IF OBJECT_ID('Lokasi_Barang_Table') IS NOT NULL DROP TABLE Lokasi_Barang_Table "
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('AturStock_AfterPeriod') IS NOT NULL DROP TABLE AturStock_AfterPeriod "
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('BeliDetail_AfterPeriod') IS NOT NULL DROP TABLE BeliDetail_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('JualDetail_AfterPeriod') IS NOT NULL DROP TABLE JualDetail_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('PecahStock_AfterPeriod') IS NOT NULL DROP TABLE PecahStock_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('PStockDetail_AfterPeriod') IS NOT NULL DROP TABLE PStockDetail_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('ReturBeli_AfterPeriod') IS NOT NULL DROP TABLE ReturBeli_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('ReturJual_AfterPeriod') IS NOT NULL DROP TABLE ReturJual_AfterPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command

                ' No connection is assigned here, so this drop runs on the connection set for the
                ' statement before.
                .CommandText = "IF OBJECT_ID('Stock_Transfer_AfterPeriod') IS NOT NULL DROP TABLE Stock_Transfer_AfterPeriod"  'Execute Query
                .ExecuteNonQuery()
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('AturStock_InPeriod') IS NOT NULL DROP TABLE AturStock_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('BeliDetail_InPeriod') IS NOT NULL DROP TABLE BeliDetail_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('JualDetail_InPeriod') IS NOT NULL DROP TABLE JualDetail_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('PecahStock_InPeriod') IS NOT NULL DROP TABLE PecahStock_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('PStockDetail_InPeriod') IS NOT NULL DROP TABLE PStockDetail_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('ReturBeli_InPeriod') IS NOT NULL DROP TABLE ReturBeli_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('ReturJual_InPeriod') IS NOT NULL DROP TABLE ReturJual_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('Stock_Transfer_InPeriod') IS NOT NULL DROP TABLE Stock_Transfer_InPeriod"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('Lokasi_Stock_Periodic_Table') IS NOT NULL DROP TABLE Lokasi_Stock_Periodic_Table"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                .Connection = SQL_Conn.Open
                .CommandText = "IF OBJECT_ID('Lokasi_Stock_Periodic_Unempty_Table') IS NOT NULL DROP TABLE Lokasi_Stock_Periodic_Unempty_Table"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10
            _Command = Nothing
        Catch myerror As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates every snapshot table with SELECT ... INTO, so each table takes its column types
    ''' straight from its source. Like COPY, it splits each movement table into rows between the
    ''' dates and rows after the end date, then snapshots the two location stock sources. PB gains
    ''' 10 for each of the first 17 steps and 160 for each of the last two, 490 in all. After the
    ''' first error the Catch shows the message and the tables that follow are not created.
    ''' </summary>
    Sub INSERT()
        Application.DoEvents()

        Dim _Command As SqlClient.SqlCommand
        Try
            _Command = New SqlClient.SqlCommand
            With _Command
                .CommandType = CommandType.Text
                ' Parameters are attached once and reused by every SELECT INTO below. .Date makes
                ' both values midnight, so the range covers full days from @Dari up to 00:00 on
                ' @Sampai.
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' SELECT INTO copies columns and rows but no keys, so the next statement adds the
                ' primary key on Idx. Under SQL Server's primary key rule, that fails when Idx
                ' holds duplicates or NULLs, and the Catch then skips every later table.
                .CommandText = "SELECT * INTO Lokasi_Barang_Table " & _
                                   "FROM Lokasi_Barang "
                .ExecuteNonQuery()  'Execute Query

                .CommandText = "ALTER TABLE Lokasi_Barang_Table " & _
                                "ADD PRIMARY KEY (Idx)"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' When no row falls in the range, SELECT INTO still creates the table, just with
                ' zero rows, so the reports find the table either way.
                .CommandText = "SELECT NoTrx,Tanggal,KodeBrg,NamaBrg,Sebelum," & _
                                "Sekarang,Selisih,HPP,Subtotal,Keterangan,Jurnal_ID,Lokasi " & _
                                "INTO AturStock_InPeriod " & _
                                       "FROM AturStock " & _
                                       "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Rows strictly after midnight of @Sampai. With Sampai 31 March, a row dated 31
                ' March 00:00 stays in the in-period table and one dated 1 April goes here. Rows
                ' before @Dari land in neither table.
                .CommandText = "SELECT NoTrx,Tanggal,KodeBrg,NamaBrg,Sebelum," & _
                                "Sekarang,Selisih,HPP,Subtotal,Keterangan,Jurnal_ID,Lokasi " & _
                                "INTO AturStock_AfterPeriod " & _
                                       "FROM AturStock " & _
                                       "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Purchase detail is split on TglFak and keeps Idx, so lines of the same invoice
                ' stay distinguishable in the snapshot.
                .CommandText = "SELECT NoFak,Idx,TglFak,KodeBrg,HPP,Discount,Qty,SubTotal,SubDiscount,UserID,Lokasi " & _
                                "INTO BeliDetail_InPeriod " & _
                                       "FROM BeliDetail " & _
                                       "WHERE TglFak BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "SELECT NoFak,Idx,TglFak,KodeBrg,HPP,Discount,Qty,SubTotal,SubDiscount,UserID,Lokasi " & _
                                "INTO BeliDetail_AfterPeriod " & _
                                       "FROM BeliDetail " & _
                                       "WHERE TglFak > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' The column list is wrapped over two string pieces. The trailing comma after
                ' SubDiscount and the space before INTO keep the joined SQL valid.
                .CommandText = "SELECT NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount," & _
                                "UserID,Lokasi INTO JualDetail_InPeriod " & _
                                       "FROM JualDetail " & _
                                       "WHERE TglFak BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "SELECT NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount," & _
                                "UserID,Lokasi INTO JualDetail_AfterPeriod " & _
                                       "FROM JualDetail " & _
                                       "WHERE TglFak > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' The item split snapshot keeps only the number, date, item, quantity and location
                ' columns.
                .CommandText = "SELECT NoTrx,Tanggal,KodeBrg,Jumlah,Lokasi " & _
                               "INTO PecahStock_InPeriod " & _
                               "FROM PecahStock " & _
                               "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "SELECT NoTrx,Tanggal,KodeBrg,Jumlah,Lokasi " & _
                               "INTO PecahStock_AfterPeriod " & _
                               "FROM PecahStock " & _
                               "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' The item column here is KodeBarang. Anything that reads this snapshot must use
                ' that name, not KodeBrg.
                .CommandText = "SELECT NoTrx,Idx,Tanggal,KodeBarang,HPP,Qty,SubTotal,UserID,Lokasi " & _
                               "INTO PStockDetail_InPeriod " & _
                               "FROM PStockDetail " & _
                               "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "SELECT NoTrx,Idx,Tanggal,KodeBarang,HPP,Qty,SubTotal,UserID,Lokasi " & _
                               "INTO PStockDetail_AfterPeriod " & _
                               "FROM PStockDetail " & _
                               "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Purchase returns are filtered by Tanggal with the inclusive range.
                .CommandText = "SELECT NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,HPP,SubHPP,Keterangan,Lokasi " & _
                                "INTO ReturBeli_InPeriod " & _
                                "FROM ReturBeli " & _
                                "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "SELECT NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,HPP,SubHPP,Keterangan,Lokasi " & _
                                "INTO ReturBeli_AfterPeriod " & _
                                "FROM ReturBeli " & _
                                "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Sales returns are filtered the same way, and the snapshot keeps Harga and
                ' SubHarga.
                .CommandText = "SELECT NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,Harga,SubHarga,Keterangan,Lokasi " & _
                                "INTO ReturJual_InPeriod " & _
                                "FROM ReturJual " & _
                                "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "SELECT NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,Harga,SubHarga,Keterangan,Lokasi " & _
                                "INTO ReturJual_AfterPeriod " & _
                                "FROM ReturJual " & _
                                "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' Stock transfer rows keep the source and destination columns Dari and Ke, which
                ' are separate from the @Dari parameter.
                .CommandText = "SELECT No_Trx,Tanggal,KodeBrg,NamaBrg,Dari,Ke,Jumlah " & _
                               "INTO Stock_Transfer_InPeriod " & _
                               "FROM Stock_Transfer " & _
                               "WHERE Tanggal BETWEEN @Dari AND @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandText = "SELECT No_Trx,Tanggal,KodeBrg,NamaBrg,Dari,Ke,Jumlah " & _
                               "INTO Stock_Transfer_AfterPeriod " & _
                               "FROM Stock_Transfer " & _
                               "WHERE Tanggal > @Sampai"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 10

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                ' The wait is raised to 60 seconds from SqlCommand's default of 30 for this larger
                ' copy. Because the same command object is reused, the next step keeps the
                ' 60-second setting as well.
                .CommandTimeout = 60
                .CommandText = "SELECT * INTO Lokasi_Stock_Periodic_Table FROM Lokasi_Stock_Periodic"
                .ExecuteNonQuery()  'Execute Query
            End With
            ' This step moves PB by 160 instead of 10, giving it more weight in the progress
            ' shown.
            PB.Value = PB.Value + 160

            With _Command
                Application.DoEvents()
                .Connection = SQL_Conn.Open
                .CommandTimeout = 60
                ' Snapshot for the reports picked when chkEmpty is cleared.
                .CommandText = "SELECT * INTO Lokasi_Stock_Periodic_Unempty_Table FROM Lokasi_Stock_Periodic_Unempty"
                .ExecuteNonQuery()  'Execute Query
            End With
            PB.Value = PB.Value + 160

            ' Reached only when every step succeeded.
            _Command = Nothing
        Catch myerror As Exception
            MsgBox(myerror.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the company name, address and phone from the System table into the shared Naper,
    ''' Alamat and Telpon, which GET_PARAMETER passes to each report. The loop overwrites the values
    ''' on each row, so the last row wins, and with no rows the previous values stay. The Promo
    ''' column is selected but never read.
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        ' ExecuteReader sits outside the Try, so an error in the query itself reaches the caller
        ' instead of the "-" fallback below.
        Reader = cmdSystem.ExecuteReader
        Try : While Reader.Read
                Naper = Reader.GetValue(0) : Alamat = Reader.GetValue(1) : Telpon = Reader.GetValue(2)
            End While
        Catch myerror As Exception
            ' On a read error all three values fall back to "-" so the reports still get something
            ' to print. The Close after End Try runs again after this one.
            Naper = "-" : Alamat = "-" : Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Sets five parameters of the report currently in cryRpt, so it has to run after cryRpt.Load:
    ''' the definitions come from the loaded file. For each name it takes the current values, adds
    ''' one discrete value and applies them. Item throws when the file lacks a name, and nothing
    ''' here catches it, so every report loaded by the buttons must define Naper, Alamat, Telpon,
    ''' Dari and Sampai.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' The dates are passed at midnight, the same as the query parameters. Because a date
        ' change disables the report buttons, the printed range matches the range the snapshots
        ' were built for.
        crParameterDiscreteValue.Value = dtDari.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtSampai.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    ''' <summary>
    ''' Gives the Consignor_Code and Consignor_Name parameters one discrete value each without
    ''' assigning its Value, so the report receives a value object whose Value was never set.
    ''' </summary>
    Sub GET_Consignor()
        'Parameter
        'Konsinyor
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Consignor_Code")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Consignor_Name")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    ''' <summary>
    ''' Sizes and styles the form, fills the two combo boxes, loads the company details and sets the
    ''' default filters. The report buttons stay disabled until btnProcess_Click has built the
    ''' snapshot tables.
    ''' </summary>
    Private Sub Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the parent's client area below the ribbon. Example: a parent 1280 by 800 with a
        ' 150-high ribbon and a 22-high status strip gives 1260 wide and 800 - 150 - 22 - 40 = 588
        ' high.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)

        ' Style numbers 0 to 9 each pick a background colour to match the style manager. Any other
        ' number keeps the colour set in the designer.
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = 0 Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = 1 Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = 2 Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = 3 Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If

        ' Only the listed theme names change the background. An unlisted name leaves the designer
        ' image, while "None" removes it.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If

        ' The query must run before binding, because the DataSource line reads
        ' dsJenis.Tables("MDT_Jenis").
        SELECT_Jenis()
        With cboJenis
            .DataSource = dsJenis.Tables("MDT_Jenis")
            .DisplayMember = "NamaJenis"
            .ValueMember = "KodeJenis"
            ' Clearing the text leaves no type chosen, so the report buttons' check for empty text
            ' forces a choice when a single type is filtered.
            .Text = ""
        End With

        SELECT_Lokasi()
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            ' Preselects the location saved in settings.
            .Text = My.Settings.Location
        End With

        ' Default filter: one location, every type, and the Unempty reports.
        chkAllLocation.Checked = False
        chkAllJenis.Checked = True
        chkEmpty.Checked = False
        ' The company details are read once per load and reused by every report built afterwards.
        GET_System()

        btnStock.Enabled = False
        btnStock_Without_Location.Enabled = False
        btnKartuStock.Enabled = False

        ' On a single-location setup, the location stays fixed at the saved setting and cannot be
        ' switched to all locations.
        If Not My.Settings.MultiLocation Then
            cboLocation.Enabled = False
            chkAllLocation.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Loads one of four report files, passes the parameters, sets a record filter from the check
    ''' boxes and shows the report in the viewer CR.
    ''' </summary>
    Private Sub btnStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStock.Click
        Application.DoEvents() : Me.Cursor = Cursors.WaitCursor
        ' Closes any report loaded earlier before Load reuses the same document object.
        cryRpt.Close()

        ' chkEmpty checked picks the plain files and unchecked picks the Unempty files. chkCompact
        ' then picks the compact layout. Only the full layouts get printer settings: the second
        ' printer from settings, Letter paper and landscape.
        If chkEmpty.Checked = True Then
            If chkCompact.Checked = False Then
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Periodic.rpt")

                With cryRpt.PrintOptions
                    Try
                        .PrinterName = My.Settings.Printer_Name2
                        .PaperSize = PaperSize.PaperLetter
                        .PaperOrientation = PaperOrientation.Landscape
                    Catch ex As Exception
                        MsgBox("Oops!! Tampilan Laporan Tidak Pas. Silahkan Tentukan 2nd Printer Pada Tools-->Setting-->Peralatan Kasir", MsgBoxStyle.Information)
                    End Try
                End With
            Else
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Periodic_Compact.rpt")
            End If
        Else
            If chkCompact.Checked = False Then
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Periodic_Unempty.rpt")

                With cryRpt.PrintOptions
                    Try
                        .PrinterName = My.Settings.Printer_Name2
                        .PaperSize = PaperSize.PaperLetter
                        .PaperOrientation = PaperOrientation.Landscape
                    Catch ex As Exception
                        MsgBox("Oops!! Tampilan Laporan Tidak Pas. Silahkan Tentukan 2nd Printer Pada Tools-->Setting-->Peralatan Kasir", MsgBoxStyle.Information)
                    End Try
                End With
            Else
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Periodic_Compact_Unempty.rpt")
            End If
        End If

        ' Parameters are set right after Load and before any exit below, so even a cancelled run
        ' leaves them applied.
        GET_PARAMETER()

        ' All locations with one type filters on Jenis only. One location with all types filters
        ' on Lokasi only. One location with one type filters on both. When both boxes are checked,
        ' no formula is set and the report shows every row.
        If chkAllLocation.Checked = True And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                ' Jenis is compared as a number and written without quotes. For a selected value
                ' of 3 the formula reads {Lokasi_Stock.Jenis}=3.
                cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Jenis}=" & cboJenis.SelectedValue & ""
            End If
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = True Then
            ' Lokasi is a string and is quoted. For location A the formula reads
            ' {Lokasi_Stock.Lokasi}='A'.
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Lokasi}='" & cboLocation.SelectedValue & "'"
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                ' Example with location A and type 3: {Lokasi_Stock.Lokasi}='A' AND
                ' {Lokasi_Stock.Jenis}=3.
                cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Lokasi}='" & cboLocation.SelectedValue & "' AND {Lokasi_Stock.Jenis}=" & cboJenis.SelectedValue & ""
            End If
        End If

        ' DBLogon is called after the source is assigned and before the cursor is restored.
        CR.ReportSource = cryRpt
        DBLogon()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows the Stock_Atur form as a child of MDI_Parent. Its handler has no Handles clause, so it
    ''' runs only if wired up elsewhere.
    ''' </summary>
    Private Sub btnAtur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Stock_Atur.MdiParent = MDI_Parent
        Stock_Atur.Show()
    End Sub

    ''' <summary>
    ''' Prints whatever report the viewer CR currently holds. Like btnAtur_Click, it has no Handles
    ''' clause.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CR.PrintReport()
    End Sub
    ''' <summary>
    ''' Same flow as btnStock_Click but with the AllLocation report files, so only the type filter
    ''' applies. This handler does not switch to the wait cursor.
    ''' </summary>
    Private Sub btnStock_Without_Location_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStock_Without_Location.Click
        Application.DoEvents()
        cryRpt.Close()

        If chkEmpty.Checked = True Then
            If chkCompact.Checked = False Then
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Periodic_AllLocation.rpt")

                With cryRpt.PrintOptions
                    Try
                        .PrinterName = My.Settings.Printer_Name2
                        .PaperSize = PaperSize.PaperLetter
                        .PaperOrientation = PaperOrientation.Landscape
                    Catch ex As Exception
                        MsgBox("Oops!! Tampilan Laporan Tidak Pas. Silahkan Tentukan 2nd Printer Pada Tools-->Setting-->Peralatan Kasir", MsgBoxStyle.Information)
                    End Try
                End With
            Else
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Periodic_Compact_AllLocation.rpt")
            End If
        Else
            If chkCompact.Checked = False Then
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Periodic_Unempty_AllLocation.rpt")

                With cryRpt.PrintOptions
                    Try
                        .PrinterName = My.Settings.Printer_Name2
                        .PaperSize = PaperSize.PaperLetter
                        .PaperOrientation = PaperOrientation.Landscape
                    Catch ex As Exception
                        MsgBox("Oops!! Tampilan Laporan Tidak Pas. Silahkan Tentukan 2nd Printer Pada Tools-->Setting-->Peralatan Kasir", MsgBoxStyle.Information)
                    End Try
                End With
            Else
                cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Periodic_Compact_Unempty_AllLocation.rpt")
            End If
        End If

        GET_PARAMETER()

        ' Unlike btnStock_Click, the formula here depends only on chkAllJenis. When it is checked,
        ' no formula is set.
        If chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            Else
                cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Jenis}=" & cboJenis.SelectedValue & ""
            End If
        End If

        CR.ReportSource = cryRpt
        DBLogon()
    End Sub

    ''' <summary>
    ''' Rebuilds the snapshot tables for the current dates by running DROP and then INSERT, then
    ''' enables the report buttons. Because both methods catch their own errors, the buttons are
    ''' enabled even when a step stopped part way.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        ' Resets the progress bar. DROP adds 180 and INSERT adds 490 when every step succeeds.
        PB.Value = 0

        Cursor = Cursors.WaitCursor
        DROP()

        'Pilihan 1 - Menggunakan Insert
        INSERT()
        'End of Pilihan 1 - Menggunakan Insert

        Cursor = Cursors.Default
        ' The report buttons are enabled only here. Load and the two date handlers disable them.
        btnStock.Enabled = True
        btnStock_Without_Location.Enabled = True
        ' A single-location setup has no use for the all-locations report, so that button stays
        ' off.
        If Not My.Settings.MultiLocation Then
            btnStock_Without_Location.Enabled = False
        End If
        btnKartuStock.Enabled = True
    End Sub

    ''' <summary>
    ''' The snapshots were built for the old start date, so the reports stay off until the data is
    ''' processed again.
    ''' </summary>
    Private Sub dtDari_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtDari.ValueChanged
        btnStock.Enabled = False
        btnStock_Without_Location.Enabled = False
        btnKartuStock.Enabled = False
    End Sub

    ''' <summary>
    ''' Same rule for the end date.
    ''' </summary>
    Private Sub dtSampai_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtSampai.ValueChanged
        btnStock.Enabled = False
        btnStock_Without_Location.Enabled = False
        btnKartuStock.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows R_Stock_Kartu as a child of MDI_Parent. Focus brings it to the front when it is
    ''' already open.
    ''' </summary>
    Private Sub btnKartuStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKartuStock.Click
        With R_Stock_Kartu
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
