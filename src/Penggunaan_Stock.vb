' The form records a stock-usage transaction. Items are looked up by code or name, and each
' entered line goes into PStockDetailTemp and is shown in the DGX grid. Saving copies those lines
' into PStockDetail, fills in the PStockHead row, and writes a balanced two-line journal (debit
' the usage account, credit the inventory account) for the grand total. In "New" mode FIRST_LOAD
' reserves a transaction number in PStockHead and a journal number in Jurnal_Head before any line
' exists, so every cancel path deletes those reserved rows again. Each database method opens the
' shared SQL_Conn, runs one command and closes it. Values travel between methods through form
' controls (txtNoTrx, txtJurnal_ID, txtGrandTotal) and module-level commands and datasets, so call
' order matters: SUM_DB must fill txtGrandTotal before UPDATE_Head and the journal inserts read
' it.
Imports System.Data.SqlClient

Public Class Penggunaan_Stock
    ''' <summary>
    ''' Mode string compared with "New" and "Edit". It is set by the caller before the form loads,
    ''' and Save and the cancel paths reset it to "New" before calling FIRST_LOAD again.
    ''' </summary>
    Public Jenis_Penggunaan_BB As String
    ''' <summary>
    ''' Only CEK_Detail assigns this, setting it to "OK" when saved PStockDetail rows exist for the
    ''' current number; btnClose_Click uses it to decide whether closing needs a confirmation.
    ''' </summary>
    Dim Status_Trx As String
    ''' <summary>
    ''' Subtotal is quantity times HPP for the line being entered (from HITUNG, read by
    ''' INSERT_DETAIL_TEMP); Total receives the summed subtotal in SUM_DB, but only in Edit mode.
    ''' </summary>
    Dim Total, TotalDisc, Subtotal, SubDiscount, Bayar, Sisa As Double
    ''' <summary>
    ''' Next Idx for the temp table, kept as a string and filled by GET_IDx just before
    ''' INSERT_DETAIL_TEMP uses it.
    ''' </summary>
    Public strIDx As String
    ''' <summary>
    ''' Chooses the delete in DEL_PStockDetailTemp: "Del_One" removes only the grid's current row,
    ''' and any other value, including the initial Nothing, removes every temp line of the
    ''' transaction.
    ''' </summary>
    Dim DGX_DEL As String
    ''' <summary>
    ''' StatusLokasi is written by CEK_Lokasi and read by the location combo's Enter handler.
    ''' </summary>
    Dim Lunas, StatusLokasi As Boolean

#Region "Load"
    ''' <summary>
    ''' Prepares the form for its mode. In New mode it first computes a transaction number into
    ''' txtNoTrx and inserts it, then does the same for the journal number; each GET must run before
    ''' its INS because the INS reads the text box the GET fills. Saving stays disabled until a line
    ''' is entered (txtQty Enter enables mnuSimpan, whose click enables btnSimpan). In Edit mode the
    ''' menu is enabled at once, the button reads "Update" and Close is disabled.
    ''' </summary>
    Public Sub FIRST_LOAD()
        If Jenis_Penggunaan_BB = "New" Then
            GET_NUM()
            INS_NUM()
            GET_NUM_JURNAL()
            INS_NUM_JURNAL()
            mnuSimpan.Enabled = False
            btnSimpan.Enabled = False
            mnuSimpan.Enabled = False
            btnSimpan.Text = "Simpan"
            btnClose.Enabled = True
            dtTanggal.Value = Today
        Else
            mnuSimpan.Enabled = True
            mnuSimpan.Enabled = True
            btnSimpan.Text = "Update"
            mnuSimpan.Enabled = True
            btnClose.Enabled = False
        End If
        ' The HPP detail button only makes sense once an item is loaded, so CEK_Barang and
        ' CEK_Barang2 show it and adding a line hides it again.
        btnHPP.Visible = False
        txtKodeBrg.Select()
    End Sub

    ''' <summary>
    ''' Sizes and themes the form, binds the location list, then calls FIRST_LOAD, so
    ''' Jenis_Penggunaan_BB must already be set when the form is shown.
    ''' </summary>
    Private Sub Penggunaan_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height to what fits under the parent's ribbon and status strip with 30 pixels
        ' spare; e.g. a parent 800 high with a 150 ribbon and 22 status strip limits the form to
        ' 598.
        If Me.Size.Height > (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30) Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        ' Each style value from 0 to 9 picks a back colour, which FORMAT_DGX also reuses for
        ' alternating grid rows; any other value keeps the designer colour.
        StyleManager.ManagerStyle = My.Settings.Style
        Icon = My.Resources.Apotek
        If My.Settings.Style = 0 Then
            BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = 1 Then
            BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = 2 Then
            BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = 3 Then
            BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            BackColor = Color.White
        End If
        ' "Green Doted" is tiled and the other named themes are stretched; "None" removes the
        ' image, and an unrecognised name leaves whatever image the designer set.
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

        ' Locations are loaded before binding so the combo's default text from settings can match
        ' an existing Kode.
        SELECT_Lokasi()
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With

        FIRST_LOAD()

        lblUserID.Text = User_ID
        lblUserName.Text = Username
        ' With a single location the combo is locked to the default from settings, and CEK_Barang
        ' then skips the combo and jumps straight to the quantity.
        If My.Settings.MultiLocation = False Then
            cboLocation.Enabled = False
        End If
        ' DoEvents lets the form paint before the full item table is queried for the combo lists.
        If My.Settings.PopulateCombo = True Then
            Application.DoEvents()
            Populate_Combo()
        End If
    End Sub

#End Region

#Region "Populate_Item"
    ''' <summary>
    ''' Loads the whole Barang table into dscboBarang and binds both the code combo and the name
    ''' combo to it. Because both use the same table as DataSource in one binding context, they
    ''' share one current position, so choosing a code also shows its name. The texts are blanked
    ''' after binding so no item starts preselected.
    ''' </summary>
    Public Sub Populate_Combo()
        Try
            cmdcboBarang = New System.Data.SqlClient.SqlCommand
            With cmdcboBarang
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Barang"
            End With
            dacboBarang = New SqlDataAdapter(cmdcboBarang)
            ' Clearing before Fill makes a reload replace the rows instead of appending a second
            ' copy.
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

#End Region

#Region "DB Head"
    ''' <summary>
    ''' Runs whatever query the caller left in strSQLPStockHead; the table is cleared first so the
    ''' result replaces earlier rows.
    ''' </summary>
    Public Sub SELECT_PStockHead()
        Try
            dtPStockHead.Clear()
            cmdPStockHead = New SqlClient.SqlCommand
            With cmdPStockHead
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLPStockHead
            End With

            daPStockHead = New SqlClient.SqlDataAdapter(cmdPStockHead)
            daPStockHead.Fill(dsPStockHead, "MDT_PStockHead")
            dtPStockHead = dsPStockHead.Tables("MDT_PStockHead")
            SQL_Conn.Close()

        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes the reserved or saved head row for the number in txtNoTrx; a failure only shows a
    ''' message, and the connection is closed either way.
    ''' </summary>
    Public Sub DELETE_PStockHead()
        dtPStockHead.Clear()
        cmdPStockHead = New SqlClient.SqlCommand
        With cmdPStockHead
            .Connection = SQL_Conn.Open
            .CommandType = CommandType.Text
            .CommandText = "Delete From PStockHead Where NoTrx=@NoTrx"
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
#End Region

#Region "DB_Detail_Temp"
    ''' <summary>
    ''' Runs strSQLPStockDetailTemp, which INS_DGX sets to the current transaction's temp lines,
    ''' replacing the previous contents of the grid's table.
    ''' </summary>
    Public Sub SELECT_PStockDetailTemp()
        Try
            dtPStockDetailTemp.Clear()

            cmdPStockDetailTemp = New SqlClient.SqlCommand
            With cmdPStockDetailTemp
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLPStockDetailTemp
            End With

            daPStockDetailTemp = New SqlClient.SqlDataAdapter(cmdPStockDetailTemp)
            daPStockDetailTemp.Fill(dsPStockDetailTemp, "MDT_PStockDetailTemp")
            dtPStockDetailTemp = dsPStockDetailTemp.Tables("MDT_PStockDetailTemp")
            SQL_Conn.Close()

        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

#End Region

#Region "DB_Detail"
    ''' <summary>
    ''' Runs strSQLPStockDetail; CEK_Detail sets it to the saved lines of the current number.
    ''' </summary>
    Public Sub SELECT_PStockDetail()
        Try
            dtPStockDetail.Clear()
            cmdPStockDetail = New SqlClient.SqlCommand
            With cmdPStockDetail
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLPStockDetail
            End With
            daPStockDetail = New SqlClient.SqlDataAdapter(cmdPStockDetail)
            daPStockDetail.Fill(dsPStockDetail, "MDT_PStockDetail")
            dtPStockDetail = dsPStockDetail.Tables("MDT_PStockDetail")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
#End Region

#Region "DB_Barang"
    ''' <summary>
    ''' Runs strSQLBarang, which CEK_Barang and CEK_Barang2 build for a single code or name.
    ''' </summary>
    Public Sub SELECT_Barang()
        Try
            dtBarang.Clear()
            cmdBarang = New SqlClient.SqlCommand
            With cmdBarang
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLBarang
            End With
            daBarang = New SqlClient.SqlDataAdapter(cmdBarang)
            daBarang.Fill(dsBarang, "MDT_Barang")
            dtBarang = dsBarang.Tables("MDT_Barang")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
#End Region

#Region "Get_and_Ins_NUM"
    ''' <summary>
    ''' Builds the next transaction number: "U", the terminal ID, today as yyMMdd, then a
    ''' three-digit sequence. It reads the highest number with that prefix and adds one. Remove(0,
    ''' 9) drops a nine-character prefix, which equals "U" plus six date digits only when
    ''' Terminal_ID has two characters. Example with terminal "01": the highest match ending in
    ''' "007" gives 7, then 8, padded to "008"; no match gives "001".
    ''' </summary>
    Public Sub GET_NUM()
        Dim SQLCommand As New SqlClient.SqlCommand("SELECT MAX([NoTrx]) AS MaxID FROM PStockHead WHERE NoTrx LIKE @Pattern", SQL_Conn.Open)
        SQLCommand.Parameters.AddWithValue("@Pattern", "U" & My.Settings.Terminal_ID & "" & Format(Today, "yyMMdd") & "%")
        Dim MyValue As Object = SQLCommand.ExecuteScalar
        Dim intLen As Integer
        Dim IDNum As String
        Dim NewNum As Integer
        Dim strNum As String
        ' MAX over no matching rows returns NULL, which arrives as DBNull, so the day's sequence
        ' starts at 1.
        If MyValue Is System.DBNull.Value Then
            NewNum = 1
            IDNum = 1
        Else
            ' MyValue is late-bound here, and the remaining text such as "007" is converted
            ' implicitly to the integer 7.
            NewNum = MyValue.Remove(0, 9)

            NewNum = NewNum + 1
            IDNum = NewNum.ToString
        End If

        ' Pads to three digits: length 1 gets "00", length 2 gets "0", length 3 nothing. A
        ' four-digit sequence matches no branch, so strNum stays Nothing, concatenates as empty,
        ' and the number simply grows to four digits.
        intLen = IDNum.Length
        If intLen = 1 Then
            strNum = "00"
        ElseIf intLen = 2 Then
            strNum = "0"
        ElseIf intLen = 3 Then
            strNum = ""
        End If

        IDNum = "U" & My.Settings.Terminal_ID & "" & Format(Date.Today, "yyMMdd") + "" + strNum + "" + NewNum.ToString

        txtNoTrx.Text = IDNum
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the number by inserting a head row holding only NoTrx; UPDATE_Head later fills in
    ''' the other columns and reuses the command object created here.
    ''' </summary>
    Public Sub INS_NUM()
        cmdPStockHead = New SqlClient.SqlCommand
        With cmdPStockHead
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into PStockHead(NoTrx)VALUES(@NoTrx)"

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

#End Region

#Region "Check"
    ''' <summary>
    ''' Looks up the typed code, with quotes doubled for the SQL literal, and binds name, unit and
    ''' HPP to the first matching row. On success the focus moves to the location combo when several
    ''' locations are allowed; otherwise the quantity defaults to 1 and receives focus.
    ''' </summary>
    Public Sub CEK_Barang()
        strSQLBarang = "Select * From Barang WHERE Kode='" & Replace(txtKodeBrg.Text, "'", "''") & "'"
        SELECT_Barang()
        If dtBarang.Rows.Count > 0 Then
            ' Each binding is cleared before being added again, because binding the same property
            ' a second time raises an exception on repeated lookups.
            txtNamaBrg.DataBindings.Clear()
            txtNamaBrg.DataBindings.Add("Text", dtBarang, "Nama")
            txtSatuan.DataBindings.Clear()
            txtSatuan.DataBindings.Add("Text", dtBarang, "Satuan")
            txtHPP.DataBindings.Clear()
            txtHPP.DataBindings.Add("Text", dtBarang, "HPP")
            ' The HPP display is rounded to whole units with group separators, e.g. 12500.6 shows
            ' as "12,501", and this rounded text is what HITUNG and INSERT_DETAIL_TEMP read.
            txtHPP.Text = Format(CDec(txtHPP.Text), "###,##0")
            btnHPP.Visible = True
            If My.Settings.MultiLocation = True Then
                cboLocation.Select()
            Else
                txtQty.Text = 1
                txtQty.Select()
            End If
        Else
            ' The message names F5, which the key handlers map to the item search form.
            Msg = MsgBox("Barang dengan kode " & txtKodeBrg.Text & " Tidak ditemukan. Masukkan kembali kode Barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKodeBrg.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Same lookup keyed on the item name, binding code, unit and HPP instead. Unlike CEK_Barang,
    ''' it always moves focus to the location combo, whatever the MultiLocation setting.
    ''' </summary>
    Public Sub CEK_Barang2()
        strSQLBarang = "Select * From Barang WHERE Nama='" & Replace(txtNamaBrg.Text, "'", "''") & "'"
        SELECT_Barang()
        If dtBarang.Rows.Count > 0 Then
            txtKodeBrg.DataBindings.Clear()
            txtKodeBrg.DataBindings.Add("Text", dtBarang, "Kode")
            txtSatuan.DataBindings.Clear()
            txtSatuan.DataBindings.Add("Text", dtBarang, "Satuan")
            txtHPP.DataBindings.Clear()
            txtHPP.DataBindings.Add("Text", dtBarang, "HPP")
            txtHPP.Text = Format(CDec(txtHPP.Text), "###,##0")
            btnHPP.Visible = True
            cboLocation.Select()
        Else
            Msg = MsgBox("Barang dengan Nama " & txtNamaBrg.Text & " Tidak ditemukan. Masukkan kembali Nama Barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKodeBrg.SelectAll()
        End If
    End Sub
#End Region

#Region "CLEAR_After_INSERT"

    ''' <summary>
    ''' Line value from the current text boxes, e.g. quantity 3 and HPP "12,500" give 37500. An
    ''' empty quantity cannot be converted, and the conversion raises an error.
    ''' </summary>
    Public Sub HITUNG()
        Subtotal = (CDbl(txtQty.Text) * CDbl(txtHPP.Text))

    End Sub
    ''' <summary>
    ''' Commits the transaction. The head is updated first. Edit mode deletes the previously saved
    ''' lines before copying the temp lines, so the saved set is replaced rather than doubled, and
    ''' it also deletes the old journal lines before the debit and credit lines are inserted again.
    ''' The temp lines are then discarded, the grid reloads empty, and the form switches to New
    ''' mode, where FIRST_LOAD reserves a fresh number. CLEAR_ALL_TEXT must come after the journal
    ''' inserts because they read txtGrandTotal.
    ''' </summary>
    Private Sub Save()
        UPDATE_Head()
        If Jenis_Penggunaan_BB = "New" Then
            INS_Detail()
        Else
            DEL_PStockDetail()
            INS_Detail()
        End If

        UPDATE_HEAD_JURNAL()
        If Jenis_Penggunaan_BB = "Edit" Then
            DELETE_DETAIL_JURNAL()
        End If
        INS_JURNAL_DETAIL_HPP()
        INS_JURNAL_DETAIL_Persediaan()

        DEL_All_PStockDetailTemp()
        INS_DGX()
        CLEAR_ALL_TEXT()
        Jenis_Penggunaan_BB = "New"
        FIRST_LOAD()

    End Sub
#End Region

#Region "DB_INSERT_DETAIL_TEMP"
    Public Sub GET_IDx()
        Dim SQLCommand As New SqlClient.SqlCommand("SELECT MAX([Idx]) AS MaxIDx FROM PStockDetailTemp WHERE NoTrx=@NoTrx", SQL_Conn.Open)
        SQLCommand.Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
        Dim MyValue As Object = SQLCommand.ExecuteScalar
        Dim NewIDx As Integer
        If MyValue Is System.DBNull.Value Then
            NewIDx = 1
        Else
            strIDx = MyValue
            NewIDx = MyValue + 1
        End If
        strIDx = NewIDx.ToString
        SQL_Conn.Close()
    End Sub

    Public Sub INSERT_DETAIL_TEMP()
        GET_IDx()
        cmdPStockDetailTemp = New SqlClient.SqlCommand
        With cmdPStockDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into PStockDetailTemp(NoTrx,Idx,Tanggal,KodeBarang,NamaBarang,HPP,Qty,Subtotal,UserID,Lokasi)VALUES (@NoTrx,@Idx,@Tanggal,@KodeBarang,@NamaBarang,@Price,@Qty,@Subtotal,@UserID,@Lokasi)"
            .Parameters.Clear()

            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            .Parameters.AddWithValue("@Idx", strIDx)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@KodeBarang", txtKodeBrg.Text)
            .Parameters.AddWithValue("@NamaBarang", txtNamaBrg.Text)
            ' These conversions run before the Try block, so an empty HPP or quantity raises
            ' outside its handler.
            .Parameters.AddWithValue("@Price", Convert.ToDecimal(txtHPP.Text))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(txtQty.Text))
            .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(Subtotal))
            .Parameters.AddWithValue("@UserID", lblUserID.Text)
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
#End Region

#Region "INS_DGX"
    ''' <summary>
    ''' Reloads the current transaction's temp lines and binds the grid through the dataset's view
    ''' manager, then reapplies column layout, which a new binding resets.
    ''' </summary>
    Sub INS_DGX()
        strSQLPStockDetailTemp = "Select * From PStockDetailTemp Where NoTrx='" & Replace(txtNoTrx.Text, "'", "''") & "'"
        SELECT_PStockDetailTemp()
        With DGX
            .DataSource = dsPStockDetailTemp.DefaultViewManager
            .DataMember = "MDT_PStockDetailTemp"
        End With
        FORMAT_DGX()
    End Sub

    ''' <summary>
    ''' The layout goes by column position and assumes the temp table's columns follow the insert
    ''' order: NoTrx (hidden), Idx shown as "No", Tanggal, Kode, Nama, HPP, Qty, Subtotal, UserID
    ''' (hidden), Lokasi. DEL_PStockDetailTemp also reads Idx from column 1.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            ' Cells cannot be edited in place; lines change only through Delete and re-entry.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = BackColor

            .Columns(0).Visible = False
            .Columns(1).Width = 40
            .Columns(1).HeaderText = "No"
            .Columns(2).HeaderText = "Tanggal"
            .Columns(2).Width = 100
            .Columns(3).HeaderText = "Kode"
            .Columns(3).Width = 120
            .Columns(4).HeaderText = "Nama Barang"
            .Columns(4).Width = 150
            With .Columns(5)
                .Width = 100
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6)
                .Width = 53
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(7)
                .Width = 120
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With

            .Columns(8).Visible = False
            .Columns(9).Width = 50
        End With
    End Sub
#End Region

#Region "SUM_DB"
    ''' <summary>
    ''' Totals the temp lines and writes the sum to txtGrandTotal. SUM over no rows returns NULL,
    ''' which CDec cannot convert; the callers run this only right after adding a line or when at
    ''' least one line remains.
    ''' </summary>
    Public Sub SUM_DB()
        cmdSumPStockDetailTemp = New SqlClient.SqlCommand
        With cmdSumPStockDetailTemp
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            .CommandText = "SELECT SUM(Subtotal) FROM PStockDetailTemp WHERE NoTrx=@NoTrx"
        End With

        Reader = cmdSumPStockDetailTemp.ExecuteReader

        txtGrandTotal.Clear()
        Do While Reader.Read() = True
            txtGrandTotal.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
            ' Total is only recorded in Edit mode; the save path reads txtGrandTotal instead.
            If Jenis_Penggunaan_BB = "Edit" Then
                Total = Reader.GetValue(0)
            End If

        Loop
        SQL_Conn.Close()
    End Sub
#End Region

#Region "Clear_Text"
    ''' <summary>
    ''' Clears only the entry fields, keeping grand total, location and the grid, so the next line
    ''' can be typed at once.
    ''' </summary>
    Public Sub CLEAR_TEXT()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtHPP.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""
        txtKodeBrg.Focus()
    End Sub

    ''' <summary>
    ''' A transaction counts as saved when PStockDetail already holds lines for its number, since
    ''' Save copies lines there.
    ''' </summary>
    Public Sub CEK_Detail()
        strSQLPStockDetail = "Select * From PStockDetail Where NoTrx='" & Replace(txtNoTrx.Text, "'", "''") & "'"
        SELECT_PStockDetail()
        If dtPStockDetail.Rows.Count > 0 Then
            Status_Trx = "OK"
        End If
    End Sub
#End Region

#Region "AfterBayar_Refresh"


    ''' <summary>
    ''' Fills the reserved head row with date, grand total and journal number. It reuses
    ''' cmdPStockHead without creating a new one, so an earlier call must have created it (INS_NUM,
    ''' DELETE_PStockHead or DEL_All_PStockDetailTemp).
    ''' </summary>
    Public Sub UPDATE_Head()
        With cmdPStockHead
            .Connection = SQL_Conn.Open
            .CommandText = "Update PStockHead Set Tanggal=@Tanggal,Total=@Total, Jurnal_ID=@Jurnal_ID WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Total", Convert.ToDecimal(txtGrandTotal.Text))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)

            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Copies all temp lines of this transaction into PStockDetail in one INSERT…SELECT; NamaBarang
    ''' is not carried over, and DISTINCT drops fully identical rows.
    ''' </summary>
    Public Sub INS_Detail()
        cmdPStockDetail = New SqlClient.SqlCommand
        With cmdPStockDetail
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO PStockDetail(NoTrx,Idx,Tanggal,KodeBarang,HPP,Qty,SubTotal,UserID,Lokasi) SELECT Distinct NoTrx,Idx,Tanggal,KodeBarang,HPP,Qty,SubTotal,UserID,Lokasi FROM PStockDetailTemp WHERE NoTrx=@NoTrx"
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
    ''' Removes every saved line of the current number; Save in Edit mode calls it before re-copying
    ''' from the temp table.
    ''' </summary>
    Public Sub DEL_PStockDetail()
        cmdPStockDetail = New SqlClient.SqlCommand
        With cmdPStockDetail
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM PStockDetail WHERE NoTrx=@NoTrx"
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)

            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Deletes either the single grid line whose Idx is in column 1 of the current row or all temp
    ''' lines, depending on DGX_DEL.
    ''' </summary>
    Public Sub DEL_PStockDetailTemp()
        cmdPStockDetailTemp = New SqlClient.SqlCommand
        With cmdPStockDetailTemp
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            If DGX_DEL = "Del_One" Then
                .CommandText = "DELETE FROM PStockDetailTemp WHERE NoTrx=@NoTrx AND Idx=@Idx"
                .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
            Else
                .CommandText = "DELETE FROM PStockDetailTemp WHERE NoTrx=@NoTrx"
            End If
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Public Sub DEL_All_PStockDetailTemp()
        cmdPStockHead = New SqlClient.SqlCommand
        With cmdPStockDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM PStockDetailTemp WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Also blanks the grand total, which is why Save calls it only after every step that reads
    ''' txtGrandTotal.
    ''' </summary>
    Public Sub CLEAR_ALL_TEXT()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""
        txtHPP.Text = ""
        txtHPP.Text = ""
        txtGrandTotal.Text = ""
    End Sub

