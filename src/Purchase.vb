' Runs the purchase-invoice form: it loads lookup lists from SQL Server into shared DataSets,
' prepares a new invoice number or reopens an existing one, and fills supplier details into the
' header fields. Every query method opens SQL_Conn, fills or executes one command, and closes the
' connection again, so none of them keeps it open between calls. The SELECT_ methods refill shared
' tables that other methods read, so a table must be loaded before anything reads it. FIRST_LOAD
' sets the form's mode and must run after the invoice fields are in place, because the edit branch
' reads txtSisa.
Imports System.Data.SqlClient

Partial Public Class Purchase
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents txtDisc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDisc2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNamaBarang As System.Windows.Forms.ComboBox
    Friend WithEvents txtKodeBarang As System.Windows.Forms.ComboBox
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents txtHarga_GS As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtHarga As System.Windows.Forms.TextBox
    Friend WithEvents lblHarga As System.Windows.Forms.Label
    Friend WithEvents txtHarga_G As System.Windows.Forms.TextBox
    Friend WithEvents lblHGrosir As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents txtPPN As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboPPN As System.Windows.Forms.ComboBox
    Friend WithEvents txtDPP As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDiscAkhir As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents DiscAkhirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Uses Jenis_Purchase to choose the mode. "New" generates a fresh invoice number and disables
    ''' saving and payment; any other value enables Update and payment and blocks Close. The
    ''' optional journal-number calls run only after GET_NUM has filled txtNoFak.
    ''' </summary>
    Public Sub FIRST_LOAD()
        Me.MdiParent = MDI_Parent
        If Jenis_Purchase = "New" Then
            GET_NUM()
            If My.Settings.Auto_Journal = True Then
                GET_NUM_JURNAL()
                INS_NUM_JURNAL()
            End If

            Me.SimpanToolStripMenuItem.Enabled = False
            btnSimpan.Enabled = False
            BayarToolStripMenuItem.Enabled = False
            btnSimpan.Text = "Simpan"
            btnClose.Enabled = True
            dtTanggal.Value = Date.Today
            txtDiscAkhir.Text = 0
        Else
            Me.SimpanToolStripMenuItem.Enabled = True
            BayarToolStripMenuItem.Enabled = True
            btnSimpan.Text = "Update"
            BayarToolStripMenuItem.Enabled = True
            btnClose.Enabled = False
            ' A positive remaining balance marks the invoice as unpaid. Zero or a negative balance
            ' counts as paid. txtSisa must already hold a numeric value here, or CDbl throws.
            If CDbl(txtSisa.Text) > 0 Then
                Lunas = False
            Else
                Lunas = True
            End If
        End If
        btnHPP.Visible = False

        txtKode_S.Enabled = True
        txtNoFak.Select()
    End Sub

    ''' <summary>
    ''' Both combos bind to the same DataTable. WinForms therefore gives them one shared position,
    ''' so picking a code also moves the name combo to that item, and the reverse. Clearing Text
    ''' afterwards leaves both boxes blank instead of showing the first row.
    ''' </summary>
    Public Sub Populate_Combo()
        Try
            'Untuk Kode Barang-----------------------------------
            cmdcboBarang = New SqlClient.SqlCommand
            With cmdcboBarang
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Barang"
            End With
            dacboBarang = New SqlClient.SqlDataAdapter(cmdcboBarang)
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

    ''' <summary>
    ''' Only accounts with CF=1 are listed. The binding runs after the Try even if the query failed,
    ''' and in that case it binds to whatever dsAkun holds after Clear. The default selection is the
    ''' account in MDI_Parent.Kas.
    ''' </summary>
    Public Sub SELECT_Akun()
        Try
            cmdAkun = New SqlClient.SqlCommand
            With cmdAkun
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Akun_Daftar Where CF=1"
            End With
            daAkun = New SqlClient.SqlDataAdapter(cmdAkun)
            dsAkun.Clear()
            daAkun.Fill(dsAkun, "MDT_Akun")
            SQL_Conn.Close()
            dtAkun = dsAkun.Tables("MDT_Akun")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
        With cboAkun
            .DataSource = dsAkun.Tables("MDT_Akun")
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
            .SelectedValue = MDI_Parent.Kas
        End With
        ' Mono raises no SelectedIndexChanged for the binding above, which fills txtNokun on .NET.
        txtNokun.Text = cboAkun.SelectedValue & ""
    End Sub

    ''' <summary>
    ''' Fill appends rows to the table named MDT_Supplier. Clearing dtSupplier first empties that
    ''' same table once an earlier call has assigned it, so repeated calls do not pile up rows. The
    ''' query text comes from strSQLSupplier, which the caller must set beforehand.
    ''' </summary>
    Public Sub SELECT_Supplier()
        Try
            dtSupplier.Clear()
            cmdSupplier = New SqlClient.SqlCommand
            With cmdSupplier
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLSupplier
            End With
            daSupplier = New SqlClient.SqlDataAdapter(cmdSupplier)
            daSupplier.Fill(dsSupplier, "MDT_Supplier")
            dtSupplier = dsSupplier.Tables("MDT_Supplier")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The parameterised form of the supplier lookup loads only the rows whose Kode matches.
    ''' CEK_Supplier uses it to check a typed supplier code.
    ''' </summary>
    Private Sub SELECT_Supplier(ByVal kode As String)
        Try
            dtSupplier.Clear()
            cmdSupplier = New SqlClient.SqlCommand
            With cmdSupplier
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Supplier_Detail WHERE Kode=@Kode"
                .Parameters.AddWithValue("@Kode", kode)
            End With
            daSupplier = New SqlClient.SqlDataAdapter(cmdSupplier)
            daSupplier.Fill(dsSupplier, "MDT_Supplier")
            dtSupplier = dsSupplier.Tables("MDT_Supplier")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same clear-then-fill pattern, with the query taken from strSQLBeliHead.
    ''' </summary>
    Public Sub SELECT_BeliHead()
        Try
            dtBeliHead.Clear()
            cmdBeliHead = New SqlClient.SqlCommand
            With cmdBeliHead
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLBeliHead
            End With
            daBeliHead = New SqlClient.SqlDataAdapter(cmdBeliHead)
            daBeliHead.Fill(dsBeliHead, "MDT_BeliHead")
            dtBeliHead = dsBeliHead.Tables("MDT_BeliHead")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the header row of the invoice number currently shown in txtNoFak. Opening the
    ''' connection happens outside the Try, so a connection failure reaches the caller. Only the
    ''' execute step is caught and shown.
    ''' </summary>
    Public Sub DELETE_BeliHead()
        dtBeliHead.Clear()
        cmdBeliHead = New SqlClient.SqlCommand
        With cmdBeliHead
            .Connection = SQL_Conn.Open
            .CommandType = CommandType.Text
            .CommandText = "Delete From BeliHead Where NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
        End With
        Try
            cmdBeliHead.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Uses the same clear-then-fill pattern, with the query taken from strSQLBeliDetailTemp.
    ''' </summary>
    Public Sub SELECT_BeliDetailTemp()
        Try
            dtBeliDetailTemp.Clear()
            cmdBeliDetailTemp = New SqlClient.SqlCommand
            With cmdBeliDetailTemp
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLBeliDetailTemp
            End With
            daBeliDetailTemp = New SqlClient.SqlDataAdapter(cmdBeliDetailTemp)
            daBeliDetailTemp.Fill(dsBeliDetailTemp, "MDT_BeliDetailTemp")
            dtBeliDetailTemp = dsBeliDetailTemp.Tables("MDT_BeliDetailTemp")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same clear-then-fill pattern, with the query taken from strSQLBeliDetail.
    ''' </summary>
    Public Sub SELECT_BeliDetail()
        Try
            dtBeliDetail.Clear()
            cmdBeliDetail = New SqlClient.SqlCommand
            With cmdBeliDetail
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLBeliDetail
            End With
            daBeliDetail = New SqlClient.SqlDataAdapter(cmdBeliDetail)
            daBeliDetail.Fill(dsBeliDetail, "MDT_BeliDetail")
            dtBeliDetail = dsBeliDetail.Tables("MDT_BeliDetail")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same clear-then-fill pattern, with the query taken from strSQLBarang.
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

    ''' <summary>
    ''' Builds the next invoice number for today and this terminal. The format is "B", then
    ''' Terminal_ID, then the date as yyMMdd, then a counter padded to three digits.
    ''' </summary>
    Public Sub GET_NUM()
        Dim StrNol As String
        Dim l As Integer
        Dim NewNo As String
        ' The LIKE prefix limits MAX to today's numbers for this terminal, so the counter starts
        ' over on each new day.
        Dim CmD1 As New SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM BeliHead WHERE NoFaktur LIKE 'B" & My.Settings.Terminal_ID & "" & Format(Today, "yyMMdd") & "%'", SQL_Conn.Open)
        Dim CountNo As Object
        Try
            CountNo = CmD1.ExecuteScalar
        Catch ex As Exception
            SQL_Conn.Close()
            Throw
        End Try

        ' MAX over no matching rows returns NULL, which arrives as DBNull, so the first invoice of
        ' the day gets counter 1.
        If CountNo Is DBNull.Value Then
            l = 1
            NewNo = 1
        Else
            ' Removing nine characters strips "B", a two-character terminal ID and the six date
            ' digits, leaving only the counter. For example, a maximum ending in "007" gives 7,
            ' then 8.
            l = CountNo.Remove(0, 9)
            l = l + 1
            NewNo = l.ToString
        End If
        Dim Panjang As Integer
        Panjang = NewNo.Length
        ' Pads the counter to three digits. For example, 8 has length 1 and becomes "008", 42
        ' becomes "042", and 123 stays "123".
        If Panjang = 1 Then
            StrNol = "00"
        ElseIf Panjang = 2 Then
            StrNol = "0"
        ElseIf Panjang = 3 Then
            StrNol = ""
        End If

        NewNo = "B" & My.Settings.Terminal_ID & "" & Format(Date.Today, "yyMMdd") & "" & StrNol & l.ToString
        txtNoFak.Text = NewNo
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the number from GET_NUM by inserting a header row that holds only NoFaktur. Insert
    ''' errors are shown to the user and are not rethrown.
    ''' </summary>
    Public Sub INS_NUM()
        cmdBeliHead = New SqlClient.SqlCommand
        With cmdBeliHead
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into BeliHead(NoFaktur)" & "VALUES(@NoFaktur)"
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
    ''' Looks up the typed supplier code. On a match it shows the name and balance, locks the code
    ''' field and moves focus to item entry. Otherwise it warns the user and selects the code so it
    ''' can be retyped.
    ''' </summary>
    Public Sub CEK_Supplier()
        SELECT_Supplier(txtKode_S.Text)
        If dtSupplier.Rows.Count > 0 Then
            ' Clearing the bindings before adding them again matters because this method can run
            ' more than once. Adding a second binding to the same Text property raises an
            ' exception. The bound controls show the first row of dtSupplier.
            txtNama_S.DataBindings.Clear()
            txtNama_S.DataBindings.Add("Text", dtSupplier, "Nama")
            txtHutang.DataBindings.Clear()
            txtHutang.DataBindings.Add("Text", dtSupplier, "Saldo")
            ' Shows the balance with group separators and no decimals. For example, 1234567.4 is
            ' displayed as 1,234,567 using the current culture's separator.
            txtHutang.Text = Format(CDec(txtHutang.Text), "###,##0")
            txtKode_S.Enabled = False
            txtKodeBarang.Focus()
        Else
            Msg = MsgBox("Supplier dengan kode " & txtKode_S.Text & " Tidak ditemukan. Masukkan kembali kode Supplier atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
            txtKode_S.SelectAll()
        End If
    End Sub

End Class
