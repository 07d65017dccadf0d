' A read-only view of one saved sales record: the detail lines are loaded by the number in
' txtNoFak, totals are shown, and the slip can be reprinted through Crystal Reports. INS_DGX fills
' the grid from JualDetailTemp, and SUM_DB, SUM_BRG and SUM_JASA fill the total boxes from that
' same table. Pressing Enter in txtBayar works out Sisa, and pressing Enter in txtJW sets txtJT
' and enables btnReprint. btnRePrint_Click then runs GET_System, loads a report, and GET_Parameter
' passes it the shared values. Every database routine opens the shared SQL_Conn itself and closes
' it again, and most reads go through the shared Reader. Closing the form deletes the invoice's
' JualDetailTemp rows.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

'Jenis
'1 = resep
'2 = Bebas
Public Class Sales_Faktur_ReadOnly

    'field variables
    Dim Status_Trx As String
    ''' <summary>
    ''' Sisa is set only in txtBayar_KeyDown. INS_HEAD, UPDATE_HEAD and UPDATE_HEAD_ORDER read it to
    ''' choose the Lunas flag, so that key handler must run before any of them if the flag is to
    ''' match txtSisa.
    ''' </summary>
    Dim Subtotal As Double, SubHPP As Double, Harga2 As Double, Disc As Double, Disc2 As Double, SubDiscount1 As Double, SubDiscount As Double, Bayar As Double, Sisa As Double
    Public strIDx As String
    ''' <summary>
    ''' This is the mode switch for DEL_JualDetailTemp. Only the value "Del_One" deletes a single
    ''' row. Any other value, including the initial Nothing, deletes every row for the invoice. The
    ''' value is reset to "Del_All" after each call.
    ''' </summary>
    Dim DGX_DEL As String
    Dim Stock As Double, Stocked As Boolean, Sat_Goss As Double
    Dim Qty As Double
    Dim Status_Jurnal As String
    Dim Total As Double, TotalHPP As Double, GrandTotal As Double
    ''' <summary>
    ''' GET_System fills Promo, and GET_Parameter fills Pay from txtBayar just before both are sent
    ''' to the report.
    ''' </summary>
    Public Pay As Double, Promo As String
    Dim Status_Bayar As String
    Public Kembali As Double
    Dim Jenis As Integer
    Dim Adding As Boolean
    Dim Idx As Integer
    Public Jenis_Sales As String
    Dim OldQty As Double
    Dim OldSubHPP As Double
    Dim OldSubTotal As Double
    Dim OldSubDisc As Double
    Dim StatusHarga As String, HargaLama As Double, HargaBaru As Double
    Dim StatusLokasi As Boolean
    Public Status_Sales As String
    Dim EditDG As Boolean
    ''' <summary>
    ''' CEK_HEAD sets this to True only when a JualHead row exists for txtNoFak. Any error, or no
    ''' match, leaves it False.
    ''' </summary>
    Dim HeadStatus As Boolean

    ''' <summary>
    ''' Prepares the form for the default customer code "000". CEK_Customer runs straight away, so
    ''' the name, balance and address fields come from that customer record before the user types
    ''' anything.
    ''' </summary>
    Public Sub FIRST_LOAD()
        txtKode_C.Text = "000"
        CEK_Customer()
        btnReprint.Enabled = False
        txtKode_C.Enabled = True
        lblDate.Text = Format(Date.Today.Date, "dd MMMM yyyy")
        Status_Sales = "Cash Sales"

        SimpanToolStripMenuItem.Enabled = False

        RePrintMenu.Enabled = False
        lblBayar.Enabled = False

        ' This overwrites the long date format set a few lines above, so the label ends up in the
        ' culture's default date text. txtJW_KeyDown converts that text back to a Date, and the
        ' head and detail writers send it as the date parameter.
        lblDate.Text = Date.Today
        txtKode_C.Select()
    End Sub
    ''' <summary>
    ''' Refills the shared JualHead data set from whatever query is in strSQLJualHead, so that
    ''' string must be set before the call. Clearing dtJualHead first keeps Fill from appending onto
    ''' rows left by an earlier load. On failure the error is shown and the connection is still
    ''' closed.
    ''' </summary>
    Public Sub SELECT_JualHead()
        Try 'KONEKSI GAGAL
            dtJualHead.Clear()
            cmdJualHead = New SqlCommand
            ' SQL_Conn.Open supplies the command's connection. Each path below, success or
            ' failure, ends with SQL_Conn.Close, so no open connection is left behind by this
            ' routine.
            cmdJualHead.Connection = SQL_Conn.Open
            cmdJualHead.CommandType = CommandType.Text
            cmdJualHead.CommandText = strSQLJualHead
            daJualHead = New SqlDataAdapter(cmdJualHead)
            daJualHead.Fill(dsJualHead, "MDT_JualHead")
            dtJualHead = dsJualHead.Tables("MDT_JualHead")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" + ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same fill pattern as SELECT_JualHead, driven by strSQLJualDetailTemp. INS_DGX sets that
    ''' query to the current invoice's lines before calling this.
    ''' </summary>
    Public Sub SELECT_JualDetailTemp()
        Try 'KONEKSI GAGAL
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
            MsgBox("Program error" + ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same fill pattern again, for the JualDetail query held in strSQLJualDetail.
    ''' </summary>
    Public Sub SELECT_JualDetail()
        Try 'KONEKSI GAGAL
            dtJualDetail.Clear()
            cmdJualDetail = New SqlCommand
            cmdJualDetail.Connection = SQL_Conn.Open
            cmdJualDetail.CommandType = CommandType.Text
            cmdJualDetail.CommandText = strSQLJualDetail
            daJualDetail = New SqlDataAdapter(cmdJualDetail)
            daJualDetail.Fill(dsJualDetail, "MDT_JualDetail")
            dtJualDetail = dsJualDetail.Tables("MDT_JualDetail")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" + ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The query is fixed here, returning only Akun_Daftar rows with CF=1. The whole dsAkun data
    ''' set is cleared before the fill, so each call replaces the previous list rather than adding
    ''' to it.
    ''' </summary>
    Public Sub SELECT_Akun()
        Try 'KONEKSI GAGAL
            cmdAkun = New SqlCommand
            cmdAkun.Connection = SQL_Conn.Open
            cmdAkun.CommandType = CommandType.Text
            cmdAkun.CommandText = "Select * From Akun_Daftar Where CF=1"
            daAkun = New SqlDataAdapter(cmdAkun)
            dsAkun.Clear()
            daAkun.Fill(dsAkun, "MDT_Akun")
            SQL_Conn.Close()
            dtAkun = dsAkun.Tables("MDT_Akun")

        Catch ex As Exception
            MsgBox("Program Error" + ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up one Customer_Detail row by the code in txtKode_C, passed as a parameter. On a hit
    ''' it fills the visible fields and stores the address and phone in the shared Alamat_C and
    ''' Regions values, which GET_Parameter later sends to the report as "Alamat_C" and "Region". On
    ''' a miss it shows a message and selects the code so the user can type over it.
    ''' </summary>
    Public Sub CEK_Customer()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Customer_Detail WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode_C.Text)
        End With
        Reader = cmd.ExecuteReader
        If Reader.Read Then
            txtNama_C.Text = Reader.Item("Nama")
            ' The "###,##0" pattern drops decimals and groups thousands with the current culture's
            ' separators. With a comma separator, 1234567.6 shows as 1,234,568.
            txtHutang.Text = Format(CDec(Reader.Item("Saldo")), "###,##0")
            Alamat_C = Reader.Item("Alamat")
            ' The Telepon column goes into Regions, and GET_Parameter passes Regions to the
            ' report's "Region" parameter.
            Regions = Reader.Item("Telepon")
            chkGrosir.Checked = Reader.Item("Grosir")
            btnReprint.Focus()
        Else
            Msg = MsgBox("Customer dengan kode " & txtKode_C.Text & " Tidak ditemukan. Masukkan kembali kode Customer atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKode_C.SelectAll()
        End If
        ' The reader is closed before the connection. The Reader object is shared, and later
        ' routines assign a new reader to it.
        Reader.Close()
        SQL_Conn.Close()
    End Sub
    Public Sub INS_DGX()
        ' The invoice number is put straight into the SQL text, with each single quote doubled so
        ' the literal stays closed. Ordering by Idx lists the lines in their stored sequence.
        strSQLJualDetailTemp = "Select * From JualDetailTemp Where NoFak='" & txtNoFak.Text.Replace("'", "''") & "' Order By Idx"
        SELECT_JualDetailTemp()
        With DGX
            ' The grid is bound through the data set's DefaultViewManager plus a DataMember, so it
            ' shows the MDT_JualDetailTemp table that SELECT_JualDetailTemp has just filled.
            .DataSource = dsJualDetailTemp.DefaultViewManager
            .DataMember = "MDT_JualDetailTemp"
        End With
        ' FORMAT_DGX must run after binding because it addresses columns by position, 0 to 15. The
        ' query's column order therefore decides which field gets which width and format.
        FORMAT_DGX()
    End Sub
    ''' <summary>
    ''' Makes the grid display-only: cells change only through code, and the empty new-row line is
    ''' hidden. It then lays out the bound columns by index. Columns 0, 3, 6, 11 and 14 are hidden,
    ''' and the money columns are right-aligned with thousand grouping.
    ''' </summary>
    Public Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            ' The alternating row colour copies the form's BackColor, which Sales_Load sets from
            ' the chosen visual style.
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .ScrollBars = ScrollBars.Vertical

            .Columns(0).Visible = False
            .Columns(1).Width = 40
            .Columns(1).HeaderText = "No"
            .Columns(2).HeaderText = "Tanggal"
            .Columns(2).Width = 70
            .Columns(3).Visible = False
            .Columns(4).HeaderText = "Kode"
            .Columns(4).Width = 100
            .Columns(5).HeaderText = "Nama Barang"
            .Columns(5).Width = 200
            .Columns(6).Visible = False
            With .Columns(7)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(8)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(9)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Column 9 keeps one decimal place, so a quantity such as 2.5 shows as 2.5 rather
                ' than being rounded like the money columns.
                .DefaultCellStyle.Format = "###,##0.0"
            End With
            .Columns(10).Width = 80
            .Columns(11).Visible = False
            With .Columns(12)
                .Width = 110
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(13)
                .HeaderText = "Sub Disc"
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(14).Visible = False
            .Columns(15).Width = 50
        End With
    End Sub

    ''' <summary>
    ''' Sums SubHPP, Subtotal and SubDiscount for the current invoice in a single query. ISNULL
    ''' turns the sums into 0 when the invoice has no lines, so the CDec calls below never see
    ''' DBNull. The grand total is the Subtotal sum minus the discount sum: subtotals of 150,000
    ''' with 10,000 discount give 140,000.
    ''' </summary>
    Public Sub SUM_DB()
        cmdSumJualDetailTemp = New SqlCommand
        With cmdSumJualDetailTemp
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .CommandText = "SELECT ISNULL(SUM(SubHPP),0), ISNULL(SUM(Subtotal),0),ISNULL(SUM(SubDiscount),0) FROM JualDetailTemp WHERE NoFak=@NoFak"
        End With
        Reader = cmdSumJualDetailTemp.ExecuteReader
        While Reader.Read
            TotalHPP = Reader.GetValue(0)
            ' txtTotalHPP receives the raw sum without the thousands format used by the other
            ' boxes.
            txtTotalHPP.Text = Reader.GetValue(0)
            Total = Reader.GetValue(1)
            txtTotal.Text = Format(CDec(Reader.GetValue(1)), "###,##0")
            txtTotalDisc.Text = Format(CDec(Reader.GetValue(2)), "###,##0")
            txtGrandTotal.Text = Format(CDec(Reader.GetValue(1) - Reader.GetValue(2)), "###,##0")
        End While
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Totals the lines whose Jenis differs from My.Settings.Jasa, net of their discounts. These
    ''' sums have no ISNULL, so when no line matches, SUM returns DBNull. The subtraction then
    ''' throws, and the Catch shows 0 instead.
    ''' </summary>
    Public Sub SUM_BRG()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Jasa", My.Settings.Jasa)
            .CommandText = "SELECT SUM(Subtotal),SUM(SubDiscount) FROM JualDetailTemp WHERE NoFak=@NoFak And Jenis<>@Jasa"
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                txtTotalBrg.Text = Format(CDec(Reader.GetValue(0) - Reader.GetValue(1)), "###,##0")
            End While
        Catch ex As Exception
            txtTotalBrg.Text = Format(0D, "###,##0")
        End Try
        ' The connection is closed after the Try as well, so both the normal path and the
        ' zero-fallback path release it.
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' The mirror of SUM_BRG for lines whose Jenis equals My.Settings.Jasa. It uses the same
    ''' DBNull-to-zero fallback when the invoice has no such lines.
    ''' </summary>
    Public Sub SUM_JASA()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Jasa", My.Settings.Jasa)
            .CommandText = "SELECT SUM(Subtotal),SUM(SubDiscount) FROM JualDetailTemp WHERE NoFak=@NoFak And Jenis=@Jasa"
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                txtTotalJasa.Text = Format(CDec(Reader.GetValue(0) - Reader.GetValue(1)), "###,##0")
            End While
        Catch ex As Exception
            txtTotalJasa.Text = Format(0D, "###,##0")
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Only checks whether a head row exists for txtNoFak; no field of it is read. Any read error
    ''' is treated the same as "not found".
    ''' </summary>
    Public Sub CEK_HEAD()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM JualHead WHERE NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                HeadStatus = True
            Else
                HeadStatus = False
            End If
            Reader.Close()
        Catch ex As Exception
            HeadStatus = False
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Writes a JualHead row with no column list, so the eleven values must stay in the table's
    ''' column order. The money boxes hold formatted text such as "140,000", which Convert.ToDecimal
    ''' parses using the current culture. An empty customer code is stored as "000". Lunas is "0"
    ''' while the Sisa field is above zero and "1" otherwise.
    ''' </summary>
    Public Sub INS_HEAD()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO JualHead VALUES(@NoFaktur,@TglFaktur,@JTempo,@Customer, @Total,@Discount, @Bayar, @Sisa, @Jurnal_ID,@SalesType,@Lunas)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            .Parameters.AddWithValue("@TglFaktur", lblDate.Text)
            .Parameters.AddWithValue("@JTempo", txtJT.Text)
            If txtKode_C.Text = "" Then
                .Parameters.AddWithValue("@Customer", "000")
            Else
                .Parameters.AddWithValue("@Customer", txtKode_C.Text)
            End If
            .Parameters.AddWithValue("@Total", Convert.ToDecimal(txtTotal.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(txtTotalDisc.Text))
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Sisa", Convert.ToDecimal(txtSisa.Text))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@SalesType", "Faktur")
            If Sisa > 0 Then
                .Parameters.AddWithValue("@Lunas", "0")
            Else
                .Parameters.AddWithValue("@Lunas", "1")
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
    ''' Rewrites every JualHead field except the key, using the same values and the same Lunas rule
    ''' as INS_HEAD, for the row whose NoFaktur matches txtNoFak.
    ''' </summary>
    Public Sub UPDATE_HEAD()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Update JualHead Set TglFaktur=@TglFaktur,JTempo=@JTempo,Customer=@Customer, Total=@Total,Discount=@Discount, Bayar=@Bayar, Sisa=@Sisa, Jurnal_ID=@Jurnal_ID,SalesType=@SalesType,Lunas=@Lunas WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            .Parameters.AddWithValue("@TglFaktur", lblDate.Text)
            .Parameters.AddWithValue("@JTempo", txtJT.Text)
            If txtKode_C.Text = "" Then
                .Parameters.AddWithValue("@Customer", "000")
            Else
                .Parameters.AddWithValue("@Customer", txtKode_C.Text)
            End If
            .Parameters.AddWithValue("@Total", Convert.ToDecimal(txtTotal.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(txtTotalDisc.Text))
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Sisa", Convert.ToDecimal(txtSisa.Text))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@SalesType", "Faktur")
            If Sisa > 0 Then
                .Parameters.AddWithValue("@Lunas", "0")
            Else
                .Parameters.AddWithValue("@Lunas", "1")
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
    ''' Updates the matching JualHeadOrder row. The date label goes into TglKirim and Terkirim is
    ''' set to "1". The totals, customer and Lunas are taken the same way as in UPDATE_HEAD.
    ''' </summary>
    Public Sub UPDATE_HEAD_ORDER()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Update JualHeadOrder Set TglKirim=@TglKirim,Customer=@Customer, Total=@Total,Discount=@Discount, Bayar=@Bayar, Sisa=@Sisa, Jurnal_ID=@Jurnal_ID,SalesType=@SalesType,Lunas=@Lunas,Terkirim=@Terkirim WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            .Parameters.AddWithValue("@TglKirim", lblDate.Text)
            .Parameters.AddWithValue("@JTempo", txtJT.Text)
            If txtKode_C.Text = "" Then
                .Parameters.AddWithValue("@Customer", "000")
            Else
                .Parameters.AddWithValue("@Customer", txtKode_C.Text)
            End If
            .Parameters.AddWithValue("@Total", Convert.ToDecimal(txtTotal.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(txtTotalDisc.Text))
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Sisa", Convert.ToDecimal(txtSisa.Text))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@SalesType", "Faktur")
            If Sisa > 0 Then
                .Parameters.AddWithValue("@Lunas", "0")
            Else
                .Parameters.AddWithValue("@Lunas", "1")
            End If
            .Parameters.AddWithValue("@Terkirim", "1")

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
    ''' Copies the invoice's temp lines into JualDetail in one INSERT…SELECT. TglFak is replaced by
    ''' the date label, and DISTINCT collapses temp rows that are exact duplicates. An insert error
    ''' is shown, but the connection is still closed afterwards.
    ''' </summary>
    Public Sub INS_DETAIL()
        cmdJualDetail = New SqlCommand
        With cmdJualDetail
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO JualDetail(NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi) SELECT Distinct NoFak,Idx,@TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Like INS_DETAIL but targets JualDetailOrder, and it keeps each temp row's own TglFak instead
    ''' of the form's date.
    ''' </summary>
    Public Sub INS_DETAIL_Order()
        cmdJualDetailOrder = New SqlCommand
        With cmdJualDetailOrder
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO JualDetailOrder(NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi) SELECT Distinct NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Has no WHERE clause, so it empties JualDetailTemp for every invoice number, not just the one
    ''' on screen.
    ''' </summary>
    Public Sub DELL_ALL_JualDetailTemp()
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailTemp"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' In "Del_One" mode it deletes one line, taking its Idx from column 1 of the grid's current
    ''' row; that mode needs a current row to exist. In any other mode it deletes all lines of the
    ''' invoice. Both modes are limited to txtNoFak.
    ''' </summary>
    Public Sub DEL_JualDetailTemp()
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            If DGX_DEL = "Del_One" Then
                .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak AND Idx=@Idx"
                .Parameters.AddWithValue("@Idx", DGX(1, DGX.CurrentRow.Index).Value)
            Else
                .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak"
            End If
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
            ' Resets the mode after each call, so a single-row delete has to be requested again
            ' every time.
            DGX_DEL = "Del_All"
        End With
    End Sub
    ''' <summary>
    ''' Removes every saved JualDetail line for the invoice number in txtNoFak.
    ''' </summary>
    Public Sub DEL_JualDetail()
        cmdJualDetail = New SqlCommand
        With cmdJualDetail
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetail WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Removes every JualDetailOrder line for the invoice number in txtNoFak.
    ''' </summary>
    Public Sub DEL_JualDetailOrder()
        cmdJualDetailOrder = New SqlCommand
        With cmdJualDetailOrder
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailOrder WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Reloads the full Lokasi table into the shared data set, clearing it first so that rows are
    ''' not duplicated.
    ''' </summary>
    Public Sub SELECT_Lokasi()
        Try 'Lokasi
            cmdLokasi = New SqlCommand
            cmdLokasi.Connection = SQL_Conn.Open
            cmdLokasi.CommandType = CommandType.Text
            cmdLokasi.CommandText = "Select * From Lokasi"
            daLokasi = New SqlDataAdapter(cmdLokasi)
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")

        Catch ex As Exception
            MsgBox("Program Error" + ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the business details into shared values used by GET_Parameter. If the System table has
    ''' several rows, the loop keeps the last one. If reading fails, four of the values become "-",
    ''' but Promo keeps its earlier value.
    ''' </summary>
    Public Sub GET_System()
        'ambil data koperasi
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(NPWP),(Alamat),(Tlp),(Promo) FROM System"
        End With
        ' ExecuteReader sits outside the Try, so a failure while running the query goes to the
        ' caller. In btnRePrint_Click that caller's own handler shows it as a printing error.
        Reader = cmdSystem.ExecuteReader
        Try
            While Reader.Read
                Naper = Reader.Item("NamaPerusahaan")
                NPWP = Reader.Item("NPWP")
                Alamat = Reader.Item("Alamat")
                Telpon = Reader.Item("Tlp")
                Promo = Reader.Item("Promo")
            End While
        Catch ex As Exception
            Naper = "-"
            NPWP = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try

        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Pushes shared values and text-box contents into the loaded report's named parameters. Each
    ''' block repeats the same steps: get the field's current value list, add one discrete value,
    ''' and apply the list back. cryRpt must already be loaded, because the parameter definitions
    ''' come from its data definition.
    ''' </summary>
    Public Sub GET_Parameter()
        Cust = txtNama_C.Text.ToString
        ' Pay is a Double, so the formatted text in txtBayar is converted implicitly here.
        Pay = txtBayar.Text
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        crParameterFieldLocation = crParameterFieldDefinitions("Promo")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Promo
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Cust")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Cust
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Pay")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Pay
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("KEMBALI")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        ' The "KEMBALI" parameter always gets the fixed text "SISA", not an amount.
        crParameterDiscreteValue.Value = "SISA"
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("NPWP")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = NPWP
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat_C")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Alamat_C
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Region")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Regions
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Dibawah ini untuk report rptNota_Medium_Small.rpt
        crParameterFieldLocation = crParameterFieldDefinitions("JT")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtJT.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Dibawah ini untuk report rptNota_Medium.rpt
        crParameterFieldLocation = crParameterFieldDefinitions("Reprint")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        ' The "Reprint" parameter always gets the fixed text "Reprint" on this form.
        crParameterDiscreteValue.Value = "Reprint"
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' The "Barang" and "Jasa" parameters are set only in Usaha_Jasa mode. That is also the
        ' only mode in which btnRePrint_Click loads the Jasa report files.
        If My.Settings.Usaha_Jasa Then
            crParameterFieldLocation = crParameterFieldDefinitions("Barang")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue()
            crParameterDiscreteValue.Value = txtTotalBrg.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            crParameterFieldLocation = crParameterFieldDefinitions("Jasa")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue()
            crParameterDiscreteValue.Value = txtTotalJasa.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        End If

    End Sub

    ''' <summary>
    ''' Sets up appearance when the form loads. grpInfo is shown only in Usaha_Jasa mode. The form
    ''' is kept within the MDI client space, and its colour and background come from the saved
    ''' settings. The user labels are filled from shared login values.
    ''' </summary>
    Private Sub Sales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblNaper.Text = Naper

        If My.Settings.Usaha_Jasa Then
            grpInfo.Visible = True
        Else
            grpInfo.Visible = False
        End If

        ' Caps the height to the parent's height minus the ribbon, the status strip and 30 pixels.
        ' With a parent 800 high, a ribbon of 150 and a status strip of 22, the limit is 598. The
        ' width is left unchanged.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek


        ' Each style gets a matching back colour. A style not listed keeps the designer colour,
        ' and FORMAT_DGX reuses whichever colour results for alternate grid rows.
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Silver Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Windows7Blue Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Blue Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Black Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Metro Then Me.BackColor = Color.White


        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            ' "Green Doted" is the only theme that tiles its image; the others stretch theirs. A
            ' theme name not listed leaves the background as it was.
            Me.BackgroundImage = My.Resources.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
        lblUserID.Text = User_ID
        lblUserName.Text = Username
    End Sub

    ''' <summary>
    ''' Processes pending messages, then deletes temp lines before closing. Unless DGX_DEL was just
    ''' set to "Del_One", this removes every JualDetailTemp row for txtNoFak.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        System.Windows.Forms.Application.DoEvents()
        DEL_JualDetailTemp()
        Me.Close()
    End Sub

    Private Sub BayarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RePrintMenu.Click
        ' PerformClick raises Click only while the button can be selected. The menu item therefore
        ' does nothing until btnReprint is enabled.
        btnReprint.PerformClick()
    End Sub

    Private Sub TutupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutupToolStripMenuItem.Click
        btnClose.PerformClick()
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' The "hh" pattern is a 12-hour clock with no AM/PM marker, so 14:05:09 shows as 02:05:09.
        lblTime.Text = Format(Now, "hh:mm:ss")
    End Sub

    ''' <summary>
    ''' Opens the customer search form as an MDI child. Its Status is set to "Sales_Faktur" so that
    ''' the search form can tell which caller opened it.
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With Find_Customer
            .Status = "Sales_Faktur"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' On Enter, reads the grand total, treats an empty amount as 0 and reformats it, then caps it
    ''' at the grand total. With a grand total of 140,000, typing 150000 shows a message, resets the
    ''' amount to 140,000 and gives Sisa 0. Typing 100000 gives Sisa 40,000. Focus then moves to
    ''' txtJW, which gets 0 if it is empty.
    ''' </summary>
    Private Sub txtBayar_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBayar.KeyDown
        If e.KeyCode = Keys.Enter Then
            'Process
            GrandTotal = txtGrandTotal.Text
            'End Process
            If txtBayar.Text = "" Then txtBayar.Text = 0
            txtBayar.Text = Format(CDec(txtBayar.Text), "###,##0")
            Bayar = txtBayar.Text

            If Bayar > GrandTotal Then
                MessageBox.Show("Pembayaran lebih besar dari Total Penjualan. Pembayaran akan disesuaikan.")
                txtBayar.Text = Format(CDec(GrandTotal), "###,##0")
                Bayar = txtBayar.Text
            End If

            'Process
            Sisa = GrandTotal - Bayar
            txtSisa.Text = Format(CDec(Sisa), "###,##0")
            'End Process

            If txtJW.Text = "" Then txtJW.Text = 0
            txtJW.Select()
        End If
    End Sub
    Private Sub txtBayar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBayar.KeyPress
        ' Only digits, the dot and Backspace (code 8) pass through. Any other key has its
        ' character overwritten before it reaches the box.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub txtJW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJW.KeyDown
        ' On Enter with a value in txtJW, that many days are added to the date in lblDate to give
        ' txtJT; a value of 30 gives the date thirty days later. This is also where the reprint
        ' button becomes enabled after a fresh load.
        If e.KeyCode = Keys.Enter And Not txtJW.Text = "" Then
            Dim jw As Double = txtJW.Text
            Dim tanggal As Date = lblDate.Text
            txtJT.Text = DateAdd(DateInterval.Day, jw, tanggal)
            btnReprint.Enabled = True
        End If
    End Sub
    Private Sub txtJW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJW.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' GET_System runs first so that the shared business values are current before GET_Parameter
    ''' uses them. Only the "Medium" and "Medium Small" settings print. Any other Ukuran_Faktur
    ''' value falls through the Select silently.
    ''' </summary>
    Private Sub btnRePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReprint.Click
        GET_System()
        ReportType = My.Settings.Ukuran_Faktur
        Try
            Select Case ReportType
                Case "Medium"   ''F4-18cm*24cm
                    ' Closing the previous report before Load keeps an earlier document from
                    ' staying attached to the shared cryRpt object.
                    cryRpt.Close()
                    If My.Settings.Usaha_Jasa Then
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Jasa.rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium.rpt")
                    End If

                    ' The report filters JualDetailTemp by the invoice number, so the lines must
                    ' still be in the temp table at print time. Closing the form deletes them.
                    cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & txtNoFak.Text & "'"
                    Call GET_Parameter()
                    CR.ReportSource = cryRpt
                    ' "No Printer" leaves the printer stored in the report unchanged; any other
                    ' setting redirects the output to that printer.
                    If My.Settings.Printer_Name2 <> "No Printer" Then
                        cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name2
                    End If
                    Call DBLogon()
                    ' Parameters and database logon are applied before this call, and it prints
                    ' one uncollated copy.
                    cryRpt.PrintToPrinter(1, False, 1, 0)
                Case "Medium Small"  '/ 19cm*15cm
                    cryRpt.Close()
                    If My.Settings.Usaha_Jasa Then
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Jasa_Small.rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium_Small.rpt")
                    End If
                    ' Same filter as the Medium branch; only the report files differ, chosen by
                    ' Usaha_Jasa.
                    cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & txtNoFak.Text & "'"
                    Call GET_Parameter()
                    CR.ReportSource = cryRpt
                    If My.Settings.Printer_Name2 <> "No Printer" Then
                        cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name2
                    End If
                    Call DBLogon()
                    cryRpt.PrintToPrinter(1, False, 1, 0)

            End Select

        Catch ex As Exception
            MsgBox("Error On Printing" + ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub
    ''' <summary>
    ''' Choosing an account enables reprinting and moves focus to the button, so Enter can trigger
    ''' it next.
    ''' </summary>
    Private Sub cboAkun_SelectionChangeCommitted(sender As Object, e As EventArgs)
        btnReprint.Enabled = True
        btnReprint.Focus()
    End Sub
    ''' <summary>
    ''' Pressing Enter in the account box has the same effect as committing a selection.
    ''' </summary>
    Private Sub cboAkun_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnReprint.Enabled = True
            btnReprint.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the item search form as an MDI child, with Status set to "Sales_Faktur" as the caller
    ''' tag.
    ''' </summary>
    Private Sub btnCariBarang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With Find_Barang
            .Status = "Sales_Faktur"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' The link label closes through btnClose, so it also deletes the temp lines first.
    ''' </summary>
    Private Sub lblClose_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblClose.LinkClicked
        btnClose.PerformClick()
    End Sub

End Class
