' Shows the accounts from the Akun_Daftar table in a grid, lets the user narrow them by name, and
' hands the chosen account code back to whichever form opened the search. On load the form fits
' itself inside the MDI parent and applies the colour and background settings. It then builds a
' query from the shared StatusAkun value and runs SELECT_Akun, DGX_AKUN and FORMAT_DGX in that
' order. Query text and results live in shared variables (strSQLAkun, dsAkun, dtAkun), so
' strSQLAkun must be set before SELECT_Akun runs. A double-click or Enter on a row writes its
' column 3 value into the caller and closes this form.
Imports System.Data.SqlClient

Public Class Find_Account

    ''' <summary>
    ''' Runs whatever query is currently in strSQLAkun and reloads the MDT_Akun table of dsAkun. On
    ''' any exception it shows the message and closes the connection, leaving whatever dsAkun held
    ''' at that point.
    ''' </summary>
    Sub SELECT_Akun()
        Try
            cmdAkun = New SqlCommand

            cmdAkun.Connection = SQL_Conn.Open
            cmdAkun.CommandType = CommandType.Text
            cmdAkun.CommandText = strSQLAkun

            daAkun = New SqlDataAdapter(cmdAkun)

            ' Fill adds rows to an existing table rather than replacing them, so without this
            ' clear every search keystroke would stack new results on top of the old ones.
            dsAkun.Clear()
            daAkun.Fill(dsAkun, "MDT_Akun")
            SQL_Conn.Close()

            ' dtAkun refers to the same table object the grid is bound to, so later refills show
            ' through it as well.
            dtAkun = dsAkun.Tables("MDT_Akun")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binding through the DefaultViewManager with DataMember "MDT_Akun" ties the grid to the table
    ''' name used in SELECT_Akun; the two strings must match.
    ''' </summary>
    Sub DGX_AKUN()
        With DGX
            .DataSource = dsAkun.DefaultViewManager
            .DataMember = "MDT_Akun"
        End With
    End Sub

    ''' <summary>
    ''' Called only from Load. Because the queries use Select *, the column indexes follow the
    ''' column order of Akun_Daftar, and the code expects at least twelve columns (indexes 0 to 11).
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            ' Cells can only be changed from code, so the grid works purely as a picker.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor

            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor

            .Columns(0).Visible = False
            .Columns(1).Visible = False
            .Columns(2).Visible = False

            ' Column 3 is the code that DGX_CLICK copies into the calling form; column 4 is the
            ' visible name.
            .Columns(3).HeaderText = "No.Per"
            .Columns(3).Width = 70

            .Columns(4).HeaderText = "Nama Perkiraan"
            .Columns(4).Width = 300

            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
            .Columns(9).Visible = False
            .Columns(10).Visible = False
            .Columns(11).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Does nothing on an empty grid. StatusAkun must exactly equal one of the listed strings
    ''' (case-sensitive); any other value leaves the form open and changes nothing. The values are
    ''' distinct, so at most one branch runs.
    ''' </summary>
    Sub DGX_CLICK()
        If DGX.Rows.Count > 0 Then
            If StatusAkun = "BKK" Then
                With Transaksi_Kas_Keluar
                    .txtNokun.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    ' Runs after the selected code has been written into txtNokun, so the caller's
                    ' own account check works on the new value.
                    .CEK_Akun()
                End With

                ' Closing happens only after the value has been handed over.
                Close()
            End If

            If StatusAkun = "BKM" Then
                With Transaksi_Kas_Masuk
                    .txtNokun.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    .CEK_Akun()
                End With

                Close()
            End If

            If StatusAkun = "MUT" Then
                With Transaksi_Mutasi
                    .txtNokun.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    .CEK_Akun()
                End With

                Close()
            End If

            If StatusAkun = "NON" Then
                With Transaksi_NonKas
                    .txtNokun.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    .CEK_Akun()
                End With

                Close()
            End If

            If StatusAkun = "JUM" Then
                With Transaksi_Jurnal
                    .txtNokun.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    .CEK_Akun()
                End With

                Close()
            End If

            If StatusAkun = "Buku Besar" Then
                With Buku_Besar
                    .txtNokun.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    .CEK_Akun()
                End With

                Close()
            End If

            ' Here Account_ID on the caller picks which text box gets the code, and no CEK_Akun
            ' call is made. If Account_ID matches none of the names, nothing is written but the
            ' form still closes.
            If StatusAkun = "Conected Account" Then
                With Conected_Account
                    If .Account_ID = "Kas" Then
                        .txtKas_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "Persediaan" Then
                        .txtPersediaan_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "Piutang" Then
                        .txtPiutang_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "Hutang" Then
                        .txtHutang_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "Penjualan" Then
                        .txtPenjualan_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "HPP" Then
                        .txtHPP_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "ByDisc" Then
                        .txtByDiscount_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "PndDisc" Then
                        .txtPndDisc_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "ByRetur" Then
                        .txtByRetur_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "PndHPP" Then
                        .txtPndHPP_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "ByHPP" Then
                        .txtByHPP_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "PndStok" Then
                        .txtPndStok_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "ByStok" Then
                        .txtByStok_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "ByPenggunaanStok" Then
                        .txtPenggunaan_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "Laba Ditahan" Then
                        .txtLabaDitahan_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "SP" Then
                        .txtSP.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "SW" Then
                        .txtSW.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "SS" Then
                        .txtSS.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If

                    If .Account_ID = "Jasa" Then
                        .txtJasa_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                    End If
                End With

                Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each setup step must come before the query and grid formatting at the end, because
    ''' FORMAT_DGX copies Me.BackColor into the alternating row style.
    ''' </summary>
    Private Sub Find_Account_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the form no taller than the parent's client area less the ribbon, the status strip
        ' and a 30 px margin. Example: parent 800, ribbon 150, status strip 22 gives a limit of
        ' 628, so a 650 px form shrinks to 628 and a 500 px form is left as it is.
        If Me.Size.Height > (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30) Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Each known style sets a matching back colour; a style not listed here keeps the colour
        ' set in the designer.
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        End If

        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        End If

        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        End If

        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        End If

        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Silver Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If

        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Blue Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        End If

        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Black Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        End If

        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Windows7Blue Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If

        If My.Settings.Style = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        End If

        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Metro Then
            Me.BackColor = System.Drawing.Color.White
        End If

        ' A theme name not listed here leaves the current background image as it is.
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

        ' Focus starts in the search box, so the user can type at once.
        txtCari.Select()

        ' The query depends on the caller and, for cash out (BKK) and cash in (BKM), on that
        ' form's cmbPosisi. The two cash forms use the CF filters in opposite ways: BKK with
        ' "Kredit" gets CF=1, while BKM gets CF=1 with "Debet". If cmbPosisi holds neither word,
        ' or StatusAkun matches no branch, strSQLAkun keeps whatever value it last had.
        If StatusAkun = "BKK" Then
            With Transaksi_Kas_Keluar
                If .cmbPosisi.Text = "Kredit" Then
                    strSQLAkun = "Select * From Akun_Daftar Where CF=1 Order By KodeAkun"
                ElseIf .cmbPosisi.Text = "Debet" Then
                    strSQLAkun = "Select * From Akun_Daftar Where CF=0 And MT=0 Order By KodeAkun"
                End If
            End With
        ElseIf StatusAkun = "BKM" Then
            With Transaksi_Kas_Masuk
                If .cmbPosisi.Text = "Debet" Then
                    strSQLAkun = "Select * From Akun_Daftar Where CF=1 Order By KodeAkun"
                ElseIf .cmbPosisi.Text = "Kredit" Then
                    strSQLAkun = "Select * From Akun_Daftar Where CF=0 And MT=0 Order By KodeAkun"
                End If
            End With
        ElseIf StatusAkun = "MUT" Then
            With Transaksi_Kas_Masuk
                strSQLAkun = "Select * From Akun_Daftar Where MT=1 Order By KodeAkun"
            End With
        ElseIf StatusAkun = "NON" Then
            With Transaksi_Kas_Masuk
                strSQLAkun = "Select * From Akun_Daftar Where CF=0 Order By KodeAkun"
            End With
        ElseIf StatusAkun = "JUM" Then
            With Transaksi_Kas_Masuk
                strSQLAkun = "Select * From Akun_Daftar Order By KodeAkun"
            End With
        ElseIf StatusAkun = "Buku Besar" Then
            With Transaksi_Kas_Masuk
                strSQLAkun = "Select * From Akun_Daftar Order By KodeAkun"
            End With
        ElseIf StatusAkun = "Conected Account" Then
            strSQLAkun = "Select * From Akun_Daftar Order By KodeAkun"
        End If

        ' Order matters: the query must be filled before binding, and the columns exist only after
        ' binding, which FORMAT_DGX needs.
        SELECT_Akun()
        DGX_AKUN()
        FORMAT_DGX()
    End Sub

    ''' <summary>
    ''' Double-click and Enter both go through DGX_CLICK, so the selection rules live in one place.
    ''' </summary>
    Private Sub DGXAkun_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGX.DoubleClick
        DGX_CLICK()
    End Sub

    Private Sub DGXAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Enter Then
            DGX_CLICK()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Enter or the Down arrow moves focus into the grid, so the user can pick a row with the arrow
    ''' keys and Enter without using the mouse.
    ''' </summary>
    Private Sub txtCari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Then
            DGX.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            DGX.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke runs a new database query. Single quotes are doubled so a name such as
    ''' O'Neil stays inside the literal; % and _ typed by the user still act as LIKE wildcards.
    ''' Empty text gives '%%', which matches every non-null name. This query has no CF or MT
    ''' condition, so once the user types, the list is no longer limited by the Load filter for the
    ''' calling form.
    ''' </summary>
    Private Sub txtCari_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCari.TextChanged
        strSQLAkun = "Select * From Akun_Daftar Where NamaAkun Like '%" & txtCari.Text.Replace("'", "''") & "%' Order By KodeAkun"
        SELECT_Akun()
        DGX_AKUN()
    End Sub
End Class
