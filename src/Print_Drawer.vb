' Sends a string unchanged to a Windows printer through the winspool spooler API. PrintRaw copies
' the text to unmanaged ANSI memory, opens the printer, and runs a RAW document with one page and
' one write before closing the printer. Two entry points call it: the module's OpenCashdrawer,
' which takes the printer name and data from settings, and Drawer's, which uses fixed values.
' Neither checks the result.
Imports System.Runtime.InteropServices


Module mdlprint

    ' Structure and API declarions:
    Public Class RawPrinter
        ''' <summary>
        ''' The sequential Unicode layout matches the level-1 document info that StartDocPrinter
        ''' receives. pOutputFile stays Nothing and is passed as a null pointer, so output goes to
        ''' the printer.
        ''' </summary>
        <StructLayoutAttribute(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
      Structure DOCINFO
            <MarshalAs(UnmanagedType.LPWStr)> Public pDocName As String
            <MarshalAs(UnmanagedType.LPWStr)> Public pOutputFile As String
            <MarshalAs(UnmanagedType.LPWStr)> Public pDataType As String
        End Structure

        ''' <summary>
        ''' SetLastError lets Marshal.GetLastWin32Error report the cause after any of these calls
        ''' returns False.
        ''' </summary>
        <DllImportAttribute("winspool.drv", EntryPoint:="OpenPrinterW", _
          SetLastError:=True, CharSet:=CharSet.Unicode, _
          ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function OpenPrinter(ByVal printerName As String, ByRef hPrinter As IntPtr,
        ByVal printerDefaults As Integer) As Boolean
        End Function

        <DllImportAttribute("winspool.drv", CharSet:=CharSet.Unicode, _
          EntryPoint:="ClosePrinter", SetLastError:=True, _
          ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Boolean
        End Function

        <DllImportAttribute("winspool.drv", CharSet:=CharSet.Unicode, _
          EntryPoint:="StartDocPrinterW", SetLastError:=True, _
          ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal level As Integer, ByRef documentInfo As DOCINFO) As Boolean
        End Function

        <DllImportAttribute("winspool.drv", CharSet:=CharSet.Unicode, _
          EntryPoint:="EndDocPrinter", SetLastError:=True, _
          ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function EndDocPrinter(ByVal hPrinter As IntPtr) As Boolean
        End Function

        <DllImportAttribute("winspool.drv", CharSet:=CharSet.Unicode, _
          EntryPoint:="StartPagePrinter", SetLastError:=True, _
          ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function StartPagePrinter(ByVal hPrinter As IntPtr) As Boolean
        End Function

        <DllImportAttribute("winspool.drv", CharSet:=CharSet.Unicode, _
          EntryPoint:="EndPagePrinter", SetLastError:=True, _
          ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function EndPagePrinter(ByVal hPrinter As IntPtr) As Boolean
        End Function

        <DllImportAttribute("winspool.drv", CharSet:=CharSet.Unicode, _
          EntryPoint:="WritePrinter", SetLastError:=True, _
          ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function WritePrinter(ByVal hPrinter As IntPtr, ByVal buffer As IntPtr, ByVal bufferLength As Integer, ByRef bytesWritten As Integer) As Boolean
        End Function


        Public Shared Function PrintRaw(printerName As String, origString As String) As Boolean
            Dim pos_hPrinter As New IntPtr(0)
            Dim dwIncount As Integer
            Dim strLenth As Integer
            Dim pUnmanagedRawText As IntPtr
            Dim pos_di As New DOCINFO
            strLenth = origString.Length
            ' In single-byte code pages the ANSI copy uses one byte per character, which is why
            ' the character count serves as the byte length for WritePrinter.
            pUnmanagedRawText = Marshal.StringToCoTaskMemAnsi(origString)
            pos_di.pDocName = "Drawer"
            ' The RAW data type passes the bytes to the device without driver rendering.
            pos_di.pDataType = "RAW"
            Try
                ' These calls report failure through their Boolean result, not through exceptions,
                ' so each result is checked and False is returned when one fails. The order
                ' must stay as is: document, page, write, end page, end document, close.
                If Not OpenPrinter(printerName, pos_hPrinter, 0) Then Return False
                Dim ok As Boolean = False
                If StartDocPrinter(pos_hPrinter, 1, pos_di) Then
                    If StartPagePrinter(pos_hPrinter) Then
                        ok = WritePrinter(pos_hPrinter, pUnmanagedRawText, strLenth, dwIncount)
                        ' EndPagePrinter sits before AndAlso so it runs even after a failed write;
                        ' swapping the operands would skip it whenever ok is False.
                        ok = EndPagePrinter(pos_hPrinter) AndAlso ok
                    End If
                    ' The document is ended whenever it was started, whatever the page or write
                    ' outcome.
                    ok = EndDocPrinter(pos_hPrinter) AndAlso ok
                End If
                ' Close runs after every successful open unless an exception interrupts, and its
                ' result does not affect the return value.
                ClosePrinter(pos_hPrinter)
                Return ok
            Catch e As Exception
                MsgBox("Error occurred: " + e.ToString())
                Return False
            Finally
                ' Finally frees the unmanaged copy on every path, including the early Return
                ' False.
                Marshal.FreeCoTaskMem(pUnmanagedRawText)
            End Try
        End Function
    End Class


    Public Sub OpenCashdrawer()
        ' The Boolean result is dropped, so a failed print is silent; only exceptions surface,
        ' through PrintRaw's message box.
        RawPrinter.PrintRaw(My.Settings.Printer_Name, My.Settings.DrawCode)
    End Sub
End Module

Public Class Drawer
    ''' <summary>
    ''' Works like the module's OpenCashdrawer but uses a fixed printer name and command instead of
    ''' settings, and it also ignores the result.
    ''' </summary>
    Public Sub OpenCashdrawer()
        Dim cstPrinterCommand As String = Chr(27) & "p0@@"
        ' Please note you must use your printer name, and not the Printer Description by using this method 
        'Because the Real name of the printer is called only by Control Panels>Printers and Faxes 
        Dim cstPrinterName As String = "Your receipt printer name"
        RawPrinter.PrintRaw(cstPrinterName, cstPrinterCommand)
    End Sub
End Class
