''' <summary>One short test a job of JOBS.md, through the screen as the program joins it.</summary>
Public Class JobTests
    Public Sub New()
        sUserId = "tester"
        sUserType = "U"
        sSalesPers = 0
        sSperCode = ""
    End Sub

    <Fact>
    Public Sub Start_OpensInBrowseModeOnTheBranch()
        Using f = Screen.Open("insert into glmast (brancode,vochtype,vochno,vochdate) values (1,'SQT','26120001','2026-12-01')")
            Assert.Equal("SQT", f.vochtype.Text)
            Assert.Equal("1", f.brancode.Text)
            Assert.True(f.cmdNew.Enabled)
            Assert.False(f.cmdSav.Enabled)
            Assert.False(f.cmdRev.Enabled)
            Assert.True(f.corrcode.ReadOnly)
        End Using
    End Sub
End Class
