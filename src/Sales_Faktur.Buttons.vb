' Event handlers for the sales invoice form's buttons, links, menus and combo boxes. The save
' button asks whether to print the invoice. On Yes it loads a report template into the shared
' Public_Var.cryRpt, filters it to the current invoice, prints it, and then triggers the save menu
' item. On No it saves without printing. The account combo fills the account number from
' Akun_Daftar. Most link labels and menu items forward to a button with PerformClick, so each
' action is handled by one button handler.
Imports System.Data.SqlClient

Partial Public Class Sales_Faktur
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Printing always runs before the save is triggered. Yes prints and then saves, No only saves,
    ''' and Cancel does neither.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Msg = MsgBox("Cetak Faktur Penjualan?", MsgBoxStyle.YesNoCancel)
        If Msg = MsgBoxResult.Yes Then
            GET_System()
            ' Only "Medium" and "Medium Small" have cases. Any other setting value prints nothing,
            ' but the save below still runs.
            ReportType = My.Settings.Ukuran_Faktur
            Try
                ' VB converts the text to a number for this comparison. A total of 0 selects the
                ' "_Empty" templates in the Else branch. Empty or non-numeric text throws here;
                ' the Catch below reports it and the save still follows.
                If txtTotal.Text <> 0 Then
                    Select Case ReportType
                        Case "Medium"
                            ' The shared report document is closed before another template is
                            ' loaded into it.
                            Public_Var.cryRpt.Close()
                            ' The Usaha_Jasa setting selects the Jasa template instead of the
                            ' Medium one. The same choice is made in every branch.
                            If My.Settings.Usaha_Jasa = True Then
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptNota_Jasa.rpt")
                            Else
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium.rpt")
                            End If
                            ' Keeps only the JualDetailTemp rows whose NoFak equals txtNoFak. This
                            ' invoice's lines must already be in that table when printing.
                            cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & txtNoFak.Text & "'"
                            ' GET_Parameter runs after Load, so it works on the template that was
                            ' just loaded.
                            GET_Parameter()
                            CR.ReportSource = Public_Var.cryRpt
                            ' The value "No Printer" leaves the printer that is stored in the
                            ' template.
                            If Not My.Settings.Printer_Name2 = "No Printer" Then
                                Public_Var.cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name2
                            End If

                            Call DBLogon()
                            ' Prints one copy, not collated.
                            cryRpt.PrintToPrinter(1, False, 1, 0)

                        ' Same steps as "Medium", but with the small templates.
                        Case "Medium Small"
                            Public_Var.cryRpt.Close()
                            If My.Settings.Usaha_Jasa = True Then
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptNota_Jasa_Small.rpt")
                            Else
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium_Small.rpt")
                            End If
                            cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & txtNoFak.Text & "'"
                            GET_Parameter()
                            CR.ReportSource = Public_Var.cryRpt
                            If Not My.Settings.Printer_Name2 = "No Printer" Then
                                Public_Var.cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name2
                            End If

                            Call DBLogon()
                            cryRpt.PrintToPrinter(1, False, 1, 0)

                    End Select
                Else
                    ' Zero-total branch: the same sequence as above, using the "_Empty" templates.
                    Select Case ReportType
                        Case "Medium"
                            Public_Var.cryRpt.Close()
                            If My.Settings.Usaha_Jasa = True Then
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptNota_Jasa_Empty.rpt")
                            Else
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium_Empty.rpt")
                            End If
                            cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & txtNoFak.Text & "'"
                            GET_Parameter()
                            CR.ReportSource = Public_Var.cryRpt
                            If Not My.Settings.Printer_Name2 = "No Printer" Then
                                Public_Var.cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name2
                            End If

                            Call DBLogon()
                            cryRpt.PrintToPrinter(1, False, 1, 0)

                        Case "Medium Small"
                            Public_Var.cryRpt.Close()
                            If My.Settings.Usaha_Jasa = True Then
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptNota_Jasa_Small_Empty.rpt")
                            Else
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptNota_Medium_Small_Empty.rpt")
                            End If
                            cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & txtNoFak.Text & "'"
                            GET_Parameter()
                            CR.ReportSource = Public_Var.cryRpt
                            If Not My.Settings.Printer_Name2 = "No Printer" Then
                                Public_Var.cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name2
                            End If

                            Call DBLogon()
                            cryRpt.PrintToPrinter(1, False, 1, 0)

                    End Select
                End If
            Catch ex As Exception
                ' Print errors do not stop the handler, so execution still reaches the save below.
                MsgBox("Error On Printing" + ex.Message, MsgBoxStyle.Critical)
            End Try

            ' ToolStripItem.PerformClick raises Click only when the item is enabled, so the item
            ' is enabled first.
            SimpanToolStripMenuItem.Enabled = True
            SimpanToolStripMenuItem.PerformClick()

        ElseIf Msg = MsgBoxResult.No Then
            SimpanToolStripMenuItem.Enabled = True
            SimpanToolStripMenuItem.PerformClick()
        End If
        ' These resets run for every answer, including Cancel.
        Jenis_Sales = "New"
        Status_Sales = "Sales"
    End Sub

    ''' <summary>
    ''' Looks up the chosen account name and copies column index 3 of the matching row into
    ''' txtNokun. If several rows match, the last one read wins. If none match, txtNokun keeps its
    ''' previous value.
    ''' </summary>
    Private Sub cboAkun_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectedIndexChanged
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Akun_Daftar WHERE NamaAkun=@NamaAkun"
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
        End With
        Try
            Reader = CMD.ExecuteReader
            Do While Reader.Read
                txtNokun.Text = Reader.GetValue(3)
            Loop
        Catch ex As Exception
            ' On failure the message is shown and the connection is closed. The Close after the
            ' Try also runs.
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Choosing an account with the mouse enables the save button and gives it focus. Pressing
    ''' Enter in the combo does the same.
    ''' </summary>
    Private Sub cboAkun_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectionChangeCommitted
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub

    Private Sub cboAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAkun.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Status is set to this form's name before the search form is shown.
    ''' </summary>
    Private Sub btnCariBarang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariBarang.Click
        With Find_Barang
            .Status = "Sales_Faktur"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' The link labels and menu items below only forward to a button, so a change to a button
    ''' handler covers them too.
    ''' </summary>
    Private Sub lblCari_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCari.LinkClicked
        btnCariBarang.PerformClick()
    End Sub

    Private Sub lblBayar_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBayar.LinkClicked
        BayarToolStripMenuItem.PerformClick()
    End Sub

    Private Sub lblClose_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblClose.LinkClicked
        btnClose.PerformClick()
    End Sub

    ''' <summary>
    ''' Enter in the location combo runs CEK_Lokasi, and StatusLokasi is read right after it.
    ''' </summary>
    Private Sub cboLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Lokasi()
            If StatusLokasi = True Then
                ' When EditDG is False, quantity starts at 1. If chkQty is checked, Qty_Entered
                ' runs at once, so one Enter adds quantity 1 without stopping in txtQty. Otherwise
                ' focus moves to txtQty.
                If EditDG = False Then
                    txtQty.Text = 1
                    If chkQty.CheckState = CheckState.Checked Then
                        Call Qty_Entered()
                    Else
                        txtQty.Focus()
                    End If
                Else
                    ' When EditDG is True, the existing quantity is kept and txtQty is only
                    ' selected.
                    txtQty.Select()
                End If
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to btnCariOrder. Both mnuCariOrder and LinkLabel2
    ''' reach it.
    ''' </summary>
    Private Sub btnFindSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariOrder.Click
        With Find_Sales_Order
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuCariOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCariOrder.Click
        btnCariOrder.PerformClick()
    End Sub

    Private Sub mnuCariMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCariMember.Click
        btnCariMember.PerformClick()
    End Sub

    Private Sub mnuCariBarang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCariBarang.Click
        btnCariBarang.PerformClick()
    End Sub

    ''' <summary>
    ''' LinkLabel1 forwards to the member search button, the same as mnuCariMember.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        btnCariMember.PerformClick()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        btnCariOrder.PerformClick()
    End Sub
End Class
