' Lists the Jenis table in the DGX grid and narrows it as the user types a code or a name. In the
' "Input Barang" and "Sales Jenis" modes the form is a picker: choosing a row copies its code into
' the Barang or Sales_Jenis form and closes. In other modes it is an editor that inserts, updates
' or deletes rows. Every reload goes through the shared strSQLJenis string: a caller sets the
' query first, then SELECT_Jenis fills dsJenis, and the grid shows the result through its binding.
Imports System.Data.Sql
Imports System.Data.SqlClient
Public Class Jenis
    ''' <summary>
    ''' Status is set by the caller before the form loads and decides picker or editor behaviour.
    ''' Only "Kelola Jenis", "Input Barang" and "Sales Jenis" are tested; any other value acts as
    ''' editor mode.
    ''' </summary>
    Public Status As String
    Private strSQLInsertJenis As String
    Private strKodeLama As String = ""
    Sub FIRST_LOAD()
        txtKode.Select()

        ' The My.Settings.Jasa code is hidden in "Kelola Jenis" mode, and also whenever Usaha_Jasa
        ' is off. It is concatenated without quotes, so it must be a valid SQL literal for the
        ' KodeJenis column.
        If Status = "Kelola Jenis" Then
            strSQLJenis = "Select * From Jenis Where KodeJenis<> " & My.Settings.Jasa & " Order By KodeJenis"
        ElseIf My.Settings.Usaha_Jasa = False Then
            strSQLJenis = "Select * From Jenis Where KodeJenis<> " & My.Settings.Jasa & " Order By KodeJenis"
        Else
            strSQLJenis = "Select * From Jenis Order By KodeJenis"
        End If

        SELECT_Jenis()
        DGX_Jenis()
        FORMAT_DGX()
        btnSave.Text = "Simpan"
        btnSave.Visible = False
        btnDelete.Visible = False
        If Status = "Input Barang" Or Status = "Sales Jenis" Then
            txtNama.Select()
        Else
            txtKode.Select()
        End If
    End Sub
    ''' <summary>
    ''' Runs whatever strSQLJenis holds and replaces the contents of the MDT_Jenis table in dsJenis.
    ''' The connection is closed on both the success path and the error path.
    ''' </summary>
    Sub SELECT_Jenis()
        Try
            cmdJenis = New SqlCommand
            With cmdJenis
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLJenis
            End With
            daJenis = New SqlDataAdapter(cmdJenis)
            ' dsJenis is cleared rather than recreated, so the grid's binding to dsJenis stays
            ' attached across every reload.
            dsJenis.Clear()
            daJenis.Fill(dsJenis, "MDT_Jenis")
            SQL_Conn.Close()
            dtJenis = dsJenis.Tables("MDT_Jenis")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
            dsJenis.Clear()
            dtJenis = New DataTable
        End Try
    End Sub
    Sub DGX_Jenis()
        With DGX
            ' Binding through the DefaultViewManager with a DataMember lets later refills of
            ' MDT_Jenis show up in the grid without rebinding.
            .DataSource = dsJenis.DefaultViewManager
            .DataMember = "MDT_Jenis"
        End With
    End Sub
    Sub GET_KODE()
        ' Column 0 is the code because the queries select Jenis columns in table order. Any mode
        ' other than "Sales Jenis" sends the code to Barang.
        If DGX.CurrentRow Is Nothing Then Exit Sub
        If Status = "Sales Jenis" Then
            With Sales_Jenis
                ' CEK_JENIS runs on the target form right after its text box is filled, so the
                ' target validates the chosen code before this form closes.
                .txtKodeJenis.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                .CEK_JENIS()
            End With
        Else
            With Barang
                .txtKodeJenis.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                .CEK_Jenis()
            End With
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Assumes at least two columns, code first and name second. Alternating rows take
    ''' Me.BackColor, which the Load handler sets before FIRST_LOAD is called.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 50
            .Columns(0).HeaderText = "Kode"
            .Columns(1).Width = 280
            .Columns(1).HeaderText = "Nama"

        End With
    End Sub
    ''' <summary>
    ''' Callers check that CurrentRow is not Nothing first, because this method reads it directly.
    ''' </summary>
    Sub DGX_to_TEXT()
        With DGX
            txtKode.Text = .Item(0, .CurrentRow.Index).Value
            ' Recording the loaded code here makes a later Update change this row even if the user
            ' edits the code box.
            strKodeLama = txtKode.Text
            txtNama.Text = .Item(1, .CurrentRow.Index).Value
            btnSave.Text = "Update"
            btnSave.Visible = True
            btnDelete.Visible = True
        End With
    End Sub
    Sub CLEAR_Binding()
        txtKode.DataBindings.Clear()
        txtNama.DataBindings.Clear()
    End Sub
    Sub CEK_Jenis()
        ' Looks for an exact code, doubling single quotes so they stay inside the literal. The
        ' refill also narrows the bound grid to the matched row.
        strSQLJenis = "SELECT * FROM Jenis WHERE KodeJenis='" & Replace(txtKode.Text, "'", "''") & "'"
        SELECT_Jenis()
        If dtJenis.Rows.Count > 0 Then
            ' Existing bindings are removed first, because WinForms throws when a second binding
            ' is added to the same Text property.
            CLEAR_Binding()
            ' Binds the name box to the first matched row, so it shows that row's NamaJenis.
            txtNama.DataBindings.Add("Text", dtJenis, "NamaJenis")

            strKodeLama = txtKode.Text
            btnSave.Visible = True
            btnSave.Text = "Update"
            btnDelete.Visible = True
        Else
            ' No match means the typed code is new, so Save switches to insert mode.
            btnSave.Visible = True
            btnSave.Text = "Simpan"
        End If
        txtNama.Select()
    End Sub
    Sub INSERT_Jenis()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = strSQLInsertJenis
            .Parameters.Clear()
            .Parameters.AddWithValue("@Kode", txtKode.Text)
            .Parameters.AddWithValue("@Nama", txtNama.Text)
            ' strKodeLama is "" until a row has been loaded. With an empty @KodeLama, an Update
            ' matches only a row whose code is empty.
            .Parameters.AddWithValue("@KodeLama", strKodeLama)
            Try
                cmd.ExecuteNonQuery()
                SQL_Conn.Close()
            Catch Myerror As Exception
                MessageBox.Show(Myerror.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub CLEAR_TEXT()
        txtKode.Text = ""
        txtNama.Text = ""
    End Sub
    Sub DEL_Jenis()
        ' Code "1000" is refused here regardless of mode.
        If txtKode.Text = "1000" Then
            MsgBox("Ini adalah Kode Standard untuk jasa. Kode Jenis ini tidak dapat dihapus.", MsgBoxStyle.Exclamation)
        Else
            Msg = MsgBox("Hapus " & txtKode.Text & "  '" & txtNama.Text & "'..?", MsgBoxStyle.OkCancel, "Konfirm")
            If Msg = MsgBoxResult.Ok Then
                Dim cmd As New SqlClient.SqlCommand
                With cmd
                    .Connection = SQL_Conn.Open
                    .CommandText = "DELETE FROM Jenis " _
                    & "WHERE KodeJenis=@Kode"
                    .Parameters.AddWithValue("@Kode", txtKode.Text)
                    Try
                        cmd.ExecuteNonQuery()
                        SQL_Conn.Close()
                    Catch Myerror As Exception
                        MessageBox.Show(Myerror.Message)
                        SQL_Conn.Close()
                    End Try
                End With
                ' CLEAR_TEXT fires txtKode_TextChanged, which refilters the grid. FIRST_LOAD then
                ' reruns the base query and hides both buttons, so the form returns to its empty
                ' editor state.
                CLEAR_TEXT()
                FIRST_LOAD()
                Barang.Populate_Jenis()
            End If
        End If
    End Sub

    Private Sub Find_Jenis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Limits the height to the MDI parent's height minus the ribbon, the status strip and 30
        ' pixels. For example, a parent of 800 with a 150 ribbon and a 22 strip caps the form at
        ' 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        If My.Settings.Style = Office2007Theme.Blue Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If

        If My.Settings.Style = Office2007Theme.Black Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If

        If My.Settings.Style = Office2007Theme.Gray Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If

        If My.Settings.Style = Office2007Theme.VistaGlass Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If

        If My.Settings.Style = Office2007Theme.Silver Then
            Me.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = Office2007Theme.Custom Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If

        If My.Settings.Style = Office2007Theme.Cyan Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If

        If My.Settings.Style = Office2007Theme.Saphire Then
            Me.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = Office2007Theme.SylverLuna Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If

        If My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If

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

        ' Runs last so the grid is formatted with the back colour chosen above.
        FIRST_LOAD()
    End Sub

    Private Sub txtNama_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNama.KeyDown
        ' In picker mode, Enter or Down moves focus to the grid so a row can be chosen by
        ' keyboard.
        If Status = "Input Barang" Or Status = "Sales Jenis" Then
            If e.KeyCode = Keys.Enter Then
                DGX.Focus()
            ElseIf e.KeyCode = Keys.Down Then
                DGX.Focus()
            End If
        Else
            ' In editor mode, Enter moves focus to Save only once a name has been typed.
            If e.KeyCode = Keys.Enter And txtNama.Text <> "" Then
                btnSave.Focus()
            End If
        End If
    End Sub

    Private Sub txtNama_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNama.TextChanged
        If Status = "Input Barang" Or Status = "Sales Jenis" Then
            ' Only picker mode filters by name. This fires on every keystroke, and also when
            ' CEK_Jenis's binding changes the text, in which case the non-picker modes ignore it.
            strSQLJenis = "Select * From Jenis Where NamaJenis Like '%" & Replace(txtNama.Text, "'", "''") & "%'" & If(My.Settings.Usaha_Jasa = False, " And KodeJenis<> " & My.Settings.Jasa, "") & " Order By KodeJenis"
            SELECT_Jenis()
            DGX_Jenis()
            FORMAT_DGX()
        End If
    End Sub

    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        If DGX.CurrentRow Is Nothing Then Exit Sub
        If Status = "Input Barang" Or Status = "Sales Jenis" Then
            ' Double-clicking picks the row in picker modes and loads it for editing otherwise.
            GET_KODE()
        Else
            DGX_to_TEXT()
        End If
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Status = "Input Barang" Or Status = "Sales Jenis" Then
                GET_KODE()
            ElseIf DGX.CurrentRow IsNot Nothing Then
                DGX_to_TEXT()
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If btnSave.Text = "Simpan" Then
            strSQLInsertJenis = "INSERT INTO Jenis (KodeJenis,NamaJenis) VALUES(@Kode,@Nama)"
            INSERT_Jenis()
        ElseIf btnSave.Text = "Update" Then
            ' The WHERE clause uses the code that was loaded, so the loaded row is the one that
            ' changes.
            strSQLInsertJenis = "UPDATE Jenis SET KodeJenis=@Kode,NamaJenis=@Nama Where KodeJenis=@KodeLama"
            INSERT_Jenis()
        End If
        ' Clearing the code box fires txtKode_TextChanged with an empty filter, which reloads the
        ' grid so the saved row appears. Barang.Populate_Jenis then refreshes the other form's
        ' list.
        CLEAR_TEXT()
        txtKode.Select()
        Barang.Populate_Jenis()
    End Sub

    Private Sub txtKode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode.KeyDown
        If Status = "Input Barang" Or Status = "Sales Jenis" Then
            If e.KeyCode = Keys.Enter Then
                DGX.Focus()
            ElseIf e.KeyCode = Keys.Down Then
                DGX.Focus()
            End If
        Else
            If e.KeyCode = Keys.Enter Then
                CEK_Jenis()
            End If
        End If
    End Sub

    Private Sub txtKode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKode.KeyPress
        ' Only digits, "." and Backspace (character 8) pass. Any other keystroke becomes Chr(0),
        ' which the TextBox ignores.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = Chr(0)
    End Sub

    Private Sub txtKode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKode.TextChanged
        ' This filter runs in every mode. An empty box matches all rows that FIRST_LOAD lists.
        strSQLJenis = "Select * From Jenis Where KodeJenis Like '%" & Replace(txtKode.Text, "'", "''") & "%'" & If(Status = "Kelola Jenis" Or My.Settings.Usaha_Jasa = False, " And KodeJenis<> " & My.Settings.Jasa, "") & " Order By KodeJenis"
        SELECT_Jenis()
        DGX_Jenis()
        FORMAT_DGX()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DEL_Jenis()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
