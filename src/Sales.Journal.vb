' Posts the journal lines of a sale to the Jurnal_Detail table and handles keyboard entry in the
' sales form's item, quantity, price and discount boxes. Each insert method opens SQL_Conn and
' writes one row keyed by txtJurnal_ID, with a fixed Idx slot and an account from MDI_Parent or
' Payment_Card. It takes the amount from a form text box, builds a Keterangan from txtNoFak, then
' closes the connection. DELETE_DETAIL_JURNAL removes every row for the same No_Trx.
' My.Settings.Usaha_Jasa changes the Idx numbering: with it on, the Jasa line takes slot 5 and HPP
' and Persediaan move to 6 and 7. The key handlers send Enter to lookup or entry steps, F5 to
' Find_Barang and Up back to the item code box, and the KeyPress filters block keys other than
' digits and periods.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class Sales
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Jurnal"
    ''' <summary>
    ''' Removes every Jurnal_Detail row whose No_Trx equals txtJurnal_ID, whatever its Idx. It uses
    ''' the cmdJurnal_Detail field rather than a local command. Both the success and the error path
    ''' close SQL_Conn, and a failure is shown in a message box, not rethrown.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open()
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
    ''' <summary>
    ''' Writes the cash debit line at Idx 1 for the amount in txtBayar. Convert.ToDecimal runs while
    ''' the parameters are built, before the Try. Empty or non-numeric text therefore throws out of
    ''' the method instead of reaching the message box, and the same holds for every insert below.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Kas()
        Dim cmdInsert_Jurnal_Detail As New SqlClient.SqlCommand
        With cmdInsert_Jurnal_Detail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            ' lblDate.Text is sent as a string, so its format must be one that the Tanggal
            ' column's type accepts on the server.
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Kas)
            .Parameters.AddWithValue("@NamaAkun", "Kas")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            ' For txtNoFak "F001" the description is "Penjualan No.F001", and the trailing & ""
            ' adds nothing. Every insert in this region builds the same text.
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            ' A failed insert is shown and swallowed, and the close below runs either way, so the
            ' caller carries on with its next step.
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Works like the cash line, including Idx 1 and the txtBayar debit. The account code and name
    ''' come from the Payment_Card form's txtNokun and cboBank, so that form's boxes must hold the
    ''' chosen bank when this runs.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Bank()
        Dim cmdInsert_Jurnal_Detail As New SqlClient.SqlCommand
        With cmdInsert_Jurnal_Detail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", Payment_Card.txtNokun.Text)
            .Parameters.AddWithValue("@NamaAkun", Payment_Card.cboBank.Text)
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Debits the receivable account at Idx 2 with the amount in txtSisa.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Piutang()
        Dim cmdInsert_Jurnal_Detail As New SqlClient.SqlCommand
        With cmdInsert_Jurnal_Detail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Piutang)
            .Parameters.AddWithValue("@NamaAkun", "Piutang Dagang")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtSisa.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Writes the discount expense debit at Idx 3 from txtTotalDisc. A zero total still inserts a
    ''' row with Debet 0.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Discount()
        Dim cmdInsert_Jurnal_Detail As New SqlClient.SqlCommand
        With cmdInsert_Jurnal_Detail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 3)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Biaya_Disc)
            .Parameters.AddWithValue("@NamaAkun", "Biaya Discount Penjualan")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtTotalDisc.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Writes the sales revenue credit at Idx 4. When My.Settings.Usaha_Jasa is True, only
    ''' txtTotalBrg is credited here and services go to the separate Jasa line. Otherwise the whole
    ''' txtTotal is credited here.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Penjualan()
        Dim cmdInsert_Jurnal_Detail As New SqlClient.SqlCommand
        With cmdInsert_Jurnal_Detail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 4)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Pendapatan_Penjualan)
            .Parameters.AddWithValue("@NamaAkun", "Pendapatan Penjualan")
            .Parameters.AddWithValue("@Debet", 0)
            If My.Settings.Usaha_Jasa = True Then
                .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtTotalBrg.Text))
            Else
                .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtTotal.Text))
            End If

            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Writes the service revenue credit at Idx 5 from txtTotalJasa, the same slot HPP uses when
    ''' Usaha_Jasa is off. This method has no Catch: the Finally still closes SQL_Conn, but a
    ''' database error reaches the caller instead of a message box.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Jasa()
        Dim cmdInsert_Jurnal_Detail As New SqlClient.SqlCommand
        With cmdInsert_Jurnal_Detail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 5)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Penjualan_Jasa)
            .Parameters.AddWithValue("@NamaAkun", "Pendapatan Jasa")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtTotalJasa.Text))
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Finally
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Writes the cost of goods debit for txtTotalHPP. Its Idx moves from 5 to 6 when Usaha_Jasa is
    ''' True, so it follows the Jasa line instead of taking the same slot.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_HPP()
        Dim cmdInsert_Jurnal_Detail As New SqlClient.SqlCommand
        With cmdInsert_Jurnal_Detail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            If My.Settings.Usaha_Jasa = True Then
                .Parameters.AddWithValue("@Idx", 6)
            Else
                .Parameters.AddWithValue("@Idx", 5)
            End If

            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.HPP)
            .Parameters.AddWithValue("@NamaAkun", "Harga Pokok Penjualan")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtTotalHPP.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Writes the inventory credit for the same txtTotalHPP as the HPP debit, so the pair nets to
    ''' zero. For example, txtTotalHPP 60000 gives Debet 60000 on the HPP row and Kredit 60000 here.
    ''' Idx is 7 with Usaha_Jasa and 6 without, always one after HPP.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Persediaan()
        Dim cmdInsert_Jurnal_Detail As New SqlClient.SqlCommand
        With cmdInsert_Jurnal_Detail
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            If My.Settings.Usaha_Jasa = True Then
                .Parameters.AddWithValue("@Idx", 7)
            Else
                .Parameters.AddWithValue("@Idx", 6)
            End If

            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Persediaan)
            .Parameters.AddWithValue("@NamaAkun", "Persediaan Barang")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtTotalHPP.Text))
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
#End Region
    
    ''' <summary>
    ''' Enter with a code looks the item up through CEK_BARANG. Enter on an empty box clicks the
    ''' Bayar menu item instead. F5 is checked separately and opens Find_Barang with Status set to
    ''' "Sales".
    ''' </summary>
    Private Sub txtKodeBarang_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKodeBarang.Text <> "" Then
                CEK_BARANG()
            Else : BayarToolStripMenuItem.PerformClick()
            End If

        End If
        If (e.KeyCode = Keys.F5) Then
            With Find_Barang
                .Status = "Sales"
                .Show()
                .Focus()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the item code handler for the name box, but looks the item up through CEK_BARANG2.
    ''' </summary>
    Private Sub txtNamaBarang_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNamaBarang.Text <> "" Then
                CEK_BARANG2()
            Else : BayarToolStripMenuItem.PerformClick()
            End If
        End If
        If (e.KeyCode = Keys.F5) Then
            With Find_Barang
                .Status = "Sales"
                .Show()
                .Focus()
            End With
        End If
    End Sub
    
    Private Sub txtQty_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        ' An empty quantity makes Enter do nothing, and Up returns focus to the item code box.
        If e.KeyCode = Keys.Enter And txtQty.Text <> "" Then
            Qty_Entered()
        ElseIf e.KeyCode = Keys.Up Then : txtKodeBarang.Select()
        End If
    End Sub
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        ' InStr returns 0 when the typed character is not a digit or a period. Any such key other
        ' than Backspace is replaced with a null character, so the box does not insert it.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> Keys.Back Then : e.KeyChar = ""
        End If
    End Sub
   
    Private Sub txtHarga_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty price ignores Enter rather than calling Harga_Entered.
            If txtHarga.Text = "" Then : Exit Sub
            End If
            Harga_Entered()
        ElseIf e.KeyCode = Keys.Up Then : txtKodeBarang.Select()
        End If
    End Sub
    Private Sub txtHarga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHarga.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> Keys.Back Then : e.KeyChar = ""
        End If
    End Sub
   
    Private Sub txtDisc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisc.KeyDown
        If e.KeyCode = Keys.Enter And txtDisc.Text <> "" Then
            ' If neither rdoPercent nor rdoRP is checked, Enter passes both branches and nothing
            ' is applied.
            If rdoPercent.Checked = True Then
                ' The text converts to Double implicitly. In percent mode the cap is MaxDisc
                ' itself. With MaxDisc 10, typing 15 shows the 10% message and puts 10 in the box
                ' without applying it, so the user must press Enter again.
                Dim ds As Double = txtDisc.Text
                Dim dsMax As Double = My.Settings.MaxDisc
                If ds > dsMax Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & dsMax & "%")
                    txtDisc.Text = dsMax
                Else : Disc_Entered()
                End If
            ElseIf rdoRP.Checked = True Then
                ' In rupiah mode the cap is MaxDisc percent of the unit price in txtHarga. With
                ' MaxDisc 10 and a price of 33333 the cap is 3333.3. The message shows "3,333",
                ' but the box receives 3333.3. A valid rupiah discount also resets txtDisc2 to 0
                ' and reapplies it through Disc_Entered_2, while the percent branch leaves
                ' txtDisc2 unchanged.
                Dim hrg As Double = txtHarga.Text
                Dim ds As Double = txtDisc.Text
                Dim dsMax As Double = (My.Settings.MaxDisc / 100) * hrg
                If ds > dsMax Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & Format(CDec(dsMax), "###,##0") & "")
                    txtDisc.Text = dsMax
                Else : Disc_Entered() : txtDisc2.Text = 0 : Disc_Entered_2()
                End If

            End If
        ElseIf e.KeyCode = Keys.Up Then : txtKodeBarang.Select()
        End If
    End Sub
    Private Sub txtDisc2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisc2.KeyDown
        ' The cap check here reads txtDisc2 with the first discount's mode. On success
        ' only Disc_Entered_2 runs.
        If e.KeyCode = Keys.Enter And txtDisc2.Text <> "" Then
            If rdoPercent.Checked = True Then
                Dim ds As Double = txtDisc2.Text
                Dim dsMax As Double = My.Settings.MaxDisc
                If ds > dsMax Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & dsMax & "%")
                    txtDisc2.Text = dsMax
                Else : Disc_Entered_2()
                End If
            ElseIf rdoRP.Checked = True Then
                ' The rupiah cap comes from txtHarga alone, not from the price after the first
                ' discount. Each discount can therefore reach the full cap on its own.
                Dim hrg As Double = txtHarga.Text
                Dim ds As Double = txtDisc2.Text
                Dim dsMax As Double = (My.Settings.MaxDisc / 100) * hrg
                If ds > dsMax Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & Format(CDec(dsMax), "###,##0") & "")
                    txtDisc2.Text = dsMax
                Else : Disc_Entered_2()
                End If
            End If
        ElseIf e.KeyCode = Keys.Up Then : txtKodeBarang.Select()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same digit-and-period filter as the quantity and price boxes.
    ''' </summary>
    Private Sub txtDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisc.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> Keys.Back Then : e.KeyChar = ""
        End If
    End Sub
    Private Sub txtDisc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisc2.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> Keys.Back Then : e.KeyChar = ""
        End If
    End Sub
   
    ''' <summary>
    ''' Sets Sales_Form_Status back to 0 once the form has closed, whatever closed it.
    ''' </summary>
    Private Sub Sales_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Sales_Form_Status = 0
    End Sub
End Class
