' Handles the end of a cell edit in the line-item grid and keeps each row consistent. Location and
' item codes are checked against the icloca and icitems tables, and item data fills the row and
' several form text boxes. Quantity cells convert between a total quantity and a two-part split,
' and every path ends in the same amount, discount and net chain, then RefrTotal. The packsize and
' wtpunit text boxes are written by the ITEMCODE case and read by the quantity cases, so they hold
' whichever item was looked up last.
#Region "Imports"
Imports MySql.Data.MySqlClient
Imports System
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Drawing
Imports CrystalDecisions.ReportSource
#End Region

Partial Public Class OESQTUpdt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per finished edit and acts only on the cell that was edited. A rejected negative
    ''' QTY or RATE returns early, so RefrTotal is skipped for that edit.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' Nothing is validated or recalculated unless AddMode is 1 or more, the grid is editable
        ' and it has at least one row.
        If AddMode < 1 Then Return
        If DataGridView1.ReadOnly = True Then Return
        If DataGridView1.RowCount <= 0 Then Return
        txtMessage.Text = " "
        With DataGridView1
            ' Inside the With block, ".CurrentCell" refers to DataGridView1. Upper-casing the
            ' column name makes the case labels match however the columns were named.
            Select Case UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name)
                Case "LOCACODE"
                    ' Typing "?" in the cell opens the lookup helper, and whatever it returns
                    ' replaces the "?" before validation runs.
                    If DataGridView1.CurrentRow.Cells("locacode").Value = "?" Then
                        DataGridView1.CurrentRow.Cells("locacode").Value = HelpModule.HelpShow("locacode", Me.Name, "", "locacode", "")
                    End If
                    ' Only locations of the current branch that are not cancelled or inactive
                    ' count as valid. Both the branch and the code go through Val, so "abc" or an
                    ' empty cell is searched as 0.
                    mQuery = "Select * from icloca" & sYearTag & " "
                    mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " "
                    mQuery = mQuery & "and (inactive is null or inactive<=0) "
                    mQuery = mQuery & "and locacode=" & Val(DataGridView1.CurrentRow.Cells("locacode").Value) & " "

                    Dim da As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
                    ' A match needs both a returned row and a non-null locacode. Otherwise the
                    ' "Invalid Code" message is shown, but only when the cell holds something
                    ' other than blanks. The second check, for rows other than the last, sets the
                    ' same message again.
                    If da.Rows.Count > 0 Then
                        txtMessage.Text = " "
                        If IsDBNull(da.Rows(0)("locacode")) = False Then
                            DataGridView1.CurrentRow.Cells("locadesc").Value = IIf(IsDBNull(da.Rows(0)("locadesc")) = True, "", da.Rows(0)("locadesc"))
                        Else
                            If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                            If e.RowIndex <> DataGridView1.Rows.Count - 1 Then
                                If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 Then
                                    txtMessage.Text = "Invalid Code, please enter a valid one!"
                                    .CurrentCell.Selected = True
                                    Beep()
                                End If
                            End If
                        End If
                    Else
                        If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                        If e.RowIndex <> DataGridView1.Rows.Count - 1 Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        End If
                    End If
                    ' After every location edit, valid or not, the value in grid column index 1 of
                    ' the current row and the row's locadesc are copied into mlocacode_defa and
                    ' mlocadesc_defa.
                    With Me
                        .mlocacode_defa = Me.DataGridView1.Item(1, .DataGridView1.CurrentCell.RowIndex).Value
                        .mlocadesc_defa = Me.DataGridView1.CurrentRow.Cells("locadesc").Value
                    End With

                Case "ITEMCODE"
                    ' This uses the same "?" lookup as the location code, through the itemcode
                    ' help.
                    If DataGridView1.CurrentRow.Cells("itemcode").Value = "?" Then
                        DataGridView1.CurrentRow.Cells("itemcode").Value = HelpModule.HelpShow("itemcode", Me.Name, "", "itemcode", "")
                    End If

                    ' Before the item lookup, the spercode text box is synced from the value
                    ' currently selected in sperdesc.
                    spercode.Text = sperdesc.SelectedValue
                    mQuery = "Select a.* "
                    mQuery = mQuery & "from icitems" & sYearTag & " a "
                    mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
                    mQuery = mQuery & "and (a.inactive is null or a.inactive<=0) "
                    mQuery = mQuery & "and a.itemcode=" & Val(DataGridView1.CurrentRow.Cells("itemcode").Value) & " "
                    Dim da As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)


                    ' The row's description and quantity are reset before the lookup. An unknown
                    ' code therefore leaves a blank description and zero quantity, and a valid one
                    ' starts again from qty 0.
                    txtMessage.Text = " "
                    DataGridView1.CurrentRow.Cells("itemdesc").Value = " "
                    DataGridView1.CurrentRow.Cells("qty").Value = 0
                    If da.Rows.Count > 0 Then
                        If IsDBNull(da.Rows(0)("itemcode")) = False Then
                            DataGridView1.CurrentRow.Cells("itemdesc").Value = IIf(IsDBNull(da.Rows(0)("ItemDesc")) = True, "", da.Rows(0)("ItemDesc"))
                            DataGridView1.CurrentRow.Cells("pkngunit").Value = IIf(IsDBNull(da.Rows(0)("pkngunit")) = True, "", da.Rows(0)("pkngunit"))
                            If IsDBNull(da.Rows(0)("packsize")) = False Then packsize.Text = Val(da.Rows(0)("packsize"))
                            If IsDBNull(da.Rows(0)("wtpunit")) = False Then wtpunit.Text = Val(da.Rows(0)("wtpunit"))
                            ' Errors raised while assigning pkngunit to the text box are ignored.
                            ' Normal error handling resumes right after.
                            On Error Resume Next
                            If IsDBNull(da.Rows(0)("pkngunit")) = False Then pkngunit.Text = Trim(da.Rows(0)("pkngunit"))
                            On Error GoTo 0
                            If IsDBNull(da.Rows(0)("unitwt")) = False Then unitwt.Text = Val(da.Rows(0)("unitwt"))
                            If IsDBNull(da.Rows(0)("unitwidth")) = False Then unitwidth.Text = Val(da.Rows(0)("unitwidth"))
                            If IsDBNull(da.Rows(0)("unitlength")) = False Then unitlength.Text = Val(da.Rows(0)("unitlength"))

                            ' The price starts as the item master's saleprice and is replaced by
                            ' the first icitemrate row, if one exists. mbatchrate is read from
                            ' that row alongside it.
                            Dim mbatchrate As String = ""
                            Dim msalesprice As Double = 0
                            If IsDBNull(da.Rows(0)("saleprice")) = False Then msalesprice = Val(da.Rows(0)("saleprice"))
                            ' Customer price: the rate for this item under the price category of
                            ' account corrcode, effective on or before the voucher date. The
                            ' latest row comes first.
                            mQuery = "select * from icitemrate a "
                            ' This code is compared as a quoted string, with single quotes doubled
                            ' so a quote in the value stays inside the SQL literal. The icitems
                            ' lookup above compares it as a number instead.
                            mQuery = mQuery & "where a.itemcode='" & Replace(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value), "'", "''") & "' "
                            ' An account whose category is null is looked up under category 0.
                            mQuery = mQuery & "and a.pcatecode in(select top 1 isnull(x.pcatecode,0) as pcatecode from glaccts x "
                            mQuery = mQuery & "where x.acctcode='" & Replace(Trim(corrcode.Text), "'", "''") & "') "
                            ' vochdate is formatted with sDtQuery, so only rates effective on or
                            ' before the voucher date qualify.
                            mQuery = mQuery & "and a.effedate<='" & Format(vochdate.Value, sDtQuery) & "' "
                            mQuery = mQuery & "order by a.effedate desc "
                            Dim dp As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
                            If dp.Rows.Count > 0 Then
                                If IsDBNull(dp.Rows(0)("saleprice")) = False Then msalesprice = Val(dp.Rows(0)("saleprice"))
                                If IsDBNull(dp.Rows(0)("batchrate")) = False Then mbatchrate = Val(dp.Rows(0)("batchrate"))
                            End If

                            ' qty was reset to 0 above, so right after an item is chosen, amount,
                            ' discamnt, netamnt and invdisca all come out as 0 until a quantity is
                            ' entered.
                            DataGridView1.CurrentRow.Cells("rate").Value = msalesprice
                            ' Line chain: amount = qty × rate, discamnt = amount × discpct / 100,
                            ' netamnt = amount − discamnt rounded to 2 places, invdisca = amount ×
                            ' invdiscp / 100. Example: qty 25, rate 40, discpct 10, invdiscp 5
                            ' gives 1000, 100, 900.00 and 50. invdisca is based on amount, not
                            ' netamnt.
                            DataGridView1.CurrentRow.Cells("amount").Value = (Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value))
                            DataGridView1.CurrentRow.Cells("discamnt").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100))
                            DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value), 2)
                            DataGridView1.CurrentRow.Cells("invdisca").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("invdiscp").Value), 100))

                        Else

                            If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                            If e.RowIndex <> DataGridView1.Rows.Count - 1 Then
                                If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                                    txtMessage.Text = "Invalid Code, please enter a valid one!"
                                    .CurrentCell.Selected = True
                                    Beep()
                                End If
                            End If
                        End If
                    Else

                        ' No row came back at all. The "Invalid Code" message is shown only for a
                        ' non-blank code.
                        If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    End If
                    ' The row's location, item code and description are copied into the header
                    ' text boxes, and ShowStock is then called.
                    If AddMode >= 1 Then
                        locacode.Text = DataGridView1.CurrentRow.Cells("locacode").Value
                        itemcode.Text = DataGridView1.CurrentRow.Cells("itemcode").Value
                        itemdesc.Text = DataGridView1.CurrentRow.Cells("itemdesc").Value
                        ShowStock()
                    End If

                Case "QTY"
                    ' A negative quantity is refused with mErrMessage and a beep. The cell keeps
                    ' the negative value, and no split, amount or total is recalculated.
                    If Val(DataGridView1.CurrentRow.Cells("qty").Value) < 0 Then
                        mErrMessage = "Negative Quantity is not allowed!"
                        .CurrentCell.Selected = True
                        Beep()
                        Return
                    End If
                    ' The packing unit comes from the row, but packsize and wtpunit come from the
                    ' form text boxes last filled by an item lookup.
                    Dim mpkgnunit As String = Trim(DataGridView1.CurrentRow.Cells("pkngunit").Value)
                    Dim mqty As Decimal = 0
                    mqty = Val(DataGridView1.CurrentRow.Cells("QTY").Value)
                    Dim mpacksize As Decimal = Val(packsize.Text)
                    Dim mwtpunit As Decimal = Val(wtpunit.Text)
                    Dim mqtyc As Decimal = 0
                    Dim mqtym As Decimal = 0
                    Dim mqtyp As Decimal = 0
                    ' The total qty is split into a whole part, written to qtyc, and a remainder,
                    ' written to qtyp. A unit other than SQM, PCS, SET or BOX leaves both parts at
                    ' 0.
                    Select Case UCase(mpkgnunit)
                        ' Example: qty 10, wtpunit 1.44, packsize 8 gives 10 / 1.44 = 6.944. The
                        ' whole part is 6, and the fraction 0.944 × 8 = 7.552 is the remainder.
                        ' The local mqtyc is not written to the grid.
                        Case "SQM"
                            mqtyc = mqty
                            mqtym = Math.Round(calcDiv(mqtyc, mwtpunit), 3)
                            mqtyp = mqtym - Int(mqtym)
                            mqtyp = Math.Round(mqtyp * mpacksize, 3)
                            mqtym = Int(mqtym)
                        ' PCS and SET have no whole part, so the whole quantity goes to qtyp.
                        Case "PCS"
                            mqtyc = 0
                            mqtym = 0
                            mqtyp = mqty
                        Case "SET"
                            mqtyc = 0
                            mqtym = 0
                            mqtyp = mqty
                        ' Example: qty 25, packsize 12 gives 25 / 12 = 2.083. The whole part is 2,
                        ' and the fraction 0.083 × 8… rather 0.083 × 12 = 0.996 is the remainder,
                        ' which CInt below rounds to 1.
                        Case "BOX"
                            mqtyc = 0
                            mqtym = Math.Round(calcDiv(mqty, mpacksize), 3)
                            mqtyp = mqtym - Int(mqtym)
                            mqtyp = Math.Round(mqtyp * mpacksize, 3)
                            mqtym = Int(mqtym)
                    End Select
                    ' CInt rounds to the nearest integer, with halves going to the even number, so
                    ' fractional remainders such as 7.552 are stored as 8.
                    Dim mqtycinpkgn As Integer = CInt(mqtym)
                    Dim mqtypinpkgn As Integer = CInt(mqtyp)
                    DataGridView1.CurrentRow.Cells("qtyc").Value = mqtycinpkgn
                    DataGridView1.CurrentRow.Cells("qtyp").Value = mqtypinpkgn
                    ' With the split written back, the same amount chain as the item case is rerun
                    ' on the unchanged qty.
                    DataGridView1.CurrentRow.Cells("amount").Value = (Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value))
                    DataGridView1.CurrentRow.Cells("discamnt").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100))
                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value), 2)
                    DataGridView1.CurrentRow.Cells("invdisca").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("invdiscp").Value), 100))
                ' Editing either part rebuilds qty from qtyc and qtyp. The QTYP case below does
                ' the same. An unlisted unit keeps the existing qty.
                Case "QTYC"
                    Dim mpkgnunit As String = Trim(DataGridView1.CurrentRow.Cells("pkngunit").Value)
                    Dim mqty As Decimal = 0
                    mqty = Val(DataGridView1.CurrentRow.Cells("QTY").Value)
                    Dim mqtyc As Decimal = Val(DataGridView1.CurrentRow.Cells("QTYC").Value)
                    Dim mqtyp As Decimal = Val(DataGridView1.CurrentRow.Cells("QTYP").Value)
                    Dim mpacksize As Decimal = Val(packsize.Text)
                    Dim mwtpunit As Decimal = Val(wtpunit.Text)
                    ' For SQM, one unit of the remainder counts as wtpunit / packsize of qty.
                    Dim mmqtyp = calcDiv(mwtpunit, mpacksize)
                    Select Case UCase(mpkgnunit)
                        Case "SQM"
                            ' Example: qtyc 2, qtyp 4, wtpunit 1.44, packsize 8 gives 2 × 1.44 + 4
                            ' × 0.18 = 3.6.
                            mqty = ((mqtyc * mwtpunit) + (mqtyp * mmqtyp))
                        Case "PCS"
                            ' Example for PCS, SET and BOX: qtyc 2, qtyp 1, packsize 12 gives qty
                            ' 25. Because the QTY case sets qtyc to 0 for PCS and SET, for those
                            ' units qty usually equals qtyp.
                            mqty = mqtyc * mpacksize
                            mqty = mqty + mqtyp
                        Case "SET"
                            mqty = mqtyc * mpacksize
                            mqty = mqty + mqtyp
                        Case "BOX"
                            mqty = mqtyc * mpacksize
                            mqty = mqty + mqtyp
                    End Select
                    ' Setting qty from code does not re-enter the QTY case, so qtyc and qtyp stay
                    ' as the user typed them.
                    DataGridView1.CurrentRow.Cells("QTY").Value = mqty
                    DataGridView1.CurrentRow.Cells("amount").Value = (Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value))
                    DataGridView1.CurrentRow.Cells("discamnt").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100))
                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value), 2)
                    DataGridView1.CurrentRow.Cells("invdisca").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("invdiscp").Value), 100))
                ' This case repeats the QTYC rebuild, so editing either part gives the same qty.
                Case "QTYP"
                    Dim mpkgnunit As String = Trim(DataGridView1.CurrentRow.Cells("pkngunit").Value)
                    Dim mqty As Decimal = 0
                    mqty = Val(DataGridView1.CurrentRow.Cells("QTY").Value)
                    Dim mqtyc As Decimal = Val(DataGridView1.CurrentRow.Cells("QTYC").Value)
                    Dim mqtyp As Decimal = Val(DataGridView1.CurrentRow.Cells("QTYP").Value)
                    Dim mpacksize As Decimal = Val(packsize.Text)
                    Dim mwtpunit As Decimal = Val(wtpunit.Text)
                    Dim mmqtyp = calcDiv(mwtpunit, mpacksize)
                    Select Case UCase(mpkgnunit)
                        Case "SQM"
                            mqty = ((mqtyc * mwtpunit) + (mqtyp * mmqtyp))
                        Case "PCS"
                            mqty = mqtyc * mpacksize
                            mqty = mqty + mqtyp
                        Case "SET"
                            mqty = mqtyc * mpacksize
                            mqty = mqty + mqtyp
                        Case "BOX"
                            mqty = mqtyc * mpacksize
                            mqty = mqty + mqtyp
                    End Select
                    DataGridView1.CurrentRow.Cells("QTY").Value = mqty
                    DataGridView1.CurrentRow.Cells("amount").Value = (Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value))
                    DataGridView1.CurrentRow.Cells("discamnt").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100))
                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value), 2)
                    DataGridView1.CurrentRow.Cells("invdisca").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("invdiscp").Value), 100))
                ' A negative rate is refused the same way as a negative quantity, with no
                ' recalculation or total refresh.
                Case "RATE"
                    If Val(DataGridView1.CurrentRow.Cells("rate").Value) < 0 Then
                        mErrMessage = "Negative Rate is not allowed!"
                        .CurrentCell.Selected = True
                        Beep()
                        Return
                    End If
                    DataGridView1.CurrentRow.Cells("amount").Value = (Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value))
                    DataGridView1.CurrentRow.Cells("discamnt").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100))
                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value), 2)
                    DataGridView1.CurrentRow.Cells("invdisca").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("invdiscp").Value), 100))
                ' A typed amount is kept as entered, and discount and net are not recomputed from
                ' it, though totals are still refreshed.
                Case "AMOUNT"
                ' A new percentage recalculates the discount, the net and the invoice discount
                ' from the current amount.
                Case "DISCPCT"
                    DataGridView1.CurrentRow.Cells("discamnt").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100))

                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value), 2)
                    DataGridView1.CurrentRow.Cells("invdisca").Value = (Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("invdiscp").Value), 100))
                ' A typed discount amount only changes the net. discpct is left as it was.
                Case "DISCAMNT"
                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value), 2)
                ' A typed net amount is kept as entered.
                Case "NETAMNT"
            End Select
        End With
        ' Grand totals are refreshed after every accepted edit, including edits in columns not
        ' listed above.
        RefrTotal()
    End Sub

End Class
