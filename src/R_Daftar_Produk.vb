''' <summary>
''' Shows a product list report in a Crystal Reports viewer, optionally limited to one product
''' category. On load the form sizes itself to the parent window and applies the saved style and
''' theme. It then fills the category combo box from the Jenis table and reads the company name,
''' address and phone from the System table into shared fields. On refresh it reloads the report
''' file and passes those three values as report parameters. It adds a category filter when the
''' all-categories box is unchecked, then binds the report to the viewer and calls DBLogon, so
''' GET_System must have run before any refresh.
''' </summary>
Public Class R_Daftar_Produk
  Public Sub SELECT_Jenis()
    Try
      cmdJenis = New SqlClient.SqlCommand
      cmdJenis.Connection = SQL_Conn.Open
      cmdJenis.CommandType = CommandType.Text
      ' When Usaha_Jasa is False the category with code 1000 is left out; otherwise every Jenis
      ' row is listed.
      If My.Settings.Usaha_Jasa = False Then
        cmdJenis.CommandText = "Select * From Jenis Where KodeJenis<>1000"
      Else
        cmdJenis.CommandText = "Select * From Jenis"
      End If
      daJenis = New SqlClient.SqlDataAdapter(cmdJenis)
      ' Clearing first keeps a repeated call from appending duplicate rows to MDT_Jenis.
      dsJenis.Clear()
      daJenis.Fill(dsJenis, "MDT_Jenis")
      SQL_Conn.Close()
      dtJenis = dsJenis.Tables("MDT_Jenis")
    Catch ex As Exception
      MsgBox("Program Error" + ex.Message)
      SQL_Conn.Close()
    End Try
  End Sub

  Public Sub GET_System()
    cmdSystem = New SqlClient.SqlCommand
    With cmdSystem
      .Connection = SQL_Conn.Open
      .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
    End With
    Reader = cmdSystem.ExecuteReader
    Try
      ' With several rows the last one's values are kept; with no rows the fields keep their
      ' earlier values.
      While Reader.Read
        Naper = Reader.GetValue(0)
        Alamat = Reader.GetValue(1)
        Telpon = Reader.GetValue(2)
      End While
    Catch ex As Exception
      ' On a read error all three values fall back to "-" so the report parameters still receive
      ' text.
      Naper = "-"
      Alamat = "-"
      Telpon = "-"
      SQL_Conn.Close()
    End Try
    SQL_Conn.Close()
  End Sub

  Public Sub GET_PARAMETER_WITHOUT_DATE()
    ' Each parameter gets one discrete value from the fields filled by GET_System, and the loaded
    ' report must define Naper, Alamat and Telpon.
    crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
    crParameterFieldLocation = crParameterFieldDefinitions("Naper")
    crParameterValues = crParameterFieldLocation.CurrentValues
    crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
    crParameterDiscreteValue.Value = Naper
    crParameterValues.Add(crParameterDiscreteValue)
    crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
    crParameterValues = crParameterFieldLocation.CurrentValues
    crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
    crParameterDiscreteValue.Value = Alamat
    crParameterValues.Add(crParameterDiscreteValue)
    crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
    crParameterValues = crParameterFieldLocation.CurrentValues
    crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
    crParameterDiscreteValue.Value = Telpon
    crParameterValues.Add(crParameterDiscreteValue)
    crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
  End Sub

  Private Sub Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Example: a parent window 1000 high with a 150 ribbon and a 22 status strip gives a height of
    ' 1000-150-22-40 = 788, and the width is the parent's minus 20.
    Me.Size = New System.Drawing.Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)
    StyleManager.ManagerStyle = My.Settings.Style
    Me.Icon = My.Resources.Apotek
    ' Styles 0 to 9 each map to a fixed back colour; any other value keeps the current colour.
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
    ' Only "Green Doted" tiles its image, and a theme name not listed here leaves the background
    ' image unchanged.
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
    SELECT_Jenis()
    With cboJenis
      .DataSource = dsJenis.Tables("MDT_Jenis")
      .DisplayMember = "NamaJenis"
      .ValueMember = "KodeJenis"
      ' Clearing the text shows no category at start, which is fine because the all-categories box
      ' is checked next.
      .Text = String.Empty
    End With
    chkAllJenis.Checked = True
    GET_System()
  End Sub

  Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
    Application.DoEvents()
    ' Closing the previous report before loading means each refresh starts from a fresh copy of
    ' the file.
    cryRpt.Close()
    ' Open Crystal Report
    cryRpt.Load(Application.StartupPath & "\Report\rpt_Daftar Produk.rpt")
    ' Send Parameter
    GET_PARAMETER_WITHOUT_DATE()
    ' The parameters are already applied, so leaving early here keeps the viewer on its earlier
    ' report source.
    If Not chkAllJenis.Checked Then
      ' Cek jika semuanya tidak dipilih
      If cboJenis.Text = "" OrElse cboJenis.SelectedValue Is Nothing Then
        MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
        Exit Sub
      Else
        ' The value is compared as a number without quotes, so a selected value of 5 gives the
        ' formula {Barang.Jenis}=5.
        cryRpt.RecordSelectionFormula = "{Barang.Jenis}=" & cboJenis.SelectedValue & ""
      End If
    End If

    ' Assign report
    CR.ReportSource = cryRpt
    ' Reset Logon
    DBLogon()
  End Sub
End Class
