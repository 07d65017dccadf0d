' A sales-by-salesman report form that prepares staging data and previews it with Crystal Reports.
' On load it fills the salesman combo and reads the company header into shared Public_Var fields.
' Process empties two staging tables and refills them with JualHead and Piutang rows in the chosen
' date range, then enables Preview. Changing either date disables Preview again, so a preview
' always follows a Process run for the current dates. Preview reloads the report, pushes the
' header, date and salesman parameters, and may filter by one salesman.
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Public Class R_Sales_Salesman
    ''' <summary>
    ''' Reads the company name, address and phone into Public_Var for the report header; the Promo
    ''' column is selected but not read.
    ''' </summary>
    Sub GET_System()
        Public_Var.cmdSystem = New SqlCommand
        With Public_Var.cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        ' ExecuteReader sits outside the Try, so an error from the query itself reaches the caller
        ' instead of falling back to "-".
        Public_Var.Reader = Public_Var.cmdSystem.ExecuteReader
        Try
            ' With several rows the last one wins; with no rows the shared fields keep whatever
            ' values they already had.
            While Public_Var.Reader.Read
                Public_Var.Naper = Reader.GetValue(0)
                Public_Var.Alamat = Reader.GetValue(1)
                Public_Var.Telpon = Reader.GetValue(2)
            End While
        Catch ex As Exception
            Public_Var.Naper = "-"
            Public_Var.Alamat = "-"
            Public_Var.Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Must run after cryRpt.Load, because it looks up parameters on the loaded report's
    ''' DataDefinition. The report must define Naper, Alamat, Telpon, Dari, Sampai and Tipe. Each
    ''' block adds one discrete value to a field's current values and applies it.
    ''' </summary>
    Sub GET_PARAMETER()
        Public_Var.crParameterFieldDefinitions = Public_Var.cryRpt.DataDefinition.ParameterFields
        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Naper")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = Public_Var.Naper
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Alamat")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = Public_Var.Alamat
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Telpon")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = Public_Var.Telpon
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Dari")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        ' .Date drops the time of day, so the report gets midnight of the picked day.
        Public_Var.crParameterDiscreteValue.Value = dtDari.Value.Date
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Sampai")
        Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
        Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
        Public_Var.crParameterDiscreteValue.Value = dtSampai.Value.Date
        Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
        Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)

        ' Tipe acts as a caption: the fixed text for all salesmen, otherwise the name typed or
        ' picked in the combo.
        If chkAllType.Checked = True Then
            Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Tipe")
            Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
            Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
            Public_Var.crParameterDiscreteValue.Value = "Semua Salesman"
            Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
            Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
        Else
            Public_Var.crParameterFieldLocation = Public_Var.crParameterFieldDefinitions.Item("Tipe")
            Public_Var.crParameterValues = Public_Var.crParameterFieldLocation.CurrentValues
            Public_Var.crParameterDiscreteValue = New ParameterDiscreteValue
            Public_Var.crParameterDiscreteValue.Value = cboSalesman.Text
            Public_Var.crParameterValues.Add(Public_Var.crParameterDiscreteValue)
            Public_Var.crParameterFieldLocation.ApplyCurrentValues(Public_Var.crParameterValues)
        End If
    End Sub
    ''' <summary>
    ''' Loads every Salesman row into dsSalesman as MDT_Salesman and binds it to the combo.
    ''' </summary>
    Sub SELECT_Salesman()
        Try
            Public_Var.cmdSalesman = New SqlClient.SqlCommand
            With Public_Var.cmdSalesman
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Salesman"
                Public_Var.daSalesman = New SqlClient.SqlDataAdapter(cmdSalesman)
                ' Clearing first stops a repeated load from appending duplicate rows.
                Public_Var.dsSalesman.Clear()
                Public_Var.daSalesman.Fill(dsSalesman, "MDT_Salesman")
                SQL_Conn.Close()
                Public_Var.dtSalesman = Public_Var.dsSalesman.Tables("MDT_Salesman")
            End With
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
        With cboSalesman
            ' With more than 10 salesmen the combo keeps its existing style. With 10 or fewer it
            ' becomes a fixed list, so only listed names can be chosen.
            If dtSalesman.Rows.Count > 10 Then

            Else
                .DropDownStyle = ComboBoxStyle.DropDownList
            End If
            .DataSource = dsSalesman.Tables("MDT_Salesman")
            ' The Salesman column is both shown and returned, so cboSalesman.Text is the name used
            ' later in the selection formula.
            .DisplayMember = "Salesman"
            .ValueMember = "Salesman"
        End With

    End Sub
    ''' <summary>
    ''' Empties both staging tables. Each statement has its own Try, so a failure in one shows a
    ''' message and the next still runs. Each step adds 25 to PB, taking it from 0 to 50.
    ''' </summary>
    Sub Delete()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            Try
                .CommandText = "Delete FROM Salesman_JualHead"
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            PB.Value += 25

            Try
                .CommandText = "Delete FROM Salesman_Piutang"
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            PB.Value += 25

        End With
    End Sub
    ''' <summary>
    ''' The two date parameters are added once and shared by both statements below.
    ''' </summary>
    Sub Copy()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)

            Try
                ' The drop and SELECT INTO share one Try, so if the drop fails the table is not
                ' recreated for this run. When it succeeds, the new table takes JualHead's current
                ' columns.
                .CommandText = "DROP Table [dbo].[Salesman_JualHead]"
                .ExecuteNonQuery()

                ' BETWEEN includes both ends. If TglFaktur carries a time of day, rows later than
                ' midnight on the Sampai day fall outside the range.
                .CommandText = "SELECT * INTO Salesman_JualHead FROM JualHead " & _
                               "WHERE TglFaktur Between @Dari AND @Sampai"
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            PB.Value += 25

            Try
                ' SELECT * into an existing table depends on Salesman_Piutang matching Piutang's
                ' column count and order.
                .CommandText = "INSERT INTO Salesman_Piutang " & _
                               "SELECT*FROM Piutang " & _
                               "WHERE TglFaktur Between @Dari AND @Sampai"
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            ' The four 25-point steps of Delete and Copy take PB from 0 to 100; btnProcess resets
            ' it to 0 so a repeat run does not overrun.
            PB.Value += 25
        End With
    End Sub
    ''' <summary>
    ''' Example: a parent 1200 by 1000 with a 150-pixel ribbon and 22-pixel status strip gives a
    ''' form of 1180 by 788 (1000-150-22-40).
    ''' </summary>
    Private Sub Stock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Style values 0 to 9 each set a back colour; any other value leaves the designer colour.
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
        ' Theme names must match exactly; an unknown name leaves the current background image in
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
        ' Salesmen load first and the all-salesmen box starts unchecked, so a name is needed
        ' unless the user ticks it. Preview stays off until Process has filled the staging tables.
        SELECT_Salesman()
        chkAllType.Checked = False
        GET_System()
        btnPreview.Enabled = False
    End Sub

    ''' <summary>
    ''' Handles btnPreview. Closing the previous report before loading drops its earlier selection
    ''' formula and parameter values.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Application.DoEvents()
        Public_Var.cryRpt.Close()
        Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptSales_Salesman.rpt")
        ' Parameters are set before the salesman check, so an empty combo exits after they are
        ' applied but before the viewer is given the report.
        GET_PARAMETER()
        If chkAllType.Checked = False Then
            If cboSalesman.Text = "" Then
                MsgBox("Silahkan Pilih Salesman", MsgBoxStyle.Information)
                Exit Sub
            Else
                ' Doubling single quotes keeps a name inside the quoted literal, e.g. O'Neil
                ' becomes 'O''Neil'. When all salesmen are chosen, no formula is set on the
                ' freshly loaded report.
                Public_Var.cryRpt.RecordSelectionFormula = "{Salesman.Salesman}='" & cboSalesman.Text.Replace("'", "''") & "'"
            End If
        End If
        CR.ReportSource = Public_Var.cryRpt
        DBLogon()
    End Sub
    ''' <summary>
    ''' Delete must run before Copy so the staging tables hold only rows for the current range.
    ''' Preview is enabled even if a step showed an error.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        PB.Value = 0
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Delete()
        Copy()
        Me.Cursor = Cursors.Default
        btnPreview.Enabled = True
    End Sub

    ''' <summary>
    ''' A new start date makes the staged rows stale until Process runs again.
    ''' </summary>
    Private Sub dtDari_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtDari.ValueChanged
        btnPreview.Enabled = False
    End Sub

    ''' <summary>
    ''' Same rule for the end date: Preview waits for a fresh Process run.
    ''' </summary>
    Private Sub dtSampai_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtSampai.ValueChanged
        btnPreview.Enabled = False
    End Sub
End Class
