Option Strict On
Option Explicit On

Namespace My
    ''' <summary>
    ''' The program's settings (user scope, saved by My.Settings.Save). The defaults point the
    ''' database at the SQL Server stand-in on this machine.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Style() As Integer
            Get
                Return CType(Me("Style"), Integer)
            End Get
            Set(value As Integer)
                Me("Style") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("None")> _
        Public Property Theme() As String
            Get
                Return CType(Me("Theme"), String)
            End Get
            Set(value As String)
                Me("Theme") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Usaha_Jasa() As Boolean
            Get
                Return CType(Me("Usaha_Jasa"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Usaha_Jasa") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("Gudang")> _
        Public Property Location() As String
            Get
                Return CType(Me("Location"), String)
            End Get
            Set(value As String)
                Me("Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property MultiLocation() As Boolean
            Get
                Return CType(Me("MultiLocation"), Boolean)
            End Get
            Set(value As Boolean)
                Me("MultiLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("No Printer")> _
        Public Property Printer_Name() As String
            Get
                Return CType(Me("Printer_Name"), String)
            End Get
            Set(value As String)
                Me("Printer_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("No Printer")> _
        Public Property Printer_Name2() As String
            Get
                Return CType(Me("Printer_Name2"), String)
            End Get
            Set(value As String)
                Me("Printer_Name2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("01")> _
        Public Property Terminal_ID() As String
            Get
                Return CType(Me("Terminal_ID"), String)
            End Get
            Set(value As String)
                Me("Terminal_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property Jasa() As String
            Get
                Return CType(Me("Jasa"), String)
            End Get
            Set(value As String)
                Me("Jasa") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property MaxDisc() As Double
            Get
                Return CType(Me("MaxDisc"), Double)
            End Get
            Set(value As Double)
                Me("MaxDisc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Auto_Journal() As Boolean
            Get
                Return CType(Me("Auto_Journal"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Auto_Journal") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("Apotek")> _
        Public Property DBName() As String
            Get
                Return CType(Me("DBName"), String)
            End Get
            Set(value As String)
                Me("DBName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property PPN() As Boolean
            Get
                Return CType(Me("PPN"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PPN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("58")> _
        Public Property Width() As String
            Get
                Return CType(Me("Width"), String)
            End Get
            Set(value As String)
                Me("Width") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("sa")> _
        Public Property UserID() As String
            Get
                Return CType(Me("UserID"), String)
            End Get
            Set(value As String)
                Me("UserID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("Apotek")> _
        Public Property Password() As String
            Get
                Return CType(Me("Password"), String)
            End Get
            Set(value As String)
                Me("Password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("Small")> _
        Public Property Ukuran_Nota() As String
            Get
                Return CType(Me("Ukuran_Nota"), String)
            End Get
            Set(value As String)
                Me("Ukuran_Nota") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Auto_Price() As Boolean
            Get
                Return CType(Me("Auto_Price"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Auto_Price") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")> _
        Public Property Server() As String
            Get
                Return CType(Me("Server"), String)
            End Get
            Set(value As String)
                Me("Server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Drawer() As Boolean
            Get
                Return CType(Me("Drawer"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Drawer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("SQL Server Authentication")> _
        Public Property Authentication() As String
            Get
                Return CType(Me("Authentication"), String)
            End Get
            Set(value As String)
                Me("Authentication") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("1.2")> _
        Public Property Ratio_HJ() As Double
            Get
                Return CType(Me("Ratio_HJ"), Double)
            End Get
            Set(value As Double)
                Me("Ratio_HJ") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property PopulateCombo() As Boolean
            Get
                Return CType(Me("PopulateCombo"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PopulateCombo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("APOTEK")> _
        Public Property JenisUsaha() As String
            Get
                Return CType(Me("JenisUsaha"), String)
            End Get
            Set(value As String)
                Me("JenisUsaha") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Datasource() As String
            Get
                Return CType(Me("Datasource"), String)
            End Get
            Set(value As String)
                Me("Datasource") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("Persen")> _
        Public Property Standard_Disc() As String
            Get
                Return CType(Me("Standard_Disc"), String)
            End Get
            Set(value As String)
                Me("Standard_Disc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("1.1")> _
        Public Property Ratio_HG() As Double
            Get
                Return CType(Me("Ratio_HG"), Double)
            End Get
            Set(value As Double)
                Me("Ratio_HG") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("1433")> _
        Public Property Port() As String
            Get
                Return CType(Me("Port"), String)
            End Get
            Set(value As String)
                Me("Port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property PPN_Val() As Double
            Get
                Return CType(Me("PPN_Val"), Double)
            End Get
            Set(value As Double)
                Me("PPN_Val") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("Stretch")> _
        Public Property Layout() As String
            Get
                Return CType(Me("Layout"), String)
            End Get
            Set(value As String)
                Me("Layout") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Customer_Special_Price() As Boolean
            Get
                Return CType(Me("Customer_Special_Price"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Customer_Special_Price") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Auto_Disc() As Boolean
            Get
                Return CType(Me("Auto_Disc"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Auto_Disc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("Medium")> _
        Public Property Ukuran_Faktur() As String
            Get
                Return CType(Me("Ukuran_Faktur"), String)
            End Get
            Set(value As String)
                Me("Ukuran_Faktur") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property TCP() As Boolean
            Get
                Return CType(Me("TCP"), Boolean)
            End Get
            Set(value As Boolean)
                Me("TCP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Show_Stock() As Boolean
            Get
                Return CType(Me("Show_Stock"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Show_Stock") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("COM1")> _
        Public Property Port_Name() As String
            Get
                Return CType(Me("Port_Name"), String)
            End Get
            Set(value As String)
                Me("Port_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property PD() As Boolean
            Get
                Return CType(Me("PD"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PD") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DBFaster() As Boolean
            Get
                Return CType(Me("DBFaster"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DBFaster") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("Backup\Apotek.Bak")> _
        Public Property Backup() As String
            Get
                Return CType(Me("Backup"), String)
            End Get
            Set(value As String)
                Me("Backup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Update_Harga() As Boolean
            Get
                Return CType(Me("Update_Harga"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Update_Harga") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Sale_Empty_Stock() As Boolean
            Get
                Return CType(Me("Sale_Empty_Stock"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Sale_Empty_Stock") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("1111011001")> _
        Public Property Kas() As String
            Get
                Return CType(Me("Kas"), String)
            End Get
            Set(value As String)
                Me("Kas") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property HPP() As Boolean
            Get
                Return CType(Me("HPP"), Boolean)
            End Get
            Set(value As Boolean)
                Me("HPP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Double_Print() As Boolean
            Get
                Return CType(Me("Double_Print"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Double_Print") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Customer_Based() As Boolean
            Get
                Return CType(Me("Customer_Based"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Customer_Based") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property BckImage() As String
            Get
                Return CType(Me("BckImage"), String)
            End Get
            Set(value As String)
                Me("BckImage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Auto_Qty() As Boolean
            Get
                Return CType(Me("Auto_Qty"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Auto_Qty") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Auto_Print() As Boolean
            Get
                Return CType(Me("Auto_Print"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Auto_Print") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("Data Source=tcp:127.0.0.1,1;Initial Catalog=Online;User ID=sa;Password=Apotek;Connect Timeout=5;")> _
        Public Property Web_Conn() As String
            Get
                Return CType(Me("Web_Conn"), String)
            End Get
            Set(value As String)
                Me("Web_Conn") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/")> _
        Public Property Web() As String
            Get
                Return CType(Me("Web"), String)
            End Get
            Set(value As String)
                Me("Web") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property FTP() As Boolean
            Get
                Return CType(Me("FTP"), Boolean)
            End Get
            Set(value As Boolean)
                Me("FTP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("27,112,0,25,250")> _
        Public Property DrawCode() As String
            Get
                Return CType(Me("DrawCode"), String)
            End Get
            Set(value As String)
                Me("DrawCode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ActivationCode() As String
            Get
                Return CType(Me("ActivationCode"), String)
            End Get
            Set(value As String)
                Me("ActivationCode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/")> _
        Public Property Web2() As String
            Get
                Return CType(Me("Web2"), String)
            End Get
            Set(value As String)
                Me("Web2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Image_On_Sales() As Boolean
            Get
                Return CType(Me("Image_On_Sales"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Image_On_Sales") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoUpdate() As Boolean
            Get
                Return CType(Me("AutoUpdate"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AutoUpdate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property KeyCode() As String
            Get
                Return CType(Me("KeyCode"), String)
            End Get
            Set(value As String)
                Me("KeyCode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("White")> _
        Public Property FormColour() As Global.System.Drawing.Color
            Get
                Return CType(Me("FormColour"), Global.System.Drawing.Color)
            End Get
            Set(value As Global.System.Drawing.Color)
                Me("FormColour") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property First_Use() As Date
            Get
                Return CType(Me("First_Use"), Date)
            End Get
            Set(value As Date)
                Me("First_Use") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property Expired() As Date
            Get
                Return CType(Me("Expired"), Date)
            End Get
            Set(value As Date)
                Me("Expired") = value
            End Set
        End Property

        ''' <summary>
        ''' Mono's settings provider writes a setting that was never set as empty; setting each
        ''' one to its own value first keeps it.
        ''' </summary>
        Public Overrides Sub Save()
            For Each p As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
            MyBase.Save()
        End Sub
    End Class
End Namespace

Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Apotek.My.MySettings
            Get
                Return Global.Apotek.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
