' Records stock adjustments (stock opname) for one item at one location. The user picks a location
' and an item, CEK_Barang or CEK_Barang2 loads its current stock and cost from Lokasi_Stock, the
' user types the counted quantity, and HITUNG turns the difference into a value. Saving a new
' entry first reserves an AturStock row and, when Auto_Journal is on, a Jurnal_Head row. Both are
' then filled by UPDATE statements, and two balancing Jurnal_Detail lines are written. The methods
' share the form-level number fields, the txtNoTrx and txtJurnal_ID boxes, and the common
' SQL_Conn, which each method opens and closes for itself.
Imports System.Data.sqlclient
Imports System.windows.forms

''' <summary>
''' Form state lives partly in the private fields below and partly in module-level members used here
''' without declaration (command, adapter and dataset objects, Reader, Msg, Posted, Editing,
''' strSQLAturStock).
''' </summary>
Public Class Stock_Atur

    ''' <summary>
    ''' HPP and Sebelum are set by CEK_Barang or CEK_Barang2. Sekarang is set when Enter is pressed
    ''' in txtSekarang. Selisih and Subtotal are set by HITUNG. DGX_to_TEXT sets all five from the
    ''' loaded row. UPDATE_AturStock and the journal methods save these fields, not the text boxes.
    ''' </summary>
    Private HPP As Double
    Private Sebelum As Double
    Private Sekarang As Double
    Private Selisih As Double
    Private Subtotal As Double
    Private Status_Delete As String
    ''' <summary>
    ''' Set to "Edit" or "New" by CEK_DETAIL_JURNAL and read by btnSimpan_Click. If the check
    ''' throws, the value from the previous call is kept.
    ''' </summary>
    Private Status_Jurnal As String
    ''' <summary>
    ''' Set by CEK_Lokasi. It is True only when the Lokasi table has a row whose Kode equals the
    ''' combo text.
    ''' </summary>
    Private StatusLokasi As Boolean

    ''' <summary>
    ''' Builds the next AturStock number as "A", then Terminal_ID, then today as yyMMdd, then a
    ''' sequence padded to at least three digits, and puts it in txtNoTrx. It only proposes the
    ''' number; INS_NUM is what writes it.
    ''' </summary>
    Sub GET_NUM()
        Dim MyMaxID As Integer
        Dim zeros As String
        Dim NoTransaksi As String
        Dim NUM As Object
        Dim size As Integer
        ' MAX over the LIKE prefix finds the highest number already used today on this terminal.
        ' It runs on the connection that SQL_Conn.Open hands back.
        Dim CMD As New SqlCommand("SELECT MAX([NoTrx]) AS MaxID FROM AturStock WHERE NoTrx LIKE 'A" & My.Settings.Terminal_ID & "" & Format(Today, "yyMMdd") & "%'", SQL_Conn.Open)
        NUM = CMD.ExecuteScalar
        ' When no row matches the prefix, MAX returns NULL and the sequence starts at 1.
        If NUM Is DBNull.Value Then
            MyMaxID = 1
            NoTransaksi = 1 'NUm tidak mempunyai ID Max
        Else
            ' Drops the first nine characters and parses the rest as the sequence. Nine is the
            ' length of the prefix only when Terminal_ID has two characters (1 + 2 + 6). With
            ' terminal "01" and a max ending in "007", this leaves "007", which gives 7 and then
            ' 8.
            MyMaxID = NUM.Remove(0, 9)
            MyMaxID = MyMaxID + 1
            NoTransaksi = MyMaxID.ToString
        End If
        size = NoTransaksi.Length

        ' Pads the sequence to three digits: 8 becomes "008" and 42 becomes "042". At four or more
        ' digits, zeros is never assigned, concatenates as empty, and the sequence is appended
        ' unpadded.
        If size = 1 Then
            zeros = "00"
        Else
            If size = 2 Then
                zeros = "0"
            Else
                If size = 3 Then
                    zeros = ""
                End If
            End If
        End If

        ' The date part comes from Date.Today, not from dtTanggal.
        NoTransaksi = "A" & My.Settings.Terminal_ID & "" & Format(Date.Today, "yyMMdd") & "" & zeros & "" & MyMaxID.ToString & ""

        txtNoTrx.Text = NoTransaksi
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the number from GET_NUM by inserting a row that holds only NoTrx. UPDATE_AturStock
    ''' fills the other columns afterwards by matching on that NoTrx, so this must run first for a
    ''' new entry. On failure the error is shown and the connection is still closed.
    ''' </summary>
    Sub INS_NUM()
        cmdAturStock = New SqlCommand
        With cmdAturStock
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into AturStock(NoTrx)VALUES(@NoTrx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch MyError As Exception
                MessageBox.Show(MyError.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Loads the whole Barang table and binds it to both the code and the name controls. Both
    ''' controls use the same DataTable in the form's binding context, so they share one position
    ''' and choosing a code brings up its name. It runs only at load, when the PopulateCombo setting
    ''' is on.
    ''' </summary>
    Sub Populate_Combo()
        Try
            cmdcboBarang = New SqlCommand
            cmdcboBarang.Connection = SQL_Conn.Open()
            cmdcboBarang.CommandType = CommandType.Text
            cmdcboBarang.CommandText = "Select * From Barang"
            dacboBarang = New SqlDataAdapter(cmdcboBarang)
            dscboBarang.Clear()
            dacboBarang.Fill(dscboBarang, "MDT_cboBarang")
            SQL_Conn.Close()
            ' The Text = "" lines that follow stop the controls from showing the first item as if
            ' it had already been chosen.
            dtcboBarang = dscboBarang.Tables("MDT_cboBarang")

            With txtKodeBrg
                .DataSource = dscboBarang.Tables("MDT_cboBarang")
                .DisplayMember = "Kode"
                .ValueMember = "Kode"
                .Text = ""
            End With

            With txtNamaBrg
                .DataSource = dscboBarang.Tables("MDT_cboBarang")
                .DisplayMember = "Nama"
                .ValueMember = "Nama"
                .Text = ""
            End With
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills MDT_AturStock from the query text that btnRefresh_Click stores in strSQLAturStock.
    ''' </summary>
    Sub SELECT_AturStock()
        Try
            cmdAturStock = New SqlCommand
            cmdAturStock.Connection = SQL_Conn.Open
            cmdAturStock.CommandType = CommandType.Text
            cmdAturStock.CommandText = strSQLAturStock
            daAturStock = New SqlDataAdapter(cmdAturStock)
            ' Clearing first makes a refresh replace the earlier rows instead of adding to them.
            dsAturStock.Clear()
            daAturStock.Fill(dsAturStock, "MDT_AturStock")
            SQL_Conn.Close()
            dtAturStock = dsAturStock.Tables("MDT_AturStock")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the grid through the dataset's DefaultViewManager and selects the table with
    ''' DataMember.
    ''' </summary>
    Sub DGX_AturStock()
        With DGX
            .DataSource = dsAturStock.DefaultViewManager
            .DataMember = "MDT_AturStock"
        End With
    End Sub

    ''' <summary>
    ''' Column positions follow the column order of the AturStock table returned by "Select *". Per
    ''' DGX_to_TEXT, columns 4 to 8 are Sebelum, Sekarang, Selisih, HPP and Subtotal, so those five
    ''' are right-aligned and shown as whole numbers with thousands separators.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            ' EditProgrammatically keeps users from typing into cells. Rows change only through
            ' the form's controls and the saves.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 80
            .Columns(1).Width = 70
            .Columns(2).Width = 90
            .Columns(3).Width = 200
            With .Columns(4)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(5)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(7)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(8)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into the controls and into the five number fields. The column
    ''' map is 0 NoTrx, 1 date, 2 code, 3 name, 4 to 8 the numbers, 9 Keterangan, 10 Jurnal_ID and
    ''' 11 Lokasi. A DBNull numeric cell makes CDbl throw.
    ''' </summary>
    Sub DGX_to_TEXT()
        txtNoTrx.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
        dtTanggal.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
        txtKodeBrg.Text = DGX.Item(2, DGX.CurrentRow.Index).Value
        txtNamaBrg.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
        ' The fields keep full precision, while the text boxes below receive copies rounded to
        ' whole numbers for display.
        Sebelum = CDbl(DGX.Item(4, DGX.CurrentRow.Index).Value)
        Sekarang = CDbl(DGX.Item(5, DGX.CurrentRow.Index).Value)
        Selisih = CDbl(DGX.Item(6, DGX.CurrentRow.Index).Value)
        HPP = CDbl(DGX.Item(7, DGX.CurrentRow.Index).Value)
        Subtotal = CDbl(DGX.Item(8, DGX.CurrentRow.Index).Value)
        txtSebelum.Text = Format(CDec(DGX.Item(4, DGX.CurrentRow.Index).Value), "###,##0")
        txtSekarang.Text = Format(CDec(DGX.Item(5, DGX.CurrentRow.Index).Value), "###,##0")
        txtSelisih.Text = Format(CDec(DGX.Item(6, DGX.CurrentRow.Index).Value), "###,##0")
        txtHPP.Text = Format(CDec(DGX.Item(7, DGX.CurrentRow.Index).Value), "###,##0")
        txtSubTotal.Text = Format(CDec(DGX.Item(8, DGX.CurrentRow.Index).Value), "###,##0")
        txtKet.Text = DGX.Item(9, DGX.CurrentRow.Index).Value
        txtJurnal_ID.Text = DGX.Item(10, DGX.CurrentRow.Index).Value
        cboLocation.Text = DGX.Item(11, DGX.CurrentRow.Index).Value
        ' The "Update" caption makes btnSimpan_Click skip both inserts and only update the
        ' existing AturStock and journal rows for the loaded NoTrx and Jurnal_ID.
        btnSimpan.Text = "Update"
        btnSimpan.Enabled = True
        txtKodeBrg.Enabled = True
        txtKodeBrg.Focus()
    End Sub

    ''' <summary>
    ''' Looks up the item by code at the selected location in Lokasi_Stock and loads its name, HPP
    ''' and current stock. Only the first returned row is used. The Sekarang field is not reset
    ''' here; it changes only when Enter is pressed in txtSekarang.
    ''' </summary>
    Sub CEK_Barang()
        Dim CMD As New SqlCommand
        Dim ex As Exception
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi_Stock WHERE Kode=@Kode AND Lokasi=@Lokasi"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
        End With

        ' Any failure, including a DBNull in HPP or Stock that cannot be converted, is reported
        ' with the same not-found message as a missing row.
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then

                txtNamaBrg.Text = Reader.Item("Nama")
                HPP = Reader.Item("HPP")
                txtHPP.Text = Format(CDec(HPP), "###,##0")
                Sebelum = Reader.Item("Stock")
                txtSebelum.Text = Format(CDec(Sebelum), "###,##0")
                ' Shows 0 as the proposed count and moves focus to txtSekarang, where Enter runs
                ' HITUNG.
                txtSekarang.Text = 0
                txtSekarang.Focus()
            Else
                Msg = MsgBox("Barang dengan kode " & txtKodeBrg.Text & " Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtKodeBrg.SelectAll()
            End If

        Catch ex
            Msg = MsgBox("Barang dengan kode " & txtKodeBrg.Text & " Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKodeBrg.SelectAll()
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Does the same lookup as CEK_Barang, but by item name at the selected location, and fills in
    ''' the code instead of the name.
    ''' </summary>
    Sub CEK_Barang2()
        Dim CMD As New SqlCommand
        Dim ex As Exception
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi_Stock WHERE Nama=@Nama AND Lokasi=@Lokasi"
            .Parameters.AddWithValue("@Nama", txtNamaBrg.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
        End With

        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then

                txtKodeBrg.Text = Reader.Item("Kode")
                HPP = Reader.Item("HPP")
                txtHPP.Text = Format(CDec(HPP), "###,##0")
                Sebelum = Reader.Item("Stock")
                txtSebelum.Text = Format(CDec(Sebelum), "###,##0")
                txtSekarang.Text = 0
                txtSekarang.Focus()
            Else
                Msg = MsgBox("Barang dengan Nama " & txtNamaBrg.Text & " Tidak ditemukan. Masukkan kembali nama barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                ' Whether the name or the lookup fails, the selection goes to the code box, not
                ' the name box.
                txtKodeBrg.SelectAll()
            End If

        Catch ex
            Msg = MsgBox("Barang dengan Nama " & txtNamaBrg.Text & " Tidak ditemukan. Masukkan kembali nama5 barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKodeBrg.SelectAll()
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Selisih = Sekarang - Sebelum and Subtotal = HPP * Selisih, so a shortfall gives a negative
    ''' Subtotal. For example, Sebelum 10, Sekarang 7 and HPP 2500 give Selisih -3 and Subtotal
    ''' -7500. The sign of Subtotal later chooses the journal accounts.
    ''' </summary>
    Sub HITUNG()
        Selisih = Sekarang - Sebelum
        Subtotal = HPP * Selisih

        txtSelisih.Text = Format(CDec(Selisih), "###,##0")
        txtSubTotal.Text = Format(CDec(Subtotal), "###,##0")
    End Sub

    ''' <summary>
    ''' Fills the AturStock row reserved by INS_NUM (or loaded from the grid) by matching NoTrx. If
    ''' no row matches, nothing is changed and no error is raised.
    ''' </summary>
    Sub UPDATE_AturStock()
        cmdAturStock = New SqlCommand
        With cmdAturStock
            .Connection = SQL_Conn.Open
            .CommandText = "Update AturStock Set Tanggal=@Tanggal, KodeBrg=@KodeBrg, NamaBrg=@NamaBrg,Sebelum=@Sebelum,Sekarang=@Sekarang,Selisih=@Selisih, HPP=@HPP, Subtotal=@Subtotal,Keterangan=@Keterangan,Jurnal_ID=@Jurnal_ID,Lokasi=@Lokasi WHERE NoTrx=@NoTrx"

            .Parameters.Clear()
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBrg.Text)
            .Parameters.AddWithValue("@NamaBrg", txtNamaBrg.Text)
            ' Sebelum and Sekarang are parsed from the text boxes, whose thousands separators
            ' Convert.ToDecimal accepts under the current culture. Selisih, HPP and Subtotal come
            ' from the fields. An empty box throws here, before the Try.
            .Parameters.AddWithValue("@Sebelum", Convert.ToDecimal(txtSebelum.Text))
            .Parameters.AddWithValue("@Sekarang", Convert.ToDecimal(txtSekarang.Text))
            .Parameters.AddWithValue("@Selisih", Selisih)
            .Parameters.AddWithValue("@HPP", HPP)
            .Parameters.AddWithValue("@Subtotal", Subtotal)
            .Parameters.AddWithValue("@Keterangan", txtKet.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch Myerror As Exception
                MessageBox.Show(Myerror.Message)
                SQL_Conn.Close()
            End Try
        End With

        ' Puts the button back into new-entry mode. It stays disabled until Enter in txtKet, or a
        ' grid double-click, enables it again.
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears only the text boxes. The number fields, txtJurnal_ID, dtTanggal and cboLocation keep
    ''' their values, and btnSimpan_Click refills txtNoTrx and txtJurnal_ID straight after calling
    ''' this.
    ''' </summary>
    Sub CLEAR_TEXT()
        txtNoTrx.Text = ""
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtSebelum.Text = ""
        txtSekarang.Text = ""
        txtSelisih.Text = ""
        txtHPP.Text = ""
        txtSubTotal.Text = ""
        txtKet.Text = ""
    End Sub

    ''' <summary>
    ''' Status_Delete chooses whether the number comes from the grid's current row or from txtNoTrx.
    ''' In this code it is set only in DGX_KeyDown, to "Delete From DGX" for the grid deletes and then cleared.
    ''' </summary>
    Sub DEL_AturStock()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            ' Both branches run the same statement and differ only in where the number comes from.
            If Status_Delete = "Delete From DGX" Then
                .CommandText = "DELETE FROM AturStock WHERE NoTrx=@NoTrx"
                .Parameters.AddWithValue("@NoTrx", DGX.Item(0, DGX.CurrentRow.Index).Value)
            Else
                .CommandText = "DELETE FROM AturStock WHERE NoTrx=@NoTrx"
                .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            End If
        End With

        Try
            CMD.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the Lokasi table that Sales_Return_Load binds to cboLocation.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlCommand
            cmdLokasi.Connection = SQL_Conn.Open()
            cmdLokasi.CommandType = CommandType.Text
            cmdLokasi.CommandText = "Select * From Lokasi"
            daLokasi = New SqlDataAdapter(cmdLokasi)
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
    ''' Checks that the text in cboLocation is an existing Lokasi code. Typed text is accepted only
    ''' if a row matches, and any query error counts as not found.
    ''' </summary>
    Sub CEK_Lokasi()
        Dim CMD As New SqlCommand
        Dim ex As Exception
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", cboLocation.Text)
            Try
                Reader = CMD.ExecuteReader
                If Reader.Read Then
                    StatusLokasi = True
                Else
                    StatusLokasi = False
                End If
            Catch ex
                StatusLokasi = False
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Builds the next journal number as dtTanggal's yyMMdd followed by a sequence, and puts it in
    ''' txtJurnal_ID. The first number of a day gets sequence 1001 (1 * 1000 + 1). Changing
    ''' dtTanggal re-runs GET_NUM but not this method.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        Dim MyMaxID As Integer
        Dim NUM As Object
        Dim A As String
        ' '%' on both sides of the pattern matches the date text anywhere in No_Trx.
        Dim CMD As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE '%" & Format(dtTanggal.Value, "yyMMdd") & "%'", SQL_Conn.Open)
        NUM = CMD.ExecuteScalar

        If NUM Is DBNull.Value Then
            MyMaxID = 1 * 1000 + 1 'No Transaksi
        Else          'Nomor Urut
            A = CStr(NUM)
            ' Removes the six date characters and parses the rest. A max of the date followed by
            ' "1001" leaves 1001, so the next number ends in "1002".
            MyMaxID = CInt(A.Remove(0, 6))
            MyMaxID = MyMaxID + 1
        End If

        A = Format(dtTanggal.Value, "yyMMdd") & MyMaxID.ToString
        txtJurnal_ID.Text = A
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the journal number with a head row that holds only No_Trx. UPDATE_HEAD_JURNAL fills
    ''' it afterwards.
    ''' </summary>
    Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch Myerror As Exception
                MessageBox.Show(Myerror.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Fills the head row by No_Trx. Nominal is the absolute value of Subtotal, so a Subtotal of
    ''' -7500 is stored as 7500, and the direction is carried only by the detail lines.
    ''' </summary>
    Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            If Subtotal < 0 Then
                .Parameters.AddWithValue("@Nominal", -Subtotal)
            Else
                .Parameters.AddWithValue("@Nominal", Subtotal)
            End If
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch Myerror As Exception
                MessageBox.Show(Myerror.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Defaults to txtJurnal_ID. For grid deletes the value is replaced by column 10 of the current
    ''' row, the Jurnal_ID of the AturStock row being deleted.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            If Status_Delete = "Delete From DGX" Then
                .Parameters("@No_Trx").Value = DGX.Item(10, DGX.CurrentRow.Index).Value
            End If
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch MyError As Exception
                MessageBox.Show(MyError.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Removes every detail line of one journal number. It chooses its source the same way as
    ''' DELETE_HEAD_JURNAL. On a re-save, btnSimpan_Click calls it with txtJurnal_ID so that the new
    ''' lines replace the old ones instead of being added alongside them.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            If Status_Delete = "Delete From DGX" Then
                .Parameters("@No_Trx").Value = DGX.Item(10, DGX.CurrentRow.Index).Value
            End If
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch MyError As Exception
                MessageBox.Show(MyError.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Sets Status_Jurnal to "Edit" if any detail line already exists for txtJurnal_ID, and to
    ''' "New" otherwise. Errors are swallowed and leave Status_Jurnal as it was.
    ''' </summary>
    Sub CEK_DETAIL_JURNAL()
        cmdDetail = New SqlCommand
        Dim Ex As Exception
        With cmdDetail
            .Connection = SQL_Conn.Open
            .CommandText = "Select (No_Trx) From Jurnal_Detail WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
        End With

        Try
            Reader = cmdDetail.ExecuteReader
            If Reader.Read Then
                Status_Jurnal = "Edit"
            Else
                Status_Jurnal = "New"
            End If

        Catch Ex
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Posted takes the value of the last row read. If no head row matches, Posted is False.
    ''' </summary>
    Sub CEK_Posted()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            ' Reads the journal number from grid column 10, so a current row is required. Both
            ' callers check for one before calling.
            .Parameters.AddWithValue("@No_Trx", DGX.Item(10, DGX.CurrentRow.Index).Value)
            Try
                Posted = False
                ' A DBNull in Posted makes GetBoolean throw. The error is then shown and Posted
                ' stays False.
                Reader = cmdJurnal_Head.ExecuteReader
                While Reader.Read
                    Posted = Reader.GetBoolean(0)
                End While
                SQL_Conn.Close()
            Catch MyError As Exception
                MessageBox.Show(MyError.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Writes journal line Idx 1. A negative Subtotal (a loss) is debited to the Biaya_Stok account
    ''' as a positive amount. A zero or positive Subtotal is credited to Pendapatan_Stok. With
    ''' -7500, this line is Debet 7500 and Kredit 0.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Penyesuaian()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 1)
            If Subtotal < 0 Then
                .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Biaya_Stok)
                .Parameters.AddWithValue("@NamaAkun", "Biaya Penyesuaian Stok")
                .Parameters.AddWithValue("@Debet", -Subtotal)
                .Parameters.AddWithValue("@Kredit", 0)
            Else
                .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Pendapatan_Stok)
                .Parameters.AddWithValue("@NamaAkun", "Pendapatan Penyesuaian Stok")
                .Parameters.AddWithValue("@Debet", 0)
                .Parameters.AddWithValue("@Kredit", Subtotal)
            End If
            .Parameters.AddWithValue("@Keterangan", "Penyesuaian Stok No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch Myerror As Exception
                MessageBox.Show(Myerror.Message)
            End Try
            ' The connection is closed whether the insert succeeded or not.
            SQL_Conn.Close()
        End With
    End Sub

    Sub INS_JURNAL_DETAIL_Persediaan()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Persediaan)
            .Parameters.AddWithValue("@NamaAkun", "Persediaan Barang")
            If Subtotal < 0 Then
                .Parameters.AddWithValue("@Debet", 0)
                .Parameters.AddWithValue("@Kredit", -Subtotal)
            Else
                .Parameters.AddWithValue("@Debet", Subtotal)
                .Parameters.AddWithValue("@Kredit", 0)
            End If
            .Parameters.AddWithValue("@Keterangan", "Penyesuaian Stok No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch Myerror As Exception
                MessageBox.Show(Myerror.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The dates go in as ISO 8601 text (yyyy-MM-ddT00:00:00), which SQL Server reads the same
        ' under any language. BETWEEN includes both end dates, and saved Tanggal values carry no time.
        strSQLAturStock = "Select * From AturStock WHERE Tanggal BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' Order By NoTrx"
        ' The order matters. The table must be filled and bound before FORMAT_DGX can reach
        ' columns 0 to 8 by index.
        SELECT_AturStock()
        DGX_AturStock()
        FORMAT_DGX()
    End Sub

    ''' <summary>
    ''' A row is loaded for editing only if the user has Editing rights and the row's journal is not
    ''' Posted, as found by CEK_Posted.
    ''' </summary>
    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        If DGX.CurrentRow Is Nothing Then Exit Sub
        If Editing = True Then
            CEK_Posted()
            If Posted = True Then
                MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
            Else
                DGX_to_TEXT()
                DGX_to_TEXT()
            End If
        Else
            MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Delete removes the AturStock row and then, with Auto_Journal on, the journal's detail lines
    ''' before its head, all for the grid's current row. Rights, Posted status and a Yes
    ''' confirmation are checked first.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            If DGX.RowCount > 0 Then
                If Editing = True Then
                    CEK_Posted()
                    If Posted = True Then
                        MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                    Else
                        Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi AturStock Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                        If Msg = vbYes Then
                            ' Setting the flag makes the three delete methods take their numbers
                            ' from the grid instead of the text boxes. Clearing it afterwards puts
                            ' later deletes back on txtNoTrx and txtJurnal_ID.
                            Status_Delete = "Delete From DGX"
                            DEL_AturStock()
                            If My.Settings.Auto_Journal = True Then
                                DELETE_DETAIL_JURNAL()
                                DELETE_HEAD_JURNAL()
                            End If
                            ' Reloads the grid so that the deleted row disappears.
                            btnRefresh.PerformClick()
                            Status_Delete = ""
                        End If
                    End If
                Else
                    MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter looks the item up by code. F5 opens Find_Barang as an MDI child, with Status telling
    ''' it which form is asking.
    ''' </summary>
    Private Sub txtKodeBrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang()
        ElseIf e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Stock_Atur"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the code box, but Enter looks the item up by name.
    ''' </summary>
    Private Sub txtNamaBrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang2()
        ElseIf e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Stock_Atur"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Handles txtSebelum. Enter re-reads HPP and Sebelum from their text boxes, so a hand-edited
    ''' stock figure replaces the loaded one before HITUNG runs. An empty txtHPP makes CDbl throw.
    ''' </summary>
    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSebelum.KeyDown
        If e.KeyCode = Keys.Enter And txtSebelum.Text <> "" Then
            HPP = CDbl(txtHPP.Text)
            Sebelum = CDbl(txtSebelum.Text)
            HITUNG()
            txtKet.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A non-empty Keterangan followed by Enter is what enables btnSimpan for a new entry.
    ''' </summary>
    Private Sub txtKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKet.KeyDown
        If e.KeyCode = Keys.Enter And txtKet.Text <> "" Then
            btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' In "Simpan" mode, new AturStock and journal rows are reserved first. In both modes the rows
    ''' are then filled by the UPDATE statements, so the insert-then-update order must be kept.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If btnSimpan.Text = "Simpan" Then
            INS_NUM()
            ' The head insert here and the journal update and detail inserts below all depend on
            ' Auto_Journal.
            If My.Settings.Auto_Journal = True Then
                INS_NUM_JURNAL()
            End If
        End If

        UPDATE_AturStock()
        If My.Settings.Auto_Journal = True Then
            ' Status_Jurnal decides whether the old detail lines are deleted before the two new
            ' ones are written. The head is updated in both branches.
            CEK_DETAIL_JURNAL()
            If Status_Jurnal = "Edit" Then
                UPDATE_HEAD_JURNAL()
                DELETE_DETAIL_JURNAL()
                INS_JURNAL_DETAIL_Penyesuaian()
                INS_JURNAL_DETAIL_Persediaan()
            Else
                UPDATE_HEAD_JURNAL()
                INS_JURNAL_DETAIL_Penyesuaian()
                INS_JURNAL_DETAIL_Persediaan()
            End If
        End If

        ' After saving, the form is cleared and dtSampai is moved to the entry date so the
        ' refreshed grid includes the new row. Fresh numbers are then drawn for the next entry.
        CLEAR_TEXT()
        MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        dtSampai.Value = dtTanggal.Value
        btnRefresh.PerformClick()
        GET_NUM()
        GET_NUM_JURNAL()
        txtKodeBrg.Select()
    End Sub

    ''' <summary>
    ''' Caps the form's height at the MDI parent's height minus its ribbon, its status strip and a
    ''' 30-pixel margin. It then applies the colour and background for the Style and Theme settings;
    ''' any other values keep the designer defaults. After that it binds the locations, draws the
    ''' first numbers, loads the grid and sets focus.
    ''' </summary>
    Private Sub Sales_Return_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = 0 Then
            Me.BackColor = Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        End If
        If My.Settings.Style = 1 Then
            Me.BackColor = Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        End If
        If My.Settings.Style = 2 Then
            Me.BackColor = Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        End If
        If My.Settings.Style = 3 Then
            Me.BackColor = Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If

        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        Else
            If My.Settings.Theme = "Light Blue" Then
                Me.BackgroundImage = My.Resources.Light_Blue
                Me.BackgroundImageLayout = ImageLayout.Stretch
            Else
                If My.Settings.Theme = "Green Doted" Then
                    Me.BackgroundImage = My.Resources.Green_Doted
                    Me.BackgroundImageLayout = ImageLayout.Tile
                Else
                    If My.Settings.Theme = "Pink" Then
                        Me.BackgroundImage = My.Resources.Pink
                        Me.BackgroundImageLayout = ImageLayout.Stretch
                    Else
                        If My.Settings.Theme = "Yellow" Then
                            Me.BackgroundImage = My.Resources.Yellow
                            Me.BackgroundImageLayout = ImageLayout.Stretch
                        Else
                            If My.Settings.Theme = "Violet" Then
                                Me.BackgroundImage = My.Resources.Violet
                                Me.BackgroundImageLayout = ImageLayout.Stretch
                            Else
                                If My.Settings.Theme = "None" Then
                                    Me.BackgroundImage = Nothing
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        SELECT_Lokasi()
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            ' Setting Text after binding selects the saved default location.
            .Text = My.Settings.Location
        End With

        GET_NUM()
        GET_NUM_JURNAL()
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = False
        btnRefresh.PerformClick()
        ' With MultiLocation off, the location is fixed and input starts at the item code.
        ' Otherwise it starts at the location combo.
        If My.Settings.MultiLocation = False Then
            cboLocation.Enabled = False
            txtKodeBrg.Select()
        Else
            cboLocation.Enabled = True
            cboLocation.Select()
        End If
        If My.Settings.PopulateCombo = True Then
            ' DoEvents lets the form finish painting before the whole Barang table is loaded.
            Application.DoEvents()
            Populate_Combo()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles txtSebelum. Only digits, the period and Backspace (code 8) pass unchanged, and every
    ''' other typed character is overwritten. Enter still works because KeyDown has already handled
    ''' it before KeyPress fires.
    ''' </summary>
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSebelum.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty box counts as 0, so Selisih becomes -Sebelum. With Sebelum 10, that writes
    ''' off all 10.
    ''' </summary>
    Private Sub txtSekarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSekarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtSekarang.Text <> "" Then
                Sekarang = CDbl(txtSekarang.Text)
                HITUNG()
            Else
                Sekarang = 0
                txtSekarang.Text = 0
                HITUNG()
            End If
            txtKet.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same keystroke filter as for txtSebelum, so commas cannot be typed even though
    ''' formatted values contain them.
    ''' </summary>
    Private Sub txtSekarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSekarang.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKodeBrg.Select()
        End If
    End Sub

    ''' <summary>
    ''' Draws a new number only for new entries, so a loaded row keeps its NoTrx. GET_NUM reads
    ''' Today, not the picked date.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(ByVal sender As system.Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        If btnSimpan.Text = "Simpan" Then
            GET_NUM()
        End If
    End Sub

    ''' <summary>
    ''' Opens the same search form that F5 opens in the code and name boxes.
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Barang
            .MdiParent = MDI_Parent
            .Status = "Stock_Atur"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter moves on to the item code only if CEK_Lokasi confirms the typed location. Otherwise an
    ''' error is shown and focus stays in the combo.
    ''' </summary>
    Private Sub cboLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Lokasi()
            If StatusLokasi = True Then
                txtKodeBrg.Select()
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub
End Class
