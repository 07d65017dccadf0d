' Records purchase returns to a supplier. Each item line is written to the ReturBeli table as soon
' as it is confirmed, and the grid and total are then reloaded from the database. Saving fills the
' ReturBeliHead row for the transaction number. For non-Cash methods it also adds a Hutang row and
' lowers the purchase invoice's remaining balance in BeliHead. When automatic journaling is on, it
' writes a Jurnal_Head row and two Jurnal_Detail lines. The numbering routines build the next
' return, journal and payable numbers from the current maximum in each table; they run at load and
' after each save. Every database method opens the shared SQL_Conn and most close it again, so
' calls run one after another rather than nested.
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar

Public Class Purchase_Return

    ''' <summary>
    ''' Unit cost and line total for the item being entered. They are captured when Enter is pressed
    ''' in the quantity box and read later by INS_Detail, so that step must run before a line is
    ''' committed.
    ''' </summary>
    Private Harga, SubHarga As Double
    Private Qty As Double
    ''' <summary>
    ''' Status_Delete decides whether DEL_ReturBeli and DELETE_HEAD_JURNAL act on the current grid
    ''' row ("Delete From DGX") or on the whole transaction. Status_Jurnal is set by
    ''' CEK_DETAIL_JURNAL to "Edit" or "New".
    ''' </summary>
    Private Status_Delete, Status_Jurnal As String
    ''' <summary>
    ''' Set by CEK_Lokasi; True only when the typed location code matched a Lokasi row.
    ''' </summary>
    Private StatusLokasi As Boolean
    ''' <summary>
    ''' Next line index for ReturBeli as text, computed by GET_IDx immediately before each insert.
    ''' </summary>
    Private strIDx As String
    ''' <summary>
    ''' Remaining balance of the referenced purchase invoice. Within this form, load sets it to 0
    ''' and only UPDATE_BeliHead changes it.
    ''' </summary>
    Public Sisa_Faktur As Double
    ''' <summary>
    ''' Result of the last INS_Hutang insert; btnSimpan_Click stops before touching BeliHead or the
    ''' journal when this is False.
    ''' </summary>
    Private Hutang_Tersimpan As Boolean

    ''' <summary>
    ''' Builds the next return number as "R", then the terminal ID, then yyMMdd, then a sequence
    ''' padded to at least three digits, and shows it in txtNoTrx.
    ''' </summary>
    Sub GET_NUM()
      
        Dim UM As String
        Dim Banding As Integer
        Dim NewID As Integer
        Dim strID As String
        ' The LIKE pattern limits MAX to numbers with this terminal's and today's prefix, so the
        ' sequence restarts at 1 each day.
        Dim cmdID As New SqlClient.SqlCommand("SELECT MAX([NoTrx]) AS MaxID FROM ReturBeliHead WHERE NoTrx LIKE @Pattern", SQL_Conn.Open)
        cmdID.Parameters.AddWithValue("@Pattern", "R" & My.Settings.Terminal_ID & "" & Format(Today, "yyMMdd") & "%")

        Dim dr As Object = cmdID.ExecuteScalar

        If dr Is DBNull.Value Then
            NewID = 1
            strID = 1.ToString()
        Else
            ' The first nine characters are dropped and the rest is read as the sequence. This
            ' assumes the prefix is exactly nine characters: "R", a two-character terminal ID and
            ' six date digits. Example: with terminal "T1" and a maximum ending in "007", the
            ' remainder "007" becomes 7, then 8.
            NewID = dr.Remove(0, 9)
            NewID = NewID + 1
            strID = NewID.ToString()
        End If

        ' Padding depends on digit count: 8 becomes "008", 42 becomes "042", 123 stays "123". At
        ' four or more digits UM is left unassigned and adds nothing, so 1000 is written as
        ' "1000".
        Banding = strID.Length

        If Banding = 1 Then
            UM = "00"
        ElseIf Banding = 2 Then
            UM = "0"
        ElseIf Banding = 3 Then
            UM = ""
        End If

        ' The date part comes from the system date, not from dtTanggal.
        strID = "R" & My.Settings.Terminal_ID & "" & Format(DateTime.Today, "yyMMdd") & "" & UM & "" & NewID.ToString & ""
        txtNoTrx.Text = strID
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Builds the next payable number as dtTanggal in yyyyMMdd followed by a sequence that starts
    ''' at 1001 for a date with no entries.
    ''' </summary>
    Sub GET_NUM_Hutang()


        Dim NewID As Integer
        Dim cmdID As New SqlClient.SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM Hutang WHERE NoFaktur LIKE @Pattern", SQL_Conn.Open)
        ' The date may appear anywhere in NoFaktur because of the leading and trailing wildcards.
        cmdID.Parameters.AddWithValue("@Pattern", "%" & Format(dtTanggal.Value, "yyyyMMdd") & "%")
        Dim dr As Object = cmdID.ExecuteScalar
        If dr Is DBNull.Value Then
            NewID = 1001
        Else
            Dim strID As String = dr
            ' Strips the eight date characters. Example: a maximum of the date followed by "1004"
            ' gives 1004, then 1005.
            NewID = strID.Remove(0, 8)
            NewID = NewID + 1
        End If
        txtNoFakHutang.Text = Format(dtTanggal.Value, "yyyyMMdd") & NewID.ToString
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Inserts the payable entry that records this return against the supplier, with the return
    ''' total as Bayar. It sets Hutang_Tersimpan so the caller knows whether to continue.
    ''' </summary>
    Sub INS_Hutang()
        Dim cmdHutang As New SqlClient.SqlCommand
        With cmdHutang
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", txtNoFakHutang.Text)
            .Parameters.AddWithValue("@TglFaktur", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Supplier", txtKode_S.Text)
            ' txtNominal must hold a number here; the conversion runs while parameters are built,
            ' before the Try below.
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Ket", "Retur Beli No " & txtNoTrx.Text & "")
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@ID_Pembelian", txtNoFakBeli.Text)
            ' VALUES has no column list, so the Hutang table's columns must be in the same order
            ' as these seven parameters.
            .CommandText = "INSERT INTO Hutang VALUES (@NoFak,@TglFaktur,@Supplier,@Bayar,@Ket,@Jurnal_ID,@ID_Pembelian)"

        End With
        Try
            cmdHutang.ExecuteNonQuery()
            Hutang_Tersimpan = True
        Catch ex As Exception
            Hutang_Tersimpan = False
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub UPDATE_BeliHead()
        ' Deducts the return total from the in-memory balance. Example: a balance of 500000 and a
        ' return of 200000 leave 300000 and the invoice stays open. A return of 500000 or more
        ' leaves 0 or less, and the branch below also sets Lunas=1.
        Sisa_Faktur = Sisa_Faktur - txtNominal.Text
        Dim cmdReturHutang As New SqlClient.SqlCommand
        With cmdReturHutang
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFakBeli", txtNoFakBeli.Text)
            .Parameters.AddWithValue("@Sisa_Faktur", Sisa_Faktur)
            If Sisa_Faktur <= 0 Then
                .CommandText = "Update BeliHead SET Sisa_Faktur=@Sisa_Faktur, Lunas=1 " & _
                                "WHERE NoFaktur=@NoFakBeli"
            Else
                .CommandText = "Update BeliHead SET Sisa_Faktur=@Sisa_Faktur WHERE NoFaktur=@NoFakBeli"
            End If

        End With
        Try
            cmdReturHutang.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Sub GET_IDx()
        Dim NewIDx As Integer
        Dim cmdIDx As New SqlClient.SqlCommand("SELECT MAX([Idx]) AS MaxIDx FROM ReturBeli WHERE NoTrx=@NoTrx", SQL_Conn.Open)
        cmdIDx.Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
        Dim dr As Object = cmdIDx.ExecuteScalar
        If dr Is DBNull.Value Then
            NewIDx = 1
        Else
            strIDx = dr
            NewIDx = dr + 1
        End If
        strIDx = NewIDx.ToString()
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Inserts a header row holding only the return number, so that UPDATE_ReturBeli has a row to
    ''' fill. btnSimpan_Click calls it only when the button reads "Simpan".
    ''' </summary>
    Sub INS_NUM()

        cmdBeliHead = New SqlClient.SqlCommand
        With cmdBeliHead
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into ReturBeliHead(NoTrx)" & "VALUES(@NoTrx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)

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
    ''' Loads every Barang row into dscboBarang and binds both the code and the name boxes to it for
    ''' lookup. Text is cleared afterwards so neither box opens with an item already chosen.
    ''' </summary>
    Sub Populate_Combo()

        Try
            cmdcboBarang = New SqlClient.SqlCommand
            With cmdcboBarang
                .Connection = SQL_Conn.Open()
                .CommandType = CommandType.Text
                .CommandText = "Select * From Barang"
            End With

            dacboBarang = New SqlClient.SqlDataAdapter(cmdcboBarang)
            dscboBarang.Clear()
            dacboBarang.Fill(dscboBarang, "MDT_cboBarang")
            SQL_Conn.Close()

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
    ''' Runs whatever query strSQLBarang holds. CEK_Barang and CEK_Barang2 set that query before
    ''' calling, and read dtBarang afterwards.
    ''' </summary>
    Sub SELECT_Barang()
        Try

            ' Empties the rows from the previous lookup so that, after the fill, dtBarang holds
            ' only the rows for this query.
            dtBarang.Clear()
            cmdBarang = New SqlClient.SqlCommand
            With cmdBarang
                .Connection = SQL_Conn.Open()
                .CommandType = CommandType.Text
                .CommandText = strSQLBarang

                daBarang = New SqlClient.SqlDataAdapter(cmdBarang)
                daBarang.Fill(dsBarang, "MDT_Barang")
                dtBarang = dsBarang.Tables("MDT_Barang")
                SQL_Conn.Close()

            End With
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current grid row back into the entry boxes by column position. The positions
    ''' follow the ReturBeli column order: 0 number, 1 date, 3 code, 4 name, 5 quantity, 6 HPP, 7
    ''' SubHPP, 8 note. It then switches the save button to "Update" mode.
    ''' </summary>
    Sub DGX_to_TEXT()
        txtNoTrx.Text = DGX(0, DGX.CurrentRow.Index).Value
        dtTanggal.Text = DGX(1, DGX.CurrentRow.Index).Value
        txtKodeBrg.Text = DGX(3, DGX.CurrentRow.Index).Value
        txtNamaBrg.Text = DGX(4, DGX.CurrentRow.Index).Value
        txtQty.Text = DGX(5, DGX.CurrentRow.Index).Value
        txtHarga.Text = Format(CDec(DGX(6, DGX.CurrentRow.Index).Value), "###,##0")
        txtSubHarga.Text = Format(CDec(DGX(7, DGX.CurrentRow.Index).Value), "###,##0")
        txtKet.Text = DGX(8, DGX.CurrentRow.Index).Value

        btnSimpan.Text = "Update"
        btnSimpan.Enabled = True
        txtKodeBrg.Enabled = True
        txtKodeBrg.Focus()
    End Sub
    Sub CEK_Barang()
        ' Single quotes are doubled so that a code containing an apostrophe stays inside the SQL
        ' string literal.
        strSQLBarang = "Select * From Barang WHERE Kode='" & txtKodeBrg.Text.Replace("'", "''") & "'"
        SELECT_Barang()

        If dtBarang.Rows.Count > 0 Then
            txtNamaBrg.DataBindings.Clear()
            ' Each box is bound to the current row of dtBarang. Existing bindings are cleared
            ' first, because adding a second binding for the same property throws.
            txtNamaBrg.DataBindings.Add("Text", dtBarang, "Nama")

            txtSatuan.DataBindings.Clear()
            txtSatuan.DataBindings.Add("Text", dtBarang, "Satuan")

            txtHarga.DataBindings.Clear()
            txtHarga.DataBindings.Add("Text", dtBarang, "HPP")
            ' Re-formats the bound HPP value with thousands grouping and no decimals before the
            ' quantity is entered.
            txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")

            txtQty.Text = 1
            txtQty.Select()
        Else
            Msg = MsgBox("Barang dengan kode " & txtKodeBrg.Text & " Tidak ditemukan. Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKodeBrg.SelectAll()

        End If
    End Sub
    Sub CEK_Barang2()
        ' Same lookup as CEK_Barang, but it matches on the exact product name and fills the code
        ' box instead.
        strSQLBarang = "Select * From Barang WHERE Nama='" & txtNamaBrg.Text.Replace("'", "''") & "'"
        SELECT_Barang()

        If dtBarang.Rows.Count > 0 Then
            txtKodeBrg.DataBindings.Clear()
            txtKodeBrg.DataBindings.Add("Text", dtBarang, "Kode")

            txtSatuan.DataBindings.Clear()
            txtSatuan.DataBindings.Add("Text", dtBarang, "Satuan")

            txtHarga.DataBindings.Clear()
            txtHarga.DataBindings.Add("Text", dtBarang, "HPP")
            txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")

            txtQty.Text = 1
            txtQty.Select()
        Else
            Msg = MsgBox("Barang dengan Nama " & txtNamaBrg.Text & " Tidak ditemukan. Masukkan kembali Nama Barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKodeBrg.SelectAll()

        End If
    End Sub
    ''' <summary>
    ''' Multiplies unit cost by quantity. Only the displayed text is rounded, while the fields keep
    ''' their fractions for INS_Detail. Example: 12500 × 3 gives 37500, shown as "37,500" under a
    ''' culture that groups with commas.
    ''' </summary>
    Sub HITUNG()
        SubHarga = Harga * Qty
        txtHarga.Text = Format(CDec(Harga), "###,##0")
        txtSubHarga.Text = Format(CDec(SubHarga), "###,##0")
    End Sub
    Sub INS_Detail()

        ' GET_IDx closes the connection when it finishes, so the connection is opened again below.
        Call GET_IDx()
        Dim cmdReturBeli As New SqlClient.SqlCommand
        With cmdReturBeli
            .Connection = SQL_Conn.Open
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO ReturBeli (NoTrx,Tanggal,Idx,KodeBrg,NamaBrg,Qty,HPP,SubHPP,Keterangan,Lokasi)" & _
                            " VALUES(@NoTrx,@Tanggal,@Idx,@KodeBrg,@NamaBrg,@Qty,@HPP,@SubHPP,@Keterangan,@Lokasi)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            ' Idx comes from GET_IDx above. Quantity and amounts come from the fields set in
            ' txtQty_KeyDown, not from the boxes, so a price edited after that step is not stored.
            .Parameters.AddWithValue("@Idx", strIDx)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBrg.Text)
            .Parameters.AddWithValue("@NamaBrg", txtNamaBrg.Text)
            .Parameters.AddWithValue("@Qty", Qty)
            .Parameters.AddWithValue("@HPP", Harga)
            .Parameters.AddWithValue("@SubHPP", SubHarga)
            .Parameters.AddWithValue("@Keterangan", txtKet.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)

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
    ''' Fills the header row for txtNoTrx with the date, supplier, total, method and the journal,
    ''' purchase and payable references.
    ''' </summary>
    Sub UPDATE_ReturBeli()
        cmdReturBeli = New SqlClient.SqlCommand
        With cmdReturBeli
            .Connection = SQL_Conn.Open
            .CommandText = "Update ReturBeliHead Set Tanggal=@Tanggal, Kode_Supplier=@Kode_Supplier, Nama_Supplier=@Nama_Supplier," & _
                            "Nominal=@Nominal, Metode=@Metode,Jurnal_ID=@Jurnal_ID,Beli_ID=@Beli_ID,Hutang_ID=@Hutang_ID " & _
                            "WHERE NoTrx=@NoTrx"

            .Parameters.Clear()

            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Kode_Supplier", txtKode_S.Text)
            .Parameters.AddWithValue("@Nama_Supplier", txtNama_S.Text)
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Metode", cboMetode.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Beli_ID", txtNoFakBeli.Text)
            ' A payable number is recorded only for "Potong Nota"; any other method stores "-" as
            ' its Hutang_ID.
            If cboMetode.Text = "Potong Nota" Then
                .Parameters.AddWithValue("@Hutang_ID", txtNoFakHutang.Text)
            Else
                .Parameters.AddWithValue("@Hutang_ID", "-")
            End If
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
        ' Puts the button back into "Simpan" mode, so the next transaction inserts its header key
        ' again.
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = True
     
    End Sub

    ''' <summary>
    ''' Clears only the item entry boxes and keeps the header and supplier, ready for the next line
    ''' of the same return.
    ''' </summary>
    Sub CLEAR_TEXT()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtHarga.Text = ""
        txtSubHarga.Text = ""
        txtKet.Text = ""
        txtKodeBrg.Select()
    End Sub
    ''' <summary>
    ''' Resets the whole form after a save. The supplier goes back to code "000", and the grid is
    ''' reloaded using the now-empty return number, so the saved lines drop out of view.
    ''' </summary>
    Sub CLEAR_ALL_TEXT()
        txtNoTrx.Text = ""
        dtTanggal.Text = Date.Today.Date
        txtKode_S.Text = "000"
        txtNama_S.Text = ""
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtHarga.Text = ""
        txtSubHarga.Text = ""
        txtKet.Text = ""
        txtNominal.Text = ""
        SELECT_ReturBeli()
        DGX_ReturBeli()
        FORMAT_DGX()
        txtKodeBrg.Select()
    End Sub
    ''' <summary>
    ''' Deletes return lines. In "Delete From DGX" mode it removes the current grid row, identified
    ''' by column 0 (number) and column 2 (Idx). Otherwise it removes every line for txtNoTrx.
    ''' </summary>
    Sub DEL_ReturBeli()
        Dim cmdDel As New SqlClient.SqlCommand
        With cmdDel
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            If Status_Delete = "Delete From DGX" Then
                .CommandText = "DELETE FROM ReturBeli WHERE NoTrx=@NoTrx AND Idx=@Idx"
                .Parameters.AddWithValue("@NoTrx", DGX(0, DGX.CurrentRow.Index).Value)
                .Parameters.AddWithValue("@Idx", DGX(2, DGX.CurrentRow.Index).Value)
            Else
                .CommandText = "DELETE FROM ReturBeli WHERE NoTrx=@NoTrx"
                .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            End If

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
    ''' Loads all locations into dsLokasi; the form load binds cboLocation to this table.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try

            cmdLokasi = New SqlClient.SqlCommand
            With cmdLokasi
                .Connection = SQL_Conn.Open()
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
    ''' Checks that the location typed in cboLocation exists. Any query error also counts as "not
    ''' found".
    ''' </summary>
    Sub CEK_Lokasi()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", cboLocation.Text)
            Try
                Reader = cmd.ExecuteReader()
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
    ''' Looks up the supplier code and shows its name. On a miss it warns and selects the code so it
    ''' can be retyped. The form load calls it with the default code "000".
    ''' </summary>
    Sub CEK_Supplier()
        Dim cmd As New SqlClient.SqlCommand

        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Supplier_Detail WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode_S.Text)
        End With

        Reader = cmd.ExecuteReader()
        If Reader.Read Then
            txtNama_S.Text = Reader.Item("Nama")
            txtNoFakBeli.Select()
        Else
            Msg = MsgBox("Supplier dengan kode " & txtKode_S.Text & " Tidak ditemukan. Masukkan kembali kode Supplier atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKode_S.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Shows the sum of SubHPP over all lines of the current return. When there are no lines SUM
    ''' returns NULL, CDec fails on it, and the Catch shows 0 instead.
    ''' </summary>
    Sub SUM_DB()
        Dim cmdSumDB As New SqlClient.SqlCommand
        With cmdSumDB
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT SUM(SubHPP) FROM ReturBeli WHERE NoTrx=@NoTrx"
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
        End With
        Try
            Reader = cmdSumDB.ExecuteReader
            While Reader.Read
                txtNominal.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
            End While
        Catch ex As Exception
            txtNominal.Text = Format(0, "###,##0")
        End Try

    End Sub
    ''' <summary>
    ''' Reloads all lines of the current return into the MDT_ReturBeli table that DGX displays.
    ''' </summary>
    Sub SELECT_ReturBeli()
        Try

            cmdReturBeli = New SqlClient.SqlCommand
            With cmdReturBeli
                .Connection = SQL_Conn.Open()
                .CommandType = CommandType.Text
                .CommandText = "SELECT * FROM ReturBeli WHERE NoTrx=@NoTrx"
                .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            End With

            daReturBeli = New SqlClient.SqlDataAdapter(cmdReturBeli)
            dsReturBeli.Clear()
            daReturBeli.Fill(dsReturBeli, "MDT_ReturBeli")
            SQL_Conn.Close()

            dtReturBeli = dsReturBeli.Tables("MDT_ReturBeli")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid through the data set's view manager and selects the table by name. FORMAT_DGX
    ''' must run after this, because the columns exist only once the grid is bound.
    ''' </summary>
    Sub DGX_ReturBeli()
        With DGX

            .DataSource = dsReturBeli.DefaultViewManager
            .DataMember = "MDT_ReturBeli"

        End With
    End Sub
    ''' <summary>
    ''' Columns are addressed by position in ReturBeli's column order. Number and date are hidden,
    ''' and columns 5 to 7 (quantity, HPP, SubHPP) are right-aligned with thousands grouping.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .EditMode = Windows.Forms.DataGridViewEditMode.EditProgrammatically

            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Visible = False
            .Columns(1).Visible = False
            .Columns(2).Width = 30
            .Columns(3).Width = 90
            .Columns(4).Width = 150
            With .Columns(5)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(7)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With

            .Columns(8).Width = 100
            .Columns(9).Width = 50

        End With
    End Sub
    ''' <summary>
    ''' Builds the next journal number as yyMMdd followed by a sequence starting at 1001. The search
    ''' uses dtTanggal's date, while the new number is built from the system date.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        Dim NewID As Integer
        Dim cmdID As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE @Pattern", SQL_Conn.Open)
        cmdID.Parameters.AddWithValue("@Pattern", "%" & Format(dtTanggal.Value, "yyMMdd") & "%")
        Dim dr As Object = cmdID.ExecuteScalar
        Dim strID As String
        If dr Is DBNull.Value Then
            NewID = 1001
        Else
            strID = dr
            ' Strips the six date digits. Example: a maximum of the date followed by "1003" gives
            ' 1004.
            NewID = strID.Remove(0, 6)
            NewID = NewID + 1
        End If
        strID = Format(DateTime.Today.Date, "yyMMdd") & "" & NewID.ToString & ""
        txtJurnal_ID.Text = strID
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Inserts a journal head holding only its number, so that UPDATE_HEAD_JURNAL has a row to
    ''' update. It is called only for new saves with automatic journaling on.
    ''' </summary>
    Sub INS_NUM_JURNAL()

        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) " & "VALUES(@No_Trx)"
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
    ''' Fills the date, the type "Auto" and the return total on the journal head for txtJurnal_ID.
    ''' </summary>
    Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET " & _
                            "No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal " & _
                            "WHERE No_Trx=@No_Trx"

            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtNominal.Text))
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
    ''' Deletes one journal head: by default the one for txtJurnal_ID, or in "Delete From DGX" mode
    ''' the number taken from column 8 of the current grid row.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            If Status_Delete = "Delete From DGX" Then
                .Parameters("@No_Trx").Value = DGX(8, DGX.CurrentRow.Index).Value
            End If
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub DELETE_DETAIL_JURNAL()
        ' Used on the "Edit" path of a save, so that Idx 1 and 2 can be inserted again without
        ' leaving the old lines behind.
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            ' Takes the journal number from the journal number text box.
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
    ''' Sets Status_Jurnal to "Edit" when detail lines already exist for the journal number, and to
    ''' "New" otherwise. If the query fails, the previous value is kept.
    ''' </summary>
    Sub CEK_DETAIL_JURNAL()

        cmdDetail = New SqlClient.SqlCommand
        With cmdDetail
            .Connection = SQL_Conn.Open
            .CommandText = "Select (No_Trx) From Jurnal_Detail WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
        End With
        Try
            Reader = cmdDetail.ExecuteReader()

            If Reader.Read Then
                Status_Jurnal = "Edit"
            Else
                Status_Jurnal = "New"
            End If
        Catch ex As Exception
        End Try

        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reads the Posted flag of the journal whose number is in column 8 of the current grid row.
    ''' When several rows match, the last one read wins; when none match, Posted is left unchanged.
    ''' </summary>
    Sub CEK_Posted()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX(8, DGX.CurrentRow.Index).Value)
            Try
                Reader = cmdJurnal_Head.ExecuteReader()
                While Reader.Read
                    Posted = Reader.GetBoolean(0)
                End While
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try

        End With
    End Sub

    ''' <summary>
    ''' This is the credit line (Idx 1): the returned goods leave stock. It carries the same amount
    ''' as the debit line (Idx 2), which keeps the entry balanced.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Persediaan()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 1)
            ' The account code is taken from the value MDI_Parent exposes as Persediaan.
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Persediaan)
            .Parameters.AddWithValue("@NamaAkun", "Persediaan Barang")
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Keterangan", "Retur Beli No." & txtJurnal_ID.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
                           "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
                
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' The connection is closed whether or not the insert succeeded; a failure is only
            ' reported.
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' This is the debit line (Idx 2) for a cash refund. It shares Idx 2 with the payable line,
    ''' and only one of the two is written per save.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Kas()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            ' The account code is taken from the value MDI_Parent exposes as Kas.
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Kas)
            .Parameters.AddWithValue("@NamaAkun", "Kas")
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Keterangan", "Retur Beli No." & txtJurnal_ID.Text & "")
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
    ''' <summary>
    ''' This is the debit line (Idx 2) when the return is deducted from the invoice instead of
    ''' refunded in cash.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Hutang()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            ' The account code is taken from the value MDI_Parent exposes as Hutang.
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Hutang)
            .Parameters.AddWithValue("@NamaAkun", "Hutang Dagang")
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Keterangan", "Retur Beli No." & txtJurnal_ID.Text & "")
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


    ''' <summary>
    ''' Delete removes the selected line only when the user has the Editing right and confirms. The
    ''' grid is then reloaded and re-bound before the total and column formats are refreshed,
    ''' because re-binding rebuilds the columns.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            If DGX.RowCount > 0 Then
                If Editing = True Then
                    Msg = MsgBox("Hapus?", MsgBoxStyle.YesNo, "Confirm")
                    If Msg = vbYes Then
                        Status_Delete = "Delete From DGX"
                        Call DEL_ReturBeli()
                        SELECT_ReturBeli()
                        DGX_ReturBeli()

                        SUM_DB()
                        FORMAT_DGX()
                    End If
                Else
                    MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
                End If
            End If

        End If
    End Sub

    Private Sub txtKodeBrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBrg.KeyDown
        ' Enter looks up the typed code; F5 opens the product search form as an MDI child, with
        ' its Status set to "Purchase_Return".
        If e.KeyCode = Keys.Enter Then
            CEK_Barang()
        ElseIf e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Purchase_Return"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub txtNamaBrg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang2()
        ElseIf e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Purchase_Return"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown

        ' Only a non-empty quantity is accepted. This is the step that fills Harga and Qty for the
        ' next insert.
        If e.KeyCode = Keys.Enter And txtQty.Text <> "" Then
            Harga = txtHarga.Text
            Qty = txtQty.Text
            HITUNG()
            txtKet.Focus()
        End If
    End Sub

    Private Sub txtKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKet.KeyDown
        ' A non-empty note commits the line. It inserts the row, reloads and formats the grid,
        ' recomputes the total from the database, clears the entry boxes and enables saving.
        If e.KeyCode = Keys.Enter And txtKet.Text <> "" Then
            Call INS_Detail()
            Call SELECT_ReturBeli()
            Call DGX_ReturBeli()
            Call FORMAT_DGX()
            Call SUM_DB()
            Call CLEAR_TEXT()

            btnSimpan.Enabled = True
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click

        ' Opens the cash drawer only when a printer is configured and the drawer option is on.
        If My.Settings.Printer_Name <> "No Printer" And My.Settings.Drawer = True Then Call OpenCashdrawer()


        ' In "Simpan" mode no header row exists yet, so the key rows are inserted first. In
        ' "Update" mode only the update below runs.
        If btnSimpan.Text = "Simpan" Then
            INS_NUM()
            If My.Settings.Auto_Journal = True Then
                Call INS_NUM_JURNAL()
            End If
        End If

        Call UPDATE_ReturBeli()
        ' Every method other than "Cash" creates a payable entry. If that insert failed, the save
        ' stops here, leaving the form filled and skipping the invoice update, the journal and the
        ' reset.
        If cboMetode.Text <> "Cash" Then
            Call INS_Hutang()
            If Not Hutang_Tersimpan Then Exit Sub
            Call UPDATE_BeliHead()
        End If
        If My.Settings.Auto_Journal = True Then
            ' The "Edit" path deletes the old detail lines before inserting new ones, so a re-save
            ' leaves one credit line and one debit line. Both paths update the head first.
            Call CEK_DETAIL_JURNAL()
            If Status_Jurnal = "Edit" Then
                Call UPDATE_HEAD_JURNAL()
                Call DELETE_DETAIL_JURNAL()
                Call INS_JURNAL_DETAIL_Persediaan()
                ' The debit account follows the method: cash for "Cash", the payable account
                ' otherwise.
                If cboMetode.Text = "Cash" Then
                    Call INS_JURNAL_DETAIL_Kas()
                Else
                    INS_JURNAL_DETAIL_Hutang()
                End If
            Else
                Call UPDATE_HEAD_JURNAL()
                Call INS_JURNAL_DETAIL_Persediaan()
                If cboMetode.Text = "Cash" Then
                    Call INS_JURNAL_DETAIL_Kas()
                Else
                    INS_JURNAL_DETAIL_Hutang()
                End If
            End If
        End If
        Call CLEAR_ALL_TEXT()
        btnSimpan.Enabled = False
        MsgBox("Data Tersimpan", MsgBoxStyle.Information)

        ' New numbers are generated after the reset, because CLEAR_ALL_TEXT empties txtNoTrx.
        GET_NUM()
        GET_NUM_JURNAL()
        GET_NUM_Hutang()

        txtKodeBrg.Select()
    End Sub


    Private Sub Purchase_Return_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shrinks the form so that it fits the parent window's height minus the ribbon, the status
        ' strip and a 30-pixel margin.
        If Me.Size.Height > ((MDI_Parent.Height - MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height) - 30 Then
            Me.Size = New Size(Me.Width, ((MDI_Parent.Height - MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height) - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Picks the background colour for style indexes 0 to 9; any other value leaves the
        ' designer colour.
        If My.Settings.Style = 0 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        ElseIf My.Settings.Style = 1 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        ElseIf My.Settings.Style = 2 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        ElseIf My.Settings.Style = 3 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        ElseIf My.Settings.Style = 4 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        ElseIf My.Settings.Style = 5 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        ElseIf My.Settings.Style = 6 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        ElseIf My.Settings.Style = 7 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        ElseIf My.Settings.Style = 8 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        ElseIf My.Settings.Style = 9 Then
            Me.BackColor = System.Drawing.Color.White
        End If

        ' Picks a background image by theme name; an unlisted name leaves the current image.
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
        SELECT_Lokasi()
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With
        ' Only two payment methods are offered, and "Potong Nota" is the default.
        With cboMetode
            .Items.Add("Cash")
            .Items.Add("Potong Nota")
            .Text = "Potong Nota"
        End With


        Call GET_NUM()
        Call GET_NUM_JURNAL()
        Call GET_NUM_Hutang()
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = False
        ' Starts with supplier code "000" and looks it up, so the name box is filled before the
        ' user types.
        txtKode_S.Text = "000"
        CEK_Supplier()
        txtKode_S.Select()
        ' Sisa_Faktur starts at 0 for each newly opened form.
        Sisa_Faktur = 0

        If My.Settings.MultiLocation = False Then
            cboLocation.Enabled = False
        End If

        ' DoEvents lets pending window messages, such as painting, run before the possibly large
        ' product list is loaded.
        If My.Settings.PopulateCombo = True Then
            Application.DoEvents()
            Call Populate_Combo()
        End If

    End Sub

    ''' <summary>
    ''' Lines are written to ReturBeli as they are entered, so closing with rows in the grid offers
    ''' to delete them all. The header row is created only when saving, so there is none to remove.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If DGX.RowCount > 0 Then
            Msg = MsgBox("Data belum Tersimpan. Batalkan Transaksi?", MsgBoxStyle.YesNo)
            If Msg = vbYes Then
                Status_Delete = "Delete All"
                Call DEL_ReturBeli()
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub


    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        ' Only digits, the decimal point and Backspace (character code 8) are accepted; any other
        ' key is blanked out.
        If InStr("0123456789.", CStr(e.KeyChar)) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKodeBrg.Select()
        End If
    End Sub

    Private Sub dtTanggal_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        ' Regenerates the return number whenever the date picker changes.
        GET_NUM()
    End Sub

    ''' <summary>
    ''' Enter re-formats the price. With multiple locations enabled, focus moves to the location
    ''' box, which validates the location before setting quantity 1; otherwise quantity 1 is set
    ''' here.
    ''' </summary>
    Private Sub txtHPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtHarga.Text <> "" Then
                txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")
                If My.Settings.MultiLocation = True Then
                    cboLocation.Select()
                Else

                    txtQty.Text = 1
                    txtQty.Select()
                End If
            End If
        End If
    End Sub

    Private Sub txtHPP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHarga.KeyPress
        If InStr("0123456789.", CStr(e.KeyChar)) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub


    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Barang
            .MdiParent = MDI_Parent
            .Status = "Purchase_Return"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Only a location found by CEK_Lokasi lets entry continue to the quantity box, with a default
    ''' of 1.
    ''' </summary>
    Private Sub cboLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call CEK_Lokasi()
            If StatusLokasi = True Then
                txtQty.Text = 1
                txtQty.Select()
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Sub btnCariMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariMember.Click
        With Find_Supplier
            .Status = "Purchase_Return"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter looks up the supplier code; F5 triggers the supplier search button.
    ''' </summary>
    Private Sub txtKode_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_S.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Supplier()
        ElseIf e.KeyCode = Keys.F5 Then
            btnCariMember.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Opens the purchase list with Purchase_State set to "From Purchase_Return".
    ''' </summary>
    Private Sub btnCariFaktur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariFaktur.Click
        With Purchase_List
            .Purchase_State = "From Purchase_Return"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
