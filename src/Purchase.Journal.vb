' Part of the purchase form that records a purchase in the general journal and steers keyboard
' entry of item lines. GET_NUM_JURNAL builds a journal number from the transaction date and a
' running counter. INS_NUM_JURNAL reserves it, and UPDATE_HEAD_JURNAL then fills in the header.
' Each INS_JURNAL_DETAIL_ method writes one Jurnal_Detail row keyed by the same txtJurnal_ID text,
' so that number must be set before any of them run. Each database method opens the shared
' SQL_Conn for its own command and closes it on its normal path.
Imports System.Data.SqlClient

Partial Public Class Purchase
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Reloads every Lokasi row into dsLokasi under "MDT_Lokasi". Clearing the dataset first stops
    ''' repeated calls from stacking duplicate rows. Any error is shown in a message box and the
    ''' connection is closed.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlCommand
            cmdLokasi.Connection = SQL_Conn.Open
            cmdLokasi.CommandType = CommandType.Text
            cmdLokasi.CommandText = "Select * From Lokasi"
            daLokasi = New SqlDataAdapter(cmdLokasi)
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets StatusLokasi to True only when a Lokasi row's Kode equals the text in cboLocation. No
    ''' match, or any error while reading, leaves it False.
    ''' </summary>
    Sub CEK_Lokasi()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", cboLocation.Text)
            Try
                Reader = .ExecuteReader
                If Reader.Read Then
                    StatusLokasi = True
                Else
                    StatusLokasi = False
                End If
                Reader.Close()
            Catch ex As Exception
                StatusLokasi = False
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Builds the next journal number as the date in yyMMdd followed by a counter, and puts the
    ''' result in txtJurnal_ID for the other journal methods. It reads the highest No_Trx containing
    ''' that date. If there is none, MAX returns DBNull and the counter starts at 1001.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        Dim str As String
        Dim num As Integer
        Dim obj As Object
        Dim cmdx As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE '%" & Format(dtTanggal.Value, "yyMMdd") & "%'", SQL_Conn.Open)
        obj = cmdx.ExecuteScalar
        If obj Is System.DBNull.Value Then
            num = 1001
        Else
            str = CStr(obj)
            ' Drops the six-character date prefix and increments the rest, so for prefix P and
            ' maximum P1007 the new number is P1008. The remainder must parse as an Integer.
            num = CInt(str.Remove(0, 6))
            num = num + 1
        End If
        ' Rebuilds the number from the date plus the counter. On a day with no journals yet this
        ' gives the prefix followed by 1001.
        str = Format(Me.dtTanggal.Value.Date, "yyMMdd") + num.ToString()
        txtJurnal_ID.Text = str
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Reserves the number by inserting a header row that holds only No_Trx. UPDATE_HEAD_JURNAL
    ''' fills in the other columns later under the same key.
    ''' </summary>
    Public Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Public Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            ' txtTotal must hold a number. Convert.ToDecimal runs before the Try, so a conversion
            ' error is not caught by this method.
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(Me.txtTotal.Text))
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
    ''' Removes the header row for the current number. btnClose_Click calls it when an unsaved
    ''' purchase is cancelled.
    ''' </summary>
    Public Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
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
    ''' Deletes every detail row of the current journal number in one statement.
    ''' </summary>
    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Public Sub INS_JURNAL_DETAIL_Pembelian()
        Dim cmd2 As New SqlCommand
        With cmd2
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Persediaan)
            .Parameters.AddWithValue("@NamaAkun", "Persediaan Barang")
            ' The debit depends on the PPN mode. Non PPN and PPN Excluded post the full total,
            ' while PPN Included posts the total minus PPN; for example, a total of 110000 with
            ' PPN 10000 gives 100000. If cboPPN holds none of these texts, @Debet is never added,
            ' so ExecuteNonQuery raises an error that the Catch shows.
            If cboPPN.Text = "Non PPN" Then
                .Parameters.AddWithValue("@Debet", Convert.ToDecimal(Me.txtTotal.Text))
            ElseIf cboPPN.Text = "PPN Included" Then
                .Parameters.AddWithValue("@Debet", Convert.ToDecimal(CDbl(Me.txtTotal.Text) - PPN))
            ElseIf cboPPN.Text = "PPN Excluded" Then
                .Parameters.AddWithValue("@Debet", Convert.ToDecimal(Me.txtTotal.Text))
            End If
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Pembelian No." & txtNoFak.Text & "")
            ' The parameters are added before CommandText. SqlCommand binds them by name only at
            ' execution, so this order has no effect.
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
                "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Public Sub INS_JURNAL_DETAIL_Kas()
        Dim cmd2 As New SqlCommand
        With cmd2
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(Me.txtBayar.Text))
            .Parameters.AddWithValue("@Keterangan", "Pembelian No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
                "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Public Sub INS_JURNAL_DETAIL_Hutang()
        Dim cmd2 As New SqlCommand
        With cmd2
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value)
            .Parameters.AddWithValue("@Idx", 3)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Hutang)
            .Parameters.AddWithValue("@NamaAkun", "Hutang Dagang")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(Me.txtSisa.Text))
            .Parameters.AddWithValue("@Keterangan", "Pembelian No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
                "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Public Sub INS_JURNAL_DETAIL_Discount()
        Dim cmd2 As New SqlCommand
        With cmd2
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value)
            .Parameters.AddWithValue("@Idx", 4)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Pendapatan_Disc)
            .Parameters.AddWithValue("@NamaAkun", "Pendapatan Discount Pembelian")
            .Parameters.AddWithValue("@Debet", 0)
            ' Purchase discounts are credited as income: the line discounts in txtTotalDisc and
            ' the final discount in txtDiscAkhir.
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(Me.txtTotalDisc.Text) + Convert.ToDecimal(Me.txtDiscAkhir.Text))
            .Parameters.AddWithValue("@Keterangan", "Pembelian No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
                "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    Public Sub INS_JURNAL_DETAIL_PPN()
        Dim cmd2 As New SqlCommand
        With cmd2
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value)
            .Parameters.AddWithValue("@Idx", 5)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.HutangPPN)
            .Parameters.AddWithValue("@NamaAkun", "Hutang PPN")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(Me.txtPPN.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Pembelian No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
                "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Enter looks up the typed item code through CEK_Barang. F5 opens Find_Barang inside the MDI
    ''' parent with Status "Purchase".
    ''' </summary>
    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBarang.KeyDown
        If e.KeyCode = Keys.Enter Then CEK_Barang()
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Purchase"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Works like the code box, except that Enter looks the item up through CEK_Barang2.
    ''' </summary>
    Private Sub txtNamaBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtNamaBarang.KeyDown
        If e.KeyCode = Keys.Enter Then CEK_Barang2()
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Purchase"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Lets only digits, a point and Backspace (character code 8) through, and replaces any other
    ''' character so nothing is typed. More than one point can still be entered. The three discount
    ''' boxes use the same filter.
    ''' </summary>
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtQty.KeyDown
        ' Enter presets the first discount to 0 and moves focus to it.
        If e.KeyCode = Keys.Enter Then
            txtDisc.Text = 0
            txtDisc.Select()
        End If
    End Sub

    Private Sub txtDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtDisc.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub txtDisc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtDisc.KeyDown
        ' Enter runs HITUNG on the first discount, then presets the second discount to 0 and moves
        ' focus to it.
        If e.KeyCode = Keys.Enter Then
            HITUNG()
            txtDisc2.Text = 0
            txtDisc2.Select()
        End If
    End Sub

    Private Sub txtDisc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtDisc2.KeyDown
        ' Enter runs HITUNG2, then presets the third discount to 0 and moves focus to it.
        If e.KeyCode = Keys.Enter Then
            HITUNG2()
            txtDisc3.Text = 0
            txtDisc3.Select()
        End If
    End Sub

    Private Sub txtDisc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtDisc2.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub txtDisc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtDisc3.KeyDown
        ' The last Enter commits the line. It runs HITUNG3, INSERT_DETAIL_TEMP, INS_DGX, SUM_DB,
        ' HITUNG_PPN and CLEAR_TEXT in that order, so CLEAR_TEXT empties the boxes only after the
        ' line is stored and the totals are summed.
        If e.KeyCode = Keys.Enter Then
            HITUNG3()
            INSERT_DETAIL_TEMP()
            INS_DGX()
            SUM_DB()
            HITUNG_PPN()
            CLEAR_TEXT()

            ' Payment becomes available once at least one line has been committed.
            BayarToolStripMenuItem.Enabled = True
            btnHPP.Visible = False
        End If
    End Sub

    Private Sub txtDisc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtDisc3.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub Purchase_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
        Handles Me.FormClosed
        ' Resets the flag that Purchase_Load sets to 1, so Purchase_Form_Status tracks whether
        ' this form is open.
        Purchase_Form_Status = 0
    End Sub

    Private Sub Purchase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clamps the form to the space below the ribbon and above the status strip, less 30. With
        ' a parent 900 high, a ribbon of 150 and a strip of 25, any height over 695 becomes 695,
        ' and the width becomes the parent width minus 200.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - _
            MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(MDI_Parent.Width - 200, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - _
            MDI_Parent.StatusStrip.Height - 30)
        End If

        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Chooses a back colour for style indexes 0 to 9. Any other value keeps the designer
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


        ' Chooses a background image by theme name. "Green Doted" tiles its image and the others
        ' stretch theirs. An unmatched name keeps the current image.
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


        ' SELECT_Lokasi must run before the binding below, because it fills the MDT_Lokasi table
        ' that becomes the DataSource.
        SELECT_Lokasi()
        With Me.cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            ' Kode is both shown and used as the value, so the saved location is selected by
            ' matching its text.
            .Text = My.Settings.Location
        End With

        With Me.cboPPN
            .Items.Clear()
            .Items.Add("Non PPN")
            .Items.Add("PPN Included")
            .Items.Add("PPN Excluded")
            ' In "Edit" mode the PPN choice is left as it was set elsewhere. Otherwise each new
            ' purchase starts as Non PPN.
            If Jenis_Purchase <> "Edit" Then .Text = "Non PPN"
        End With

        ' With PPN switched off in settings the combo is locked, so a new purchase stays Non PPN.
        If My.Settings.PPN = False Then
            cboPPN.Enabled = False
        Else
            cboPPN.Enabled = True
        End If


        SELECT_Akun()
        FIRST_LOAD()
        lblUserID.Text = User_ID
        lblUserName.Text = Username
        Purchase_Form_Status = 1
        ' Without multi-location the combo stays on the saved location.
        If Not My.Settings.MultiLocation Then cboLocation.Enabled = False
        If My.Settings.PopulateCombo = True Then
            ' DoEvents lets the form finish painting before Populate_Combo runs.
            Application.DoEvents()
            Call Populate_Combo()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' CEK_Detail sets Status_Trx. A value of "OK" closes the form at once.
        CEK_Detail()
        If Status_Trx = "OK" Then
            Me.Close()
        Else
            ' Any other status asks whether to cancel the unsaved purchase shown in txtNoFak.
            Msg = MsgBox("Transaksi Pembelian Nomor " & txtNoFak.Text & " Belum Disimpan, Apakah Akan Dibatalkan..?", MsgBoxStyle.OkCancel)
            ' On OK, the temporary detail lines, the purchase header and the journal header are
            ' removed before closing. Cancel leaves the form open with its data.
            If Msg = vbOK Then
                DEL_BeliDetailTemp()
                DELETE_BeliHead()
                DELETE_HEAD_JURNAL()
                Me.Close()
            End If

        End If
        ' Refreshes Purchase_List on every path, including a cancelled close.
        Purchase_List.btnRefresh.PerformClick()
    End Sub

    Private Sub BayarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles BayarToolStripMenuItem.Click
        ' The payment menu only moves focus to the amount-paid box.
        txtBayar.Focus()
    End Sub

End Class
