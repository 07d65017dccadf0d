' Records a stock split: one item leaves a location with a negative quantity and another enters it
' with a positive quantity, both rows under one generated transaction number in PecahStock. The
' user picks a location, looks up the source item and quantity, then the target item, and the
' target quantity is derived so that its cost (HPP) total matches the source total. If the totals
' differ, the user can choose to update the target's HPP, either directly or through LR_By_HPP
' when that item still has stock. Saving writes the source row, then the target row, and deletes
' the source row again if the second insert fails. The methods share the global SQL_Conn and
' Reader, and each one opens the connection before its query.
Imports System.Data.SqlClient
Public Class Pecah_Stock
    Public Jenis_Penggunaan_BB As String
    Dim Status_Trx As String
    Dim Total, TotalDisc, Subtotal, SubDiscount, Bayar, Sisa As Double
    Public strIDx As String
    Dim DGX_DEL As String
    ''' <summary>
    ''' StatusLokasi is set by CEK_Lokasi and Status_Stock by CEK_Stock; callers read them right
    ''' after those calls rather than using a return value.
    ''' </summary>
    Dim Lunas, StatusLokasi, Status_Stock As Boolean

    ''' <summary>
    ''' Resets the form for a new transaction. Saving stays disabled until the quantity step in
    ''' txtQty2_KeyDown or the mnuSimpan menu enables it again.
    ''' </summary>
    Sub FIRST_LOAD()
        GET_NUM()
        mnuSimpan.Enabled = False
        btnSimpan.Enabled = False
        mnuSimpan.Enabled = False
        btnSimpan.Text = "Simpan"
        btnClose.Enabled = True
        dtTanggal.Value = Today

        cboLocation.Select()
    End Sub

    ''' <summary>
    ''' Builds the next transaction number as "S" + Terminal_ID + yyMMdd + a counter padded to three
    ''' digits, based on today's highest existing number with the same prefix.
    ''' </summary>
    Sub GET_NUM()
        Dim DocSize, intval As Integer
        Dim TempNol As String
        Dim maxval As Object

        Dim strSQL As String = "SELECT MAX([NoTrx]) AS MaxID FROM PecahStock" _
                & " WHERE NoTrx LIKE @Prefix"
        Dim cmdNum As New SqlCommand(strSQL, SQL_Conn.Open)
        cmdNum.Parameters.AddWithValue("@Prefix", "S" & My.Settings.Terminal_ID & "" & Format(Today, "yyMMdd") & "%")
        ' MAX over no matching rows returns DBNull, so the first transaction of the day gets
        ' counter 1.
        maxval = cmdNum.ExecuteScalar()

        If maxval Is DBNull.Value Then
            intval = 1
            TempNol = CStr(1)
        Else
            ' Drops the first nine characters of the highest number and parses the rest as the
            ' counter. For example, a highest number ending in "007" gives 7 + 1 = 8.
            intval = CInt(maxval.Remove(0, 9)) + 1
            TempNol = intval.ToString()
        End If

        DocSize = TempNol.Length

        ' Pads by prepending zeros: 8 becomes "00" & "8" = "008", and 12 becomes "0" & "12" =
        ' "012". A counter of 123 gets no padding.
        If DocSize = 1 Then
            TempNol = "00"
        ElseIf DocSize = 2 Then
            TempNol = "0"
        ElseIf DocSize = 3 Then
            TempNol = ""
        End If

        txtNoTrx.Text = "S" & My.Settings.Terminal_ID.ToString & "" & Format(Today, "yyMMdd") & "" & TempNol & intval.ToString
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Looks up the source item by code, fills its name, unit and HPP, and starts with quantity 1,
    ''' so the source subtotal equals one unit's HPP.
    ''' </summary>
    Sub CEK_Barang()
        Dim cekBrg As New SqlCommand
        With cekBrg
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
        End With
        Try
            Reader = cekBrg.ExecuteReader
            If Reader.Read = True Then
                txtNamaBrg.Text = Reader.Item("Nama")
                txtSatuan.Text = Reader.Item("Satuan")
                ' HPP is shown with thousands grouping, for example 12000 as "12,000". Later
                ' arithmetic parses this text back with CDbl.
                txtHPP1.Text = Format(CDec(Reader.Item("HPP")), "###,##0")

                txtQty.Text = CStr(1)
                ' Subtotal = HPP × quantity, for example 12,000 × 1 = 12000. This is the cost
                ' total the target side has to match.
                txtSubHPP1.Text = CDbl(txtHPP1.Text) * CDbl(txtQty.Text)
                txtQty.Focus()
            Else
                ' If no item has this code, the fields keep their old values and the code stays
                ' selected so it can be retyped.
                Msg = MsgBox("Barang dengan kode " & txtKodeBrg.Text & " Tidak ditemukan. Masukkan kembali kode Barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtKodeBrg.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the target item and proposes a quantity whose cost comes closest to the source
    ''' subtotal.
    ''' </summary>
    Sub CEK_Barang2()
        Dim cekBrg As New SqlCommand
        With cekBrg
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBrg2.Text)
        End With
        Try
            Reader = cekBrg.ExecuteReader
            If Reader.Read = True Then
                txtNamaBrg2.Text = Reader.Item("Nama")
                txtSatuan2.Text = Reader.Item("Satuan")
                txtHPP2.Text = Format(CDec(Reader.Item("HPP")), "###,##0")

                Try
                    ' Target quantity = round(source subtotal ÷ target HPP). For example, 12000 ÷
                    ' 1000 = 12. Any conversion failure falls back to 0.
                    txtQty2.Text = Math.Round(CDbl(txtSubHPP1.Text) / CDbl(txtHPP2.Text))
                Catch ex As Exception
                    txtQty2.Text = CStr(0)
                End Try
                ' A Double 0 ÷ 0 yields NaN rather than throwing, so that case is caught here and
                ' set to 0.
                If txtQty2.Text = "NaN" Then
                    txtQty2.Text = CStr(0)
                End If

                Try
                    ' With the example above, the target subtotal is 12 × 1000 = 12000, which
                    ' equals the source subtotal.
                    txtSubHPP2.Text = CDbl(txtQty2.Text) * CDbl(txtHPP2.Text)
                Catch ex As Exception
                    txtSubHPP2.Text = CStr(0)
                End Try

                txtQty2.Focus()
            Else
                Msg = MsgBox("Barang dengan kode " & txtKodeBrg2.Text & " Tidak ditemukan. Masukkan kembali kode Barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtKodeBrg2.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the item codes, names, quantities and units on both sides, but keeps the HPP and
    ''' subtotal fields. CLEAR_ALL_TEXT clears those too.
    ''' </summary>
    Sub CLEAR_TEXT()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""

        txtKodeBrg2.Text = ""
        txtNamaBrg2.Text = ""
        txtQty2.Text = ""
        txtSatuan2.Text = ""

        txtKodeBrg.Focus()
    End Sub

    ''' <summary>
    ''' Writes the source row. The quantity is negated, so 5 entered becomes -5 and marks stock
    ''' leaving the location.
    ''' </summary>
    Sub INSERT()
        Dim cmdInsertBB As New SqlCommand
        With cmdInsertBB
            .Connection = SQL_Conn.Open
            ' The column order of VALUES is assumed to be NoTrx, Tanggal, KodeBrg, Jumlah, Lokasi,
            ' because no column list is given.
            .CommandText = "INSERT INTO PecahStock VALUES (@NoTrx,@Tanggal,@KodeBrg,@Jumlah,@Lokasi)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBrg.Text)
            .Parameters.AddWithValue("@Jumlah", (-(Convert.ToDecimal(txtQty.Text))))
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            Try
                ' Errors from this insert are shown here and rethrown, so btnSimpan_Click
                ' does not go on to INSERT2.
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                Throw
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Writes the target row under the same NoTrx, date and location as INSERT, with a positive
    ''' quantity.
    ''' </summary>
    Sub INSERT2()
        Dim cmdInsertBB2 As New SqlCommand
        With cmdInsertBB2
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO PecahStock VALUES (@NoTrx,@Tanggal,@KodeBrg,@Jumlah,@Lokasi)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBrg2.Text)
            .Parameters.AddWithValue("@Jumlah", (Convert.ToDecimal(txtQty2.Text)))
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                ' The message is shown here and the error is rethrown, so btnSimpan_Click rolls
                ' back the source row. The user then sees a second message from the outer handler.
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                Throw
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    Sub CLEAR_ALL_TEXT()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""

        txtKodeBrg2.Text = ""
        txtNamaBrg2.Text = ""
        txtQty2.Text = ""
        txtSatuan2.Text = ""

        txtHPP1.Text = ""
        txtSubHPP1.Text = ""
        txtHPP2.Text = ""
        txtSubHPP2.Text = ""

    End Sub

    ''' <summary>
    ''' Loads every Lokasi row into dsLokasi table "MDT_Lokasi". The load handler needs this before
    ''' it binds cboLocation.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlCommand
            cmdLokasi.Connection = SQL_Conn.Open
            cmdLokasi.CommandType = CommandType.Text
            cmdLokasi.CommandText = "Select * From Lokasi"
            daLokasi = New SqlDataAdapter(cmdLokasi)
            ' Clearing first stops repeated calls from appending duplicate location rows.
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")
        Catch ex As Exception
            MsgBox("Program Error" + ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets StatusLokasi to whether the typed location code exists. Any query error also counts as
    ''' not found.
    ''' </summary>
    Sub CEK_Lokasi()
        Dim cekLokasi As New SqlCommand
        With cekLokasi
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", cboLocation.Text)
            Try
                Reader = cekLokasi.ExecuteReader
                If Reader.Read = True Then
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
    ''' Sets the target item's HPP to the source subtotal divided by the target quantity. For
    ''' example, 12000 ÷ 10 gives 1200. Errors are only shown, and the caller goes on to enable
    ''' saving.
    ''' </summary>
    Sub UPDATE_HPP()
        Dim cmd As New SqlCommand
        Try
            With cmd
                .Connection = SQL_Conn.Open
                .Parameters.AddWithValue("@HPP", CDec(CDbl(txtSubHPP1.Text) / CDbl(txtQty2.Text)))
                .Parameters.AddWithValue("@Kode", txtKodeBrg2.Text)
                .CommandText = "UPDATE Barang SET HPP=@HPP WHERE Kode=@Kode"
            End With
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Status_Stock to True when the target item's stock, summed over all locations, is
    ''' non-null and non-zero.
    ''' </summary>
    Sub CEK_Stock()
        cmdStock = New SqlCommand
        With cmdStock
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@KodeBrg", txtKodeBrg2.Text)
            ' SUM without GROUP BY always returns exactly one row, which is NULL when the item has
            ' no Lokasi_Stock rows. The loop therefore sets Status_Stock once.
            .CommandText = "SELECT Sum(Stock) FROM Lokasi_Stock WHERE Kode=@KodeBrg"
        End With
        Reader = cmdStock.ExecuteReader
        While Reader.Read
            If Not IsDBNull(Reader.GetValue(0)) AndAlso Reader.GetValue(0) <> 0 Then
                Status_Stock = True
            Else
                Status_Stock = False
            End If
        End While
        Reader.Close()
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Enter looks up the typed source code. F5 opens the item search with Status "Pecah Stock".
    ''' </summary>
    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Barang()
        End If

        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Pecah Stock"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub txtNamaBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaBrg.KeyDown
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .MdiParent = MDI_Parent
                .Status = "Pecah Stock"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Keys are handled only while the two codes differ. Otherwise any key shows the "codes must
    ''' differ" message and nothing else happens.
    ''' </summary>
    Private Sub txtKodeBarang2_KeyDown(ByVal sender As Object, com As KeyEventArgs) Handles txtKodeBrg2.KeyDown
        If txtKodeBrg.Text <> txtKodeBrg2.Text Then
            If com.KeyCode = Keys.Enter Then
                CEK_Barang2()
            End If

            If com.KeyCode = Keys.F5 Then
                With Find_Barang
                    .MdiParent = MDI_Parent
                    ' The target side sets Status "Pecah Stock2" instead of "Pecah Stock".
                    .Status = "Pecah Stock2"
                    .Show()
                    .Focus()
                End With
            End If
        Else
            MsgBox("Kode Barang Yang Dipecah Tidak Boleh Sama", MsgBoxStyle.Critical)
            Exit Sub
        End If

    End Sub

    Private Sub txtNamaBarang2_KeyDown(ByVal sender As Object, com As KeyEventArgs) Handles txtNamaBrg2.KeyDown
        If txtKodeBrg.Text <> txtKodeBrg2.Text Then
            If com.KeyCode = Keys.F5 Then
                With Find_Barang
                    .MdiParent = MDI_Parent
                    .Status = "Pecah Stock2"
                    .Show()
                    .Focus()
                End With
            End If
        Else
            MsgBox("Kode Barang Yang Dipecah Tidak Boleh Sama", MsgBoxStyle.Critical)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Lets through only digits, "." and Backspace (code 8). Any other key is overwritten, so it is
    ''' not entered as typed.
    ''' </summary>
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Runs when the target quantity is confirmed with Enter. It recomputes the target subtotal and
    ''' compares it with the source subtotal before saving is allowed.
    ''' </summary>
    Private Sub txtQty2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty2.KeyDown
        If e.KeyCode = Keys.Enter And txtQty2.Text <> "" Then
            ' The target subtotal is rounded to a whole number, but the source subtotal is not.
            ' The two values are compared as text on the next line.
            txtSubHPP2.Text = Math.Round(CDbl(txtQty2.Text) * CDbl(txtHPP2.Text))
            ' Example: source subtotal 12000, target quantity typed as 10 and target HPP 1000 give
            ' 10000, which differs from 12000. The prompt then offers a new HPP of 12000 ÷ 10 =
            ' 1200.
            If txtSubHPP1.Text <> txtSubHPP2.Text Then
                Msg = MsgBox("Harga Pokok Pembelian " & txtQty.Text & " " & txtSatuan.Text & " " & txtNamaBrg.Text & ", Tidak Sama Dengan Harga Pokok Pembelian " & txtQty2.Text & " " & txtSatuan2.Text & " " & txtNamaBrg2.Text & ". Update HPP " & txtNamaBrg2.Text & " Menjadi " & CDbl(txtSubHPP1.Text) / CDbl(txtQty2.Text) & "?", MsgBoxStyle.YesNo)
                If Msg = MsgBoxResult.Yes Then
                    ' When the target item still has stock, the HPP change is handed to LR_By_HPP
                    ' with the proposed value, and btnSimpan stays disabled on this path. With no
                    ' stock, the HPP is updated directly.
                    CEK_Stock()
                    If Status_Stock = True Then
                        With LR_By_HPP
                            .Status_LR_HPP = "Pecah Stock"
                            .txtKodeBarang.Text = txtKodeBrg2.Text
                            .Show()
                            .CEK_Barang()
                            .CEK_Stock()
                            .txtHPP_Baru.Text = CDbl(txtSubHPP1.Text) / CDbl(txtQty2.Text)
                        End With
                    Else
                        UPDATE_HPP()
                        btnSimpan.Enabled = True
                        btnSimpan.Focus()
                    End If

                Else
                    ' Declining the new HPP resets the quantity to round(12000 ÷ 1000) = 12, which
                    ' keeps the existing HPP and matches the source total.
                    txtQty2.Text = Math.Round(CDbl(txtSubHPP1.Text) / CDbl(txtHPP2.Text))
                    btnSimpan.Enabled = True
                    btnSimpan.Focus()
                End If
            Else
                btnSimpan.Enabled = True
                btnSimpan.Focus()
            End If
        End If
    End Sub

    Private Sub txtQty2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty2.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Enter recomputes the source subtotal from the quantity that was typed (0 if either value
    ''' fails to parse), then moves focus to the target code.
    ''' </summary>
    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                txtSubHPP1.Text = CDbl(txtQty.Text) * CDbl(txtHPP1.Text)
            Catch ex As Exception
                txtSubHPP1.Text = CStr(0)
            End Try
            txtKodeBrg2.Select()
        End If
    End Sub

    ''' <summary>
    ''' Sizes and styles the form, loads and binds the locations, and then starts a new transaction.
    ''' </summary>
    Private Sub Penggunaan_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the form height to the MDI parent's height minus the ribbon, the status strip and a
        ' 30-pixel margin.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each Style index from 0 to 9 picks a fixed background color. Other values leave the
        ' designer color in place.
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
        ' The Theme setting picks a background image. "Green Doted" is tiled and the other images
        ' are stretched. An unrecognized name leaves the background unchanged.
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

        SELECT_Lokasi()

        ' Binds to the locations loaded just above and preselects the configured location by its
        ' code.
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With

        FIRST_LOAD()
        ' With MultiLocation off, the user cannot change the configured location.
        If My.Settings.MultiLocation = False Then
            cboLocation.Enabled = False
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' After confirmation, clears everything and calls FIRST_LOAD, which generates a fresh
    ''' transaction number.
    ''' </summary>
    Private Sub BatalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalToolStripMenuItem.Click
        Msg = MsgBox("Yakin Akan Membatalkan PenPStockan Nomor " & txtNoTrx.Text & "..??", MsgBoxStyle.YesNo, "Konfirmasi")
        If Msg = MsgBoxResult.Yes Then

            CLEAR_ALL_TEXT()
            FIRST_LOAD()
        End If
    End Sub

    ''' <summary>
    ''' INSERT has to run before INSERT2. An INSERT failure propagates straight to the outer
    ''' handler, so no target row is written.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Try
            INSERT()
            Try
                INSERT2()
            Catch
                ' Removes the source row already written, so the transaction is not left with only
                ' one side, and then rethrows to the outer message box.
                DELETE_INSERT()
                Throw
            End Try
            ' After a successful save, FIRST_LOAD regenerates the number, so the next split gets a
            ' higher counter.
            CLEAR_ALL_TEXT()
            FIRST_LOAD()
            MsgBox("Save Success", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only the source row, matched by transaction number and source item code.
    ''' </summary>
    Private Sub DELETE_INSERT()
        Dim cmdDelete As New SqlCommand
        With cmdDelete
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM PecahStock WHERE NoTrx=@NoTrx AND KodeBrg=@KodeBrg"
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBrg.Text)
            .ExecuteNonQuery()
        End With
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Like the Batal menu but without confirmation. It also sets Jenis_Penggunaan_BB to "New".
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CLEAR_ALL_TEXT()
        Jenis_Penggunaan_BB = "New"
        FIRST_LOAD()
    End Sub

    ''' <summary>
    ''' Opens LR_By_HPP with Status_LR_HPP "Purchase" for the source item code and calls its
    ''' CEK_Stock.
    ''' </summary>
    Private Sub btnHPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With LR_By_HPP
            .MdiParent = MDI_Parent
        End With

        With LR_By_HPP
            .Status_LR_HPP = "Purchase"
            .txtKodeBarang.Text = txtKodeBrg.Text
            .Show()
            .CEK_Stock()
            .CEK_Stock()
        End With
    End Sub

    Private Sub txtBayar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Uses the same digits, dot and Backspace filter as the quantity boxes.
    ''' </summary>
    Private Sub txtJW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Picking from cboAkun enables saving and moves focus to btnSimpan.
    ''' </summary>
    Private Sub cboAkun_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub

    Private Sub cboAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The menu item does not save. It only enables and focuses btnSimpan, which skips the HPP
    ''' comparison in txtQty2_KeyDown.
    ''' </summary>
    Private Sub Simpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimpan.Click
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Barang
            .MdiParent = MDI_Parent
            .Status = "Pecah Stock"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter accepts the location only if CEK_Lokasi finds it, and then moves on to the source item
    ''' code.
    ''' </summary>
    Private Sub cboLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Lokasi()
            If StatusLokasi = True Then
                txtKodeBrg.Select()
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the item search for the target side, the same as F5 in txtKodeBrg2.
    ''' </summary>
    Private Sub btnCari2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari2.Click
        With Find_Barang
            .MdiParent = MDI_Parent
            .Status = "Pecah Stock2"
            .Show()
            .Focus()
        End With
    End Sub
End Class
