' Prepares and reads the data behind the sales-order form. On first load it looks up the default
' customer, works out a new invoice number and inserts placeholder header rows for it, then sets
' the form's initial state. Helper routines fill shared DataSet and DataTable fields from SQL
' Server and bind the item and salesman combo boxes. Each routine opens the shared SQL_Conn, runs
' one command and closes it, so the calls must run one after another. GET_NUM must run before
' INS_NUM and INS_NUM_ORDER, because both insert whatever invoice number is in txtNoFak.
Imports System.Data.SqlClient
Imports System.Windows.Forms.Keys
Imports DevComponents.DotNetBar
Partial Public Class Sales_Order
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The customer lookup runs before numbering, so the price type is already in cboHarga when the
    ''' form opens. GET_NUM then writes txtNoFak, which the two insert routines read straight after.
    ''' </summary>
    Sub FIRST_LOAD()
        'Mendefinisikan Kode Perusahaan
        txtKode_C.Text = "000"
        'pengecekan Customer dan munculkan tipe harga
        CEK_Customer()

        'Disabled Button Save
        btnSimpan.Enabled = False
        txtKode_C.Enabled = True
        'Membuat no faktur
        GET_NUM()

        'Nambah tabel JualHead cuma no faktur
        INS_NUM()
        'Nambah data tabel JualHeadOrder cuma no faktur
        INS_NUM_ORDER()

        'Buat no Jurnal Otomatis
        If My.Settings.Auto_Journal = True Then
            GET_NUM_JURNAL()
            INS_NUM_JURNAL()
        End If
        'Mendefinisikan tanggal hari ini
        lblDate.Text = Strings.Format(Date.Today.Date, "dd MMMM yyyy")

        'Mendefinisikan status penjualan langsung
        Status_Sales = "Cash Sales"

        'Mendefinisikan Enable atau Disable Form Sales_Order Menu Edit
        SimpanToolStripMenuItem.Enabled = False
        BayarToolStripMenuItem.Enabled = False
        lblBayar.Enabled = False
        'Memunculkan tanggal hari ini
        lblDate.Text = Date.Today
        txtKode_C.Select()

        'Set Quantity selalu 1
        If Auto_Qty = True Then
            ' These settings are only ever switched on here; a False value leaves the check boxes
            ' as they already are.
            chkQty.CheckState = CheckState.Checked
        End If

        'Set Diskon Default Persen
        If Auto_Disc = True Then
            chkDisc.CheckState = CheckState.Checked
            rdoPercent.Checked = True
        End If
        'Tanggal default sekarang
        dtKirim.Value = Date.Today.Date
    End Sub

    ''' <summary>
    ''' Both combo boxes bind to the same DataTable, so they share one position in the form's
    ''' BindingContext. Picking a code therefore also moves the name box to the matching row, and
    ''' the reverse. The dataset is cleared before Fill so reloading does not add duplicate rows.
    ''' Text is set to an empty string afterwards so neither box shows a selection.
    ''' </summary>
    Sub Populate_Combo()
        Try
            cmdcboBarang = New SqlCommand
            cmdcboBarang.Connection = SQL_Conn.Open
            cmdcboBarang.CommandType = CommandType.Text
            cmdcboBarang.CommandText = "Select * From Barang"
            dacboBarang = New SqlDataAdapter(cmdcboBarang)
            dscboBarang.Clear()
            dacboBarang.Fill(dscboBarang, "MDT_cboBarang")
            SQL_Conn.Close()
            dtcboBarang = dscboBarang.Tables("MDT_cboBarang")
            With txtKodeBarang
                .DataSource = dscboBarang.Tables("MDT_cboBarang")
                .DisplayMember = "Kode"
                .ValueMember = "Kode"
                .Text = ""
            End With
            With txtNamaBarang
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

    Sub SELECT_JualHeadOrder()
        Try
            ' Fill adds rows to a table that already exists under the same name, so the old rows
            ' are cleared first. The query text comes from strSQLJualHeadOrder, which must be set
            ' before this call.
            dtJualHeadOrder.Clear()

            cmdJualHeadOrder = New SqlCommand
            cmdJualHeadOrder.Connection = SQL_Conn.Open
            cmdJualHeadOrder.CommandType = CommandType.Text
            cmdJualHeadOrder.CommandText = strSQLJualHeadOrder

            daJualHeadOrder = New SqlDataAdapter(cmdJualHeadOrder)
            daJualHeadOrder.Fill(dsJualHeadOrder, "MDT_JualHeadOrder")

            dtJualHeadOrder = dsJualHeadOrder.Tables("MDT_JualHeadOrder")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the JualHeadOrder row for the invoice number currently in txtNoFak and empties the
    ''' local table.
    ''' </summary>
    Sub DELETE_JualHeadOrder()
        dtJualHeadOrder.Clear()
        cmdJualHeadOrder = New SqlCommand
        With cmdJualHeadOrder
            .Connection = SQL_Conn.Open
            .CommandType = CommandType.Text
            .CommandText = "Delete From JualHeadOrder Where NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
        End With
        Try
            cmdJualHeadOrder.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Uses the cmdJualHeadOrder field even though it deletes from JualHead, so it replaces any
    ''' command left in that field.
    ''' </summary>
    Sub DELETE_JualHead()
        dtJualHeadOrder.Clear()
        cmdJualHeadOrder = New SqlCommand
        With cmdJualHeadOrder
            .Connection = SQL_Conn.Open
            .CommandType = CommandType.Text
            .CommandText = "Delete From JualHead Where NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
        End With
        Try
            cmdJualHeadOrder.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    Sub SELECT_JualDetailTemp()
        Try
            dtJualDetailTemp.Clear()

            cmdJualDetailTemp = New SqlCommand
            cmdJualDetailTemp.Connection = SQL_Conn.Open
            cmdJualDetailTemp.CommandType = CommandType.Text
            cmdJualDetailTemp.CommandText = strSQLJualDetailTemp

            daJualDetailTemp = New SqlDataAdapter(cmdJualDetailTemp)
            daJualDetailTemp.Fill(dsJualDetailTemp, "MDT_JualDetailTemp")

            dtJualDetailTemp = dsJualDetailTemp.Tables("MDT_JualDetailTemp")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Sub SELECT_JualDetailOrder()
        Try
            dtJualDetailOrder.Clear()

            cmdJualDetailOrder = New SqlCommand
            cmdJualDetailOrder.Connection = SQL_Conn.Open
            cmdJualDetailOrder.CommandType = CommandType.Text
            cmdJualDetailOrder.CommandText = strSQLJualDetailOrder

            daJualDetailOrder = New SqlDataAdapter(cmdJualDetailOrder)
            daJualDetailOrder.Fill(dsJualDetailOrder, "MDT_JualDetailOrder")

            dtJualDetailOrder = dsJualDetailOrder.Tables("MDT_JualDetailOrder")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The combo box is bound after the Try block, so binding runs even when the query failed.
    ''' </summary>
    Sub SELECT_Salesman()
        Try
            cmdSalesman = New SqlCommand
            cmdSalesman.Connection = SQL_Conn.Open
            cmdSalesman.CommandType = CommandType.Text
            cmdSalesman.CommandText = "Select * From Salesman"
            daSalesman = New SqlDataAdapter(cmdSalesman)
            dsSalesman.Clear()
            daSalesman.Fill(dsSalesman, "MDT_Salesman")
            SQL_Conn.Close()
            dtSalesman = dsSalesman.Tables("MDT_Salesman")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try

        With cboSalesman
            ' With more than ten salesmen the existing drop-down style is kept. With ten or fewer
            ' the list is locked to DropDownList, so only listed names can be chosen.
            If dtSalesman.Rows.Count > 10 Then
            Else
                .DropDownStyle = ComboBoxStyle.DropDownList
            End If
            .DataSource = dsSalesman.Tables("MDT_Salesman")
            .DisplayMember = "Salesman"
            .ValueMember = "Salesman"
        End With
    End Sub

    ''' <summary>
    ''' The invoice number is "F" + Terminal_ID + today's yyMMdd + a three-digit daily sequence. MAX
    ''' over the LIKE prefix returns the highest number issued today on this terminal.
    ''' </summary>
    Sub GET_NUM()
        Dim n As Integer
        Dim Max_Num As Integer
        Dim NUM As String
        Dim ID As String

        Dim cmd As New SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM JualHead WHERE NoFaktur LIKE @Prefix", SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@Prefix", "F" & My.Settings.Terminal_ID & "" & Strings.Format(Today, "yyMMdd") & "%")
        Dim IDMAX As Object = cmd.ExecuteScalar

        ' MAX over no matching rows returns DBNull, so the first invoice of the day starts at 1.
        If IDMAX Is System.DBNull.Value Then
            Max_Num = 1
            NUM = 1
        Else
            ' Removes the first nine characters and keeps only the sequence. This matches the
            ' prefix only when Terminal_ID is two characters long (1 + 2 + 6 = 9). Example: "F01"
            ' + six date digits + "007" leaves "007", which becomes 7, then 8.
            Max_Num = IDMAX.Remove(0, 9)
            Max_Num = Max_Num + 1
            NUM = Max_Num.ToString
        End If
        n = NUM.Length

        ' Pads the sequence to three digits: 8 gives "00" + "8", 42 gives "0" + "42", and 123 gets
        ' no padding. At 1000 or more, ID stays Nothing, which & joins as empty text, so the
        ' sequence simply grows to four digits.
        If n = 1 Then
            ID = "00"
        ElseIf n = 2 Then
            ID = "0"
        ElseIf n = 3 Then
            ID = ""
        End If
        'NoTransaksi F+Terminal_ID+Tanggal(yyMMdd)+00+1(id)
        NUM = "F" & My.Settings.Terminal_ID & "" & Strings.Format(Date.Today, "yyMMdd") & "" & ID & Max_Num.ToString

        txtNoFak.Text = NUM
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the invoice number in JualHeadOrder by inserting a row that supplies only NoFaktur.
    ''' The connection is closed on both the success path and the error path.
    ''' </summary>
    Sub INS_NUM_ORDER()
        cmdJualHeadOrder = New SqlCommand
        With cmdJualHeadOrder
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into JualHeadOrder(NoFaktur)VALUES(@NoFaktur)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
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
    ''' Does the same for JualHead. Running GET_NUM again before this row exists would return the
    ''' same number.
    ''' </summary>
    Sub INS_NUM()
        cmdJualHeadOrder = New SqlCommand
        With cmdJualHeadOrder
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into JualHead(NoFaktur)VALUES(@NoFaktur)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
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
    ''' Looks up the code in txtKode_C in Customer_Detail. The Telepon column is stored in Regions.
    ''' </summary>
    Sub CEK_Customer()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Customer_Detail WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode_C.Text)
        End With
        Try
            Reader = cmd.ExecuteReader()
            If Reader.Read Then
                txtNama_C.Text = Reader.Item("Nama")
                ' Example: a balance of 1234567.8 is shown as "1,234,568". The group separator
                ' follows the current culture.
                txtHutang.Text = Strings.Format(CDec(Reader.Item("Saldo")), "###,##0")
                Alamat_C = Reader.Item("Alamat")
                Regions = Reader.Item("Telepon")
                cboHarga.Text = Reader.Item("TipeHarga")

                'Konversi Harga Jika Grid > 0
                If DGX.RowCount > 0 Then

                    ' Only asked when the grid already holds items, since changing the customer
                    ' can change the price type.
                    Msg = MsgBox("Status Harga berubah. Ubah data yang sudah terinput?", MsgBoxStyle.YesNo)
                    If Msg = vbYes Then

                        ' Reprices the items using the routine that matches the price-type text.
                        ' "Grosir" and "Grosir Special" each have their own routine, and any other
                        ' text falls through to the default one. The grid is then rebuilt and the
                        ' totals are recalculated.
                        If cboHarga.Text = "Grosir" Then
                            JualDetailTemp_QG()
                        ElseIf cboHarga.Text = "Grosir Special" Then
                            JualDetailTemp_QGS()
                        Else
                            JualDetailTemp_Q()
                        End If

                        INS_DGX()
                        SUM_DB()
                        ' Separate goods and service totals are only recalculated when the
                        ' Usaha_Jasa setting is on.
                        If My.Settings.Usaha_Jasa = True Then
                            SUM_BRG()
                            SUM_JASA()
                        End If

                    End If
                End If

                txtKodeBarang.Focus()
            Else
                ' When no customer matches, the name and price fields keep their previous values.
                ' The code text is selected so it can be typed over.
                Msg = MsgBox("Customer dengan kode " & txtKode_C.Text & " Tidak ditemukan. Masukkan kembali kode Customer atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtKode_C.SelectAll()
            End If

            SQL_Conn.Close()

        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

End Class
