' Stand-in for the client-PC program (the one on each internet-cafe PC; it is not in this repository): it sends
' requests to the EvdaRex server on TCP 27923, listens for the server's commands on TCP 27924 and prints to the
' shop printer through the spool folder (../Printing/Spool.vb). Layouts of every message: shared notes, protocol.md.
Imports System.Collections.Generic
Imports System.IO
Imports System.Net.Sockets
Imports System.Printing

Module Program
    Const ServerPort As Integer = 27923   ' the server listens on int_portno - 1
    Const ClientPort As Integer = 27924   ' the server sends its commands to int_portno

    Function Main(ByVal args As String()) As Integer
        Dim words As New List(Of String)
        Dim opts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim i As Integer = 0
        While i < args.Length
            Select Case args(i).ToLowerInvariant()
                Case "--spool", "--owner", "--client", "--bind"
                    If i + 1 >= args.Length Then Return Usage("no value after " & args(i))
                    opts(args(i)) = args(i + 1)
                    i += 1
                Case Else
                    words.Add(args(i))
            End Select
            i += 1
        End While
        If words.Count = 0 Then Return Usage(Nothing)
        Try
            Select Case words(0).ToLowerInvariant()
                Case "send"
                    If words.Count < 3 Then Return Usage("send needs HOST and CODE")
                    Return Send(words(1), words(2), String.Join(",", words.GetRange(3, words.Count - 3).ToArray()))
                Case "listen"
                    Dim count As Integer = 0
                    If words.Count > 2 OrElse (words.Count = 2 AndAlso Not (Integer.TryParse(words(1), count) AndAlso count > 0)) Then
                        Return Usage("listen takes at most one number, N > 0")
                    End If
                    Dim bindAddr As IPAddress = IPAddress.Loopback
                    If opts.ContainsKey("--bind") AndAlso Not IPAddress.TryParse(opts("--bind"), bindAddr) Then
                        Return Usage("--bind needs an IP address")
                    End If
                    Return Listen(bindAddr, count)
                Case "print"
                    Dim pages As Integer
                    If words.Count <> 4 Then Return Usage("print needs PRINTER DOCUMENT PAGES")
                    If Not Integer.TryParse(words(3), pages) OrElse pages < 0 Then Return Usage("PAGES must be a whole number")
                    Return PrintJob(words(1), words(2), pages, opts)
                Case Else
                    Return Usage("unknown command " & words(0))
            End Select
        Catch ex As Exception
            Console.Error.WriteLine("ClientPC: " & ex.Message)
            Return 1
        End Try
    End Function

    Function Usage(ByVal problem As String) As Integer
        If problem IsNot Nothing Then Console.Error.WriteLine("ClientPC: " & problem)
        Console.Error.WriteLine( _
            "Usage (stand-in for the client-PC program):" & vbLf & _
            "  ClientPC send HOST CODE [FIELD...]" & vbLf & _
            "      Writes ""<FIELDS><CODE>dzin"" (one BinaryWriter string; FIELDs joined with commas, CODE padded to" & vbLf & _
            "      2 digits) to HOST:" & ServerPort & " and prints each reply string, one a line, until the server closes." & vbLf & _
            "      e.g. send 127.0.0.1 01 123,PC1    send 127.0.0.1 03 PC1,123,    send 127.0.0.1 05 x" & vbLf & _
            "  ClientPC listen [N] [--bind ADDR]" & vbLf & _
            "      Prints each command string received on port " & ClientPort & " (e.g. Shutdown02noah), one a line;" & vbLf & _
            "      stops after N strings, else runs until killed. ADDR is 127.0.0.1 unless given (0.0.0.0: all)." & vbLf & _
            "  ClientPC print PRINTER DOCUMENT PAGES [--owner NAME] [--client IP] [--spool DIR]" & vbLf & _
            "      Adds a job to the spool folder, as this PC printing to the shop printer. NAME: this user;" & vbLf & _
            "      IP: 127.0.0.1; DIR: --spool, else $EVDAREX_SPOOL, else the EvdaRex build's spool folder," & vbLf & _
            "      <exe folder>/../../../../../src/bin/Debug/net48/spool." & vbLf & _
            "Exit code: 0 done, 1 failed, 2 bad arguments.")
        Return 2
    End Function

    Function Send(ByVal host As String, ByVal code As String, ByVal fields As String) As Integer
        If Not (code Like "#" OrElse code Like "##") Then Return Usage("CODE must be 1 or 2 digits, e.g. 01")
        Using client As New TcpClient()
            client.Connect(host, ServerPort)
            client.ReceiveTimeout = 30000
            Dim stream As NetworkStream = client.GetStream()
            Dim writer As New BinaryWriter(stream)
            Dim reader As New BinaryReader(stream)
            writer.Write(fields & code.PadLeft(2, "0"c) & "dzin")
            writer.Flush()
            Try
                Do
                    Console.WriteLine(reader.ReadString())
                    Console.Out.Flush()
                Loop
            Catch ex As EndOfStreamException
                ' The server closed the connection: no more replies.
            Catch ex As IOException
                Console.Error.WriteLine("ClientPC: " & ex.Message)
            End Try
        End Using
        Return 0
    End Function

    Function Listen(ByVal bindAddr As IPAddress, ByVal count As Integer) As Integer
        Dim listener As New TcpListener(bindAddr, ClientPort)
        listener.Start()
        Console.Error.WriteLine("ClientPC: listening on " & bindAddr.ToString() & ":" & ClientPort)
        Dim received As Integer = 0
        While count = 0 OrElse received < count
            Using client As TcpClient = listener.AcceptTcpClient()
                client.ReceiveTimeout = 10000
                Dim reader As New BinaryReader(client.GetStream())
                Try
                    While count = 0 OrElse received < count
                        Console.WriteLine(reader.ReadString())
                        Console.Out.Flush()
                        received += 1
                    End While
                Catch ex As IOException
                    ' End of this connection (the server writes one string and closes).
                End Try
            End Using
        End While
        listener.Stop()
        Return 0
    End Function

    Function PrintJob(ByVal printer As String, ByVal document As String, ByVal pages As Integer, _
                      ByVal opts As Dictionary(Of String, String)) As Integer
        If opts.ContainsKey("--spool") Then
            Spool.Folder = Path.GetFullPath(opts("--spool"))
        ElseIf Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("EVDAREX_SPOOL")) Then
            Spool.Folder = Path.GetFullPath(Environment.GetEnvironmentVariable("EVDAREX_SPOOL"))
        Else
            Spool.Folder = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, _
                "../../../../../src/bin/Debug/net48/spool"))
        End If
        Dim owner As String = If(opts.ContainsKey("--owner"), opts("--owner"), Environment.UserName)
        Dim client As String = If(opts.ContainsKey("--client"), opts("--client"), "127.0.0.1")
        Dim id As Integer = Spool.AddJob(printer, document, pages, owner, client)
        Dim queueDir As String = Spool.FindQueue(printer)
        If File.Exists(Path.Combine(queueDir, id & ".job")) Then
            Console.WriteLine("job " & id & " queued in " & queueDir)
        Else
            Console.WriteLine("job " & id & " printed at once (queue not paused): " & queueDir)
        End If
        Return 0
    End Function
End Module
