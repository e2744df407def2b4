' Stand-in for the WMI provider's answers: Win32_LogicalDisk (this machine's disk C: and its serial number) and
' Win32_PrintJob (the jobs of the spool folder, see stubs/Printing/Spool.vb).
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO

Namespace Global.System.Management

    Friend NotInheritable Class WmiClasses
        Private Sub New()
        End Sub

        ''' <summary>
        ''' One disk, Name "C:", whose VolumeSerialNumber is 8 hex digits derived from /etc/machine-id (else the
        ''' machine name). This never throws: the program treats a failing query as a licensed copy.
        ''' </summary>
        Public Shared Function LogicalDisks() As List(Of ManagementObject)
            Dim values As New Dictionary(Of String, Object)
            values("Name") = "C:"
            values("VolumeSerialNumber") = VolumeSerial()
            Dim list As New List(Of ManagementObject)
            list.Add(New ManagementObject(values, Nothing))
            Return list
        End Function

        Private Shared Function VolumeSerial() As String
            Dim source As String = ""
            Try
                If File.Exists("/etc/machine-id") Then source = File.ReadAllText("/etc/machine-id").Trim()
            Catch
            End Try
            Try
                If source = "" Then source = Environment.MachineName
            Catch
            End Try
            ' FNV-1a over the characters gives a steady 32-bit number for the machine.
            Dim hash As UInteger = 2166136261UI
            For Each c As Char In If(source, "")
                hash = CUInt((CULng(hash Xor CUInt(AscW(c) And &HFFFF)) * 16777619UL) And &HFFFFFFFFUL)
            Next
            Return hash.ToString("X8", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The jobs waiting in every queue of the spool folder, as Win32_PrintJob objects.</summary>
        Public Shared Function PrintJobs() As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            For Each job As Printing.SpoolJob In Printing.Spool.AllJobs()
                Dim values As New Dictionary(Of String, Object)
                values("Name") = job.QueueName & ", " & job.Id
                values("JobId") = CUInt(job.Id)
                values("StatusMask") = If(job.Paused, 1UI, 0UI)
                values("Document") = job.Document
                values("TotalPages") = CUInt(Math.Max(job.Pages, 0))
                values("Owner") = job.Owner
                values("Notify") = job.Owner
                values("HostPrintQueue") = "\\" & job.Client
                values("TimeSubmitted") = ToDmtf(job.Submitted)
                list.Add(New ManagementObject(values, job))
            Next
            Return list
        End Function

        Private Shared Function ToDmtf(ByVal t As DateTimeOffset) As String
            Dim minutes As Integer = CInt(t.Offset.TotalMinutes)
            Return t.ToString("yyyyMMddHHmmss.ffffff", CultureInfo.InvariantCulture) & If(minutes < 0, "-", "+") & _
                Math.Abs(minutes).ToString("000", CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
