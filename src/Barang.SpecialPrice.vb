' Keeps a special price and its margin percentage over the cost in txtHPP in step with each other.
' Source2 records which box the user is editing. Each TextChanged handler recomputes the other box
' only when its own side is the source, so the two updates do not feed back into each other.
Imports DevComponents.DotNetBar
Partial Public Class Barang
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents txtDisc As System.Windows.Forms.TextBox
    Friend WithEvents txtHarga_GS As System.Windows.Forms.TextBox

    Private Sub txtHarga_GS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHarga_GS.TextChanged
        If Source2 = "Harga_GS" Or Source2 = "Cek" Then
            ' An empty or non-positive cost sets the margin to 0 and stops, which avoids dividing
            ' by zero.
            If txtHPP.Text = "" OrElse txtHPP.Text <= 0 Then
                txtMarginHGS.Text = 0
                Exit Sub
            ElseIf txtHarga_GS.Text = "" Then
                Exit Sub
            End If

            Dim X, Y As Double
            Y = txtHPP.Text
            X = txtHarga_GS.Text
            ' Margin is profit over cost; cost 100 and price 125 give 25, shown as "25.00".
            txtMarginHGS.Text = (((X - Y) / Y) * 100)
            txtMarginHGS.Text = Format(CDec(txtMarginHGS.Text), "###,##0.#0")
        End If

    End Sub

    Private Sub txtMarginHGS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarginHGS.GotFocus
        Source2 = "MarginHGS"
    End Sub

    Private Sub txtMarginHGS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMarginHGS.KeyDown
        ' Key code 13 is Enter, which moves on to the discount box and defaults it to 0.
        If e.KeyCode = 13 And txtMarginHGS.Text <> "" Then
            If txtDisc.Text = "" Then txtDisc.Text = 0
            txtDisc.Select()
        ElseIf e.KeyCode = Keys.Left Then
            txtHarga_GS.Select()
        End If
    End Sub

    Private Sub txtMarginHGS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginHGS.KeyPress
        ' Only digits, the period and backspace (Asc 8) get through; any other key is blanked.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub txtMarginHGS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginHGS.TextChanged
        If Source2 <> "MarginHGS" Then Exit Sub

        If txtHPP.Text = "" OrElse txtHPP.Text <= 0 Then
            Exit Sub
        ElseIf txtMarginHGS.Text = "" Then
            ' An empty margin resets the price to 0.
            txtHarga_GS.Text = 0
        ElseIf Not IsNumeric(txtMarginHGS.Text) Then
            Exit Sub
        Else
            Dim X, Y As Double
            X = txtHPP.Text
            Y = txtMarginHGS.Text
            ' Cost 100 at margin 25 gives 100 + 25 = 125, shown with no decimals and grouped as
            ' "###,##0".
            txtHarga_GS.Text = X + ((Y / 100) * X)
            txtHarga_GS.Text = Format(CDec(txtHarga_GS.Text), "###,##0")
        End If
    End Sub

End Class
