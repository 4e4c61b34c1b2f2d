' Recalculates a quotation's totals from its line grid and spreads the invoice-level discount over
' the rows. It also lists the current item's stock per branch and location, loads the item's size
' fields, and sends the saved voucher to a Crystal report for preview or printing. RefrTotal
' writes the totals text boxes, and RefrPrnt later reads those same boxes as report parameters.
' The report's line rows therefore come from the database, while its footer figures come from the
' form. Queries are built in the shared mQuery string against tables named with the sYearTag
' suffix.
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class OESQTUpdt
    Inherits System.Windows.Forms.Form

    Friend WithEvents nnetamnt As System.Windows.Forms.TextBox
    Friend WithEvents tqty As System.Windows.Forms.TextBox
    Friend WithEvents tnetamnt As System.Windows.Forms.TextBox

#Region "GridTotal"
        ''' <summary>
        ''' Recomputing after a user deletes a row keeps the totals from still counting that row.
        ''' </summary>
        Private Sub DataGridView1_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
            RefrTotal()
        End Sub
        ''' <summary>
        ''' Rebuilds the quantity, amount, line discount, invoice discount and net totals from the
        ''' grid. It then rewrites each row's invdiscp and invdisca so the rows carry their share of
        ''' the invoice discount.
        ''' </summary>
        Private Sub RefrTotal()
            Dim r As Integer
            Dim subTotal, invDiscAmount, invDiscPct, rowInvDisc, subAmount As Double
            ' Any statement that raises an error is skipped, so a bad cell leaves its running
            ' total unchanged instead of stopping the recalculation.
            On Error Resume Next
            tqty.Text = 0

            tamount.Text = 0
            tdiscamnt.Text = 0
            tnetamnt.Text = 0
            ' mtranno ends equal to the number of grid rows.
            mtranno = 0
            For r = 0 To DataGridView1.Rows.Count - 1
                mtranno = mtranno + 1

                ' Val turns empty or non-numeric cells into 0, so such rows add nothing to the
                ' totals.
                tqty.Text = Val(tqty.Text) + Val(DataGridView1.Rows(r).Cells("qty").Value)
                tamount.Text = Val(tamount.Text) + Val(DataGridView1.Rows(r).Cells("amount").Value)
                tdiscamnt.Text = Val(tdiscamnt.Text) + Val(DataGridView1.Rows(r).Cells("discamnt").Value)
            Next
            ' A non-zero percentage overrides invdisca. With a zero percentage, whatever amount is
            ' already in invdisca is kept, so either field can drive the discount. For example,
            ' amount 1000, line discount 100 and 5 percent give round(900 × 0.05) = 45, taking
            ' calcDiv as the quotient.
            If Val(invdiscp.Text) <> 0 Then
                subTotal = Val(tamount.Text) - Val(tdiscamnt.Text)
                invDiscAmount = Math.Round(subTotal * calcDiv(Val(invdiscp.Text), 100), 0)
                invdisca.Text = invDiscAmount

            End If
            ' Continuing the example, the net is 1000 − 100 − 45 = 855.
            tnetamnt.Text = Val(tamount.Text) - Val(tdiscamnt.Text) - Val(invdisca.Text)
            If Val(invdisca.Text) <> 0 Then
                ' The percentage is derived back from the amount, so a typed amount is also spread
                ' proportionally. Here 45 / 900 × 100 = 5.
                invDiscPct = calcDiv(Val(invdisca.Text), Val(tamount.Text) - Val(tdiscamnt.Text)) * 100
                For r = 0 To DataGridView1.Rows.Count - 1

                    DataGridView1.Rows(r).Cells("invdiscp").Value = invDiscPct
                    subAmount = Val(DataGridView1.Rows(r).Cells("amount").Value) - Val(DataGridView1.Rows(r).Cells("discamnt").Value)

                    ' Each row is rounded to a whole number on its own. A row of 400 with 40
                    ' discount gets round(360 × 0.05) = 18. The row shares can therefore differ
                    ' slightly in sum from the header invdisca.
                    rowInvDisc = Math.Round(subAmount * calcDiv(invDiscPct, 100), 0)
                    DataGridView1.Rows(r).Cells("invdisca").Value = rowInvDisc

                Next

            Else
                ' With no invoice discount, every row's share is reset to zero so stale values
                ' don't remain.
                invDiscPct = 0
                For r = 0 To DataGridView1.Rows.Count - 1

                    DataGridView1.Rows(r).Cells("invdiscp").Value = invDiscPct
                    subAmount = Val(DataGridView1.Rows(r).Cells("amount").Value) - Val(DataGridView1.Rows(r).Cells("discamnt").Value)
                    rowInvDisc = 0

                    DataGridView1.Rows(r).Cells("invdisca").Value = rowInvDisc

                Next


            End If
            ' The final figure adds cartamnt on top of the net amount.
            nnetamnt.Text = Val(tnetamnt.Text) + Val(cartamnt.Text)
            On Error GoTo 0
        End Sub



