Imports System.IO
Imports System.Printing

' Print control (Form1's Print Control button, FrmPrintControl) and its settings (frmPrintMonitorSettings),
' on the spool folder beside the test exe. Each test starts and ends with the shop queues PDF and PDF2 empty
' and leaves their paused state as it found it.
Public Class PrintControlTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so both queues are opened again per
    ''' test; OpenQueue returns the folder that holds that printer's job files, which every helper
    ''' here reads or deletes from.
    ''' </summary>
    Private ReadOnly q1 As String = Spool.OpenQueue("PDF"), q2 As String = Spool.OpenQueue("PDF2")
    ''' <summary>
    ''' The paused states are read before StartLicensed or print control change them, so Dispose can
    ''' put each queue back the way it was found.
    ''' </summary>
    Private ReadOnly paused1 As Boolean = Spool.IsQueuePaused(q1), paused2 As Boolean = Spool.IsQueuePaused(q2)

    Public Sub New()
        ' Leftover jobs from an earlier run would change the grid's row counts and IDs, so both
        ' folders are emptied first.
        ClearQueues()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes any print control window a failed assertion left open before its queues are
        ' emptied; ToList takes a copy because closing a form removes it from OpenForms while the
        ' loop would still be walking it.
        For Each f In Application.OpenForms.OfType(Of FrmPrintControl)().ToList()
            f.Close()
        Next
        ClearQueues()
        Spool.SetQueuePaused(q1, paused1)
        Spool.SetQueuePaused(q2, paused2)
    End Sub

    Private Sub ClearQueues()
        ' Each job is one file named by its ID with the .job extension, the same name Queued
        ' checks, so deleting these files removes the jobs.
        For Each f In Directory.GetFiles(q1, "*.job").Concat(Directory.GetFiles(q2, "*.job"))
            File.Delete(f)
        Next
    End Sub

    ' Licensed start-up with two printers, PDF at 1.5 and PDF2 at 2 a page; PC11 has logged on from 127.0.0.1.
    Private Sub StartLicensed()
        FreshDatabase()
        Assert.True(New clsMDBConn().EditPrintControlSettings("PDF", "1.5", "PDF2", "2", "2", "0"))
        Assert.True(New clsMDBConn().MakePCBusyB("PC11", 1, "127.0.0.1"))
        ' bl_licenced is a shared flag, so it is set only around startPrinters and reset in
        ' Finally, keeping every other test in trial mode even if startPrinters throws.
        bl_licenced = True
        Try
            startPrinters()
        Finally
            bl_licenced = False
        End Try
    End Sub

    ' A job printed by PC11 (as the ClientPC stand-in's print command does), submitted a minute ago:
    ' print control leaves out jobs younger than printspoolmillisecondsdelay2.
    Private Function QueueJob(ByVal printer As String, ByVal document As String, ByVal pages As Integer) As Integer
        ' AddJob returns the new job's ID, and the job's file is then found in that printer's
        ' folder as the ID plus ".job".
        Dim id = Spool.AddJob(printer, document, pages, "alice", "127.0.0.1")
        Dim job = SpoolJob.Read(Path.Combine(Spool.OpenQueue(printer), id & ".job"))
        ' The job is backdated by one minute and saved back to its file, so the age check sees it
        ' as old enough to list.
        job.Submitted = DateTimeOffset.Now.AddMinutes(-1)
        job.Save()
        Return id
    End Function

    Private Function Queued(ByVal queue As String, ByVal id As Integer) As Boolean
        Return File.Exists(Path.Combine(queue, id & ".job"))
    End Function

    Private Function Cells(ByVal f As FrmPrintControl, ByVal row As Integer) As String()
        ' Only the first nine cells are read, as text; column 9 holds the tick box, which the
        ' ticked test sets directly.
        Return Enumerable.Range(0, 9).Select(Function(c) CStr(f.DataGridView1.Rows(row).Cells(c).Value)).ToArray()
    End Function

    ' Opened directly; the waits between releases are cut short.
    Private Function OpenPrintControl() As FrmPrintControl
        Dim f As New FrmPrintControl
        ' With both delays at zero and a 50 ms timer, releasing a ticked job finishes well inside
        ' the 20-second wait used below.
        f.intprintspoolmillisecondsdelay1 = 0
        f.intprintspoolmillisecondsdelay3 = 0
        f.Show()
        f.timerPrintMyQueue.Interval = 50
        Return f
    End Function

    <Fact>
    Public Sub SettingsAreSavedAndShownAgain()
        FreshDatabase()
        Dim f As New frmPrintMonitorSettings
        f.Show()
        f.CombNoOfPrinters.SelectedItem = "2"
        f.CombPrinter1.Text = "PDF2"
        f.txtP1Cost.Text = "0.5"
        f.CombPrinter2.Text = "PDF"
        f.txtP2Cost.Text = "3"
        f.chkShowPopup.Checked = True
        Click(f, f.btnSave)
        Assert.Contains("Print control settings saved! The changes will take effect when EvdaRex is started again.", Messages)
        Dim row = Rows("Select PrinterName1, P1costPerPage, PrinterName2, P2costPerPage, NoOfPrinters, ShowPopUp from tblPrintControlSettings")(0)
        ' Converting with the invariant culture makes the stored costs read "0.5" and "3" whatever
        ' the machine culture, and the ticked pop-up box is stored as "1".
        Assert.Equal({"PDF2", "0.5", "PDF", "3", "2", "1"}, row.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)).ToArray())

        Dim again As New frmPrintMonitorSettings
        again.Show()
        ' A second window loads the saved row back into its controls, showing that the values
        ' survive a save and reopen.
        Assert.Equal({"2", "PDF2", "0.5", "PDF", "3"}, {again.CombNoOfPrinters.Text, again.CombPrinter1.Text, again.txtP1Cost.Text, again.CombPrinter2.Text, again.txtP2Cost.Text})
        Assert.True(again.chkShowPopup.Checked)
        again.Close()
    End Sub

    <Fact>
    Public Sub TrialAnswersThatPrintingCannotBeControlled()
        FreshDatabase()
        ' The click is made in trial mode, where the button only answers with a message.
        bl_licenced = False
        Dim f1 As New Form1
        Click(f1, f1.btnPrintControl)
        Assert.Contains("Can not control printing using trial version!", Messages)
        Assert.Empty(Application.OpenForms.OfType(Of FrmPrintControl)())
        f1.Close()
    End Sub

    <Fact>
    Public Sub PrintControlListsTheHeldJobsWithPCAndCost()
        StartLicensed()
        ' startPrinters paused both queues, so the jobs queued next are held there until print
        ' control releases them.
        Assert.True(Spool.IsQueuePaused(q1) AndAlso Spool.IsQueuePaused(q2))
        Dim id1 = QueueJob("PDF", "report.docx", 3)
        Dim id2 = QueueJob("PDF2", "photos.pdf", 4)

        Dim f1 As New Form1
        ' The licence flag is read when the button is clicked, so it is set only for the click.
        bl_licenced = True
        Try
            Click(f1, f1.btnPrintControl)
        Finally
            bl_licenced = False
        End Try
        Dim f = Application.OpenForms.OfType(Of FrmPrintControl)().Single()
        Assert.Equal(3, f.DataGridView1.Rows.Count) ' two jobs and the grid's new-row
        Dim r0 = Cells(f, 0), r1 = Cells(f, 1)
        ' The cost is pages times that printer's price with two decimals: 3 × 1.5 gives 4.50 and 4
        ' × 2 gives 8.00; "Paused" is the held queue's state.
        Assert.Equal({CStr(id1), "PC11", "report.docx", "3", "4.50", "Paused", "PDF"}, r0.Take(7).ToArray())
        Assert.Equal({CStr(id2), "PC11", "photos.pdf", "4", "8.00", "Paused", "PDF2"}, r1.Take(7).ToArray())
        Assert.Equal("alice", r0(8))
        ' The submit time shows as hours:minutes:seconds, a dash, then day, three-letter month and
        ' year.
        Assert.Matches("^\d\d:\d\d:\d\d - \d\d \w{3} \d{4}$", r0(7))

        ' A job queued since is listed on Refresh.
        Dim id3 = QueueJob("PDF", "letter.txt", 1)
        Click(f, f.btnRefresh)
        Assert.Equal(4, f.DataGridView1.Rows.Count)
        ' The new job is in row 1, after report.docx; its single page at 1.5 costs 1.50.
        Assert.Equal({CStr(id3), "1.50"}, {Cells(f, 1)(0), Cells(f, 1)(4)})
        f.Close()
        ' Closing the window clears the shared flag that marks print control as shown.
        Assert.False(bl_printcontrolvisible)
    End Sub

    ' The spooler's job IDs are 32-bit: the ticked job has an ID above 32767.
    <Fact>
    Public Sub TickedJobIsPrintedAndLeavesTheQueueWhileTheOtherStaysHeld()
        StartLicensed()
        Dim id1 = QueueJob("PDF", "report.docx", 3)
        Dim id2 = 40001
        ' The ID is the file name, so renaming the job's file gives it the ID 40001.
        File.Move(Path.Combine(q2, QueueJob("PDF2", "photos.pdf", 4) & ".job"), Path.Combine(q2, id2 & ".job"))
        Dim f = OpenPrintControl()

        Click(f, f.btnPrintBulk)
        ' With no box ticked the print button only asks for a selection.
        Assert.Contains("Please select jobs to print!", Messages)

        ' Row 1 is the PDF2 job, so only the job with ID 40001 is ticked.
        f.DataGridView1.Rows(1).Cells(9).Value = True
        Click(f, f.btnPrintBulk)
        Dim until = Now.AddSeconds(20)
        ' Messages are pumped on this thread so the timer can tick; the timer turning itself off
        ' marks the release as done, and the loop gives up after 20 seconds.
        Do While f.timerPrintMyQueue.Enabled AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.False(f.timerPrintMyQueue.Enabled)
        Assert.False(Queued(q2, id2))
        Assert.True(Queued(q1, id1))
        ' Both queues are paused again afterwards, so the unticked job on PDF is still held.
        Assert.True(Spool.IsQueuePaused(q1) AndAlso Spool.IsQueuePaused(q2))
        ' One job is left, plus the grid's new-row.
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        Assert.Equal(CStr(id1), Cells(f, 0)(0))
        f.Close()
    End Sub

    ' The job to delete has an ID above 32767.
    <Fact>
    Public Sub DeleteCancelsTheSelectedJobAfterConfirmation()
        StartLicensed()
        Dim id1 = QueueJob("PDF", "report.docx", 3)
        Dim id2 = 40001
        File.Move(Path.Combine(q2, QueueJob("PDF2", "photos.pdf", 4) & ".job"), Path.Combine(q2, id2 & ".job"))
        Dim f = OpenPrintControl()
        ' Delete acts on the current row, here row 1, the job with ID 40001.
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(2)

        ' Answer is the scripted reply to the confirmation, so No must leave the job in its queue.
        Answer = DialogResult.No
        Click(f, f.btnDelete)
        ' The prompt gives the job's ID, name, pages and cost, 4 × 2 = 8.00.
        Assert.Contains("Job ID: " & id2 & vbLf & "Name: photos.pdf" & vbLf & "Pages: 4" & vbLf & "Cost($): 8.00" & vbLf & "will be parmanently deleted, proceed?", Messages)
        Assert.True(Queued(q2, id2))

        ' Declining refreshes the grid too, so the job is selected again.
        Answer = DialogResult.Yes
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(2)
        Click(f, f.btnDelete)
        Assert.False(Queued(q2, id2))
        Assert.True(Queued(q1, id1))
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        f.Close()
    End Sub
End Class
