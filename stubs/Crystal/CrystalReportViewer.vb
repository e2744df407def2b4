' Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer (Crystal Reports viewer control): setting
' ReportSource to a ReportDocument shows its title, author and comments above a read-only grid of the rows of its
' data source's table.
Imports CrystalDecisions.CrystalReports.Engine

Namespace Global.CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits Global.System.Windows.Forms.UserControl

        Private ReadOnly lblTitle As New Label
        Private ReadOnly lblAuthor As New Label
        Private ReadOnly lblComments As New Label
        Private ReadOnly grid As New DataGridView
        Private m_source As Object

        Public Sub New()
            lblTitle.Font = New Font(Font.FontFamily, 12.0F, FontStyle.Bold)
            For Each lbl As Label In New Label() {lblTitle, lblAuthor, lblComments}
                lbl.AutoSize = True
                lbl.Dock = DockStyle.Top
                lbl.Padding = New Padding(4, 4, 4, 0)
            Next
            lblTitle.Name = "lblTitle"
            lblAuthor.Name = "lblAuthor"
            lblComments.Name = "lblComments"
            grid.Name = "grid"
            grid.Dock = DockStyle.Fill
            grid.ReadOnly = True
            grid.AllowUserToAddRows = False
            grid.AllowUserToDeleteRows = False
            grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            ' The last control added docks first, so the title is on top and the grid fills what is left.
            Controls.Add(grid)
            Controls.Add(lblComments)
            Controls.Add(lblAuthor)
            Controls.Add(lblTitle)
        End Sub

        Public Property ActiveViewIndex() As Integer
        Public Property DisplayBackgroundEdge() As Boolean
        Public Property DisplayGroupTree() As Boolean
        Public Property SelectionFormula() As String = ""
        Public Property ViewTimeSelectionFormula() As String = ""

        ''' <summary>The report shown; Nothing (or anything but a ReportDocument) shows an empty view.</summary>
        Public Property ReportSource() As Object
            Get
                Return m_source
            End Get
            Set(ByVal value As Object)
                m_source = value
                Dim report As ReportDocument = TryCast(value, ReportDocument)
                If report Is Nothing Then
                    lblTitle.Text = ""
                    lblAuthor.Text = ""
                    lblComments.Text = ""
                    grid.DataSource = Nothing
                    Return
                End If
                lblTitle.Text = report.SummaryInfo.ReportTitle
                lblAuthor.Text = report.SummaryInfo.ReportAuthor
                lblComments.Text = report.SummaryInfo.ReportComments
                Dim data As DataSet = report.DataSource
                If data IsNot Nothing AndAlso data.Tables.Count > 0 Then
                    grid.DataSource = data.Tables(0)
                Else
                    grid.DataSource = Nothing
                End If
            End Set
        End Property

    End Class

End Namespace
