' Lists fixed assets from Aktiva_Daftar_Q in a grid, shows four column totals, and can filter the
' list by an asset type picked from Aktiva_Jenis. The query strings strSQLAktiva and
' strSQLSumAktiva carry the current filter: Find_Load and btnPreview_Click set them, then run
' SELECT_Aktiva, DG_Aktiva, FORMAT_DG and SUM_DB in that order. Each loader opens SQL_Conn for its
' own command and closes it afterwards. Picking a grid row passes its first cell to another form's
' CEK_Anggota.
Imports System.Data
Imports System.Data.SqlClient

Public Class Aktiva_List
    ''' <summary>
    ''' When it equals "From Simpanan", GET_KODE fills Anggota_Simpanan and closes this form; any
    ''' other value, including Nothing, opens Anggota instead.
    ''' </summary>
    Public Status_Form As String

    ''' <summary>
    ''' Runs whatever SQL is in strSQLAktiva, so callers must set that string first. On failure it
    ''' shows the message and closes the connection, and dtAktiva keeps the table it held before.
    ''' </summary>
    Public Sub SELECT_Aktiva()
        Try
            cmdAktiva = New SqlClient.SqlCommand
            cmdAktiva.Connection = SQL_Conn.Open
            cmdAktiva.CommandType = CommandType.Text
            cmdAktiva.CommandText = strSQLAktiva
            daAktiva = New SqlClient.SqlDataAdapter(cmdAktiva)
            ' Clearing first stops the rows of an earlier filter from piling up in MDT_Aktiva when
            ' Fill adds the new rows.
            dsAktiva.Clear()
            daAktiva.Fill(dsAktiva, "MDT_Aktiva")
            SQL_Conn.Close()
            dtAktiva = dsAktiva.Tables("MDT_Aktiva")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binding through the view manager plus DataMember shows MDT_Aktiva. FORMAT_DG must run after
    ''' this, because it indexes the columns the binding creates.
    ''' </summary>
    Public Sub DG_Aktiva()
        With DG
            .DataSource = dsAktiva.DefaultViewManager
            .DataMember = "MDT_Aktiva"
        End With
    End Sub

    ''' <summary>
    ''' Reads the one totals row produced by strSQLSumAktiva into the four text boxes.
    ''' </summary>
    Public Sub SUM_DB()
        Dim cmdReader As New SqlClient.SqlCommand
        With cmdReader
            .Connection = SQL_Conn.Open
            .CommandText = strSQLSumAktiva
        End With
        Try
            Reader = cmdReader.ExecuteReader
            While Reader.Read
                ' When no asset matches the filter, each SUM comes back as NULL, CDec throws, and
                ' the Catch writes 0 to all four boxes. Otherwise a total such as 1234567 shows as
                ' 1,234,567 under a comma-grouping culture.
                txtHPP.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                txtPenyusutan.Text = Format(CDec(Reader.GetValue(1)), "###,##0")
                txtAkumulasi.Text = Format(CDec(Reader.GetValue(2)), "###,##0")
                txtN_Buku.Text = Format(CDec(Reader.GetValue(3)), "###,##0")
            End While
        Catch ex As Exception
            txtHPP.Text = 0
            txtPenyusutan.Text = 0
            txtAkumulasi.Text = 0
            txtN_Buku.Text = 0
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Relies on the query returning at least ten columns in this fixed order; a shorter result
    ''' makes Columns(9) throw. Columns 2, 6, 8 and 9 keep the header names that come from the data.
    ''' </summary>
    Public Sub FORMAT_DG()
        With DG
            .AllowUserToAddRows = False
            ' Uses the form colour that Find_Load sets from the style before it loads the grid.
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 50
            .Columns(0).HeaderText = "Kode"
            .Columns(1).Width = 50
            .Columns(1).HeaderText = "Jenis"
            .Columns(2).Width = 210
            With .Columns(3)
                .HeaderText = "H.Perolehan"
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(4)
                .Width = 90
                .HeaderText = "Tgl.Perolehan"
            End With
            With .Columns(5)
                .Width = 50
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderText = "U.E"
            End With
            With .Columns(6)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(7)
                .Width = 90
                .HeaderText = "Akumulasi"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(8)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(9)
                .Width = 50
            End With
        End With
    End Sub

    ''' <summary>
    ''' Takes column 0 (Kode) of the current row. It returns at once when there is no current row,
    ''' such as on an empty grid.
    ''' </summary>
    Public Sub GET_KODE()
        If DG.CurrentRow Is Nothing Then Exit Sub
        If Status_Form = "From Simpanan" Then
            With Anggota_Simpanan
                .txtNoAnggota.Text = DG(0, DG.CurrentRow.Index).Value
                .CEK_Anggota()
            End With
            Me.Close()
        Else
            With Anggota
                ' Anggota is shown and focused before its code box is filled, so that CEK_Anggota
                ' runs on a visible form.
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
                .txtKode.Text = DG(0, DG.CurrentRow.Index).Value
                .CEK_Anggota()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Loads every asset type into MDT_Jenis, which feeds cboJenis.
    ''' </summary>
    Public Sub SELECT_Jenis()
        Try
            'INISIALISASI OBJEK ADO.NET
            cmdJenis = New SqlClient.SqlCommand
            cmdJenis.Connection = SQL_Conn.Open
            cmdJenis.CommandType = CommandType.Text
            cmdJenis.CommandText = "Select * From Aktiva_Jenis"
            daJenis = New SqlClient.SqlDataAdapter(cmdJenis)
            dsJenis.Clear()
            daJenis.Fill(dsJenis, "MDT_Jenis")
            SQL_Conn.Close()
            dtJenis = dsJenis.Tables("MDT_Jenis")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Private Sub Find_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Caps the form height to the MDI parent height minus the ribbon, the status strip and a
        ' 30-pixel margin. For example, 800 − 150 − 22 − 30 limits the form to 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        'Skin ---------------------------------------------------------------------------------------------------------------------
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each map to a back colour; any other value keeps the designer
        ' colour.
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
        ' A theme name not listed here leaves the current background image in place.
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
        '--------------------------------------------------------------------------------------------------------------------------
        strSQLAktiva = "Select * From Aktiva_Daftar_Q Order By Kode_Aktiva"
        strSQLSumAktiva = "Select SUM(Harga_Perolehan),SUM(Penyusutan),SUM(Akm_Penyusutan),SUM(Nilai_Buku) From Aktiva_Daftar_Q"
        ' Same call order as in btnPreview_Click: fill, bind, format, then totals.
        SELECT_Aktiva()
        DG_Aktiva()
        FORMAT_DG()
        SUM_DB()
        SELECT_Jenis()
        With cboJenis
            .DataSource = dsJenis.Tables("MDT_Jenis")
            .DisplayMember = "Nama_Jenis"
            .ValueMember = "Kode_Jenis"
            ' Clearing the text removes the item that binding selects automatically. Because
            ' btnPreview tests Text, the first preview stays unfiltered until the user picks a
            ' type.
            .Text = ""
        End With

    End Sub

    ''' <summary>
    ''' Double-click and Enter (below) both select the current row through GET_KODE.
    ''' </summary>
    Private Sub DG_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG.DoubleClick
        GET_KODE()
    End Sub

    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Enter Then
            GET_KODE()
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Anggota
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' An empty combo text rebuilds both queries without a WHERE clause, which brings back the
        ' full list.
        If cboJenis.Text <> "" Then
            ' Single quotes in the selected code are doubled so that they stay inside the SQL
            ' string literal.
            strSQLAktiva = "Select * From Aktiva_Daftar_Q Where Kode_Jenis = '" & Replace(CStr(cboJenis.SelectedValue), "'", "''") & "'Order By Kode_Aktiva"
            strSQLSumAktiva = "Select SUM(Harga_Perolehan),SUM(Penyusutan),SUM(Akm_Penyusutan),SUM(Nilai_Buku) From Aktiva_Daftar_Q Where Kode_Jenis = '" & Replace(CStr(cboJenis.SelectedValue), "'", "''") & "'"
            SELECT_Aktiva()
            DG_Aktiva()
            FORMAT_DG()
            SUM_DB()
        Else
            strSQLAktiva = "Select * From Aktiva_Daftar_Q Order By Kode_Aktiva"
            strSQLSumAktiva = "Select SUM(Harga_Perolehan),SUM(Penyusutan),SUM(Akm_Penyusutan),SUM(Nilai_Buku) From Aktiva_Daftar_Q"
            SELECT_Aktiva()
            DG_Aktiva()
            FORMAT_DG()
            SUM_DB()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click
        ' ReportType is set before Reports opens; the form gets the same text in lblReport and
        ' then has its own preview triggered.
        ReportType = "Daftar Aktiva"
        With Reports
            .MdiParent = MDI_Parent
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Printing goes through the same path as print preview.
        btnPrintPreview.PerformClick()
    End Sub

    ''' <summary>
    ''' Choosing a type does not reload the grid by itself; the filter takes effect only when
    ''' btnPreview is clicked.
    ''' </summary>
    Private Sub cboJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJenis.SelectedIndexChanged
    End Sub
End Class
