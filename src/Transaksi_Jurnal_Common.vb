Imports System.Data.SqlClient

''' <summary>
''' Shared body of the five journal entry forms: Transaksi_Kas_Masuk (BKM), Transaksi_Kas_Keluar
''' (BKK), Transaksi_Mutasi (MUT), Transaksi_NonKas (NON) and Transaksi_Jurnal (JUM). Each form
''' enters one Jurnal_Head row, with its code in Jenis_Trx, and its lines in Jurnal_Detail. The
''' number follows the other journals of the program: the yyMMdd date and a counter from 1001.
''' While the form is open the lines are kept in dtDetail. For Edit, List_Transaksi copies the
''' saved lines into Jurnal_Detail_Temp and then calls After_Submit, which takes them from there.
''' Each form gives its code (Jenis_Trx), the accounts allowed on each side (Filter_Akun, the same
''' lists Find_Account shows) and the side of the cash line it starts with (Posisi_Kas).
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class Transaksi_Jurnal_Common
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' "New" is set by FIRST_Load; "Edit" must be set by the caller before Show. It decides whether
    ''' Load starts a new entry, whether a date change renumbers, and whether SIMPAN inserts or
    ''' updates.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Lines of the open journal, bound to DGX. TAMBAH puts the amount in Debet or Kredit and 0 in
    ''' the other. After_Submit fills it by column name from Jurnal_Detail_Temp.
    ''' </summary>
    Private dtDetail As New DataTable
    ''' <summary>
    ''' Cached sums of dtDetail. SIMPAN relies on them, so every change to dtDetail is followed by
    ''' HITUNG_Total.
    ''' </summary>
    Private Total_Debet, Total_Kredit As Decimal

    Protected Overridable ReadOnly Property Jenis_Trx() As String
        Get
            ' Written to Jurnal_Head.Jenis_Trx and given to Find_Account as StatusAkun.
            Return "JUM"
        End Get
    End Property

    ''' <summary>
    ''' The condition on Akun_Daftar for an account on the side chosen in cmbPosisi. It is code,
    ''' never user text.
    ''' </summary>
    Protected Overridable Function Filter_Akun() As String
        ' The default accepts every account. CEK_Akun appends the result after AND, so an override
        ' must be a complete SQL condition.
        Return "1=1"
    End Function

    ''' <summary>
    ''' The side on which a new entry offers the cash account (MDI_Parent.Kas). Empty offers none.
    ''' </summary>
    Protected Overridable ReadOnly Property Posisi_Kas() As String
        Get
            ' With the default empty value FIRST_Load starts on the Debet side with no account
            ' filled in.
            Return ""
        End Get
    End Property

    Sub INIT_Detail()
        ' Columns are added once, so a second call only rebinds the grid.
        If dtDetail.Columns.Count = 0 Then
            With dtDetail.Columns
                .Add("Idx", GetType(Integer))
                .Add("KodeAkun", GetType(String))
                .Add("NamaAkun", GetType(String))
                .Add("Debet", GetType(Decimal))
                .Add("Kredit", GetType(Decimal))
                .Add("Keterangan", GetType(String))
            End With
        End If
        DGX.DataSource = dtDetail
        ' The grid makes its columns from the bound table; with fewer than six the layout below is
        ' skipped.
        If DGX.Columns.Count < 6 Then Exit Sub
        With DGX
            ' Lines change only through the entry fields, TAMBAH and btnHapus, never by typing in
            ' the grid.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).HeaderText = "No"
            .Columns(0).Width = 35
            .Columns(1).HeaderText = "No.Per"
            .Columns(1).Width = 80
            .Columns(2).HeaderText = "Nama Perkiraan"
            .Columns(2).Width = 170
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' "###,##0" shows whole numbers with group separators, so 1500.4 appears as 1,500
            ' under the en-US culture, while the stored value keeps its decimals.
            .Columns(3).DefaultCellStyle.Format = "###,##0"
            .Columns(3).Width = 100
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(4).DefaultCellStyle.Format = "###,##0"
            .Columns(4).Width = 100
            .Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
    End Sub

    ''' <summary>
    ''' Next free number of the date in dtTanggal, the same way as the auto journals (Piutang
    ''' GET_NUM_JURNAL), so that their counters stay readable: yyMMdd and 1001, 1002, ...
    ''' </summary>
    Sub GET_NUM()
        Dim MaxID As Integer
        ' The LIKE pattern finds every number that contains the six date digits, and MAX picks the
        ' highest of them.
        Dim cmdGetNum As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx LIKE @No_Trx", SQL_Conn.Open)
        cmdGetNum.Parameters.AddWithValue("@No_Trx", "%" & Format(dtTanggal.Value, "yyMMdd") & "%")
        Try
            Dim intCount As Object = cmdGetNum.ExecuteScalar()
            ' No match gives NULL, so the first journal of a day gets counter 1001.
            If intCount Is DBNull.Value Then
                MaxID = 1001
            Else
                ' The first six characters, the date digits, are cut off and the rest is counted
                ' on. For example, a highest match of the date digits followed by 1004 leaves
                ' 1004, and the new counter is 1005.
                MaxID = CInt(CStr(intCount).Remove(0, 6)) + 1
            End If
            txtNo.Text = Format(dtTanggal.Value, "yyMMdd") & MaxID.ToString()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
        End Try
        ' Close runs after the Try, so the connection is closed even when the query fails and only
        ' the message is shown.
        SQL_Conn.Close()
    End Sub

    Sub FIRST_Load()
        ' Status becomes "New" first, so from here a date change renumbers the entry. Lines,
        ' totals and entry fields are then emptied.
        Status = "New"
        GET_NUM()
        dtDetail.Clear()
        HITUNG_Total()
        CLEAR_Entry()
        txtKeterangan.Text = ""
        If Posisi_Kas <> "" Then
            ' Setting the side can raise SelectedIndexChanged, which empties the account fields,
            ' so the cash account is written only after it.
            cmbPosisi.Text = Posisi_Kas
            ' With MDI_Parent.Kas empty, the side is preset and the account is left for the user.
            If MDI_Parent.Kas <> "" Then
                txtNokun.Text = MDI_Parent.Kas
                CEK_Akun()
            End If
        Else
            cmbPosisi.Text = "Debet"
        End If
        ' Focus ends in the account code even when CEK_Akun has moved it to txtJumlah.
        txtNokun.Select()
    End Sub

    Sub CLEAR_Entry()
        txtNokun.Text = ""
        txtNakun.Text = ""
        txtJumlah.Text = ""
    End Sub

    ''' <summary>
    ''' Takes the lines that List_Transaksi copied into Jurnal_Detail_Temp for txtNo and removes
    ''' them there, so that opening the same journal again does not double them.
    ''' </summary>
    Public Sub After_Submit()
        ' Emptied first so that only the lines loaded for txtNo are shown.
        dtDetail.Clear()
        Dim cmd As New SqlCommand("SELECT Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan FROM Jurnal_Detail_Temp WHERE No_Trx=@No_Trx ORDER BY Idx", SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@No_Trx", txtNo.Text)
        Try
            Dim da As New SqlDataAdapter(cmd)
            ' Fill matches the selected columns to dtDetail by name, in Idx order.
            da.Fill(dtDetail)
            ' The same command and its @No_Trx parameter run the delete. It runs only after Fill
            ' succeeded, since an error jumps to the Catch.
            cmd.CommandText = "DELETE FROM Jurnal_Detail_Temp WHERE No_Trx=@No_Trx"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
        End Try
        SQL_Conn.Close()
        HITUNG_Total()
        CLEAR_Entry()
        ' The side is preset to Debet. The totals above already show whether the loaded journal
        ' balances.
        cmbPosisi.Text = "Debet"
        txtNokun.Select()
    End Sub

    ''' <summary>
    ''' Checks the code in txtNokun against the accounts allowed on the side in cmbPosisi. Find_Account
    ''' calls it after it has written the chosen code.
    ''' </summary>
    Public Sub CEK_Akun()
        Dim Nama As Object = Nothing
        ' Only the account code is a parameter. Filter_Akun is joined as SQL text, so the same
        ' code can be valid on one side and not on the other.
        Dim cmd As New SqlCommand("SELECT NamaAkun FROM Akun_Daftar WHERE KodeAkun=@KodeAkun AND " & Filter_Akun(), SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
        Try
            Nama = cmd.ExecuteScalar()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
        End Try
        SQL_Conn.Close()
        ' No row, a NULL name and a failed query all end here. The name stays empty, so TAMBAH
        ' refuses the line until a valid code is checked.
        If Nama Is Nothing OrElse Nama Is DBNull.Value Then
            txtNakun.Text = ""
            MsgBox("Akun Dengan Nomor " & txtNokun.Text & " Tidak Ditemukan Untuk Posisi " & cmbPosisi.Text & ". Tekan F5 Untuk Mencari", MsgBoxStyle.Information)
            txtNokun.Select()
        Else
            txtNakun.Text = CStr(Nama)
            txtJumlah.Select()
        End If
    End Sub

    Sub HITUNG_Total()
        ' Totals are rebuilt from all rows each time, so an added or removed line is counted
        ' exactly once.
        Total_Debet = 0
        Total_Kredit = 0
        For Each Row As DataRow In dtDetail.Rows
            Total_Debet += CDec(Row("Debet"))
            Total_Kredit += CDec(Row("Kredit"))
        Next
        txtTotalDebet.Text = Format(Total_Debet, "###,##0")
        txtTotalKredit.Text = Format(Total_Kredit, "###,##0")
    End Sub

    Sub TAMBAH()
        Dim Jumlah As Decimal
        ' The name box is the account check: only a successful CEK_Akun fills it, and changing the
        ' code or the side clears it.
        If txtNakun.Text = "" Then
            MsgBox("Pilih Akun Terlebih Dahulu. Tekan F5 Untuk Mencari", MsgBoxStyle.Information)
            txtNokun.Select()
            Exit Sub
        End If
        ' TryParse uses the current culture and accepts group separators, so an offered difference
        ' such as "1,500" parses back to 1500. Empty text, letters, 0 and negatives are refused.
        If Not Decimal.TryParse(txtJumlah.Text, Jumlah) OrElse Jumlah <= 0 Then
            MsgBox("Jumlah Harus Lebih Besar Dari 0", MsgBoxStyle.Information)
            txtJumlah.SelectAll()
            txtJumlah.Select()
            Exit Sub
        End If
        ' An empty description becomes "-". The description is not cleared with the entry fields,
        ' so it carries over to the next line.
        If txtKeterangan.Text = "" Then txtKeterangan.Text = "-"

        Dim Idx As Integer = 0
        For Each Row As DataRow In dtDetail.Rows
            If CInt(Row("Idx")) > Idx Then Idx = CInt(Row("Idx"))
        Next
        If cmbPosisi.Text = "Debet" Then
            dtDetail.Rows.Add(Idx + 1, txtNokun.Text, txtNakun.Text, Jumlah, 0D, txtKeterangan.Text)
        Else
            dtDetail.Rows.Add(Idx + 1, txtNokun.Text, txtNakun.Text, 0D, Jumlah, txtKeterangan.Text)
        End If
        HITUNG_Total()
        CLEAR_Entry()

        ' The next line is offered on the short side with the difference, so that two entries make
        ' a balanced journal.
        If Total_Debet > Total_Kredit Then
            cmbPosisi.Text = "Kredit"
            ' For example, a first line of 500,000 on Debet leaves Kredit short by 500,000, so
            ' Kredit and that amount are offered. With equal totals the side stays and the amount
            ' stays empty.
            txtJumlah.Text = Format(Total_Debet - Total_Kredit, "###,##0")
        ElseIf Total_Kredit > Total_Debet Then
            cmbPosisi.Text = "Debet"
            txtJumlah.Text = Format(Total_Kredit - Total_Debet, "###,##0")
        End If
        txtNokun.Select()
    End Sub

    Function CEK_Posted() As Boolean
        Dim Hasil As Object = Nothing
        Dim cmd As New SqlCommand("Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx", SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@No_Trx", txtNo.Text)
        Try
            Hasil = cmd.ExecuteScalar()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
        End Try
        SQL_Conn.Close()
        ' True only when a head row exists and its Posted value is set. A missing row, NULL or a
        ' failed query all count as open.
        Return Hasil IsNot Nothing AndAlso Hasil IsNot DBNull.Value AndAlso CBool(Hasil)
    End Function

    ''' <summary>
    ''' Saves the head and writes the lines again. A journal must have lines and balance, and a
    ''' closed (Posted) one is not changed.
    ''' </summary>
    Function SIMPAN() As Boolean
        ' Lines, balance and the closed state are checked in this order before anything is
        ' written. Each failure shows its message and returns False.
        If dtDetail.Rows.Count = 0 Then
            MsgBox("Belum Ada Detail Transaksi.", MsgBoxStyle.Information)
            Return False
        End If
        ' The totals must match exactly; for example, 1,000 against 999 is refused.
        If Total_Debet <> Total_Kredit Then
            MsgBox("Jurnal Tidak Seimbang. Total Debet " & Format(Total_Debet, "###,##0") & " Tidak Sama Dengan Total Kredit " & Format(Total_Kredit, "###,##0") & ".", MsgBoxStyle.Exclamation)
            Return False
        End If
        If Status = "Edit" AndAlso CEK_Posted() Then
            MsgBox("Transaksi Ini Telah Ditutup. Batalkan Tutup Buku Untuk Melakukan Perubahan")
            Return False
        End If

        Dim cmd As New SqlCommand
        If Status <> "Edit" Then
            ' Numbered again now, in case another journal took the number in the meantime.
            GET_NUM()
            ' A new head always starts with Posted 0.
            cmd.CommandText = "Insert Into Jurnal_Head (No_Trx,Tanggal,Jenis_Trx,Nominal,Posted) VALUES(@No_Trx,@Tanggal,@Jenis_Trx,@Nominal,0)"
        Else
            ' An edit keeps No_Trx and Posted and changes only the date, code and total.
            cmd.CommandText = "UPDATE Jurnal_Head SET Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
        End If
        Try
            With cmd
                .Connection = SQL_Conn.Open
                .Parameters.AddWithValue("@No_Trx", txtNo.Text)
                .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
                .Parameters.AddWithValue("@Jenis_Trx", Jenis_Trx)
                ' Nominal is the debit total, which equals the credit total after the balance
                ' check.
                .Parameters.AddWithValue("@Nominal", Total_Debet)
                .ExecuteNonQuery()

                ' Parameters are cleared before each statement because the command is reused and
                ' every statement adds its own set.
                .Parameters.Clear()
                ' All saved lines of the number are removed and dtDetail is written again, so an
                ' edit drops lines removed in the grid and stores changed ones.
                .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
                .Parameters.AddWithValue("@No_Trx", txtNo.Text)
                .ExecuteNonQuery()

                .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan,Posted) VALUES (@No_Trx,@Tanggal,@Idx,@KodeAkun,@NamaAkun,@Debet,@Kredit,@Keterangan,0)"
                For Each Row As DataRow In dtDetail.Rows
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@No_Trx", txtNo.Text)
                    .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
                    ' Idx, code, name, amounts and description come straight from dtDetail, with
                    ' the head's date repeated on each line.
                    .Parameters.AddWithValue("@Idx", Row("Idx"))
                    .Parameters.AddWithValue("@KodeAkun", Row("KodeAkun"))
                    .Parameters.AddWithValue("@NamaAkun", Row("NamaAkun"))
                    .Parameters.AddWithValue("@Debet", Row("Debet"))
                    .Parameters.AddWithValue("@Kredit", Row("Kredit"))
                    .Parameters.AddWithValue("@Keterangan", Row("Keterangan"))
                    .ExecuteNonQuery()
                Next
            End With
        Catch ex As Exception
            ' On any error the connection is closed and False leaves the form as it is, so the
            ' user can try again.
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
            Return False
        End Try
        SQL_Conn.Close()
        Return True
    End Function

    Private Sub Transaksi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the form inside the parent's area below the ribbon and above the status strip.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick a back color; any other value keeps the designer color.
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

        ' Only these theme names set a background; an unknown name leaves the current background
        ' image.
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

        ' The table must exist and be bound before FIRST_Load or After_Submit clear and fill it.
        INIT_Detail()
        ' In Edit mode the caller fills the form through After_Submit after Show.
        If Status <> "Edit" Then
            FIRST_Load()
        End If
    End Sub

    Private Sub dtTanggal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        ' The number holds the date, so a new entry is numbered again.
        If Status = "New" Then
            GET_NUM()
        End If
    End Sub

    Private Sub cmbPosisi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPosisi.SelectedIndexChanged
        ' The side decides which accounts are allowed, so a chosen account is checked again.
        txtNakun.Text = ""
        txtNokun.Text = ""
    End Sub

    Private Sub cmbPosisi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPosisi.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNokun.Select()
        End If
    End Sub

    Private Sub txtNokun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNokun.KeyDown
        If e.KeyCode = Keys.F5 Then
            ' F5 opens the same search as btnCari.
            btnCari.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_Akun()
        End If
    End Sub

    Private Sub txtNokun_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNokun.TextChanged
        ' Any change of the code clears the name, so an edited code must pass CEK_Akun again.
        txtNakun.Text = ""
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        ' Find_Account reads StatusAkun to choose the account list and the form that receives the
        ' chosen code. It opens as a child of MDI_Parent.
        StatusAkun = Jenis_Trx
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub txtJumlah_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJumlah.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves from the amount to the description, and Enter there adds the line, so a
            ' line can be entered from the keyboard alone.
            txtKeterangan.Select()
        End If
    End Sub

    Private Sub txtKeterangan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeterangan.KeyDown
        If e.KeyCode = Keys.Enter Then
            TAMBAH()
        End If
    End Sub

    Private Sub btnTambah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTambah.Click
        TAMBAH()
    End Sub

    Private Sub btnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHapus.Click
        If DGX.CurrentRow IsNot Nothing Then
            ' The grid is bound to dtDetail, so the current row's DataRowView points to the line
            ' to remove. The other lines keep their Idx.
            dtDetail.Rows.Remove(CType(DGX.CurrentRow.DataBoundItem, DataRowView).Row)
            HITUNG_Total()
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' After a successful save the form restarts as a new entry through FIRST_Load, even after
        ' an edit.
        If SIMPAN() Then
            MsgBox("Data Tersimpan", vbInformation)
            ' List_Transaksi is refreshed only when a form of that name is open.
            If Application.OpenForms("List_Transaksi") IsNot Nothing Then
                List_Transaksi.btnRefresh.PerformClick()
            End If
            ' Ready for the next entry.
            FIRST_Load()
        End If
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtTanggal = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbPosisi = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNokun = New System.Windows.Forms.TextBox()
        Me.btnCari = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNakun = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtJumlah = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtKeterangan = New System.Windows.Forms.TextBox()
        Me.btnTambah = New System.Windows.Forms.Button()
        Me.btnHapus = New System.Windows.Forms.Button()
        Me.DGX = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTotalDebet = New System.Windows.Forms.TextBox()
        Me.txtTotalKredit = New System.Windows.Forms.TextBox()
        Me.btnSimpan = New System.Windows.Forms.Button()
        Me.btnTutup = New System.Windows.Forms.Button()
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DGX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtNo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtTanggal)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Transaksi"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "No. Transaksi"
        '
        'txtNo
        '
        Me.txtNo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNo.Location = New System.Drawing.Point(98, 20)
        Me.txtNo.Name = "txtNo"
        Me.txtNo.ReadOnly = True
        Me.txtNo.Size = New System.Drawing.Size(120, 25)
        Me.txtNo.TabIndex = 1
        Me.txtNo.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(240, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tanggal"
        '
        'dtTanggal
        '
        Me.dtTanggal.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.dtTanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtTanggal.Location = New System.Drawing.Point(300, 20)
        Me.dtTanggal.Name = "dtTanggal"
        Me.dtTanggal.Size = New System.Drawing.Size(116, 25)
        Me.dtTanggal.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbPosisi)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtNokun)
        Me.GroupBox2.Controls.Add(Me.btnCari)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtNakun)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtJumlah)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtKeterangan)
        Me.GroupBox2.Controls.Add(Me.btnTambah)
        Me.GroupBox2.Controls.Add(Me.btnHapus)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(616, 104)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Detail"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(6, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 17)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Posisi"
        '
        'cmbPosisi
        '
        Me.cmbPosisi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosisi.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmbPosisi.FormattingEnabled = True
        Me.cmbPosisi.Items.AddRange(New Object() {"Debet", "Kredit"})
        Me.cmbPosisi.Location = New System.Drawing.Point(6, 38)
        Me.cmbPosisi.Name = "cmbPosisi"
        Me.cmbPosisi.Size = New System.Drawing.Size(80, 25)
        Me.cmbPosisi.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(92, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 17)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "No. Perkiraan"
        '
        'txtNokun
        '
        Me.txtNokun.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNokun.Location = New System.Drawing.Point(92, 38)
        Me.txtNokun.Name = "txtNokun"
        Me.txtNokun.Size = New System.Drawing.Size(90, 25)
        Me.txtNokun.TabIndex = 1
        '
        'btnCari
        '
        Me.btnCari.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnCari.Location = New System.Drawing.Point(186, 37)
        Me.btnCari.Name = "btnCari"
        Me.btnCari.Size = New System.Drawing.Size(70, 27)
        Me.btnCari.TabIndex = 6
        Me.btnCari.TabStop = False
        Me.btnCari.Text = "F5 : Cari"
        Me.btnCari.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(260, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 17)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Nama Perkiraan"
        '
        'txtNakun
        '
        Me.txtNakun.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNakun.Location = New System.Drawing.Point(260, 38)
        Me.txtNakun.Name = "txtNakun"
        Me.txtNakun.ReadOnly = True
        Me.txtNakun.Size = New System.Drawing.Size(170, 25)
        Me.txtNakun.TabIndex = 7
        Me.txtNakun.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label6.Location = New System.Drawing.Point(434, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Jumlah"
        '
        'txtJumlah
        '
        Me.txtJumlah.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtJumlah.Location = New System.Drawing.Point(434, 38)
        Me.txtJumlah.Name = "txtJumlah"
        Me.txtJumlah.Size = New System.Drawing.Size(100, 25)
        Me.txtJumlah.TabIndex = 2
        Me.txtJumlah.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label7.Location = New System.Drawing.Point(6, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 17)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Keterangan"
        '
        'txtKeterangan
        '
        Me.txtKeterangan.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtKeterangan.Location = New System.Drawing.Point(92, 70)
        Me.txtKeterangan.Name = "txtKeterangan"
        Me.txtKeterangan.Size = New System.Drawing.Size(442, 25)
        Me.txtKeterangan.TabIndex = 3
        '
        'btnTambah
        '
        Me.btnTambah.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnTambah.Location = New System.Drawing.Point(540, 37)
        Me.btnTambah.Name = "btnTambah"
        Me.btnTambah.Size = New System.Drawing.Size(68, 27)
        Me.btnTambah.TabIndex = 4
        Me.btnTambah.Text = "Tambah"
        Me.btnTambah.UseVisualStyleBackColor = True
        '
        'btnHapus
        '
        Me.btnHapus.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnHapus.Location = New System.Drawing.Point(540, 69)
        Me.btnHapus.Name = "btnHapus"
        Me.btnHapus.Size = New System.Drawing.Size(68, 27)
        Me.btnHapus.TabIndex = 5
        Me.btnHapus.Text = "Hapus"
        Me.btnHapus.UseVisualStyleBackColor = True
        '
        'DGX
        '
        Me.DGX.AllowUserToAddRows = False
        Me.DGX.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.DGX.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGX.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGX.BackgroundColor = System.Drawing.Color.White
        Me.DGX.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGX.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DGX.Location = New System.Drawing.Point(12, 176)
        Me.DGX.MultiSelect = False
        Me.DGX.Name = "DGX"
        Me.DGX.ReadOnly = True
        Me.DGX.RowHeadersVisible = False
        Me.DGX.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGX.Size = New System.Drawing.Size(616, 210)
        Me.DGX.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(210, 396)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 17)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Total"
        '
        'txtTotalDebet
        '
        Me.txtTotalDebet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalDebet.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtTotalDebet.Location = New System.Drawing.Point(262, 393)
        Me.txtTotalDebet.Name = "txtTotalDebet"
        Me.txtTotalDebet.ReadOnly = True
        Me.txtTotalDebet.Size = New System.Drawing.Size(120, 25)
        Me.txtTotalDebet.TabIndex = 31
        Me.txtTotalDebet.TabStop = False
        Me.txtTotalDebet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalKredit
        '
        Me.txtTotalKredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalKredit.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtTotalKredit.Location = New System.Drawing.Point(388, 393)
        Me.txtTotalKredit.Name = "txtTotalKredit"
        Me.txtTotalKredit.ReadOnly = True
        Me.txtTotalKredit.Size = New System.Drawing.Size(120, 25)
        Me.txtTotalKredit.TabIndex = 32
        Me.txtTotalKredit.TabStop = False
        Me.txtTotalKredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSimpan
        '
        Me.btnSimpan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSimpan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSimpan.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnSimpan.Location = New System.Drawing.Point(484, 426)
        Me.btnSimpan.Name = "btnSimpan"
        Me.btnSimpan.Size = New System.Drawing.Size(70, 32)
        Me.btnSimpan.TabIndex = 3
        Me.btnSimpan.Text = "Simpan"
        Me.btnSimpan.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTutup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTutup.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTutup.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnTutup.Location = New System.Drawing.Point(558, 426)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(70, 32)
        Me.btnTutup.TabIndex = 4
        Me.btnTutup.Text = "Tutup"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'Transaksi_Jurnal_Common
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnTutup
        Me.ClientSize = New System.Drawing.Size(640, 468)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.DGX)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTotalDebet)
        Me.Controls.Add(Me.txtTotalKredit)
        Me.Controls.Add(Me.btnSimpan)
        Me.Controls.Add(Me.btnTutup)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Transaksi_Jurnal_Common"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transaksi"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DGX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtTanggal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPosisi As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNokun As System.Windows.Forms.TextBox
    Friend WithEvents btnCari As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNakun As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtJumlah As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtKeterangan As System.Windows.Forms.TextBox
    Friend WithEvents btnTambah As System.Windows.Forms.Button
    Friend WithEvents btnHapus As System.Windows.Forms.Button
    Friend WithEvents DGX As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTotalDebet As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalKredit As System.Windows.Forms.TextBox
    Friend WithEvents btnSimpan As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
End Class
