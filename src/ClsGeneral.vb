Imports System.Data.OleDb

Imports System.Security.AccessControl

Imports System.Printing
Imports System.Management

Imports System.IO

Public Class ClsGeneral

    ''' <summary>
    ''' Splits a count of seconds into hours, minutes and seconds using Fix truncation, each padded
    ''' to two digits. For 3725, hours are 1, the remaining 125 seconds give 2 minutes, and 5
    ''' seconds are left, giving "01:02:05". Hours above 99 print with more digits.
    ''' </summary>
    Function hhmmssConverter(ByVal intseconds As Integer) As String

        Dim hours1, minutes1, seconds1 As Integer

        hours1 = Fix(intseconds / 3600)
        minutes1 = Fix((intseconds - (hours1 * 3600)) / 60)
        seconds1 = intseconds - (hours1 * 3600) - (minutes1 * 60)
        hhmmssConverter = Format(hours1, "00") & ":" & Format(minutes1, "00") & ":" & Format(seconds1, "00")

    End Function

    ''' <summary>
    ''' Sends a fixed log-off message to a client listening at the given address and port. Every
    ''' failure is swallowed, so the caller cannot tell whether the message was delivered.
    ''' </summary>
    Public Sub LogOffClient(ByVal str_ipno As String, ByVal portNo As String)
        Dim client As New Sockets.TcpClient
        'try connecting
        Try
            ' portNo is a string, converted implicitly to the port number when passed to Connect.
            client.Connect(str_ipno, portNo)
        Catch
        End Try
        'if connection fail, nothing will be send
        Try
            ' If Connect failed, GetStream throws here and the catch only closes the client.
            Dim stream As Sockets.NetworkStream = client.GetStream()
            Dim writer As System.IO.BinaryWriter
            Dim str_send As String
            writer = New System.IO.BinaryWriter(stream)
            str_send = "LogOff01noah"
            ' BinaryWriter writes the string with a length prefix ahead of its bytes, so the
            ' receiver must read it the same way.
            writer.Write(str_send)
            writer.Close()
            stream.Close()
            client.Close()
        Catch
            client.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-part number from the first five characters of the serial, and a serial shorter
    ''' than five characters throws. For "ABCDE", the codes 65+66+67+68 = 266 give 266*1929+2 =
    ''' 513116, and 69*2003 = 138207, so the result is "513116-138207".
    ''' </summary>
    Function ConvertSerialtoPin(ByVal str_SerialNo As String) As String
        Dim asc1, asc2, asc3, asc4 As Integer
        Dim int4L3L2, int1L As Integer
        'get asc first four letter and add
        asc1 = Asc(str_SerialNo("0"))
        ' The quoted indexes are converted to the integer character positions 0 to 4.
        asc2 = Asc(str_SerialNo("1"))
        asc3 = Asc(str_SerialNo("2"))
        asc4 = Asc(str_SerialNo("3"))

        int4L3L2 = asc1 + asc2 + asc3 + asc4
        int1L = Asc(str_SerialNo("4"))
        int4L3L2 = int4L3L2 * (1929) + 2
        int1L = int1L * (2003)

        ConvertSerialtoPin = int4L3L2 & "-" & int1L
    End Function
    ''' <summary>
    ''' Queries WMI logical disks and returns the volume serial number of drive C:. If no C: drive
    ''' is listed the result is Nothing, and if the query throws, a fixed uppercase fallback string
    ''' is returned instead.
    ''' </summary>
    Function getSerialNo() As String
        Try
            Dim items As ManagementObjectCollection
            Dim search As New ManagementObjectSearcher("Select * from Win32_LogicalDisk")
            Dim item As ManagementObject
            Dim name As String
            Dim value As String

            items = search.Get()
            For Each item In items
                name = item("Name")
                value = item("Volumeserialnumber")

                If name = "C:" Then
                    getSerialNo = value
                    Exit For
                End If
            Next
        Catch
            Dim objGeneral As New clsMDBConn
            getSerialNo = UCase("Simba")
        End Try
    End Function

    ''' <summary>
    ''' Pauses the print queue named by g_strPrinter1 on the local machine. This needs
    ''' administrative rights on the print server and queue, and any failure, such as an unknown
    ''' printer name, is silently ignored.
    ''' </summary>
    Public Sub pauseprinter1()
        Try
            Dim s As String = ""
            Dim strPrinterName As String
            ' s starts empty, so the server path is always this machine's UNC name.
            If s = "" Then
                s = "\\" & Environment.MachineName()
            End If
            strPrinterName = g_strPrinter1
            Dim mPrintServer As New PrintServer(s, PrintSystemDesiredAccess.AdministrateServer)
            Dim mPrinterQueue As New PrintQueue(mPrintServer, strPrinterName, PrintSystemDesiredAccess.AdministratePrinter)
            mPrinterQueue.Pause()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same as pauseprinter1, but for the queue named by g_strPrinter2.
    ''' </summary>
    Public Sub pauseprinter2()
        Try
            Dim s As String = ""
            Dim strPrinterName As String
            If s = "" Then
                s = "\\" & Environment.MachineName()
            End If
            strPrinterName = g_strPrinter2
            Dim mPrintServer As New PrintServer(s, PrintSystemDesiredAccess.AdministrateServer)
            Dim mPrinterQueue As New PrintQueue(mPrintServer, strPrinterName, PrintSystemDesiredAccess.AdministratePrinter)
            mPrinterQueue.Pause()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Resumes the queue paused by pauseprinter1, with the same local server, required rights and
    ''' silent failure.
    ''' </summary>
    Public Sub UNpauseprinter1()
        Try
            Dim s As String = ""
            Dim strPrinterName As String
            If s = "" Then
                s = "\\" & Environment.MachineName()
            End If
            strPrinterName = g_strPrinter1
            Dim mPrintServer As New PrintServer(s, PrintSystemDesiredAccess.AdministrateServer)
            Dim mPrinterQueue As New PrintQueue(mPrintServer, strPrinterName, PrintSystemDesiredAccess.AdministratePrinter)
            mPrinterQueue.Resume()
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Resumes the queue named by g_strPrinter2, the counterpart of pauseprinter2.
    ''' </summary>
    Public Sub UNpauseprinter2()
        Try

            Dim s As String = ""
            Dim strPrinterName As String
            If s = "" Then
                s = "\\" & Environment.MachineName()
            End If
            strPrinterName = g_strPrinter2
            Dim mPrintServer As New PrintServer(s, PrintSystemDesiredAccess.AdministrateServer)
            Dim mPrinterQueue As New PrintQueue(mPrintServer, strPrinterName, PrintSystemDesiredAccess.AdministratePrinter)
            mPrinterQueue.Resume()
        Catch
        End Try

    End Sub


End Class
