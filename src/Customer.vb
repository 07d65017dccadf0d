' Form for entering, looking up, saving and deleting customer rows in the SQL Server Customer
' table. Typing a code and pressing Enter, or pressing New, runs CEK_Customer, which fills the
' fields and sets the save button caption to Update or Simpan. That caption later picks the UPDATE
' or INSERT text put into SQLCustomer before UPDATE_Customer runs it. CommandOK is the shared
' success flag: UPDATE_Customer and DELETE_Customer set it, and the click handlers stop when it
' stays False. Deleting first runs CEK_Jual and CEK_Piutang and goes ahead only when neither finds
' related rows.
Imports DevComponents.DotNetBar

Public Class Customer
  ''' <summary>
  ''' Holds the INSERT or UPDATE statement picked in btnSimpan_Click; UPDATE_Customer runs whatever
  ''' it holds, so it must be assigned first.
  ''' </summary>
  Dim SQLCustomer As String
  ''' <summary>
  ''' True only after the last save or delete command ran without an exception; callers read it
  ''' right after the call.
  ''' </summary>
  Dim CommandOK As Boolean

#Region " SUBROUTINE "

  ''' <summary>
  ''' Returns the form to its starting state: the code box is editable and focused, and save and
  ''' delete stay disabled until CEK_Customer has run for a code.
  ''' </summary>
  Sub FIRST_LOAD()
    txtKode.Enabled = True
    txtKode.Select()
    btnSimpan.Text = "simpan"
    btnSimpan.Enabled = False
    btnHapus.Enabled = False

    With cboHarga
      ' Clearing first keeps repeated resets from adding the price types twice.
      .Items.Clear()
      .Items.Add("Standard")
      .Items.Add("Grosir")
      .Items.Add("Grosir Special")
      .Items.Add("Antar Cabang")
      .Text = "Standard"
    End With
  End Sub

  ''' <summary>
  ''' Proposes the next code as the highest Kode plus one, left-padded with zeros to eight
  ''' characters; an empty table or a zero maximum gives 00000001.
  ''' </summary>
  Sub GET_NUM()
    Dim cmdKatCustomer As New SqlClient.SqlCommand("SELECT MAX([Kode]) AS MaxID FROM Customer", SQL_Conn.Open)
    Dim objGetId As Object = cmdKatCustomer.ExecuteScalar
    Dim getId As Integer
    Dim txtID As String
    Dim panjang As Integer
    Dim ket As String

    If objGetId Is DBNull.Value Then
      getId = 1
      txtID = "0000000" & getId.ToString
    ElseIf objGetId = 0 Then
      getId = 1
      txtID = "0000000" & getId.ToString
    Else
      ' The stored code text is converted to an integer, so leading zeros drop out before the
      ' increment.
      txtID = CType(objGetId, String)
      getId = txtID.Remove(0, 0)
      getId = getId + 1
      txtID = getId.ToString
      panjang = txtID.Length

      ' The pad length is eight minus the digit count, e.g. max 00000012 becomes 13, length 2, pad
      ' 000000, result 00000013.
      If panjang = 1 Then
        ket = "0000000"
      ElseIf panjang = 2 Then
        ket = "000000"
      ElseIf panjang = 3 Then
        ket = "00000"
      ElseIf panjang = 4 Then
        ket = "0000"
      ElseIf panjang = 5 Then
        ket = "000"
      ElseIf panjang = 6 Then
        ket = "00"
      ElseIf panjang = 7 Then
        ket = "0"
      ElseIf panjang = 8 Then
        ket = ""
      End If

      txtID = txtID.Insert(0, ket)
    End If
    txtKode.Text = txtID
    SQL_Conn.Close()
  End Sub

  ''' <summary>
  ''' Looks the code up in Customer_Detail; a hit fills the fields and switches to update mode, a
  ''' miss keeps insert mode.
  ''' </summary>
  Sub CEK_Customer()
    Dim cmdCari As New SqlClient.SqlCommand
    With cmdCari
      .Connection = SQL_Conn.Open
      .CommandText = "Select * From Customer_Detail WHERE Kode=@Kode"
      .Parameters.AddWithValue("@Kode", txtKode.Text)
    End With
    Try
      Reader = cmdCari.ExecuteReader
      If Reader.Read Then
        Me.txtNama.Text = Reader.Item("Nama")
        Me.txtAlamat.Text = Reader.Item("Alamat")
        Me.txtRegion.Text = Reader.Item("Region")
        Me.txtTelp.Text = Reader.Item("Telepon")
        ' The balance is shown with digit grouping, e.g. 2500000 as 2,500,000 under comma
        ' grouping.
        Me.txtSaldo_A.Text = Format(CDec(Reader.Item("SaldoAwal")), "###,##0")
        Me.cboHarga.Text = Reader.Item("TipeHarga")
        ' The Update caption makes the next save run UPDATE, and locking the code box keeps the
        ' WHERE key unchanged.
        btnSimpan.Text = "Update"
        txtKode.Enabled = False
      Else
        btnSimpan.Text = "Simpan"
        txtNama.Select()
      End If
      SQL_Conn.Close()
    Catch ex As Exception
      MsgBox("Program Error" & ex.Message)
      SQL_Conn.Close()
    End Try
    ' Reached after a hit, a miss or an error, so save and delete are enabled in every case.
    btnSimpan.Enabled = True
    btnHapus.Enabled = True
    txtNama.Select()
  End Sub

  ''' <summary>
  ''' Runs SQLCustomer with the field values as parameters; CommandOK is cleared first so any
  ''' failure leaves it False.
  ''' </summary>
  Sub UPDATE_Customer()
    CommandOK = False
    cmdCustomer = New SqlClient.SqlCommand
    With cmdCustomer
      .Connection = SQL_Conn.Open

      .CommandText = SQLCustomer
      .Parameters.Clear()
      .Parameters.AddWithValue("@Kode", txtKode.Text)
      .Parameters.AddWithValue("@Nama", txtNama.Text)
      .Parameters.AddWithValue("@Alamat", txtAlamat.Text)
      .Parameters.AddWithValue("@Region", txtRegion.Text)
      .Parameters.AddWithValue("@Telepon", txtTelp.Text)
      ' The Try starts before the decimal conversion, so a non-numeric balance is reported like a
      ' database error and no row is written.
      Try
      .Parameters.AddWithValue("@Saldo_A", Convert.ToDecimal(txtSaldo_A.Text))
      .Parameters.AddWithValue("@Grosir", chkGrosir.CheckState)
      .Parameters.AddWithValue("@TipeHarga", cboHarga.Text)

        .ExecuteNonQuery()
        CommandOK = True
        MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        SQL_Conn.Close()
      Catch ex As Exception
        MessageBox.Show(ex.Message)
        SQL_Conn.Close()
      End Try
    End With
  End Sub

  ''' <summary>
  ''' Deletes the customer row for the shown code and reports success through CommandOK.
  ''' </summary>
  Sub DELETE_Customer()
    Dim cmdHapus As New SqlClient.SqlCommand
    With cmdHapus
      .Connection = SQL_Conn.Open
      .CommandText = "DELETE FROM Customer WHERE Kode=@Kode"
      .Parameters.Clear()
      .Parameters.AddWithValue("@Kode", txtKode.Text)
    End With
    CommandOK = False
    Try
      cmdHapus.ExecuteNonQuery()
      CommandOK = True
      SQL_Conn.Close()
    Catch ex As Exception
      MessageBox.Show(ex.Message)
      SQL_Conn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Removes CSP rows for the same code; it is called only after the customer row was deleted.
  ''' </summary>
  Sub DELETE_CSP()
    Dim cmdHapus As New SqlClient.SqlCommand
    With cmdHapus
      .Connection = SQL_Conn.Open
      .CommandText = "DELETE FROM CSP WHERE Customer=@Customer"
      .Parameters.Clear()
      .Parameters.AddWithValue("@Customer", txtKode.Text)
    End With
    Try
      cmdHapus.ExecuteNonQuery()
      SQL_Conn.Close()
    Catch ex As Exception
      MessageBox.Show(ex.Message)
      SQL_Conn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Only the text boxes are blanked; the price type is reset by FIRST_LOAD, which callers run
  ''' next.
  ''' </summary>
  Sub CLEAR_TEXT()
    txtKode.Text = ""
    txtNama.Text = ""
    txtAlamat.Text = ""
    txtRegion.Text = ""
    txtTelp.Text = ""
    txtSaldo_A.Text = ""
  End Sub

