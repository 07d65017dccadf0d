' Designer half of a form class that inherits a DotNetBar Office 2007 style form: it declares the
' form's grid, buttons, link labels, combo boxes, text boxes and menu items, plus a set of
' numeric, text and flag fields. The constructor builds the controls, and Dispose releases the
' designer's component container before the base form cleans up. Controls are declared WithEvents
' so event handlers elsewhere in the class can attach to them. The plain fields carry state that
' other members of the class or other code read and set.
Imports System.Data.OleDb
Imports System.Data.DataView
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Sales_Faktur
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent runs, so no other code should
    ''' touch them before this call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if disposing the container throws.
        Try
            ' The container is only released on an explicit Dispose, not during finalization, and
            ' it may be Nothing when no designer component needed it.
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
    ''' WithEvents lets methods with Handles clauses bind to these controls, and assigning a new
    ''' control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents DGX As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents btnCariBarang As System.Windows.Forms.Button
    Friend WithEvents lblClose As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCari As System.Windows.Forms.LinkLabel
    Friend WithEvents lblBayar As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDisc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtGrandTotal As System.Windows.Forms.Label
    Friend WithEvents lblNaper As System.Windows.Forms.Label
    Friend WithEvents txtNamaBarang As System.Windows.Forms.ComboBox
    Friend WithEvents txtKodeBarang As System.Windows.Forms.ComboBox
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents btnCariOrder As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents mnuCariMember As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCariBarang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCariOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents cboSalesman As System.Windows.Forms.ComboBox
    Friend WithEvents txtHPP As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboHarga As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label

    ''' <summary>
    ''' Public fields can be read and written by code outside the form.
    ''' </summary>
    Public Jenis_Sales As String

    Public Edited As Boolean

    ''' <summary>
    ''' Until assigned, Double fields start at 0, Strings at Nothing and Booleans at False.
    ''' </summary>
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
    Dim Status_Bayar As String
    Public Kembali As Double

    Dim Jenis As Integer
    Dim Adding As Boolean
    Dim Idx As Integer

    Dim OldQty As Double
    Dim OldSubHPP As Double
    Dim OldSubTotal As Double
    Dim OldSubDisc As Double
    Dim StatusHarga As String
    Dim HargaLama As Double
    Dim HargaBaru As Double
    Dim StatusLokasi As Boolean

    Public Status_Sales As String

    ''' <summary>
    ''' Both flags start as False.
    ''' </summary>
    Dim EditDG As Boolean
    Dim HeadStatus As Boolean
End Class
