''' <summary>
''' Lists the quotations of vochtype in branch brancode that are not cancelled and that no
''' uncancelled SLS voucher quotes. A pick sets sHelpSele = True and sHelpText to its vochno.
''' </summary>
Public Class FindEstimates
    Inherits HelpForm

    Friend vochtype As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True}
    Friend brancode As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True}

    Public Sub New()
        Text = "UnInvoiced Estimates"
        Controls.Add(vochtype)
        Controls.Add(brancode)
    End Sub

    Private Sub FindEstimates_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        grid.DataSource = getdata(dsnCompType, dsnCompStr, "select a.vochno,a.vochdate,a.corrcode,a.prtyname from glmast" & sYearTag & " a " &
            "where a.vochtype=@p0 and a.brancode=@p1 and (a.iscancel is null or a.iscancel<=0) and not exists(select 1 from glmast" & sYearTag & " s " &
            "where s.vochtype='SLS' and s.squoteno=a.vochno and (s.iscancel is null or s.iscancel<=0)) order by a.vochno", vochtype.Text, Val(brancode.Text))
    End Sub

    Private Sub FindEstimates_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Picked Is Nothing Then Exit Sub
        sHelpSele = True
        sHelpText = Picked("vochno").ToString
    End Sub
End Class