#End Region

#Region "Lokasi"
    ''' <summary>
    ''' Loads every location into dsLokasi for the location combo; clearing first keeps reloads from
    ''' appending.
    ''' </summary>
    Public Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlClient.SqlCommand
            With cmdLokasi
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Lokasi"
            End With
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
    ''' StatusLokasi becomes true only when the typed location code exists; any query error is
    ''' treated as not found.
    ''' </summary>
    Public Sub CEK_Lokasi()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", cboLocation.Text)
            Try
                Reader = cmd.ExecuteReader
                If Reader.Read Then
                    StatusLokasi = True
                Else
                    StatusLokasi = False
                End If
                Reader.Close()
            Catch ex As Exception
                StatusLokasi = False
            End Try
            SQL_Conn.Close()
        End With

    End Sub
#End Region

#Region "Jurnal"

    ''' <summary>
    ''' Journal numbers are the date picker's yyMMdd followed by a sequence that starts at 1001 each
    ''' day. The pattern matches those six digits anywhere in No_Trx, and Remove(0, 6) strips the
    ''' date; e.g. a highest match ending in 1005 yields 1006. In New mode this runs before
    ''' FIRST_LOAD resets the date picker to today, so it uses the picker's earlier value.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        Dim SQLCommand As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE @Pattern", SQL_Conn.Open)
        SQLCommand.Parameters.AddWithValue("@Pattern", "%" & Format(dtTanggal.Value, "yyMMdd") & "%")
        Dim MyValue As Object = SQLCommand.ExecuteScalar
        Dim NewNum As Integer
        Dim IDNum As String

        If MyValue Is System.DBNull.Value Then
            NewNum = 1001
        Else
            IDNum = MyValue

            NewNum = IDNum.Remove(0, 6)

            NewNum = NewNum + 1

        End If
        IDNum = Format(dtTanggal.Value.Date, "yyMMdd") + "" + NewNum.ToString
        txtJurnal_ID.Text = IDNum
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the journal number with a bare Jurnal_Head row; UPDATE_HEAD_JURNAL completes it on
    ''' save.
    ''' </summary>
    Public Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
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
    ''' Completes the reserved journal head with date, type "Auto" and the grand total as Nominal;
    ''' No_Trx is set to its own value.
    ''' </summary>
    Public Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtGrandTotal.Text))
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
    ''' Removes only the journal head; DGX_KeyDown also calls DELETE_DETAIL_JURNAL when emptying a
    ''' transaction.
    ''' </summary>
    Public Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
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
    ''' Removes every journal line of the current journal number; Save in Edit mode runs it before
    ''' inserting the lines again.
    ''' </summary>
    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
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

    ''' <summary>
    ''' Debit line of the journal: the grand total goes to the usage account taken from MDI_Parent.
    ''' Paired with INS_JURNAL_DETAIL_Persediaan, which credits the same amount, so a total of 37500
    ''' yields debit 37500 and credit 37500. Both lines use Idx 1.
    ''' </summary>
    Public Sub INS_JURNAL_DETAIL_HPP()
        Dim cmdPenjualanJasa As New SqlClient.SqlCommand
        With cmdPenjualanJasa
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.PenggunaanStock)
            .Parameters.AddWithValue("@NamaAkun", "Penggunaan Stock")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtGrandTotal.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penggunaan Stock No." & txtJurnal_ID.Text & "")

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
    ''' Credit line that balances the usage debit, posting the grand total against the inventory
    ''' account taken from MDI_Parent.
    ''' </summary>
    Public Sub INS_JURNAL_DETAIL_Persediaan()
        Dim cmdPersediaanBarang As New SqlClient.SqlCommand
        With cmdPersediaanBarang
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Persediaan)
            .Parameters.AddWithValue("@NamaAkun", "Persediaan Barang")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtGrandTotal.Text))
            .Parameters.AddWithValue("@Keterangan", "Penggunaan Stock No." & txtJurnal_ID.Text & "")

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

    ''' <summary>
    ''' Enter looks up the typed code. F5 opens the shared item search form with Status "Penggunaan
    ''' Stock", marking this form as the caller.
    ''' </summary>
    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang()
        End If
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Penggunaan Stock"
                .Show()
                .Focus()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Same keys as the code field, with Enter looking the item up by name.
    ''' </summary>
    Private Sub txtNamaBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang2()
        End If
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Penggunaan Stock"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Only digits, the point and backspace (code 8) get through; any other key is replaced with
    ''' Chr(0), which the text box does not insert.
    ''' </summary>
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub


    ''' <summary>
    ''' Enter commits the line. HITUNG must run before the insert because the insert reads Subtotal.
    ''' The grid and total are then refreshed from the database, and saving becomes possible once a
    ''' line exists.
    ''' </summary>
    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        If e.KeyCode = Keys.Enter Then
            HITUNG()
            INSERT_DETAIL_TEMP()
            INS_DGX()
            SUM_DB()
            CLEAR_TEXT()
            mnuSimpan.Enabled = True
            btnHPP.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Same digit-and-point filter as txtQty_KeyPress.
    ''' </summary>
    Private Sub txtDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' A saved transaction closes directly. An unsaved one asks first, and OK (result 1) deletes
    ''' its temp lines, saved lines, head row and journal head before closing.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        CEK_Detail()
        If Status_Trx = "OK" Then
            Me.Close()
        Else
            Msg = MsgBox("Transaksi Penggunaan Stock Baku Nomor " & txtNoTrx.Text & " Belum Disimpan, Apakah Akan Dibatalkan..?", MsgBoxStyle.OkCancel)
            If Msg = 1 Then
                DEL_PStockDetailTemp()
                DEL_PStockDetail()
                DELETE_PStockHead()
                DELETE_HEAD_JURNAL()
                Me.Close()
            End If
        End If

        ' The list form is refreshed after either branch, even when the user cancels and the form
        ' stays open.
        With Penggunaan_Stock_List
            .btnRefresh.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' After confirmation, a New transaction loses all its rows, including the reserved head and
    ''' journal numbers; in Edit mode only the unsaved temp lines are discarded and the saved rows
    ''' remain. txtNoTrx is not cleared, so the deletes still target the current number before
    ''' FIRST_LOAD starts a new one.
    ''' </summary>
    Private Sub BatalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalToolStripMenuItem.Click
        Msg = MsgBox("Yakin Akan Membatalkan PenPStockan Nomor " & txtNoTrx.Text & "..??", vbYesNo, "Konfirmasi")
        If Msg = vbYes Then

            CLEAR_ALL_TEXT()
            If Jenis_Penggunaan_BB = "New" Then
                DEL_PStockDetailTemp()
                DEL_PStockDetail()
                DELETE_PStockHead()
                DELETE_HEAD_JURNAL()
            Else
                DEL_PStockDetailTemp()
            End If
            INS_DGX()
            Jenis_Penggunaan_BB = "New"
            FIRST_LOAD()

        End If
    End Sub

    ''' <summary>
    ''' Delete removes the selected line after confirmation. With more than one row only that line
    ''' goes, and the total is recomputed before the grid reloads. Deleting the last row instead
    ''' removes the journal head and lines, all temp lines and the head row, then FIRST_LOAD starts
    ''' over. DGX_DEL is then set back to "Del_All" so later calls delete all lines.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            Msg = MsgBox("Yakin Akan Dihapus?", vbYesNo, "Konfirmasi")
            If Msg = vbYes Then

                If DGX.RowCount > 1 Then
                    DGX_DEL = "Del_One"
                    DEL_PStockDetailTemp()
                    SUM_DB()
                    INS_DGX()
                    txtKodeBrg.Select()

                Else
                    DELETE_HEAD_JURNAL()
                    DELETE_DETAIL_JURNAL()
                    CLEAR_ALL_TEXT()
                    DEL_PStockDetailTemp()
                    DELETE_PStockHead()
                    INS_DGX()
                    FIRST_LOAD()
                End If
                DGX_DEL = "Del_All"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Performs the full save; the button is enabled only through the mnuSimpan click.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Save()
    End Sub

    ''' <summary>
    ''' Same discard as the Batal menu item, without asking for confirmation.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CLEAR_ALL_TEXT()
        If Jenis_Penggunaan_BB = "New" Then
            DEL_PStockDetailTemp()
            DEL_PStockDetail()
            DELETE_PStockHead()
            DELETE_HEAD_JURNAL()
        Else
            DEL_PStockDetailTemp()
        End If
        INS_DGX()
        Jenis_Penggunaan_BB = "New"
        FIRST_LOAD()

    End Sub

    ''' <summary>
    ''' Opens the HPP detail form for the current item code. Its CEK_Barang and CEK_Stock run after
    ''' Show, once the code has been copied into its text box.
    ''' </summary>
    Private Sub btnHPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHPP.Click
        With LR_By_HPP
            .MdiParent = MDI_Parent
            .Status_LR_HPP = "Purchase"
            .txtKodeBarang.Text = txtKodeBrg.Text
            .Show()
            .CEK_Barang()
            .CEK_Stock()
        End With
    End Sub

    Private Sub txtBayar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub txtJW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Enables the save button and moves focus to it.
    ''' </summary>
    Private Sub cboAkun_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        btnSimpan.Enabled = True
        btnSimpan.Focus()

    End Sub

    Private Sub cboAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Saving takes two steps: the menu only enables and focuses btnSimpan, and clicking that
    ''' button runs Save.
    ''' </summary>
    Private Sub Simpan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSimpan.Click
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Opens the same item search form as F5, with the same caller status.
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Barang
            .MdiParent = MDI_Parent
            .Status = "Penggunaan Stock"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter checks the typed location against the Lokasi table; a valid one defaults the quantity
    ''' to 1 and moves on, and an unknown one keeps focus here with an error.
    ''' </summary>
    Private Sub cboLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Lokasi()
            If StatusLokasi = True Then
                txtQty.Text = 1
                txtQty.Focus()
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

End Class
