' Shows a searchable supplier grid and hands the chosen supplier code back to whichever form
' opened it. The caller sets Status before showing the form. The load event and each search-box
' event first set the SQL text in strSQLSupplier, then call SELECT_Supplier to fill the dataset,
' DGX_Supplier to bind the grid and FORMAT_DGX to lay out its columns, in that order. A
' double-click or Enter on the grid runs GET_KODE, which uses Status to pick the target form that
' receives the code.
Imports System.Data.SqlClient

Public Class Find_Supplier
    ''' <summary>
    ''' Route key read by GET_KODE; a value matching none of its branches leaves the grid open and
    ''' sends nothing anywhere.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Runs whatever query strSQLSupplier holds into table MDT_Supplier of dsSupplier and points
    ''' dtSupplier at it. On any failure it shows the message and closes the connection, so the grid
    ''' keeps the rows from the last successful fill.
    ''' </summary>
    Public Sub SELECT_Supplier()
        Try
            cmdSupplier = New SqlCommand
            cmdSupplier.Connection = SQL_Conn.Open
            cmdSupplier.CommandType = CommandType.Text
            cmdSupplier.CommandText = strSQLSupplier
            daSupplier = New SqlDataAdapter(cmdSupplier)
            ' Clearing first keeps each search from appending its rows to those of the previous
            ' search.
            dsSupplier.Clear()
            daSupplier.Fill(dsSupplier, "MDT_Supplier")
            SQL_Conn.Close()
            dtSupplier = dsSupplier.Tables("MDT_Supplier")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Sub DGX_Supplier()
        With DGX
            ' Binding through the view manager and member name lets the grid follow MDT_Supplier
            ' each time it is refilled.
            .DataSource = dsSupplier.DefaultViewManager
            .DataMember = "MDT_Supplier"
        End With
    End Sub

    ''' <summary>
    ''' Expects the result to have at least eleven columns, indexes 0 to 10. Only code, name and
    ''' column 10 stay visible.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor

            .Columns(0).Width = 60
            .Columns(1).Width = 330
            .Columns(2).Visible = False
            .Columns(3).Visible = False
            .Columns(4).Visible = False
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
            .Columns(9).Visible = False

            With .Columns(10)
                .Width = 120
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Groups thousands with no decimals, e.g. 1234567 shows as 1,234,567 under the
                ' current culture's separator.
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub

    ''' <summary>
    ''' Column 0 holds the code and column 1 the name. Most branches close this form first and then
    ''' make the target validate the code and take focus. The report branch instead starts the
    ''' preview before closing.
    ''' </summary>
    Sub GET_KODE()
        ' Guards an empty grid, where there is no row to read.
        If DGX.CurrentRow Is Nothing Then Exit Sub
        If Status = "Purchase" Then
            Purchase.txtKode_S.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Me.Close()
            Purchase.CEK_Supplier()
            Purchase.txtKodeBarang.Select()
        ElseIf Status = "Purchase_Return" Then
            Purchase_Return.txtKode_S.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Me.Close()
            Purchase_Return.CEK_Supplier()
            Purchase_Return.btnCariFaktur.Focus()
        ElseIf Status = "Hutang" Then
            Hutang.txtKode_S.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Me.Close()
            Hutang.CEK_Supplier()
            Hutang.cboAkun.Focus()
        ElseIf Status = "Hutang Faktur" Then
            Hutang_Faktur.txtKode_S.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Me.Close()
            Hutang_Faktur.CEK_Supplier()
            Hutang_Faktur.btnCari.Select()
        ElseIf Status = "Input Supplier" Then
            Supplier.txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Me.Close()
            Supplier.CEK_Supplier()
            Supplier.txtNama.Select()
        ElseIf Status = "Supplier_Detail" Then
            Reports.txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Reports.txtNama.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
            Reports.btnPreview.PerformClick()
            Me.Close()
        ElseIf Status = "Input Barang" Then
            With Barang
                .txtConsignor.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                .CEK_Consignor()
            End With
            Me.Close()
        ElseIf Status = "Purchase Supplier" Then
            With Purchase_Supplier
                .txtKodeSupplier.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                .CEK_Supplier()
            End With
            Me.Close()
        End If
    End Sub

    Private Sub Find_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Keeps the form inside the parent's client area. For example, with parent height 800,
        ' ribbon 150 and status strip 25, the limit is 625, so a 700-high form shrinks to 625.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)

        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = 0 Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 8 Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then Me.BackColor = Color.White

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

        ' Focus starts in the name search so typing filters at once.
        txtCariNama.Select()

        ' The first list leaves out the supplier coded 000.
        strSQLSupplier = "Select * From Supplier_Detail Where Kode<>'000' Order By Kode"
        Application.DoEvents()
        SELECT_Supplier()
        ' A failed fill leaves no MDT_Supplier table, so binding and column formatting, which
        ' index into it, are skipped.
        If dsSupplier.Tables("MDT_Supplier") Is Nothing Then Exit Sub
        DGX_Supplier()
        FORMAT_DGX()
    End Sub

    Public Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        GET_KODE()
    End Sub

    Private Sub txtCariNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariNama.KeyDown
        ' An empty box has already set a Like '%%' query through TextChanged, so Enter reloads
        ' every supplier with a non-null name.
        If e.KeyCode = Keys.Enter And txtCariNama.Text = "" Then
            Application.DoEvents()
            SELECT_Supplier()
            DGX_Supplier()
            FORMAT_DGX()
            DGX.Focus()
        End If

        ' Both conditions use And, which evaluates every operand; each test here is a plain
        ' comparison, so this changes nothing.
        If e.KeyCode = Keys.Enter And txtCariNama.Text <> "" Then
            DGX.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            DGX.Focus()
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Both Escape and End close the picker without choosing a supplier.
        If e.KeyCode = Keys.End Then
            Me.Close()
        End If
    End Sub

    Private Sub txtCariNama_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCariNama.TextChanged
        ' Doubling single quotes keeps a typed quote inside the literal. For example, O'Neil
        ' becomes '%O''Neil%'.
        strSQLSupplier = "Select * From Supplier Where Nama Like '%" & Replace(txtCariNama.Text, "'", "''") & "%' Order By Kode"
        Application.DoEvents()
        SELECT_Supplier()
        DGX_Supplier()
        FORMAT_DGX()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Enter Then GET_KODE()
    End Sub

    Private Sub txtCariKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariKode.KeyDown
        ' Reruns whichever query was set last, by either search box, because both share
        ' strSQLSupplier.
        If e.KeyCode = Keys.Enter Then
            Application.DoEvents()
            SELECT_Supplier()
            DGX_Supplier()
            FORMAT_DGX()
        End If

        If e.KeyCode = Keys.Down Then
            DGX.Focus()
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.End Then
            Me.Close()
        End If
    End Sub

    Private Sub txtCariKode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCariKode.TextChanged
        ' Matches the typed text anywhere in the code, so typing 12 also finds 112 and 120.
        strSQLSupplier = "Select * From Supplier Where Kode Like '%" & Replace(txtCariKode.Text, "'", "''") & "%' Order By Kode"
        Application.DoEvents()
        SELECT_Supplier()
        DGX_Supplier()
        FORMAT_DGX()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
