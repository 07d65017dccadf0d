''' <summary>
''' Lists receivable payment rows from the Piutang table in the DGX grid for a date range, and for
''' one customer when Piutang_State asks for it. The Delete key also reverses a payment against its
''' sales invoice. btnRefresh_Click picks the query text, SELECT_Piutang fills dsPiutang, and
''' DGX_Piutang binds the grid. The delete helpers all key on the grid's current row by column
''' index: 0 payment number, 3 amount, 4 note, 5 journal transaction, 6 sales invoice. CEK_JualHead
''' leaves Sisa_Faktur and Jual_Head_OK behind, and UPDATE_Jual_Head then depends on them, so those
''' two must run in that order.
''' </summary>
Public Class Piutang_List
    ''' <summary>
    ''' Holds the first 10 characters of the current row's note column, used only by the Delete key
    ''' check.
    ''' </summary>
    Dim Keterangan As String
    ''' <summary>
    ''' Invoice balance read by CEK_JualHead and consumed by UPDATE_Jual_Head. It is never reset, so
    ''' when no JualHead row matches it keeps the value from an earlier call, or 0 on first use.
    ''' </summary>
    Dim Sisa_Faktur As Double
    ''' <summary>
    ''' Set False before the balance read and True only when that read finishes without an
    ''' exception. An invoice with no matching row therefore still counts as OK.
    ''' </summary>
    Private Jual_Head_OK As Boolean
    Public Sub SELECT_Piutang()
        Try
            cmdPiutang = New SqlClient.SqlCommand
            With cmdPiutang
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLPiutang
                ' Dates are sent as the pickers' dates, and BETWEEN includes both ends.
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                If Piutang_State = "From List Customer" Then
                    ' The If operator sends an empty string when Customer_List.Kode_C is Nothing,
                    ' so the parameter is never left without a value.
                    .Parameters.AddWithValue("@Customer", If(Customer_List.Kode_C, String.Empty))
                End If
            End With

            daPiutang = New SqlClient.SqlDataAdapter(cmdPiutang)
            ' Clearing before Fill makes a refresh replace the rows instead of appending to them.
            dsPiutang.Clear()
            daPiutang.Fill(dsPiutang, "MDT_Piutang")
            SQL_Conn.Close()
            dtPiutang = dsPiutang.Tables("MDT_Piutang")
        Catch ex As Exception
            ' On failure dtPiutang and the grid keep the rows from the previous successful load.
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binds through the data set's view manager to the MDT_Piutang table. Column 6, the sales
    ''' invoice number, is hidden but is still read by CEK_JualHead and UPDATE_Jual_Head.
    ''' </summary>
    Public Sub DGX_Piutang()
        With DGX
            .DataSource = dsPiutang.DefaultViewManager
            .DataMember = "MDT_Piutang"

            .Columns(6).Visible = False
        End With
    End Sub
    Public Sub DEL_Piutang()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Piutang WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            ' Deletes by the payment number in column 0 of the current row.
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Copies the current row into the Piutang form in Edit mode. The amount is shown with grouping
    ''' and no decimals, so 1500000 becomes "1,500,000" with the culture's separators.
    ''' </summary>
    Public Sub DGX_to_TEXT()
        With Piutang
            .Status = "Edit"
            .txtNoFak.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            .dtTanggal.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
            .txtKode_S.Text = DGX.Item(2, DGX.CurrentRow.Index).Value
            .txtBayar.Text = Format(CDec(DGX.Item(3, DGX.CurrentRow.Index).Value), "###,##0")
            .txtKet.Text = DGX.Item(4, DGX.CurrentRow.Index).Value
            .txtJurnal_ID.Text = DGX.Item(5, DGX.CurrentRow.Index).Value
        End With
    End Sub
    ''' <summary>
    ''' Does the same for Piutang_Faktur, adding the sales invoice from column 6. txtNoFakJual is
    ''' filled before CEK_Jual runs, and saving, the customer code and the search button are then
    ''' disabled.
    ''' </summary>
    Public Sub DGX_to_TEXT2()
        With Piutang_Faktur
            .Status = "Edit"
            .txtNoFak.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            .dtTanggal.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
            .txtKode_C.Text = DGX.Item(2, DGX.CurrentRow.Index).Value
            .txtNominal.Text = Format(CDec(DGX.Item(3, DGX.CurrentRow.Index).Value), "###,##0")
            .txtKet.Text = DGX.Item(4, DGX.CurrentRow.Index).Value
            .txtJurnal_ID.Text = DGX.Item(5, DGX.CurrentRow.Index).Value
            .txtNoFakJual.Text = DGX.Item(6, DGX.CurrentRow.Index).Value
            .CEK_Jual()
            .btnSimpan.Enabled = False
            .txtKode_C.Enabled = False
            .btnCari2.Enabled = False
        End With
    End Sub
    Public Sub CEK_JualHead()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM JualHead WHERE NoFaktur=@NoFaktur"
            ' Reads the sales invoice matching hidden column 6. If several rows match, the last
            ' one's Sisa_Faktur wins.
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(6, DGX.CurrentRow.Index).Value)
        End With

        Jual_Head_OK = False
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                Sisa_Faktur = Reader("Sisa_Faktur")
            End While
            Reader.Close()
            SQL_Conn.Close()
            Jual_Head_OK = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    Public Sub UPDATE_Jual_Head()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(6, DGX.CurrentRow.Index).Value)
            ' Adds the deleted payment back onto the invoice balance. For example, a balance of
            ' 200,000 and a payment of 50,000 gives 250,000.
            .Parameters.AddWithValue("@Sisa_Faktur", Sisa_Faktur + DGX.Item(3, DGX.CurrentRow.Index).Value)

            ' Lunas is 1 only when the restored balance is zero or less. In the example above the
            ' result is 250,000, so Lunas becomes 0.
            If (Sisa_Faktur + DGX.Item(3, DGX.CurrentRow.Index).Value) > 0 Then
                .Parameters.AddWithValue("@Lunas", 0)
            Else
                .Parameters.AddWithValue("@Lunas", 1)
            End If

            .CommandText = "UPDATE JualHead SET  Lunas=@Lunas,Sisa_Faktur=@Sisa_Faktur Where NoFaktur=@NoFaktur"

            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ' The connection is closed whether or not the update failed, because this line sits
            ' outside the Try.
            SQL_Conn.Close()
        End With
    End Sub
    Public Sub CEK_Posted()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(5, DGX.CurrentRow.Index).Value)

            Try
                ' Reset first, so an unmatched No_Trx or a failed read leaves Posted False and the
                ' delete is allowed to continue.
                Posted = False
                Reader = cmdJurnal_Head.ExecuteReader
                While Reader.Read
                    ' If several journal heads match, the last row read decides.
                    Posted = Reader.GetBoolean(0)
                End While

                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Public Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            ' Removes the journal head for the transaction in column 5, the same No_Trx that
            ' CEK_Posted checked.
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(5, DGX.CurrentRow.Index).Value)

            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            ' Removes every journal line for that No_Trx. The Delete key handler calls this before
            ' the head delete.
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(5, DGX.CurrentRow.Index).Value)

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
    ''' Set by callers before refresh. Only the exact value "From List Customer" filters by
    ''' customer, and any other value, including Nothing, lists all customers.
    ''' </summary>
    Public Piutang_State As String
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Piutang_State = "From List Customer" Then
            strSQLPiutang = "Select * From Piutang WHERE TglFaktur BETWEEN @Dari AND @Sampai And Customer=@Customer Order By NoFaktur"
        Else
            strSQLPiutang = "Select * From Piutang  WHERE TglFaktur BETWEEN @Dari AND @Sampai Order By NoFaktur"
        End If

        SELECT_Piutang()
        DGX_Piutang()
        ' The format is applied after binding because the columns exist only once DataSource is
        ' set. With "###,##0", 1234567.8 shows as 1,234,568.
        DGX.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        DGX.Columns(3).DefaultCellStyle.Format = "###,##0"
    End Sub
    ''' <summary>
    ''' A double-click never opens an editor. Both branches only show a message, one for users with
    ''' Editing and one for users without it.
    ''' </summary>
    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        If DGX.RowCount > 0 Then
            If Editing = True Then
                MsgBox("Anda tidak dapat melakukan perubahan terhadap transaksi ini.", MsgBoxStyle.Information)
            Else
                MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            If DGX.RowCount > 0 Then
                If Editing = True Then
                    ' Convert.ToString turns a null note into an empty string, so Strings.Left
                    ' does not fail on it.
                    Keterangan = Convert.ToString(DGX.Item(4, DGX.CurrentRow.Index).Value)
                    Keterangan = Strings.Left(Keterangan, 10)
                    ' "Retur Jual" is exactly 10 characters, so this matches notes that begin with
                    ' that text. The match is case-sensitive under the default binary comparison.
                    If Keterangan = "Retur Jual" Then
                        MsgBox("Ini Adalah Transaksi Otomatis dari Retur Jual. Perubahan hanya dapat dilakukan melalui transaksi Retur Jual.", MsgBoxStyle.Exclamation)
                    Else
                        ' If no journal head matches, Posted is False.
                        CEK_Posted()
                        If Posted = True Then
                            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                        Else
                            ' Order matters: the invoice balance is read before the payment is
                            ' added back to it, and the payment row still exists while that
                            ' happens. Each step uses its own command and shows its own error, and
                            ' only a failed balance read stops the ones after it.
                            Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Piutang Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                            If Msg = vbYes Then
                                CEK_JualHead()
                                If Not Jual_Head_OK Then Exit Sub
                                UPDATE_Jual_Head()
                                DEL_Piutang()

                                DELETE_DETAIL_JURNAL()
                                DELETE_HEAD_JURNAL()

                                ' Reloads the grid with the same date range and mode so the
                                ' deleted row disappears.
                                btnRefresh.PerformClick()
                            End If
                        End If

                    End If
                Else
                    MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Penghapusan Data.", MsgBoxStyle.Exclamation)
                End If
            End If
        End If
    End Sub
    Private Sub Piutang_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the form height to the parent's height minus the ribbon, the status strip and 30
        ' pixels. A 900 parent with a 150 ribbon and a 22 strip allows at most 698.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' A style not listed in these checks keeps the form's designer back color.
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Silver Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Blue Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Black Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Windows7Blue Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Metro Then Me.BackColor = Color.White

        ' Only "Green Doted" tiles its image. An unlisted theme leaves the current background
        ' image untouched.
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

        ' Bulan and Tahun get the current month and year. The default range runs from the first of
        ' the month to today, for example 1 March to 14 March, and then the list loads through the
        ' refresh.
        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        dtSampai.Text = Date.Today
        btnRefresh.PerformClick()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the Piutang payment form as a new entry inside the MDI parent.
    ''' </summary>
    Private Sub PembayaranRandom(ByVal sender As Object, ByVal e As System.EventArgs) Handles PembayaranRandomToolStripMenuItem.Click
        With Piutang
            .Status = "New"
            .btnSimpan.Text = "Simpan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Opens the invoice-based payment form as a new entry, the same as btnNew_Click.
    ''' </summary>
    Private Sub PembayaranBerdasarkanFakturToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PembayaranBerdasarkanFakturToolStripMenuItem.Click
        With Piutang_Faktur
            .Status = "New"
            .btnSimpan.Text = "Simpan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' The menu item reuses btnNew_Click, so both paths open Piutang_Faktur the same way.
        btnNew.PerformClick()
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Piutang_Faktur
            .Status = "New"
            .btnSimpan.Text = "Simpan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
