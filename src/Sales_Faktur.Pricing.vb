' The form's pricing step finishes one sales-invoice line: it can write a changed price back to
' the price list, stores the line in the JualDetailTemp staging table, and resets the inputs for
' the next item. The same code also copies prices from the _Q, _QG and _QGS tables into staging,
' records History rows, and builds the Jurnal_Head and Jurnal_Detail postings. Harga_Entered
' starts the chain, and Disc_Entered and Disc_Entered_2 continue it. The journal methods all read
' the number that GET_NUM_JURNAL places in txtJurnal_ID, so that method must run before the
' inserts, updates and deletes. Each method gets its connection from SQL_Conn.Open() and shares
' state through form fields such as EditDG, Adding, Reader and the Status variables.
Imports System.Data.SqlClient
Partial Public Class Sales_Faktur
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Runs after a price is entered: it may offer to update the price list, then either completes
    ''' the line right away or hands control to the discount field.
    ''' </summary>
    Public Sub Harga_Entered()

        If My.Settings.Update_Harga = True Then
            Call Update_Harga()
        End If
        ' With chkDisc checked, both discount steps run at once and the user is never asked for a
        ' discount. CDec throws on non-numeric text. The format shows 15000 as "15,000" and 0 as
        ' "0".
        If chkDisc.CheckState = CheckState.Checked Then
            txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")
            Call Disc_Entered()
            Call Disc_Entered_2()
        Else
            ' Otherwise the rest of the chain waits until the user confirms the discount fields.
            txtDisc.Select()
        End If
    End Sub
    ''' <summary>
    ''' HITUNG applies the first discount. The second discount is then preset to zero, so pressing
    ''' on without typing applies none.
    ''' </summary>
    Public Sub Disc_Entered()
        Call HITUNG()
        txtDisc2.Text = 0
        txtDisc2.Select()
    End Sub
    ''' <summary>
    ''' HITUNG2 and CEK_TEMP run before the save branch, so the save uses the freshly computed
    ''' values and the Adding flag as it stands after CEK_TEMP.
    ''' </summary>
    Public Sub Disc_Entered_2()
        Call HITUNG2()
        Call CEK_TEMP()
        ' If the line did not come from the grid, Adding=True updates the staged row and
        ' Adding=False inserts a new one. EditDG=True always uses the edited-row update.
        If EditDG = False Then
            If Adding = True Then
                Call UPDATE_DETAIL_TEMP()
            ElseIf Adding = False Then
                Call INSERT_DETAIL_TEMP()
            End If
        Else
            Call UPDATE_DETAIL_TEMP_EDITED()
        End If
        ' The grid reload and the totals run only after the write, so they include this line. The
        ' goods and service subtotals are computed only when Usaha_Jasa is on.
        Call INS_DGX()
        Call SUM_DB()
        If My.Settings.Usaha_Jasa = True Then
            Call SUM_BRG()
            Call SUM_JASA()
        End If
        BayarToolStripMenuItem.Enabled = True
        lblBayar.Enabled = True
        ' Clearing EditDG sends the next entry down the non-edit path. It also unlocks the
        ' item-code box, which lets the next item be scanned.
        EditDG = False
        txtKodeBarang.Enabled = True
        Call CLEAR_TEXT()
        ' This runs after CLEAR_TEXT, so the discount box ends at "0" whatever CLEAR_TEXT left in
        ' it.
        txtDisc.Text = 0
    End Sub


    ''' <summary>
    ''' Copies Harga and SubTotal from JualDetailTemp_QGS onto the staged rows of the current
    ''' invoice, matching rows on NoFak plus Idx. Staged rows with no match keep their values.
    ''' </summary>
    Sub JualDetailTemp_QGS()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open()
            .CommandText = "UPDATE JualDetailTemp SET  JualDetailTemp.Harga = JualDetailTemp_QGS.Harga,JualDetailTemp.SubTotal=JualDetailTemp_QGS.SubTotal FROM JualDetailTemp_QGS join JualDetailTemp on JualDetailTemp.NoFak = JualDetailTemp_QGS.NoFak AND JualDetailTemp.Idx = JualDetailTemp_QGS.Idx WHERE JualDetailTemp_QGS.NoFak = @NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' Same copy as above, taking prices from JualDetailTemp_QG.
    ''' </summary>
    Sub JualDetailTemp_QG()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open()
            .CommandText = "UPDATE JualDetailTemp SET  JualDetailTemp.Harga = JualDetailTemp_QG.Harga,JualDetailTemp.SubTotal=JualDetailTemp_QG.SubTotal FROM JualDetailTemp_QG join JualDetailTemp on JualDetailTemp.NoFak = JualDetailTemp_QG.NoFak AND JualDetailTemp.Idx = JualDetailTemp_QG.Idx WHERE JualDetailTemp_QG.NoFak = @NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' Same copy as above, taking prices from JualDetailTemp_Q.
    ''' </summary>
    Sub JualDetailTemp_Q()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open()
            .CommandText = "UPDATE JualDetailTemp SET  JualDetailTemp.Harga = JualDetailTemp_Q.Harga,JualDetailTemp.SubTotal=JualDetailTemp_Q.SubTotal FROM JualDetailTemp_Q join JualDetailTemp on JualDetailTemp.NoFak = JualDetailTemp_Q.NoFak AND JualDetailTemp.Idx = JualDetailTemp_Q.Idx WHERE JualDetailTemp_Q.NoFak = @NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' Loads every Lokasi row into dsLokasi as MDT_Lokasi and exposes it through dtLokasi. On error
    ''' the message is shown and dtLokasi keeps whatever it held before.
    ''' </summary>
    Public Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlClient.SqlCommand
            cmdLokasi.Connection = SQL_Conn.Open()
            cmdLokasi.CommandType = CommandType.Text
            cmdLokasi.CommandText = "Select * From Lokasi"
            daLokasi = New SqlClient.SqlDataAdapter(cmdLokasi)
            ' Clearing first stops repeated calls from adding the same rows again.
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
    ''' Sets StatusLokasi True only when some Lokasi row has Kode equal to the combo text. Any query
    ''' exception counts as not found.
    ''' </summary>
    Public Sub CEK_Lokasi()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open()
            .CommandText = "Select * From Lokasi WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", cboLocation.Text)
            Try
                Reader = cmd.ExecuteReader
                If Reader.Read Then
                    StatusLokasi = True
                Else
                    StatusLokasi = False
                End If
            Catch ex As Exception
                StatusLokasi = False
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Asks to save the typed price to the price list only when the box is not empty, no grid row
    ''' is being edited, and the price differs from HargaLama.
    ''' </summary>
    Public Sub Update_Harga()
        If txtHarga.Text = "" Then Exit Sub
        If EditDG = False Then

            ' CDbl throws on non-numeric text, so this line assumes a numeric price.
            HargaBaru = CDbl(txtHarga.Text)
            ' For example, HargaLama 12000 and a typed 12500 bring up the prompt, while typing
            ' 12000 again skips it.
            If HargaLama <> HargaBaru Then
                Msg = MsgBox("Update Daftar Harga?", MsgBoxStyle.YesNo)
                If Msg = vbYes Then
                    Dim cmd As New SqlClient.SqlCommand
                    With cmd
                        .Connection = SQL_Conn.Open()
                        ' StatusHarga decides where the price goes. Standard writes Harga, Grosir
                        ' writes Harga_G, Grosir Special writes Harga_GS, and CSP writes the
                        ' customer-specific CSP row. Antar Cabang leaves without writing anything.
                        If StatusHarga = "Standard" Then
                            .CommandText = "UPDATE Barang SET Harga=@Harga WHERE Kode=@Kode"
                        ElseIf StatusHarga = "Grosir" Then
                            .CommandText = "UPDATE Barang SET Harga_G=@Harga WHERE Kode=@Kode"
                        ElseIf StatusHarga = "Grosir Special" Then
                            .CommandText = "UPDATE Barang SET Harga_GS=@Harga WHERE Kode=@Kode"
                        ElseIf StatusHarga = "CSP" Then
                            .CommandText = "UPDATE CSP SET Harga=@Harga WHERE KodeBrg=@Kode And Customer=@Customer"
                        ElseIf StatusHarga = "Antar Cabang" Then
                            Exit Sub
                        End If
                        ' All three parameters are added for every statement, but only the CSP
                        ' statement uses @Customer.
                        .Parameters.AddWithValue("@Harga", HargaBaru)
                        .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
                        .Parameters.AddWithValue("@Customer", txtKode_C.Text)
                        Try
                            .ExecuteNonQuery()
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End With
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the selected grid row to History and needs DGX.CurrentRow to be set. Grid columns 1,
    ''' 4, 5, 7, 8 and 9 supply Idx, item code, item name, price, discount and quantity.
    ''' </summary>
    Public Sub INS_ONE_History()
        Dim cmdH As New SqlClient.SqlCommand
        With cmdH
            .Connection = SQL_Conn.Open()
            ' There is no column list, so the values must match the order of History's columns.
            .CommandText = "Insert INTO History Values(@NoFak,@Idx,@TglFak,@Jam,@Customer,@KodeBrg,@NamaBrg,@Harga,@Discount,@Qty,@UserID)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            ' The time is taken when the row is written, not when the invoice was dated.
            .Parameters.AddWithValue("@Jam", FormatDateTime(Now, DateFormat.ShortTime))
            .Parameters.AddWithValue("@Customer", txtNama_C.Text)
            .Parameters.AddWithValue("@KodeBrg", DGX.Item(4, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@NamaBrg", DGX.Item(5, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(DGX.Item(7, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(DGX.Item(8, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(DGX.Item(9, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@UserID", lblUserID.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Writes one History row for each staged line of the invoice, in Idx order, using the same
    ''' column positions as INS_ONE_History.
    ''' </summary>
    Public Sub INS_MANY_History()
        Dim MyDs As DataSet = New DataSet
        Dim MyDt As DataTable = New DataTable
        Dim cmd As New SqlClient.SqlCommand
        Dim cmdH As New SqlClient.SqlCommand
        Dim MyDa As SqlClient.SqlDataAdapter
        Try
            With cmd
                .Connection = SQL_Conn.Open()
                .CommandType = CommandType.Text
                .CommandText = "Select * From JualDetailTemp Where NoFak=@NoFak Order By Idx"
                .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
                MyDa = New SqlClient.SqlDataAdapter(cmd)
                MyDs.Clear()
                MyDa.Fill(MyDs, "MDT_Temp")
                MyDt = MyDs.Tables("MDT_Temp")
                ' Each insert has its own Try, so a failed row is reported and the loop goes on.
                ' The outer Catch handles a failure to load the staged rows.
                For Each Row As DataRow In MyDt.Rows
                    ' Lets the form repaint while long invoices are being written.
                    Application.DoEvents()
                    With cmdH
                        .Connection = SQL_Conn.Open()
                        .CommandText = "Insert INTO History Values(@NoFak,@Idx,@TglFak,@Jam,@Customer,@KodeBrg,@NamaBrg,@Harga,@Discount,@Qty,@UserID)"
                        ' cmdH is reused for every row. Without clearing, the second row would add
                        ' @NoFak a second time and fail.
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@NoFak", Row(0))
                        .Parameters.AddWithValue("@Idx", Row(1))
                        .Parameters.AddWithValue("@TglFak", lblDate.Text)
                        .Parameters.AddWithValue("@Jam", FormatDateTime(Now, DateFormat.ShortTime))
                        .Parameters.AddWithValue("@Customer", txtNama_C.Text)
                        .Parameters.AddWithValue("@KodeBrg", Row(4))
                        .Parameters.AddWithValue("@NamaBrg", Row(5))
                        .Parameters.AddWithValue("@Harga", Convert.ToDecimal(Row(7)))
                        .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Row(8)))
                        .Parameters.AddWithValue("@Qty", Convert.ToDecimal(Row(9)))
                        .Parameters.AddWithValue("@UserID", lblUserID.Text)
                        Try
                            .ExecuteNonQuery()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    End With

                Next
            End With

        Catch ex As Exception
            MsgBox("Program Error" & vbCrLf & Err.Description)
        End Try
    End Sub
#Region "JURNAL"
    ''' <summary>
    ''' Builds the journal number as today's yyMMdd plus a counter. If no number matches today's
    ''' text, the counter is 1001.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        Dim myReader As String
        Dim myCMD As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE '%" & Format(Date.Today.Date, "yyMMdd") & "%'", SQL_Conn.Open)
        Dim ID As Object
        Dim Num As Integer
        ID = myCMD.ExecuteScalar()
        If ID Is DBNull.Value Then
            Num = 1001
        Else
            myReader = CStr(ID)
            ' The first six characters, the date prefix, are dropped, and the rest becomes the
            ' counter. For example, a maximum of prefix & "1007" gives 1007, which becomes 1008.
            Num = myReader.Remove(0, 6)
            Num = Num + 1
        End If
        myReader = Format(Date.Today.Date, "yyMMdd") & Num.ToString
        txtJurnal_ID.Text = myReader
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Reserves the number by inserting a head row that holds only No_Trx. UPDATE_HEAD_JURNAL fills
    ''' in the other columns later.
    ''' </summary>
    Public Sub INS_NUM_JURNAL() 'MEMBUAT NO TRANSAKSI UNTUK JURNAL
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open()
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With

    End Sub
    ''' <summary>
    ''' Completes the head row with the date, type "Auto" and Nominal = Total + TotalHPP. For
    ''' example, 100000 + 70000 gives 170000. If no row has this number, nothing changes.
    ''' </summary>
    Public Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open()
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Total + TotalHPP)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With

    End Sub
    Public Sub DELETE_HEAD_JURNAL() 'DELETE HEAD
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open()
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)

                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Sets Status_Jurnal to "Edit" when any detail row exists for the number, and to "New"
    ''' otherwise. If the query throws, Status_Jurnal keeps its previous value.
    ''' </summary>
    Public Sub CEK_DETAIL_JURNAL()
        cmdDetail = New SqlClient.SqlCommand
        With cmdDetail
            .Connection = SQL_Conn.Open()
            .CommandText = "Select (No_Trx) From Jurnal_Detail WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
        End With
        Try
            Reader = cmdDetail.ExecuteReader
            If Reader.Read Then
                Status_Jurnal = "Edit"
            Else : Status_Jurnal = "New"
            End If
        Catch ex As Exception
        End Try
        SQL_Conn.Close()
    End Sub
    Public Sub DELETE_DETAIL_JURNAL() 'DELETE DETAIL
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open()
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)

                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Public Sub INS_JURNAL_DETAIL_Kas()
        Dim cmdDetail As New SqlCommand
        With cmdDetail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            ' Parameters are bound when the command executes, so setting the text after adding
            ' them works.
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
            "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)

            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Public Sub INS_JURNAL_DETAIL_Piutang()
        Dim cmdDetail As New SqlCommand
        With cmdDetail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", My.Forms.MDI_Parent.Piutang)

            .Parameters.AddWithValue("@NamaAkun", "Piutang Dagang")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtSisa.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
            "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)

            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Public Sub INS_JURNAL_DETAIL_Discount()
        Dim cmdDetail As New SqlCommand
        With cmdDetail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 3)
            .Parameters.AddWithValue("@KodeAkun", My.Forms.MDI_Parent.Biaya_Disc)

            .Parameters.AddWithValue("@NamaAkun", "Biaya Discount Penjualan")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtTotalDisc.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
            "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Public Sub INS_JURNAL_DETAIL_Penjualan()
        Dim cmdDetail As New SqlCommand
        With cmdDetail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 4)
            .Parameters.AddWithValue("@KodeAkun", My.Forms.MDI_Parent.Pendapatan_Penjualan)
            .Parameters.AddWithValue("@NamaAkun", "Pendapatan Penjualan")
            .Parameters.AddWithValue("@Debet", 0)
            ' With Usaha_Jasa on, only the goods total in txtTotalBrg is credited here. Otherwise
            ' the whole invoice total is credited.
            If My.Settings.Usaha_Jasa = True Then
                .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtTotalBrg.Text))
            Else
                .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtTotal.Text))
            End If
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
            "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)

            End Try
            SQL_Conn.Close()
        End With
    End Sub
#End Region

End Class
