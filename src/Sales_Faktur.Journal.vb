' Posts the journal detail rows for a sale, fills Crystal Reports parameters for the invoice
' printout, and handles keyboard entry for invoice lines. The three INS_JURNAL_DETAIL routines
' each insert one Jurnal_Detail row under txtJurnal_ID, and My.Settings.Usaha_Jasa sets their Idx
' order: in service mode the service row is 5, HPP is 6 and Persediaan is 7, otherwise HPP is 5
' and Persediaan is 6. GET_System stores company header values in form fields that GET_Parameter
' later copies into report parameters, so GET_System must run first and cryRpt must already hold a
' report. The key handlers filter typed characters, check discounts against My.Settings.MaxDisc
' and pass valid entries to the form's Qty, Harga and Disc routines.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar

Partial Public Class Sales_Faktur
    Inherits Office2007Form

    ''' <summary>
    ''' Inserts the credit row for service revenue, always at Idx 5, for the amount in txtTotalJasa.
    ''' Finally closes the connection, but with no Catch a failed conversion or insert reaches the
    ''' caller, unlike the HPP and Persediaan inserts.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Jasa()

        Dim CMD As New SqlCommand
        Try
        With CMD
            ' The value returned by SQL_Conn.Open becomes the command's connection, and the shared
            ' SQL_Conn.Close afterwards is what releases it.
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            ' The date is sent as the label's text, so the database converts it to the Tanggal
            ' column's type and the label's format must be one it can parse.
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Idx", 5)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Penjualan_Jasa)
            .Parameters.AddWithValue("@NamaAkun", "Pendapatan Jasa")
            .Parameters.AddWithValue("@Debet", 0)
            ' Convert.ToDecimal throws FormatException on an empty or non-numeric total, so
            ' txtTotalJasa must hold a number before this runs.
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtTotalJasa.Text))
            ' Keterangan ties the row to the invoice number, and the two HPP-side rows use the
            ' same text.
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")

            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" &
                           "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            .ExecuteNonQuery()
        End With
        Finally
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the debit row for cost of goods sold, valued at txtTotalHPP. It is the counterpart
    ''' of the Persediaan credit, which uses the same amount.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_HPP()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            ' Idx 5 is held for the service revenue row when Usaha_Jasa is on, so HPP moves to 6.
            ' With the setting off, no service row is written and HPP takes 5.
            If My.Settings.Usaha_Jasa = True Then
                .Parameters.AddWithValue("@Idx", 6)
            Else
                .Parameters.AddWithValue("@Idx", 5)
            End If
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.HPP)
            .Parameters.AddWithValue("@NamaAkun", "Harga Pokok Penjualan")
            ' The amount is converted before the Try below, so a bad txtTotalHPP throws here and
            ' is not caught by the message box handler.
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtTotalHPP.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" &
                           "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            ' Only the insert itself is caught. The error is shown in a message box, execution
            ' continues and the caller gets no sign of failure.
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Inserts the credit row that takes the sold goods out of inventory, for the same txtTotalHPP
    ''' amount as the HPP debit.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Persediaan()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            ' Always stays one slot after HPP: 7 when Usaha_Jasa is on, 6 when it is off.
            If My.Settings.Usaha_Jasa = True Then
                .Parameters.AddWithValue("@Idx", 7)
            Else
                .Parameters.AddWithValue("@Idx", 6)
            End If
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Persediaan)
            .Parameters.AddWithValue("@NamaAkun", "Persediaan Barang")
            .Parameters.AddWithValue("@Debet", 0)
            ' Debit HPP and credit Persediaan with one amount, so these two rows cancel each
            ' other. For example, a cost of 40,000 gives 40,000 in Debet and 40,000 in Kredit.
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtTotalHPP.Text))
            .Parameters.AddWithValue("@Keterangan", "Penjualan No." & txtNoFak.Text & "")

            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" &
                           "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Loads the company name, tax number, address, phone and promo text into form fields for the
    ''' printed invoice. If the System table has several rows, the loop leaves the last row's
    ''' values. If it has none, the fields keep whatever they held before.
    ''' </summary>
    Sub GET_System()
        'Nama Perusahaan. NPWP,Alamat,Telpon
        cmdSystem = New SqlCommand

        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(NPWP),(Alamat),(Tlp),(Promo) FROM System"
        End With
        ' ExecuteReader runs before the Try, so a failing query throws to the caller instead of
        ' taking the "-" fallback.
        Reader = cmdSystem.ExecuteReader
        Try
            Do While Reader.Read
                Naper = Reader.Item("NamaPerusahaan")
                NPWP = Reader.Item("NPWP")
                Alamat = Reader.Item("Alamat")
                Telpon = Reader.Item("Tlp")
                Promo = Reader.Item("Promo")
            Loop
        Catch ex As Exception
            ' On a read error the header fields get "-" so the report still has text. Promo is not
            ' reset and keeps its earlier value.
            Naper = "-"
            NPWP = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Sets each named parameter of cryRpt to a single value. The steps are the same for every
    ''' parameter: look up its definition by name, take CurrentValues, add one
    ''' ParameterDiscreteValue and apply it back. Every name used here must exist in the loaded
    ''' report.
    ''' </summary>
    Sub GET_Parameter()
        ' Customer name and payment are stored in form fields Cust and Pay first, and those fields
        ' are what the Cust and Pay parameters receive below.
        Cust = txtNama_C.Text.ToString

        Pay = txtBayar.Text

        ' cryRpt must already have its report loaded before this call, because the parameter
        ' definitions are read from its DataDefinition.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        'Nama_Perusahaan ---------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        ' The new value is added to the collection taken from CurrentValues, and
        ' ApplyCurrentValues then writes that collection back to the parameter.
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------

        'Alamat '-----------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------
        'Telpon '-----------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------
        'Promo '-----------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Promo")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Promo
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------
        'Cust '-------------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Cust")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Cust
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------
        'Pay '--------------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Pay")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Pay
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------
        'KEMBALI '----------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("KEMBALI")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        ' KEMBALI always gets the literal text "SISA", whatever the payment amount.
        crParameterDiscreteValue.Value = "SISA"
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------
        'NPWP '-------------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("NPWP")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = NPWP
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------
        'Alamat_C'----------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat_C")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        ' Alamat_C and Regions are not read from controls here. They are used as they stand in
        ' form fields, so they must be set before this routine runs.
        crParameterDiscreteValue.Value = Alamat_C
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------
        'Region'------------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Region")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Regions
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-------------------------------------------------------------------------------------------------------------------
        'Jatuh Tempo ------------------------------------------------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("JT")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        ' The due date is passed as the textbox's raw text, with no parsing or formatting.
        crParameterDiscreteValue.Value = txtJT.Text
        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '-----------------------------------------------------------------------------------------------

        'Reprint '---------------------------------------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Reprint")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New ParameterDiscreteValue()
        ' Reprint is empty for a new invoice and "Reprint" when Edited is set, so the printed copy
        ' can be marked as reprinted.
        If Edited = False Then
            crParameterDiscreteValue.Value = ""
        Else
            crParameterDiscreteValue.Value = "Reprint"
        End If

        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '---------------------------------------------------------------------------

        'QTY JASA DAN BARANG'---------------------------------------------------------------
        If My.Settings.Usaha_Jasa = True Then
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Barang")
            crParameterValues = crParameterFieldLocation.CurrentValues

            crParameterDiscreteValue = New ParameterDiscreteValue()
            crParameterDiscreteValue.Value = txtTotalBrg.Text
            crParameterValues.Add(crParameterDiscreteValue)

            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            crParameterFieldLocation = crParameterFieldDefinitions.Item("Jasa")
            crParameterValues = crParameterFieldLocation.CurrentValues

            crParameterDiscreteValue = New ParameterDiscreteValue()
            crParameterDiscreteValue.Value = txtTotalJasa.Text
            crParameterValues.Add(crParameterDiscreteValue)

            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        End If

        '---------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Enter looks up the typed item code through CEK_BARANG. F5 opens the shared Find_Barang form
    ''' as an MDI child and sets its Status to "Sales_Faktur".
    ''' </summary>
    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBarang.KeyDown

        If e.KeyCode = Keys.Enter Then
            CEK_BARANG()
        End If
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .Status = "Sales_Faktur"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Same keys as the code field, except that Enter runs CEK_BARANG2 for the name field.
    ''' </summary>
    Private Sub txtNamaBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaBarang.KeyDown

        If e.KeyCode = Keys.Enter Then
            CEK_BARANG2()
        End If
        If e.KeyCode = Keys.F5 Then

            With Find_Barang
                .Status = "Sales_Faktur"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub
    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        ' An empty quantity is ignored. Both operands of And are evaluated, but both are cheap
        ' tests here.
        If e.KeyCode = Keys.Enter And txtQty.Text <> "" Then
            Qty_Entered()
        End If
    End Sub
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        ' Keeps digits, the dot and Backspace (character code 8). Any other key is turned into
        ' Chr(0) so it never reaches the textbox. The same filter is used for Harga, Disc and
        ' Disc2.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    Private Sub txtHarga_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga.KeyDown
        If e.KeyCode = Keys.Enter Then

            If txtHarga.Text = "" Then Exit Sub

            Harga_Entered()

        End If
    End Sub
    Private Sub txtHarga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHarga.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    ''' <summary>
    ''' The discount cap depends on the mode. In percent mode the cap is MaxDisc itself. In rupiah
    ''' mode it is MaxDisc percent of the unit price: with MaxDisc 10 and Harga 50000 the cap is
    ''' 5000, so typing 6000 shows the message, sets the box to 5000 and applies nothing until Enter
    ''' is pressed again.
    ''' </summary>
    Private Sub txtDisc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisc.KeyDown
        If e.KeyCode = Keys.Enter And txtDisc.Text <> "" Then
            If rdoPercent.Checked = True Then
                ' Converting the text to Double throws InvalidCastException for input such as
                ' "1.2.", which the keypress filter still allows.
                Dim Disc As Double = txtDisc.Text
                Dim MDisc As Double = My.Settings.MaxDisc

                If Disc > MDisc Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & MDisc & "%")
                    txtDisc.Text = MDisc
                Else
                    Disc_Entered()
                End If
            ElseIf rdoRP.Checked = True Then
                Dim Harga As Double = txtHarga.Text
                Dim Disc As Double = txtDisc.Text
                ' The cap is measured against txtHarga, the undiscounted unit price, not a price
                ' already reduced by a discount.
                Dim MDisc As Double = (My.Settings.MaxDisc / 100) * Harga

                If Disc > MDisc Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & Format(CDec(MDisc), "###,##0") & "")
                    txtDisc.Text = MDisc
                Else
                    Disc_Entered()
                    ' In rupiah mode a valid first discount resets the second discount to 0 and
                    ' applies it again, so any earlier second discount is cleared. Percent mode
                    ' leaves txtDisc2 untouched.
                    txtDisc2.Text = 0
                    Disc_Entered_2()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Caps the second discount with the same rules as the first, but each is checked on its own.
    ''' In percent mode both can reach MaxDisc, for example 10 and 10 when MaxDisc is 10.
    ''' </summary>
    Private Sub txtDisc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisc2.KeyDown
        ' Both the check and the cap read txtDisc2.
        If e.KeyCode = Keys.Enter And txtDisc2.Text <> "" Then
            If rdoPercent.Checked = True Then
                Dim Disc As Double = txtDisc2.Text
                Dim MDisc As Double = My.Settings.MaxDisc

                If Disc > MDisc Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & MDisc & "%")
                    txtDisc2.Text = MDisc
                Else
                    Disc_Entered_2()
                End If
            ElseIf rdoRP.Checked = True Then
                Dim Harga As Double = txtHarga.Text
                Dim Disc As Double = txtDisc2.Text
                Dim MDisc As Double = (My.Settings.MaxDisc / 100) * Harga

                If Disc > MDisc Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & Format(CDec(MDisc), "###,##0") & "")
                    txtDisc2.Text = MDisc
                Else
                    Disc_Entered_2()
                End If
            End If

        End If
    End Sub
    Private Sub txtDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisc.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    Private Sub txtDisc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisc2.KeyPress

        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared Sales_Form_Status2 back to 0 when the form closes.
    ''' </summary>
    Private Sub Sales_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Sales_Form_Status2 = 0
    End Sub


End Class
