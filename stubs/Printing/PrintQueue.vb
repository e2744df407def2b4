' Stand-in for System.Printing (PrintServer, PrintQueue, PrintSystemJobInfo), the Windows print spooler's API:
' queues and jobs live in the spool folder described in Spool.vb.
Imports System.Collections.Generic

Namespace Global.System.Printing

    Public Enum PrintSystemDesiredAccess
        AdministrateServer
        AdministratePrinter
    End Enum

    ''' <summary>The local spooler; the name and access are accepted as given.</summary>
    Public Class PrintServer
        Public Sub New(ByVal path As String, ByVal desiredAccess As PrintSystemDesiredAccess)
        End Sub
    End Class

    ''' <summary>A printer queue: a folder of the spool folder. An unknown name throws.</summary>
    Public Class PrintQueue
        Private ReadOnly m_dir As String

        Public Sub New(ByVal printServer As PrintServer, ByVal printQueueName As String, ByVal desiredAccess As PrintSystemDesiredAccess)
            m_dir = Spool.OpenQueue(printQueueName)
        End Sub

        ''' <summary>Holds the whole queue: no job prints until it is resumed.</summary>
        Public Sub Pause()
            Spool.SetQueuePaused(m_dir, True)
        End Sub

        ''' <summary>Releases the queue: every job in it that is not paused itself prints now.</summary>
        Public Sub [Resume]()
            Spool.SetQueuePaused(m_dir, False)
            Spool.PrintReadyJobs(m_dir)
        End Sub

        ''' <summary>A snapshot of the jobs waiting in the queue; it can be enumerated any number of times.</summary>
        Public Function GetPrintJobInfoCollection() As PrintJobInfoCollection
            Dim jobs As New List(Of PrintSystemJobInfo)
            For Each job As SpoolJob In Spool.QueueJobs(m_dir)
                jobs.Add(New PrintSystemJobInfo(job, Me))
            Next
            Return New PrintJobInfoCollection(jobs)
        End Function

        Friend ReadOnly Property Folder() As String
            Get
                Return m_dir
            End Get
        End Property
    End Class

    Public Class PrintJobInfoCollection
        Implements IEnumerable(Of PrintSystemJobInfo)

        Private ReadOnly m_jobs As List(Of PrintSystemJobInfo)

        Friend Sub New(ByVal jobs As List(Of PrintSystemJobInfo))
            m_jobs = jobs
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of PrintSystemJobInfo) Implements IEnumerable(Of PrintSystemJobInfo).GetEnumerator
            Return m_jobs.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_jobs.GetEnumerator()
        End Function
    End Class

    ''' <summary>A job of a queue; Pause, Resume and Cancel act on its spool file.</summary>
    Public Class PrintSystemJobInfo
        Private ReadOnly m_job As SpoolJob
        Private ReadOnly m_queue As PrintQueue

        Friend Sub New(ByVal job As SpoolJob, ByVal queue As PrintQueue)
            m_job = job
            m_queue = queue
        End Sub

        Public ReadOnly Property JobIdentifier() As Integer
            Get
                Return m_job.Id
            End Get
        End Property

        Public ReadOnly Property HostingPrintQueue() As PrintQueue
            Get
                Return m_queue
            End Get
        End Property

        Public Sub Pause()
            m_job.SetPaused(True)
        End Sub

        ''' <summary>Releases the job; it prints at once when its queue is running.</summary>
        Public Sub [Resume]()
            m_job.SetPaused(False)
            Spool.PrintReadyJobs(m_queue.Folder)
        End Sub

        Public Sub Cancel()
            m_job.Remove()
        End Sub
    End Class

End Namespace
