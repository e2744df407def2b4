' Stand-in for System.Management (WMI queries): ObjectQuery, ManagementObjectSearcher, ManagementObject and
' ManagementDateTimeConverter, answering the two WMI classes the program asks for (WmiClasses.vb).
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.System.Management

    Public Class ObjectQuery
        Private ReadOnly m_text As String

        Public Sub New(ByVal query As String)
            m_text = query
        End Sub

        Public ReadOnly Property QueryString() As String
            Get
                Return m_text
            End Get
        End Property
    End Class

    ''' <summary>Runs "SELECT * FROM &lt;class&gt;" for Win32_LogicalDisk and Win32_PrintJob.</summary>
    Public Class ManagementObjectSearcher
        Private ReadOnly m_query As String

        Public Sub New(ByVal queryString As String)
            m_query = queryString
        End Sub

        Public Sub New(ByVal query As ObjectQuery)
            m_query = query.QueryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            ' This stub reads only the class name after FROM and ignores any WHERE part, so every
            ' disk or print job comes back, and classes other than Win32_LogicalDisk and
            ' Win32_PrintJob throw; System.Management passes any WQL query to WMI.
            Dim m As Match = Regex.Match(If(m_query, ""), "\bfrom\s+(\w+)", RegexOptions.IgnoreCase)
            Dim className As String = If(m.Success, m.Groups(1).Value, "")
            Select Case className.ToLowerInvariant()
                Case "win32_logicaldisk"
                    Return New ManagementObjectCollection(WmiClasses.LogicalDisks())
                Case "win32_printjob"
                    Return New ManagementObjectCollection(WmiClasses.PrintJobs())
                Case Else
                    Throw New NotSupportedException("The WMI stand-in does not answer the query """ & m_query & """.")
            End Select
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable(Of ManagementObject)

        Private ReadOnly m_items As List(Of ManagementObject)

        Friend Sub New(ByVal items As List(Of ManagementObject))
            m_items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
            Return m_items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    ''' <summary>One WMI object: its properties by name (any case), and the methods of a print job.</summary>
    Public Class ManagementObject
        Private ReadOnly m_values As Dictionary(Of String, Object)
        Private ReadOnly m_job As Printing.SpoolJob

        Friend Sub New(ByVal values As Dictionary(Of String, Object), ByVal job As Printing.SpoolJob)
            m_values = New Dictionary(Of String, Object)(values, StringComparer.OrdinalIgnoreCase)
            m_job = job
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName).Value
            End Get
        End Property

        Public ReadOnly Property Properties() As PropertyDataCollection
            Get
                Return New PropertyDataCollection(m_values)
            End Get
        End Property

        ''' <summary>Deletes the print job (cancels it).</summary>
        Public Sub Delete()
            ' In this stub only a print job can be deleted; System.Management's Delete removes any
            ' WMI instance whose provider allows it.
            If m_job Is Nothing Then Throw New NotSupportedException("Only a Win32_PrintJob can be deleted.")
            m_job.Remove()
        End Sub

        ''' <summary>Win32_PrintJob's "Resume" method: releases the job, which prints when its queue runs. Returns 0.</summary>
        Public Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            If m_job Is Nothing OrElse Not String.Equals(methodName, "Resume", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("The WMI stand-in has no method """ & methodName & """ here.")
            End If
            m_job.SetPaused(False)
            Printing.Spool.PrintReadyJobs(m_job.QueueDir)
            ' This stub always returns 0, whereas System.Management returns whatever the WMI
            ' method reports.
            Return CUInt(0)
        End Function
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly m_values As Dictionary(Of String, Object)

        Friend Sub New(ByVal values As Dictionary(Of String, Object))
            m_values = values
        End Sub

        ''' <summary>The property of this name (any case); an unknown name throws, as WMI's "Not found".</summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                If propertyName Is Nothing OrElse Not m_values.ContainsKey(propertyName) Then
                    ' This stub throws ArgumentException, where System.Management throws a
                    ' ManagementException with status NotFound.
                    Throw New ArgumentException("Not found: WMI property """ & propertyName & """.")
                End If
                Return New PropertyData(propertyName, m_values(propertyName))
            End Get
        End Property
    End Class

    Public Class PropertyData
        Private ReadOnly m_name As String
        Private ReadOnly m_value As Object

        Friend Sub New(ByVal name As String, ByVal value As Object)
            m_name = name
            m_value = value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_name
            End Get
        End Property

        Public ReadOnly Property Value() As Object
            Get
                Return m_value
            End Get
        End Property
    End Class

    Public NotInheritable Class ManagementDateTimeConverter
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Reads a DMTF date-time, yyyyMMddHHmmss.ffffff followed by the offset from UTC in minutes (+120, -300),
        ''' and returns it as local time. Anything else throws ArgumentOutOfRangeException.
        ''' </summary>
        Public Shared Function ToDateTime(ByVal dmtfDate As String) As DateTime
            ' Asterisks in place of unknown fields, which System.Management accepts in DMTF text,
            ' make this stub throw.
            If dmtfDate Is Nothing OrElse Not Regex.IsMatch(dmtfDate, "^\d{14}\.\d{6}[+-]\d{3}$") Then
                Throw New ArgumentOutOfRangeException("dmtfDate")
            End If
            Dim ci As CultureInfo = CultureInfo.InvariantCulture
            Dim offset As TimeSpan = TimeSpan.FromMinutes(Integer.Parse(dmtfDate.Substring(21), NumberStyles.AllowLeadingSign, ci))
            Dim t As New DateTimeOffset(Integer.Parse(dmtfDate.Substring(0, 4), ci), Integer.Parse(dmtfDate.Substring(4, 2), ci), _
                Integer.Parse(dmtfDate.Substring(6, 2), ci), Integer.Parse(dmtfDate.Substring(8, 2), ci), _
                Integer.Parse(dmtfDate.Substring(10, 2), ci), Integer.Parse(dmtfDate.Substring(12, 2), ci), offset)
            Return t.AddTicks(Long.Parse(dmtfDate.Substring(15, 6), ci) * 10).LocalDateTime
        End Function
    End Class

End Namespace
