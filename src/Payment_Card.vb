' Collects a card payment for the sale open in the Sales form, checks the amount against its grand
' total, saves the sale and card details, and can print a receipt. Load copies the totals from
' Sales and pre-fills the card fields. Pressing Enter on the amount runs HITUNG, the only code
' that enables saving and printing. Both buttons trigger the Sales save, replace the CardDetail
' row for NoFaktur, close, and open Payment_CashBack titled with Status_Bayar. Printing loads
' company data with GET_System, loads a report layout, then fills its parameters with
' GET_Parameter and, for tax layouts, GET_NonBKP.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class Payment_Card
    ''' <summary>
    ''' GrandTotal is parsed from Sales in Load. Bayar is assigned only when Enter is pressed on a
    ''' numeric amount, so HITUNG compares against the last accepted entry, not whatever the text
    ''' box holds later.
    ''' </summary>
    Dim GrandTotal, Bayar As Double
    Public Jenis_Sales As String
    Public NoFaktur As String
    ''' <summary>
    ''' Load uses these to pre-fill the card controls. INSERT_Card saves the controls' text, not
    ''' these fields.
    ''' </summary>
    Public JenisKartu, Bank, NoKartu As String
    Public Nominal As Double
    Public Pay As Double
    Public Promo As String
    ''' <summary>
    ''' Set to "KEMBALI" for an exact payment or "KEKURANGAN" for an accepted shortfall. It is sent
    ''' to the report's KEMBALI parameter and becomes Payment_CashBack's title.
    ''' </summary>
    Private Status_Bayar As String
    ''' <summary>
    ''' Bayar minus GrandTotal: zero for an exact payment, negative for an accepted shortfall.
    ''' </summary>
    Public Kembali As Double
    ''' <summary>
    ''' The positive shortfall, GrandTotal minus Bayar, set only when a partial payment is accepted.
    ''' </summary>
    Private Sisa As Double

    ''' <summary>
    ''' Sorts the entered amount into exact, too high, short with no customer, or short with a
    ''' customer. Each branch sets the save and print buttons, and only the exact branch and an
    ''' accepted shortfall turn them on. Callers must have set Bayar from a numeric txtBayar first.
    ''' </summary>
    Public Sub HITUNG()
        ' Reformats the typed amount with thousands grouping and no decimals. INSERT_Card and
        ' GET_Parameter later parse this grouped text back into a number.
        txtBayar.Text = Format(CDec(txtBayar.Text), "###,##0")
        If Bayar = GrandTotal Then
            ' An exact payment tells Sales the whole grand total was paid and nothing remains.
            Sales.txtBayar.Text = txtGrandTotal.Text
            Sales.txtSisa.Text = 0
            Kembali = Bayar - GrandTotal
            txtKembali.Text = Format(CDec(Bayar - GrandTotal), "###,##0")
            btnSimpan.Enabled = True
            btnPrint.Enabled = True
            btnSimpan.Focus()
            Status_Bayar = "KEMBALI"
        ElseIf Bayar > GrandTotal Then
            ' Overpaying a card is refused. The box is reset to the grand total but Bayar keeps
            ' the rejected value, so the user must press Enter again before the buttons can come
            ' back on.
            MessageBox.Show("Tidak diizinkan. Pembayaran Melebihi Total.")
            txtBayar.Text = txtGrandTotal.Text
            btnSimpan.Enabled = False
            btnPrint.Enabled = False
        ElseIf Sales.txtKode_C.Text = "000" Or Sales.txtKode_C.Text = "" Then
            ' With customer code "000" or no code, a partial payment is not offered. The message
            ' shows the shortfall, for example 150000 total minus 100000 paid gives 50,000.
            MsgBox("Pembayaran Kurang  " & Format(CDbl(txtGrandTotal.Text) - CDbl(txtBayar.Text), "###,##0"), MsgBoxStyle.OkOnly)
            txtKembali.Text = ""
            btnSimpan.Enabled = False
            btnPrint.Enabled = False
            txtBayar.Select()
        Else
            ' A named customer may pay part and owe the rest. The buttons are switched off first
            ' so that answering No leaves nothing savable.
            btnSimpan.Enabled = False
            btnPrint.Enabled = False
            Msg = MsgBox("Pembayaran Kurang  " & Format(CDbl(txtGrandTotal.Text) - CDbl(txtBayar.Text), "###,##0") & ", Apakah Akan Dilanjutkan?", MsgBoxStyle.YesNo)
            ' On No the buttons stay off, so the dialog waits for a new amount.
            If Msg = vbYes Then
                ' Example: GrandTotal 150000 and Bayar 100000 give Kembali -50000 and Sisa 50000.
                ' The box shows "50,000" and the label changes to "Sisa".
                Kembali = Bayar - GrandTotal
                Sisa = GrandTotal - Bayar
                txtKembali.Text = Format(CDec(GrandTotal - Bayar), "###,##0")
                lblKembali.Text = "Sisa"
                Status_Bayar = "KEKURANGAN"
                Payment_CashBack.lblKembali.ForeColor = Color.Red
                ' Sales receives the paid amount and the remaining balance as formatted text.
                Sales.txtBayar.Text = txtBayar.Text
                Sales.txtSisa.Text = txtKembali.Text
                btnSimpan.Enabled = True
                btnPrint.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads company name, tax number, address, phone and promo text into shared fields that
    ''' GET_Parameter later sends to the report. It must run before GET_Parameter.
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(NPWP),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Reader = cmdSystem.ExecuteReader
        Try
            ' Every row overwrites the previous one, so with several rows in System the last one
            ' read wins.
            While Reader.Read
                Naper = Reader("NamaPerusahaan")
                NPWP = Reader("NPWP")
                Alamat = Reader("Alamat")
                Telpon = Reader("Tlp")
                Promo = Reader("Promo")
            End While
        Catch ex As Exception
            ' If reading fails, the company fields fall back to "-" so the receipt still has
            ' values. Promo keeps whatever it held before.
            Naper = "-"
            NPWP = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Pushes receipt header, customer, doctor, payment and status values into the parameters of
    ''' the loaded cryRpt. The report must already be loaded, and GET_System and HITUNG must already
    ''' have run, because their results are read here.
    ''' </summary>
    Public Sub GET_Parameter()
        Cust = Sales.txtNama_C.Text.ToString
        ' Reads the formatted amount, for example "100,000", which CDbl accepts with grouping
        ' under the current culture.
        Pay = CDbl(txtBayar.Text)
        '*** //Field Naper
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Alamat
        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Telpon
        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Promo
        crParameterFieldLocation = crParameterFieldDefinitions("Promo")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Promo
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Customer
        crParameterFieldLocation = crParameterFieldDefinitions("Cust")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Cust
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Alamat Customer
        crParameterFieldLocation = crParameterFieldDefinitions("Alamat_Cust")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Sales.txtAlamatCustomer.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Dokter
        crParameterFieldLocation = crParameterFieldDefinitions("Dokter")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Sales.txtNamaDokter.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Alamat Dokter
        crParameterFieldLocation = crParameterFieldDefinitions("Alamat_Dokter")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Sales.txtAlamatDokter.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Bayar
        crParameterFieldLocation = crParameterFieldDefinitions("Pay")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Pay
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Status Bayar
        crParameterFieldLocation = crParameterFieldDefinitions("KEMBALI")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Status_Bayar
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        '*** //Field Reprint
        crParameterFieldLocation = crParameterFieldDefinitions("Reprint")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' A sale still marked "New" prints with an empty Reprint field. Any other value of
        ' Sales.Jenis_Sales marks the receipt as a reprint.
        If Sales.Jenis_Sales = "New" Then
            crParameterDiscreteValue.Value = ""
        Else
            crParameterDiscreteValue.Value = "Reprint"
        End If
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' These extra parameters depend on the Ukuran_Nota setting, while btnPrint picks the
        ' layout from Size_Nota. The two must agree, or a layout receives parameters it lacks or
        ' misses ones it needs.
        If My.Settings.Ukuran_Nota = "Medium" Or My.Settings.Ukuran_Nota = "Medium Small" Then
            '*** //Field NPWP
            crParameterFieldLocation = crParameterFieldDefinitions("NPWP")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = NPWP
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            '*** //Field Alamat_C
            crParameterFieldLocation = crParameterFieldDefinitions("Alamat_C")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = Alamat_C
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            '*** //Field Regions
            crParameterFieldLocation = crParameterFieldDefinitions("Region")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = Regions
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            '*** //Field JT
            crParameterFieldLocation = crParameterFieldDefinitions("JT")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            ' JT is filled with today's date, with no time part.
            crParameterDiscreteValue.Value = Date.Today.Date
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            ' Goods and service subtotals are sent only when the service-business setting is on,
            ' matching the service layouts btnPrint loads in that case.
            If My.Settings.Usaha_Jasa = True Then
                '*** //Field Barang
                crParameterFieldLocation = crParameterFieldDefinitions("Barang")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = Sales.txtTotalBrg.Text
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                '*** //Field Jasa
                crParameterFieldLocation = crParameterFieldDefinitions("Jasa")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = Sales.txtTotalJasa.Text
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends Sales.NonBKP to the tax layouts. It fetches the parameter collection itself because
    ''' btnPrint calls it before GET_Parameter.
    ''' </summary>
    Public Sub GET_NonBKP()
        If My.Settings.PPN = True Then
            '*** //Field NonBKP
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
    ''' Removes any earlier card record for this invoice. INSERT_Card runs right after, so saving or
    ''' printing the same sale twice leaves one row.
    ''' </summary>
    Public Sub DELETE_CARD()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            ' NoFaktur is never assigned in this class and is used exactly as the caller set it.
            .Parameters.AddWithValue("@NoFaktur", NoFaktur)
            .CommandText = "DELETE FROM CardDetail WHERE NoFaktur=@NoFaktur"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Stores the card type, bank, card number and amount as shown in the form. Both buttons
    ''' replace empty bank and card number with "-" before calling this.
    ''' </summary>
    Public Sub INSERT_Card()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFaktur", NoFaktur)
            .Parameters.AddWithValue("@JenisKartu", cboJenisKartu.Text)
            .Parameters.AddWithValue("@Bank", cboBank.Text)
            .Parameters.AddWithValue("@NomorKartu", txtNoKartu.Text)
            ' The grouped amount text, for example "100,000", parses into a decimal because
            ' Convert.ToDecimal allows thousands separators.
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@User_ID", User_ID)
            ' Values are matched to CardDetail columns by position, so the table's column order
            ' must follow these seven values.
            .CommandText = "INSERT INTO CardDetail Values (@NoFaktur,@JenisKartu,@Bank,@NomorKartu,@Nominal,@Tanggal,@User_ID)"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Fills the bank list with accounts flagged CF=1 whose names do not contain "Kas", ordered by
    ''' account code.
    ''' </summary>
    Public Sub SELECT_Akun()
        Try
            cmdAkun = New SqlCommand
            cmdAkun.Connection = SQL_Conn.Open
            cmdAkun.CommandType = CommandType.Text
            cmdAkun.CommandText = "Select * From Akun_Daftar Where CF=1 AND NamaAkun Not Like '%Kas%' Order By KodeAkun"
            daAkun = New SqlDataAdapter(cmdAkun)
            ' Clearing the shared dataset first stops rows from a previous load being added twice.
            dsAkun.Clear()
            daAkun.Fill(dsAkun, "MDT_Akun")
            SQL_Conn.Close()
            dtAkun = dsAkun.Tables("MDT_Akun")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try

        With cboBank
            .DataSource = dsAkun.Tables("MDT_Akun")
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
            ' This runs after Load has set cboBank.Text, so selecting the first item replaces that
            ' pre-filled bank with the first account.
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Applies the visual style and theme, copies totals from Sales, pre-fills the card fields, and
    ''' loads the bank list. Saving and printing stay off until HITUNG accepts an amount.
    ''' </summary>
    Private Sub Payment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style index from 0 to 9 gets a fixed back colour. Any other index keeps the
        ' designer colour.
        If My.Settings.Style = 0 Then
            Me.BackColor = Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        End If
        If My.Settings.Style = 1 Then
            Me.BackColor = Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        End If
        If My.Settings.Style = 2 Then
            Me.BackColor = Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        End If
        If My.Settings.Style = 3 Then
            Me.BackColor = Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If
        ' A theme name not listed here leaves the designer background image in place.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
        txtTotal.Text = Sales.txtTotal.Text
        txtDiscount.Text = Sales.txtTotalDisc.Text
        txtGrandTotal.Text = Sales.txtGrandTotal.Text
        ' GrandTotal comes from Sales' formatted text, so that text must be numeric when the form
        ' opens.
        GrandTotal = CDbl(Sales.txtGrandTotal.Text)

        With cboJenisKartu
            .Items.Clear()
            .Items.Add("Debit")
            .Items.Add("Kredit")
            .Select()
        End With

        ' A new sale and a sale without a saved card payment both start as Debit for the full
        ' grand total. Only an existing card sale restores its saved type and nominal.
        If Status_Sales = "New" Then
            cboJenisKartu.Text = "Debit"
            cboBank.Text = Bank
            txtNoKartu.Text = NoKartu
            txtBayar.Text = GrandTotal
        ElseIf Sales.CardStatus = True Then
            cboJenisKartu.Text = JenisKartu
            cboBank.Text = Bank
            txtNoKartu.Text = NoKartu
            txtBayar.Text = Nominal
        Else
            cboJenisKartu.Text = "Debit"
            cboBank.Text = Bank
            txtNoKartu.Text = NoKartu
            txtBayar.Text = GrandTotal
        End If
        ' The change box starts at 0 and is only recalculated when Enter is pressed on the amount.
        txtKembali.Text = 0
        lblKembali.Text = "Kembali"

        btnSimpan.Enabled = False
        btnPrint.Enabled = False

        SELECT_Akun()
        cboJenisKartu.Focus()
    End Sub

    Private Sub btnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter accepts the amount and Escape cancels the form. Non-numeric text is ignored, so Bayar
    ''' keeps its earlier value.
    ''' </summary>
    Private Sub txtBayar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBayar.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not IsNumeric(txtBayar.Text) Then Exit Sub
            Bayar = CDbl(txtBayar.Text)
            HITUNG()
            ' Focus moves to print or save according to Auto_Print. If HITUNG left that button
            ' disabled, the focus call does nothing.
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
    ''' Saves without printing. It opens the cash drawer only when a printer is configured and the
    ''' drawer setting is on.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If My.Settings.Printer_Name <> "No Printer" And My.Settings.Drawer = True Then
            OpenCashdrawer()
        End If

        Sales.Pembayaran = "Card"
        Sales.SimpanToolStripMenuItem.Enabled = True
        ' Clicking Sales' save item from code runs its handler while Pembayaran is "Card". The
        ' item is enabled first so the click takes effect.
        Sales.SimpanToolStripMenuItem.PerformClick()
        If cboBank.Text = "" Then cboBank.Text = "-"
        If txtNoKartu.Text = "" Then txtNoKartu.Text = "-"
        ' Deleting before inserting keeps one CardDetail row per invoice.
        DELETE_CARD()
        INSERT_Card()
        ' Resetting Sales to "New" makes any later print of this sale omit the reprint mark.
        Sales.Jenis_Sales = "New"
        Payment_CashBack.lblKembali.Text = Format(CDec(Kembali), "###,##0")
        ' The form closes before the cash-back dialog opens, so that dialog is shown modally on
        ' its own.
        Me.Close()
        Payment_CashBack.Text = Status_Bayar
        Payment_CashBack.ShowDialog()
    End Sub

    ''' <summary>
    ''' Prints the receipt in the layout chosen by Size_Nota, then saves exactly as btnSimpan does.
    ''' The save runs even when printing fails or the size matches no case.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Company fields must be loaded before GET_Parameter copies them into the report.
        GET_System()
        ReportType = Size_Nota
        Sales.Pembayaran = "Card"
        Try
            Select Case ReportType
                Case "Small"
                    ' Closing releases the previously loaded report before another layout is
                    ' loaded into the shared cryRpt.
                    cryRpt.Close()
                    cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name
                    ' The width setting is appended to the Small layout file name. Tax layouts
                    ' also receive the NonBKP parameter.
                    If My.Settings.PPN = False Then
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Small" & My.Settings.Width & ".rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Small_PPN" & My.Settings.Width & ".rpt")
                        GET_NonBKP()
                    End If
                    ' Limits the report to the lines of the current invoice number shown in Sales.
                    cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Sales.txtNoFak.Text & "'"
                    GET_Parameter()
                    CR.ReportSource = cryRpt
                    If My.Settings.Printer_Name <> "No Printer" Then cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name
                    ' Database logon runs after the parameters are set and before printing, each
                    ' time a layout is loaded.
                    DBLogon()
                    cryRpt.PrintToPrinter(1, False, 1, 0)
                    ' A second copy reloads the layout and repeats every step rather than
                    ' reprinting the loaded report. This is offered only for Small receipts.
                    If My.Settings.Double_Print = True Then
                        Msg = MsgBox("Print Again?", MsgBoxStyle.YesNo)
                        If Msg = vbYes Then
                            cryRpt.Close()
                            If My.Settings.PPN = False Then
                                cryRpt.Load(Application.StartupPath & "\Report\rptNota_Small" & My.Settings.Width & ".rpt")
                            Else
                                cryRpt.Load(Application.StartupPath & "\Report\rptNota_Small_PPN" & My.Settings.Width & ".rpt")
                                GET_NonBKP()
                            End If
                            cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Sales.txtNoFak.Text & "'"
                            GET_Parameter()
                            CR.ReportSource = cryRpt
                            If My.Settings.Printer_Name <> "No Printer" Then cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name
                            DBLogon()
                            cryRpt.PrintToPrinter(1, False, 1, 0)
                        End If
                    End If
                ' Medium and Medium Small choose a service layout when the service-business
                ' setting is on, and never load the tax layout here.
                Case "Medium"
                    cryRpt.Close()
                    If My.Settings.Usaha_Jasa = True Then
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Jasa.rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium.rpt")
                    End If
                    cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Sales.txtNoFak.Text & "'"
                    GET_Parameter()
                    CR.ReportSource = cryRpt
                    If My.Settings.Printer_Name <> "No Printer" Then cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name
                    DBLogon()
                    cryRpt.PrintToPrinter(1, False, 1, 0)
                Case "Medium Small"
                    cryRpt.Close()
                    If My.Settings.Usaha_Jasa = True Then
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Jasa_Small.rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium_Small.rpt")
                    End If
                    cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Sales.txtNoFak.Text & "'"
                    GET_Parameter()
                    CR.ReportSource = cryRpt
                    If My.Settings.Printer_Name <> "No Printer" Then cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name
                    DBLogon()
                    cryRpt.PrintToPrinter(1, False, 1, 0)
            End Select
        Catch ex As Exception
            ' Any failure in loading, parameters, logon or printing lands here, and the save steps
            ' below still run.
            MsgBox("Error On Printing" & ex.Message, MsgBoxStyle.Critical)
        End Try

        Sales.SimpanToolStripMenuItem.Enabled = True
        Sales.SimpanToolStripMenuItem.PerformClick()
        If cboBank.Text = "" Then cboBank.Text = "-"
        If txtNoKartu.Text = "" Then txtNoKartu.Text = "-"
        DELETE_CARD()
        INSERT_Card()
        Payment_CashBack.lblKembali.Text = Format(CDec(Kembali), "###,##0")
        Me.Close()
        Payment_CashBack.Text = Status_Bayar
        Payment_CashBack.ShowDialog()
        ' Unlike btnSimpan, the sale is marked "New" only after the cash-back dialog closes.
        Sales.Jenis_Sales = "New"
    End Sub

    ''' <summary>
    ''' Digits, the dot and Backspace (code 8) pass. Any other character is replaced by Chr(0),
    ''' which the box ignores, so commas cannot be typed.
    ''' </summary>
    Private Sub txtBayar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBayar.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves from card type to bank.
    ''' </summary>
    Private Sub cboJenisKartu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboJenisKartu.KeyDown
        If e.KeyCode = Keys.Enter Then
            cboBank.Select()
            cboBank.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the amount only after a card number has been typed.
    ''' </summary>
    Private Sub txtNoKartu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoKartu.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNoKartu.Text <> "" Then txtBayar.Select()
        End If
    End Sub

    ''' <summary>
    ''' On Enter, the bank name is looked up in Akun_Daftar. A match fills txtNokun and moves to the
    ''' card number, while no match leaves focus on the bank.
    ''' </summary>
    Private Sub cboBank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBank.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim cmd As New SqlCommand
            With cmd
                .Connection = SQL_Conn.Open
                .Parameters.AddWithValue("@NamaAkun", cboBank.Text)
                .CommandText = "Select * From Akun_Daftar WHERE NamaAkun=@NamaAkun"
            End With
            Try
                Reader = cmd.ExecuteReader
                While Reader.Read
                    ' Column 3 is taken by position from SELECT *, so it depends on Akun_Daftar's
                    ' column order.
                    txtNokun.Text = Reader.GetValue(3)
                    txtNoKartu.Select()
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
            SQL_Conn.Close()
        End If
    End Sub
End Class
