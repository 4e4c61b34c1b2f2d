Imports CrystalDecisions.Windows.Forms

''' <summary>The report window: the report viewer fills it.</summary>
Public Class ShowReport
    Inherits Form

    Friend CrystalReportViewer1 As New CrystalReportViewer With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Report"
        Size = New Size(900, 600)
        Controls.Add(CrystalReportViewer1)
    End Sub
End Class
