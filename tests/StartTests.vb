''' <summary>Job 1: the start, its settings, database and staff check.</summary>
Public Class StartTests
    ''' <summary>
    ''' With the test settings, the header shows staff 試験 一郎 and the program id, and the store box
    ''' starts at 1 with its name.
    ''' </summary>
    <Fact>
    Public Sub Start_ReadsSettingsOpensDatabaseAndShowsStaffName()
        Screen.Run(Sub(s)
                       Assert.Contains("試験 一郎", s.Header)
                       Assert.Contains("H0535MT", s.Header)
                       Assert.Equal("1", s.Form.txtTenpo.Text)
                       Assert.Equal("テスト本店", s.Form.lblTenpoNM.Text)
                   End Sub)
    End Sub

    ''' <summary>
    ''' The program, started from a copy of its files, shows its message box and ends when its OK is
    ''' clicked: with a settings file that is no XML, and with a database that can't be reached.
    ''' </summary>
    <Fact>
    Public Sub Start_UnreadableSettingsOrNoDatabase_EndsAfterTheProgramsMessage()
        Dim good As String = File.ReadAllText(Path.Combine(Screen.Dir, "data", "settings.xml"))
        ' The program is started twice: once with settings that are not well-formed XML, and once
        ' with good settings pointing at port 1, where no database answers. It runs from a temp
        ' copy because it reads INI\初期設定.xml beside its exe.
        For Each settings As String In {"<初期設定>", good.Replace("Port=55435", "Port=1")}
            Dim dir As String = Path.Combine(Path.GetTempPath(), "h0535mt-start")
            Directory.CreateDirectory(Path.Combine(dir, "INI"))
            For Each f As String In Directory.GetFiles(Screen.Dir).Where(Function(x) x.EndsWith(".dll") OrElse x.EndsWith(".exe"))
                File.Copy(f, Path.Combine(dir, Path.GetFileName(f)), True)
            Next
            File.WriteAllText(Path.Combine(dir, "INI", "初期設定.xml"), settings)
            Using program As Process = Process.Start(New ProcessStartInfo("mono", Path.Combine(dir, "H0535MT.exe")) With {.UseShellExecute = False})
                ' xdotool waits for a visible window named exactly OK. The program must still be
                ' running at that point, and must exit within 20 s of the click.
                Dim ok As String = XDoTool("search --sync --onlyvisible --name ^OK$").Trim()
                Assert.False(program.HasExited)
                XDoTool("mousemove --window " & ok & " 5 5 click 1")
                Assert.True(program.WaitForExit(20000))
            End Using
        Next
    End Sub

    Private Shared Function XDoTool(ByVal args As String) As String
        ' timeout ends xdotool after 30 s, and its non-zero exit code then fails the test instead
        ' of letting it hang.
        Using p As Process = Process.Start(New ProcessStartInfo("timeout", "30 xdotool " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
            Return output
        End Using
    End Function

    ''' <summary>
    ''' Staff 99 is unknown, so the start opens the staff lookup. Pick(2) and password 1234 then
    ''' make the staff 2, at level 5.
    ''' </summary>
    <Fact>
    Public Sub Start_UnknownStaff_OpensStaffLookupAndAsksThePickedStaffsPassword()
        Screen.Run(Sub(s)
                       Assert.Contains("試験 二郎", s.Header)
                       Assert.Equal(2, glngIni担当者)
                       Assert.Equal(5, gintIni担当Level)
                   End Sub, settings:=Sub(x) x.SetElementValue("担当者", "99"), dialogs:={Pick(2), Password("1234")})
    End Sub
End Class
