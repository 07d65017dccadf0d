''' <summary>
''' A form that shows a stock card report for one item code, either at the location picked in the
''' combo box or across all locations. On load it sizes and themes itself, then calls SELECT_Lokasi
''' to fill the location combo from the Lokasi table. Each report button closes and reloads a
''' Crystal Reports file and calls GET_PARAMETER. That method passes the company name, address and
''' phone held in Naper, Alamat and Telpon (set by GET_System), plus the date range from
''' R_Stock_Periodic. The button then sets a record selection formula, binds the report to CR and
''' calls DBLogon. Commands, adapters, datasets and parameter objects are shared variables declared
''' outside this class.
''' </summary>
Public Class R_Stock_Kartu
    Private strSQLSumStock As String
    ''' <summary>
    ''' Loads every Lokasi row into the MDT_Lokasi table of dsLokasi and keeps a reference to that
    ''' table in dtLokasi.
    ''' </summary>
    Public Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlClient.SqlCommand
            cmdLokasi.Connection = SQL_Conn.Open
            cmdLokasi.CommandType = CommandType.Text
            cmdLokasi.CommandText = "Select * From " & _
                                    "Lokasi"
            daLokasi = New SqlClient.SqlDataAdapter(cmdLokasi)
            ' Clearing first stops a repeated load from appending a second copy of every row.
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")
        Catch ex As Exception
            ' On failure the message is shown and the connection closed; dsLokasi stays cleared
            ' and dtLokasi keeps its previous reference.
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads company details from System; if several rows exist, each pass overwrites the
    ''' variables, so the last row read wins. The Promo column is fetched but not stored.
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo)" & _
                           " FROM System"
        End With

        Reader = cmdSystem.ExecuteReader
        Try

            While Reader.Read

                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While

        Catch ex As Exception
            ' On a read error all three values become "-", even ones already read successfully.
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        ' Reached after both the normal and the error path.
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Must run after cryRpt.Load, because parameter definitions come from the loaded report. Each
    ''' block looks up a parameter by name, adds one discrete value to its current values and
    ''' applies them.
    ''' </summary>
    Public Sub GET_PARAMETER()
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
        ' The date range comes from the pickers on R_Stock_Periodic; .Date drops the time part, so
        ' the report gets midnight of each chosen day.
        crParameterDiscreteValue.Value = R_Stock_Periodic.dtDari.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = R_Stock_Periodic.dtSampai.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    ''' <summary>
    ''' Adds a discrete value with no Value set to each consignor parameter.
    ''' </summary>
    Public Sub GET_Consignor()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Consignor_Code")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Consignor_Name")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    Private Sub Stock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the parent's client area, for example a 1280×800 parent with a 150 ribbon and a 22
        ' status strip gives 1260×588.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Style values 0 to 9 each pick a back colour; any other value leaves the designer colour.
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

        ''''''SET BACKGROUND
        If My.Settings.Theme = "Silver" Then
            ' Theme names are compared exactly; a name outside this list leaves the background
            ' image unchanged.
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

        ' The dataset must be filled before it is bound as the combo's data source.
        SELECT_Lokasi()
        With Me.cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            ' Setting Text to the saved location selects the row whose Kode matches it, if there
            ' is one.
            .Text = My.Settings.Location
        End With

    End Sub
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        ' Status tells the shared Find_Barang form which caller opened it.
        With Find_Barang
            .Status = "Kartu Stock"
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub btnStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStock.Click
        Application.DoEvents()
        ' The previous report is closed before the template is loaded again, so each click starts
        ' from a freshly loaded report.
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Kartu.rpt")
        ' Parameters are set only after Load, since loading replaces the report's parameter
        ' definitions.
        GET_PARAMETER()
        ' Single quotes are doubled so a value such as A'B becomes 'A''B' and stays one string
        ' literal in the Crystal formula.
        cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Lokasi}='" & Replace(CStr(cboLocation.SelectedValue), "'", "''") & "' AND " & _
                                        "{Lokasi_Stock.Kode}='" & Replace(txtKodeBrg.Text, "'", "''") & "'"
        CR.ReportSource = cryRpt
        Call DBLogon()
    End Sub

    Private Sub txtKodeBrg_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBrg.KeyDown
        ' F5 in the item code box opens the item search, the same as clicking btnCari.
        If e.KeyCode = Keys.F5 Then btnCari.PerformClick()
    End Sub

    ''' <summary>
    ''' Same flow as btnStock_Click, but uses the all-locations report and filters on the item code
    ''' alone.
    ''' </summary>
    Private Sub btnStock_Without_Location_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStock_Without_Location.Click
        Application.DoEvents()
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Kartu_AllLocation.rpt")
        GET_PARAMETER()
        cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Kode}='" & Replace(txtKodeBrg.Text, "'", "''") & "'"
        CR.ReportSource = cryRpt
        Call DBLogon()
    End Sub
End Class