#End Region
    ''' <summary>
    ''' Passing 2 prints directly, since RefrPrnt treats any value other than 1 as print.
    ''' </summary>
    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click
        RefrPrnt(2)
    End Sub
    ''' <summary>
    ''' Passing 1 opens the report viewer on screen.
    ''' </summary>
    Private Sub cmdPrvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrvw.Click
        RefrPrnt(1)
    End Sub

    ''' <summary>
    ''' The selected salesperson's value is copied into the code box only while AddMode is 1 or
    ''' more.
    ''' </summary>
    Private Sub sperdesc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sperdesc.SelectedIndexChanged

        If AddMode >= 1 Then
            spercode.Text = sperdesc.SelectedValue
        End If
    End Sub
    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub
    ''' <summary>
    ''' Fills GridStock with stock per branch and location for the item in itemcode. Each quantity
    ''' is summed as its absolute value times drcrsign, so 10 with sign 1 and 3 with sign −1 give 7.
    ''' Only non-cancelled rows with stcktran = 1 count.
    ''' </summary>
    Private Sub ShowStock()
        Dim r As Integer
        Dim dt1 As DataTable

        mQuery = "select a.brancode,a.locacode,b.LocaDesc as StoreName,sum(abs(isnull(a.qty,0))*isnull(a.drcrsign,0)) as Stock "
        mQuery = mQuery & "from (ictran" & sYearTag & " a left join icloca b on b.locacode=a.locacode) "
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and a.stcktran=1 and a.itemcode=" & Val(itemcode.Text) & " "
        mQuery = mQuery & "group by a.brancode,a.locacode,b.locadesc order by a.brancode,a.locacode "
        dt1 = getdata(dsnCompType, dsnCompStr, mQuery)
        GridStock.DataSource = dt1
        GridStock.Refresh()
        With GridStock
            .Columns("brancode").Visible = False
            .Columns("locacode").Visible = False
            .Columns("StoreName").Width = 150
            .Columns("Stock").Width = 100
        End With

        ' stockqty stays 0 when no row matches the form's branch and location.
        stockqty.Text = 0
        For r = 0 To dt1.Rows.Count - 1
            ' Only the row for the form's current branch and location sets the quantity; other
            ' rows only appear in the grid.
            If (dt1.Rows(r).Item("brancode") = brancode.Text) And (dt1.Rows(r).Item("locacode") = locacode.Text) Then
                If IsDBNull(dt1.Rows(r).Item("Stock")) Then
                Else
                    stockqty.Text = Val(dt1.Rows(r).Item("Stock"))
                End If
            End If
        Next
        '---
        mQuery = "Select a.* "
        mQuery = mQuery & "from icitems" & sYearTag & " a "
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
        mQuery = mQuery & "and (a.inactive is null or a.inactive<=0) "
        mQuery = mQuery & "and a.itemcode=" & Val(itemcode.Text) & " "
        dt1 = getdata(dsnCompType, dsnCompStr, mQuery)

        ' If the item is not found, the pack and size boxes keep their previous values.
        If dt1.Rows.Count <= 0 Then Exit Sub

        If IsDBNull(dt1.Rows(0).Item("itemcode")) Then
            Exit Sub
        End If

        ' Each field is copied only when it is not null, otherwise the box keeps its old value.
        If IsDBNull(dt1.Rows(0).Item("packsize")) Then
        Else
            packsize.Text = Val(dt1.Rows(0).Item("packsize"))
        End If
        If IsDBNull(dt1.Rows(0).Item("wtpunit")) Then
        Else
            wtpunit.Text = Val(dt1.Rows(0).Item("wtpunit"))
        End If
        ' Errors while reading or trimming pkngunit are ignored.
        On Error Resume Next
        If IsDBNull(dt1.Rows(0).Item("pkngunit")) Then
        Else
            pkngunit.Text = Trim(dt1.Rows(0).Item("pkngunit"))
        End If
        On Error GoTo 0
        If IsDBNull(dt1.Rows(0).Item("unitwt")) Then
        Else
            unitwt.Text = Val(dt1.Rows(0).Item("unitwt"))
        End If

        If IsDBNull(dt1.Rows(0).Item("unitwidth")) Then
        Else
            unitwidth.Text = Val(dt1.Rows(0).Item("unitwidth"))
        End If
        ' A null unitlength ends the method, which has the same effect as finishing it since this
        ' is the last field.
        If IsDBNull(dt1.Rows(0).Item("unitlength")) Then
            Exit Sub
        Else
            unitlength.Text = Val(dt1.Rows(0).Item("unitlength"))
        End If
        '--
    End Sub
    ''' <summary>
    ''' Switching branch is refused while AddMode is above 0. An empty choice from the help list
    ''' leaves the branch unchanged, otherwise InitReco is called for the new branch.
    ''' </summary>
    Private Sub cmdSwBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSwBranch.Click
        Dim sval As String

        If AddMode > 0 Then Exit Sub
        sval = ""
        sval = HelpShow("brancode", Me.Name, brancode.Text, "brancode", "")
        If Len(Trim(sval)) > 0 Then
            brancode.Text = sval
            InitReco()
        End If
    End Sub
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub
    Private Sub RefrFindItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub cmdext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub
    Private Sub cmdprnt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A value of 3 takes RefrPrnt's direct-print path.
        RefrPrnt(3)
    End Sub
    ''' <summary>
    ''' Builds one row per voucher line by joining the voucher header to its lines, party and
    ''' salesperson accounts, item and brand. The company details are added as literal columns. The
    ''' rows feed OEPrntSQT, and the form's totals are passed as its eight parameters.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)
        Dim RepDs As DataTable
        Dim DistRpt As OEPrntSQT
        Dim ShowRep As ShowReport
        ' The first tab is selected before reporting, whatever tab the user was on.
        TabControl1.SelectedTab = TabPage1
        Me.Cursor = Cursors.AppStarting

        'Query for Selecting Reports

        mQuery = "select '" & Replace(sCompName, "'", "''") & "' as distname,"
        mQuery = mQuery & "'" & Replace(sCompaddr, "'", "''") & "' as distaddr,'" & Replace(sComptelno, "'", "''") & "' as disttel,"
        mQuery = mQuery & "'" & Replace(sCompUrl, "'", "''") & "' as url,'" & Replace(sCompemailid, "'", "''") & "' as emailid,"
        mQuery = mQuery & "'" & Replace(sCompgstno, "'", "''") & "' as sregno,'" & Replace(sCompntnno, "'", "''") & "' as ntnno,"
        mQuery = mQuery & "a.vochtype,a.vochno,a.vochdate,a.refno,a.refdate,a.remarks,"
        mQuery = mQuery & "a.prtyname as PrtyName,"
        mQuery = mQuery & "a.address as PrtyAddr,a.telno as PrtyTel,c.strno as PrtyGST,"
        mQuery = mQuery & "a.corrcode as PrtyCode,c.acctdesc as PrtyDesc,"
        mQuery = mQuery & "a.footer1,a.footer2,a.footer3,a.footer4,a.footer5,"
        mQuery = mQuery & "a.spercode,e.acctdesc as spername,a.cartamnt,a.invdiscp,a.invdisca,"
        mQuery = mQuery & "b.tranno,b.locacode,b.itemcode,d.itemdesc,d.packsize,b.baseunit,b.pkngunit,"
        mQuery = mQuery & "g.branddesc as itembrand,"
        mQuery = mQuery & "b.qty,b.qtyc,b.qtyp,b.rate,b.amount,"
        mQuery = mQuery & "b.discpct,b.discamnt,"
        mQuery = mQuery & "b.staxpct,b.staxamnt,b.netamnt,b.commpct,b.commamnt,isnull(b.qtydsp,0) as qtydsp,"
        mQuery = mQuery & "a.collmode,a.cheqno,a.cheqdate,a.cheqbank,a.collamnt as collamnt,"
        mQuery = mQuery & "isnull(a.collcash,0) as collcash,a.collcheq as collcheq,"
        mQuery = mQuery & "a.adjcode,isnull(a.adjamnt,0) as adjamnt,1 as seqno,'Sales Invoice' as invtype,"
        mQuery = mQuery & "a.squoteno,a.sorderno,a.smsno,a.emailid,a.projcode,a.projdesc,"
        mQuery = mQuery & "a.commcode2,a.commdesc2,a.commamnt2,a.commremarks2,"
        mQuery = mQuery & "a.plumbcode,a.plumbdesc,a.plumbchgs,"
        mQuery = mQuery & "a.cardcode,a.carddesc,a.cardchgs,"
        mQuery = mQuery & "a.cardcd,isnull(a.collcard,0) as collcard,a.cardno,a.cardbank "
        mQuery = mQuery & "from (((((glmast" & sYearTag & " a "
        mQuery = mQuery & "left join ictran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
        mQuery = mQuery & "left join glaccts" & sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.corrcode) "
        mQuery = mQuery & "left join icitems" & sYearTag & " d on d.itemcode=b.itemcode) "
        mQuery = mQuery & "left join glaccts" & sYearTag & " e on e.brancode=a.brancode and e.acctcode=a.spercode) "
        mQuery = mQuery & "left join icitembrands g on g.brandcode=d.brandcode) "
        ' The branch goes in as a number through Val, while vochtype and vochno are quoted with
        ' their quotes doubled.
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and isnull(b.iscancel,0)<=0 and a.brancode=" & Val(brancode.Text) & " "
        mQuery = mQuery & "and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
        mQuery = mQuery & "and a.vochno='" & Replace(vochno.Text, "'", "''") & "' "
        '-- for Printing
        RepDs = getdata(dsnCompType, dsnCompStr, mQuery)
        ' With no matching voucher, the cursor is restored before the message so it does not stay
        ' busy.
        If RepDs.Rows.Count <= 0 Then
            Me.Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Exit Sub
        End If
        DistRpt = New OEPrntSQT
        DistRpt.SetDataSource(RepDs)
        ' Parameters are set by position, 0 to 7, and must match the report's parameter order.
        ' Values 1 to 7 come from the text boxes RefrTotal fills.
        DistRpt.SetParameterValue(0, scompnameprint)            '//company name
        DistRpt.SetParameterValue(1, Val(tamount.Text))
        DistRpt.SetParameterValue(2, Val(tdiscamnt.Text))
        DistRpt.SetParameterValue(3, Val(invdiscp.Text))
        DistRpt.SetParameterValue(4, Val(invdisca.Text))
        DistRpt.SetParameterValue(5, Val(tnetamnt.Text))
        DistRpt.SetParameterValue(6, Val(cartamnt.Text))
        DistRpt.SetParameterValue(7, Val(nnetamnt.Text))

        Me.Cursor = Cursors.Default
        ShowRep = New ShowReport
        With ShowRep
            .CrystalReportViewer1.ReportSource = DistRpt
            ' Only destout 1 shows the viewer. Any other value prints through the viewer without
            ' showing it.
            If destout = 1 Then
                .Show()
            Else
                .CrystalReportViewer1.PrintReport()
            End If

        End With
        Exit Sub
    End Sub
End Class
