''' <summary>
''' A form that shows a Crystal Reports sales-header report for a date range, either for all sales
''' types or for one type chosen in cboType. On load it sizes and colours itself from saved
''' settings, fills the type list and reads the System table into the shared Naper, Alamat and
''' Telpon variables. Clicking refresh loads one of two report files, pushes those variables plus
''' the dates and type into the report parameters through GET_PARAMETER, sets a record selection
''' formula and hands the report to the viewer. GET_System must run before GET_PARAMETER, or the
''' three header parameters receive whatever the variables held before.
''' </summary>
Public Class R_Sales_Head

    ''' <summary>
    ''' Copies the first three selected columns of each row into Naper, Alamat and Telpon, so with
    ''' several rows the last row wins; the fourth selected column is never read. With no rows the
    ''' loop does not run and the variables keep their earlier values.
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        ' ExecuteReader sits outside the Try, so a failing query is not turned into the "-"
        ' fallback below.
        Reader = cmdSystem.ExecuteReader
        Try
            While (Reader.Read = True)
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While
        Catch ex As Exception
            ' Any exception while reading sets all three values to "-", so the report parameters
            ' still get text.
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Sets six parameters on the currently loaded cryRpt, each the same way: find the field by
    ''' name, take its current values, add one discrete value and apply them back. The loaded report
    ''' needs all six names, so call this only after cryRpt.Load.
    ''' </summary>
    Sub GET_PARAMETER()

        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        crParameterFieldLocation = crParameterFieldDefinitions.Item("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Date drops the time of day, so the parameter holds midnight of the chosen day.
        crParameterDiscreteValue.Value = dtDari.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtSampai.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' With all types wanted, Tipe gets the literal "Semua" instead of the combo text.
        If chkAllType.Checked = True Then
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Tipe")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterDiscreteValue.Value = "Semua"
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Else
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Tipe")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterDiscreteValue.Value = cboType.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        End If


    End Sub

    Private Sub Stock_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Fills the parent's client area: with a 1024x768 parent, a 150-pixel ribbon and a
        ' 22-pixel status strip, the form becomes 1004 x 556.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Each Style value from 0 to 9 picks one back colour; any other value leaves the
        ' designer's colour in place.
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

        ' Theme names pick a background image; only "Green Doted" is tiled, and an unmatched name
        ' keeps the current image.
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

        With cboType
            .Items.Add("Resep")
            .Items.Add("UPDS")
            .Items.Add("Bebas/OTC")
            .Items.Add("Other")
            ' The type starts empty and chkAllType starts checked, so the first refresh reports
            ' all types.
            .Text = ""
        End With
        chkAllType.Checked = True
        ' Header values are read once per form load, so later edits to the System table appear
        ' only after reopening the form.
        GET_System()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Lets pending window messages run before the report is reloaded.
        System.Windows.Forms.Application.DoEvents()
        ' Closing releases the previous report document so the next Load can replace it.
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptSales_Head.rpt")
        GET_PARAMETER()

        If chkAllType.Checked = False Then
            ' A single-type request with no type chosen stops here, leaving the viewer's current
            ' report unchanged.
            If cboType.Text = "" Then MsgBox("Silahkan Pilih Tipe Penjualan", vbInformation) : Exit Sub

            ' IN ... TO keeps both end dates. Single quotes are doubled so an apostrophe in the
            ' type cannot end the string literal. For example, choosing "Bebas/OTC" adds
            ' {JualHead.Jenis}='Bebas/OTC'.
            cryRpt.RecordSelectionFormula = "{JualHead.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {JualHead.Jenis}='" & cboType.Text.Replace("'", "''") & "'"
        Else
            ' The all-types branch throws away the report loaded above and loads a separate file,
            ' so its parameters must be set again.
            cryRpt.Close()
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Head_AllType.rpt")
            GET_PARAMETER()
            cryRpt.RecordSelectionFormula = "{JualHead.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        End If

        ' DBLogon is called only after the viewer has received the configured document.
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub
End Class
