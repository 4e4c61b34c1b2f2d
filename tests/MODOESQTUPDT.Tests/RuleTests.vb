''' <summary>The rules, branches and error paths the jobs rest on, each group once.</summary>
Public Class RuleTests
    Inherits ScreenTest

    Private Shared Function Line(ByVal f As OESQTUpdt, ByVal row As Integer) As String
        With f.DataGridView1.Rows(row)
            ' Formats a line as qty=qtyc+qtyp so one string checks all three cells; Val turns an
            ' empty or missing cell into 0, so a blank count reads as 0.
            Return Val(.Cells("qty").Value) & "=" & Val(.Cells("qtyc").Value) & "+" & Val(.Cells("qtyp").Value)
        End With
    End Function

    <Fact>
    Public Sub Quantities_SplitIntoBoxesAndPiecesByUnit_AndRebuild()
        Using f = Screen.Open()
            f.cmdNew.PerformClick()
            AddLine(f, "1", "101", "10.5")
            Assert.Equal("10.5=7+2", Line(f, 0))
            Edit(f, 0, "qtyc", "6")
            ' Editing qtyc rebuilds qty as 6*1.44 + 2*0.18 = 9. The precision argument allows for
            ' floating-point error in that sum.
            Assert.Equal(9.0, Val(f.DataGridView1.Rows(0).Cells("qty").Value), 6)
            AddLine(f, "1", "102", "25")
            Assert.Equal("25=2+5", Line(f, 1))
            Edit(f, 1, "qtyc", "3")
            ' The rebuild keeps the existing 5 pieces, so 3 boxes of 10 give 35.
            Assert.Equal("35=3+5", Line(f, 1))
            AddLine(f, "1", "201", "3")
            Assert.Equal("3=0+3", Line(f, 2))
            Edit(f, 2, "qtyp", "4")
            Assert.Equal("4=0+4", Line(f, 2))
            AddLine(f, "1", "202", "2")
            Assert.Equal("2=0+2", Line(f, 3))
        End Using
    End Sub

    <Fact>
    Public Sub Rate_ComesFromThePriceListInForceElseTheItem()
        Using f = Screen.Open()
            f.cmdNew.PerformClick()
            f.corrcode.Text = "C001"
            AddLine(f, "1", "101", "1")
            f.vochdate.Value = #12/31/1999#
            AddLine(f, "1", "101", "1")
            f.vochdate.Value = Today
            f.corrcode.Text = "C002"
            AddLine(f, "1", "101", "1")
            ' Of two rows in force the later one counts, typed or picked with >.
            Run("insert into icitemrate values (101,1,'2020-01-01',1100,1100)")
            f.corrcode.Text = "C001"
            AddLine(f, "1", "101", "1")
            f.BAdd1.PerformClick()
            Answer(PickRow("itemcode", "101"))
            ' Clicking the h_itemcode cell opens the item lookup, and the queued answer picks 101
            ' there. The rate is then set through that path and not through typing.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(4).Cells("h_itemcode")
            Raise(f.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(f.DataGridView1.Columns("h_itemcode").Index, 4))
            Assert.Equal({1150.0, 1250.0, 1250.0, 1100.0, 1100.0}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) Val(r.Cells("rate").Value)))
        End Using
    End Sub

    <Fact>
    Public Sub Totals_SpreadTheInvoiceDiscountOverTheLines()
        Using f = Screen.Open()
            f.cmdNew.PerformClick()
            AddLine(f, "1", "201", "1")
            Edit(f, 0, "rate", "600")
            Edit(f, 0, "discpct", "10")
            AddLine(f, "1", "201", "1")
            Edit(f, 1, "rate", "400")
            f.cartamnt.Text = "25"
            f.invdiscp.Text = "5"
            Assert.Equal({"1000", "60", "47", "893", "918"}, {f.tamount.Text, f.tdiscamnt.Text, f.invdisca.Text, f.tnetamnt.Text, f.nnetamnt.Text})
            f.invdiscp.Text = "0"
            ' With the percent at 0, a typed amount of 94 is used as is, giving 940-94 = 846.
            f.invdisca.Text = "94"
            Assert.Equal("846", f.tnetamnt.Text)
            ' The 94 is shared in proportion to each line's net: 540/940*94 = 54 and 400/940*94 =
            ' 40.
            Assert.Equal({54.0, 40.0}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) Val(r.Cells("invdisca").Value)))
            Edit(f, 1, "rate", "-1")
            Edit(f, 1, "qty", "-2")
            ' The negative rate and quantity leave the line at 400 with qtyp 1, and the total
            ' stays 1000, so neither entry took effect.
            Assert.Equal({"1000", "400", "1"}, {f.tamount.Text, CStr(Val(f.DataGridView1.Rows(1).Cells("amount").Value)), CStr(Val(f.DataGridView1.Rows(1).Cells("qtyp").Value))})
        End Using
    End Sub

    <Fact>
    Public Sub Numbers_RunWithinTheMonthOfTheTypeAndBranch()
        Using f = Screen.Open(Quote("26110005"), Quote("26120001"),
                              "insert into glmast (brancode,vochtype,vochno) values (2,'SQT','26110009'),(1,'SLS','26110007')")
            For Each d As Date In {#11/30/2026#, #1/2/2027#}
                f.cmdNew.PerformClick()
                f.vochdate.Value = d
                f.corrcode.Text = "C001"
                AddLine(f, "1", "201", "1")
                f.cmdSav.PerformClick()
            Next
            Assert.Equal({"26110005", "26110006", "26120001", "27010001"}, Rows("select vochno from glmast where vochtype='SQT' and brancode=1 order by vochno").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        End Using
    End Sub

    <Fact>
    Public Sub Save_RefusesNoLinesOrNoCustomer()
        Using f = Screen.Open()
            f.cmdNew.PerformClick()
            f.corrcode.Text = "C001"
            f.cmdSav.PerformClick()
            f.corrcode.Text = ""
            AddLine(f, "1", "201", "1")
            f.cmdSav.PerformClick()
            Assert.Equal({"No Child Transactions exist, save will not process further", "Invalid Party Code, Document cannot be Saved!"}, Messages)
            Assert.Equal(0, Rows("select * from glmast").Rows.Count)
            Assert.Equal("**NEW**", f.vochno.Text)
            Assert.True(f.cmdSav.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Delete_IsBarredByAnInvoiceBarUserTypesAAndS_AndByCancellation()
        Dim invoiced As String = "insert into glmast (brancode,vochtype,vochno,squoteno,iscancel) values (1,'SLS','26120009','26120001',0)"
        For Each t As String In {"U", "S"}
            sUserType = t
            Using f = Screen.Open(Quote("26120001"), invoiced)
                f.cmdNext.PerformClick()
                Assert.Equal(t = "S", f.cmdDel.Enabled)
                Assert.True(f.cmdEdt.Enabled)
            End Using
        Next
        Using f = Screen.Open(Quote("26120001", "; update glmast set iscancel=1"))
            f.cmdNext.PerformClick()
            ' A cancelled quotation can only be copied.
            Assert.Equal({False, False, False, False, True}, {f.cmdEdt.Enabled, f.cmdDel.Enabled, f.cmdPrvw.Enabled, f.cmdPrnt.Enabled, f.cmdCopy.Enabled})
        End Using
        Using f = Screen.Open(Quote("26120001"))
            f.cmdNext.PerformClick()
            ' Answering No to the delete prompt leaves the quotation uncancelled and still on
            ' screen.
            Answer(Reply(DialogResult.No))
            f.cmdDel.PerformClick()
            Assert.Equal(0, Rows("select * from glmast where iscancel=1").Rows.Count)
            Assert.Equal("26120001", f.vochno.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Rights_ComeFromTheUsersRowForTheScreen()
        ' Buttons follow the usrights flags for this user and OESQTUpdt. A row under another form
        ' name counts as no row, so every button shown is disabled.
        Using f = Screen.Open(Quote("26120001"), "update usrights set alowadd=0, alowdel=0")
            f.cmdNext.PerformClick()
            Assert.Equal({False, True, False, True}, {f.cmdNew.Enabled, f.cmdEdt.Enabled, f.cmdDel.Enabled, f.cmdPrnt.Enabled})
        End Using
        Using f = Screen.Open(Quote("26120001"), "update usrights set formname='OtherScreen'")
            f.cmdNext.PerformClick()
            Assert.Equal({False, False, False, False}, {f.cmdNew.Enabled, f.cmdEdt.Enabled, f.cmdDel.Enabled, f.cmdPrnt.Enabled})
        End Using
    End Sub

    <Fact>
    Public Sub Preview_WithNoDataSaysSo()
        ' Only the lines are cancelled, so the header exists but the report has no data. The
        ' message is shown and no ShowReport window opens.
        Using f = Screen.Open(Quote("26120001", "; update ictran set iscancel=1"))
            f.cmdNext.PerformClick()
            f.cmdPrvw.PerformClick()
            Assert.Equal({"Data not exist for selected criteria"}, Messages)
            Assert.Empty(Application.OpenForms.OfType(Of ShowReport))
        End Using
    End Sub

    <Fact>
    Public Sub Browse_ShowsASalespersonOnlyHisQuotations()
        sSalesPers = 1
        sSperCode = "S002"
        Using f = Screen.Open(Quote("26120001"), Quote("26120002"), Quote("26120003"), Quote("26120004"),
                              "update glmast set spercode='S002' where vochno in ('26120002','26120004')")
            Dim seen As New List(Of String)
            For Each b In {f.cmdNext, f.cmdNext, f.cmdNext, f.cmdPrev, f.cmdPrev}
                b.PerformClick()
                seen.Add(f.vochno.Text)
            Next
            Assert.Equal({"26120002", "26120004", "26120004", "26120002", "26120002"}, seen)
        End Using
    End Sub

    <Fact>
    Public Sub Lookups_PickFillsAndCancelChangesNothing()
        Using f = Screen.Open(Quote("26120001"))
            f.cmdNext.PerformClick()
            ' No answer is queued, so the timer closes the find lookup and the quotation on screen
            ' is kept.
            f.cmdFind.PerformClick()
            Assert.Equal("26120001", f.vochno.Text)
            f.cmdNew.PerformClick()
            Answer(PickRow("acctcode", "C002"))
            ' F2 opens the customer lookup. Leaving the box then fills the name and address from
            ' glaccts.
            Raise(f.corrcode, "OnKeyDown", New KeyEventArgs(Keys.F2))
            Raise(f.corrcode, "OnLostFocus", EventArgs.Empty)
            Assert.Equal({"C002", "Blue Tiles", "7 Canal Bank"}, {f.corrcode.Text, f.prtyname.Text, f.address.Text})
            f.BAdd1.PerformClick()
            Answer(PickRow("locacode", "2"))
            Edit(f, 0, "locacode", "?")
            Answer(PickRow("itemcode", "201"))
            Edit(f, 0, "itemcode", "?")
            Assert.Equal({"2", "Yard Store", "Basin Mixer", "4500"}, {f.DataGridView1.Rows(0).Cells("locacode").Value, f.DataGridView1.Rows(0).Cells("locadesc").Value, f.DataGridView1.Rows(0).Cells("itemdesc").Value, CStr(f.DataGridView1.Rows(0).Cells("rate").Value)})
            Answer(PickRow("itemcode", "102"))
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("h_itemcode")
            Raise(f.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(f.DataGridView1.Columns("h_itemcode").Index, 0))
            Assert.Equal("Wall Tile", f.DataGridView1.Rows(0).Cells("itemdesc").Value)
            Answer(PickRow("unitcode", "PCS"))
            ' F2 on pkngunit picks PCS, so the 25 that follows goes wholly into qtyp.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("pkngunit")
            Raise(f.DataGridView1, "OnKeyDown", New KeyEventArgs(Keys.F2))
            Edit(f, 0, "qty", "25")
            Assert.Equal({"PCS", "25=0+25"}, {f.DataGridView1.Rows(0).Cells("pkngunit").Value, Line(f, 0)})
            ' Store 3 carries 1 where stores 1 and 2 carry 0, and it is refused with the message.
            Edit(f, 0, "locacode", "3")
            Assert.Equal("Invalid Code, please enter a valid one!", f.txtMessage.Text)
        End Using
    End Sub
End Class
