Public Class StartTests
    <Fact>
    Public Sub Start_ReadsSettingsOpensDatabaseAndShowsStaffName()
        Screen.Run(Sub(s)
                       Assert.Contains("試験 一郎", s.Header)
                       Assert.Contains("H0535MT", s.Header)
                       Assert.Equal("1", s.Form.txtTenpo.Text)
                       Assert.Equal("テスト本店", s.Form.lblTenpoNM.Text)
                   End Sub)
    End Sub
End Class
