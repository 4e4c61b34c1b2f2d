' Stand-in for the report runtime's viewer control (CrystalDecisions.*, which is not served and
' needs Windows). It shows the report as plain text; PrintReport stands in for the printer and
' writes that text to <report class name>.txt in the system temp folder.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms
    Public Class CrystalReportViewer
        Inherits Global.System.Windows.Forms.TextBox

        Private mReport As ReportDocument

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            WordWrap = False
            ScrollBars = Global.System.Windows.Forms.ScrollBars.Both
        End Sub

        Public WriteOnly Property ReportSource As Object
            Set(ByVal value As Object)
                mReport = value
                Text = mReport.ToText()
            End Set
        End Property

        Public Sub PrintReport()
            IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetTempPath(), mReport.GetType().Name & ".txt"), Text)
        End Sub
    End Class
End Namespace
