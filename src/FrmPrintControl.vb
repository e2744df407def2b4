' Lists the local spooler's print jobs for the one or two configured printers in a grid, with the
' sending PC, page count and cost, and releases or cancels jobs that are otherwise held paused.
' Every release follows one pattern: pause every job on the configured queues, resume the queue
' and the chosen job, sleep for a configured delay, then pause the queue again, so that only that
' job is sent on. Single releases and deletions act on the grid's current row. A bulk release
' enqueues the ticked job IDs and lets a timer send them one per tick until the queue is empty.
' WMI supplies the listing, the PrintQueue API does the pausing, resuming and cancelling, and the
' grid is rebuilt after each action.
Imports EvdaRex.ModuleConn
Imports System.Configuration
Imports System.Management
Imports System.Printing

Public Class FrmPrintControl
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' IP-to-PC-name table loaded once in Load; column 0 holds the address and column 1 the name,
    ''' as read by getPCNameKnowingIpaddress.
    ''' </summary>
    Dim mytblPCsIPs As DataTable
    ''' <summary>
    ''' Reset to False at the start of each PopulateGrid pass, and set there when any listed job has
    ''' a status mask other than 0 or 1.
    ''' </summary>
    Public bl_timerclean As Boolean = False
    ''' <summary>
    ''' Rewritten for every listed row in PopulateGrid: it is False only when that row is job
    ''' intJobIDtoPrint with status mask 1, so after the loop it reflects the last listed row.
    ''' </summary>
    Public blPrintSucceful As Boolean = False
    Public intJobIDtoPrint As Integer = 0
    Public strPrinterName As String
    Public strPrice As String
    Public strQTY As String
    ''' <summary>
    ''' These delays are read once when the form is built: a missing key makes CInt yield 0, and a
    ''' non-numeric value throws during construction. Delay 1 is waited before refreshing after an
    ''' action, delay 2 is the minimum job age shown in the grid, and delay 3 is how long a resumed
    ''' queue stays running.
    ''' </summary>
    Public intprintspoolmillisecondsdelay1 As Integer = CInt(ConfigurationManager.AppSettings.Item("printspoolmillisecondsdelay1"))
    Public intprintspoolmillisecondsdelay2 As Integer = CInt(ConfigurationManager.AppSettings.Item("printspoolmillisecondsdelay2"))
    Public intprintspoolmillisecondsdelay3 As Integer = CInt(ConfigurationManager.AppSettings.Item("printspoolmillisecondsdelay3"))
    ''' <summary>
    ''' Tick interval of the bulk print timer, in milliseconds; Load applies it to the timer.
    ''' </summary>
    Public intprinttimer4cleaning As Integer = CInt(ConfigurationManager.AppSettings.Item("printtimer4cleaningmilliseconds"))
    ''' <summary>
    ''' Pending bulk job IDs, held as the grid's cell values. Only the timer removes the head, and
    ''' only once that job is gone from the queues.
    ''' </summary>
    Dim myqueue As Queue = New Queue

    ''' <summary>
    ''' Clears the shared visibility flag that Load sets, so the flag tracks whether this form is
    ''' open.
    ''' </summary>
    Private Sub FrmPrintControl_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        ModuleConn.bl_printcontrolvisible = False
    End Sub

    Private Sub FrmPrintControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        timerPrintMyQueue.Interval = intprinttimer4cleaning

        ' The IP table must be loaded before PopulateGrid, which resolves each job's host through
        ' it.
        Dim [myclass] As clsMDBConn = New clsMDBConn()
        mytblPCsIPs = [myclass].getTblIPvsPCName()


        Call PopulateGrid()
        ModuleConn.bl_printcontrolvisible = True
    End Sub


    ''' <summary>
    ''' Rebuilds the columns and rows from scratch on every call, so a refresh leaves no stale rows.
    ''' The checkbox column is added last and is therefore index 9, which boolEnqueueticked reads.
    ''' Any exception, such as a job name without a comma, ends the fill silently and keeps the rows
    ''' added so far.
    ''' </summary>
    Sub PopulateGrid()
        Try
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()

            DataGridView1.Columns.Add("jobid", "Job ID")
            DataGridView1.Columns("jobid").Width = 70
            DataGridView1.Columns("jobid").ReadOnly = True
            DataGridView1.Columns.Add("pc", "PC")
            DataGridView1.Columns("pc").Width = 100
            DataGridView1.Columns.Add("document", "Name")
            DataGridView1.Columns("document").Width = 140
            DataGridView1.Columns.Add("pages", "Pages")
            DataGridView1.Columns("pages").Width = 50
            DataGridView1.Columns.Add("cost", "Cost (Rands)")
            DataGridView1.Columns("cost").Width = 100
            DataGridView1.Columns.Add("status", "Status")
            DataGridView1.Columns("status").Width = 60
            DataGridView1.Columns.Add("printer", "Printer")
            DataGridView1.Columns("printer").Width = 120
            DataGridView1.Columns.Add("time", "Time")
            DataGridView1.Columns("time").Width = 150
            DataGridView1.Columns.Add("useraccount", "User account")
            DataGridView1.Columns("useraccount").Width = 100
            Dim chk As New DataGridViewCheckBoxColumn()
            DataGridView1.Columns.Add(chk)
            chk.HeaderText = "Tick to print"
            chk.Name = "chk"
            ' Win32_PrintJob returns jobs from every local queue. Its Name property has the form
            ' printer name, comma, job ID, which is why the text before the comma is taken as the
            ' printer throughout this method.
            Dim query As New ObjectQuery("SELECT * FROM Win32_PrintJob")
            Dim search As New ManagementObjectSearcher(query)
            Dim info As ManagementObjectCollection = search.Get()
            Dim cellcount As Integer = 0
            Dim strPCname As String
            bl_timerclean = False
            GroupBox1.Visible = False
            For Each anInfo As ManagementObject In info
                Dim timDate As DateTime
                timDate = ManagementDateTimeConverter.ToDateTime(anInfo("TimeSubmitted"))
                ' VB's And binds tighter than Or, so this reads: old enough and (printer 1, or
                ' printer 2 when two printers are configured). With delay 2 at 5000 a job must be
                ' at least 5 s old; younger jobs are left out until a later refresh.
                If Math.Abs(DateDiff(DateInterval.Second, Now, timDate)) >= ((intprintspoolmillisecondsdelay2 / 1000)) AndAlso (UCase(anInfo("Name").ToString.Remove(anInfo("Name").ToString.IndexOf(","))) = UCase(ModuleConn.g_strPrinter1) Or UCase(anInfo("Name").ToString.Remove(anInfo("Name").ToString.IndexOf(","))) = UCase(ModuleConn.g_strPrinter2) And ModuleConn.g_intNoOfPrinters = 2) Then
                    DataGridView1.Rows.Add()

                    ' Rows are addressed by cellcount, which counts only the rows added, so
                    ' skipped jobs leave no gaps in the grid.
                    DataGridView1.Rows(cellcount).Cells(0).Value = anInfo("JobId").ToString
                    If Convert.ToInt32(anInfo("JobId")) = intJobIDtoPrint And anInfo("StatusMask").ToString = "1" Then
                        blPrintSucceful = False
                    Else
                        blPrintSucceful = True
                    End If
                    Dim strTempIP As String
                    ' HostPrintQueue holds the submitting machine with two leading backslashes;
                    ' Substring(2) turns a value of the form \\host into host for the table
                    ' lookup.
                    strTempIP = anInfo("HostPrintQueue").ToString.Substring(2)
                    strPCname = getPCNameKnowingIpaddress(strTempIP)
                    DataGridView1.Rows(cellcount).Cells(1).Value = strPCname
                    DataGridView1.Rows(cellcount).Cells(2).Value = anInfo("Document").ToString
                    DataGridView1.Rows(cellcount).Cells(3).Value = anInfo("TotalPages").ToString
                    If UCase(anInfo("Name").ToString.Remove(anInfo("Name").ToString.IndexOf(","))) = UCase(ModuleConn.g_strPrinter1) Then
                        ' Cost is the configured per-page rate times the page count, e.g. a rate
                        ' of 0.50 and 3 pages is formatted as 1.50. A job on neither printer name
                        ' keeps an empty cost cell.
                        DataGridView1.Rows(cellcount).Cells(4).Value = Format(ModuleConn.g_dblPrinter1Cost * Convert.ToInt32(anInfo("TotalPages")), "#0.00")
                    ElseIf UCase(anInfo("Name").ToString.Remove(anInfo("Name").ToString.IndexOf(","))) = UCase(ModuleConn.g_strPrinter2) Then
                        DataGridView1.Rows(cellcount).Cells(4).Value = Format(ModuleConn.g_dblPrinter2Cost * Convert.ToInt32(anInfo("TotalPages")), "#0.00")
                    End If
                    ' Masks 0 and 1 are both shown as Paused below; any other value, including a
                    ' combination of bits, sets bl_timerclean.
                    If anInfo("StatusMask").ToString <> "0" And anInfo("StatusMask").ToString <> "1" Then
                        bl_timerclean = True
                    End If
                    If anInfo("StatusMask").ToString = "1" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Paused"
                    ElseIf anInfo("StatusMask").ToString = "0" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Paused"
                    ElseIf anInfo("StatusMask").ToString = "2" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Error"
                    ElseIf anInfo("StatusMask").ToString = "4" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Deleting"
                    ElseIf anInfo("StatusMask").ToString = "8" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Spooling"
                    ElseIf anInfo("StatusMask").ToString = "16" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Printing"
                    ElseIf anInfo("StatusMask").ToString = "32" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Offline"
                    ElseIf anInfo("StatusMask").ToString = "64" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Paperout"
                    ElseIf anInfo("StatusMask").ToString = "128" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Printed"
                    ElseIf anInfo("StatusMask").ToString = "256" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Deleted"
                    ElseIf anInfo("StatusMask").ToString = "512" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Blocked_DevQ"
                    ElseIf anInfo("StatusMask").ToString = "1024" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "User_Intervention_Req"
                    ElseIf anInfo("StatusMask").ToString = "2048" Then
                        DataGridView1.Rows(cellcount).Cells(5).Value = "Restart"
                    Else
                        Try
                            DataGridView1.Rows(cellcount).Cells(5).Value = anInfo("StatusMask").ToString
                        Catch ex As Exception
                        End Try
                    End If

                    ' The printer column holds the text before the comma in Name, without the job
                    ' ID.
                    DataGridView1.Rows(cellcount).Cells(6).Value = anInfo("Name").ToString.Remove(anInfo("Name").ToString.IndexOf(","))
                    DataGridView1.Rows(cellcount).Cells(7).Value = Format(timDate, "HH:mm:ss - dd MMM yyyy")
                    DataGridView1.Rows(cellcount).Cells(8).Value = anInfo("Owner").ToString

                    cellcount += 1
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If ModuleConn.g_intNoOfPrinters = 1 Then
                CancelprintPrinter1()
            ElseIf ModuleConn.g_intNoOfPrinters = 2 Then
                CancelPrintprinter1and2()
            End If
            Call PopulateGrid()


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Shared and independent of the grid. It scans all WMI print jobs, matches the printer name
    ''' case-insensitively and the job ID taken from the Name suffix, deletes the first match and
    ''' returns True. It returns False when nothing matches or when any step throws, including a
    ''' Name without a comma or with a non-numeric suffix.
    ''' </summary>
    Public Shared Function DeletePrintJob(ByVal printerName As String, ByVal printJobID As Integer) As Boolean
        Dim deleteStatus As Boolean = False
        Try
            Dim query1 As String = "SELECT * FROM Win32_PrintJob"
            Dim search1 As ManagementObjectSearcher = New ManagementObjectSearcher(query1)
            Dim info1 As ManagementObjectCollection = search1.Get()

            For Each anInfo1 As ManagementObject In info1
                Dim fullPrinterName As String = anInfo1.Properties("Name").Value.ToString()
                ' Name reads as printer, comma, job ID: element 0 is the printer and element 1 the
                ' ID.
                Dim shortPrinterName As String = fullPrinterName.Split(Convert.ToChar(","))(0)
                Dim currentPrintJobID As Integer = Convert.ToInt32(fullPrinterName.Split(Convert.ToChar(","))(1))
                Dim printDocument As String = anInfo1.Properties("Document").Value.ToString()

                'We check if the print job is the one we want to delete
                If String.Compare(UCase(shortPrinterName), UCase(printerName), True) = 0 AndAlso currentPrintJobID = printJobID Then
                    anInfo1.Delete()
                    deleteStatus = True

                    Exit For
                End If
            Next
        Catch

        End Try

        DeletePrintJob = deleteStatus
    End Function

    ''' <summary>
    ''' Same search as DeletePrintJob, but it calls the WMI Resume method on the match instead of
    ''' deleting it. It returns True only when a match was found and the call did not throw.
    ''' </summary>
    Public Shared Function ResumePrintJob(ByVal printerName As String, ByVal printJobID As Integer) As Boolean
        Dim StartStatus As Boolean = False
        Try
            Dim query1 As String = "SELECT * FROM Win32_PrintJob"
            Dim search1 As ManagementObjectSearcher = New ManagementObjectSearcher(query1)
            Dim info1 As ManagementObjectCollection = search1.Get()

            For Each anInfo1 As ManagementObject In info1
                Dim fullPrinterName As String = anInfo1.Properties("Name").Value.ToString()
                Dim shortPrinterName As String = fullPrinterName.Split(Convert.ToChar(","))(0)
                Dim currentPrintJobID As Integer = Convert.ToInt32(fullPrinterName.Split(Convert.ToChar(","))(1))
                Dim printDocument As String = anInfo1.Properties("Document").Value.ToString()

                If String.Compare(shortPrinterName.ToUpper(), printerName.ToUpper(), True) = 0 AndAlso currentPrintJobID = printJobID Then
                    anInfo1.InvokeMethod("Resume", Nothing)
                    StartStatus = True

                    Exit For
                End If
            Next
        Catch

        End Try

        ResumePrintJob = StartStatus
    End Function


    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Call PopulateGrid()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Chooses the release routine by printer count; a count other than 1 or 2 does nothing.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bl_timerclean = False
        If ModuleConn.g_intNoOfPrinters = 1 Then
            printPrinter1()
        ElseIf ModuleConn.g_intNoOfPrinters = 2 Then
            Printprinter1and2()
        End If
    End Sub
    ''' <summary>
    ''' Releases the job in the grid's current row on printer 1. Any exception, such as no current
    ''' cell or no administrative access to the queue, is swallowed, and the grid is then not
    ''' refreshed.
    ''' </summary>
    Sub printPrinter1()
        Try
            Dim queue As PrintQueue
            Dim pServer As PrintServer
            Dim PrintServerName As String = ""
            ' The name is always empty at this point, so the local machine's UNC name, e.g.
            ' \\PC01, is always used.
            If PrintServerName = "" Then
                PrintServerName = "\\" & System.Environment.MachineName
            End If
            ' The confirmation appears only when the popup setting is 1; answering No returns
            ' before any queue is touched.
            If ModuleConn.g_intPrintingShowPopup = 1 Then
                Dim strText As String
                Dim iAnswer As Integer
                strText = "Job ID: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value & ChrW(10) & _
                    "Name: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value & ChrW(10) & _
                    "Pages: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value & ChrW(10) & _
                    "Cost(" & ModuleConn.g_str_currency & "): " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value & ChrW(10) & _
                    "will be printed, proceed?"
                iAnswer = MsgBox(strText, vbQuestion + vbYesNo)
                If iAnswer <> vbYes Then
                    Exit Sub
                End If
            End If

            Dim Printer1Name As String = g_strPrinter1
            ' The job ID is taken from column 0 of the current row, so the highlighted row, not
            ' the ticked boxes, decides which job is sent.
            Dim jobid As Integer = Convert.ToInt32(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value)

            'Pass both arguments because PrintServerName may be empty
            pServer = New PrintServer(PrintServerName, PrintSystemDesiredAccess.AdministrateServer)


            queue = New PrintQueue(pServer, Printer1Name, PrintSystemDesiredAccess.AdministratePrinter)
            Dim jobInfoCollection As PrintJobInfoCollection = queue.GetPrintJobInfoCollection
            ' Pausing every job first stops the others from printing while the queue is briefly
            ' resumed below.
            For Each jobinfo As PrintSystemJobInfo In jobInfoCollection
                jobinfo.Pause()
            Next
            For Each jobinfo As PrintSystemJobInfo In jobInfoCollection
                ' IDs are compared as text. The matching job is the only one released.
                If (jobinfo.JobIdentifier.ToString = jobid.ToString) Then
                    jobinfo.HostingPrintQueue.Resume()
                    jobinfo.Resume()
                    ' The queue runs only for delay 3 milliseconds before it is paused again; the
                    ' configured value sets how long the spooler has to start sending this job.
                    Threading.Thread.Sleep(intprintspoolmillisecondsdelay3)
                    jobinfo.HostingPrintQueue.Pause()
                    Exit For
                End If
            Next
            ' Waits delay 1 so that the refreshed listing reflects the new job state.
            Threading.Thread.Sleep(intprintspoolmillisecondsdelay1)
            Me.PopulateGrid()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Two-printer form of printPrinter1. Both queues are paused job by job and the chosen ID is
    ''' looked for in each, so an ID that matches on both queues is released on both.
    ''' </summary>
    Sub Printprinter1and2()
        Try
            Dim queue As PrintQueue
            Dim queue2 As PrintQueue
            Dim pServer As PrintServer
            Dim PrintServerName As String = ""
            If PrintServerName = "" Then
                PrintServerName = "\\" & System.Environment.MachineName
            End If
            If ModuleConn.g_intPrintingShowPopup = 1 Then
                Dim strText As String
                Dim iAnswer As Integer
                strText = "Job ID: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value & ChrW(10) & _
                    "Name: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value & ChrW(10) & _
                    "Pages: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value & ChrW(10) & _
                    "Cost(" & ModuleConn.g_str_currency & "): " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value & ChrW(10) & _
                    "will be printed, proceed?"
                iAnswer = MsgBox(strText, vbQuestion + vbYesNo)
                If iAnswer <> vbYes Then
                    Exit Sub
                End If
            End If

            Dim Printer1Name As String = g_strPrinter1
            Dim Printer2Name As String = g_strPrinter2
            Dim jobid As Integer = Convert.ToInt32(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value)

            'Pass both arguments because PrintServerName may be empty
            pServer = New PrintServer(PrintServerName, PrintSystemDesiredAccess.AdministrateServer)


            queue = New PrintQueue(pServer, Printer1Name, PrintSystemDesiredAccess.AdministratePrinter)
            queue2 = New PrintQueue(pServer, Printer2Name, PrintSystemDesiredAccess.AdministratePrinter)

            Dim jobInfoCollection As PrintJobInfoCollection = queue.GetPrintJobInfoCollection
            Dim JobInfoCollection2 As PrintJobInfoCollection = queue2.GetPrintJobInfoCollection

            Dim jobinfo As PrintSystemJobInfo
            Dim jobinfo2 As PrintSystemJobInfo

            For Each jobinfo In jobInfoCollection
                jobinfo.Pause()
            Next
            For Each jobinfo In JobInfoCollection2
                jobinfo.Pause()
            Next
            Dim jobIDded As Integer
            For Each jobinfo In jobInfoCollection
                jobIDded = jobinfo.JobIdentifier
                If (jobIDded.ToString = jobid.ToString) Then
                    jobinfo.HostingPrintQueue.Resume()
                    jobinfo.Resume()
                    Threading.Thread.Sleep(intprintspoolmillisecondsdelay3)
                    jobinfo.HostingPrintQueue.Pause()
                    Exit For
                End If
            Next

            For Each jobinfo2 In JobInfoCollection2
                jobIDded = jobinfo2.JobIdentifier
                If (jobIDded.ToString = jobid.ToString) Then
                    jobinfo2.HostingPrintQueue.Resume()
                    jobinfo2.Resume()
                    Threading.Thread.Sleep(intprintspoolmillisecondsdelay3)
                    jobinfo2.HostingPrintQueue.Pause()
                    Exit For
                End If
            Next
            Threading.Thread.Sleep(intprintspoolmillisecondsdelay1)
            Me.PopulateGrid()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Linear search of the IP table. It returns the address itself when no row matches or when the
    ''' lookup throws, e.g. on a table that failed to load, so the PC column always gets a value.
    ''' </summary>
    Function getPCNameKnowingIpaddress(ByVal strIPAddress As String) As String
        Try
            Dim r As Integer
            For r = 0 To mytblPCsIPs.Rows.Count - 1
                If strIPAddress = mytblPCsIPs.Rows(r)(0) Then
                    getPCNameKnowingIpaddress = mytblPCsIPs.Rows(r)(1)
                    Exit Function
                End If
            Next
            getPCNameKnowingIpaddress = strIPAddress
        Catch ex As Exception
            getPCNameKnowingIpaddress = strIPAddress
        End Try

    End Function

    ''' <summary>
    ''' Permanently cancels the current row's job on printer 1. Unlike a release, this always asks
    ''' for confirmation, and it has no local Try, so exceptions reach the handler in
    ''' btnDelete_Click.
    ''' </summary>
    Sub CancelprintPrinter1()
        Dim queue As PrintQueue
        Dim pServer As PrintServer
        Dim PrintServerName As String = ""
        If PrintServerName = "" Then
            PrintServerName = "\\" & System.Environment.MachineName
        End If

        Dim strText As String
        Dim iAnswer As Integer
        strText = "Job ID: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value & ChrW(10) & _
            "Name: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value & ChrW(10) & _
            "Pages: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value & ChrW(10) & _
            "Cost(" & ModuleConn.g_str_currency & "): " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value & ChrW(10) & _
            "will be parmanently deleted, proceed?"
        iAnswer = MsgBox(strText, vbQuestion + vbYesNo)
        If iAnswer <> vbYes Then
            Exit Sub
        End If

        Dim Printer1Name As String = g_strPrinter1
        Dim jobid As Integer = Convert.ToInt32(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value)

        'Pass both arguments because PrintServerName may be empty
        pServer = New PrintServer(PrintServerName, PrintSystemDesiredAccess.AdministrateServer)

        queue = New PrintQueue(pServer, Printer1Name, PrintSystemDesiredAccess.AdministratePrinter)
        Dim jobInfoCollection As PrintJobInfoCollection = queue.GetPrintJobInfoCollection
        ' All jobs are paused first, so the rest of the queue stays held after the cancel.
        For Each jobinfo As PrintSystemJobInfo In jobInfoCollection
            jobinfo.Pause()
        Next
        For Each jobinfo As PrintSystemJobInfo In jobInfoCollection
            If (jobinfo.JobIdentifier.ToString = jobid.ToString) Then
                jobinfo.Cancel()
                Exit For
            End If
        Next
        Threading.Thread.Sleep(intprintspoolmillisecondsdelay1)
        Me.PopulateGrid()

    End Sub
    ''' <summary>
    ''' Two-printer form of CancelprintPrinter1: the ID is looked for and cancelled on each queue.
    ''' </summary>
    Sub CancelPrintprinter1and2()
        Dim queue As PrintQueue
        Dim queue2 As PrintQueue
        Dim pServer As PrintServer
        Dim PrintServerName As String = ""
        If PrintServerName = "" Then
            PrintServerName = "\\" & System.Environment.MachineName
        End If


        Dim strText As String
        Dim iAnswer As Integer
        strText = "Job ID: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value & ChrW(10) & _
            "Name: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value & ChrW(10) & _
            "Pages: " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value & ChrW(10) & _
            "Cost(" & ModuleConn.g_str_currency & "): " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value & ChrW(10) & _
            "will be parmanently deleted, proceed?"
        iAnswer = MsgBox(strText, vbQuestion + vbYesNo)
        If iAnswer <> vbYes Then
            Exit Sub
        End If

        Dim Printer1Name As String = g_strPrinter1
        Dim Printer2Name As String = g_strPrinter2
        Dim jobid As Integer = Convert.ToInt32(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value)

        'Pass both arguments because PrintServerName may be empty
        pServer = New PrintServer(PrintServerName, PrintSystemDesiredAccess.AdministrateServer)

        queue = New PrintQueue(pServer, Printer1Name, PrintSystemDesiredAccess.AdministratePrinter)
        queue2 = New PrintQueue(pServer, Printer2Name, PrintSystemDesiredAccess.AdministratePrinter)
        Dim jobInfoCollection As PrintJobInfoCollection = queue.GetPrintJobInfoCollection
        Dim JobInfoCollection2 As PrintJobInfoCollection = queue2.GetPrintJobInfoCollection
        For Each jobinfo As PrintSystemJobInfo In jobInfoCollection
            jobinfo.Pause()
        Next
        For Each jobinfo As PrintSystemJobInfo In JobInfoCollection2
            jobinfo.Pause()
        Next
        Dim jobIDded As Integer
        For Each jobinfo As PrintSystemJobInfo In jobInfoCollection
            jobIDded = jobinfo.JobIdentifier
            If (jobIDded.ToString = jobid.ToString) Then
                jobinfo.Cancel()
                Exit For
            End If
        Next
        For Each jobinfo As PrintSystemJobInfo In JobInfoCollection2
            jobIDded = jobinfo.JobIdentifier
            If (jobIDded.ToString = jobid.ToString) Then
                jobinfo.Cancel()
                Exit For
            End If
        Next
        Threading.Thread.Sleep(intprintspoolmillisecondsdelay1)
        Me.PopulateGrid()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub btnPrintBulk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintBulk.Click
        boolEnqueueticked()
    End Sub

    ''' <summary>
    ''' Returns False when the grid shows no job (the early exit leaves the default False) or when
    ''' nothing is ticked. It returns True after starting the timer. IDs are appended to whatever
    ''' the queue already holds.
    ''' </summary>
    Function boolEnqueueticked() As Boolean
        ' When the grid holds only the empty new row, the cell is Nothing, which compares equal to
        ' 0.
        If DataGridView1.Rows(0).Cells(0).Value = 0 Then
            MsgBox("No documents are available for printing!", MsgBoxStyle.Critical)
            Exit Function
        End If
        Dim j As Integer

        For j = 0 To Me.DataGridView1.RowCount - 1
            ' Ticked means the checkbox column, index 9, reads True; rows whose job ID cell is
            ' empty are skipped.
            If Me.DataGridView1.Rows(j).Cells(0).Value <> "" And UCase(Me.DataGridView1.Rows(j).Cells(9).Value) = UCase("True") Then
                GroupBox1.Visible = True
                lblprinting.Text = "Preparing to print...."
                myqueue.Enqueue(Me.DataGridView1.Rows(j).Cells(0).Value)

            End If
        Next
        If myqueue.Count = 0 Then
            MsgBox("Please select jobs to print!", MsgBoxStyle.Critical)
            Return False
        End If
        timerPrintMyQueue.Enabled = True
        Return True

    End Function

    ''' <summary>
    ''' Sends the head of myqueue once per tick. An empty queue makes Peek throw, and that is the
    ''' stop condition: the timer is disabled, the grid is refreshed and the progress box is hidden.
    ''' </summary>
    Private Sub timerPrintMyQueue_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerPrintMyQueue.Tick
        Dim jobid As Integer
        Try
            jobid = CInt(myqueue.Peek)
            GroupBox1.Visible = True
            lblprinting.Text = "Busy printing JOBID:" & jobid
        Catch ex As Exception
            Try
                timerPrintMyQueue.Enabled = False
                PopulateGrid()
            Catch
            End Try
            GroupBox1.Visible = False
            Exit Sub
        End Try

        Try
            ' bl_ok stays True only when the head ID is found on none of the configured queues.
            Dim bl_ok As Boolean = True
            If ModuleConn.g_intNoOfPrinters = 2 Then
                Dim queue As PrintQueue
                Dim queue2 As PrintQueue
                Dim pServer As PrintServer
                Dim PrintServerName As String = ""
                If PrintServerName = "" Then
                    PrintServerName = "\\" & System.Environment.MachineName
                End If

                Dim Printer1Name As String = g_strPrinter1
                Dim Printer2Name As String = g_strPrinter2

                'Pass both arguments because PrintServerName may be empty
                pServer = New PrintServer(PrintServerName, PrintSystemDesiredAccess.AdministrateServer)


                queue = New PrintQueue(pServer, Printer1Name, PrintSystemDesiredAccess.AdministratePrinter)
                queue2 = New PrintQueue(pServer, Printer2Name, PrintSystemDesiredAccess.AdministratePrinter)

                Dim jobInfoCollection As PrintJobInfoCollection = queue.GetPrintJobInfoCollection
                Dim JobInfoCollection2 As PrintJobInfoCollection = queue2.GetPrintJobInfoCollection

                Dim jobinfo As PrintSystemJobInfo
                Dim jobinfo2 As PrintSystemJobInfo

                ' Holding every job on both queues makes the resumed job the only one that can be
                ' sent.
                For Each jobinfo In jobInfoCollection
                    jobinfo.Pause()
                Next
                For Each jobinfo In JobInfoCollection2
                    jobinfo.Pause()
                Next

                For Each jobinfo In jobInfoCollection
                    ' There is no Exit For here, so every entry with this ID is released.
                    If (jobinfo.JobIdentifier = jobid) Then
                        bl_ok = False
                        jobinfo.HostingPrintQueue.Resume()
                        jobinfo.Resume()
                        Threading.Thread.Sleep(intprintspoolmillisecondsdelay3)
                        jobinfo.HostingPrintQueue.Pause()

                    End If
                Next

                For Each jobinfo2 In JobInfoCollection2
                    If (jobinfo2.JobIdentifier = jobid) Then
                        bl_ok = False
                        jobinfo2.HostingPrintQueue.Resume()
                        jobinfo2.Resume()
                        Threading.Thread.Sleep(intprintspoolmillisecondsdelay3)
                        jobinfo2.HostingPrintQueue.Pause()

                    End If
                Next
                ' The head is dequeued only once its job has left the queues. While the job is
                ' still listed it stays at the head and is released again on the next tick.
                ' Example: job 12 is still listed on the first two ticks, is absent on the third
                ' and is dequeued then.
                If bl_ok = True Then
                    Try
                        ' The head holds the grid's cell text, and this late-bound comparison with
                        ' the Integer is numeric. The check guards against removing an entry other
                        ' than the one processed.
                        If (myqueue.Peek = jobid) Then
                            myqueue.Dequeue()
                        End If
                    Catch
                    End Try
                End If

            ElseIf ModuleConn.g_intNoOfPrinters = 1 Then
                ' Single-printer form of the same step, using printer 1 only.
                Dim queue As PrintQueue
                Dim pServer As PrintServer
                Dim PrintServerName As String = ""
                If PrintServerName = "" Then
                    PrintServerName = "\\" & System.Environment.MachineName
                End If

                Dim Printer1Name As String = g_strPrinter1

                'Pass both arguments because PrintServerName may be empty
                pServer = New PrintServer(PrintServerName, PrintSystemDesiredAccess.AdministrateServer)


                queue = New PrintQueue(pServer, Printer1Name, PrintSystemDesiredAccess.AdministratePrinter)

                Dim jobInfoCollection As PrintJobInfoCollection = queue.GetPrintJobInfoCollection

                Dim jobinfo As PrintSystemJobInfo


                For Each jobinfo In jobInfoCollection
                    jobinfo.Pause()
                Next

                For Each jobinfo In jobInfoCollection
                    If (jobinfo.JobIdentifier = jobid) Then
                        bl_ok = False
                        jobinfo.HostingPrintQueue.Resume()
                        jobinfo.Resume()
                        Threading.Thread.Sleep(intprintspoolmillisecondsdelay3)
                        jobinfo.HostingPrintQueue.Pause()

                    End If
                Next


                If bl_ok = True Then
                    Try
                        If (myqueue.Peek = jobid) Then
                            myqueue.Dequeue()
                        End If
                    Catch
                    End Try
                End If
            End If

            ' The timer is re-enabled after both success and failure, so an error in one tick
            ' retries the same head on the next tick.
            timerPrintMyQueue.Enabled = True
        Catch ex As Exception

            timerPrintMyQueue.Enabled = True
        End Try

    End Sub


End Class
