' Builds a printable quotation as one HTML string from the form's header controls, the item rows
' held in dtTable and the total text boxes, and handles several of the form's button and text
' events. The HTML function only reads state: dtTable must already hold the item rows, and the
' totals must already be in tamount and tdiscamnt when it runs. Three TextChanged handlers call
' RefrTotal, but only while AddMode is 1 or more. The copy button puts the form into add mode with
' the number "**NEW**". The estimates button opens FindEstimates, reads sHelpSele and sHelpText
' once the dialog closes, and reloads the chosen record through InitReco.
Imports CommModule
Imports System.Text
Partial Public Class OESQTUpdt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item rows for the quotation grid; each row must carry tranno, itemcode, itemdesc, itembrand,
    ''' qty, rate, discpct and amount, and the field must be set before
    ''' ConvertToHtmlFile_with_Images runs, or the loop's dtTable.Rows access throws a
    ''' NullReferenceException.
    ''' </summary>
    Private dtTable As DataTable

    ''' <summary>
    ''' Returns the full HTML document in this order: a heading, a borderless header table, a
    ''' bordered nine-column item grid, three total rows and two signature lines; nothing is written
    ''' to disk here, and the caller decides what to do with the string.
    ''' </summary>
    Private Function ConvertToHtmlFile_with_Images() As String
        Dim sHTML As String = ""
        Dim strHTMLBuilder As New StringBuilder()
        strHTMLBuilder.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        strHTMLBuilder.Append("<head>")
        strHTMLBuilder.Append("<title>")
        strHTMLBuilder.Append("</title>")
        strHTMLBuilder.Append("<style>")
        strHTMLBuilder.Append("p.ex1 {")
        strHTMLBuilder.Append("padding-bottom: 25px;")
        strHTMLBuilder.Append("}")
        strHTMLBuilder.Append("</style>")
        strHTMLBuilder.Append("</head>")
        strHTMLBuilder.Append("<body>")
        strHTMLBuilder.Append("<br />")
        ' scompnameprint is declared outside this file; its text is inserted as the page heading
        ' exactly as it stands.
        strHTMLBuilder.Append("<center><h1>" & scompnameprint & "</center></h1>")
        strHTMLBuilder.Append("<center><h3>Quotation</center></h3>")
        strHTMLBuilder.Append("</p>")
        strHTMLBuilder.Append("</p>")
        ' The customer block sits in a borderless table; only the cells that hold values get the
        ' blue border, so the labels read as captions.
        strHTMLBuilder.Append("<table width='100%' align='center' cellpadding='5' cellspacing='0' style='font-size:x-small;'>")
        strHTMLBuilder.Append("<tr align='left' valign='top'>")
        strHTMLBuilder.Append("<td width='90px' align='left' valign='top'>Customer :</td>")
        strHTMLBuilder.Append("<td width='400px' align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append(corrcode.Text)
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td width='90px' align='left' valign='top'>Quotation :</td>")
        strHTMLBuilder.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        ' Type and number are joined with " - ", so a type of "QT" with number 125 prints as "QT -
        ' 125".
        strHTMLBuilder.Append(vochtype.Text & " - " & vochno.Text)
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td width='90px' align='right' valign='top'>Date :</td>")
        strHTMLBuilder.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        ' The "dd-MMM-yyyy" pattern gives a two-digit day, an abbreviated month name in the
        ' current culture and a four-digit year.
        strHTMLBuilder.Append(Format(vochdate.Value, "dd-MMM-yyyy"))
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("</tr>")
        strHTMLBuilder.Append("<tr></tr>")
        strHTMLBuilder.Append("<tr align='left' valign='top'>")
        strHTMLBuilder.Append("<td width='90px' align='left' valign='top'>Name :</td>")
        strHTMLBuilder.Append("<td width='400px' align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append(prtyname.Text)
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("</tr>")
        strHTMLBuilder.Append("<tr align='left' valign='top'>")
        strHTMLBuilder.Append("<td width='90px' align='left' valign='top'>Address :</td>")
        strHTMLBuilder.Append("<td width='400px' align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append(address.Text)
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("</tr>")
        strHTMLBuilder.Append("<tr align='left' valign='top'>")
        strHTMLBuilder.Append("<td width='90px' align='left' valign='top'>Contact # :</td>")
        strHTMLBuilder.Append("<td width='400px' align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append(telno.Text)
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("</tr>")
        strHTMLBuilder.Append("</table>")
        strHTMLBuilder.Append("</p>")
        strHTMLBuilder.Append("</p>")
        ' The item grid has exactly nine columns; every data row and every total row below must
        ' emit nine cells, or later cells shift out from under their headings.
        strHTMLBuilder.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        strHTMLBuilder.Append("style='border: solid 1px Silver; font-size: x-small;'>")
        Dim Arrvisible1 As String = ""
        Arrvisible1 = "TRANNO,ITEMCODE,ITEMDESC,ITEMBRAND,qtydsp"
        Arrvisible1 = UCase(Arrvisible1)
        Dim Arrvisible2 As String = ""
        Arrvisible2 = "TRANNO,qtydsp"
        Arrvisible2 = UCase(Arrvisible2)
        strHTMLBuilder.Append("<tr align='center' valign='top'>")
        strHTMLBuilder.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("<strong>")
        strHTMLBuilder.Append("S.No.")
        strHTMLBuilder.Append("</strong>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("<strong>")
        strHTMLBuilder.Append("Item_Code")
        strHTMLBuilder.Append("</strong>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("<strong>")
        strHTMLBuilder.Append("Item_Description")
        strHTMLBuilder.Append("</strong>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("<strong>")
        strHTMLBuilder.Append("Picture")
        strHTMLBuilder.Append("</strong>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("<strong>")
        strHTMLBuilder.Append("Qty")
        strHTMLBuilder.Append("</strong>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("<strong>")
        strHTMLBuilder.Append("Unit_Price")
        strHTMLBuilder.Append("</strong>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("<strong>")
        strHTMLBuilder.Append("Disc%")
        strHTMLBuilder.Append("</strong>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("<strong>")
        strHTMLBuilder.Append("Net Price")
        strHTMLBuilder.Append("</strong>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("<strong>")
        strHTMLBuilder.Append("Amount")
        strHTMLBuilder.Append("</strong>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("</tr>")
        ' With an empty dtTable the loop body never runs, and the grid holds only the heading row
        ' and the three total rows.
        For I As Integer = 0 To dtTable.Rows.Count - 1
            strHTMLBuilder.Append("<tr align='left' valign='top'>")
            strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            ' StringBuilder.Append(Object) writes the value's ToString(), so a DBNull column comes
            ' out as an empty cell rather than failing.
            strHTMLBuilder.Append(dtTable.Rows(I)("tranno"))
            strHTMLBuilder.Append("</td>")
            strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            strHTMLBuilder.Append(dtTable.Rows(I)("itemcode"))
            strHTMLBuilder.Append("</td>")
            strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            ' The description cell also carries itembrand, appended straight after itemdesc inside
            ' the same td.
            strHTMLBuilder.Append(dtTable.Rows(I)("itemdesc"))
            strHTMLBuilder.Append(dtTable.Rows(I)("itembrand"))
            strHTMLBuilder.Append("</td>")
            ' The Picture column's cell, so qty onward stay under their headings.
            strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            strHTMLBuilder.Append("</td>")
            strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            strHTMLBuilder.Append(dtTable.Rows(I)("qty"))
            strHTMLBuilder.Append("</td>")
            strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            strHTMLBuilder.Append(dtTable.Rows(I)("rate"))
            strHTMLBuilder.Append("</td>")

            strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            strHTMLBuilder.Append(dtTable.Rows(I)("discpct"))
            strHTMLBuilder.Append("</td>")

            ' The net price is derived here from rate and discpct; it is never read from a column
            ' of the table.
            Dim netprice As Double = 0.0
            ' A DBNull discount takes the rate unchanged without passing discpct to Val; a
            ' discount of zero lands in the Else branch with the same result.
            If IsDBNull(dtTable.Rows(I)("discpct")) Then
                netprice = Val(dtTable.Rows(I)("rate"))
            ElseIf Val(dtTable.Rows(I)("discpct")) <> 0 Then
                ' With calcDiv taken as discpct divided by 100, a rate of 200 and a discpct of 10
                ' give 200 - 200 × 0.1 = 180.
                netprice = (Val(dtTable.Rows(I)("rate")) - (Val(dtTable.Rows(I)("rate")) * calcDiv(Val(dtTable.Rows(I)("discpct")), 100)))
            Else
                netprice = Val(dtTable.Rows(I)("rate"))
            End If
            strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            ' Math.Round with no mode uses banker's rounding to four places, so 12.34565 becomes
            ' 12.3456, and the Double is formatted in the current culture.
            strHTMLBuilder.Append(Math.Round(netprice, 4))
            strHTMLBuilder.Append("</td>")

            strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            ' The amount is printed as stored in the row; it is not recomputed from qty and the
            ' net price shown beside it.
            strHTMLBuilder.Append(dtTable.Rows(I)("amount"))
            strHTMLBuilder.Append("</td>")
            strHTMLBuilder.Append("</tr>")

        Next

        ' Each total row has seven empty cells, then the label in the eighth, under "Net Price",
        ' and the value in the ninth, under "Amount".
        strHTMLBuilder.Append("<tr align='left' valign='top'>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("Sub Total : ")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        ' Val reads the leading number in the text box, and text with no leading number gives 0,
        ' which prints as 0.
        strHTMLBuilder.Append(Math.Round(Val(tamount.Text), 2))
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("</tr>")

        strHTMLBuilder.Append("<tr align='left' valign='top'>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("Discount : ")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        ' The discount comes from tdiscamnt alone; the per-line discounts in the grid are not
        ' summed here.
        strHTMLBuilder.Append(Math.Round(Val(tdiscamnt.Text), 2))
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("</tr>")

        strHTMLBuilder.Append("<tr align='left' valign='top'>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        strHTMLBuilder.Append("Gross Amount : ")
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        ' Gross Amount is the sub total minus the discount, rounded once at the end: 1000 and
        ' 50.255 give 949.745, which rounds to 949.74 under banker's rounding.
        strHTMLBuilder.Append(Math.Round(Val(tamount.Text) - Val(tdiscamnt.Text), 2))
        strHTMLBuilder.Append("</td>")
        strHTMLBuilder.Append("</tr>")
        strHTMLBuilder.Append("</table>")
        strHTMLBuilder.Append("<br />")
        strHTMLBuilder.Append("<br />")
        strHTMLBuilder.Append("<br />")
        strHTMLBuilder.Append("<br />")
        ' Two equal-width cells each draw a horizontal rule, and the next row labels those rules
        ' as the Accounts and Sales signature lines.
        strHTMLBuilder.Append("<table width='100%' align='center' cellpadding='5' cellspacing='0' style='font-size: small;'>")

        strHTMLBuilder.Append("<tr align='center' valign='top'>")
        strHTMLBuilder.Append("<td width='200px' align='left' valign='top' ><hr style='border: 1px solid black;'/></td>")
        strHTMLBuilder.Append("<td width='200px' align='right' valign='top' ><hr style='border: 1px solid black;'/></td>")
        strHTMLBuilder.Append("</tr>")

        strHTMLBuilder.Append("<tr align='center' valign='top'>")
        strHTMLBuilder.Append("<td width='200px' align='left' valign='top' >Accounts</td>")
        strHTMLBuilder.Append("<td width='200px' align='right' valign='top' >Sales</td>")
        strHTMLBuilder.Append("</tr>")
        strHTMLBuilder.Append("</table>")
        strHTMLBuilder.Append("<br />")
        strHTMLBuilder.Append("<br />")
        strHTMLBuilder.Append("</body>")
        strHTMLBuilder.Append("</html>")
        ' The builder's whole contents are returned, and the page is built again from scratch on
        ' every call.
        sHTML = strHTMLBuilder.ToString()
        Return sHTML
    End Function

    Private Sub corrcode_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' While AddMode is below 1 the totals are left untouched, so a change to this field only
    ''' triggers RefrTotal once the form is in a mode of 1 or more, as cmdCopy sets.
    ''' </summary>
    Private Sub cartamnt_TextChanged(sender As System.Object, e As System.EventArgs) Handles cartamnt.TextChanged
        If AddMode < 1 Then Exit Sub
        RefrTotal()
    End Sub
    ''' <summary>
    ''' Applies the same AddMode guard as cartamnt, so editing this field recomputes the totals only
    ''' in a mode of 1 or more.
    ''' </summary>
    Private Sub invdiscp_TextChanged(sender As System.Object, e As System.EventArgs) Handles invdiscp.TextChanged
        If AddMode < 1 Then Exit Sub
        RefrTotal()
    End Sub
    ''' <summary>
    ''' Applies the same AddMode guard as the other two handlers, so all three fields feed RefrTotal
    ''' under the same rule.
    ''' </summary>
    Private Sub invdisca_TextChanged(sender As System.Object, e As System.EventArgs) Handles invdisca.TextChanged
        If AddMode < 1 Then Exit Sub
        RefrTotal()
    End Sub

    Private Sub cmdCopy_Click(sender As System.Object, e As System.EventArgs) Handles cmdCopy.Click
        ' Both buttons first bring TabPage1 forward, so the header fields they change are on
        ' screen.
        TabControl1.SelectedTab = TabPage1
        ' This runs only when not already adding, and sets AddMode to 1. This routine clears no
        ' field itself; only the number is replaced with "**NEW**".
        If AddMode = VariantType.Empty Then
            AddMode = VariantType.Null
            vochno.Text = "**NEW**"
        End If
        ' ActiForm is called whether or not AddMode changed, so a click while already adding still
        ' runs it.
        ActiForm()
    End Sub
    Private Sub cmdViewUnInvoiced_Click(sender As System.Object, e As System.EventArgs) Handles cmdViewUnInvoiced.Click
        TabControl1.SelectedTab = TabPage1
        ' sHelpSele is reset before the dialog opens, so a selection left over from an earlier
        ' help dialog cannot be taken as this one's.
        sHelpSele = False
        With New FindEstimates
            ' The dialog is seeded with sHelpCurrValu as the voucher type and sBranCode as the
            ' branch, and ShowDialog blocks until it closes.
            .vochtype.Text = sHelpCurrValu
            .brancode.Text = sBranCode
            .ShowDialog()
        End With
        ' The record is loaded only when a selection was made and sHelpText is non-blank once
        ' trimmed; otherwise the form stays as it was.
        If sHelpSele = True Then
            If Len(Trim(sHelpText)) <> 0 Then
                Me.vochno.Text = sHelpText
                ' The number is placed in vochno and AddMode goes back to 0 before InitReco runs,
                ' so while InitReco works the three TextChanged handlers above skip RefrTotal.
                AddMode = VariantType.Empty
                InitReco()
            End If
        End If
    End Sub
    Private Sub PickItems_Click(sender As System.Object, e As System.EventArgs)

    End Sub

End Class