#End Region

#Region " VAROUTINE "

  ''' <summary>
  ''' Set by CEK_Jual and CEK_Piutang and read by btnHapus_Click; True means the customer has
  ''' related rows.
  ''' </summary>
  Dim Relation As Boolean
  Dim Relation2 As Boolean
  ''' <summary>
  ''' With From Sales or From Sales Faktur, a successful save passes the code back to that form and
  ''' closes; any other value keeps this form open for the next entry.
  ''' </summary>
  Public Form_Status As String

  ''' <summary>
  ''' Any one matching JualHead row is enough, so only the first Read is checked.
  ''' </summary>
  Sub CEK_Jual()
    Dim cmdCari As New SqlClient.SqlCommand
    With cmdCari
      .Connection = SQL_Conn.Open
      .CommandText = "Select * From JualHead Where Customer=@Customer"
      .Parameters.AddWithValue("@Customer", txtKode.Text)
    End With
    Try
      Reader = cmdCari.ExecuteReader
      If Reader.Read Then
        Relation = True
      Else
        Relation = False
      End If
      SQL_Conn.Close()
    Catch ex As Exception
      Relation = True
      SQL_Conn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Same check as CEK_Jual, against the Piutang table.
  ''' </summary>
  Sub CEK_Piutang()
    Dim cmdCari As New SqlClient.SqlCommand
    With cmdCari
      .Connection = SQL_Conn.Open
      .CommandText = "Select * From Piutang Where Customer=@Customer"
      .Parameters.AddWithValue("@Customer", txtKode.Text)
    End With
    Try
      Reader = cmdCari.ExecuteReader
      If Reader.Read Then
        Relation2 = True
      Else
        Relation2 = False
      End If
      SQL_Conn.Close()
    Catch ex As Exception
      Relation2 = True
      SQL_Conn.Close()
    End Try
  End Sub

