' Maintains voucher headers of the type the menu passes in, for the user's branch. It loads a
' header from the year-tagged glmast table, fills party details from glaccts, shows any live sales
' voucher that quotes this one, and can cancel it. Two VariantType fields act as flags that every
' method shares: AddMode is Empty (0) while browsing and Null (1) while adding or editing, and
' CurRec is Null (1) when the voucher on screen exists. Control runs Load, then InitReco, RefrForm
' (fill fields), ActiForm (lock or unlock controls) and ButtRefr (toolbar), and the New, Edit and
' Cancel handlers set the flags before re-entering that chain.
Imports System.Math
Imports MySql.Data.MySqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Partial Public Class OESQTUpdt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds VariantType.Empty (0) when no stored voucher is on screen and VariantType.Null (1)
    ''' when one is, so the numeric tests CurRec &gt; 0 and CurRec &lt;= 0 elsewhere mean found and
    ''' not found.
    ''' </summary>
    Private CurRec As VariantType
    ''' <summary>
    ''' Empty (0) means browse and Null (1) means add or edit; ActiForm and ButtRefr test it as
    ''' AddMode &gt;= 1.
    ''' </summary>
    Private AddMode As VariantType
    ''' <summary>
    ''' Used as a counter of failed cancellations: cmdDel raises it on failure and returns at once
    ''' while it is above zero.
    ''' </summary>
    Private misErrors As VariantType

    ''' <summary>
    ''' Scratch SQL text and the last error message from exec_sql, reused by every query in the
    ''' form.
    ''' </summary>
    Private mQuery As String
    Private mErrMessage As String

    ''' <summary>
    ''' The date given to a new voucher, fixed at load rather than read on each New.
    ''' </summary>
    Private mCurrDate As Date
    ''' <summary>
    ''' These four stay False unless a usrights row for this user and form grants them at load.
    ''' </summary>
    Private AlowAdd As Boolean
    Private AlowEdt As Boolean
    Private AlowDel As Boolean
    Private AlowPrnt As Boolean

    Friend WithEvents txtMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents BAdd1 As System.Windows.Forms.Button
    Friend WithEvents BDel1 As System.Windows.Forms.Button
    Friend WithEvents brancode As System.Windows.Forms.TextBox
    Friend WithEvents prtyname As System.Windows.Forms.TextBox
    Friend WithEvents telno As System.Windows.Forms.TextBox
    Friend WithEvents address As System.Windows.Forms.TextBox
    Friend WithEvents spercode As System.Windows.Forms.TextBox
    Friend WithEvents sperdesc As System.Windows.Forms.ComboBox
    Friend WithEvents isCancel As System.Windows.Forms.Label
    Friend WithEvents vochdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents vochtype As System.Windows.Forms.TextBox
    Friend WithEvents vochno As System.Windows.Forms.TextBox
    Friend WithEvents h_corrcode As System.Windows.Forms.Button
    Friend WithEvents corrcode As System.Windows.Forms.TextBox
    Friend WithEvents cmdNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEdt As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdRev As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrnt As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExt As System.Windows.Forms.ToolStripButton
    Friend WithEvents stockqty As System.Windows.Forms.TextBox
    Friend WithEvents txtstockqty As System.Windows.Forms.Label
    Friend WithEvents locacode As System.Windows.Forms.TextBox
    Friend WithEvents txtlocacode As System.Windows.Forms.Label
    Friend WithEvents itemcode As System.Windows.Forms.TextBox
    Friend WithEvents itemdesc As System.Windows.Forms.TextBox
    Friend WithEvents remarks As System.Windows.Forms.TextBox
    Friend WithEvents GridStock As System.Windows.Forms.DataGridView
    Friend WithEvents txtunitlength As System.Windows.Forms.Label
    Friend WithEvents txtunitwidth As System.Windows.Forms.Label
    Friend WithEvents unitwidth As System.Windows.Forms.TextBox
    Friend WithEvents unitlength As System.Windows.Forms.TextBox
    Friend WithEvents pkngunit As System.Windows.Forms.TextBox
    Friend WithEvents txtwtpunit As System.Windows.Forms.Label
    Friend WithEvents wtpunit As System.Windows.Forms.TextBox
    Friend WithEvents txtpkngunit As System.Windows.Forms.Label
    Friend WithEvents txtpacksize As System.Windows.Forms.Label
    Friend WithEvents packsize As System.Windows.Forms.TextBox
    Friend WithEvents cmdPrvw As System.Windows.Forms.ToolStripButton
    Friend WithEvents cartamnt As System.Windows.Forms.TextBox
    Friend WithEvents tdiscamnt As System.Windows.Forms.TextBox
    Friend WithEvents tamount As System.Windows.Forms.TextBox
    Friend WithEvents invdiscp As System.Windows.Forms.TextBox
    Friend WithEvents invdisca As System.Windows.Forms.TextBox
    Friend WithEvents cmdCopy As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Number of a live sales voucher whose squoteno is this voucher number; ButtRefr uses it to
    ''' block deletion for ordinary users.
    ''' </summary>
    Friend WithEvents invcno As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Escapes text for a single-quoted MySQL literal by doubling backslashes first and then
    ''' quotes, e.g. O'Neil\A becomes O''Neil\\A; doing quotes first would not change the result,
    ''' but both must be doubled.
    ''' </summary>
    Private Function SqlStr(ByVal mValue As String) As String
        Return Replace(Replace(mValue, "\", "\\"), "'", "''")
    End Function

    Private Sub OESQTUpdt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mTabl As DataTable
        ' The menu opens the screen on a voucher type (SQT) in the user's branch.
        vochtype.Text = sHelpCurrValu
        brancode.Text = sBranCode
        mCurrDate = Today
        ' With no rights row for this user and screen, the user has no rights here.
        mTabl = getdata(dsnCompType, dsnCompStr, "select * from usrights where userid=@p0 and formname=@p1", sUserId, Me.Name)
        If mTabl.Rows.Count >= 1 Then
            ' Any positive value grants the right; zero or a negative value denies it.
            AlowAdd = mTabl.Rows(0).Item("alowadd") > 0
            AlowEdt = mTabl.Rows(0).Item("alowedt") > 0
            AlowDel = mTabl.Rows(0).Item("alowdel") > 0
            AlowPrnt = mTabl.Rows(0).Item("alowprnt") > 0
        End If
        ' The branch's salespersons: the name shows, and SelectedValue gives spercode.
        sperdesc.DisplayMember = "acctdesc"
        sperdesc.ValueMember = "acctcode"
        ' The branch goes in as a number through Val, matching the numeric brancode compared in
        ' the other queries.
        sperdesc.DataSource = getdata(dsnCompType, dsnCompStr, "select acctcode,acctdesc from glaccts" & sYearTag & " where brancode=@p0 and issalesp=1 order by acctdesc", Val(sBranCode))
        InitReco()
    End Sub

    ''' <summary>
    ''' In browse mode (AddMode 0) CurRec becomes 1 when glmast holds the voucher on screen and 0
    ''' otherwise; in add mode it stays as the caller set it. Then the form is refreshed.
    ''' </summary>
    Private Sub InitReco()
        If AddMode = VariantType.Empty Then
            ' Null is 1 and Empty is 0, so a matching row gives CurRec 1; e.g. after a
            ' cancellation vochno is blank, nothing matches and CurRec becomes 0.
            CurRec = IIf(getdata(dsnCompType, dsnCompStr, "select vochno from glmast" & sYearTag & " where vochtype=@p0 and vochno=@p1 and brancode=@p2", vochtype.Text, vochno.Text, Val(brancode.Text)).Rows.Count >= 1, VariantType.Null, VariantType.Empty)
        End If
        RefrForm()
        ActiForm()
    End Sub

    Private Sub RefrForm()
        Dim mTabl As DataTable
        ' Fields are cleared when browsing, or when adding a voucher that does not yet exist; in
        ' edit mode (AddMode 1, CurRec 1) this block is skipped so the values on screen stay.
        If AddMode = VariantType.Empty Or (AddMode = VariantType.Null And CurRec = VariantType.Empty) Then
            isCancel.Visible = False
            txtMessage.Text = ""
            corrcode.Text = ""
            prtyname.Text = ""
            address.Text = ""
            telno.Text = ""
            spercode.Text = ""
            sperdesc.Text = ""
            tamount.Text = 0
            tamount.Text = 0
            tdiscamnt.Text = 0
            cartamnt.Text = 0
            remarks.Text = ""
            invdiscp.Text = 0
            invdisca.Text = 0
            invcno.Text = ""
            ' Covers both a new voucher and browsing with nothing found; only in add mode is the
            ' placeholder number and the load date shown.
            If CurRec <= 0 Then
                If AddMode = VariantType.Null Then
                    vochno.Text = "**NEW**"
                    vochdate.Value = Format(mCurrDate, sDTDefaultFMT).ToString
                End If
            Else
                ' A blank voucher number skips the read, leaving the cleared fields.
                If Not (Len(Trim(vochno.Text)) = 0) Then
                    ' Built by concatenation: text values pass through SqlStr and the branch
                    ' through Val, so a non-numeric branch becomes 0.
                    mQuery = "Select * from glmast" & sYearTag & " where vochtype='" & SqlStr(vochtype.Text) & "' and vochno='" & SqlStr(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
                    mTabl = getdata(dsnCompType, dsnCompStr, mQuery)
                    If mTabl.Rows.Count >= 1 Then
                        isCancel.Visible = IIf(IsDBNull(mTabl.Rows(0).Item("iscancel")), False, IIf(mTabl.Rows(0).Item("iscancel") <= 0, False, True))
                        vochno.Text = IIf(IsDBNull(mTabl.Rows(0).Item("vochno")), "", mTabl.Rows(0).Item("vochno"))
                        vochdate.Value = Format(mTabl.Rows(0).Item("vochdate"), sDTDefaultFMT).ToString
                        corrcode.Text = IIf(IsDBNull(mTabl.Rows(0).Item("corrcode")), "", mTabl.Rows(0).Item("corrcode"))
                        prtyname.Text = IIf(IsDBNull(mTabl.Rows(0).Item("prtyname")), "", mTabl.Rows(0).Item("prtyname"))
                        address.Text = IIf(IsDBNull(mTabl.Rows(0).Item("address")), "", mTabl.Rows(0).Item("address"))
                        telno.Text = IIf(IsDBNull(mTabl.Rows(0).Item("telno")), "", mTabl.Rows(0).Item("telno"))
                        spercode.Text = IIf(IsDBNull(mTabl.Rows(0).Item("spercode")), "", mTabl.Rows(0).Item("spercode"))
                        sperdesc.Text = IIf(IsDBNull(mTabl.Rows(0).Item("sperdesc")), "", mTabl.Rows(0).Item("sperdesc"))
                        If IsDBNull(mTabl.Rows(0).Item("remarks")) Then
                            remarks.Text = ""
                        Else
                            remarks.Text = mTabl.Rows(0).Item("remarks")
                        End If

                        If IsDBNull(mTabl.Rows(0).Item("cartamnt")) Then
                            cartamnt.Text = 0
                        Else
                            cartamnt.Text = Val(mTabl.Rows(0).Item("cartamnt"))
                        End If
                        ' When the stored discount is null, the 0 written during clearing stays on
                        ' screen.
                        If IsDBNull(mTabl.Rows(0).Item("invdisca")) Then

                        Else
                            invdisca.Text = Val(mTabl.Rows(0).Item("invdisca"))
                        End If
                        If IsDBNull(mTabl.Rows(0).Item("invdiscp")) Then

                        Else
                            invdiscp.Text = Val(mTabl.Rows(0).Item("invdiscp"))
                        End If
                    End If
                End If
            End If
        End If

        ' Runs in every mode, so whenever corrcode matches an account, the account master's name,
        ' address and phone replace the values stored on the voucher.
        mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(brancode.Text) & " and acctcode='" & SqlStr(corrcode.Text) & "' "
        mTabl = getdata(dsnCompType, dsnCompStr, mQuery)
        If mTabl.Rows.Count >= 1 Then
            prtyname.Text = IIf(IsDBNull(mTabl.Rows(0).Item("acctdesc")), "", mTabl.Rows(0).Item("acctdesc"))
            address.Text = IIf(IsDBNull(mTabl.Rows(0).Item("address")), "", mTabl.Rows(0).Item("address"))
            telno.Text = IIf(IsDBNull(mTabl.Rows(0).Item("telno")), "", mTabl.Rows(0).Item("telno"))
        End If

        ' Val of "**NEW**" or of a blank number is 0, so new or empty vouchers skip the invoice
        ' search; "00125" gives 125 and proceeds.
        If Val(vochno.Text) > 0 Then
            ' A sales voucher counts as live when iscancel is null or not positive; only the first
            ' matching row's number is shown.
            mQuery = "Select * from glmast" & " where (iscancel is null or iscancel<=0) and vochtype='SLS' and squoteno='" & SqlStr(Trim(vochno.Text)) & "' "
            mTabl = getdata(dsnCompType, dsnCompStr, mQuery)
            If mTabl.Rows.Count >= 1 Then
                invcno.Text = IIf(IsDBNull(mTabl.Rows(0).Item("vochno")), "", mTabl.Rows(0).Item("vochno"))
            End If
        End If

        PopDataGridView1()
        RefrTotal()
    End Sub

    Private Sub ActiForm()
        TabControl1.SelectedTab = TabPage1
        ' Every control switch below follows the same test: AddMode >= 1 unlocks or shows, browse
        ' mode locks or hides.
        If AddMode >= 1 Then
            vochdate.Enabled = True
        Else
            vochdate.Enabled = False
        End If

        corrcode.ReadOnly = IIf(AddMode >= 1, False, True)
        h_corrcode.Enabled = IIf(AddMode >= 1, True, False)

        sperdesc.Enabled = IIf(AddMode >= 1, True, False)
        txtlocacode.Visible = IIf(AddMode >= 1, True, False)
        locacode.Visible = IIf(AddMode >= 1, True, False)
        itemdesc.Visible = IIf(AddMode >= 1, True, False)
        itemcode.Visible = IIf(AddMode >= 1, True, False)
        GridStock.Visible = IIf(AddMode >= 1, True, False)

        txtstockqty.Visible = IIf(AddMode >= 1, True, False)
        stockqty.Visible = IIf(AddMode >= 1, True, False)

        remarks.ReadOnly = IIf(AddMode >= 1, False, True)

        txtlocacode.Visible = IIf(AddMode >= 1, True, False)
        locacode.Visible = IIf(AddMode >= 1, True, False)
        itemdesc.Visible = IIf(AddMode >= 1, True, False)
        itemcode.Visible = IIf(AddMode >= 1, True, False)
        txtstockqty.Visible = IIf(AddMode >= 1, True, False)
        stockqty.Visible = IIf(AddMode >= 1, True, False)
        txtpkngunit.Visible = IIf(AddMode >= 1, True, False)
        txtpacksize.Visible = IIf(AddMode >= 1, True, False)
        txtwtpunit.Visible = IIf(AddMode >= 1, True, False)
        pkngunit.Visible = IIf(AddMode >= 1, True, False)
        packsize.Visible = IIf(AddMode >= 1, True, False)
        wtpunit.Visible = IIf(AddMode >= 1, True, False)

        cartamnt.ReadOnly = IIf(AddMode >= 1, False, True)
        txtunitlength.Visible = IIf(AddMode >= 1, True, False)
        txtunitwidth.Visible = IIf(AddMode >= 1, True, False)

        txtunitlength.Visible = IIf(AddMode >= 1, True, False)
        txtpacksize.Visible = IIf(AddMode >= 1, True, False)
        txtwtpunit.Visible = IIf(AddMode >= 1, True, False)
        txtpkngunit.Visible = IIf(AddMode >= 1, True, False)

        unitlength.Visible = IIf(AddMode >= 1, True, False)
        unitwidth.Visible = IIf(AddMode >= 1, True, False)
        unitlength.Visible = IIf(AddMode >= 1, True, False)
        packsize.Visible = IIf(AddMode >= 1, True, False)
        wtpunit.Visible = IIf(AddMode >= 1, True, False)
        pkngunit.Visible = IIf(AddMode >= 1, True, False)

        ' The line grid and its add and delete buttons are editable only in add or edit mode.
        DataGridView1.ReadOnly = IIf(AddMode >= 1, False, True)
        BAdd1.Enabled = IIf(AddMode >= 1, True, False)
        BDel1.Enabled = IIf(AddMode >= 1, True, False)

        invdisca.ReadOnly = IIf(AddMode >= 1, False, True)
        invdiscp.ReadOnly = IIf(AddMode >= 1, False, True)
        ' CurrentRow is Nothing on an empty grid; with Resume Next, any error in these lines or
        ' inside ShowStock is passed over and the method goes on.
        On Error Resume Next
        If AddMode >= 1 Then
            locacode.Text = DataGridView1.CurrentRow.Cells("locacode").Value
            itemcode.Text = DataGridView1.CurrentRow.Cells("itemcode").Value
            itemdesc.Text = DataGridView1.CurrentRow.Cells("itemdesc").Value
            ShowStock()
        End If
        ' Normal error raising is restored before the toolbar is refreshed.
        On Error GoTo 0
        ButtRefr()
        ' In browse mode nothing takes focus; in add or edit mode the date gets it when enabled.
        If AddMode = VariantType.Empty Then Exit Sub

        If vochdate.Enabled Then
            vochdate.Focus()
        End If
    End Sub

    Private Sub ButtRefr()
        ' Every button starts disabled except Exit; the branches below turn on only what the mode
        ' allows.
        cmdNew.Enabled = False
        cmdEdt.Enabled = False
        cmdDel.Enabled = False
        cmdSav.Enabled = False
        cmdRev.Enabled = False
        cmdExt.Enabled = True
        cmdPrvw.Enabled = False
        cmdPrnt.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdCopy.Enabled = False

        If AddMode = VariantType.Empty Then
            cmdNew.Enabled = AlowAdd
            ' Edit, Delete, Preview and Print need the right, a loaded voucher and no cancel mark;
            ' e.g. a cancelled voucher with full rights still leaves all four off.
            cmdEdt.Enabled = AlowEdt And CurRec > 0 And Not (isCancel.Visible)
            cmdDel.Enabled = AlowDel And CurRec > 0 And Not (isCancel.Visible)
            cmdPrvw.Enabled = AlowPrnt And CurRec > 0 And Not (isCancel.Visible)
            cmdPrnt.Enabled = AlowPrnt And CurRec > 0 And Not (isCancel.Visible)
            ' User types A and S skip the invoice check and may cancel a voucher that a sales
            ' voucher already quotes.
            If sUserType = "A" Or sUserType = "S" Then
            Else
                If Len(Trim(invcno.Text)) > 0 And CurRec > 0 Then
                    cmdDel.Enabled = False
                End If
            End If
            ' Copy needs only a loaded voucher and no right.
            cmdCopy.Enabled = CurRec > 0
            cmdSav.Enabled = False : cmdRev.Enabled = False
            cmdExt.Enabled = True
            cmdPrev.Enabled = True
            cmdNext.Enabled = True
        Else
            ' While adding or editing only Save, Revert and Exit are available, so navigation
            ' cannot leave unsaved input.
            cmdSav.Enabled = True
            cmdRev.Enabled = True
        End If

    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        TabControl1.SelectedTab = TabPage1
        ' Acts only from browse mode; a second click while adding does nothing.
        If AddMode = VariantType.Empty Then
            ' CurRec 0 with AddMode 1 makes RefrForm clear the fields and show "**NEW**" with the
            ' load date.
            AddMode = VariantType.Null : CurRec = VariantType.Empty
            InitReco()
        Else
        End If
    End Sub

    Private Sub cmdEdt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdt.Click
        TabControl1.SelectedTab = TabPage1
        ' CurRec stays 1 and only ActiForm runs, so the loaded values are kept and just the
        ' controls unlock.
        If AddMode = VariantType.Empty Then
            AddMode = VariantType.Null
        End If
        Call ActiForm()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        TabControl1.SelectedTab = TabPage1
        Dim Msg
        If AddMode = VariantType.Empty Then
            ' After a failed cancellation the counter stays above zero and this click returns
            ' without asking.
            If misErrors > 0 Then Exit Sub

            Msg = MsgBox("Are You Sure, Cancel this document ?", vbYesNo, "Question")
            If Msg = vbYes Then
                misErrors = 0
                mErrMessage = ""
                ' Cancellation only sets iscancel and keeps the rows, in the order ictran, gltran,
                ' glmast; each later update runs only when the one before returned no message.
                mQuery = "Update ictran" & sYearTag & " set "
                mQuery = mQuery & "iscancel=1 "
                mQuery = mQuery & "Where vochtype='" & SqlStr(vochtype.Text) & "' and vochno='" & SqlStr(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
                ' A blank return from exec_sql is treated as success by every check below.
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update gltran" & sYearTag & " set "
                    mQuery = mQuery & "iscancel=1 "
                    mQuery = mQuery & "Where vochtype='" & SqlStr(vochtype.Text) & "' and vochno='" & SqlStr(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                End If
                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update glmast" & sYearTag & " set "
                    mQuery = mQuery & "iscancel=1,"
                    mQuery = mQuery & "cancuser='" & SqlStr(sUserId) & "',"
                    ' The header also records who cancelled and when, with the time to the minute.
                    mQuery = mQuery & "cancdate='" & Format(Now, "yyyy/MM/dd HH:mm") & "' "
                    mQuery = mQuery & "Where vochtype='" & SqlStr(vochtype.Text) & "' and vochno='" & SqlStr(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                End If

                ' The links go only when all three updates succeeded.
                If Len(Trim(mErrMessage)) <= 0 Then RemoveGLLink(brancode.Text, vochtype.Text, vochno.Text)

                ' On failure the form stays in browse mode with the voucher still shown and the
                ' message in the status bar.
                If Len(Trim(mErrMessage)) > 0 Then
                    misErrors = misErrors + 1
                    txtMessage.Text = mErrMessage
                    MsgBox("Cancellation Failed ...... " & Trim(mErrMessage))
                    Exit Sub
                Else
                    MsgBox("Document Cancelled Seccessfully!")
                    ' Clearing the number before InitReco makes the browse lookup find nothing, so
                    ' CurRec becomes 0, the fields are cleared and only New, Prev, Next and Exit
                    ' can be enabled.
                    vochno.Text = ""
                    AddMode = VariantType.Empty : CurRec = VariantType.Empty
                    InitReco()
                End If
            End If
        End If
    End Sub

End Class
