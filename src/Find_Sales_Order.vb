Imports System.Data
Imports System.Data.SqlClient

Public Class Find_Sales_Order
    Public Status_Form As String

    Sub SELECT_JualHeadOrder()
        Try
            cmdJualHeadOrder = New SqlCommand
            cmdJualHeadOrder.Connection = SQL_Conn.Open
            cmdJualHeadOrder.CommandType = CommandType.Text
            cmdJualHeadOrder.CommandText = strSQLJualHeadOrder
            cmdJualHeadOrder.Parameters.AddWithValue("@Cari", "%" & txtCari.Text & "%")
            daJualHeadOrder = New SqlDataAdapter(cmdJualHeadOrder)
            ' Clearing first drops the rows of the previous search, so the grid shows only the new
            ' result.
            dsJualHeadOrder.Clear()
            daJualHeadOrder.Fill(dsJualHeadOrder, "MDT_JualHeadOrder")
            SQL_Conn.Close()
            ' dtJualHeadOrder is reassigned only when the fill succeeds; on an error the message
            ' is shown and the connection is closed instead.
            dtJualHeadOrder = dsJualHeadOrder.Tables("MDT_JualHeadOrder")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid through the dataset's view manager and the table name. FORMAT_DGX works on
    ''' the columns this binding generates, so it must run afterwards.
    ''' </summary>
    Sub DGX_JualHeadOrder()
        With DGX
            .DataSource = dsJualHeadOrder.DefaultViewManager
            .DataMember = "MDT_JualHeadOrder"
        End With
    End Sub

    ''' <summary>
    ''' Deletes the order header whose NoFaktur equals column 0 of the grid's current row. It needs
    ''' a current row, which the callers ensure by checking RowCount first.
    ''' </summary>
    Sub DEL_JualHeadOrder()
        Dim cmdJualHeadOrder As New SqlCommand
        With cmdJualHeadOrder
            .Connection = SQL_Conn.Open()
            .CommandText = "DELETE FROM JualHeadOrder WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            cmdJualHeadOrder.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for JualHead, keyed by the same invoice number from column 0.
    ''' </summary>
    Sub DEL_JualHead()
        Dim cmdJualHead As New SqlCommand
        With cmdJualHead
            .Connection = SQL_Conn.Open()
            .CommandText = "DELETE FROM JualHead WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            cmdJualHead.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The detail table uses the column name NoFak, but the value is still the invoice number from
    ''' grid column 0.
    ''' </summary>
    Sub DEL_JualDetailOrder()
        Dim cmdJualDetailOrder As New SqlCommand
        With cmdJualDetailOrder
            .Connection = SQL_Conn.Open()
            .CommandText = "DELETE FROM JualDetailOrder WHERE NoFak=@NoFak"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            cmdJualDetailOrder.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected row into Sales_Faktur by column index: 0 is the invoice number, 3 the
    ''' customer code (hidden in the grid), 5 to 8 the amounts and 9 the journal id. The due date is
    ''' set to today and the term to 0. The indexes must match the column order returned by the
    ''' query.
    ''' </summary>
    Sub DGX_to_TEXT_Sales()
        With Sales_Faktur
            .Jenis_Sales = "Edit"
            .txtNoFak.Text = DGX(0, DGX.CurrentRow.Index).Value
            .lblDate.Text = Date.Today.Date
            .txtJT.Text = Date.Today.Date
            .txtJW.Text = 0
            .txtKode_C.Text = DGX(3, DGX.CurrentRow.Index).Value
            ' The "###,##0" format adds thousand separators and drops decimals, so 1234567 becomes
            ' "1,234,567".
            .txtTotal.Text = Format(CDec(DGX(5, DGX.CurrentRow.Index).Value), "###,##0")
            .txtTotalDisc.Text = Format(CDec(DGX(6, DGX.CurrentRow.Index).Value), "###,##0")
            .txtBayar.Text = Format(CDec(DGX(7, DGX.CurrentRow.Index).Value), "###,##0")
            .txtSisa.Text = Format(CDec(DGX(8, DGX.CurrentRow.Index).Value), "###,##0")
            .txtJurnal_ID.Text = DGX(9, DGX.CurrentRow.Index).Value
        End With
    End Sub

    ''' <summary>
    ''' Removes any temp detail rows for this invoice, so the insert in Detail_to_DetailTemp does
    ''' not stack on leftovers from an earlier open.
    ''' </summary>
    Sub DEL_JualDetailTemp()
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Copies the order's detail lines from Jual_DetailOrder into JualDetailTemp and maps the
    ''' source column Nama to NamaBrg. Distinct drops rows that are identical in every copied
    ''' column.
    ''' </summary>
    Sub Detail_to_DetailTemp()

        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO JualDetailTemp(NoFak,Idx,TglFak,Jenis,KodeBrg,NamaBrg,HPP,Harga,Discount,Qty,Satuan,SubHPP,SubTotal,SubDiscount,UserID,Lokasi) " & _
                                "SELECT Distinct NoFak,Idx,TglFak,Jenis,KodeBrg,Nama,HPP,Harga,Discount,Qty,Satuan,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM Jual_DetailOrder WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Layout is by column index, so the query result needs at least 13 columns. Columns 3, 10 and
    ''' 11 are hidden. Columns 5 to 8 are right-aligned amounts shown with "###,##0", so 1500.6
    ''' displays as "1,501".
    ''' </summary>
    Public Sub FORMAT_DGX()
        With DGX
            ' Cells can only be changed by code; the user cannot type into the grid.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            ' Alternate rows take the form colour chosen for the style in Sales_List_Load.
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 85
            .Columns(1).Width = 70
            .Columns(2).Width = 70
            .Columns(3).Visible = False
            .Columns(4).Width = 150
            .Columns(4).HeaderText = "Nama Customer"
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
            .Columns(9).Width = 70
            .Columns(10).Visible = False
            .Columns(11).Visible = False
            .Columns(12).Width = 50
        End With
    End Sub

    ''' <summary>
    ''' Removes the journal header whose No_Trx equals the journal id in grid column 9.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand

        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX(9, DGX.CurrentRow.Index).Value)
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
    ''' Removes the journal detail lines for the same No_Trx from column 9.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand

        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX(9, DGX.CurrentRow.Index).Value)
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
    ''' Opens the selected order in Sales_Faktur for editing. Sales_Faktur's own delete routines run
    ''' first. The temp detail rows are then cleared and refilled, and the form fields are filled
    ''' before the form is shown and its calculation methods run. Status_Sales is set to "SO" and
    ''' this form closes last.
    ''' </summary>
    Sub KIRIM()
        With Sales_Faktur
            .DELETE_JualHead()
            .DELETE_HEAD_JURNAL()
            .DELETE_DETAIL_JURNAL()
        End With

        ' These three steps read DGX's current row, so they must run before the Close at the end.
        DEL_JualDetailTemp()
        DGX_to_TEXT_Sales()
        Detail_to_DetailTemp()
        With Sales_Faktur
            .Jenis_Sales = "Edit"
            .MdiParent = MDI_Parent
            .Show()
            .CEK_Customer()
            .INS_DGX()
            .SUM_DB()
            ' The extra goods and service sums run only when the Usaha_Jasa setting is on.
            If My.Settings.Usaha_Jasa = True Then
                .SUM_BRG()
                .SUM_JASA()
            End If
            .BayarToolStripMenuItem.Enabled = True
            .Status_Sales = "SO"
        End With
        Close()
    End Sub

    ''' <summary>
    ''' Double-clicking any cell opens the current order. The RowCount guard keeps an empty grid
    ''' from being read.
    ''' </summary>
    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        If DGX.RowCount > 0 Then
            KIRIM()
        End If
    End Sub
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If DGX.RowCount > 0 Then
            If e.KeyCode = Keys.Delete Then
                ' The confirmation names the invoice number from column 0 of the current row.
                Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi JualHeadOrder Nomor " & DGX(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")

                If Msg = MsgBoxResult.Yes Then
                    ' Deletes run in this order: order details, order header, invoice header,
                    ' journal details, then journal header. Each step opens and closes its own
                    ' connection and shows its own error, so later steps still run after one
                    ' fails. The grid is then reloaded using the last search query.
                    DEL_JualDetailOrder()
                    DEL_JualHeadOrder()
                    DEL_JualHead()
                    DELETE_DETAIL_JURNAL()
                    DELETE_HEAD_JURNAL()
                    SELECT_JualHeadOrder()
                    DGX_JualHeadOrder()
                    FORMAT_DGX()
                End If
            ElseIf e.KeyCode = Keys.Enter Then
                ' Enter opens the selected order, the same as a double-click.
                KIRIM()
            End If
        End If
    End Sub

    Private Sub Sales_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height to the parent's height minus the ribbon, the status strip and 30 pixels.
        ' For example, a parent of 800 with a ribbon of 150 and a strip of 22 gives at most 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        'Background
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
        ' A theme name not in this list leaves the background image as it is. "Green Doted" is
        ' tiled, and the other images are stretched.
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
        ' The chosen item is put straight into the query as the column to search, so each entry
        ' must be a column of Jual_HeadOrder.
        With Me.cboCari
            .Items.Add("Nama")
            .Items.Add("NoFaktur")
            .Text = "Nama"
        End With
        txtCari.Select()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
    Private Sub txtCariFaktur_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCari.KeyDown
        ' Enter in the search box moves focus to the grid when it has rows, so a second Enter
        ' reaches DGX_KeyDown and opens the order.
        If e.KeyCode = Keys.Enter Then
            If DGX.RowCount > 0 Then
                DGX.Focus()
            End If
        End If
    End Sub

    Private Sub txtCari_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCari.TextChanged
        ' The query is rebuilt on every change. When chkTerkirim is checked, orders of any
        ' Terkirim state are listed; otherwise only those with Terkirim=0 are shown. Both versions
        ' keep only SalesType 'Faktur'.
        If chkTerkirim.Checked = True Then
            strSQLJualHeadOrder = "Select * From Jual_HeadOrder Where " & cboCari.Text & " Like @Cari AND SalesType='Faktur' Order By NoFaktur"
        Else
            strSQLJualHeadOrder = "Select * From Jual_HeadOrder Where " & cboCari.Text & " Like @Cari AND SalesType='Faktur' And Terkirim=0 Order By NoFaktur"
        End If
        ' Lets pending window messages be processed before the query runs.
        Application.DoEvents()

        ' Select, bind and format must run in this order: the binding needs the filled table, and
        ' the formatting needs the bound columns.
        SELECT_JualHeadOrder()
        DGX_JualHeadOrder()
        FORMAT_DGX()
    End Sub

    Private Sub cboCari_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCari.SelectedIndexChanged
        ' Sends focus back to the search box after a search column is picked.
        txtCari.Select()
    End Sub
End Class
