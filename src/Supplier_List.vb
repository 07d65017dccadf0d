''' <summary>
''' Lists supplier rows from Supplier_Detail in the grid DGX, filtered by the code or name search
''' box, and shows the summed Saldo of the same rows in txtSaldo. Each handler that changes what is
''' shown first stores the two query strings in strSQLSupplier and strSQLSumSupplier. It then calls
''' SELECT_Supplier, DGX_Supplier, FORMAT_DGX and SUM_DB in that order: fill the dataset, bind the
''' grid, format its columns, total the balances. Context-menu actions take the code in column 0 of
''' the current row and open another form with it, through Kode_S or through that form's own fields.
''' </summary>
Public Class Supplier_List
    Public Sub SELECT_Supplier()
        Try
            ' A new command is built on each call, and both @Kode and @Nama come from the search
            ' boxes, so any of the query texts the handlers assign can run with it.
            cmdSupplier = New SqlClient.SqlCommand
            cmdSupplier.Connection = SQL_Conn.Open
            cmdSupplier.CommandType = CommandType.Text
            cmdSupplier.CommandText = strSQLSupplier
            cmdSupplier.Parameters.AddWithValue("@Kode", txtCariKode.Text)
            cmdSupplier.Parameters.AddWithValue("@Nama", txtCariNama.Text)

            daSupplier = New SqlClient.SqlDataAdapter(cmdSupplier)
            ' Clearing first stops Fill from adding the new query's rows to the previous result in
            ' the shared dataset.
            dsSupplier.Clear()
            daSupplier.Fill(dsSupplier, "MDT_Supplier")
            SQL_Conn.Close()

            ' dtSupplier keeps a reference to the filled table for use outside this method.
            dtSupplier = dsSupplier.Tables("MDT_Supplier")
        Catch ex As Exception
            ' On failure the message is shown and the connection closed, so the grid may show an
            ' empty or stale table.
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub DGX_Supplier()
        With DGX
            ' Binding needs the "MDT_Supplier" table that SELECT_Supplier fills, so this runs
            ' after it.
            .DataSource = dsSupplier.DefaultViewManager
            .DataMember = "MDT_Supplier"
        End With
    End Sub

    Public Sub SUM_DB()
        Dim cmdSumSupplier As New SqlClient.SqlCommand
        With cmdSumSupplier
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Kode", txtCariKode.Text)
            .Parameters.AddWithValue("@Nama", txtCariNama.Text)
            .CommandText = strSQLSumSupplier
        End With
        Try
            ' The Sum query returns one row, so the loop writes txtSaldo once, for example 1234567
            ' shown with group separators as 1,234,567.
            Reader = cmdSumSupplier.ExecuteReader
            Do While Reader.Read
                txtSaldo.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
            Loop
        Catch ex As Exception
            ' When no rows match, SUM yields NULL and CDec throws, so the total falls back to 0
            ' here.
            txtSaldo.Text = 0
        End Try
        ' Closed outside the Try so the connection is released after success and failure alike.
        SQL_Conn.Close()
    End Sub


    Public Sub FORMAT_DGX()
        With DGX
            ' Users cannot edit cells or add rows, so the grid only displays data.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            ' Columns are addressed by position, so widths and formats depend on the column order
            ' Select * returns. Columns 4 to 10 get right-aligned number formatting, which needs
            ' at least eleven bound columns, so this runs after DGX_Supplier.
            .Columns(0).Width = 60
            .Columns(1).Width = 220
            With .Columns(4)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(5)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With

            With .Columns(7)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(8)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(9)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(10)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub

  ''' <summary>
  ''' Holds the code of the chosen grid row and is set just before Purchase_List or Hutang_List is
  ''' shown and refreshed.
  ''' </summary>
  Public Kode_S As String

  Private Sub Find_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Caps the height to the parent's space below the ribbon and above the status strip, less 30
    ' pixels; a parent 800 high with a 150 ribbon and a 25 strip gives at most 595.
    If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
      Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
    End If
    ' Style values 0 to 9 each pick a background colour; any other value leaves the form's current
    ' colour.
    StyleManager.ManagerStyle = My.Settings.Style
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

        ' Theme names must match exactly; an unknown name keeps the current image, and only "Green
        ' Doted" is tiled rather than stretched.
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

        txtCariNama.Select()
    ' The first load has no search filter and lists every row except code '000', ordered by code.
    strSQLSupplier = "Select * From Supplier_Detail Where Kode<>'000' Order By Kode"
    strSQLSumSupplier = "Select Sum(Saldo) From Supplier_Detail Where Kode<>'000'"
    SELECT_Supplier()
    DGX_Supplier()
    FORMAT_DGX()
    SUM_DB()

  End Sub

  Private Sub txtCariNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariNama.KeyDown
    If e.KeyCode = Keys.Enter Then DGX.Focus()
    If e.KeyCode = Keys.Down Then DGX.Focus()
    If e.KeyCode = Keys.Escape Then Me.Close()
    If e.KeyCode = Keys.End Then Me.Close()
  End Sub

  Private Sub txtCariNama_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
    ' Wrapping @Nama in % gives a contains match, so "ab" finds any name holding "ab" and an empty
    ' box matches all; the code box is ignored while this query is current.
    strSQLSupplier = "Select * From Supplier_Detail Where Nama Like '%' + @Nama + '%' And Kode<>'000' Order By Kode"
    strSQLSumSupplier = "Select Sum(Saldo) From Supplier_Detail Where Nama Like '%' + @Nama + '%' And Kode<>'000'"
    SELECT_Supplier()
    DGX_Supplier()
    FORMAT_DGX()
    SUM_DB()
  End Sub

  Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
    If e.KeyCode = Keys.Enter Then
    End If
  End Sub

  Private Sub txtCariKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariKode.KeyDown
    If e.KeyCode = Keys.Enter Then DGX.Focus()
    If e.KeyCode = Keys.Down Then DGX.Focus()
    If e.KeyCode = Keys.Escape Then Me.Close()
    If e.KeyCode = Keys.End Then Me.Close()
  End Sub

  Private Sub txtCariKode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCariKode.TextChanged
    ' Same contains match as the name search, but on Kode, and the name box is then ignored.
    strSQLSupplier = "Select * From Supplier_Detail Where Kode Like '%' + @Kode + '%' And Kode<>'000' Order By Kode"
    strSQLSumSupplier = "Select Sum(Saldo) From Supplier_Detail Where Kode Like '%' + @Kode + '%' And Kode<>'000'"
    SELECT_Supplier()
    DGX_Supplier()
    FORMAT_DGX()
    SUM_DB()
  End Sub

  Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
    With Supplier
      .MdiParent = MDI_Parent
      .Show()
      .Focus()
    End With
  End Sub

  Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
    ' Resets to the unfiltered queries without clearing the search boxes, so the boxes can
    ' disagree with the grid until one is edited.
    strSQLSupplier = "Select * From Supplier_Detail Where Kode<>'000' Order By Kode"
    strSQLSumSupplier = "Select Sum(Saldo) From Supplier_Detail Where Kode<>'000'"
    SELECT_Supplier()
    DGX_Supplier()
    FORMAT_DGX()
    SUM_DB()
  End Sub

  Private Sub DGX_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGX.MouseDown
    ' The context menu opens only on a left click and only when the grid has rows, and its
    ' handlers read DGX.CurrentRow.
    If DGX.RowCount > 0 Then
      If e.Button = Windows.Forms.MouseButtons.Left Then
        ContextMenu.Show(DGX, e.Location)
      End If
    End If
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    ' ReportType is set before Reports is shown, and its label is given the same value.
    ReportType = "Suppliers"
    With Reports
      .MdiParent = MDI_Parent
      .lblReport.Text = ReportType
      .Show()
      .Focus()
      ' The report start date is set to 1 January of the current year before the preview runs.
      Tahun = CInt(Format(Date.Today, "yyyy"))
      .dtDari.Value = " 01/01/" & Tahun & ""
      ' PerformClick runs the preview on this thread, so the wait cursor stays until it returns.
      .Cursor = Cursors.WaitCursor
      .btnPreview.PerformClick()
      .Cursor = Cursors.Default
    End With
  End Sub

  Private Sub EditDataToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDataToolStripMenuItem1.Click
    With Supplier
      .MdiParent = MDI_Parent
      .Show()
      .Focus()
      ' The code from column 0 goes into Supplier's txtKode before CEK_Supplier is called.
      .txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
      .CEK_Supplier()
    End With
  End Sub

  Private Sub TampilkanPenjualanToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TampilkanPenjualanToolStripMenuItem1.Click
    ' Kode_S is set before Purchase_List is shown and refreshed, so the refresh sees this row's
    ' code.
    Kode_S = DGX.Item(0, DGX.CurrentRow.Index).Value
    With Purchase_List
      .MdiParent = MDI_Parent
      ' Purchase_State is set before the refresh click, marking that the list was opened from this
      ' form.
      .Purchase_State = "From List Supplier"
      .Show()
      .Focus()
      .btnRefresh.PerformClick()
    End With
  End Sub

  Private Sub TampilkanPembayaranPiutangToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TampilkanPembayaranPiutangToolStripMenuItem1.Click
    Kode_S = DGX.Item(0, DGX.CurrentRow.Index).Value
    With Hutang_List
      .MdiParent = MDI_Parent
      .Hutang_State = "From List Supplier"
      .Show()
      .Focus()
      .btnRefresh.PerformClick()
    End With
  End Sub

  Private Sub CetakDetailCustomerIniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakDetailCustomerIniToolStripMenuItem.Click
    ReportType = "Supplier_Detail"
    With Reports
      ' Unlike the plain print, this report gets the current row's code before it is shown and
      ' previewed.
      .txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
      .MdiParent = MDI_Parent
      .lblReport.Text = ReportType
      .Show()
      .Focus()
      Tahun = CInt(Format(Date.Today, "yyyy"))
      .dtDari.Value = " 01/01/" & Tahun & ""
      .btnPreview.PerformClick()
    End With
  End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        btnNew.PerformClick()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reuses the preview button, so the list reloads with the unfiltered queries.
        btnPreview.PerformClick()
    End Sub

End Class
