' Sales order window built on a DevComponents Office 2007 styled form. The constructor creates its
' controls through InitializeComponent, and Dispose releases the designer's component container
' before handing off to the base form. The class also declares the window's controls, along with
' the running amounts, flags and earlier values that its code shares across calls.
Imports System.Data.OleDb
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Sales_Order
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form's Dispose run even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose, not during finalization, and
            ' it can be Nothing when no designer component needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents lblBayar As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDisc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtGrandTotal As System.Windows.Forms.Label
    Friend WithEvents lblNaper As System.Windows.Forms.Label
    Friend WithEvents txtNamaBarang As System.Windows.Forms.ComboBox
    Friend WithEvents txtKodeBarang As System.Windows.Forms.ComboBox
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtKirim As System.Windows.Forms.DateTimePicker
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuCariMember As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCariBarang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboSalesman As System.Windows.Forms.ComboBox
    Friend WithEvents txtHPP As System.Windows.Forms.TextBox
    Friend WithEvents cboHarga As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label

    ''' <summary>
    ''' Public fields can be set and read from other forms. Fields declared with Dim at class level
    ''' are Private to this form.
    ''' </summary>
    Public Jenis_Sales As String
    Dim Status_Trx As String
    Dim Subtotal As Double
    Dim SubHPP As Double
    Dim Harga2 As Double
    Dim Disc As Double
    Dim Disc2 As Double
    Dim SubDiscount1 As Double
    Dim SubDiscount As Double
    Dim Bayar As Double
    Dim Sisa As Double
    Public strIDx As String
    Dim DGX_DEL As String
    Dim Stock As Double
    Dim Stocked As Boolean
    Dim Sat_Goss As Double
    Dim Qty As Double
    Dim Status_Jurnal As String
    Dim Total As Double
    Dim TotalHPP As Double
    Dim GrandTotal As Double
    Public Pay As Double
    Public Promo As String
    Dim Status_Bayar As String 'Tunai atau Hutang
    Public Kembali As Double
    Dim Jenis As Integer 'Tunai atau Hutang
    Dim Adding As Boolean 'False:Edit, True:Add
    Dim Idx As Integer 'Index DataGridView
    Dim OldQty As Double
    Dim OldSubHPP As Double
    Dim OldSubTotal As Double
    Dim OldSubDisc As Double
    Dim StatusHarga As String
    Dim HargaLama As Double
    Dim HargaBaru As Double
    Dim StatusLokasi As Boolean

End Class
