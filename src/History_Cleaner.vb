' Runs a period-closing clean-up on the SQL Server database. StartButton_Click asks for a backup
' and a confirmation, then runs Update_Stock, Update_Customer, Update_Supplier, Update_Accounting
' and Delete in that order, adding 10 to the PB progress bar per step. The first three copy detail
' tables into temp tables and reload their base tables from them. Update_Accounting archives
' unposted journal lines and marks them posted. It also rebuilds Akun_Awal_Closed with a
' recomputed balance for the MDI_Parent.Laba_Ditahan account and replaces Akun_Daftar with it.
' Delete then empties the transaction tables, and each helper opens SQL_Conn itself and closes it
' before returning.
Imports System.Data.SqlClient
Public Class History_Cleaner
    ''' <summary>
    ''' These fields pass values between the accounting steps. SELECT_SHU_Awal fills SHU_Awal,
    ''' Debet_SHU_Posted and Kredit_SHU_Posted fill Debet and Kredit, SUM_SHU combines them into
    ''' SHU, and UPDATE_SHU writes SHU_Awal + SHU. SHU_Awal and SHU are never reset, so a read that
    ''' fails or finds no row leaves the previous value in place (0 on a fresh form).
    ''' </summary>
    Dim SHU, SHU_Awal, Debet, Kredit As Double

    'Jurnal Section-------------------------------------------
    Sub UPDATE_JURNAL_Detail()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            ' This has to run after COPY_Detail, which copies only Posted=0 lines. Once they are
            ' flagged 1 here, they would no longer be archived into Jurnal_Closed.
            .CommandText = "UPDATE Jurnal_Detail Set Posted=1 WHERE Posted=0"
            Try
                CM.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub UPDATE_JURNAL_Head()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            ' Marks every unposted journal head as posted. A failure is swallowed, so the caller
            ' can't tell whether any rows changed.
            .CommandText = "UPDATE Jurnal_Head Set Posted=1 WHERE Posted=0"
            Try
                CM.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub COPY_Detail()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            ' Archives only the still-unposted lines, without their Posted flag. It must come
            ' before UPDATE_JURNAL_Head and UPDATE_JURNAL_Detail flip the flag.
            .CommandText = "Insert Into Jurnal_Closed (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit)" _
          & "SELECT No_Trx,Tanggal,Idx, KodeAkun,Debet, Kredit" _
          & " FROM Jurnal_Detail WHERE Posted=0"
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                ' This step and Copy_Akun_Awal report their errors. The rest swallow
                ' theirs.
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                Exit Sub
            End Try
        End With
    End Sub
    Sub DELETE_Akun_Awal_Closed()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            ' Empties the staging table so that COPY_NR and COPY_LR rebuild it from Akun_Awal
            ' alone, without rows left over from an earlier run.
            .CommandText = "DELETE  FROM Akun_Awal_Closed"
            Try
                CM.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub COPY_NR()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open

            ' Rows with LR=0 are carried over with their Saldo_Awal unchanged.
            .CommandText = "INSERT INTO Akun_Awal_Closed (CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM)" _
            & "SELECT CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM FROM Akun_Awal WHERE LR=0"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub COPY_LR()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            ' Rows with LR=1 are carried over with Saldo_Awal forced to 0. Together with COPY_NR,
            ' only LR values 0 and 1 are copied, so a row whose LR is NULL or any other value does
            ' not reach Akun_Awal_Closed.
            .CommandText = "INSERT INTO Akun_Awal_Closed (CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM)" _
            & "SELECT CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,0,CF,MT,NR,LR,PM FROM Akun_Awal WHERE LR=1"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception

            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub SELECT_SHU_Awal()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            ' Reads the account's current balance from Akun_Daftar, so this must happen before
            ' DELETE_Akun_Daftar empties it. If several rows match, the loop keeps the last one. A
            ' NULL Saldo_Awal throws when assigned to the Double, which leaves SHU_Awal unchanged.
            .CommandText = "SELECT (Saldo_Awal) FROM Akun_Daftar Where KodeAkun=@KodeAkun"
            Try
                Reader = .ExecuteReader
                While Reader.Read
                    SHU_Awal = Reader.GetValue(0)
                End While
            Catch ex As Exception
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub Debet_SHU_Posted()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            ' SUM over no matching rows still returns one row holding NULL. Assigning that DBNull
            ' to the Double throws, and the catch turns it into Debet = 0. Because
            ' Update_Accounting calls this after UPDATE_JURNAL_Detail, lines posted in the current
            ' run are included.
            .CommandText = "SELECT SUM(Debet) FROM Jurnal_Detail WHERE KodeAkun=@KodeAkun AND Posted=1"
            Try
                Reader = .ExecuteReader
                While Reader.Read
                    Debet = Reader.GetValue(0)
                End While
            Catch ex As Exception
                Debet = 0
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub Kredit_SHU_Posted()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            ' Same as Debet_SHU_Posted for the credit side: no matching rows ends up as Kredit = 0
            ' through the catch.
            .CommandText = "SELECT SUM(Kredit) FROM Jurnal_Detail WHERE KodeAkun=@KodeAkun AND Posted=1"
            Try
                Reader = .ExecuteReader
                While Reader.Read
                    Kredit = Reader.GetValue(0)
                End While
            Catch ex As Exception
                Kredit = 0
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Sub SUM_SHU()
        ' Refreshes Debet and Kredit first, since the formula below reads them. Callers don't need
        ' to invoke those two themselves.
        Debet_SHU_Posted()
        Kredit_SHU_Posted()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT SUM(Saldo_Awal) FROM RL_Awal"
            Try
                Reader = .ExecuteReader
                While Reader.Read
                    ' If RL_Awal has no rows, SUM is DBNull and counts as 0.
                    If Reader.IsDBNull(0) Then
                        SHU = 0 - Debet + Kredit
                    Else
                        ' Example: if RL_Awal sums to 500, with Debet 200 and Kredit 300, then SHU
                        ' = 500 - 200 + 300 = 600. If the query fails, SHU keeps its previous
                        ' value.
                        SHU = Reader.GetValue(0) - Debet + Kredit
                    End If
                End While
            Catch ex As Exception
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Sub UPDATE_SHU()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            ' With SHU_Awal 1000 and SHU 600, the account's Saldo_Awal becomes 1600. This only
            ' edits a row that COPY_NR or COPY_LR already inserted; if the account isn't there, no
            ' row is updated and no error is raised.
            .Parameters.AddWithValue("@SHU", SHU_Awal + SHU)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            .CommandText = "UPDATE Akun_Awal_Closed SET Saldo_Awal=@SHU Where KodeAkun=@KodeAkun"
            Try
                CM.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub DELETE_Akun_Daftar()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            ' From here until Copy_Akun_Awal succeeds, Akun_Daftar is empty. If that copy fails,
            ' the table stays empty.
            .CommandText = "DELETE FROM Akun_Daftar"
            Try
                CM.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub Copy_Akun_Awal()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            ' SELECT * maps columns by position, so Akun_Daftar's column order must match
            ' Akun_Awal_Closed's.
            .CommandText = "INSERT INTO Akun_Daftar SELECT*FROM Akun_Awal_Closed"
            Try
                CM.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub Update_Accounting()
        ' The order is required. Archive before flagging lines posted, rebuild Akun_Awal_Closed
        ' before UPDATE_SHU edits it, and read SHU_Awal before Akun_Daftar is cleared. Each step
        ' runs even if the one before failed, and PB advances by 80 in total.
        COPY_Detail()
        PB.Value = PB.Value + 10
        UPDATE_JURNAL_Head()
        PB.Value = PB.Value + 10
        UPDATE_JURNAL_Detail()
        PB.Value = PB.Value + 10
        DELETE_Akun_Awal_Closed()
        PB.Value = PB.Value + 10

        COPY_NR()
        PB.Value = PB.Value + 10

        COPY_LR()
        PB.Value = PB.Value + 10

        SELECT_SHU_Awal()
        ' SUM_SHU refreshes Debet and Kredit itself, so only SHU_Awal has to be read first.
        SUM_SHU()
        UPDATE_SHU()
        PB.Value = PB.Value + 10
        DELETE_Akun_Daftar()
        PB.Value = PB.Value + 10
        Copy_Akun_Awal()
        PB.Value = PB.Value + 10
    End Sub


    Sub Update_Stock()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            Try
                ' SELECT INTO creates its target and fails if the table already exists, so the
                ' copy left by the previous run is dropped first. The error raised when the table
                ' is absent is ignored.
                .CommandText = "DROP TABLE Stock_Awal_Temp"
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try

            PB.Value = PB.Value + 10
            Try
                ' If this copy fails, the method returns before the DELETE, so Stock_Awal is not
                ' emptied without replacement rows ready.
                .CommandText = "SELECT Kode,Lokasi,Stock INTO Stock_Awal_Temp FROM Lokasi_Stock"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
                SQL_Conn.Close()
                Exit Sub
            End Try

            Try
                ' From here each statement runs even if the one before failed. A failed DELETE
                ' followed by a successful INSERT adds the copied rows to the existing ones.
                .CommandText = "DELETE FROM Stock_Awal"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                ' Inserts by position, so Stock_Awal's first columns must be Kode, Lokasi and
                ' Stock in that order. Stock_Awal_Temp is left in place until the next run drops
                ' it.
                .CommandText = "INSERT INTO Stock_Awal SELECT*FROM Stock_Awal_Temp"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub Update_Customer()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            Try
                ' Follows the same drop, copy, delete, reinsert sequence as Update_Stock, reading
                ' from Customer_Detail and writing to Customer.
                .CommandText = "DROP TABLE Customer_Temp"
                .ExecuteNonQuery()
            Catch ex As Exception

            End Try

            PB.Value = PB.Value + 10
            Try
                ' Customer must accept these eight columns in exactly this order, because the
                ' later INSERT uses SELECT *.
                .CommandText = "SELECT Kode,Nama,Alamat,Region,Telepon,Saldo,Grosir,TipeHarga INTO Customer_Temp FROM Customer_Detail"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
                SQL_Conn.Close()
                Exit Sub
            End Try

            Try
                .CommandText = "DELETE FROM Customer"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                .CommandText = "INSERT INTO Customer SELECT*FROM Customer_Temp"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub Update_Supplier()
        Dim CM As New SqlCommand
        With CM
            .Connection = SQL_Conn.Open
            Try
                ' Follows the same drop, copy, delete, reinsert sequence as Update_Stock, reading
                ' from Supplier_Detail and writing to Supplier.
                .CommandText = "DROP TABLE Supplier_Temp"
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try

            PB.Value = PB.Value + 10
            Try
                .CommandText = "SELECT Kode,Nama,Alamat,Telepon,Saldo INTO Supplier_Temp FROM Supplier_Detail"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
                SQL_Conn.Close()
                Exit Sub
            End Try


            Try
                .CommandText = "DELETE FROM Supplier"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "INSERT INTO Supplier SELECT*FROM Supplier_Temp"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Sub Delete()
        Dim CM As New SqlCommand
        With CM
            ' Clears 23 tables on one open connection. Each DELETE has its own Try, so a failure
            ' is shown and the next table is still attempted. Every success adds 10 to PB, up to
            ' 230.
            .Connection = SQL_Conn.Open


            'History Penjualan
            Try
                .CommandText = "Delete FROM JualHead"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                .CommandText = "Delete FROM JualDetail"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                .CommandText = "Delete FROM BeliHead"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM BeliDetail"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                .CommandText = "Delete FROM AturStock"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM CardDetail"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                .CommandText = "Delete FROM History"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                .CommandText = "Delete FROM Hutang"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                ' Jurnal_Closed and Jurnal_Detail were just filled and read by Update_Accounting,
                ' so Delete has to stay after it in StartButton_Click.
                .CommandText = "Delete FROM Jurnal_Closed"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                .CommandText = "Delete FROM Jurnal_Detail"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                .CommandText = "Delete FROM Jurnal_Head"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                .CommandText = "Delete FROM Jurnal_PA"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM Jurnal_PI"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM LR_By_HPP"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM PecahStock"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM Piutang"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM PStockDetail"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM PStockHead"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM ReturBeli"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM ReturBeliHead"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM ReturJual"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM ReturJualHead"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                .CommandText = "Delete FROM Stock_Transfer"
                .ExecuteNonQuery()
                PB.Value = PB.Value + 10
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click

        MsgBox("Mohon Lakukan Backup Data Sebelum Melanjutkan", MsgBoxStyle.Information)

        ' PerformClick raises the backup button's Click handler synchronously, so the backup runs
        ' before the confirmation below appears.
        With DB_Backup_Restore
            .MdiParent = MDI_Parent
            .Show()
            .btnbackup.PerformClick()

        End With

        ' Only a Yes answer runs the clean-up. Any other answer leaves the database untouched and
        ' PB at its current value.
        Msg = MsgBox("Pastikan Anda Tidak Mematikan Komputer atau Menutup Aplikasi Sebelum Proses Selesai. Anda Yakin Akan Melanjutkan?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            ' Nothing converts to 0 here. When every step succeeds, the increments add up to 430
            ' (40+40+40+80+230). ProgressBar rejects a Value above Maximum, so PB.Maximum has to
            ' allow that total.
            PB.Value = Nothing
            Update_Stock()
            Update_Customer()
            Update_Supplier()
            Update_Accounting()
            Delete()
            ' Forced to Maximum so that OKButton_Click treats the run as finished, even when
            ' failed steps skipped their increments.
            PB.Value = PB.Maximum
            Me.Cursor = Cursors.Default
            MsgBox("Proses Selesai.", MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        ' Closing is allowed only at 0 (not started) or at Maximum (finished). Any value in
        ' between is treated as a run still in progress.
        If PB.Value = 0 Or PB.Value = PB.Maximum Then
            Me.Close()
        Else
            MsgBox("Mohon Tunggu Proses Selesai", MsgBoxStyle.Critical)
        End If

    End Sub
End Class
