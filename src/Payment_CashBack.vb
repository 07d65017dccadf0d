''' <summary>
''' When the PD setting is on, sends text to a serial device on the configured port: the change
''' amount when the form loads, and a welcome line with Naper centred in 20 characters when OK
''' closes it. Each send opens SP, writes Chr(12) first, then closes; exceptions are swallowed.
''' </summary>
Public Class Payment_CashBack

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        If My.Settings.PD = True Then
            Try
                Dim pjg As Integer = Naper.Length
                Dim LeftMargin As Integer, RightMargin As Integer
                If Naper.Length < 20 Then
                    ' For example, a 7-character Naper gives 13 / 2 = 6.5, which CInt rounds to 6
                    ' on each side.
                    LeftMargin = CInt((20 - Naper.Length) / 2)
                    RightMargin = CInt((20 - Naper.Length) / 2)
                Else
                    LeftMargin = 0 : RightMargin = 0
                End If
                With SP
                    .PortName = My.Settings.Port_Name
                    .Open()
                    .Write(Chr(12))
                    .WriteLine(" " & Space(4) & "Wellcome To" & Space(4) & vbCr)
                    .WriteLine(" " & Space(LeftMargin) & " " & Naper & " " & Space(RightMargin) & " ")
                    .Close()
                End With
            Catch ex As Exception
            Finally
                If SP.IsOpen Then SP.Close()
            End Try
        End If
    End Sub

    Private Sub Payment_CashBack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Settings.PD = True Then
            Try
                With SP
                    .PortName = My.Settings.Port_Name
                    .Open()
                    .Write(Chr(12))
                    .WriteLine("Change :" & vbCr)
                    ' Non-numeric label text makes CDec throw, so nothing more is sent.
                    .WriteLine(" " & Format(CDec(lblKembali.Text), "###,##0") & " ")
                    .Close()
                End With
            Catch ex As Exception
            Finally
                If SP.IsOpen Then SP.Close()
            End Try
        End If
    End Sub
End Class
