' Stand-in for CrystalDecisions.CrystalReports.Engine (Crystal Reports engine): ReportDocument keeps the summary
' (title, author, comments), the paper orientation and the DataSet given to SetDataSource, for CrystalReportViewer.
Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private ReadOnly m_summary As New SummaryInfo
        Private ReadOnly m_printOptions As New PrintOptions
        Private m_data As DataSet

        Public ReadOnly Property SummaryInfo() As SummaryInfo
            Get
                Return m_summary
            End Get
        End Property

        Public ReadOnly Property PrintOptions() As PrintOptions
            Get
                Return m_printOptions
            End Get
        End Property

        ''' <summary>Keeps the DataSet whose table(s) the report shows.</summary>
        Public Sub SetDataSource(ByVal dataSet As DataSet)
            m_data = dataSet
        End Sub

        ''' <summary>The DataSet given to SetDataSource (Nothing before), read by CrystalReportViewer.</summary>
        Friend ReadOnly Property DataSource() As DataSet
            Get
                Return m_data
            End Get
        End Property
    End Class

    Public Class SummaryInfo
        Public Property ReportTitle() As String
        Public Property ReportAuthor() As String
        Public Property ReportComments() As String
    End Class

    Public Class PrintOptions
        Public Property PaperOrientation() As CrystalDecisions.Shared.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.DefaultPaperOrientation
    End Class

End Namespace
