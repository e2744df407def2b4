Imports System.IO
Imports System.Reflection
Imports System.Threading

' Shared set-up for the tests: a fresh database beside the test exe, and message boxes answered
' and recorded instead of waiting for a click.
Public Module TestSupport
    Public ReadOnly Messages As New List(Of String)
    ' The answer given to a Yes/No message box.
    Public Answer As DialogResult = DialogResult.Yes
    Private Watcher As Threading.Timer
    Private DialogError As Exception
    Private ReadOnly Watches As New List(Of Windows.Forms.Timer)

    ' Deletes database.mdb so that the next connection creates it again from database.sql.
    Public Sub FreshDatabase()
        File.Delete(Path.Combine(Application.StartupPath, "database.mdb"))
        SyncLock Messages
            Messages.Clear()
        End SyncLock
        Answer = DialogResult.Yes
        If Watcher Is Nothing Then Watcher = New Threading.Timer(AddressOf Answering, Nothing, 50, 50)
    End Sub

    ' Rows of a query on the program's database, read through the same connection string.
    Public Function Rows(ByVal sql As String) As DataRowCollection
        Dim t As New DataTable
        Dim conn = New clsMDBConn().MyOleDbConnection1
        conn.Open()
        Try
            Dim cmd = conn.CreateCommand()
            cmd.CommandText = sql
            Dim r = cmd.ExecuteReader()
            For i = 0 To r.FieldCount - 1
                t.Columns.Add(r.GetName(i), GetType(Object))
            Next
            While r.Read()
                Dim values(r.FieldCount - 1) As Object
                r.GetValues(values)
                t.Rows.Add(values)
            End While
        Finally
            conn.Close()
        End Try
        Return t.Rows
    End Function

    ' Acts on the dialog of type T once a click has opened it with ShowDialog (the timer ticks inside the
    ' dialog's own loop), then closes it; an exception inside is kept and thrown by Checked.
    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        DialogError = Nothing
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        Watches.Add(tm)
        AddHandler tm.Tick, Sub()
                                Dim d = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If d Is Nothing Then Return
                                tm.Stop()
                                Try
                                    act(d)
                                Catch ex As Exception
                                    DialogError = ex
                                Finally
                                    If d.Visible Then d.Close()
                                End Try
                            End Sub
        tm.Start()
    End Sub

    ' Stops the dialog watches and throws what a dialog's action threw.
    Public Sub Checked()
        Watches.ForEach(Sub(w) w.Stop())
        Watches.Clear()
        If DialogError IsNot Nothing Then Throw DialogError
    End Sub

    ' Shows the form (as a user sees it) and clicks the button.
    Public Sub Click(ByVal f As Form, ByVal b As Button)
        If Not f.Visible Then f.Show()
        b.PerformClick()
        Application.DoEvents()
    End Sub

    ' Mono shows MsgBox as a form of type MessageBoxForm; its text is kept in the field msgbox_text.
    Private Sub Answering(ByVal state As Object)
        Dim boxes As New List(Of Form)
        Try
            For Each f As Form In Application.OpenForms
                If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then boxes.Add(f)
            Next
        Catch ex As InvalidOperationException
            Return
        End Try
        For Each f In boxes
            f.BeginInvoke(New MethodInvoker(Sub() Close(f)))
        Next
    End Sub

    Private Sub Close(ByVal f As Form)
        If Not f.Visible Then Return
        Dim fld = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        SyncLock Messages
            Messages.Add(CStr(fld.GetValue(f)))
        End SyncLock
        ' Mono's Yes button has no DialogResult of its own (its click handler sets the form's), so the
        ' answers offered are read from the buttons' texts.
        Dim answers = CType(f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button()).
            Where(Function(b) b IsNot Nothing).Select(Function(b) CType([Enum].Parse(GetType(DialogResult), b.Text.Replace("&", "")), DialogResult)).ToList()
        f.DialogResult = If(answers.Contains(Answer), Answer, If(answers.Count > 0, answers(0), DialogResult.OK))
        f.Close()
    End Sub
End Module
