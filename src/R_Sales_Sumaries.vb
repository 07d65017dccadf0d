' Builds sales summary reports for a date range, optionally filtered by one Lokasi and one Jenis,
' and shows them in the CR viewer. On load the form fills the two filter combos from the database
' and reads the header values Naper, Alamat and Telpon through GET_System. Each report button then
' closes cryRpt, loads a .rpt file chosen by chkAllLocation, and pushes the header values and
' dates into it with GET_PARAMETER. Next it builds a RecordSelectionFormula from the two "all"
' checkboxes, binds cryRpt to CR and calls DBLogon. GET_PARAMETER depends on both the earlier
' GET_System call and a report already being loaded.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class R_Sales_Sumaries
    Dim strSQLSumStock As String


    ''' <summary>
    ''' Fills dsStock from whatever SQL is in the shared strSQLStock. It follows the same pattern as
    ''' SELECT_Jenis and SELECT_Lokasi: clear the dataset, fill it, close the connection, then
    ''' expose the table. If any step throws, the user sees a message box and the old dtStock value
    ''' stays in place.
    ''' </summary>
    Sub SELECT_Stock()
        Try
            cmdStock = New SqlCommand
            cmdStock.Connection = SQL_Conn.Open
            cmdStock.CommandType = CommandType.Text
            cmdStock.CommandText = strSQLStock
            daStock = New SqlDataAdapter(cmdStock)
            ' Clearing first keeps repeated calls from adding the same rows to MDT_Stock again.
            dsStock.Clear()
            daStock.Fill(dsStock, "MDT_Stock")
            SQL_Conn.Close()
            dtStock = dsStock.Tables("MDT_Stock")
        Catch ex As Exception
            MsgBox("Program error" + ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    Sub SELECT_Jenis()
        Try
            cmdJenis = New SqlCommand
            cmdJenis.Connection = SQL_Conn.Open
            cmdJenis.CommandType = CommandType.Text
            ' Leaves out the row whose KodeJenis is 1000, so that code never appears in cboJenis.
            cmdJenis.CommandText = "Select * From Jenis Where KodeJenis<>1000"
            daJenis = New SqlDataAdapter(cmdJenis)
            dsJenis.Clear()
            daJenis.Fill(dsJenis, "MDT_Jenis")
            SQL_Conn.Close()
            dtJenis = dsJenis.Tables("MDT_Jenis")
        Catch ex As Exception
            MsgBox("Program Error" + ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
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
            MsgBox("Program Error" + ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads Naper, Alamat and Telpon, which GET_PARAMETER later passes to every report. The loop
    ''' keeps the values from the last row read. If no row comes back, the three variables keep
    ''' whatever they held before. A failure while reading sets all three to "-".
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Reader = cmdSystem.ExecuteReader
        Try
            While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Fills the five parameters Naper, Alamat, Telpon, Dari and Sampai on the report currently
    ''' loaded in cryRpt, so it must run after cryRpt.Load. Every .rpt file the buttons load has to
    ''' define these names. For each parameter it takes the current values, adds one discrete value
    ''' and applies the collection back.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' Only the date part of each picker is passed, so a time of day on the picker does not
        ' shift the range shown in the report header.
        crParameterDiscreteValue.Value = dtDari.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtSampai.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


    End Sub
    ''' <summary>
    ''' Uses the same add-and-apply sequence for Consignor_Code and Consignor_Name, but the discrete
    ''' value it adds has no Value assigned.
    ''' </summary>
    Sub GET_Consignor()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Consignor_Code")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Consignor_Name")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub
    Private Sub Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fits the child form inside the MDI parent's client area. For example, a 1024×768 parent
        ' with a 150-pixel ribbon and a 22-pixel status strip gives 1004×556 (768−150−22−40).
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style check is a separate If, so when no listed style matches, the form keeps its
        ' designer BackColor.
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 8 Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then Me.BackColor = Color.White
        ' A theme name that matches none of these strings leaves the background image unchanged.
        ' "Green Doted" is the only theme drawn as a tile; the others are stretched.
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
        
        'Combo Jenis
        SELECT_Jenis()
        ' Setting Text to empty after binding means no Jenis starts out chosen. The report
        ' handlers check for this empty text before they filter by Jenis.
        With cboJenis
            .DataSource = dsJenis.Tables("MDT_Jenis")
            .DisplayMember = "NamaJenis"
            .ValueMember = "KodeJenis"
            .Text = ""
        End With

        'Combo Lokasi
        SELECT_Lokasi()
        ' Kode is both the display and value member, so SelectedValue is exactly the code shown.
        ' The saved setting preselects the user's location.
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With

        ' The defaults are a single location and all Jenis, which takes the second branch of the
        ' filter logic in each report handler.
        chkAllLocation.Checked = False
        chkAllJenis.Checked = True
        GET_System()
        ' Without multi-location, both location controls are locked while chkAllLocation stays
        ' unchecked. Every report is then limited to the preselected location.
        If My.Settings.MultiLocation = False Then
            chkAllLocation.Enabled = False
            cboLocation.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the plain summary. The "all locations" box chooses between the summary file and its
    ''' _Location variant. The two checkboxes then pick one of four filter formulas, and these four
    ''' branches cover every checked/unchecked combination.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Processes pending UI messages before the report is closed and reloaded.
        Application.DoEvents()
        ' Closing releases the previously loaded report so the same cryRpt object can load a
        ' different file.
        cryRpt.Close()
        If chkAllLocation.Checked = True Then
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Sumaries.rpt")
        Else
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Sumaries_Location.rpt")
        End If
        ' Parameters are applied right after Load, because the Jenis check below can still exit
        ' the handler early.
        GET_PARAMETER()
        If chkAllLocation.Checked = True And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                ' Exiting here skips binding to CR and DBLogon, so nothing new is shown until a
                ' Jenis is picked.
                Exit Sub
            Else
                ' Jenis is compared without quotes (as a number) while Lokasi below is quoted as
                ' text. For example, Jenis 2 from 1 to 31 March gives "{Jual_Detail.Jenis}=2 AND
                ' {Jual_Detail.TglFak} IN #<from># TO #<to>#". The dates are turned into text by
                ' VB's & conversion and follow the current culture's format. A Crystal IN … TO
                ' range includes both of its ends.
                cryRpt.RecordSelectionFormula = "{Jual_Detail.Jenis}=" & cboJenis.SelectedValue & " AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
            End If
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = True Then
            ' When all Jenis are chosen, only the location and the date range filter the records,
            ' so cboJenis is not checked here.
            cryRpt.RecordSelectionFormula = "{Jual_Detail.Lokasi}='" & cboLocation.SelectedValue & "' AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            Else
                ' Combines all three filters. For example, location 'A' and Jenis 2 give
                ' "{Jual_Detail.Lokasi}='A' AND {Jual_Detail.Jenis}=2 AND …date range".
                cryRpt.RecordSelectionFormula = "{Jual_Detail.Lokasi}='" & cboLocation.SelectedValue & "' AND {Jual_Detail.Jenis}=" & cboJenis.SelectedValue & " AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
            End If
        ElseIf chkAllLocation.Checked = True And chkAllJenis.Checked = True Then
            ' With both "all" boxes checked, only the invoice date range filters the records.
            cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        End If
        ' The report is bound to the viewer only after the formula is set, and DBLogon comes last.
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub
    Private Sub btnAtur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens Stock_Atur as a child window of the main MDI form.
        Stock_Atur.MdiParent = MDI_Parent
        Stock_Atur.Show()
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CR.PrintReport()
    End Sub

    ''' <summary>
    ''' Follows exactly the steps of btnRefresh_Click but loads the _Detail report files. A change
    ''' to the filter rules has to be made in all three report handlers.
    ''' </summary>
    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        Application.DoEvents()
        cryRpt.Close()
        If chkAllLocation.Checked = True Then
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Sumaries_Detail.rpt")
        Else
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Sumaries_Detail_Location.rpt")
        End If
        GET_PARAMETER()
        If chkAllLocation.Checked = True And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            Else
                cryRpt.RecordSelectionFormula = "{Jual_Detail.Jenis}=" & cboJenis.SelectedValue & " AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
            End If
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = True Then
            cryRpt.RecordSelectionFormula = "{Jual_Detail.Lokasi}='" & cboLocation.SelectedValue & "' AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            Else
                cryRpt.RecordSelectionFormula = "{Jual_Detail.Lokasi}='" & cboLocation.SelectedValue & "' AND {Jual_Detail.Jenis}=" & cboJenis.SelectedValue & " AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
            End If
        ElseIf chkAllLocation.Checked = True And chkAllJenis.Checked = True Then
            cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        End If
        CR.ReportSource = cryRpt
        DBLogon()

    End Sub

    ''' <summary>
    ''' Follows the same steps as the other report handlers but loads the "Non BKP" report files.
    ''' Each of its four formulas begins with "{Jual_Detail.BKP}=False", so only rows with BKP false
    ''' are included.
    ''' </summary>
    Private Sub btnNonBKP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonBKP.Click
        Application.DoEvents()
        cryRpt.Close()
        If chkAllLocation.Checked = True Then
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Sumaries Non BKP.rpt")
        Else
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Sumaries_Location Non BKP.rpt")
        End If
        GET_PARAMETER()
        If chkAllLocation.Checked = True And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            Else
                ' The BKP condition is joined with AND, so it narrows whichever Jenis, Lokasi and
                ' date filters follow.
                cryRpt.RecordSelectionFormula = "{Jual_Detail.BKP}=False AND {Jual_Detail.Jenis}=" & cboJenis.SelectedValue & " AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
            End If
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = True Then
            cryRpt.RecordSelectionFormula = "{Jual_Detail.BKP}=False AND {Jual_Detail.Lokasi}='" & cboLocation.SelectedValue & "' AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            Else
                cryRpt.RecordSelectionFormula = "{Jual_Detail.BKP}=False AND {Jual_Detail.Lokasi}='" & cboLocation.SelectedValue & "' AND {Jual_Detail.Jenis}=" & cboJenis.SelectedValue & " AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
            End If
        ElseIf chkAllLocation.Checked = True And chkAllJenis.Checked = True Then
            ' Even with both "all" boxes checked, this report still keeps the BKP=False condition
            ' as well as the date range.
            cryRpt.RecordSelectionFormula = "{Jual_Detail.BKP}=False AND {Jual_Detail.TglFak} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"
        End If
        CR.ReportSource = cryRpt
        ' DBLogon is called last here too, after the report is bound to CR, in the same order as
        ' the other handlers.
        DBLogon()
    End Sub
End Class
