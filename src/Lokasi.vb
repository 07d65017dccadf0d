''' <summary>
''' Keeps a table of locations keyed by a code through a single form: a grid lists the rows, and
''' typing a code and pressing Enter looks it up to decide whether saving inserts or updates.
''' SELECT_Lokasi runs whatever query text is currently in Public_Var.strSQLLokasi, so callers set
''' that text first and then read the shared dataset, table and loaded flag. Because the grid is
''' bound to that same shared table, each lookup also changes what the grid shows. The save handler
''' chooses INSERT or UPDATE text from the button caption, runs it, then clears the fields and
''' reloads everything through FIRST_LOAD.
''' </summary>
Public Class Lokasi
    ''' <summary>
    ''' Holds the INSERT or UPDATE text that btnSave_Click sets just before INSERT_Lokasi runs it.
    ''' </summary>
    Dim strSQLInsertLokasi As String
    ''' <summary>
    ''' True only when the last SELECT_Lokasi call filled the table without an exception; CEK_Lokasi
    ''' stops when it is False.
    ''' </summary>
    Dim blnLokasiLoaded As Boolean

    Sub FIRST_LOAD()

        txtKode.Select()

        ' This query has no filter, so the @Kode parameter that SELECT_Lokasi always adds is not
        ' used by this text.
        Public_Var.strSQLLokasi = "Select * From Lokasi"
        SELECT_Lokasi()

        DGX_Lokasi()
        FORMAT_DGX()

        btnSave.Text = "Simpan"
        btnSave.Visible = False

        txtKode.Select()

    End Sub

    Sub SELECT_Lokasi()

        Try
            Public_Var.cmdLokasi = New SqlClient.SqlCommand
            With Public_Var.cmdLokasi
                .Connection = Public_Var.SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = Public_Var.strSQLLokasi
                ' @Kode is added on every call, so the same method serves both the unfiltered
                ' query and CEK_Lokasi's filtered one.
                .Parameters.AddWithValue("@Kode", txtKode.Text)
            End With
            Public_Var.daLokasi = New SqlClient.SqlDataAdapter(Public_Var.cmdLokasi)
            ' The old rows are cleared first so that results from earlier queries do not pile up
            ' in MDT_Lokasi. Because the grid shows this table, a filtered lookup narrows the grid
            ' to the matching rows until FIRST_LOAD runs again.
            Public_Var.dsLokasi.Clear()
            Public_Var.daLokasi.Fill(Public_Var.dsLokasi, "MDT_Lokasi")
            Public_Var.SQL_Conn.Close()
            Public_Var.dtLokasi = Public_Var.dsLokasi.Tables("MDT_Lokasi")
            blnLokasiLoaded = True
        Catch eq As Exception
            MsgBox("Program error" & eq.Message)
            blnLokasiLoaded = False
            Public_Var.SQL_Conn.Close()
        End Try

    End Sub

    Sub DGX_Lokasi()
        With DGX
            ' Binding through the view manager and DataMember lets each later refill of MDT_Lokasi
            ' appear in the grid without rebinding.
            .DataSource = Public_Var.dsLokasi.DefaultViewManager
            .DataMember = "MDT_Lokasi"
        End With
    End Sub

    Sub FORMAT_DGX()
        With DGX

            ' Cells can only be changed from code; edits go through the text boxes and the save
            ' button instead.
            .EditMode = DataGridViewEditMode.EditProgrammatically

            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor

            .Columns(0).Width = 50
            .Columns(0).HeaderText = "Kode"

            .Columns(1).Width = 280
            .Columns(1).HeaderText = "Nama Lokasi"

        End With
    End Sub
    Sub DGX_to_TEXT()
        ' This relies on CurrentRow being set, which DGX_CellDoubleClick checks before calling.
        txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
        txtNama.Text = DGX.Item(1, DGX.CurrentRow.Index).Value

        ' The code is locked so that the UPDATE's WHERE clause matches the row that was loaded.
        txtKode.Enabled = False

        btnSave.Text = "Update"
        btnSave.Visible = True
    End Sub
    Sub CLEAR_Binding()

        ' The bindings must be removed before CEK_Lokasi binds txtNama.Text again; adding a second
        ' binding to the same property makes WinForms throw.
        txtKode.DataBindings.Clear()
        txtNama.DataBindings.Clear()

    End Sub
    Sub CEK_Lokasi()

        Public_Var.strSQLLokasi = "Select * From Lokasi WHERE Kode=@Kode"

        SELECT_Lokasi()
        If Not blnLokasiLoaded Then Exit Sub

        ' When a row exists, the name is bound, the code is locked and the button says Update.
        ' When no row exists, the button says Simpan and the code stays editable for a new row.
        If Public_Var.dtLokasi.Rows.Count > 0 Then

            CLEAR_Binding()

            txtNama.DataBindings.Add("Text", Public_Var.dtLokasi, "Nama")

            btnSave.Visible = True
            btnSave.Text = "Update"

            txtKode.Enabled = False

        Else

            btnSave.Visible = True
            btnSave.Text = "Simpan"
        End If

        txtNama.Select()

    End Sub
    Sub INSERT_Lokasi()

        Dim cmdSave As New SqlClient.SqlCommand
        With cmdSave
            .Connection = Public_Var.SQL_Conn.Open
            ' This runs whichever text the caller stored, with the two parameters taken from the
            ' text boxes.
            .CommandText = strSQLInsertLokasi
            .Parameters.Clear()
            .Parameters.AddWithValue("@Kode", txtKode.Text)
            .Parameters.AddWithValue("@Nama", txtNama.Text)

            Try
                cmdSave.ExecuteNonQuery()
            Catch ex As Exception
                ' On failure the error is only shown, and btnSave_Click still clears the form and
                ' reloads it afterwards.
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub

    Sub CLEAR_TEXT()
        txtKode.Text = ""
        txtNama.Text = ""
    End Sub
    Private Sub Find_Lokasi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The form is capped to the parent's free height. For example, a parent of 800 with a
        ' ribbon of 150 and a status strip of 20 allows at most 800-150-20-30 = 600.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Only styles 0 to 9 set a back color; any other value keeps the current one.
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
        ' A theme name that is not listed here leaves the background image unchanged.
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

        Call FIRST_LOAD()

    End Sub

    Private Sub txtNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNama.KeyDown
        ' Enter moves focus to the save button only when a name has been typed.
        If e.KeyCode = Keys.Enter And txtNama.Text <> "" Then
            btnSave.Focus()
        End If
    End Sub

    Private Sub DGX_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        If DGX.CurrentRow Is Nothing Then Exit Sub

        Call DGX_to_TEXT()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Answering No leaves the form and the data unchanged.
        Public_Var.Msg = MsgBox("Kode Lokasi Adalah Data Permanen.Pastikan Anda Memasukkan Kode Lokasi Dengan Benar. Lanjutkan?", MsgBoxStyle.YesNo)

        If Public_Var.Msg = MsgBoxResult.Yes Then

            If btnSave.Text = "Simpan" Then
                strSQLInsertLokasi = "INSERT INTO Lokasi (Kode,Nama) VALUES(@Kode,@Nama)"
                INSERT_Lokasi()

            ElseIf btnSave.Text = "Update" Then
                ' The same @Kode value fills both SET and WHERE, so the code itself does not
                ' change.
                strSQLInsertLokasi = "UPDATE Lokasi SET Kode=@Kode, Nama=@Nama Where Kode=@Kode"
                INSERT_Lokasi()
            End If
            ' The form is cleared and unbound before FIRST_LOAD restores the unfiltered query and
            ' hides the button again.
            CLEAR_TEXT()
            CLEAR_Binding()
            txtKode.Enabled = True
            txtKode.Select()
            FIRST_LOAD()

        End If

    End Sub

    Private Sub txtKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Lokasi()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
