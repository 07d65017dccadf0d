' Form that previews sales-order reports in the Crystal Reports viewer CR, filtered by an
' order-date range and a delivery status chosen in cboPengiriman. On load it styles itself from
' saved settings, fills the status combo, reads the company name, address and phone into shared
' variables through GET_System, and moves the start date to the first day of the month. Each of
' the three report buttons runs the same sequence: close the shared cryRpt document, load a .rpt
' file from the Report folder under the startup path, push values with GET_PARAMETER, set a record
' selection formula, bind the viewer and call DBLogon. GET_PARAMETER relies on GET_System having
' filled Naper, Alamat and Telpon first.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Public Class R_Sales_Order
    Dim strSQLSumStock As String

    ''' <summary>
    ''' Reads the company header from the System table. Each row read overwrites Naper, Alamat and
    ''' Telpon, so with several rows the last one wins. With no rows the variables keep whatever
    ''' they held before. The fourth selected column is not read.
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Reader = cmdSystem.ExecuteReader
        Try
            Do While (Reader.Read)
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            Loop
        Catch ex As Exception
            ' A failure while reading rows replaces all three header values with a dash, so the
            ' report parameters still get printable text.
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Fills five parameters of whatever report cryRpt holds at the moment, so it must run after
    ''' cryRpt.Load. Each name has to exist in the loaded .rpt for the lookup to succeed. Every
    ''' block repeats one pattern: fetch the field by name, add a new discrete value to its current
    ''' values, then apply them.
    ''' </summary>
    Public Sub GET_PARAMETER()
        'NAPER
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Alamat
        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Telpon
        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Dari
        crParameterFieldLocation = crParameterFieldDefinitions("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Only the date part is passed, so Dari and Sampai carry midnight values whatever time the
        ' pickers hold.
        crParameterDiscreteValue.Value = dtDari.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Sampai
        crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtSampai.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    Private Sub Stock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Width is the parent's width minus 20. Height is the parent's height minus the ribbon,
        ' the status strip and another 40.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style indexes 0 to 9 each pick a fixed background colour. Any other index leaves the
        ' designer's BackColor.
        If My.Settings.Style = 0 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        End If
        If My.Settings.Style = 1 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        End If
        If My.Settings.Style = 2 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        End If
        If My.Settings.Style = 3 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = System.Drawing.Color.White
        End If
        ' Known theme names set a background image. Green Doted is tiled and the others are
        ' stretched. None removes the image, and an unrecognised name leaves the current image in
        ' place.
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
        With cboPengiriman
            .Items.Add("Terkirim")
            .Items.Add("Belum Terkirim")
            .Items.Add("Tampilkan Semua")
            ' The handlers compare cboPengiriman.Text against these exact strings, so renaming an
            ' item here changes which filter is applied.
            .Text = "Belum Terkirim"
        End With
        ' The header values must be loaded here, before any report button calls GET_PARAMETER.
        GET_System()
        ' Only the start date is reset; dtSampai keeps its designer value.
        dtDari.Value = GetFirstDayOfMonth(Date.Today.Date)
    End Sub
    ''' <summary>
    ''' Shows the order header-and-detail layout.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Application.DoEvents()
        ' Closing releases the previously loaded report before the same document object is reused
        ' for another file.
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptOrder_Head_Detail.rpt")
        ' Parameters are set after Load, because each Load replaces the parameter definitions.
        GET_PARAMETER()
        ' Example: with Belum Terkirim chosen, only rows whose Terkirim field is False and whose
        ' TglOrder lies from dtDari to dtSampai are selected. Crystal's IN ... TO range includes
        ' both ends.
        If cboPengiriman.Text = "Belum Terkirim" Then
            ' The dates are turned into text with the current culture's date format and placed
            ' between # delimiters inside the formula.
            cryRpt.RecordSelectionFormula = "{Jual_Head_Detail_Order.Terkirim}=False AND {Jual_Head_Detail_Order.TglOrder} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        ElseIf cboPengiriman.Text = "Terkirim" Then
            cryRpt.RecordSelectionFormula = "{Jual_Head_Detail_Order.Terkirim}=True AND {Jual_Head_Detail_Order.TglOrder} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        Else
            cryRpt.RecordSelectionFormula = "{Jual_Head_Detail_Order.TglOrder} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        End If
        ' The viewer is bound to the configured document, then DBLogon is called.
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub
    ''' <summary>
    ''' Prints the report the viewer currently shows, so a report button has to have loaded one
    ''' first.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs)
        CR.PrintReport()
    End Sub
    ''' <summary>
    ''' Same sequence as btnRefresh_Click, but it loads the per-product order layout.
    ''' </summary>
    Private Sub btnProduk_Click(sender As Object, e As EventArgs) Handles btnProduk.Click
        Application.DoEvents()
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptOrder_Head_Produk.rpt")
        GET_PARAMETER()
        If cboPengiriman.Text = "Belum Terkirim" Then
            cryRpt.RecordSelectionFormula = "{Jual_Head_Detail_Order.Terkirim}=False AND {Jual_Head_Detail_Order.TglOrder} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        ElseIf cboPengiriman.Text = "Terkirim" Then
            cryRpt.RecordSelectionFormula = "{Jual_Head_Detail_Order.Terkirim}=True AND {Jual_Head_Detail_Order.TglOrder} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        Else
            cryRpt.RecordSelectionFormula = "{Jual_Head_Detail_Order.TglOrder} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        End If
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub
    ''' <summary>
    ''' Same sequence again, with the product summaries layout. The selection formula still filters
    ''' on the Jual_Head_Detail_Order fields, so this .rpt must expose them.
    ''' </summary>
    Private Sub btnProdukSum_Click(sender As Object, e As EventArgs) Handles btnProdukSum.Click
        Application.DoEvents()
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptOrder_Head_Produk_Sumaries.rpt")
        GET_PARAMETER()
        If cboPengiriman.Text = "Belum Terkirim" Then
            cryRpt.RecordSelectionFormula = "{Jual_Head_Detail_Order.Terkirim}=False AND {Jual_Head_Detail_Order.TglOrder} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        ElseIf cboPengiriman.Text = "Terkirim" Then
            cryRpt.RecordSelectionFormula = "{Jual_Head_Detail_Order.Terkirim}=True AND {Jual_Head_Detail_Order.TglOrder} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        Else
            cryRpt.RecordSelectionFormula = "{Jual_Head_Detail_Order.TglOrder} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        End If
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub
End Class
