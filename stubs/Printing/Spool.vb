' Stand-in for the Windows print spooler's store of queued jobs: the folder "spool" beside the exe, shared by the
' System.Printing stand-in (PrintQueue), the System.Management stand-in (Win32_PrintJob) and the client-PC stand-in
' (stubs/ClientPC, which may compile this file in, or write the same files itself).
'
' Layout (Spool.Folder, by default <folder of the exe>/spool):
'   spool/lastid                  the last job ID handed out, as decimal text
'   spool/<queue>/                one folder per printer queue, named as the printer (matched without regard to case).
'                                 A queue exists when its folder exists or CUPS has a printer of that name.
'   spool/<queue>/paused          an empty marker file, present while the queue is paused
'   spool/<queue>/<id>.job        one file per job; <id> is the job ID, 1 to 32767, unique over all queues
'
' A job file is UTF-8 text, one "Key=Value" line per field, in any order (unknown keys are ignored):
'   Document=Annual report.docx                    document name                 (Win32_PrintJob.Document)
'   Pages=3                                        total pages                   (TotalPages)
'   Owner=alice                                    user account on the client PC (Owner, Notify)
'   Client=192.168.0.21                            IP address of the client PC   (HostPrintQueue = "\\" & Client)
'   Submitted=2024-01-05T14:30:12.0000000+02:00    time submitted, DateTimeOffset round-trip format "o" (TimeSubmitted)
'   Paused=0                                       1 while the job itself is paused, else 0 (StatusMask "1" / "0")
'
' Adding a job (what AddJob does): take the next ID (lastid + 1, after 32767 back to 1, skipping IDs still queued) and
' write it back to lastid; write <id>.tmp in the queue's folder and rename it to <id>.job, so no reader sees half a file.
'
' Printing: a job that is not paused, in a queue that is not paused, is printed whenever the queue is looked at or
' resumed: its file is taken out of the queue and, when CUPS has a printer of the queue's name (lpstat -p NAME), a short
' text naming the job is sent to that printer with lp. Cancelling a job deletes its file.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace Global.System.Printing

    Public NotInheritable Class Spool
        Private Shared m_folder As String
        Private Const MaxJobId As Integer = 32767

        Private Sub New()
        End Sub

        ''' <summary>The spool folder; beside the exe unless set (the client-PC stand-in sets it to the server's).</summary>
        Public Shared Property Folder() As String
            Get
                If m_folder Is Nothing Then
                    m_folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "spool")
                End If
                Return m_folder
            End Get
            Set(ByVal value As String)
                m_folder = value
            End Set
        End Property

        ''' <summary>The folder of the queue with this name (any case), or Nothing when there is none.</summary>
        Public Shared Function FindQueue(ByVal name As String) As String
            If String.IsNullOrEmpty(name) OrElse Not Directory.Exists(Folder) Then Return Nothing
            For Each d As String In Directory.GetDirectories(Folder)
                If String.Equals(Path.GetFileName(d), name, StringComparison.OrdinalIgnoreCase) Then Return d
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The folder of an existing queue: one in the spool folder, or a CUPS printer of that name (its folder is then
        ''' made). Throws for any other name, as opening an unknown printer does.
        ''' </summary>
        Public Shared Function OpenQueue(ByVal name As String) As String
            Dim d As String = FindQueue(name)
            If d Is Nothing AndAlso Not String.IsNullOrEmpty(name) AndAlso name.IndexOfAny(Path.GetInvalidFileNameChars()) < 0 _
                AndAlso HasCupsPrinter(name) Then
                d = Path.Combine(Folder, name)
                Directory.CreateDirectory(d)
            End If
            If d Is Nothing Then Throw New InvalidOperationException("There is no printer queue named """ & name & """.")
            Return d
        End Function

        Public Shared Function IsQueuePaused(ByVal queueDir As String) As Boolean
            Return File.Exists(Path.Combine(queueDir, "paused"))
        End Function

        Public Shared Sub SetQueuePaused(ByVal queueDir As String, ByVal paused As Boolean)
            Dim marker As String = Path.Combine(queueDir, "paused")
            If paused Then
                Directory.CreateDirectory(queueDir)
                If Not File.Exists(marker) Then File.WriteAllText(marker, "")
            ElseIf File.Exists(marker) Then
                File.Delete(marker)
            End If
        End Sub

        ''' <summary>The jobs waiting in a queue, oldest first, after the queue has printed what it may.</summary>
        Public Shared Function QueueJobs(ByVal queueDir As String) As List(Of SpoolJob)
            PrintReadyJobs(queueDir)
            Return ReadJobs(queueDir)
        End Function

        ''' <summary>The jobs waiting in every queue, queue by queue.</summary>
        Public Shared Function AllJobs() As List(Of SpoolJob)
            Dim jobs As New List(Of SpoolJob)
            If Directory.Exists(Folder) Then
                Dim dirs As String() = Directory.GetDirectories(Folder)
                Array.Sort(dirs, StringComparer.OrdinalIgnoreCase)
                For Each d As String In dirs
                    jobs.AddRange(QueueJobs(d))
                Next
            End If
            Return jobs
        End Function

        ''' <summary>Prints every job that is not paused, when the queue itself is not paused.</summary>
        Public Shared Sub PrintReadyJobs(ByVal queueDir As String)
            If IsQueuePaused(queueDir) Then Return
            For Each job As SpoolJob In ReadJobs(queueDir)
                If Not job.Paused Then job.Print()
            Next
        End Sub

        Private Shared Function ReadJobs(ByVal queueDir As String) As List(Of SpoolJob)
            Dim jobs As New List(Of SpoolJob)
            If Directory.Exists(queueDir) Then
                For Each f As String In Directory.GetFiles(queueDir, "*.job")
                    Dim job As SpoolJob = SpoolJob.Read(f)
                    If job IsNot Nothing Then jobs.Add(job)
                Next
            End If
            jobs.Sort(Function(a As SpoolJob, b As SpoolJob) If(a.Submitted = b.Submitted, a.Id.CompareTo(b.Id), a.Submitted.CompareTo(b.Submitted)))
            Return jobs
        End Function

        ''' <summary>Queues a job as a client PC printing to this printer would; returns its job ID.</summary>
        Public Shared Function AddJob(ByVal printer As String, ByVal document As String, ByVal pages As Integer, _
                                      ByVal owner As String, ByVal client As String) As Integer
            Dim queueDir As String = FindQueue(printer)
            If queueDir Is Nothing Then
                queueDir = Path.Combine(Folder, printer)
                Directory.CreateDirectory(queueDir)
            End If
            Dim job As New SpoolJob
            job.Id = NextJobId()
            job.QueueDir = queueDir
            job.FilePath = Path.Combine(queueDir, job.Id & ".job")
            job.Document = document
            job.Pages = pages
            job.Owner = owner
            job.Client = client
            job.Submitted = DateTimeOffset.Now
            job.Save()
            PrintReadyJobs(queueDir)
            Return job.Id
        End Function

        Private Shared Function NextJobId() As Integer
            Directory.CreateDirectory(Folder)
            Dim used As New HashSet(Of Integer)
            For Each d As String In Directory.GetDirectories(Folder)
                For Each f As String In Directory.GetFiles(d, "*.job")
                    Dim n As Integer
                    If Integer.TryParse(Path.GetFileNameWithoutExtension(f), n) Then used.Add(n)
                Next
            Next
            ' lastid is held open without sharing while it is read and written, so two writers take different IDs.
            Dim fs As FileStream = Nothing
            For attempt As Integer = 1 To 100
                Try
                    fs = New FileStream(Path.Combine(Folder, "lastid"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None)
                    Exit For
                Catch ex As IOException
                    If attempt = 100 Then Throw
                    Threading.Thread.Sleep(20)
                End Try
            Next
            Using fs
                Dim buf(CInt(fs.Length) - 1) As Byte
                fs.Read(buf, 0, buf.Length)
                Dim id As Integer
                Integer.TryParse(Encoding.ASCII.GetString(buf).Trim(), id)
                For i As Integer = 1 To MaxJobId
                    id = If(id >= MaxJobId OrElse id < 0, 1, id + 1)
                    If Not used.Contains(id) Then Exit For
                Next
                Dim text As Byte() = Encoding.ASCII.GetBytes(id.ToString(CultureInfo.InvariantCulture))
                fs.SetLength(0)
                fs.Write(text, 0, text.Length)
                Return id
            End Using
        End Function

        ''' <summary>True when CUPS has a printer of this name (lpstat -p NAME succeeds).</summary>
        Public Shared Function HasCupsPrinter(ByVal name As String) As Boolean
            Try
                Using p As Process = StartTool("lpstat", "-p " & Quote(name), False)
                    If Not p.WaitForExit(5000) Then
                        p.Kill()
                        Return False
                    End If
                    Return p.ExitCode = 0
                End Using
            Catch
                Return False
            End Try
        End Function

        ''' <summary>Sends a text to a CUPS printer with lp; False when that fails.</summary>
        Friend Shared Function SendToCups(ByVal printer As String, ByVal title As String, ByVal text As String) As Boolean
            Try
                Using p As Process = StartTool("lp", "-d " & Quote(printer) & " -t " & Quote(title), True)
                    p.StandardInput.Write(text)
                    p.StandardInput.Close()
                    If Not p.WaitForExit(10000) Then Return False
                    Return p.ExitCode = 0
                End Using
            Catch
                Return False
            End Try
        End Function

        Private Shared Function StartTool(ByVal fileName As String, ByVal arguments As String, ByVal withInput As Boolean) As Process
            Dim psi As New ProcessStartInfo(fileName, arguments)
            psi.UseShellExecute = False
            psi.CreateNoWindow = True
            psi.RedirectStandardInput = withInput
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            Return Process.Start(psi)
        End Function

        Private Shared Function Quote(ByVal s As String) As String
            Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
        End Function
    End Class

    ''' <summary>One job file of the spool folder (format at the top of this file).</summary>
    Public Class SpoolJob
        Public Id As Integer
        Public QueueDir As String
        Public FilePath As String
        Public Document As String = ""
        Public Pages As Integer
        Public Owner As String = ""
        Public Client As String = ""
        Public Submitted As DateTimeOffset
        Public Paused As Boolean

        ''' <summary>The queue's name (its folder's name).</summary>
        Public ReadOnly Property QueueName() As String
            Get
                Return Path.GetFileName(QueueDir)
            End Get
        End Property

        ''' <summary>Reads a job file; Nothing when it is gone or its name is not a job ID.</summary>
        Public Shared Function Read(ByVal filePath As String) As SpoolJob
            Dim job As New SpoolJob
            If Not Integer.TryParse(Path.GetFileNameWithoutExtension(filePath), job.Id) Then Return Nothing
            job.FilePath = filePath
            job.QueueDir = Path.GetDirectoryName(filePath)
            Dim lines As String()
            Try
                lines = File.ReadAllLines(filePath, Encoding.UTF8)
                job.Submitted = New DateTimeOffset(File.GetLastWriteTime(filePath))
            Catch ex As IOException
                Return Nothing
            End Try
            For Each line As String In lines
                Dim eq As Integer = line.IndexOf("="c)
                If eq < 0 Then Continue For
                Dim value As String = line.Substring(eq + 1).Trim()
                Select Case line.Substring(0, eq).Trim().ToLowerInvariant()
                    Case "document" : job.Document = value
                    Case "pages" : Integer.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, job.Pages)
                    Case "owner" : job.Owner = value
                    Case "client" : job.Client = value
                    Case "submitted"
                        Dim t As DateTimeOffset
                        If DateTimeOffset.TryParse(value, CultureInfo.InvariantCulture, DateTimeStyles.None, t) Then job.Submitted = t
                    Case "paused" : job.Paused = (value = "1" OrElse String.Equals(value, "true", StringComparison.OrdinalIgnoreCase))
                End Select
            Next
            Return job
        End Function

        ''' <summary>Writes the job file (through a .tmp file, so readers never see half of it).</summary>
        Public Sub Save()
            Dim sb As New StringBuilder
            sb.Append("Document=").Append(Document).Append(vbLf)
            sb.Append("Pages=").Append(Pages.ToString(CultureInfo.InvariantCulture)).Append(vbLf)
            sb.Append("Owner=").Append(Owner).Append(vbLf)
            sb.Append("Client=").Append(Client).Append(vbLf)
            sb.Append("Submitted=").Append(Submitted.ToString("o", CultureInfo.InvariantCulture)).Append(vbLf)
            sb.Append("Paused=").Append(If(Paused, "1", "0")).Append(vbLf)
            Dim tmp As String = Path.ChangeExtension(FilePath, ".tmp")
            File.WriteAllText(tmp, sb.ToString(), New UTF8Encoding(False))
            If File.Exists(FilePath) Then
                File.Replace(tmp, FilePath, Nothing)
            Else
                File.Move(tmp, FilePath)
            End If
        End Sub

        ''' <summary>Pauses or releases the job; nothing happens when it has left the queue.</summary>
        Public Sub SetPaused(ByVal value As Boolean)
            Dim current As SpoolJob = Read(FilePath)
            If current Is Nothing Then Return
            current.Paused = value
            current.Save()
            Paused = value
        End Sub

        ''' <summary>Deletes the job (cancel).</summary>
        Public Sub Remove()
            If File.Exists(FilePath) Then File.Delete(FilePath)
        End Sub

        ''' <summary>
        ''' Takes the job out of the queue and hands it to the CUPS printer of the queue's name, when there is one.
        ''' The file is first renamed, so only one process prints it.
        ''' </summary>
        Public Sub Print()
            Dim claimed As String = FilePath & ".printing"
            Try
                File.Move(FilePath, claimed)
            Catch ex As IOException
                Return
            End Try
            Try
                If Spool.HasCupsPrinter(QueueName) Then
                    Dim text As String = "Print job " & Id & " released by EvdaRex print control" & vbLf & _
                        "Printer:   " & QueueName & vbLf & _
                        "Document:  " & Document & vbLf & _
                        "Pages:     " & Pages & vbLf & _
                        "Owner:     " & Owner & vbLf & _
                        "Client PC: " & Client & vbLf & _
                        "Submitted: " & Submitted.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & vbLf & _
                        "Printed:   " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & vbLf
                    Spool.SendToCups(QueueName, Document, text)
                End If
            Finally
                File.Delete(claimed)
            End Try
        End Sub
    End Class

End Namespace
