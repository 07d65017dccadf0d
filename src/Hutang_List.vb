' Lists Hutang rows dated within a chosen range, optionally limited to one supplier, in the DGX
' grid, and deletes the selected row together with its journal records. btnRefresh picks the SQL
' text from Hutang_State, SELECT_Hutang fills the shared dataset table "MDT_Hutang", and
' DGX_Hutang binds the grid to it. The Delete key runs checks first (a "Retur Beli" description
' prefix, the journal's Posted flag, a read of the linked BeliHead), then adjusts BeliHead,
' deletes the Hutang row and its journal detail and head, and refreshes. The database helpers take
' their keys from the current grid row: column 0 is the Hutang number, 3 the amount, 5 the journal
' transaction and 6 the linked purchase invoice.
Imports System.Data
Imports System.Data.SqlClient

Public Class Hutang_List

    Public Hutang_State As String

    ''' <summary>
    ''' Remaining amount of the linked BeliHead as read by CEK_BeliHead; if no row matches, it keeps
    ''' whatever value it held before.
    ''' </summary>
    Dim Sisa_Faktur As Double
    ''' <summary>
    ''' True only when the BeliHead query ran without an exception, so a missing BeliHead row still
    ''' gives True.
    ''' </summary>
    Private Beli_Head_OK As Boolean
    ''' <summary>
    ''' Holds at most the first ten characters of the grid's description column, for the prefix test
    ''' in DGX_KeyDown.
    ''' </summary>
    Private Keterangan As String

    ''' <summary>
    ''' Expects strSQLHutang to be set first, as btnRefresh does; only the date parts of the pickers
    ''' are passed, and BETWEEN includes both end days.
    ''' </summary>
    Sub SELECT_Hutang()
        Try
            cmdHutang = New SqlCommand
            cmdHutang.Connection = SQL_Conn.Open
            cmdHutang.CommandType = CommandType.Text
            cmdHutang.CommandText = strSQLHutang
            cmdHutang.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            cmdHutang.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            If Hutang_State = "From List Supplier" Then
                cmdHutang.Parameters.AddWithValue("@Supplier", Supplier_List.Kode_S)
            End If
            daHutang = New SqlDataAdapter(cmdHutang)
            ' Clearing before Fill stops the new rows from being appended to the previous results.
            dsHutang.Clear()
            daHutang.Fill(dsHutang, "MDT_Hutang")
            SQL_Conn.Close()
            dtHutang = dsHutang.Tables("MDT_Hutang")
        Catch ex As Exception
            ' On failure dtHutang keeps its earlier table and the grid keeps showing the old rows.
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binding through DefaultViewManager with a DataMember ties the grid to the table by name, so
    ''' later fills into the same dataset show up without rebinding.
    ''' </summary>
    Sub DGX_Hutang()
        With DGX
            .DataSource = dsHutang.DefaultViewManager
            .DataMember = "MDT_Hutang"
        End With
    End Sub

    ''' <summary>
    ''' Deletes by the number in column 0 of the current row, which removes every Hutang row
    ''' carrying that number.
    ''' </summary>
    Sub DEL_Hutang()

        Dim cmdDelHutang As New SqlClient.SqlCommand

        With cmdDelHutang
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Hutang WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", CStr(DGX.Item(0, DGX.CurrentRow.Index).Value))
        End With

        Try
            cmdDelHutang.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Copies columns 0 to 5 of the current row into the Hutang form in Edit mode; the amount is
    ''' formatted with group separators, e.g. 1500000 becomes "1,500,000" under a culture that uses
    ''' commas.
    ''' </summary>
    Sub DGX_to_TEXT()
        With Hutang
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
    ''' Fills Hutang_Faktur in Edit mode, including the purchase invoice from column 6, which must
    ''' be in place before CEK_Beli runs on that form.
    ''' </summary>
    Sub DGX_to_TEXT2()
        With Hutang_Faktur
            .Status = "Edit"

            .txtNoFak.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            .dtTanggal.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
            .txtKode_S.Text = DGX.Item(2, DGX.CurrentRow.Index).Value
            .txtNominal.Text = Format(CDec(DGX.Item(3, DGX.CurrentRow.Index).Value), "###,##0")
            .txtKet.Text = DGX.Item(4, DGX.CurrentRow.Index).Value
            .txtJurnal_ID.Text = DGX.Item(5, DGX.CurrentRow.Index).Value
            .txtNoFakBeli.Text = DGX.Item(6, DGX.CurrentRow.Index).Value

            .CEK_Beli()

            ' Disabling save, supplier and search leaves the opened record unable to be saved or
            ' moved to another supplier from that form.
            .btnSimpan.Enabled = False
            .txtKode_S.Enabled = False
            .btnCari2.Enabled = False
        End With

    End Sub

    ''' <summary>
    ''' Removes the journal head keyed by column 5; DGX_KeyDown calls it after the detail delete, so
    ''' detail rows go first.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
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

    ''' <summary>
    ''' Removes every journal detail row with the transaction number in column 5 of the current row.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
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

    Sub CEK_Posted()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(5, DGX.CurrentRow.Index).Value)
            Try
                ' Reset before the query so a flag left from an earlier row cannot carry over; if
                ' several rows match, the last one read wins.
                Posted = False
                Reader = cmdJurnal_Head.ExecuteReader
                Do While Reader.Read
                    ' Posted is only assigned when a journal head row exists, so with no row it
                    ' stays False.
                    Posted = Reader.GetBoolean(0)
                Loop
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Reads the BeliHead linked through column 6; if several rows match, Sisa_Faktur takes the
    ''' last one.
    ''' </summary>
    Sub CEK_BeliHead()
        Dim SQLCEK As New SqlCommand
        With SQLCEK
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM BeliHead WHERE NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", CStr(DGX.Item(6, DGX.CurrentRow.Index).Value))
        End With

        ' Cleared before the Try so that any exception leaves it False and DGX_KeyDown stops
        ' before changing data.
        Beli_Head_OK = False
        Try
            Reader = SQLCEK.ExecuteReader
            Do While Reader.Read
                Sisa_Faktur = Reader("Sisa_Faktur")
            Loop
            Reader.Close()
            SQL_Conn.Close()
            Beli_Head_OK = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds the deleted row's amount back to the remaining balance and sets the Lunas flag from the
    ''' result.
    ''' </summary>
    Sub UPDATE_Beli_Head()
        Dim SQLCmd As New SqlClient.SqlCommand

        With SQLCmd
            .Connection = SQL_Conn.Open

            .Parameters.AddWithValue("@NoFaktur", DGX.Item(6, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@Sisa_Faktur", Sisa_Faktur + DGX.Item(3, DGX.CurrentRow.Index).Value)

            ' Lunas is 0 while a balance remains: e.g. Sisa_Faktur 200,000 plus amount 300,000
            ' gives 500,000 and Lunas 0, while a total of 0 or less gives Lunas 1.
            If Sisa_Faktur + DGX.Item(3, DGX.CurrentRow.Index).Value > 0 Then
                .Parameters.AddWithValue("@Lunas", 0)
            Else
                .Parameters.AddWithValue("@Lunas", 1)
            End If

            .CommandText = "UPDATE BeliHead SET  Lunas=@Lunas,Sisa_Faktur=@Sisa_Faktur Where NoFaktur=@NoFaktur"

            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ' Closed outside the Try, so the connection is released whether or not the update
            ' fails.
            SQL_Conn.Close()

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the query text for the current Hutang_State, reloads and rebinds, then right-aligns
    ''' column 3 and shows it with group separators.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Hutang_State = "From List Supplier" Then
            strSQLHutang = "Select * From Hutang WHERE TglFaktur BETWEEN @Dari AND @Sampai AND Supplier=@Supplier Order By NoFaktur"
        Else
            strSQLHutang = "Select * From Hutang WHERE TglFaktur BETWEEN @Dari AND @Sampai Order By NoFaktur"
        End If

        SELECT_Hutang()
        DGX_Hutang()
        DGX.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        DGX.Columns(3).DefaultCellStyle.Format = "###,##0"
    End Sub

    ''' <summary>
    ''' A double click never opens an edit form; it only shows a message chosen by Editing.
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
        If DGX.RowCount > 0 Then
            If e.KeyCode = Keys.Delete Then
                ' Editing acts as the permission flag; without it the delete is refused with a
                ' message.
                If Editing = True Then

                    Keterangan = Convert.ToString(DGX.Item(4, DGX.CurrentRow.Index).Value)
                    ' Trimming to ten characters lets any description that starts with "Retur
                    ' Beli" match; shorter text is compared whole.
                    If Len(Keterangan) > 10 Then Keterangan = Keterangan.Substring(0, 10)

                    If Keterangan = "Retur Beli" Then
                        MsgBox("Ini Adalah Transaksi Otomatis dari Retur Beli. Perubahan hanya dapat dilakukan melalui transaksi Retur Beli.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If

                    '---------------check posting------------
                    CEK_Posted()

                    ' A posted journal blocks the delete; with no journal head Posted stays False
                    ' and the delete may go on.
                    If Posted = True Then
                        MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                    Else
                        Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Hutang Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")

                        If Msg = vbYes Then
                            CEK_BeliHead()
                            ' Stops before any change when the BeliHead read failed.
                            If Not Beli_Head_OK Then Exit Sub
                            UPDATE_Beli_Head()
                            DEL_Hutang()
                            DELETE_DETAIL_JURNAL()
                            DELETE_HEAD_JURNAL()
                            UPDATE_Beli_Head()
                            ' Reloads the grid so the deleted row disappears.
                            btnRefresh.PerformClick()
                        End If

                    End If

                Else
                    MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
                End If
            End If
        End If
    End Sub

    Private Sub Hutang_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Keeps the form within the parent's height minus the ribbon, the status strip and a 30
        ' pixel margin.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        ' Styles 0 to 9 each map to a back colour and the named themes choose a background image;
        ' any other value leaves the designer settings in place.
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
        If My.Settings.Theme = "Silver" Then Me.BackgroundImage = My.Resources.Silver : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "Light Blue" Then Me.BackgroundImage = My.Resources.Light_Blue : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "Green Doted" Then Me.BackgroundImage = My.Resources.Green_Doted : Me.BackgroundImageLayout = ImageLayout.Tile
        If My.Settings.Theme = "Pink" Then Me.BackgroundImage = My.Resources.Pink : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "Yellow" Then Me.BackgroundImage = My.Resources.Yellow : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "Violet" Then Me.BackgroundImage = My.Resources.Violet : Me.BackgroundImageLayout = ImageLayout.Stretch
        If My.Settings.Theme = "None" Then Me.BackgroundImage = Nothing

        ' Bulan and Tahun are shared values set to the two-digit month and four-digit year of
        ' today.
        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        ' The period starts on the first day of the current month.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        ' With the range running from the first of the month to today, the refresh below opens the
        ' list on the month so far.
        dtSampai.Text = System.DateTime.Today


        btnRefresh.PerformClick()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the Hutang form empty in New mode inside the MDI parent.
    ''' </summary>
    Private Sub PembayaranRandomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PembayaranRandomToolStripMenuItem.Click
        With Hutang
            .Status = "New"
            .btnSimpan.Text = "Simpan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens Hutang_Faktur empty in New mode, the same as btnNew.
    ''' </summary>
    Private Sub PembayaranBerdasarkanFakturToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PembayaranBerdasarkanFakturToolStripMenuItem.Click
        With Hutang_Faktur
            .Status = "New"
            .btnSimpan.Text = "Simpan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Delegates to btnNew, so the menu item and the button open the same form.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        btnNew.PerformClick()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Hutang_Faktur
            .Status = "New"
            .btnSimpan.Text = "Simpan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

End Class
