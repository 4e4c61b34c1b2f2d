' Stand-in for the report runtime's ReportDocument (CrystalDecisions.*, which is not served and
' needs Windows). It keeps the data and the parameter values a report is given, and writes them
' out as plain text: the parameter values, then each data row.
Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Private mData As DataTable
        Private ReadOnly mParams As New SortedDictionary(Of Integer, Object)

        Public Sub SetDataSource(ByVal data As DataTable)
            mData = data
        End Sub

        Public Sub SetParameterValue(ByVal index As Integer, ByVal value As Object)
            mParams(index) = value
        End Sub

        Friend Function ToText() As String
            Dim sb As New System.Text.StringBuilder
            For Each p As KeyValuePair(Of Integer, Object) In mParams
                sb.AppendLine("Parameter " & p.Key & ": " & Convert.ToString(p.Value))
            Next
            For Each r As DataRow In mData.Rows
                For Each c As DataColumn In mData.Columns
                    sb.Append(c.ColumnName & "=" & Convert.ToString(r(c)) & "; ")
                Next
                sb.AppendLine()
            Next
            Return sb.ToString()
        End Function
    End Class
End Namespace
