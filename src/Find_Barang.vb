' A search dialog that looks up rows of the Barang data by a text fragment, shows the matches in
' the DGX grid and passes the chosen row's code back to the form that opened it. The caller sets
' the public Status string first, and that string picks both the SQL text that SEARCH puts in the
' shared strSQLFBarang and the form that GET_KODE fills. A query goes through SELECT_Barang, which
' fills dsFBarang, then DGX_Barang, which binds the grid, then FORMAT_DGX, which lays out the
' columns. Depending on the DBFaster setting, this runs on every keystroke or only on Enter and at
' load. Double-click or Enter in the grid ends the dialog through GET_KODE.
Imports System.Data.SqlClient
Public Class Find_Barang
    ''' <summary>
    ''' Set by the opening form before the dialog loads. Only "Barang" lists inactive rows and shows
    ''' the Status column, and a value that GET_KODE does not know makes picking a row do nothing.
    ''' </summary>
    Public Status As String
    Sub SELECT_Barang()
        Try
            cmdFBarang = New SqlCommand
            cmdFBarang.Connection = SQL_Conn.Open
            cmdFBarang.CommandType = CommandType.Text
            cmdFBarang.CommandText = strSQLFBarang
            ' An empty search box gives "%%", which matches every non-null value, so the full list
            ' loads.
            cmdFBarang.Parameters.AddWithValue("@Cari", "%" & txtCariNama.Text & "%")

            daFBarang = New SqlDataAdapter(cmdFBarang)
            ' Fill adds rows to an existing table, so clearing first keeps earlier results from
            ' piling up under the new ones.
            dsFBarang.Clear()
            daFBarang.Fill(dsFBarang, "MDT_FBarang")
            dtFBarang = dsFBarang.Tables("MDT_FBarang")
            ' The connection is closed on both the success path and the error path, so each call
            ' opens it anew.
            SQL_Conn.Close()

        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The grid's columns come from whichever column list the current query selected, bound through
    ''' the MDT_FBarang table of dsFBarang.
    ''' </summary>
    Sub DGX_Barang()
        With DGX
            .DataSource = dsFBarang.DefaultViewManager
            .DataMember = "MDT_FBarang"
        End With
    End Sub
    ''' <summary>
    ''' Columns are looked up by name. If a name is not in the bound table, the exception is
    ''' swallowed by the empty Catch, the rest of the With block is skipped, and the grid keeps the
    ''' settings made so far.
    ''' </summary>
    Sub FORMAT_DGX()
        Try
            With DGX
                .AllowUserToAddRows = False
                ' The form's BackColor comes from the style chosen in Find_Load, so alternating
                ' rows match the form.
                .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
                ' DisplayIndex values below set the on-screen order whatever order the query
                ' returned the columns in.
                .Columns("Kode").Width = 100
                .Columns("Nama").Width = 200

                With .Columns("Indikasi")
                    .Width = 180
                    .DisplayIndex = 2
                End With

                With .Columns("Consignor")
                    .HeaderText = "Supplier"
                    .Width = 60
                    .DisplayIndex = 3
                End With

                With .Columns("Harga")
                    .DisplayIndex = 4
                    .Width = 80
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0,#0"
                End With

                With .Columns("Harga_G")
                    .HeaderText = "Grosir"
                    .DisplayIndex = 5
                    .Width = 80
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0,#0"
                End With

                With .Columns("Harga_GS")
                    .HeaderText = "Special"
                    .DisplayIndex = 6
                    .Width = 80
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0,#0"
                End With

                ' With Show_Stock on, SEARCH reads Select * from Barangs, so the extra columns are
                ' hidden here and only Stock is shown, at position 7.
                If My.Settings.Show_Stock = True Then
                    .Columns("Jenis").Visible = False
                    .Columns("Satuan").Visible = False
                    .Columns("Satuan_G").Visible = False
                    .Columns("HPP").Visible = False
                    .Columns("Stock_A").Visible = False
                    .Columns("Disc").Visible = False
                    .Columns("Stock_Minimum").Visible = False
                    .Columns("Stocked").Visible = False
                    .Columns("BKP").Visible = False
                    .Columns("Gambar").Visible = False

                    With .Columns("Stock")
                        .DisplayIndex = 7
                        .Width = 60
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .DefaultCellStyle.Format = "###,###"
                    End With
                End If

                ' Only "Barang" mode shows the Status column. The other modes filter on Status=1
                ' in SQL.
                If Status <> "Barang" Then
                    .Columns("Status").Visible = False
                Else
                    .Columns("Status").Width = 60
                End If

                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            End With

        Catch ex As Exception

        End Try
        ' Runs outside the Try and reads the Status cell of every row. Each query that SEARCH
        ' builds either names Status or filters on it. Rows with Status 0 are painted red.
        Dim i As Integer
        For i = 0 To DGX.RowCount - 1
            If DGX.Rows(i).Cells("Status").Value = 0 Then
                DGX.Rows(i).DefaultCellStyle.BackColor = Color.Red
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies the code in column 0 of the current row into the code textbox of the form named by
    ''' Status, then calls that form's check routine. Some branches close this dialog before the
    ''' check and others after it. With no rows, or an unknown Status, nothing happens and the
    ''' dialog stays open.
    ''' </summary>
    Sub GET_KODE()
        If DGX.RowCount > 0 Then
            If Status = "Sales" Then
                Sales.txtKodeBarang.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Sales.CEK_BARANG()

            ElseIf Status = "Sales_Faktur" Then
                Sales_Faktur.txtKodeBarang.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Sales_Faktur.CEK_BARANG()
            ElseIf Status = "Sales_Order" Then
                Sales_Order.txtKodeBarang.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Sales_Order.CEK_BARANG()
            ElseIf Status = "Sales Itemized" Then
                Sales_Itemized.txtKodeBarang.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Sales_Itemized.CEK_BARANG()

            ElseIf Status = "Purchase" Then
                Purchase.txtKodeBarang.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Purchase.CEK_Barang()

            ElseIf Status = "Sales_Return" Then
                Sales_Return.txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Sales_Return.CEK_Barang()

            ElseIf Status = "Purchase_Return" Then
                Purchase_Return.txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Purchase_Return.CEK_Barang()

            ElseIf Status = "Stock_Atur" Then
                Stock_Atur.txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Stock_Atur.CEK_Barang()
                Me.Close()

            ElseIf Status = "Penggunaan Stock" Then
                Penggunaan_Stock.txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Penggunaan_Stock.CEK_Barang()
                Me.Close()

            ElseIf Status = "Purchase Itemized" Then
                With Purchase_Itemized
                    .txtKodeBarang.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                    .CEK_BARANG()
                End With
                Me.Close()

            ElseIf Status = "Pecah Stock" Then
                Pecah_Stock.txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Pecah_Stock.CEK_Barang()
                Me.Close()
            ElseIf Status = "Pecah Stock2" Then
                With Pecah_Stock
                    ' The second code must differ from the first code already in Pecah_Stock. If
                    ' they are equal, a message shows and the dialog stays open so another row can
                    ' be picked.
                    If .txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value Then
                        MsgBox("Kode Barang Yang Dipecah Tidak Boleh Sama", MsgBoxStyle.Critical)
                    Else
                        .txtKodeBrg2.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                        .CEK_Barang2()
                        Me.Close()
                    End If
                End With

            ElseIf Status = "Barang" Then

                Barang.txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Barang.CEK_Barang()
                Me.Close()

            ElseIf Status = "Transfer Stock" Then
                Stock_Transfer.txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Stock_Transfer.CEK_Barang()
                Me.Close()
            ElseIf Status = "Sales Return Per Item" Then
                Sales_Return_Itemized.txtKodeBarang.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Sales_Return_Itemized.CEK_BARANG()
                Me.Close()
            ElseIf Status = "Purchase Return Per Item" Then
                Purchase_Return_Itemized.txtKodeBarang.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Purchase_Return_Itemized.CEK_BARANG()
                Me.Close()
            ElseIf Status = "Stock Atur Per Item" Then
                Stock_Atur_Itemized.txtKodeBarang.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Stock_Atur_Itemized.CEK_BARANG()
                Me.Close()
            ElseIf Status = "Kartu Stock" Then
                R_Stock_Kartu.txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Chooses one of eight query texts. Status "Barang" or not decides whether inactive rows
    ''' appear (sorted Status DESC, then Nama) or only Status=1 rows appear (sorted by Nama).
    ''' Show_Stock picks the named Barang columns or Select * from Barangs. Usaha_Jasa false drops
    ''' rows whose Jenis equals My.Settings.Jasa. For example, Status "Sales" with Show_Stock false
    ''' and Usaha_Jasa true selects the Status=1 query on Barang.
    ''' </summary>
    Sub SEARCH()
        If Status = "Barang" Then
            If Not My.Settings.Show_Stock Then
                If Not My.Settings.Usaha_Jasa Then
                    ' My.Settings.Jasa is written straight into the SQL text. Only the search text
                    ' goes through @Cari.
                    strSQLFBarang = "Select Kode,Nama,Indikasi,Consignor,Harga,Harga_G,Harga_GS,Status " & _
                "From Barang Where (Nama Like @Cari Or Kode Like @Cari Or Indikasi Like @Cari) AND Jenis<>" & My.Settings.Jasa & " " & _
                "Order By Status DESC, Nama ASC"
                Else
                    strSQLFBarang = "Select Kode,Nama,Indikasi,Consignor,Harga,Harga_G,Harga_GS,Status " & _
                "From Barang Where Nama Like @Cari Or Kode Like @Cari Or Indikasi Like @Cari " & _
                "Order By Status DESC, Nama ASC"
                End If
            Else
                If Not My.Settings.Usaha_Jasa Then
                    strSQLFBarang = "Select * From Barangs Where (Nama Like @Cari Or Kode Like @Cari Or Indikasi Like @Cari) AND Jenis<>" & My.Settings.Jasa & " " & _
                "Order By Status DESC, Nama ASC"
                Else
                    strSQLFBarang = "Select * From Barangs Where Nama Like @Cari Or Kode Like @Cari Or Indikasi Like @Cari " & _
                "Order By Status DESC, Nama ASC"
                End If
            End If
        Else
            If Not My.Settings.Show_Stock Then
                If Not My.Settings.Usaha_Jasa Then
                    ' AND binds tighter than OR in SQL, so each OR arm repeats its own Jenis and
                    ' Status conditions to apply them to that arm.
                    strSQLFBarang = "Select Kode,Nama,Indikasi,Consignor,Harga,Harga_G,Harga_GS,Status " & _
              "From Barang Where Nama Like @Cari AND Jenis<>" & My.Settings.Jasa & " AND Status=1 Or Kode Like @Cari AND Jenis<>" & My.Settings.Jasa & " AND Status=1 Or Indikasi Like @Cari AND Jenis<>" & My.Settings.Jasa & " AND Status=1 " & _
              "Order By Nama"
                Else
                    strSQLFBarang = "Select Kode,Nama,Indikasi,Consignor,Harga,Harga_G,Harga_GS,Status " & _
              "From Barang Where Nama Like @Cari AND Status=1 Or Kode Like @Cari AND Status=1 Or Indikasi Like @Cari AND Status=1  " & _
              "Order By Nama"
                End If

            Else
                If Not My.Settings.Usaha_Jasa Then
                    strSQLFBarang = "Select * From Barangs Where Nama Like @Cari AND Jenis<>" & My.Settings.Jasa & " AND Status=1 Or Kode Like @Cari AND Jenis<>" & My.Settings.Jasa & " AND Status=1 Or Indikasi Like @Cari AND Jenis<>" & My.Settings.Jasa & " AND Status=1 AND Jenis<>" & My.Settings.Jasa & " AND Status=1 Order By Nama"
                Else
                    strSQLFBarang = "Select * From Barangs Where Nama Like @Cari AND Status=1 Or Kode Like @Cari AND Status=1 Or Indikasi Like @Cari AND Status=1 Order By Nama"
                End If
            End If
        End If

        ' With DBFaster off, the query runs right away, and since TextChanged calls SEARCH, every
        ' keystroke requeries. With DBFaster on, SEARCH only prepares the SQL, and the query waits
        ' for Enter or for load-time text.
        If Not My.Settings.DBFaster Then
            Application.DoEvents()
            SELECT_Barang()
            DGX_Barang()
            FORMAT_DGX()
            FORMAT_DGX()
        End If
    End Sub
    ''' <summary>
    ''' Applies the look from My.Settings, puts focus in the search box and prepares the query. With
    ''' DBFaster off, SEARCH fills the grid with every match for the current text. With DBFaster on,
    ''' the grid is filled here only when the caller has already put text in txtCariNama.
    ''' </summary>
    Private Sub Find_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each set a background colour. Any other value keeps the designer's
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

        ' Green Doted tiles its image and the other named themes stretch theirs. An unknown theme
        ' name leaves the background image unchanged.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
        ' Focusing the box first means the user can type at once.
        txtCariNama.Select()
        SEARCH()
        If My.Settings.DBFaster And txtCariNama.Text <> "" Then
            Application.DoEvents()
            SELECT_Barang()
            DGX_Barang()
            FORMAT_DGX()
            FORMAT_DGX()
        End If
    End Sub

    ''' <summary>
    ''' GET_KODE reads DGX.CurrentRow rather than e.RowIndex, so the row taken is the grid's current
    ''' row.
    ''' </summary>
    Public Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        GET_KODE()
    End Sub

    ''' <summary>
    ''' Enter runs the query in DBFaster mode, then moves focus to the grid when it has rows, so a
    ''' second Enter picks a row through DGX_KeyDown. Down also moves into the grid, and Escape or
    ''' End closes the dialog without picking.
    ''' </summary>
    Private Sub txtCariNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariNama.KeyDown
        If e.KeyCode = Keys.Enter Then
            If My.Settings.DBFaster Then
                Application.DoEvents()
                SELECT_Barang()
                DGX_Barang()
                FORMAT_DGX()
                FORMAT_DGX()
            End If
            If DGX.RowCount > 0 Then
                DGX.Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            DGX.Focus()
        End If
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.End Then Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the query text on every edit. Whether it also requeries depends on DBFaster, inside
    ''' SEARCH.
    ''' </summary>
    Private Sub txtCariNama_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
        SEARCH()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' Enter on the grid picks the current row, the same as a double-click.
            GET_KODE()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
