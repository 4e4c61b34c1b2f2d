Imports System.Text.RegularExpressions

''' <summary>
''' The lookup lists the screens open with a code: a modal list of that code's rows. A pick
''' returns the row's returnField as text; closing the list without a pick returns "".
''' </summary>
Public Module HelpModule
    Public Function HelpShow(ByVal code As String, ByVal formName As String, ByVal currValue As String, ByVal returnField As String, ByVal filter As String) As String
        Dim sql As String = ""
        Select Case code
            Case "vochno" : sql = "select vochno,vochdate,corrcode,prtyname from glmast" & sYearTag & " where vochtype=@p0 and brancode=@p1 order by vochno"
            Case "acctcode" : sql = "select acctcode,acctdesc,address,telno from glaccts" & sYearTag & " where brancode=@p1 order by acctcode"
            Case "locacode" : sql = "select locacode,locadesc from icloca" & sYearTag & " where brancode=@p1 and (iscancel is null or iscancel<=0) order by locacode"
            Case "itemcode" : sql = "select itemcode,itemdesc,pkngunit,saleprice from icitems" & sYearTag & " where (iscancel is null or iscancel<=0) order by itemcode"
            Case "unitcode" : sql = "select unitcode,unitdesc from icunits order by unitcode"
            Case "brancode" : sql = "select brancode,brandesc from glbranch order by brancode"
        End Select
        Using f As New HelpForm
            f.Text = "Find " & code
            f.grid.DataSource = getdata(dsnCompType, dsnCompStr, sql, currValue, Val(sBranCode))
            f.ShowDialog()
            If f.Picked Is Nothing Then Return ""
            Return f.Picked(returnField).ToString
        End Using
    End Function
End Module

''' <summary>
''' A list to pick from: a search box over a grid. Enter or a double-click picks the current row,
''' Escape closes the list with no pick.
''' </summary>
Public Class HelpForm
    Inherits Form

    Friend WithEvents txtSearch As New TextBox With {.Dock = DockStyle.Top}
    Friend WithEvents grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Friend Picked As DataRow

    Public Sub New()
        Size = New Size(640, 420)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(grid)
        Controls.Add(txtSearch)
    End Sub

    ''' <summary>Keeps the rows where any column's text holds what was typed.</summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged
        Dim dt As DataTable = grid.DataSource
        Dim typed As String = Regex.Replace(txtSearch.Text, "[\[\]*%]", "[$0]").Replace("'", "''")
        Dim parts As New List(Of String)
        For Each c As DataColumn In dt.Columns
            parts.Add("Convert([" & c.ColumnName & "], 'System.String') like '%" & typed & "%'")
        Next
        dt.DefaultView.RowFilter = String.Join(" or ", parts)
    End Sub

    Friend Sub Pick()
        If grid.CurrentRow Is Nothing Then Exit Sub
        Picked = CType(grid.CurrentRow.DataBoundItem, DataRowView).Row
        Close()
    End Sub

    Private Sub grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grid.CellDoubleClick
        If e.RowIndex >= 0 Then Pick()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData = Keys.Enter Then
            Pick()
            Return True
        ElseIf keyData = Keys.Escape Then
            Close()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
