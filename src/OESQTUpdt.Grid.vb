' Partial form code that drives an item grid and a code lookup: SetupGridView1 defines the grid's
' columns, PopDataGridView1 rebuilds them and loads the ictran lines matching brancode, vochtype
' and vochno, and the buttons and click handler add, remove and inspect rows. Each row
' PopDataGridView1 adds is a positional array, so its slot order must match the order in which
' SetupGridView1 adds columns. Rows come only from BAdd1 and PopDataGridView1, because the grid
' forbids user-added rows. AddMode gates both the corrcode lookup and the row click, and every
' query is built in the shared mQuery field and run through getdata with the dsnCompType and
' dsnCompStr settings.
Partial Public Class OESQTUpdt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Panel2 and Panel4 give the sizes the Resize handler fits TabControl1 and DataGridView1 into.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Looks up the code left in corrcode against the year's glaccts table and copies its
    ''' description, address and telephone into the form; outside AddMode 1 or above it does
    ''' nothing.
    ''' </summary>
    Private Sub corrcode_LostFocus(sender As Object, e As EventArgs) Handles corrcode.LostFocus
        If AddMode >= 1 Then
            Dim b_dt As DataTable
            ' prtyname is cleared first so a failed or blank lookup never leaves the previous name
            ' showing; address and telno are only overwritten on a match.
            prtyname.Text = ""
            ' Len returns a number used here as a Boolean: a blank or all-space code gives 0 and
            ' skips the lookup entirely.
            If Len(Trim(corrcode.Text)) Then
                ' Val turns a non-numeric branch into 0, and doubling single quotes keeps a code
                ' like O'K inside the literal as O''K; sYearTag is appended to the table name to
                ' pick the year's table.
                mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(brancode.Text) & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
                b_dt = getdata(dsnCompType, dsnCompStr, mQuery)
                ' When several accounts match, only the first returned row is used.
                If b_dt.Rows.Count >= 1 Then
                    ' IIf evaluates both branches, so a DBNull description becomes an empty string
                    ' rather than reaching the Text property.
                    prtyname.Text = IIf(IsDBNull(b_dt.Rows(0).Item("acctdesc")), "", b_dt.Rows(0).Item("acctdesc"))
                    address.Text = IIf(IsDBNull(b_dt.Rows(0).Item("address")), "", b_dt.Rows(0).Item("address"))
                    telno.Text = IIf(IsDBNull(b_dt.Rows(0).Item("telno")), "", b_dt.Rows(0).Item("telno"))
                ElseIf ActiveControl IsNot h_corrcode And Not Disposing Then
                    ' No match is refused, but not while the > lookup takes the focus or the
                    ' screen closes.
                    MsgBox("Invalid Code, Please re-enter correct one!")
                    ' Focus is pushed back to corrcode so the user must correct the code before
                    ' moving on.
                    corrcode.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the tab control and the grid filling their panels, with 5 and 10 pixel margins; for
    ''' example a Panel4 800 wide gives a grid 790 wide.
    ''' </summary>
    Private Sub OESQTUpdt_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Sizing errors, such as a panel not yet being available while the form is created, are
        ' skipped rather than raised.
        On Error Resume Next
        TabControl1.Width = Panel2.Width - 5
        TabControl1.Height = Panel2.Height - 5
        TabControl1.Left = 0
        TabControl1.Top = 0
        DataGridView1.Width = Panel4.Width - 10
        DataGridView1.Height = Panel4.Height - 10
        DataGridView1.Top = 0
        DataGridView1.Left = 0
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Appends a line whose first cell, tranno, is the row count before the add plus one, so with 3
    ''' rows the new row gets 4.
    ''' </summary>
    Private Sub BAdd1_Click(sender As Object, e As EventArgs) Handles BAdd1.Click
        On Error Resume Next
        With DataGridView1
            .Rows.Add(New Object() {DataGridView1.Rows.Count + 1})
            ' With AllowUserToAddRows off there is no placeholder row, so Count - 1 is the row
            ' just added; it takes the default store code and name.
            .Rows(DataGridView1.Rows.Count - 1).Cells("locacode").Value = mlocacode_defa
            .Rows(DataGridView1.Rows.Count - 1).Cells("locadesc").Value = mlocadesc_defa
        End With
        ' Any error during the add is skipped silently, and focus returns to the grid either way.
        On Error GoTo 0
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Removes the current row and then has RefrTotal run.
    ''' </summary>
    Private Sub BDel1_Click(sender As Object, e As EventArgs) Handles BDel1.Click
        ' With an empty grid CurrentRow is Nothing; the resulting errors are skipped and nothing
        ' is removed.
        On Error Resume Next
        If DataGridView1.CurrentRow.IsNewRow = False Then
            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        End If
        On Error GoTo 0
        ' RefrTotal runs whether or not a row was removed.
        RefrTotal()
    End Sub

    ''' <summary>
    ''' Builds 18 columns in a fixed order: tranno, locacode, its button, locadesc, itemcode, its
    ''' button, itemdesc, pkngunit, qty, qtyc, qtyp, rate, amount, discpct, discamnt, netamnt,
    ''' invdiscp, invdisca; PopDataGridView1 fills rows by position in exactly this order.
    ''' </summary>
    Private Sub SetupGridView1()
        Dim dgvtextcol1 As New DataGridViewTextBoxColumn
        Dim dgvtextcol2 As New DataGridViewTextBoxColumn
        Dim dgvtextcol3 As New DataGridViewTextBoxColumn
        Dim dgvtextcol4 As New DataGridViewTextBoxColumn
        Dim dgvtextcol5 As New DataGridViewTextBoxColumn
        Dim dgvtextcol6 As New DataGridViewTextBoxColumn
        Dim dgvtextcol9 As New DataGridViewNumericTextBoxColumn
        Dim dgvtextcol10 As New DataGridViewNumericTextBoxColumn
        Dim dgvtextcol11 As New DataGridViewNumericTextBoxColumn
        Dim dgvtextcol12 As New DataGridViewNumericTextBoxColumn
        Dim dgvtextcol13 As New DataGridViewNumericTextBoxColumn
        Dim dgvtextcol14 As New DataGridViewNumericTextBoxColumn
        Dim dgvtextcol15 As New DataGridViewNumericTextBoxColumn
        Dim dgvtextcol16 As New DataGridViewNumericTextBoxColumn
        Dim dgvtextcol17 As New DataGridViewNumericTextBoxColumn
        Dim dgvtextcol18 As New DataGridViewNumericTextBoxColumn
        With dgvtextcol1
            .HeaderText = "#."
            .Name = "tranno"
            .DataPropertyName = "tranno"
            .Width = 35
            ' tranno is read-only, so the line number can only be set by BAdd1 or loaded from the
            ' table.
            .ValueType = GetType(Double)
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With dgvtextcol2
            .HeaderText = "Store Id"
            .Name = "locacode"
            .DataPropertyName = "locacode"
            .ValueType = GetType(String)
            .Width = 40
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Visible = True
        End With
        ' The h_locacode button column sits right after locacode; PopDataGridView1 gives it an
        ' empty string in slot 2.
        Dim dgvbutton2 As New DataGridViewButtonColumn
        With dgvbutton2
            .HeaderText = ">"
            .Name = "h_locacode"
            .DataPropertyName = "_locacode"
            .Text = ">"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Visible = True
        End With
        With dgvtextcol3
            .HeaderText = "StoreName"
            .ValueType = GetType(String)
            .Name = "locadesc"
            .DataPropertyName = "locadesc"
            .Width = 75
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With dgvtextcol4
            .HeaderText = "ItemCode"
            .Name = "itemcode"
            .DataPropertyName = "itemcode"
            .ValueType = GetType(String)
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' The h_itemcode button column follows itemcode and gets an empty string in slot 5.
        Dim dgvbutton As New DataGridViewButtonColumn
        With dgvbutton
            .HeaderText = ">"
            .Text = ">"
            .Name = "h_itemcode"
            .DataPropertyName = "h_itemcode"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        With dgvtextcol5
            .HeaderText = "Description"
            .ValueType = GetType(String)
            .Name = "itemdesc"
            .DataPropertyName = "itemdesc"
            .Width = 250
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        With dgvtextcol6
            .HeaderText = "Unit"
            .ValueType = GetType(String)
            .Name = "pkngunit"
            .DataPropertyName = "pkngunit"
            .Width = 35
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        ' qty shows four decimals while Box and Pcs below show whole numbers; the format affects
        ' display only, since all three accept decimals.
        With dgvtextcol9
            .HeaderText = "Qty"
            .Name = "qty"
            .DataPropertyName = "qty"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With
        With dgvtextcol10
            .HeaderText = "Box"
            .Name = "qtyc"
            .DataPropertyName = "qtyc"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0"
            .Visible = True
        End With
        With dgvtextcol11
            .HeaderText = "Pcs"
            .Name = "qtyp"
            .DataPropertyName = "qtyp"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0"
            .Visible = True
        End With
        With dgvtextcol12
            .HeaderText = "@Rate"
            .Name = "rate"
            .DataPropertyName = "rate"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With
        With dgvtextcol13
            .HeaderText = "Amount"
            .Name = "amount"
            .DataPropertyName = "amount"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With
        With dgvtextcol14
            .HeaderText = "Disc%"
            .Name = "discpct"
            .DataPropertyName = "discpct"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With
        With dgvtextcol15
            .HeaderText = "Discount"
            .Name = "discamnt"
            .DataPropertyName = "discamnt"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With
        ' netamnt, built in dgvtextcol17, is added before dgvtextcol16, so the grid position
        ' follows the Add calls below, not the variable numbers.
        With dgvtextcol17
            .HeaderText = "NetAmount"
            .Name = "netamnt"
            .DataPropertyName = "netamnt"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With
        ' invdiscp and invdisca are hidden but still hold the values PopDataGridView1 loads into
        ' slots 16 and 17.
        With dgvtextcol16
            .HeaderText = "InvDisc%"
            .Name = "invdiscp"
            .DataPropertyName = "invdiscp"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
            .Visible = False
        End With
        With dgvtextcol18
            .HeaderText = "InvDiscAmount"
            .AllowDecimal = True
            .Name = "invdisca"
            .DataPropertyName = "invdisca"
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
            .Visible = False
        End With
        With DataGridView1
            ' With user adding and deleting off, rows change only through the form's own code,
            ' which BAdd1's Count - 1 indexing relies on.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            ' Clearing the columns first lets this method run again without duplicating them, as
            ' PopDataGridView1 does on every load.
            .Columns.Clear()
            .Columns.Add(dgvtextcol1)
            .Columns.Add(dgvtextcol2)
            .Columns.Add(dgvbutton2)
            .Columns.Add(dgvtextcol3)
            .Columns.Add(dgvtextcol4)
            .Columns.Add(dgvbutton)
            .Columns.Add(dgvtextcol5)
            .Columns.Add(dgvtextcol6)
            .Columns.Add(dgvtextcol9)
            .Columns.Add(dgvtextcol10)
            .Columns.Add(dgvtextcol11)
            .Columns.Add(dgvtextcol12)
            .Columns.Add(dgvtextcol13)
            .Columns.Add(dgvtextcol14)
            .Columns.Add(dgvtextcol15)
            .Columns.Add(dgvtextcol17)
            .Columns.Add(dgvtextcol16)
            .Columns.Add(dgvtextcol18)
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Reloads the grid from the year's ictran rows for the branch, vochtype and vochno in the
    ''' header boxes, in tranno order.
    ''' </summary>
    Private Sub PopDataGridView1()
        Dim b_dt As DataTable
        ' Rows are cleared before the columns are rebuilt, so no row is left under a changed
        ' column set.
        DataGridView1.Rows.Clear()
        SetupGridView1()
        mQuery = "Select b.tranno,b.locacode,d.locadesc,b.itemcode,c.itemdesc,c.pkngunit,"
        mQuery = mQuery & "b.qty,b.qtyc,b.qtyp,b.rate,b.amount,b.discpct,b.discamnt,b.invdiscp,b.invdisca,"
        mQuery = mQuery & "b.staxpct,b.staxamnt,b.netamnt,b.consqty,b.retqty,b.balqty,b.othramnt "
        mQuery = mQuery & "From ((ictran" & sYearTag & " b "
        ' Left joins keep a line whose item or store has no master record; its description simply
        ' comes back null.
        mQuery = mQuery & "left join icitems" & sYearTag & " c on c.itemcode=b.itemcode) "
        mQuery = mQuery & "left join icloca" & sYearTag & " d on d.locacode=b.locacode) "
        mQuery = mQuery & "where b.brancode=" & Val(brancode.Text) & " "
        mQuery = mQuery & "and b.vochtype='" & Replace(vochtype.Text, "'", "''") & "' and b.vochno='" & Replace(vochno.Text, "'", "''") & "' "
        mQuery = mQuery & "order by b.tranno "
        b_dt = getdata(dsnCompType, dsnCompStr, mQuery)
        Dim px As Integer
        ' An empty result leaves the freshly built grid with no rows.
        For px = 0 To b_dt.Rows.Count - 1
            Dim mydata() As String
            ' Lines with a null itemcode are skipped and never reach the grid.
            If IsDBNull(b_dt.Rows(px).Item("itemcode")) = False Then
                ' ReDim(17) gives 18 slots, one per column; staxpct, staxamnt, consqty, retqty,
                ' balqty and othramnt are selected but not placed.
                ReDim mydata(17)
                ' Null text fields become a single space and null numbers become 0; every value is
                ' held as a string and converted to the column's type when the row is added.
                mydata(0) = IIf(IsDBNull(b_dt.Rows(px).Item("tranno")), 0, b_dt.Rows(px).Item("tranno"))
                mydata(1) = IIf(IsDBNull(b_dt.Rows(px).Item("locacode")), " ", b_dt.Rows(px).Item("locacode"))
                mydata(2) = ""
                mydata(3) = IIf(IsDBNull(b_dt.Rows(px).Item("locadesc")), " ", b_dt.Rows(px).Item("locadesc"))
                mydata(4) = IIf(IsDBNull(b_dt.Rows(px).Item("itemcode")), " ", b_dt.Rows(px).Item("itemcode"))
                mydata(5) = ""
                mydata(6) = IIf(IsDBNull(b_dt.Rows(px).Item("itemdesc")), " ", b_dt.Rows(px).Item("itemdesc"))
                mydata(7) = IIf(IsDBNull(b_dt.Rows(px).Item("pkngunit")), " ", b_dt.Rows(px).Item("pkngunit"))
                mydata(8) = IIf(IsDBNull(b_dt.Rows(px).Item("qty")), 0, b_dt.Rows(px).Item("qty"))
                mydata(9) = IIf(IsDBNull(b_dt.Rows(px).Item("qtyc")), 0, b_dt.Rows(px).Item("qtyc"))
                mydata(10) = IIf(IsDBNull(b_dt.Rows(px).Item("qtyp")), 0, b_dt.Rows(px).Item("qtyp"))
                mydata(11) = IIf(IsDBNull(b_dt.Rows(px).Item("rate")), 0, b_dt.Rows(px).Item("rate"))
                mydata(12) = IIf(IsDBNull(b_dt.Rows(px).Item("amount")), 0, b_dt.Rows(px).Item("amount"))
                mydata(13) = IIf(IsDBNull(b_dt.Rows(px).Item("discpct")), 0, b_dt.Rows(px).Item("discpct"))
                mydata(14) = IIf(IsDBNull(b_dt.Rows(px).Item("discamnt")), 0, b_dt.Rows(px).Item("discamnt"))
                mydata(15) = IIf(IsDBNull(b_dt.Rows(px).Item("netamnt")), 0, b_dt.Rows(px).Item("netamnt"))
                mydata(16) = IIf(IsDBNull(b_dt.Rows(px).Item("invdiscp")), 0, b_dt.Rows(px).Item("invdiscp"))
                mydata(17) = IIf(IsDBNull(b_dt.Rows(px).Item("invdisca")), 0, b_dt.Rows(px).Item("invdisca"))
                ' The string array fills the cells left to right by position, so a column inserted
                ' in SetupGridView1 shifts every later value.
                DataGridView1.Rows.Add(mydata)
            End If
        Next
    End Sub

    ''' <summary>
    ''' In AddMode 1 or above, copies the clicked row's store, item code and description into the
    ''' form's boxes and asks ShowStock to refresh.
    ''' </summary>
    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        ' Errors, such as clicking with no current row, are skipped rather than reported.
        On Error Resume Next
        If AddMode >= 1 Then
            Me.locacode.Text = DataGridView1.CurrentRow.Cells("locacode").Value
            Me.itemcode.Text = DataGridView1.CurrentRow.Cells("itemcode").Value
            Me.itemdesc.Text = DataGridView1.CurrentRow.Cells("itemdesc").Value
            ShowStock()
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Handling this event keeps the grid from showing its own error dialog, so a value that cannot
    ''' convert to the column's type, such as letters typed in qty, raises no message.
    ''' </summary>
    Private Sub DataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.Cancel = True
    End Sub
End Class
