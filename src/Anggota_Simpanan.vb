Imports System.Data.SqlClient

''' <summary>
''' Enters a member's savings: simpanan pokok (SP), wajib (SW) and sukarela (SS), as one
''' Anggota_Simpanan row (NoTrx, TglTrx, Customer = the member number, SP, SW, SS, Jurnal_ID).
''' With Auto_Journal the cash received is debited to Kas and credited to the three savings
''' accounts in Jurnal_Head/Jurnal_Detail under Jurnal_ID, which Anggota_Simpanan_List deletes
''' together with the row.
''' </summary>
Public Class Anggota_Simpanan
    Public Status As String

    ''' <summary>
    ''' The number is "SA", the picked date as yyyyMMdd and a counter from 1001 for that date.
    ''' </summary>
    Sub GET_NUM()
        ' The prefix is ten characters long, "SA" followed by eight date digits, and the counter
        ' starts right after it.
        Dim Prefix As String = "SA" & Format(dtTanggal.Value, "yyyyMMdd")
        Dim NewID As Integer
        Dim cmdID As New SqlCommand("SELECT MAX([NoTrx]) AS MaxID FROM Anggota_Simpanan WHERE NoTrx LIKE @Pattern", SQL_Conn.Open)
        cmdID.Parameters.AddWithValue("@Pattern", Prefix & "%")
        Dim dr As Object = cmdID.ExecuteScalar
        ' With no transaction on that date yet, MAX gives NULL, so the day's numbering starts at
        ' 1001.
        If dr Is DBNull.Value Then
            NewID = 1001
        Else
            ' Example: when the highest number is the prefix followed by 1007, removing the ten
            ' prefix characters leaves 1007, which converts to the integer 1007, so the next
            ' number ends in 1008.
            NewID = CStr(dr).Remove(0, Prefix.Length)
            NewID = NewID + 1
        End If
        txtNoTrx.Text = Prefix & NewID.ToString
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Builds the Jurnal_ID from the date as yyMMdd and a counter. Every Jurnal_Head number with
    ''' that prefix is read, so the counter is shared with any other journal of the same day.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        Dim NewID As Integer
        Dim cmdID As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx LIKE @Pattern", SQL_Conn.Open)
        cmdID.Parameters.AddWithValue("@Pattern", Format(dtTanggal.Value, "yyMMdd") & "%")
        Dim dr As Object = cmdID.ExecuteScalar
        If dr Is DBNull.Value Then
            NewID = 1001
        Else
            ' The first six characters are the yyMMdd date and the rest is the counter. For
            ' example, a highest counter of 1012 gives 1013.
            NewID = CStr(dr).Remove(0, 6)
            NewID = NewID + 1
        End If
        txtJurnal_ID.Text = Format(dtTanggal.Value, "yyMMdd") & NewID.ToString
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Resets the entry to an empty member and zero amounts, then generates both numbers again from
    ''' the date in dtTanggal, which is why it also runs after each save.
    ''' </summary>
    Public Sub FIRST_LOAD()
        Status = "New"
        btnSimpan.Text = "Simpan"
        ' Saving stays off until CEK_Anggota finds the member.
        btnSimpan.Enabled = False
        txtNoAnggota.Text = ""
        txtNama.Text = ""
        txtSP.Text = "0"
        txtSW.Text = "0"
        txtSS.Text = "0"
        txtTotal.Text = "0"
        GET_NUM()
        GET_NUM_JURNAL()
        txtNoAnggota.Select()
    End Sub
    ''' <summary>
    ''' Looks up txtNoAnggota in Anggota and shows the member's name; saving is possible only
    ''' after a member is found.
    ''' </summary>
    Public Sub CEK_Anggota()
        ' Only the name is loaded here; INS_Simpanan stores the member number from txtNoAnggota.
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Anggota WHERE NoAnggota=@NoAnggota"
            .Parameters.AddWithValue("@NoAnggota", txtNoAnggota.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtNama.Text = Reader.Item("Nama").ToString
                btnSimpan.Enabled = True
                txtSP.Select()
                ' SelectAll lets the first digit typed replace the "0" placed by FIRST_LOAD.
                txtSP.SelectAll()
            Else
                txtNama.Text = ""
                ' Clearing the name and disabling save here stops a deposit from being saved under
                ' a number that is not in Anggota.
                btnSimpan.Enabled = False
                Msg = MsgBox("Anggota dengan nomor " & txtNoAnggota.Text & " Tidak ditemukan. Masukkan kembali nomor anggota atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtNoAnggota.SelectAll()
            End If
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads an amount box as Decimal. A blank box counts as 0, so HITUNG and the saves never
    ''' convert an empty string.
    ''' </summary>
    Function Nilai(ByVal txt As TextBox) As Decimal
        If txt.Text.Trim = "" Then Return 0
        Return CDec(txt.Text)
    End Function
    Sub HITUNG()
        ' The total is shown with group separators and no decimals. Example: SP 100000, SW 25000
        ' and SS 0 give 125,000 under a culture that groups with commas, and Nilai(txtTotal) reads
        ' this text back through CDec.
        txtTotal.Text = Format(Nilai(txtSP) + Nilai(txtSW) + Nilai(txtSS), "###,##0")
    End Sub
    ''' <summary>
    ''' Writes the savings row, dated without a time part, with the three amounts read from their
    ''' boxes and the journal number from GET_NUM_JURNAL.
    ''' </summary>
    Sub INS_Simpanan()
        cmdAnggota_Simpanan = New SqlCommand
        With cmdAnggota_Simpanan
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO Anggota_Simpanan (NoTrx,TglTrx,Customer,SP,SW,SS,Jurnal_ID) " & _
                           "VALUES (@NoTrx,@TglTrx,@Customer,@SP,@SW,@SS,@Jurnal_ID)"
            .Parameters.AddWithValue("@NoTrx", txtNoTrx.Text)
            .Parameters.AddWithValue("@TglTrx", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Customer", txtNoAnggota.Text)
            .Parameters.AddWithValue("@SP", Nilai(txtSP))
            .Parameters.AddWithValue("@SW", Nilai(txtSW))
            .Parameters.AddWithValue("@SS", Nilai(txtSS))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Writes the journal header with the transaction total as Nominal and "Auto" as its type. Its
    ''' number comes from txtJurnal_ID, the same value the detail lines use.
    ''' </summary>
    Sub INS_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx,Tanggal,Jenis_Trx,Nominal) VALUES (@No_Trx,@Tanggal,@Jenis_Trx,@Nominal)"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Nilai(txtTotal))
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Writes one journal line with the given position, account and amounts. Each line shares the
    ''' header's number and date and carries a description naming the member and the savings number.
    ''' </summary>
    Sub INS_JURNAL_DETAIL(ByVal Idx As Integer, ByVal KodeAkun As String, ByVal NamaAkun As String, ByVal Debet As Decimal, ByVal Kredit As Decimal)
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan) " & _
                           "VALUES (@No_Trx,@Tanggal,@Idx,@KodeAkun,@NamaAkun,@Debet,@Kredit,@Keterangan)"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", Idx)
            ' An account code of Nothing is stored as an empty string.
            .Parameters.AddWithValue("@KodeAkun", If(KodeAkun, ""))
            .Parameters.AddWithValue("@NamaAkun", NamaAkun)
            .Parameters.AddWithValue("@Debet", Debet)
            .Parameters.AddWithValue("@Kredit", Kredit)
            .Parameters.AddWithValue("@Keterangan", "Simpanan Anggota " & txtNoAnggota.Text & " No." & txtNoTrx.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    Private Sub Anggota_Simpanan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height to the room the MDI parent leaves between its ribbon and status strip,
        ' less 30 pixels.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - (MDI_Parent.StatusStrip.Height) - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - (MDI_Parent.StatusStrip.Height) - 30)
        End If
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
        ' The form is not visible yet at this point, so dtTanggal_ValueChanged skips its numbering
        ' and FIRST_LOAD generates the numbers once.
        dtTanggal.Value = Date.Today
        FIRST_LOAD()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' Recomputed here because Leave may not have fired for the last box edited before the
        ' click.
        HITUNG()
        ' A total of 0 or less is refused, so at least one amount must be positive.
        If txtNoAnggota.Text = "" Or Nilai(txtTotal) <= 0 Then
            MsgBox("Data Belum Lengkap", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The savings row is written before the journal, and the journal entries are made only
        ' when Auto_Journal is on.
        INS_Simpanan()
        If My.Settings.Auto_Journal = True Then
            INS_HEAD_JURNAL()
            INS_JURNAL_DETAIL(1, MDI_Parent.Kas, "Kas", Nilai(txtTotal), 0)
            ' Credit lines follow from 2 and are written only for parts above zero, so the
            ' positions stay consecutive. Example: SP 0, SW 50000 and SS 20000 give a Kas debit of
            ' 70000 at 1, a Simpanan Wajib credit of 50000 at 2 and a Simpanan Sukarela credit of
            ' 20000 at 3, so debits equal credits.
            Dim Idx As Integer = 2
            If Nilai(txtSP) > 0 Then
                INS_JURNAL_DETAIL(Idx, MDI_Parent.SimpananPokok, "Simpanan Pokok", 0, Nilai(txtSP))
                Idx = Idx + 1
            End If
            If Nilai(txtSW) > 0 Then
                INS_JURNAL_DETAIL(Idx, MDI_Parent.SimpananWajib, "Simpanan Wajib", 0, Nilai(txtSW))
                Idx = Idx + 1
            End If
            If Nilai(txtSS) > 0 Then
                INS_JURNAL_DETAIL(Idx, MDI_Parent.SimpananSukarela, "Simpanan Sukarela", 0, Nilai(txtSS))
            End If
        End If
        MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        ' Resetting after the save also generates the next savings and journal numbers for the
        ' current date.
        FIRST_LOAD()
        ' The open lists show the new deposit and the new totals.
        If Anggota_Simpanan_List IsNot Nothing AndAlso Anggota_Simpanan_List.Visible Then Anggota_Simpanan_List.btnRefresh.PerformClick()
        If Anggota_List IsNot Nothing AndAlso Anggota_List.Visible Then Anggota_List.btnPreview.PerformClick()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Anggota_List
            ' "From Simpanan" is what this form passes as the caller of the member list.
            .Status_Form = "From Simpanan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub txtNoAnggota_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoAnggota.KeyDown
        ' Enter looks the member up only when a number has been typed; F5 opens the member list
        ' instead.
        If e.KeyCode = Keys.Enter And txtNoAnggota.Text <> "" Then
            CEK_Anggota()
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    Private Sub dtTanggal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        ' Both numbers carry the picked date.
        If Me.Visible Then
            ' During Load this is skipped because the form is not visible yet. Afterwards, each
            ' new date gives new numbers at once.
            GET_NUM()
            GET_NUM_JURNAL()
        End If
    End Sub

    Private Sub Nominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSP.KeyPress, txtSW.KeyPress, txtSS.KeyPress
        ' Only digits, the dot and Backspace (character 8) are accepted; the character of any
        ' other key is cleared.
        If InStr("0123456789.", CStr(e.KeyChar)) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub Nominal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSP.Leave, txtSW.Leave, txtSS.Leave
        ' Leaving any of the three amount boxes updates the total.
        HITUNG()
    End Sub

    Private Sub txtSP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSP.KeyDown
        If e.KeyCode = Keys.Enter Then txtSW.Select()
    End Sub

    Private Sub txtSW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSW.KeyDown
        If e.KeyCode = Keys.Enter Then txtSS.Select()
    End Sub

    Private Sub txtSS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSS.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the last amount box updates the total and moves focus to save.
            HITUNG()
            btnSimpan.Focus()
        End If
    End Sub
End Class
