' This form takes the cash tendered for a sale whose totals come from the Sales form, works out
' the change or the balance still owed, then saves the sale through Sales and can print a receipt.
' Payment_Load copies the totals and prefills the amount. Pressing Enter in txtBayar stores the
' amount in Bayar and calls HITUNG, which enables saving and printing only when the payment covers
' GrandTotal or the user accepts a shortfall. btnPrint_Click reads company details with
' GET_System, loads a receipt layout chosen by Size_Nota, fills it through GET_Parameter and
' GET_NonBKP, and prints. It then saves as btnSimpan_Click does, and both show Payment_CashBack
' with the Kembali and Status_Bayar that HITUNG set.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Timers
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Public Class Payment
    ''' <summary>
    ''' GrandTotal is copied from Sales' grand total when the form loads. Bayar is the tendered
    ''' amount and is set only when Enter is pressed in txtBayar, so HITUNG must not run before
    ''' that.
    ''' </summary>
    Dim GrandTotal, Bayar As Double
    ''' <summary>
    ''' Pay is refreshed from txtBayar in GET_Parameter and passed to the report's Pay parameter.
    ''' </summary>
    Public Pay As Double
    ''' <summary>
    ''' Promo is filled by GET_System from the Promo column of the System table and printed through
    ''' the Promo report parameter.
    ''' </summary>
    Public Promo, Jenis_Sales As String
    ''' <summary>
    ''' Status_Bayar is "KEMBALI" after a full payment and "KEKURANGAN" after an accepted shortfall.
    ''' It feeds the KEMBALI report parameter and becomes the caption of Payment_CashBack.
    ''' </summary>
    Dim Status_Bayar As String
    ''' <summary>
    ''' Kembali is Bayar minus GrandTotal, so it is negative after an accepted shortfall. For
    ''' example, paying 100,000 on 85,000 gives 15,000.
    ''' </summary>
    Public Kembali As Double
    ''' <summary>
    ''' Sisa holds the positive shortfall and is set only in HITUNG's accepted-shortfall branch.
    ''' </summary>
    Dim Sisa As Double
    ''' <summary>
    ''' HITUNG compares the stored Bayar with GrandTotal rather than rereading the text box, then
    ''' sets the change or balance, Status_Bayar, the Sales payment fields and the state of the Save
    ''' and Print buttons.
    ''' </summary>
    Public Sub HITUNG()
        ' Rewrites the input with digit grouping, for example 150000 becomes 150,000.
        ' txtBayar_KeyDown returns early on empty text, so CDec never gets an empty string from
        ' that path.
        txtBayar.Text = Format(CDec(txtBayar.Text), "###,##0")
        ' Equal amounts count as paid in full. 85,000 paid on 85,000 gives zero change and status
        ' KEMBALI.
        If Bayar >= GrandTotal Then
            ' A full payment is recorded in Sales as the grand total with nothing remaining,
            ' whatever the excess tendered.
            Sales.txtBayar.Text = txtGrandTotal.Text
            Sales.txtSisa.Text = 0
            Kembali = Bayar - GrandTotal
            txtKembali.Text = Format(CDec(Bayar - GrandTotal), "###,##0")

            btnSimpan.Enabled = True
            btnPrint.Enabled = True
            btnSimpan.Focus()

            Status_Bayar = "KEMBALI"
        Else
            ' Saving and printing stay disabled unless the shortfall is accepted below.
            btnSimpan.Enabled = False
            btnPrint.Enabled = False
            ' A customer code of "000" or an empty code allows no partial payment. The user is
            ' only told the shortfall and sent back to the amount field.
            If Sales.txtKode_C.Text = "000" Or Sales.txtKode_C.Text = "" Then
                ' The shortfall is computed from the two text boxes. For example, 85,000 minus
                ' 50,000 shows 35,000.
                MsgBox("Pembayaran Kurang  " & Format(CDbl(txtGrandTotal.Text) - CDbl(txtBayar.Text), "###,##0") & "")
                txtKembali.Text = ""
                txtBayar.Select()
            Else
                ' For any other customer the user may continue with a balance owed.
                Msg = MsgBox("Pembayaran Kurang  " & Format(CDbl(txtGrandTotal.Text) - CDbl(txtBayar.Text), "###,##0") & ", Apakah Akan Dilanjutkan?", MsgBoxStyle.YesNo)
                If Msg = MsgBoxResult.Yes Then
                    ' With 50,000 paid on 85,000, Kembali becomes -35,000 while Sisa and the
                    ' displayed amount are 35,000.
                    Kembali = Bayar - GrandTotal
                    Sisa = GrandTotal - Bayar
                    txtKembali.Text = Format(CDec(GrandTotal - Bayar), "###,##0")
                    ' The label now reads Sisa. Payment_Load sets it back to "Kembali" only for a
                    ' new sale.
                    lblKembali.Text = "Sisa"
                    Status_Bayar = "KEKURANGAN"

                    ' Colours the cash-back dialog's amount red for a shortfall.
                    Payment_CashBack.lblKembali.ForeColor = System.Drawing.Color.Red
                    ' Sales receives the partial payment and the formatted balance, which its save
                    ' then uses.
                    Sales.txtBayar.Text = txtBayar.Text ' Bayar
                    Sales.txtSisa.Text = txtKembali.Text ' Kembali
                    btnSimpan.Enabled = True
                    btnPrint.Enabled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Repeats HITUNG's accepted-shortfall branch, except that Sisa is not set. It relies on Bayar
    ''' and GrandTotal already holding current values.
    ''' </summary>
    Public Sub Kurang_Bayar()
        Msg = MsgBox("Pembayaran Kurang  " & Format(CDbl(txtGrandTotal.Text) - CDbl(txtBayar.Text), "###,##0") & ", Apakah Akan Dilanjutkan?", MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            Kembali = Bayar - GrandTotal
            txtKembali.Text = Format(CDec(GrandTotal - Bayar), "###,##0")
            lblKembali.Text = "Sisa"
            Status_Bayar = "KEKURANGAN"

            Payment_CashBack.lblKembali.ForeColor = System.Drawing.Color.Red
            Sales.txtBayar.Text = txtBayar.Text ' Bayar
            Sales.txtSisa.Text = txtKembali.Text ' Kembali
            btnSimpan.Enabled = True
            btnPrint.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' GET_System loads company details into shared variables that GET_Parameter reads, so it must
    ''' run before GET_Parameter. With several rows the last one wins, and with none the variables
    ''' keep their earlier values.
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(NPWP),(Alamat),(Tlp),(Promo) FROM System"
        End With
        ' The command runs outside the Try, so an error opening the connection or running the
        ' query reaches the caller.
        Reader = cmdSystem.ExecuteReader
        Try
            While Reader.Read()
                Naper = Reader.Item("NamaPerusahaan")
                NPWP = Reader.Item("NPWP")
                Alamat = Reader.Item("Alamat")
                Telpon = Reader.Item("Tlp")
                Promo = Reader.Item("Promo")
            End While
        Catch ex As Exception
            ' A read error leaves placeholders for the printed header. Promo keeps whatever value
            ' it had.
            Naper = "-"
            NPWP = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' GET_Parameter needs cryRpt already loaded and GET_System already run. Each block looks a
    ''' parameter up by name, adds one discrete value to its current values and applies them. Every
    ''' name looked up outside the final Try must exist in the loaded layout.
    ''' </summary>
    Public Sub GET_Parameter()
        Cust = Sales.txtNama_C.Text.ToString
        ' The grouped text, such as 150,000, is converted to Double using the current culture.
        Pay = txtBayar.Text
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Promo")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Promo
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Cust")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Cust
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat_Cust")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Sales.txtAlamatCustomer.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Dokter")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Sales.txtNamaDokter.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat_Dokter")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Sales.txtAlamatDokter.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Pay")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Pay
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("KEMBALI")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Status_Bayar
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Reprint")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' A new sale prints a blank Reprint field, and any other sale type prints "Reprint".
        If Sales.Jenis_Sales = "New" Then
            crParameterDiscreteValue.Value = ""
        Else
            crParameterDiscreteValue.Value = "Reprint"
        End If
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' These parameters are set only when the Ukuran_Nota setting is Medium or Medium Small.
        ' Note that btnPrint_Click picks the layout from Size_Nota instead.
        If My.Settings.Ukuran_Nota = "Medium" Or My.Settings.Ukuran_Nota = "Medium Small" Then
            crParameterFieldLocation = crParameterFieldDefinitions("NPWP")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = NPWP
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            crParameterFieldLocation = crParameterFieldDefinitions("Alamat_C")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = Alamat_C
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            crParameterFieldLocation = crParameterFieldDefinitions("Region")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = Regions
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


            crParameterFieldLocation = crParameterFieldDefinitions("JT")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            ' The JT parameter receives today's date without a time part.
            crParameterDiscreteValue.Value = Date.Today.Date
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            ' The goods and services subtotals are passed only when the Usaha_Jasa setting is on.
            If My.Settings.Usaha_Jasa = True Then
                crParameterFieldLocation = crParameterFieldDefinitions("Barang")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = Sales.txtTotalBrg.Text
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions("Jasa")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = Sales.txtTotalJasa.Text
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            End If

        End If

        ' PPN_Val is passed as a multiplier: a setting of 0.1 would be sent as 1.1. Errors are
        ' swallowed, so a layout without this parameter still prints.
        Try
            crParameterFieldLocation = crParameterFieldDefinitions("PPN_Val")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = 1 + My.Settings.PPN_Val
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' GET_NonBKP is used only by the tax-inclusive Small layout, right after it loads, and does
    ''' nothing when the PPN setting is off.
    ''' </summary>
    Public Sub GET_NonBKP()
        If My.Settings.PPN Then

            crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
            crParameterFieldLocation = crParameterFieldDefinitions("NonBKP")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = Sales.NonBKP

            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        End If
    End Sub
    ''' <summary>
    ''' On load the form applies the visual style and theme, copies totals from Sales and prepares
    ''' the amount field before any payment is calculated.
    ''' </summary>
    Private Sub Payment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Each Style value from 0 to 9 selects a background colour. Any other value leaves the
        ' designer colour.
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

        ' The theme picks a background image. An unknown theme name leaves the current image
        ' unchanged.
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

        txtTotal.Text = Sales.txtTotal.Text
        txtDiscount.Text = Sales.txtTotalDisc.Text
        txtGrandTotal.Text = Sales.txtGrandTotal.Text
        ' GrandTotal is converted from Sales' formatted text, so that text must be numeric in the
        ' current culture.
        GrandTotal = Sales.txtGrandTotal.Text

        ' A new sale is prefilled with the exact total, so pressing Enter alone pays it in full
        ' with zero change. Any other sale shows the payment already recorded in Sales.
        If Sales.Jenis_Sales = "New" Then
            txtBayar.Text = GrandTotal
            txtKembali.Text = 0
            lblKembali.Text = "Kembali"
        Else
            txtBayar.Text = Sales.txtBayar.Text
        End If
        txtBayar.Select()
        ' Both actions stay disabled until HITUNG accepts a payment.
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
    End Sub

    Private Sub btnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter stores the amount and calculates, and Escape cancels. Empty text is ignored so no
    ''' conversion is attempted.
    ''' </summary>
    Private Sub txtBayar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBayar.KeyDown
        If txtBayar.Text = "" Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            Bayar = txtBayar.Text
            HITUNG()
            ' Focus is set after HITUNG, overriding the focus it chose. Auto_Print sends Enter on
            ' to the Print button.
            If Auto_Print = True Then
                btnPrint.Focus()
            Else
                btnSimpan.Focus()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            btnBatal.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Saving without printing: optionally open the drawer, let Sales save as a cash sale, then
    ''' show the change dialog.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' The drawer opens only when a printer is configured and the Drawer setting is on.
        If My.Settings.Printer_Name <> "No Printer" And My.Settings.Drawer = True Then
            OpenCashdrawer()
        End If
        Sales.Pembayaran = "Cash"
        ' The menu item is enabled first because PerformClick raises Click only for an enabled
        ' item.
        Sales.SimpanToolStripMenuItem.Enabled = True
        Sales.SimpanToolStripMenuItem.PerformClick()
        ' Resets the sale type before the dialog is shown. btnPrint_Click resets it only after the
        ' dialog closes.
        Sales.Jenis_Sales = "New"
        Payment_CashBack.lblKembali.Text = Format(CDec(Kembali), "###,##0")
        ' The form closes before the modal cash-back dialog opens, using the Kembali and
        ' Status_Bayar set by HITUNG.
        Me.Close()
        Payment_CashBack.Text = Status_Bayar
        Payment_CashBack.ShowDialog()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        GET_System()
        ' Only Small, Medium and Medium Small print. Any other value skips printing but still
        ' saves below.
        ReportType = Size_Nota
        Try
            Select Case ReportType
                Case "Small"
                    cryRpt.Close()
                    If My.Settings.PPN = False Then
                        ' The file name includes the Width setting; a Width of 58 would load
                        ' rptNota_Small58.rpt.
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Small" + My.Settings.Width + ".rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Small_PPN" + My.Settings.Width + ".rpt")
                        GET_NonBKP()
                    End If
                    ' Limits the receipt to the current invoice number. Single quotes are doubled,
                    ' so O'K becomes 'O''K'.
                    cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Replace(Sales.txtNoFak.Text, "'", "''") & "'"
                    GET_Parameter()

                    CR.ReportSource = cryRpt
                    If My.Settings.Printer_Name <> "No Printer" Then cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name
                    DBLogon()
                    ' Prints one copy, uncollated, straight to the printer.
                    cryRpt.PrintToPrinter(1, False, 1, 0)

                    ' With Double_Print on, a second copy is built from scratch, with the same
                    ' load and parameter order, once the user confirms.
                    If My.Settings.Double_Print = True Then
                        Msg = MsgBox("Print Again?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)

                        If Msg = MsgBoxResult.Yes Then
                            cryRpt.Close()
                            If My.Settings.PPN = False Then
                                cryRpt.Load(Application.StartupPath & "\Report\rptNota_Small" + My.Settings.Width + ".rpt")
                            Else
                                cryRpt.Load(Application.StartupPath & "\Report\rptNota_Small_PPN" + My.Settings.Width + ".rpt")
                                GET_NonBKP()

                            End If
                            cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Replace(Sales.txtNoFak.Text, "'", "''") & "'"
                            GET_Parameter()

                            CR.ReportSource = cryRpt
                            If My.Settings.Printer_Name <> "No Printer" Then cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name
                            DBLogon()
                            cryRpt.PrintToPrinter(1, False, 1, 0)
                        End If
                    End If

                Case "Medium"
                    cryRpt.Close()
                    cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium.rpt")
                    cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Replace(Sales.txtNoFak.Text, "'", "''") & "'"
                    GET_Parameter()

                    CR.ReportSource = cryRpt
                    If My.Settings.Printer_Name <> "No Printer" Then cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name
                    DBLogon()
                    cryRpt.PrintToPrinter(1, False, 1, 0)

                Case "Medium Small"
                    cryRpt.Close()
                    cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium_Small.rpt")
                    cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Replace(Sales.txtNoFak.Text, "'", "''") & "'"
                    GET_Parameter()

                    CR.ReportSource = cryRpt
                    If My.Settings.Printer_Name <> "No Printer" Then cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name
                    DBLogon()
                    cryRpt.PrintToPrinter(1, False, 1, 0)

            End Select

        Catch ex As Exception
            ' A printing error is reported, but the sale is still saved below.
            MsgBox("Error On Printing" & ex.Message, MsgBoxStyle.Critical)
        End Try

        ' The sale is saved whether or not printing succeeded, in the same way as btnSimpan_Click
        ' but without opening the drawer.
        Sales.Pembayaran = "Cash"
        Sales.SimpanToolStripMenuItem.Enabled = True
        Sales.SimpanToolStripMenuItem.PerformClick()
        Payment_CashBack.lblKembali.Text = Format(CDec(Kembali), "###,##0")
        Me.Close()
        Payment_CashBack.Text = Status_Bayar

        Payment_CashBack.ShowDialog()
        ' Runs only after Payment_CashBack closes, because ShowDialog blocks until then.
        Sales.Jenis_Sales = "New"
    End Sub

    ''' <summary>
    ''' Lets only digits, a period and Backspace (code 8) through. Any other key is replaced with
    ''' Chr(0), which discards it, so grouping commas come only from HITUNG's formatting.
    ''' </summary>
    Private Sub txtBayar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBayar.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If

    End Sub

End Class
