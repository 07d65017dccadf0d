' Runs a stock transfer entry form. Each submitted line is written to the database at once. The
' first line inserts a header into Stock_Transfer_Head, later lines update that header, and every
' line inserts a detail row into Stock_Transfer. The grid is then reloaded from Stock_Transfer_Q.
' All queries are keyed by the text of txtNo_Trx, and SQL_Conn is opened and closed inside each
' helper. After every insert or delete the grid reload is followed by GET_IDx, so txtIdx always
' holds the next line index that INSERT_DETAIL will use. Saving only prints the note if the user
' asks, then starts a fresh transaction number.
Imports System.Data.SqlClient
Public Class Stock_Transfer
    ''' <summary>
    ''' Compared against "New". On load that value makes the form generate a number, and it lets
    ''' close and cancel delete the stored rows.
    ''' </summary>
    Public Status_Trx As String
    ''' <summary>
    ''' Holds the highest Idx found by GET_IDx. It is only assigned when the transaction already has
    ''' detail rows.
    ''' </summary>
    Public strIDx As String
    Dim Lunas As Boolean
    ''' <summary>
    ''' Result of the last CEK_Lokasi call, read by the two location KeyDown handlers.
    ''' </summary>
    Dim StatusLokasi As Boolean
    ''' <summary>
    ''' Location code that CEK_Lokasi looks up. It is set just before each call.
    ''' </summary>
    Dim strLokasi As String

    ''' <summary>
    ''' Separate command, adapter and DataSet for the destination list. With these, cboLocationTo
    ''' binds to its own table instead of sharing a binding position with cboLocationFrom.
    ''' </summary>
    Dim cmdLokasiTo As SqlCommand
    Dim daLokasiTo As SqlDataAdapter
    Dim dsLokasiTo As New DataSet
    Dim dtLokasiTo As New DataTable

    ''' <summary>
    ''' Prepares the header for a new transaction. It generates the number and resets both locations
    ''' to the configured default. It also re-enables the location combos, which btnSubmit_Click
    ''' locks after the first line.
    ''' </summary>
    Sub FIRST_LOAD()
        GET_NUM()
        btnSimpan.Text = "Simpan"
        btnClose.Enabled = True
        dtTanggal.Value = Today
        cboLocationFrom.Text = My.Settings.Location
        cboLocationTo.Text = My.Settings.Location
        cboLocationFrom.Enabled = True
        cboLocationTo.Enabled = True
        txtKodeBrg.Select()
    End Sub
    ''' <summary>
    ''' Builds the next number as "T" + Terminal_ID + yyMMdd + a three-digit counter. The counter is
    ''' one more than today's highest for this terminal, or 1 if there is none. Example: if the
    ''' highest counter is 007, the new number ends in 008.
    ''' </summary>
    Sub GET_NUM()
        Dim rst As SqlCommand

        ' The LIKE prefix with a trailing % keeps MAX to today's numbers for this terminal. A
        ' string MAX picks the right counter because every counter is padded to the same width.
        rst = New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Stock_Transfer WHERE No_Trx LIKE @Prefix", SQL_Conn.Open)
        rst.Parameters.AddWithValue("@Prefix", "T" & My.Settings.Terminal_ID & "" & Format(Today, "yyMMdd") & "%")
        Dim strNum As String
        Dim s As Integer
        Dim Num As Integer
        Dim cNum As Object = rst.ExecuteScalar
        ' With no matching rows MAX returns NULL, which arrives as DBNull, so numbering starts at
        ' 1.
        If cNum Is DBNull.Value Then
            Num = 1
            strNum = 1
        Else
            ' Remove(0, 9) drops the first nine characters and the rest is converted to Integer,
            ' so "008" becomes 8. This strips exactly the prefix only when Terminal_ID is two
            ' characters long.
            Num = cNum.Remove(0, 9)
            Num = Num + 1
            strNum = Num.ToString
        End If
        ' The digit count picks the padding. For example, 8 gets "00" and becomes "008", and 42
        ' gets "0" and becomes "042". At four or more digits strNol stays Nothing, which
        ' concatenates as empty text.
        s = strNum.Length
        Dim strNol As String
        If s = 1 Then
            strNol = "00"
        ElseIf s = 2 Then
            strNol = "0"
        ElseIf s = 3 Then
            strNol = ""
        End If
        ' strNum was only used to measure the length; the number is rebuilt here from Num.
        strNum = "T" & My.Settings.Terminal_ID & "" & Format(Today, "yyMMdd") & "" & strNol & Num.ToString
        txtNo_Trx.Text = strNum

        SQL_Conn.Close()
    End Sub
    Sub GET_IDx()
        Dim rst As SqlCommand
        rst = New SqlCommand("SELECT MAX([Idx]) AS MaxIDx FROM Stock_Transfer WHERE No_Trx=@No_Trx", SQL_Conn.Open)
        rst.Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
        Dim IDx As Integer
        Dim cIDx As Object = rst.ExecuteScalar
        If cIDx Is DBNull.Value Then
            IDx = 1
        Else
            strIDx = cIDx
            IDx = cIDx + 1
        End If
        txtIdx.Text = IDx
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Reloads the lines of the current number from Stock_Transfer_Q into table
    ''' "MDT_Stock_Transfer". The DataSet is cleared first so that Fill replaces the earlier rows
    ''' instead of adding to them.
    ''' </summary>
    Sub SELECT_Stock_Transfer()
        Try
            cmdStock_Transfer = New SqlClient.SqlCommand
            cmdStock_Transfer.Connection = SQL_Conn.Open
            cmdStock_Transfer.CommandType = CommandType.Text
            cmdStock_Transfer.CommandText = "SELECT * FROM Stock_Transfer_Q WHERE No_Trx=@No_Trx"
            cmdStock_Transfer.Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            daStock_Transfer = New SqlClient.SqlDataAdapter(cmdStock_Transfer)
            dsStock_Transfer.Clear()
            daStock_Transfer.Fill(dsStock_Transfer, "MDT_Stock_Transfer")
            SQL_Conn.Close()
            dtStock_Transfer = dsStock_Transfer.Tables("MDT_Stock_Transfer")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid through DefaultViewManager. The DataMember must match the table name used by
    ''' the Fill in SELECT_Stock_Transfer.
    ''' </summary>
    Sub DGX_Stock_Transfer()
        With DGX
            .DataSource = dsStock_Transfer.DefaultViewManager
            .DataMember = "MDT_Stock_Transfer"
        End With
    End Sub

    ''' <summary>
    ''' Column indexes follow the column order of Stock_Transfer_Q. DELETE_DETAIL reads column 1 as
    ''' the line's Idx. EditProgrammatically stops users from editing cells directly.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Visible = False
            .Columns(1).Width = 50
            .Columns(2).Width = 60
            .Columns(3).Width = 70
            .Columns(4).Width = 125
            .Columns(5).Width = 50
            .Columns(6).Width = 50
            .Columns(7).Width = 70
        End With
    End Sub

    ''' <summary>
    ''' Looks up an item by the typed code. On a hit it fills the name and unit, defaults the
    ''' quantity to 1 and moves focus to the quantity box. On a miss it warns the user and selects
    ''' the code so it can be retyped.
    ''' </summary>
    Sub CEK_Barang()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang " & "WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtNamaBrg.Text = Reader!Nama
                txtSatuan.Text = Reader!Satuan
                txtQty.Text = 1
                txtQty.Focus()
            Else
                Msg = MsgBox("Barang dengan kode " & txtKodeBrg.Text & " Tidak ditemukan." & _
                            " Masukkan kembali kode Barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtKodeBrg.SelectAll()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup by exact item name, filling the code instead. A miss also selects the code box
    ''' text.
    ''' </summary>
    Sub CEK_Barang2()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang " & "WHERE Nama=@Nama"
            .Parameters.AddWithValue("@Nama", txtNamaBrg.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtKodeBrg.Text = Reader!Kode
                txtSatuan.Text = Reader!Satuan
                txtQty.Text = 1
                txtQty.Focus()
            Else
                Msg = MsgBox("Barang dengan Nama " & txtNamaBrg.Text & " Tidak ditemukan." & _
                            " Masukkan kembali Nama Barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtKodeBrg.SelectAll()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the item fields and puts focus back on the code box; CLEAR_ALL_TEXT does the same
    ''' without moving focus.
    ''' </summary>
    Sub CLEAR_TEXT()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""
        txtKodeBrg.Focus()
    End Sub
    ''' <summary>
    ''' The INSERT lists no columns, so the VALUES order must match the column order of
    ''' Stock_Transfer. Quantity and Idx are sent as Decimal; btnSubmit_Click has already checked
    ''' txtQty with TryParse, and GET_IDx filled txtIdx.
    ''' </summary>
    Sub INSERT_DETAIL()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO Stock_Transfer " & "VALUES (@No_Trx,@Tanggal,@KodeBrg,@NamaBrg,@Dari,@Ke,@Jumlah,@Idx)"

            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBrg.Text)
            .Parameters.AddWithValue("@NamaBrg", txtNamaBrg.Text)
            .Parameters.AddWithValue("@Dari", cboLocationFrom.Text)
            .Parameters.AddWithValue("@Ke", cboLocationTo.Text)
            .Parameters.AddWithValue("@Jumlah", Convert.ToDecimal(txtQty.Text))
            .Parameters.AddWithValue("@Idx", Convert.ToDecimal(txtIdx.Text))
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Writes the single header row for the number. btnSubmit_Click calls it only when the grid has
    ''' no lines yet.
    ''' </summary>
    Sub INSERT_HEAD()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO Stock_Transfer_Head " & "VALUES (@No_Trx,@Tanggal,@Dari,@Ke,@Username)"

            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Dari", cboLocationFrom.Text)
            .Parameters.AddWithValue("@Ke", cboLocationTo.Text)
            .Parameters.AddWithValue("@Username", lblUserName.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Rewrites the header's date, locations and user for the existing number each time a later
    ''' line is added.
    ''' </summary>
    Sub UPDATE_HEAD()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Stock_Transfer_Head SET Tanggal=@Tanggal,Dari=@Dari,Ke=@Ke,Username=@Username " & "WHERE No_Trx=@No_Trx"

            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Dari", cboLocationFrom.Text)
            .Parameters.AddWithValue("@Ke", cboLocationTo.Text)
            .Parameters.AddWithValue("@Username", lblUserName.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub DELETE()
        Try
            Dim cmd As New SqlCommand
            With cmd
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM Stock_Transfer_Head " & _
                "WHERE No_Trx=@No_Trx"
                .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
                .ExecuteNonQuery()
                .CommandText = "DELETE FROM Stock_Transfer " & _
                "WHERE No_trx=@No_Trx"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Removes one line, matched by the transaction number and the Idx taken from column 1 of the
    ''' grid's current row.
    ''' </summary>
    Sub DELETE_DETAIL()
        Try
            Dim cmd As New SqlCommand
            With cmd
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM Stock_Transfer " & _
                                "WHERE No_trx=@No_Trx AND Idx=@Idx"
                .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
                .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        SQL_Conn.Close()
    End Sub

    Sub CLEAR_ALL_TEXT()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""
    End Sub

    ''' <summary>
    ''' Loads every location into table "MDT_Lokasi", which is the data source of cboLocationFrom.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlClient.SqlCommand
            cmdLokasi.Connection = SQL_Conn.Open
            cmdLokasi.CommandType = CommandType.Text
            cmdLokasi.CommandText = "Select * From Lokasi"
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
    Sub SELECT_Lokasi2()
        Try
            cmdLokasiTo = New SqlClient.SqlCommand
            cmdLokasiTo.Connection = SQL_Conn.Open
            cmdLokasiTo.CommandType = CommandType.Text
            cmdLokasiTo.CommandText = "Select * From Lokasi"
            daLokasiTo = New SqlClient.SqlDataAdapter(cmdLokasiTo)
            dsLokasiTo.Clear()
            daLokasiTo.Fill(dsLokasiTo, "MDT_LokasiTo")
            SQL_Conn.Close()
            dtLokasiTo = dsLokasiTo.Tables("MDT_LokasiTo")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Checks that strLokasi exists as a Kode in Lokasi. Any exception counts as not found.
    ''' </summary>
    Sub CEK_Lokasi()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi " & "WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", strLokasi)
        End With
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
    End Sub
    ''' <summary>
    ''' Passes company name, address and phone into the report parameters "Naper", "Alamat" and
    ''' "Telpon". GET_System runs first to read them. These names must match the parameters defined
    ''' in the loaded report.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        GET_System()

        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    ''' <summary>
    ''' Reads company name, address and phone from System. With several rows, the values from the
    ''' last row read are kept. If reading fails, all three become "-".
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Reader = cmdSystem.ExecuteReader
        Try
            While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Enter looks up the typed code; F5 opens the item search through btnCari.
    ''' </summary>
    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang()
        End If
        If e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Enter looks up the typed name. F5 opens Find_Barang the same way btnCari_Click does.
    ''' </summary>
    Private Sub txtNamaBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang2()
        End If
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Transfer Stock"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Lets only digits, '.' and Backspace (ChrW(8)) through; any other key is replaced before it
    ''' is typed. Several dots can still be entered; btnSubmit_Click's TryParse rejects that text.
    ''' </summary>
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And e.KeyChar <> ChrW(8) Then e.KeyChar = ""

    End Sub
    ''' <summary>
    ''' Enter in the quantity box submits the line.
    ''' </summary>
    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSubmit.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Fits the form into the MDI area, applies the style colour and theme image, fills both
    ''' location combos, and sets up the number and next Idx.
    ''' </summary>
    Private Sub Penggunaan_Stock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height to the parent's height minus the ribbon, the status strip and 30 pixels.
        ' Example: heights of 800, 150 and 22 give at most 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick a back colour; any other value leaves the colour as it is.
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

        'BACKGROUND IMAGES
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
        ' This label's text is stored as Username in the header rows.
        lblUserName.Text = Username
        Call SELECT_Lokasi()
        Call SELECT_Lokasi2()
        With cboLocationFrom
            ' Text is set after DataSource so that the combo shows the configured default
            ' location.
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With
        With cboLocationTo
            .DataSource = dsLokasiTo.Tables("MDT_LokasiTo")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With
        ' When Status_Trx is not "New", txtNo_Trx keeps the value it holds at load, and GET_IDx
        ' works from that.
        If Status_Trx = "New" Then
            FIRST_LOAD()
        End If
        GET_IDx()
    End Sub

    ''' <summary>
    ''' For a new transaction that has lines, closing asks to cancel. Yes deletes the stored header
    ''' and lines and then closes; No keeps the form open.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If Status_Trx = "New" Then
            If DGX.RowCount > 0 Then
                Msg = MsgBox("Batalkan Transaksi?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                If Msg = vbYes Then
                    DELETE()
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Starts a new number and reloads the now-empty grid. Unlike btnCancel_Click it calls no
    ''' DELETE, so lines stored under the old number stay in the database.
    ''' </summary>
    Private Sub BatalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalToolStripMenuItem.Click
        Msg = MsgBox("Yakin Akan Membatalkan PenPStockan Nomor " & txtNo_Trx.Text & "..??", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Konfirmasi")
        If Msg = vbYes Then
            CLEAR_ALL_TEXT()
            FIRST_LOAD()
            SELECT_Stock_Transfer()
            DGX_Stock_Transfer()
            FORMAT_DGX()
            GET_IDx()
        End If
    End Sub

    ''' <summary>
    ''' The lines are already stored, so saving only optionally prints the note and then resets the
    ''' form. GET_NUM then returns the next counter, because the current number now exists in
    ''' Stock_Transfer.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Try
            Msg = MsgBox("Print Transaksi?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If Msg = vbYes Then
                cryRpt.Close()
                ' The report file is loaded from the Report folder under the application's startup
                ' path. The selection formula limits it to the current number, and one copy is
                ' printed.
                cryRpt.Load(Application.StartupPath & "\Report\rptNota_Transfer.rpt")
                cryRpt.RecordSelectionFormula = "{Stock_Transfer.No_trx}='" & txtNo_Trx.Text & "'"
                Call GET_PARAMETER()
                CR.ReportSource = cryRpt
                Call DBLogon()
                cryRpt.PrintToPrinter(1, False, 1, 0)
            End If
            CLEAR_ALL_TEXT()
            Status_Trx = "New"
            FIRST_LOAD()
            SELECT_Stock_Transfer()
            DGX_Stock_Transfer()
            FORMAT_DGX()
            GET_IDx()
            txtKodeBrg.Select()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, a new transaction's stored rows are deleted, then the form resets to a
    ''' fresh number.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Msg = MsgBox("Batalkan Transaksi?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            If Status_Trx = "New" Then
                Call DELETE()
            End If
            Call CLEAR_ALL_TEXT()
            Status_Trx = "New"
            FIRST_LOAD()
            SELECT_Stock_Transfer()
            DGX_Stock_Transfer()
            FORMAT_DGX()
            GET_IDx()
            txtKodeBrg.Select()
        End If
    End Sub

    ''' <summary>
    ''' Opens LR_By_HPP as an MDI child for the current item code with Status_LR_HPP set to
    ''' "Purchase".
    ''' </summary>
    Private Sub btnHPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With LR_By_HPP
            .MdiParent = MDI_Parent
            .Status_LR_HPP = "Purchase"
            .txtKodeBarang.Text = txtKodeBrg.Text
            .Show()
            .CEK_Stock()
            .CEK_Stock()
        End With
    End Sub

    Private Sub txtBayar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Same digit, dot and Backspace filter as txtQty_KeyPress.
    ''' </summary>
    Private Sub txtJW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If InStr("0123456789.", e.KeyChar) = 0 And e.KeyChar <> ChrW(8) Then e.KeyChar = ""

    End Sub

    ''' <summary>
    ''' Enables the save button and moves focus to it; mnuSimpan and Enter in the account combo do
    ''' the same.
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

    Private Sub Simpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimpan.Click
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Opens the item search form as an MDI child with Status "Transfer Stock".
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Barang
            .MdiParent = MDI_Parent
            .Status = "Transfer Stock"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter validates the source location. A known code moves focus to the destination; an unknown
    ''' one shows a message and keeps focus here.
    ''' </summary>
    Private Sub cboLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocationFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            strLokasi = cboLocationFrom.Text
            CEK_Lokasi()
            If StatusLokasi = True Then
                cboLocationTo.Select()
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A valid destination enables the save button and moves focus to it.
    ''' </summary>
    Private Sub cboLocationTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocationTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            strLokasi = cboLocationTo.Text
            CEK_Lokasi()
            If StatusLokasi = True Then
                btnSimpan.Enabled = True
                btnSimpan.Focus()
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one line. It exits silently if the quantity is empty, the name is empty (only a
    ''' successful lookup fills it) or the quantity is not a decimal.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        If txtQty.Text = "" Then
            Exit Sub
        End If
        If txtNamaBrg.Text = "" Then
            Exit Sub
        End If
        Dim decQty As Decimal
        If Not Decimal.TryParse(txtQty.Text, decQty) Then
            Exit Sub
        End If
        ' The grid holds the rows reloaded for this number, so an empty grid means no header
        ' exists yet.
        If DGX.RowCount = 0 Then
            Call INSERT_HEAD()
        Else
            Call UPDATE_HEAD()
        End If
        INSERT_DETAIL()
        SELECT_Stock_Transfer()
        DGX_Stock_Transfer()
        FORMAT_DGX()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtKodeBrg.Select()
        ' Locking both locations after a line is stored keeps every line on the same from and to
        ' as the header.
        cboLocationFrom.Enabled = False
        cboLocationTo.Enabled = False
        btnSimpan.Enabled = True
        GET_IDx()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            If DGX.RowCount <= 0 Then
                Exit Sub
            End If
            Msg = MsgBox("Delete?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If Msg = vbYes Then
                DELETE_DETAIL()
                SELECT_Stock_Transfer()
                DGX_Stock_Transfer()
                FORMAT_DGX()
                GET_IDx()
            End If
        End If
    End Sub
End Class
