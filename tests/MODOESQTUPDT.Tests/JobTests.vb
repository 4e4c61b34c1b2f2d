''' <summary>One short test for each job the screen offers, run through the screen as the program joins it.</summary>
Public Class JobTests
    Inherits ScreenTest

    <Fact>
    Public Sub Start_OpensInBrowseModeOnTheBranch()
        ' Opening with one stored quotation leaves the screen in browse mode: New is enabled, Save
        ' and Undo are not, and the customer code box is read-only.
        Using f = Screen.Open(Quote("26120001"))
            Assert.Equal("SQT", f.vochtype.Text)
            Assert.Equal("1", f.brancode.Text)
            Assert.True(f.cmdNew.Enabled)
            Assert.False(f.cmdSav.Enabled)
            Assert.False(f.cmdRev.Enabled)
            Assert.True(f.corrcode.ReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub Browse_StepsThroughTheBranchsQuotationsInNumberOrder()
        ' The second quotation is cancelled through iscancel=1, and the SLS row points back to
        ' 26120001 through squoteno, which fills invcno for that quotation only.
        Using f = Screen.Open(Quote("26120001"), Quote("26120002", "; update glmast set iscancel=1 where vochno='26120002'"),
                              "insert into glmast (brancode,vochtype,vochno,squoteno,iscancel) values (1,'SLS','26120009','26120001',0)")
            f.cmdNext.PerformClick()
            Assert.Equal("26120001", f.vochno.Text)
            Assert.Equal("Acme Builders", f.prtyname.Text)
            Assert.Equal("26120009", f.invcno.Text)
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            ' 1050 is RefrTotal's grand total: a line amount of 1000 with no discounts, plus
            ' cartamnt 50.
            Assert.Equal("1050", f.nnetamnt.Text)
            Assert.False(f.isCancel.Visible)
            f.cmdNext.PerformClick()
            Assert.Equal("26120002", f.vochno.Text)
            ' isCancel shows only for the cancelled quotation, and that quotation has no invoice,
            ' so invcno is empty.
            Assert.True(f.isCancel.Visible)
            Assert.Equal("", f.invcno.Text)
            f.cmdPrev.PerformClick()
            Assert.Equal("26120001", f.vochno.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Find_LoadsThePickedQuotation()
        Using f = Screen.Open(Quote("26120001"), Quote("26120002"))
            ' The pick list that cmdFind opens is answered with the row whose vochno is 26120002,
            ' so that quotation loads with Edit available.
            Answer(PickRow("vochno", "26120002"))
            f.cmdFind.PerformClick()
            Assert.Equal("26120002", f.vochno.Text)
            Assert.True(f.cmdEdt.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub UnInvoicedEstimates_ListsQuotationsWithNoInvoice()
        Dim listed As New List(Of String)
        ' Of the three quotations, 26120001 has an invoice through squoteno and 26120003 is
        ' cancelled, so only 26120002 should be listed.
        Using f = Screen.Open(Quote("26120001"), Quote("26120002"), Quote("26120003", "; update glmast set iscancel=1 where vochno='26120003'"),
                              "insert into glmast (brancode,vochtype,vochno,squoteno,iscancel) values (1,'SLS','26120009','26120001',0)")
            ' The reply first records every vochno in the list's grid and then picks 26120002, so
            ' the test checks both what was offered and what loaded.
            Answer(Sub(m)
                       listed.AddRange(CType(m, FindEstimates).grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("vochno").Value.ToString))
                       PickRow("vochno", "26120002")(m)
                   End Sub)
            f.cmdViewUnInvoiced.PerformClick()
            Assert.Equal({"26120002"}, listed)
            Assert.Equal("26120002", f.vochno.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewQuotation_IsNumberedAndWritten()
        Using f = Screen.Open()
            f.cmdNew.PerformClick()
            Assert.Equal("**NEW**", f.vochno.Text)
            f.corrcode.Text = "C009"
            ' An unknown customer code is refused with a message when the box loses focus; the
            ' code is then cleared and picked from the help list instead.
            Raise(f.corrcode, "OnLostFocus", EventArgs.Empty)
            Assert.Equal({"Invalid Code, Please re-enter correct one!"}, Messages)
            f.corrcode.Text = ""
            Answer(PickRow("acctcode", "C002"))
            f.h_corrcode.PerformClick()
            ' While adding, sperdesc's SelectedIndexChanged handler copies the combo's value into
            ' spercode, which is how S002 reaches the saved header.
            f.sperdesc.SelectedValue = "S002"
            AddLine(f, "1", "201", "2")
            f.cartamnt.Text = "50"
            f.invdisca.Text = "100"
            f.cmdSav.PerformClick()
            ' The first quotation saved in a month is numbered with the two-digit year and month
            ' followed by 0001.
            Dim no As String = Format(Today, "yyMM") & "0001"
            Assert.Equal(no, f.vochno.Text)
            Dim m As DataRow = Rows("select * from glmast where vochtype='SQT'").Rows(0)
            Assert.Equal({no, "C002", "Blue Tiles", "S002", "Sara", "tester"}, {m("vochno"), m("corrcode"), m("prtyname"), m("spercode"), m("sperdesc"), m("entruser")})
            Assert.Equal({50D, 100D}, {m("cartamnt"), m("invdisca")})
            Dim l As DataRow = Rows("select * from ictran where vochtype='SQT'").Rows(0)
            ' Two units at 4500 give amount 9000. With invdiscp at 0, RefrTotal keeps invdisca 100
            ' and turns it into 100/9000×100 ≈ 1.111%, and the only line gets round(9000 ×
            ' 1.111/100) = 100.
            Assert.Equal({1D, 201D, 2D, 4500D, 9000D, 100D}, {CDec(l("locacode")), CDec(l("itemcode")), l("qty"), l("rate"), l("amount"), l("invdisca")})
            ' Under a year's table suffix the header goes to that year's glmast too.
            For Each t As String In {"glaccts", "glmast", "ictran", "icitems", "icloca"}
                ' Each table gets a _y twin holding the same rows, so queries built with the year
                ' suffix find the same customers, items and stores.
                Run("drop table if exists " & t & "_y; create table " & t & "_y like " & t & "; insert into " & t & "_y select * from " & t)
            Next
            ' sYearTag is appended to the table names in the queries, so from here on the screen
            ' reads and writes the _y tables.
            sYearTag = "_y"
            f.cmdNew.PerformClick()
            f.corrcode.Text = "C001"
            AddLine(f, "1", "201", "1")
            f.cmdSav.PerformClick()
            Assert.Equal("Acme Builders", f.prtyname.Text)
            Assert.Equal("C001", Rows("select corrcode from glmast_y where vochno='" & f.vochno.Text & "'").Rows(0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub Lines_FillFromTheItemAndRefreshTheTotals()
        Using f = Screen.Open()
            f.cmdNew.PerformClick()
            f.corrcode.Text = "C002"
            AddLine(f, "2", "101", "10")
            f.BAdd1.PerformClick()
            With f.DataGridView1.Rows(0)
                Assert.Equal({"1", "Yard Store", "Floor Tile", "SQM"}, {CStr(.Cells("tranno").Value), .Cells("locadesc").Value, .Cells("itemdesc").Value, .Cells("pkngunit").Value})
                Assert.Equal(12500, Val(.Cells("amount").Value))
            End With
            ' ShowStock signs each movement by drcrsign and shows only the total for the line's
            ' branch and location.
            Assert.Equal("120", f.stockqty.Text)
            ' BAdd1 starts a second line numbered 2 that carries over location 2.
            Assert.Equal({"2", "2"}, {CStr(f.DataGridView1.Rows(1).Cells("tranno").Value), f.DataGridView1.Rows(1).Cells("locacode").Value})
            Edit(f, 0, "discpct", "10")
            ' A 10% line discount on 12500 gives 1250. With no invoice discount and no cartamnt,
            ' RefrTotal's grand total is 12500 − 1250 = 11250.
            Assert.Equal({"12500", "1250", "11250"}, {f.tamount.Text, f.tdiscamnt.Text, f.nnetamnt.Text})
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("qty")
            ' After the first line is deleted, the one remaining row adds nothing, so tamount
            ' drops to 0.
            f.BDel1.PerformClick()
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            Assert.Equal("0", f.tamount.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Edit_SaveReplacesTheLines()
        Using f = Screen.Open(Quote("26120001"))
            f.cmdNext.PerformClick()
            f.cmdEdt.PerformClick()
            Assert.Equal("Acme Builders", f.prtyname.Text)
            Edit(f, 0, "qty", "4")
            AddLine(f, "1", "201", "1")
            f.cmdSav.PerformClick()
            Dim l As DataTable = Rows("select tranno,itemcode,qty from ictran where vochno='26120001' order by tranno")
            ' Saving replaces the stored lines rather than adding to them: exactly two remain,
            ' numbered 1 and 2, with qty read back at four decimal places.
            Assert.Equal({"1 101 4.0000", "2 201 1.0000"}, l.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
            Assert.False(f.cmdSav.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Undo_ShowsTheStoredQuotationAgain()
        Using f = Screen.Open(Quote("26120001"))
            f.cmdNext.PerformClick()
            f.cmdEdt.PerformClick()
            f.cartamnt.Text = "999"
            Edit(f, 0, "qty", "4")
            ' Undo discards both the header change and the line change and reloads the stored
            ' values, cartamnt 50 and qty 10.
            f.cmdRev.PerformClick()
            Assert.Equal("50", f.cartamnt.Text)
            Assert.Equal(10, Val(f.DataGridView1.Rows(0).Cells("qty").Value))
            Assert.True(f.cmdEdt.Enabled)
            Assert.False(f.cmdSav.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Copy_SavesUnderANewNumber()
        ' The stored quotation already holds this month's number 0001, so the copy must be saved
        ' as 0002.
        Using f = Screen.Open(Quote(Format(Today, "yyMM") & "0001"))
            f.cmdNext.PerformClick()
            f.cmdCopy.PerformClick()
            Assert.Equal("**NEW**", f.vochno.Text)
            f.cmdSav.PerformClick()
            Assert.Equal(Format(Today, "yyMM") & "0002", f.vochno.Text)
            ' Both the original and the copy now hold the qty 10 line for item 101.
            Assert.Equal(2, Rows("select * from ictran where vochtype='SQT' and itemcode=101 and qty=10").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Delete_CancelsTheQuotationAndRemovesItsLinks()
        Using f = Screen.Open(Quote("26120001"), "insert into gltran (brancode,vochtype,vochno,tranno) values (1,'SQT','26120001',1)",
                              "insert into gllink values (1,'SQT','26120001','SLO','5')")
            f.cmdNext.PerformClick()
            ' The first reply confirms the cancellation and the second dismisses a message;
            ' Messages(1) holds the outcome text.
            Answer(Reply(DialogResult.Yes), Reply(DialogResult.OK))
            f.cmdDel.PerformClick()
            Assert.Equal("Document Cancelled Seccessfully!", Messages(1))
            Assert.Equal("", f.vochno.Text)
            Dim m As DataRow = Rows("select * from glmast where vochno='26120001'").Rows(0)
            ' Cancelling marks glmast, ictran and gltran rows with iscancel=1 rather than deleting
            ' them, while the gllink rows are removed.
            Assert.Equal({1, "tester"}, {m("iscancel"), m("cancuser")})
            Assert.Equal(1, Rows("select * from ictran where vochno='26120001' and iscancel=1").Rows.Count)
            Assert.Equal(1, Rows("select * from gltran where vochno='26120001' and iscancel=1").Rows.Count)
            Assert.Equal(0, Rows("select * from gllink").Rows.Count)
        End Using
        ' A cancellation that fails keeps the links.
        Using f = Screen.Open(Quote("26120001"), "insert into gllink values (1,'SQT','26120001','SLO','5')", "rename table gltran to gltran_gone")
            f.cmdNext.PerformClick()
            Answer(Reply(DialogResult.Yes), Reply(DialogResult.OK))
            f.cmdDel.PerformClick()
            ' The table is renamed back before the checks so that later queries find it.
            Run("rename table gltran_gone to gltran")
            Assert.StartsWith("Cancellation Failed", Messages(1))
            Assert.Equal(1, Rows("select * from gllink").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Preview_ShowsTheReportWithTheScreensTotals()
        Using f = Screen.Open(Quote("26120001"))
            f.cmdNext.PerformClick()
            ' Preview calls RefrPrnt(1), the only destout value that shows the ShowReport window
            ' instead of printing.
            f.cmdPrvw.PerformClick()
            Dim viewer = Application.OpenForms.OfType(Of ShowReport).Single()
            Dim text As String = viewer.CrystalReportViewer1.Text
            ' The window is closed before the asserts, so it does not stay open when one of them
            ' fails.
            viewer.Close()
            ' Parameter 1 is tamount and Parameter 7 is nnetamnt, both read from the screen boxes.
            ' ToText writes each parameter as "Parameter n: value" and each data column as
            ' "name=value; ".
            Assert.Contains("Parameter 1: 1000", text)
            Assert.Contains("Parameter 7: 1050", text)
            Assert.Contains("vochno=26120001;", text)
            Assert.Contains("itemdesc=Floor Tile;", text)
        End Using
    End Sub

    <Fact>
    Public Sub Print_WritesTheReportForThePrinter()
        Dim printed As String = IO.Path.Combine(IO.Path.GetTempPath(), "OEPrntSQT.txt")
        ' Print calls RefrPrnt(2), whose PrintReport writes the report text to OEPrntSQT.txt in
        ' the temp folder, named after the report class. Deleting the file first means any file
        ' read was written by this run.
        IO.File.Delete(printed)
        Using f = Screen.Open(Quote("26120001"))
            f.cmdNext.PerformClick()
            f.cmdPrnt.PerformClick()
            Assert.Contains("vochno=26120001;", IO.File.ReadAllText(printed))
        End Using
    End Sub

    <Fact>
    Public Sub SwitchBranch_ReloadsOnThePickedBranch()
        Using f = Screen.Open(Quote("26120001"))
            f.cmdNext.PerformClick()
            Answer(PickRow("brancode", "2"))
            ' In browse mode AddMode is not above 0, so the switch goes ahead: the picked code
            ' fills brancode and InitReco reloads, leaving no quotation shown on branch 2.
            f.cmdSwBranch.PerformClick()
            Assert.Equal("2", f.brancode.Text)
            Assert.Equal("", f.prtyname.Text)
            Assert.False(f.cmdEdt.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Close_ClosesTheScreen()
        ' Each of the three handlers calls Close, so the form must be disposed afterwards; a fresh
        ' screen is opened for each.
        For Each close As Action(Of OESQTUpdt) In {Sub(x As OESQTUpdt) x.cmdExt.PerformClick(), Sub(x As OESQTUpdt) x.ExitToolStripMenuItem.PerformClick(), Sub(x As OESQTUpdt) x.ExitToolStripMenuItem2.PerformClick()}
            Dim f = Screen.Open()
            close(f)
            Assert.True(f.IsDisposed)
        Next
    End Sub
End Class
