' Two routines on the MDI parent form each query one table through the shared SQL_Conn and Reader,
' then close both in Finally. CEK_VER loads the database version into DBVer and, if it is below
' AppVer, offers to open DB_Upgrade as a child form and start it. Read_Setting copies one settings
' row into shared fields.
Imports System.Data.SqlClient
Partial Public Class MDI_Parent
    Inherits DevComponents.DotNetBar.Office2007Form

    'COA

    Sub CEK_VER()
        Dim CmD As New SqlClient.SqlCommand
        With CmD
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM Ver"
        End With
        Try
            Reader = CmD.ExecuteReader
            Do While Reader.Read
                ' With several rows the last DB_Ver wins; with no rows DBVer keeps its earlier
                ' value.
                DBVer = Reader("DB_Ver")
            Loop
        Catch ex As Exception
            MsgBox(ex.Message)
            ' On error the version check is skipped, but Finally still closes the reader and
            ' connection.
            Exit Sub
        Finally
            If Reader IsNot Nothing Then Reader.Close()
            SQL_Conn.Close()
        End Try
        ' For example, DBVer 3 and AppVer 4 triggers the prompt; equal or higher versions do
        ' nothing.
        If DBVer < AppVer Then
            Msg = MsgBox("Versi Aplikasi Lebih Besar Dari Versi Database. Upgrade Database Sekarang?", MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.Yes Then
                With DB_Upgrade
                    .MdiParent = Me
                    .Show()
                    .Focus()
                    ' Clicking StartButton in code begins the upgrade with no further user action.
                    .StartButton.PerformClick()
                End With
            End If
        End If
    End Sub

    Sub Read_Setting()
        Dim CmD As New SqlCommand
        With CmD
            .CommandText = "Select * From Settings"
            .Connection = SQL_Conn.Open
        End With
        Try
            Reader = CmD.ExecuteReader
            ' The last row wins. An error, including a null that cannot convert to String, is
            ' reported, and any fields after it keep their previous values.
            Do While Reader.Read
                ' Kas comes from My.Settings, so column 0 is not read.
                Kas = My.Settings.Kas
                Persediaan = Reader.GetValue(1)
                Piutang = Reader.GetValue(2)
                Hutang = Reader.GetValue(3)
                Pendapatan_Penjualan = Reader.GetValue(4)
                HPP = Reader.GetValue(5)
                Biaya_Disc = Reader.GetValue(6)
                Pendapatan_Disc = Reader.GetValue(7)
                Biaya_Retur = Reader.GetValue(8)
                Pendapatan_HPP = Reader.GetValue(9)
                Biaya_HPP = Reader.GetValue(10)
                Pendapatan_Stok = Reader.GetValue(11)
                Biaya_Stok = Reader.GetValue(12)
                Laba_Ditahan = Reader.GetValue(13)
                SimpananPokok = Reader.GetValue(14)
                SimpananWajib = Reader.GetValue(15)
                SimpananSukarela = Reader.GetValue(16)
                Penjualan_Jasa = Reader.GetValue(17)
                PenggunaanStock = Reader.GetValue(18)
                ' Only this field is read by name; the rest depend on Settings keeping columns 1
                ' to 18 in this order.
                HutangPPN = Reader("Hutang_PPN")
            Loop
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Reader IsNot Nothing Then Reader.Close()
            SQL_Conn.Close()
        End Try
    End Sub

End Class
