' Stages, totals and saves the lines and header of a sales invoice form. Item lines are kept in
' JualDetailTemp, keyed by invoice number and Idx, shown in the DGX grid, and summed back into the
' total boxes. On save, the header is inserted or updated in JualHead, or updated in
' JualHeadOrder, and the staged lines are copied to JualDetail or JualDetailOrder by one
' INSERT…SELECT. Every database method attaches the shared Public_Var.SQL_Conn through its Open
' call and closes it at the end, so these calls run one after another on that single connection.
' CEK_HEAD sets HeadStatus to tell whether the header row already exists.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Partial Public Class Sales_Faktur
    Inherits Office2007Form

    ''' <summary>
    ''' Rewrites the one staged line matched by invoice number, Idx and item code, using the entry
    ''' boxes and the form fields Disc, Disc2, SubHPP, Subtotal and SubDiscount, which must be
    ''' computed before the call. The key columns also appear in SET but get the same values as the
    ''' WHERE clause, so the row keeps its identity.
    ''' </summary>
    Public Sub UPDATE_DETAIL_TEMP_EDITED()
        Public_Var.cmdJualDetailTemp = New SqlCommand
        With Public_Var.cmdJualDetailTemp
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Idx", Idx)
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            .Parameters.AddWithValue("@Jenis", Jenis)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@Nama", txtNamaBarang.Text)
            ' txtHPP, txtHarga and txtQty must hold numeric text. Convert.ToDecimal throws on an
            ' empty or non-numeric string, and these conversions run before the Try below.
            .Parameters.AddWithValue("@HPP", Convert.ToDecimal(txtHPP.Text))
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(txtHarga.Text))
            ' The Discount column stores the sum of both discounts, e.g. Disc 5 and Disc2 2 store
            ' 7.
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Disc + Disc2))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(txtQty.Text))
            .Parameters.AddWithValue("@Satuan", txtSatuan.Text)
            .Parameters.AddWithValue("@SubHPP", Convert.ToDecimal(SubHPP))
            .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(Subtotal))
            .Parameters.AddWithValue("@SubDiscount", Convert.ToDecimal(SubDiscount))
            .Parameters.AddWithValue("@UserID", lblUserID.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            .CommandText = ("UPDATE JualDetailTemp SET NoFak=@NoFak,Idx=@Idx,TglFak=@TglFak,Jenis=@Jenis,KodeBrg=@KodeBrg,NamaBrg=@Nama,HPP=@HPP,Harga=@Harga,Discount=@Discount,Qty=@Qty,Satuan=@Satuan,SubHPP=@SubHPP,Subtotal=@Subtotal,SubDiscount=@SubDiscount,UserID=@UserID,Lokasi=@Lokasi WHERE NoFak=@NoFak AND Idx=@Idx AND KodeBrg=@KodeBrg")
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' Close runs even when the update fails, because the exception is caught and only
            ' shown in a message box.
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Reloads the grid with every staged line of the current invoice, ordered by Idx.
    ''' SqlTextLiteral embeds the invoice number as a quoted N'…' literal.
    ''' </summary>
    Sub INS_DGX()
        strSQLJualDetailTemp = "Select * From JualDetailTemp Where NoFak=" & SqlTextLiteral(txtNoFak.Text) & " Order By Idx"
        SELECT_JualDetailTemp()
        With DGX
            ' The grid binds to the MDT_JualDetailTemp member of dsJualDetailTemp, so
            ' SELECT_JualDetailTemp must fill that table first.
            .DataSource = dsJualDetailTemp.DefaultViewManager
            .DataMember = "MDT_JualDetailTemp"
        End With
        ' Formatting must follow the binding, because FORMAT_DGX addresses columns that exist only
        ' once the data source is set.
        FORMAT_DGX()
    End Sub
    ''' <summary>
    ''' Columns are addressed by ordinal, so this depends on SELECT * returning JualDetailTemp's
    ''' columns in table order. Adding or reordering a table column shifts every index below, and
    ''' DEL_JualDetailTemp also reads column 1 as Idx.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .ScrollBars = ScrollBars.Vertical
            .Columns(0).Visible = False
            With .Columns(1) : .Width = 30 : .HeaderText = "No" : .ReadOnly = True : End With
            With .Columns(2) : .HeaderText = "Tanggal" : .Width = 60 : .ReadOnly = True : End With
            .Columns(3).Visible = False
            With .Columns(4) : .HeaderText = "Kode" : .Width = 80 : .ReadOnly = True : End With
            With .Columns(5) : .HeaderText = "Nama Barang" : .Width = 150 : .ReadOnly = True : End With
            .Columns(6).Visible = False
            With .Columns(7)
                ' "###,##0" shows whole numbers with group separators, so 1234567.4 displays as
                ' 1,234,567. The bound value keeps its decimals.
                .Width = 80 : .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .DefaultCellStyle.Format = "###,##0"
                ' The price column can be edited in the grid only when Auto_Price is off. The same
                ' setting makes Qty_Entered call Harga_Entered instead of focusing txtHarga.
                If My.Settings.Auto_Price Then .ReadOnly = True Else .ReadOnly = False
            End With
            With .Columns(8)
                .Width = 80 : .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .DefaultCellStyle.Format = "###,##0"
                ' Auto_Disc locks or unlocks the discount column the same way Auto_Price does for
                ' price.
                If My.Settings.Auto_Disc Then .ReadOnly = True Else .ReadOnly = False
            End With
            ' One decimal place is shown, e.g. 2.5 stays 2.5 and 3 shows as 3.0. Unlike its
            ' neighbours, this column gets no ReadOnly setting, so it keeps the grid default.
            With .Columns(9) : .Width = 60 : .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .DefaultCellStyle.Format = "###,##0.0" : End With
            With .Columns(10) : .Width = 80 : .ReadOnly = True : End With
            .Columns(11).Visible = False
            With .Columns(12) : .Width = 110 : .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .DefaultCellStyle.Format = "###,##0" : .ReadOnly = True : End With
            With .Columns(13) : .HeaderText = "Sub Disc" : .Width = 80 : .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .DefaultCellStyle.Format = "###,##0" : .ReadOnly = True : End With
            .Columns(14).Visible = False
            With .Columns(15) : .Width = 50 : .ReadOnly = True : End With
            .Columns(16).Visible = False
        End With
    End Sub
    ''' <summary>
    ''' Sums cost, subtotal and discount over all staged lines of the invoice into the total boxes
    ''' and the Total and TotalHPP fields. ISNULL(…,0) makes an invoice with no lines return zeros
    ''' instead of NULLs, so the CDec calls never see DBNull. An aggregate without GROUP BY returns
    ''' exactly one row, so the loop body runs once.
    ''' </summary>
    Sub SUM_DB()
        Public_Var.cmdSumJualDetailTemp = New SqlCommand
        With Public_Var.cmdSumJualDetailTemp
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .CommandText = ("SELECT ISNULL(SUM(SubHPP),0), ISNULL(SUM(Subtotal),0),ISNULL(SUM(SubDiscount),0) FROM JualDetailTemp WHERE NoFak=@NoFak")
            Public_Var.Reader = .ExecuteReader
            While Public_Var.Reader.Read
                ' txtTotalHPP gets the raw value, while the other boxes get "###,##0" text.
                txtTotalHPP.Text = (Public_Var.Reader.GetValue(0))
                Total = (Public_Var.Reader.GetValue(1))
                txtTotal.Text = Format(CDec(Public_Var.Reader.GetValue(1)), "###,##0")
                txtTotalDisc.Text = Format(CDec(Public_Var.Reader.GetValue(2)), "###,##0")
                ' Grand total is subtotal minus discount, e.g. 150,000 and 12,500 give 137,500.
                txtGrandTotal.Text = Format(CDec(Public_Var.Reader.GetValue(1) - Public_Var.Reader.GetValue(2)), "###,##0")
                TotalHPP = (Public_Var.Reader.GetValue(0))
            End While
        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Writes the net total (subtotal minus discount) of staged lines whose Jenis differs from the
    ''' Jasa setting. SUM_JASA covers the lines equal to it, and lines with a NULL Jenis fall into
    ''' neither. With no matching line, SUM returns NULL, and subtracting DBNull values throws. The
    ''' catch then shows 0. Example: 200,000 subtotal with 20,000 discount shows 180,000.
    ''' </summary>
    Sub SUM_BRG()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Jasa", My.Settings.Jasa)
            .CommandText = ("SELECT SUM(Subtotal),SUM(SubDiscount) FROM JualDetailTemp WHERE NoFak=@NoFak And Jenis<>@Jasa")
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                txtTotalBrg.Text = Format(CDec(Reader.GetValue(0) - Reader.GetValue(1)), "###,##0")
            End While
        Catch ex As Exception
            txtTotalBrg.Text = Format(CDec(0), "###,##0")
        End Try

        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Mirror of SUM_BRG, restricted to lines whose Jenis equals the Jasa setting. It falls back to
    ''' 0 the same way when nothing matches.
    ''' </summary>
    Sub SUM_JASA()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Jasa", My.Settings.Jasa)
            .CommandText = ("SELECT SUM(Subtotal),SUM(SubDiscount) FROM JualDetailTemp WHERE NoFak=@NoFak And Jenis=@Jasa")
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                txtTotalJasa.Text = Format(CDec(Reader.GetValue(0) - Reader.GetValue(1)), "###,##0")
            End While
        Catch ex As Exception
            txtTotalJasa.Text = Format(CDec(0), "###,##0")
        End Try

        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Empties only the line-entry boxes and returns focus to the item code for the next line. The
    ''' invoice totals stay, unlike in CLEAR_ALL_TEXT.
    ''' </summary>
    Sub CLEAR_TEXT()
        txtKodeBarang.Text = ""
        txtNamaBarang.Text = ""
        txtHarga.Text = ""
        txtHPP.Text = ""
        txtQty.Text = ""

        txtSatuan.Text = ""
        txtDisc.Text = ""
        txtDisc2.Text = ""
        txtKodeBarang.Select()
    End Sub

    ''' <summary>
    ''' Sets Status_Trx to "OK" when JualDetail already has lines for this invoice. It never resets
    ''' the flag, so an earlier "OK" survives a lookup that finds nothing.
    ''' </summary>
    Sub CEK_DETAIL()
        strSQLJualDetail = "Select * From JualDetail Where NoFak=" & SqlTextLiteral(txtNoFak.Text)
        SELECT_JualDetail()
        If dtJualDetail.Rows.Count > 0 Then
            Status_Trx = "OK"
        End If
    End Sub
    ''' <summary>
    ''' Builds a Unicode SQL string literal. Nothing becomes N'', and each single quote is doubled,
    ''' so A'B becomes N'A''B'.
    ''' </summary>
    Private Shared Function SqlTextLiteral(ByVal value As String) As String
        If value Is Nothing Then value = ""
        Return "N'" & value.Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' HeadStatus becomes True only if a JualHead row with this invoice number can be read. A
    ''' failing query also leaves it False.
    ''' </summary>
    Sub CEK_HEAD()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            .CommandText = ("SELECT * FROM JualHead WHERE NoFaktur=@NoFaktur")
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
    Sub INS_HEAD()
        Dim cmdHead As New SqlCommand
        With cmdHead
            .Connection = SQL_Conn.Open
            ' No column list is given, so the twelve values bind by position and must match
            ' JualHead's column order. @Sisa fills both the eighth and the last slot.
            .CommandText = "INSERT INTO JualHead VALUES(@NoFaktur,@TglFaktur,@JTempo,@Customer, " & _
        "@Total,@Discount, @Bayar, @Sisa, @Jurnal_ID,@SalesType,@Lunas,@Sisa)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            .Parameters.AddWithValue("@TglFaktur", lblDate.Text)
            .Parameters.AddWithValue("@JTempo", txtJT.Text)
            ' An empty customer code is stored as "000".
            If txtKode_C.Text = "" Then
                .Parameters.AddWithValue("@Customer", "000")
            Else
                .Parameters.AddWithValue("@Customer", txtKode_C.Text)
            End If
            ' Convert.ToDecimal accepts the group separators SUM_DB writes into txtTotal and
            ' txtTotalDisc, as long as the current culture uses that separator. An empty box
            ' throws here, before the Try.
            .Parameters.AddWithValue("@Total", Convert.ToDecimal(txtTotal.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(txtTotalDisc.Text))
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Sisa", Convert.ToDecimal(txtSisa.Text))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@SalesType", "Faktur")
            ' Lunas follows the form field Sisa, not txtSisa, so Sisa must be current. A Sisa of
            ' 50,000 stores "0", and zero or below stores "1".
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
    Sub UPDATE_HEAD()
        Dim cmdHead As New SqlCommand
        With cmdHead
            .Connection = SQL_Conn.Open
            .CommandText = "Update JualHead Set TglFaktur=@TglFaktur,JTempo=@JTempo,Customer=@Customer, " & _
        "Total=@Total,Discount=@Discount, Bayar=@Bayar, Sisa=@Sisa, Jurnal_ID=@Jurnal_ID,SalesType=@SalesType,Lunas=@Lunas,Sisa_Faktur=@Sisa, Salesman=@Salesman,Jenis=@Jenis,Dokter=@Dokter WHERE NoFaktur=@NoFaktur"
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
            If cboSalesman.Text <> "" Then
                ' Concatenating with "" turns SelectedValue into text, and a Nothing value becomes
                ' "". An empty combo stores "-".
                .Parameters.AddWithValue("@Salesman", "" & cboSalesman.SelectedValue & "")
            Else
                .Parameters.AddWithValue("@Salesman", "-")
            End If
            .Parameters.AddWithValue("@Jenis", "Other")
            .Parameters.AddWithValue("@Dokter", "000")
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
    ''' Updates the order header with the same totals, stores the form date as TglKirim and sets
    ''' Terkirim to "1". Salesman always comes from SelectedValue here, without the "-" fallback
    ''' used in UPDATE_HEAD.
    ''' </summary>
    Sub UPDATE_HEAD_ORDER()
        Dim cmdHead As New SqlCommand
        With cmdHead
            .Connection = SQL_Conn.Open
            .CommandText = "Update JualHeadOrder Set TglKirim=@TglKirim,Customer=@Customer, " & _
        "Total=@Total,Discount=@Discount, Bayar=@Bayar, Sisa=@Sisa, Jurnal_ID=@Jurnal_ID,SalesType=@SalesType,Lunas=@Lunas,Terkirim=@Terkirim, Salesman=@Salesman WHERE NoFaktur=@NoFaktur"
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
            .Parameters.AddWithValue("@Salesman", "" & cboSalesman.SelectedValue & "")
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
    ''' Copies all staged lines of the invoice into JualDetail in one statement and replaces each
    ''' line's date with the form date. DISTINCT drops lines identical in every copied column.
    ''' NamaBrg and Satuan are not copied. Existing JualDetail rows for the invoice are left in
    ''' place; DEL_JualDetail is the method here that removes them.
    ''' </summary>
    Sub INS_DETAIL()
        Public_Var.cmdJualDetail = New SqlCommand
        With Public_Var.cmdJualDetail
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .CommandText = "INSERT INTO JualDetail(NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi)" & _
            " SELECT Distinct NoFak,Idx,@TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM JualDetailTemp WHERE NoFak=@NoFak"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            Public_Var.SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Same copy into JualDetailOrder, but each line keeps its own staged TglFak.
    ''' </summary>
    Sub INS_DETAIL_Order()
        Public_Var.cmdJualDetailOrder = New SqlCommand
        With Public_Var.cmdJualDetailOrder
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .CommandText = "INSERT INTO JualDetailOrder(NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi)" & _
            " SELECT Distinct NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM JualDetailTemp WHERE NoFak=@NoFak"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            Public_Var.SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' No WHERE clause, so this empties JualDetailTemp for every invoice, not just the current one.
    ''' </summary>
    Sub DELL_ALL_JualDetailTemp()
        Public_Var.cmdJualDetailTemp = New SqlCommand
        With Public_Var.cmdJualDetailTemp
            .Connection = Public_Var.SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailTemp"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' When DGX_DEL is "Del_One", removes only the staged line whose Idx is in column 1 of the
    ''' grid's current row, which then must exist. Any other value removes all staged lines of this
    ''' invoice.
    ''' </summary>
    Sub DEL_JualDetailTemp()
        Public_Var.cmdJualDetailTemp = New SqlCommand
        With Public_Var.cmdJualDetailTemp
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            If DGX_DEL = "Del_One" Then
                .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
                .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak AND Idx=@Idx"
            Else
                .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak"
            End If
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
        ' The mode falls back to "Del_All" after each call, so a single-row delete must set
        ' "Del_One" again every time.
        DGX_DEL = "Del_All"
    End Sub
    ''' <summary>
    ''' Removes every posted JualDetail line of the current invoice. Errors are only shown in a
    ''' message box.
    ''' </summary>
    Sub DEL_JualDetail()
        Public_Var.cmdJualDetail = New SqlCommand
        With Public_Var.cmdJualDetail
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .CommandText = "DELETE FROM JualDetail WHERE NoFak=@NoFak"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Removes every JualDetailOrder line of the current invoice, handling errors the same way as
    ''' DEL_JualDetail.
    ''' </summary>
    Sub DEL_JualDetailOrder()
        Public_Var.cmdJualDetailOrder = New SqlCommand
        With Public_Var.cmdJualDetailOrder
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .CommandText = "DELETE FROM JualDetailOrder WHERE NoFak=@NoFak"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Resets the entry boxes and totals for a new invoice and sets the price mode back to
    ''' "Standard". The staged table, invoice number and customer are left as they are.
    ''' </summary>
    Sub CLEAR_ALL_TEXT()
        txtKodeBarang.Text = ""
        txtNamaBarang.Text = ""
        txtQty.Text = ""
        txtDisc.Text = ""
        txtDisc2.Text = ""
        txtSatuan.Text = ""
        txtHarga.Text = ""
        txtHPP.Text = ""
        txtTotal.Text = ""
        txtGrandTotal.Text = ""

        txtBayar.Text = ""
        txtTotalDisc.Text = ""

        txtSisa.Text = ""
        txtHutang.Text = ""
        txtJT.Text = ""
        txtTotalBrg.Text = ""
        txtTotalJasa.Text = ""
        cboHarga.Text = "Standard"
    End Sub
    ''' <summary>
    ''' Runs after a quantity is typed. With Sale_Empty_Stock off and a Stocked item, CEK_Stock
    ''' loads Stock, and a larger quantity is cut to it, e.g. 12 with 8 in stock becomes 8, with
    ''' focus back on txtQty. Every other path moves on to the price: Harga_Entered when Auto_Price
    ''' is set, otherwise focus to txtHarga.
    ''' </summary>
    Sub Qty_Entered()
        ' Comparing text with 0 makes VB convert txtSatuanGrosir.Text to a number, so the box
        ' needs numeric text. CEK_HARGA runs only in "Standard" price mode.
        If cboHarga.Text = "Standard" And txtSatuanGrosir.Text <> 0 Then
            CEK_HARGA()
        End If
        If My.Settings.Sale_Empty_Stock = False Then
            If Stocked Then
                CEK_Stock()
                If txtQty.Text > Stock Then
                    MsgBox("Stock Tidak Mencukupi. Jumlah Stock " & txtNamaBarang.Text & " di " & cboLocation.Text & " Hanya " & Stock & "", MsgBoxStyle.Critical)
                    txtQty.Text = Stock
                    ' When stock is 0, the quantity box is left empty instead of showing 0.
                    If txtQty.Text = 0 Then txtQty.Text = ""
                    txtQty.Select()
                Else
                    If My.Settings.Auto_Price Then
                        Harga_Entered()
                    Else
                        txtHarga.Select()
                    End If
                End If
            Else
                If My.Settings.Auto_Price Then
                    Harga_Entered()
                Else
                    txtHarga.Select()
                End If
            End If
        Else
            If My.Settings.Auto_Price Then
                Harga_Entered()
            Else
                txtHarga.Select()
            End If
        End If
    End Sub
End Class
