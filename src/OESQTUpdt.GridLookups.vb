' Provides lookup help for the line-item grid of the OESQTUpdt form: clicking a help column
' (H_LOCACODE, H_ITEMCODE, H_PKNGUNIT) or pressing F2 on a code column opens HelpShow and writes
' the chosen value into the current row. After a location or item click, the chosen code is
' checked against the year-tagged tables through getdata. A found item fills the row's description
' and packing unit, several header measurement boxes and a price, then recomputes the row's amount
' and discounts. Both handlers share the form-level mQuery and mErrMessage and do nothing unless
' AddMode is at least 1.
Partial Public Class OESQTUpdt
    Inherits System.Windows.Forms.Form

    Friend WithEvents unitwt As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Hold the location code and description left in the current row by the last location-help
    ''' click, including blank values when no code was chosen.
    ''' </summary>
    Dim mlocacode_defa As String
    Dim mlocadesc_defa As String

    ''' <summary>
    ''' Acts only in add mode on a non-empty grid and branches on the clicked column's name,
    ''' compared in upper case so the designer's casing does not matter.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If AddMode < 1 Then Exit Sub
        With DataGridView1
            If .Rows.Count < 1 Then Exit Sub

            Dim mRw As DataRow
            Dim dtTemp As DataTable
            Dim dtl As DataTable

            ' The help result is written into the cell before validation, so a rejected code still
            ' stays visible in the cell.
            If UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "H_LOCACODE" Then
                DataGridView1.CurrentRow.Cells("locacode").Value = HelpShow("locacode", Me.Name, "", "locacode", "")
                mQuery = "Select * from icloca" & sYearTag & " "
                ' Cancelled rows (iscancel positive) are excluded and the search is limited to the
                ' branch in the brancode box; Val turns a cell value like "12A" into 12 and a
                ' blank one into 0.
                mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " "
                mQuery = mQuery & "and locacode=" & Val(DataGridView1.CurrentRow.Cells("locacode").Value) & " "
                dtTemp = getdata(dsnCompType, dsnCompStr, mQuery)
                mErrMessage = " "
                ' A non-blank code with no match is rejected before the default fields are
                ' updated, while a blank code falls through and clears them.
                If dtTemp.Rows.Count <= 0 Then
                    If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 Then
                        mErrMessage = "Invalid Code, please enter a valid one!"
                        .CurrentCell.Selected = True
                        Beep()
                        Exit Sub
                    End If
                Else
                    mRw = dtTemp.Rows(0)
                    With mRw
                        If IsDBNull(mRw.Item("locacode")) = True Then
                            ' A null code in a matched row is rejected only when the click is not
                            ' on the grid's last row.
                            If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 And e.RowIndex <> DataGridView1.Rows.Count - 1 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                DataGridView1.CurrentCell.Selected = True
                                Beep()
                                Exit Sub
                            End If
                        Else
                            DataGridView1.CurrentRow.Cells("locadesc").Value = IIf(IsDBNull(mRw.Item("locadesc")) = True, "", mRw.Item("locadesc"))
                        End If
                    End With
                End If
                mlocacode_defa = DataGridView1.CurrentRow.Cells("locacode").Value
                mlocadesc_defa = DataGridView1.CurrentRow.Cells("locadesc").Value
                Exit Sub
            End If

            ' Item validation mirrors the location branch but has no branch filter.
            If UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "H_ITEMCODE" Then
                DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", "")
                mQuery = "Select * from icitems" & sYearTag & " "
                mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
                mQuery = mQuery & "and itemcode=" & Val(DataGridView1.CurrentRow.Cells("itemcode").Value) & " "
                dtl = getdata(dsnCompType, dsnCompStr, mQuery)
                mErrMessage = " "
                If dtl.Rows.Count <= 0 Then
                    If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                        mErrMessage = "Invalid Code, please enter a valid one!"
                        .CurrentCell.Selected = True
                        Beep()
                        Exit Sub
                    End If
                Else
                    mRw = dtl.Rows(0)
                    With mRw
                        If IsDBNull(mRw.Item("itemcode")) = True Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 And e.RowIndex <> DataGridView1.Rows.Count - 1 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                DataGridView1.CurrentCell.Selected = True
                                Beep()
                                Exit Sub
                            End If
                        Else
                            DataGridView1.CurrentRow.Cells("itemdesc").Value = IIf(IsDBNull(mRw.Item("itemdesc")) = True, "", mRw.Item("itemdesc"))
                            DataGridView1.CurrentRow.Cells("pkngunit").Value = IIf(IsDBNull(mRw.Item("pkngunit")) = True, "", mRw.Item("pkngunit"))
                            ' Header boxes are overwritten only when the item column holds a
                            ' value, so a null keeps whatever the previous item left there.
                            If IsDBNull(mRw.Item("packsize")) = True Then
                            Else
                                packsize.Text = Val(mRw.Item("packsize"))
                            End If
                            If IsDBNull(mRw.Item("wtpunit")) = True Then
                            Else
                                wtpunit.Text = Val(mRw.Item("wtpunit"))
                            End If

                            ' Errors raised while reading or trimming pkngunit are ignored here,
                            ' and normal error handling resumes right after.
                            On Error Resume Next
                            If IsDBNull(mRw.Item("pkngunit")) = True Then
                            Else
                                pkngunit.Text = Trim(mRw("pkngunit"))
                            End If
                            On Error GoTo 0

                            If IsDBNull(mRw.Item("unitwt")) = True Then
                            Else
                                unitwt.Text = Val(mRw.Item("unitwt"))
                            End If
                            If IsDBNull(mRw.Item("unitwidth")) = True Then
                            Else
                                unitwidth.Text = Val(mRw.Item("unitwidth"))
                            End If
                            If IsDBNull(mRw.Item("unitlength")) = True Then
                            Else
                                unitlength.Text = Val(mRw.Item("unitlength"))
                            End If

                            Dim dtd As DataTable
                            Dim vbatchrate As String : vbatchrate = ""
                            ' The item master's saleprice is the fallback rate whenever the price
                            ' list below has no row or a null price.
                            Dim vsalesprice As Double : vsalesprice = 0
                            If IsDBNull(mRw.Item("saleprice")) = True Then
                            Else
                                vsalesprice = Val(mRw.Item("saleprice"))
                            End If

                            ' Customer price list: rows for this item in the account's price
                            ' category (top 1 from glaccts, null category read as 0) effective on
                            ' or before the voucher date. Sorted by effedate descending, so the
                            ' first row is the one in force.
                            mQuery = "select * from icitemrate a "
                            ' Unlike the validation query, the item code is compared as quoted
                            ' text here, with apostrophes doubled so a code containing one stays
                            ' inside the literal.
                            mQuery = mQuery & "where a.itemcode='" & Replace(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value), "'", "''") & "' "
                            mQuery = mQuery & "and a.pcatecode in(select top 1 isnull(x.pcatecode,0) as pcatecode from glaccts x "
                            mQuery = mQuery & "where x.acctcode='" & Replace(Trim(corrcode.Text), "'", "''") & "') "
                            ' Only price rows effective on or before the voucher date qualify, and
                            ' the date is written in the sDtQuery format the SQL side expects.
                            mQuery = mQuery & "and a.effedate<='" & Format(vochdate.Value, sDtQuery) & "' "
                            mQuery = mQuery & "order by a.effedate desc "
                            dtd = getdata(dsnCompType, dsnCompStr, mQuery)
                            ' With no qualifying price-list row, vsalesprice keeps the master
                            ' price.
                            If dtd.Rows.Count <= 0 Then
                            Else
                                If IsDBNull(dtd.Rows(0).Item("saleprice")) = True Then
                                Else
                                    vsalesprice = Val(dtd.Rows(0).Item("saleprice"))
                                End If

                                If IsDBNull(dtd.Rows(0).Item("batchrate")) = True Then
                                Else
                                    vbatchrate = Val(dtd.Rows(0).Item("batchrate"))
                                End If
                            End If

                            ' Amounts cascade from the new rate: qty 10 at rate 12.5 gives amount
                            ' 125. If calcDiv(10, 100) yields 0.1, the discount is
                            ' Math.Round(12.5, 0) = 12, because Math.Round rounds halves to even
                            ' by default, giving netamnt 113.
                            DataGridView1.CurrentRow.Cells("rate").Value = vsalesprice
                            DataGridView1.CurrentRow.Cells("amount").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value), 2)
                            DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100), 0)
                            DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value), 2)
                            ' The invoice discount is taken on the gross amount rather than
                            ' netamnt and is not deducted from netamnt here.
                            DataGridView1.CurrentRow.Cells("invdisca").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("invdiscp").Value), 100), 0)
                        End If
                    End With
                End If
                ' Reached for found items and for blank codes alike, so the header boxes below can
                ' receive empty values.
                If AddMode < 1 Then Exit Sub
                ' The row's location, item and description are copied into the header boxes before
                ' ShowStock runs.
                locacode.Text = DataGridView1.CurrentRow.Cells("locacode").Value
                itemcode.Text = DataGridView1.CurrentRow.Cells("itemcode").Value
                itemdesc.Text = DataGridView1.CurrentRow.Cells("itemdesc").Value
                ShowStock()
                Exit Sub
            End If

            ' The packing-unit help only fills the cell; it does not validate the unit or
            ' recalculate prices.
            If UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "H_PKNGUNIT" Then
                DataGridView1.CurrentRow.Cells("pkngunit").Value = HelpShow("unitcode", Me.Name, "", "unitdesc", "")
                Exit Sub
            End If
        End With
    End Sub

    ''' <summary>
    ''' F2 on the code columns themselves opens the same help as the H_ columns but skips
    ''' validation, description fill and pricing.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If AddMode < 1 Then Exit Sub

        Select Case e.KeyCode
            Case Keys.F2
                With DataGridView1
                    If .Rows.Count < 1 Then Exit Sub
                    If UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "LOCACODE" Then
                        DataGridView1.CurrentRow.Cells("locacode").Value = HelpShow("locacode", Me.Name, "", "locacode", "")
                    ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "ITEMCODE" Then
                        DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", "")
                    ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "PKNGUNIT" Then
                        DataGridView1.CurrentRow.Cells("pkngunit").Value = HelpShow("unitcode", Me.Name, "", "unitdesc", "")
                    End If
                    ' Focus is put back on the grid after the help returns.
                    .Focus()
                End With
        End Select
    End Sub

End Class