#End Region

#Region " MY EVENTS "

  Private Sub txtKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode.KeyDown
    ' F5 opens the customer search; Enter looks up the typed code.
    If e.KeyCode = Keys.F5 Then
      With Find_Customer
        .MdiParent = MDI_Parent
        .Show()
        .Focus()
      End With
    ElseIf e.KeyCode = Keys.Enter Then
      CEK_Customer()
    End If
  End Sub

#End Region

#Region " FORM EVENTS "

  Private Sub Customer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Caps the height to the parent's free area, e.g. parent 800, ribbon 150, status strip 20
    ' gives at most 600 less the 30 margin, 570.
    If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
      Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
    End If

    ' Each known style gets a matching back color; other styles keep the designer color.
    Me.StyleManager.ManagerStyle = My.Settings.Style
    Me.Icon = My.Resources.Apotek
    If My.Settings.Style = eStyle.Office2007Blue Then
      Me.BackColor = Color.FromArgb(194, 217, 247)
    End If
    If My.Settings.Style = eStyle.Office2007Silver Then
      Me.BackColor = Color.FromArgb(202, 205, 214)
    End If
    If My.Settings.Style = eStyle.Office2007Black Then
      Me.BackColor = Color.FromArgb(125, 125, 125)
    End If
    If My.Settings.Style = eStyle.Office2007VistaGlass Then
      Me.BackColor = Color.FromArgb(238, 243, 250)
    End If
    If My.Settings.Style = eStyle.Office2010Silver Then
      Me.BackColor = Color.WhiteSmoke
    End If
    If My.Settings.Style = eStyle.Office2010Blue Then
      Me.BackColor = Color.FromArgb(207, 221, 238)
    End If
    If My.Settings.Style = eStyle.Office2010Black Then
      Me.BackColor = Color.FromArgb(211, 211, 211)
    End If
    If My.Settings.Style = eStyle.Windows7Blue Then
      Me.BackColor = Color.WhiteSmoke
    End If
    If My.Settings.Style = eStyle.VisualStudio2010Blue Then
      Me.BackColor = Color.FromArgb(208, 215, 226)
    End If
    If My.Settings.Style = eStyle.Metro Then
      Me.BackColor = Color.White
    End If
    ' A theme not in this list leaves the background image as designed; only None removes it.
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
    ' Runs after styling so the form opens in its reset state.
    FIRST_LOAD()
  End Sub

  Private Sub txtNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNama.KeyDown
    ' Enter moves to the next field only when the current one is not empty; the same holds for the
    ' handlers below.
    If e.KeyCode = Keys.Enter And txtNama.Text <> "" Then
      txtAlamat.Select()
    End If
  End Sub

  Private Sub txtAlamat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlamat.KeyDown
    If e.KeyCode = Keys.Enter And txtAlamat.Text <> "" Then
      txtRegion.Select()
    End If
  End Sub

  Private Sub txtRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRegion.KeyDown
    If e.KeyCode = Keys.Enter And txtRegion.Text <> "" Then
      txtTelp.Select()
    End If
  End Sub

  Private Sub txtTelp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTelp.KeyDown
    If e.KeyCode = Keys.Enter And txtTelp.Text <> "" Then
      txtSaldo_A.Select()
    End If
  End Sub

  Private Sub txtSaldo_A_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaldo_A.KeyDown
    If e.KeyCode = Keys.Enter And txtSaldo_A.Text <> "" Then
      ' CDec reads the typed number and the text is rewritten with grouping before focus moves to
      ' the save button.
      txtSaldo_A.Text = Format(CDec(txtSaldo_A.Text), "###,##0")
      btnSimpan.Focus()
    End If
  End Sub

  Private Sub txtSaldo_A_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSaldo_A.KeyPress
    ' Only digits, the dot and backspace (code 8) are allowed; any other character is replaced.
    If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
  End Sub

  Private Sub txtLimit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
  End Sub

  Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
    ' Every text field must be filled; the price type and Grosir box are not checked.
    If txtNama.Text = "" Or txtAlamat.Text = "" Or txtRegion.Text = "" Or txtTelp.Text = "" Or txtSaldo_A.Text = "" Then
      MsgBox("Data Belum Lengkap", MsgBoxStyle.Exclamation)
    Else
      ' The caption set by CEK_Customer picks the statement; a caption matching neither leaves
      ' SQLCustomer as it was.
      If btnSimpan.Text = "Update" Then
        SQLCustomer = "UPDATE Customer SET Kode=@Kode,Nama=@Nama,Alamat=@Alamat,Region=@Region,Telepon=@Telepon,SaldoAwal=@Saldo_A,Grosir=@Grosir,TipeHarga=@TipeHarga WHERE Kode=@Kode"
      ElseIf btnSimpan.Text = "Simpan" Then
        SQLCustomer = "INSERT INTO Customer (Kode,Nama,Alamat,Region,Telepon,SaldoAwal,Grosir,TipeHarga) VALUES (@Kode,@Nama,@Alamat,@Region,@Telepon,@Saldo_A,@Grosir,@TipeHarga)"
      End If
      UPDATE_Customer()
      ' On failure the form keeps its values so the user can correct them.
      If Not CommandOK Then Exit Sub

      If Form_Status = "From Sales" Then
        With Sales
          .txtKode_C.Text = txtKode.Text
          .CEK_Customer()
        End With
        Find_Customer.btnClose.PerformClick()
        Me.Close()
      ElseIf Form_Status = "From Sales Faktur" Then
        With Sales_Faktur
          .txtKode_C.Text = txtKode.Text
          .CEK_Customer()
        End With
        Find_Customer.btnClose.PerformClick()
        Me.Close()
      Else
        ' Standalone use: reset for the next customer and refresh the list form.
        CLEAR_TEXT()
        FIRST_LOAD()
        Customer_List.btnRefresh.PerformClick()
      End If
    End If
  End Sub

  Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
    CLEAR_TEXT()
    FIRST_LOAD()
    Customer_List.btnRefresh.PerformClick()
  End Sub

  Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
    Me.Close()
  End Sub

  Private Sub btnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHapus.Click
    ' Nothing is checked or deleted unless the user answers Yes.
    Msg = MsgBox("Apakah Anda Yakin Akan Menghapus " & txtKode.Text & "  " & txtNama.Text & "?", MsgBoxStyle.YesNo, "Confirm")
    If Msg = vbYes Then
      ' Both checks must run before the flags are read. On a query error a check sets its flag,
      ' which blocks the delete.
      CEK_Jual()
      CEK_Piutang()
      If Relation = False And Relation2 = False Then
        ' The customer row goes first; CSP rows are removed and the form reset only if that delete
        ' succeeded.
        DELETE_Customer()
        If Not CommandOK Then Exit Sub
        DELETE_CSP()
        CLEAR_TEXT()
        FIRST_LOAD()
        Customer_List.btnRefresh.PerformClick()
      Else
        MsgBox("Data Tidak dapat dihapus. Terdapat Transaksi Penjualan atau Penerimaan Hutang yang berhubungan dengan Customer " & txtNama.Text & "", MsgBoxStyle.Critical)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Status tells the search form it was opened from customer input.
  ''' </summary>
  Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
    With Find_Customer
      .MdiParent = MDI_Parent
      .Status = "Input Customer"
      .Show()
      .Focus()
    End With
  End Sub

  Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
    ' The proposed code is looked up at once, which sets the save mode and enables the buttons.
    GET_NUM()
    CEK_Customer()
  End Sub

#End Region

End Class
