Partial Public Class OESQTUpdt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the running line number that cmdsav_Click gives each saved grid row. It is reset to 0
    ''' at the start of every line pass, so numbering always restarts at 1.
    ''' </summary>
    Dim mtranno As Integer

    ''' <summary>
    ''' Saves the quotation in a fixed order: refresh the party details, validate, assign a number
    ''' if needed, make sure the glmast header row exists, update the header, mark the old ictran
    ''' lines cancelled, insert the grid lines, then delete the cancelled lines. Because the old
    ''' lines are only marked before the inserts and deleted after them, a failed insert exits with
    ''' the old lines still present, flagged iscancel=1.
    ''' </summary>
    Private Sub cmdsav_Click(sender As Object, e As EventArgs) Handles cmdSav.Click

        Dim rs_Acct As DataTable
        Dim mTranQuery As String
        Dim iCtr As Integer

        ' Looks up the party by branch and account code. When a row is found, name, address and
        ' phone are overwritten with the account's values, and DBNull becomes "". When no row is
        ' found, whatever was typed stays.
        mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(brancode.Text) & " and acctcode='" + Replace(corrcode.Text, "'", "''") + "' "
        rs_Acct = getdata(dsnCompType, dsnCompStr, mQuery)
        If rs_Acct.Rows.Count >= 1 Then
            prtyname.Text = IIf(IsDBNull(rs_Acct.Rows(0).Item("acctdesc")) = True, "", rs_Acct.Rows(0).Item("acctdesc"))
            address.Text = IIf(IsDBNull(rs_Acct.Rows(0).Item("address")) = True, "", rs_Acct.Rows(0).Item("address"))
            telno.Text = IIf(IsDBNull(rs_Acct.Rows(0).Item("telno")) = True, "", rs_Acct.Rows(0).Item("telno"))
        End If

        ' RefrTotal runs here whatever AddMode is, unlike the TextChanged handlers.
        RefrTotal()
        ' misErrors starts at 0. Each check below runs only while misErrors is still 0 or less, so
        ' at most one warning shows per click.
        misErrors = VariantType.Empty

        If misErrors <= 0 And IsDBNull(vochdate.Value) Then
            MsgBox("Date not properly entered!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors <= 0 And DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Child Transactions exist, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1

        End If

        If misErrors <= 0 And Len(Trim(corrcode.Text)) <= 0 Then
            MsgBox("Invalid Party Code, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        ' Any failed check sends focus to the date box, whichever check failed, and nothing is
        ' written to the database.
        If misErrors > 0 Then
            vochdate.Focus()
            Exit Sub
        End If

        txtMessage.Text = ""
        misErrors = VariantType.Empty
        mErrMessage = ""

        ' spercode takes the selected value of the sperdesc list, so the header update below
        ' writes the code and the description together.
        spercode.Text = sperdesc.SelectedValue

        txtMessage.Text = ""
        misErrors = VariantType.Empty
        mErrMessage = ""

        'Generating Sequence Numbers
        If CurRec <= 0 Or Len(Trim(vochno.Text)) <= 0 Or vochno.Text = "**NEW**" Then
            vochno.Text = ChckGLVno(vochdate.Value, vochtype.Text, brancode.Text)
        End If

        ' Branch, type and number identify the header row. If it already exists, nothing is
        ' inserted here and the update below does all the work.
        mQuery = "brancode=" & Val(brancode.Text) & " and  vochtype='" + SqlStr(Trim(vochtype.Text)) + "' "
        mQuery = mQuery + "and vochno='" + SqlStr(Trim(vochno.Text)) + "' "
        If check_tranexist(dsnCompType, dsnCompStr, "glmast" & sYearTag, mQuery) Then
        Else
            ' Inserts only the key fields plus the entry user and time. The update below fills in
            ' every other header field.
            mQuery = "Insert Into glmast" & sYearTag & "(brancode,vochtype,vochno,"
            mQuery = mQuery + "iscancel,cancuser,cancdate,entruser,entrdate) "
            mQuery = mQuery & "Values(" & Val(brancode.Text) & ",'" + SqlStr(vochtype.Text) + "',"
            mQuery = mQuery & "'" + SqlStr(Trim(vochno.Text)) + "',"
            mQuery = mQuery & "0,'','','" & sUserId & "','" & Format(Now, "yyyyMMdd HH:mm") & "'"
            mQuery = mQuery & ")"
            ' On success CurRec becomes 1. On failure the failing query and the error are shown
            ' and the save stops before any line is touched.
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery) 'Inserting into glmast
            If Len(Trim(mErrMessage)) <= 0 Then
                CurRec = VariantType.Null
            Else
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            End If
        End If

        If Len(Trim(mErrMessage)) <= 0 Then
            ' Name, address, phone and remarks have their single quotes removed rather than
            ' doubled, so O'Neil is stored as ONeil. corrcode keeps its quotes by doubling them.
            ' iscancel=0 also restores a quotation that was cancelled earlier.
            mQuery = "Update glmast" & sYearTag & " Set "
            mQuery = mQuery & "vochdate='" & Format(vochdate.Value, "yyyy/MM/dd").ToString & "',"
            mQuery = mQuery & "squoteno='',"
            mQuery = mQuery & "corrcode='" & Replace(corrcode.Text, "'", "''") & "',"
            mQuery = mQuery & "corrdesc='" & Trim(Replace(prtyname.Text, "'", "")) & "',"
            mQuery = mQuery & "prtyname='" & Trim(Replace(prtyname.Text, "'", "")) & "',"
            mQuery = mQuery & "address='" & Trim(Replace(address.Text, "'", "")) & "',"
            mQuery = mQuery & "telno='" & Trim(Replace(telno.Text, "'", "")) & "',"
            mQuery = mQuery & "spercode='" & SqlStr(spercode.Text) & "',"
            mQuery = mQuery & "sperdesc='" & SqlStr(sperdesc.Text) & "',"
            ' Val reads only the leading number of each box, so "12.5%" is stored as 12.5 and
            ' blank text is stored as 0.
            mQuery = mQuery & "cartamnt=" & Val(cartamnt.Text) & ","
            mQuery = mQuery & "invdisca=" & Val(invdisca.Text) & ","
            mQuery = mQuery & "invdiscp=" & Val(invdiscp.Text) & ","
            mQuery = mQuery & "footer3=' ',"
            mQuery = mQuery & "footer4=' ',"
            mQuery = mQuery & "remarks='" & Trim(Replace(remarks.Text, "'", "")) & "',"
            mQuery = mQuery & "iscancel=0,cancuser='',cancdate=null,"
            mQuery = mQuery & "updtuser='" & sUserId & "',"
            mQuery = mQuery & "updtdate='" & Format(Now, "yyyy/MM/dd HH:mm") & "' "
            mQuery = mQuery & "where vochtype='" & SqlStr(vochtype.Text) & "' and vochno='" & SqlStr(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If

        If Len(Trim(mErrMessage)) <= 0 Then
            ' Flags every existing line of this quotation as cancelled. The new lines are inserted
            ' with iscancel 0, so the later delete removes only the old ones.
            mQuery = "update ictran" & sYearTag & " set iscancel=1 Where vochtype='" & SqlStr(vochtype.Text) & "' and vochno='" & SqlStr(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If

        ' All line inserts are gathered into this one string, each ending in ";", and sent in a
        ' single exec_sql call.
        mTranQuery = ""

        'Procees for Insert in ictran
        If Len(Trim(mErrMessage)) <= 0 Then
            mtranno = 0
            ' Only rows whose itemcode reads as a non-zero number are saved, and mtranno counts
            ' only those rows. For example, grid rows with codes 101, blank and 205 are stored as
            ' tranno 1 and 2, leaving no gap.
            For iCtr = 0 To DataGridView1.Rows.Count - 1
                If Val(DataGridView1.Rows(iCtr).Cells("itemcode").Value) <> 0 Then
                    mtranno = mtranno + 1
                    mTranQuery = mTranQuery & "Insert Into ictran" & sYearTag & "(brancode,vochtype,vochno,tranno,"
                    mTranQuery = mTranQuery & "vochdate,locacode,itemcode,itemdesc,pkngunit,"
                    mTranQuery = mTranQuery & "qty,qtyc,qtyp,rate,amount,"
                    mTranQuery = mTranQuery & "discpct,discamnt,staxpct,staxamnt,netamnt,"
                    mTranQuery = mTranQuery & "invdiscp,invdisca,"
                    mTranQuery = mTranQuery & "iscancel) "
                    mTranQuery = mTranQuery & "Values(" & Val(brancode.Text) & ",'" & SqlStr(vochtype.Text) & "','" & SqlStr(vochno.Text) & "',"
                    mTranQuery = mTranQuery & mtranno & ","
                    mTranQuery = mTranQuery & "'" & Format(vochdate.Value, "yyyy/MM/dd").ToString & "',"

                    ' A missing location is saved as location 1.
                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("locacode").Value) Then
                        mTranQuery = mTranQuery & "1,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("locacode").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("itemcode").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("itemcode").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("itemdesc").Value) Then
                        mTranQuery = mTranQuery & "'',"
                    Else
                        mTranQuery = mTranQuery & "'" & Trim(Replace(DataGridView1.Rows(iCtr).Cells("itemdesc").Value, "'", "''")) & "',"
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("pkngunit").Value) Then
                        mTranQuery = mTranQuery & "'',"
                    Else
                        mTranQuery = mTranQuery & "'" & Trim(Replace(DataGridView1.Rows(iCtr).Cells("pkngunit").Value, "'", "''")) & "',"
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("qty").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("qty").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("qtyc").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("qtyc").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("qtyp").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("qtyp").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("rate").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("rate").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("amount").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("amount").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("discpct").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("discpct").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("discamnt").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("discamnt").Value) & ","
                    End If

                    ' staxpct and staxamnt are always written as 0, whatever the grid holds.
                    mTranQuery = mTranQuery & "0,0,"

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("netamnt").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("netamnt").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("invdiscp").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("invdiscp").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(iCtr).Cells("invdisca").Value) Then
                        mTranQuery = mTranQuery & "0,"
                    Else
                        mTranQuery = mTranQuery & "" & Val(DataGridView1.Rows(iCtr).Cells("invdisca").Value) & ","
                    End If

                    ' The last value is iscancel 0, which closes the statement for this row.
                    mTranQuery = mTranQuery & "0);"
                End If
            Next
        End If

        ' This runs only if at least one row was kept. When none were, no insert happens, but the
        ' delete below still removes all the old lines.
        If Len(Trim(mErrMessage)) <= 0 And Len(Trim(mTranQuery)) > 0 Then
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mTranQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If

        If Len(Trim(mErrMessage)) <= 0 Then
            ' Removes the lines flagged in the earlier update, leaving only the rows just
            ' inserted.
            mQuery = "Delete From ictran" & sYearTag & " Where iscancel=1 and vochtype='" & SqlStr(vochtype.Text) & "' and vochno='" & SqlStr(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If

        If Len(Trim(mErrMessage)) > 0 Then
            misErrors = misErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Saving Failed ...... " + Trim(mErrMessage))
        Else
            ' On success the voucher date is kept as mCurrDate. AddMode returns to 0 and CurRec to
            ' 1 before RefrForm and ActiForm run.
            mCurrDate = vochdate.Value
            AddMode = VariantType.Empty
            CurRec = VariantType.Null

            RefrForm()
            ActiForm()
        End If

    End Sub

    Private Sub cmdrev_Click(sender As Object, e As EventArgs) Handles cmdRev.Click
        ' Both flags go to 0 and InitReco reloads from the current vochno text, so unsaved screen
        ' edits are replaced by whatever InitReco loads.
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        InitReco()
    End Sub
    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
        Dim KeySel As String
        TabControl1.SelectedTab = TabPage1
        KeySel = ""
        ' The lookup is keyed on vochno and starts from the current voucher type. A blank result
        ' leaves the form as it was.
        KeySel = HelpShow("vochno", Me.Name, vochtype.Text, "vochno", "")
        If Len(Trim(KeySel)) = 0 Then
            Exit Sub
        Else
            vochno.Text = KeySel
            AddMode = VariantType.Empty
            InitReco()
        End If
    End Sub
    Private Sub cmdPrev_Click(sender As Object, e As EventArgs) Handles cmdPrev.Click
        Dim rs_Find As DataTable
        Dim sVochCode As String

        TabControl1.SelectedTab = TabPage1
        sVochCode = ""
        ' Takes the highest number below the current one for the same type and branch, using the
        ' database's own comparison of vochno.
        mQuery = "select max(vochno) as vochno From glmast" & sYearTag & " Where vochtype='" & SqlStr(vochtype.Text) & "' and "
        mQuery = mQuery + "vochno<'" + SqlStr(vochno.Text) + "' and brancode=" & Val(brancode.Text) & " "

        ' When sSalesPers is 1 or more and a salesperson code is set, browsing is limited to that
        ' salesperson's quotations.
        If sSalesPers >= 1 Then
            If Len(Trim(sSperCode)) > 0 Then
                mQuery = mQuery & "and spercode='" & sSperCode & "' "
            End If
        End If

        rs_Find = getdata(dsnCompType, dsnCompStr, mQuery)

        ' max() without grouping returns one row even when nothing matches, holding NULL. That
        ' becomes "" below, and the test after it keeps the current record.
        If rs_Find.Rows.Count <= 0 Then
            Exit Sub
        Else
            sVochCode = IIf(IsDBNull(rs_Find.Rows(0).Item("vochno")) = True, "", rs_Find.Rows(0).Item("vochno"))
        End If

        If Not Len(Trim(sVochCode)) = 0 Then
            vochno.Text = sVochCode
            AddMode = VariantType.Empty
            InitReco()
        End If
    End Sub
    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        Dim rs_Find As DataTable
        Dim sVochCode As String

        TabControl1.SelectedTab = TabPage1
        sVochCode = ""
        mQuery = "select min(vochno) as vochno From glmast" & sYearTag & " Where vochtype='" & SqlStr(vochtype.Text) & "' and "
        ' Same as cmdPrev_Click but takes the lowest number above the current one. An empty result
        ' likewise leaves the form on its record.
        mQuery = mQuery + "vochno>'" + SqlStr(vochno.Text) + "' and brancode=" & Val(brancode.Text) & " "

        If sSalesPers >= 1 Then
            If Len(Trim(sSperCode)) > 0 Then
                mQuery = mQuery & "and spercode='" & sSperCode & "' "
            End If
        End If

        rs_Find = getdata(dsnCompType, dsnCompStr, mQuery)

        If rs_Find.Rows.Count <= 0 Then
            Exit Sub
        Else
            sVochCode = IIf(IsDBNull(rs_Find.Rows(0).Item("vochno")) = True, "", rs_Find.Rows(0).Item("vochno"))
        End If

        If Not Len(Trim(sVochCode)) = 0 Then
            vochno.Text = sVochCode
            AddMode = VariantType.Empty
            InitReco()
        End If
    End Sub

    Private Sub h_corrcode_Click(sender As Object, e As EventArgs) Handles h_corrcode.Click
        ' The account lookup opens only when AddMode is 1 or more, so a loaded record's party code
        ' cannot be changed through it.
        If AddMode < 1 Then Exit Sub

        ' The lookup starts from the current text. Whatever it returns, a blank included, replaces
        ' corrcode.
        corrcode.Text = HelpShow("acctcode", Me.Name, corrcode.Text, "acctcode", "")
        corrcode.Focus()

    End Sub

    Private Sub corrcode_KeyDown(sender As Object, e As KeyEventArgs) Handles corrcode.KeyDown
        If AddMode < 1 Then Exit Sub

        ' F2 opens the same account lookup as the h_corrcode button. Other keys pass through
        ' untouched.
        If e.KeyCode = Keys.F2 Then
            corrcode.Text = HelpShow("acctcode", Me.Name, corrcode.Text, "acctcode", "")
            corrcode.Focus()
            Exit Sub
        End If

    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Doubles each single quote so the text can sit inside a quoted SQL literal. For example,
        ' O'Neil becomes O''Neil.
        Return Replace(value, "'", "''")
    End Function

End Class
