' Shows a sales-by-product Crystal report for a chosen date range, optionally narrowed by sale
' type and location. On load the form styles itself from saved settings, fills the location combo
' through SELECT_Lokasi and reads the company header through GET_System. Each refresh reloads one
' of two report files. GET_PARAMETER then pushes the header values, dates and type label into the
' report, and a record selection formula built from the checkboxes filters the rows before the
' viewer receives the report. GET_System must run before GET_PARAMETER, and a report must be
' loaded before parameters or the formula are set.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbCommand
Imports System.Data.OleDb.OleDbDataAdapter
Imports System.Windows.Forms
Imports System.Data.SqlClient

Public Class R_Sales_Produk

    ''' <summary>
    ''' Loads every Lokasi row into the MDT_Lokasi table of dsLokasi, and dtLokasi then points at
    ''' that table. Clearing the dataset first keeps repeat calls from appending duplicate rows. On
    ''' an error the message is shown and the connection is closed.
    ''' </summary>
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
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the company name, address and phone into Naper, Alamat and Telpon, which GET_PARAMETER
    ''' later sends to the report. With several rows the last row's values win, and with no rows the
    ''' variables keep what they held before. An error while reading sets all three to "-".
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With

        Reader = cmdSystem.ExecuteReader

        Try
            Do While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            Loop

        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try

        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Needs cryRpt to hold a loaded report, since the parameter definitions come from its
    ''' DataDefinition. Each block repeats one pattern: fetch the named field's current values, add
    ''' one discrete value, then apply the collection back to the field. The names Naper, Alamat,
    ''' Telpon, Dari, Sampai and Tipe must exist in both report files.
    ''' </summary>
    Sub GET_PARAMETER()

        '---------------------------Naper--------------------------------

        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        crParameterFieldLocation = crParameterFieldDefinitions("Naper")

        crParameterValues = crParameterFieldLocation.CurrentValues


        crParameterDiscreteValue = New ParameterDiscreteValue()

        crParameterDiscreteValue.Value = Naper

        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        '---------------------------Alamat--------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")

        crParameterValues = crParameterFieldLocation.CurrentValues


        crParameterDiscreteValue = New ParameterDiscreteValue()

        crParameterDiscreteValue.Value = Alamat

        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '---------------------------Telp--------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")

        crParameterValues = crParameterFieldLocation.CurrentValues


        crParameterDiscreteValue = New ParameterDiscreteValue()

        crParameterDiscreteValue.Value = Telpon

        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '------------------------------dari--------------------------------
        crParameterFieldLocation = crParameterFieldDefinitions("Dari")

        crParameterValues = crParameterFieldLocation.CurrentValues


        crParameterDiscreteValue = New ParameterDiscreteValue()

        ' Only the date part is passed, so any time of day held by the picker is dropped.
        crParameterDiscreteValue.Value = dtDari.Value.Date

        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '-----------------------------sampai-------------------------------

        crParameterFieldLocation = crParameterFieldDefinitions("Sampai")

        crParameterValues = crParameterFieldLocation.CurrentValues


        crParameterDiscreteValue = New ParameterDiscreteValue()

        crParameterDiscreteValue.Value = dtSampai.Value.Date

        crParameterValues.Add(crParameterDiscreteValue)

        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '-----------------------------tipe-------------------------------
        If chkAllType.Checked = True Then
            ' When all types are wanted, Tipe gets a fixed label naming both sale types instead of
            ' the combo text, which may be blank in that case.
            crParameterFieldLocation = crParameterFieldDefinitions("Tipe")

            crParameterValues = crParameterFieldLocation.CurrentValues


            crParameterDiscreteValue = New ParameterDiscreteValue()

            crParameterDiscreteValue.Value = "POS dan Faktur"

            crParameterValues.Add(crParameterDiscreteValue)

            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Else
            crParameterFieldLocation = crParameterFieldDefinitions("Tipe")

            crParameterValues = crParameterFieldLocation.CurrentValues


            crParameterDiscreteValue = New ParameterDiscreteValue()

            crParameterDiscreteValue.Value = cboType.Text

            crParameterValues.Add(crParameterDiscreteValue)

            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        End If

        '--------------------------------------------------------------

    End Sub

    Private Sub Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form fills most of the MDI parent: 20 pixels narrower, and shorter by the ribbon,
        ' the status strip and 40 more. For example, a 1000x800 parent with a 150 ribbon and a 22
        ' status strip gives 980x588.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Picks a back colour matching the saved style; styles not listed keep the designer
        ' colour.
        With Me
            If My.Settings.Style = eStyle.Office2007Blue Then
                .BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
            End If

            If My.Settings.Style = eStyle.Office2007Silver Then
                .BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
            End If

            If My.Settings.Style = eStyle.Office2007Black Then
                .BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
            End If

            If My.Settings.Style = eStyle.Office2007VistaGlass Then
                .BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
            End If

            If My.Settings.Style = eStyle.Office2010Silver Then
                .BackColor = System.Drawing.Color.WhiteSmoke
            End If

            If My.Settings.Style = eStyle.Office2010Blue Then
                .BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
            End If

            If My.Settings.Style = eStyle.Office2010Black Then
                .BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
            End If

            If My.Settings.Style = eStyle.Windows7Blue Then
                .BackColor = System.Drawing.Color.WhiteSmoke
            End If

            If My.Settings.Style = eStyle.VisualStudio2010Blue Then
                .BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
            End If

            If My.Settings.Style = eStyle.Metro Then
                .BackColor = System.Drawing.Color.White
            End If

        End With

        ' Green Doted tiles its image while the other themes stretch theirs, and an unrecognised
        ' theme name leaves the background unchanged.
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

        ' Offers the two sale types the formula filters on, and blanks the text so the user must
        ' choose one unless All Type is ticked.
        With cboType
            .Items.Add("POS")
            .Items.Add("Faktur")
            .Text = ""
        End With

        ' Must run before binding so that MDT_Lokasi exists as the combo's data source.
        Call SELECT_Lokasi()

        With cboLocation

            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            ' Preselects the saved location by Kode, the value later compared with
            ' Jual_Detail.Lokasi.
            .Text = My.Settings.Location
        End With

        ' Starts with one location, so a refresh uses the location report and the preselected
        ' location until All Location is ticked.
        chkAllLocation.Checked = False
        GET_System()

        ' Single-location setups lock both controls, forcing every report to the preselected
        ' location.
        If My.Settings.MultiLocation = False Then
            chkAllLocation.Enabled = False
            cboLocation.Enabled = False
        End If

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Application.DoEvents()
        ' cryRpt is reused across refreshes, so the previous report is released before the next
        ' one is loaded.
        cryRpt.Close()

        ' All locations use rptSales_Produk.rpt; a single location uses the _Location variant,
        ' whose rows are also filtered on Jual_Detail.Lokasi.
        If chkAllLocation.Checked Then
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Produk.rpt")
        Else
            cryRpt.Load(Application.StartupPath & "\Report\rptSales_Produk_Location.rpt")
        End If

        ' Parameters are applied right after Load and before the checks below, because the newly
        ' loaded report carries none of the earlier values.
        GET_PARAMETER()

        ' Each of the four checkbox combinations builds its own formula. The date range always
        ' applies, the type filter only when All Type is unticked, and the location filter only
        ' when All Location is unticked. A missing required choice shows a message and exits
        ' before the viewer is given the report.
        If chkAllLocation.Checked = True And chkAllType.Checked = False Then

            If cboType.Text = "" Then
                MsgBox("Silahkan Pilih Tipe Penjualan", vbInformation)
                Exit Sub
            End If

            ' Dates are joined in with the default Date-to-string conversion inside # delimiters.
            ' Single quotes in the type are doubled, so A'B becomes 'A''B' inside the formula
            ' string.
            cryRpt.RecordSelectionFormula = "{Jual_Head.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Head.SalesType}='" & Replace(cboType.Text, "'", "''") & "'"

        ElseIf chkAllLocation.Checked = True And chkAllType.Checked = True Then

            cryRpt.RecordSelectionFormula = "{Jual_Head.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "#"

        ElseIf chkAllLocation.Checked = False And chkAllType.Checked = False Then

            If cboType.Text = "" Then
                MsgBox("Silahkan Pilih Tipe Penjualan", vbInformation)
                Exit Sub
            ElseIf cboLocation.Text = "" Then
                MsgBox("Silahkan Pilih Lokasi", vbInformation)
                Exit Sub
            End If

            cryRpt.RecordSelectionFormula = "{Jual_Head.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & Replace(cboLocation.Text, "'", "''") & "' AND {Jual_Head.SalesType}='" & Replace(cboType.Text, "'", "''") & "'"

        ElseIf chkAllLocation.Checked = False And chkAllType.Checked = True Then
            If cboLocation.Text = "" Then
                MsgBox("Silahkan Pilih Lokasi", vbInformation)
                Exit Sub
            End If

            cryRpt.RecordSelectionFormula = "{Jual_Head.TglFaktur} IN #" & dtDari.Value.Date & "# TO #" & dtSampai.Value.Date & "# AND {Jual_Detail.Lokasi}='" & Replace(cboLocation.Text, "'", "''") & "'"
        End If

        ' The viewer gets the report only after its formula is set. DBLogon runs next, and under
        ' SQL Server authentication the saved user ID and password are also applied to the report.
        CR.ReportSource = cryRpt
        Call DBLogon()
        If My.Settings.Authentication = "SQL Server Authentication" Then
            cryRpt.SetDatabaseLogon(My.Settings.UserID, My.Settings.Password)
        End If
    End Sub
End Class
