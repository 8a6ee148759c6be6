' One short test a job (../shared/NOTES.md), each through the program's own code as the start joins it.
Public Class JobTests
    Public Sub New()
        TestDb.Reset()
    End Sub

    <Fact>
    Public Sub Job01_StartOpensTheFormForAUser()
        Dim frm As frmConsult = Open("doc01")
        Assert.Equal(5, frm.cmbGubun.Items.Count)
        Assert.Equal(0, frm.tabList.SelectedTabIndex)
        Assert.False(frm.chkAll.Visible)
        Assert.Equal(Today, frm.dteSymd.Value.Date)
        Assert.Equal("01", PJINCHAL)
        frm.Dispose()

        Dim seen = Answer("OK")
        Assert.Null(modMain.StartConsult("nobody", False))
        Assert.Contains("등록되지 않은 사용자", seen(0))
    End Sub
End Class
