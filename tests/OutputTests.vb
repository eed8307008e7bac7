Imports System.Text
Imports System.Xml.Linq

''' <summary>Jobs 6 to 10 and 13: preview, PDF, CSV, the confirmation and closing.</summary>
Public Class OutputTests
    ''' <summary>
    ''' Returns a path in a shared temp folder. Any file left by an earlier run is deleted so the
    ''' test reads only this run's output, and File.Delete does nothing when the file is missing.
    ''' </summary>
    Private Shared Function TempFile(ByVal name As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "h0535mt-out")
        Directory.CreateDirectory(dir)
        File.Delete(Path.Combine(dir, name))
        Return Path.Combine(dir, name)
    End Function

    <Fact>
    Public Sub F8_WritesHeadingTitlesAndTheLiveRowsAsCsv()
        ' The CSV is read back as Shift_JIS: a title, an empty line, the headings, and one line
        ' per live row, each ending in a comma. The deleted row 1 is left out, and the new row 3
        ' has no start date and the open end date.
        Dim csv As String = TempFile("prices.csv")
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1001")
                       s.Edit(2, "JAN", "4900000000003")
                       s.Click(1, "chkDelete")
                       s.Dialogs.Add(SaveAs(csv))
                       s.Key(Keys.F8)
                   End Sub)
        Assert.Equal({"契約単価(H0535MT)", "", "店舗,店舗名称,顧客,顧客名称,商品コード,商品名称,開始日付,終了日付,売価（抜き）,売価（込み）,",
                      "1,テスト本店,1001,得意先Ａ,4900000000001,商品1,2026/01/01,9999/99/99,90,99,",
                      "1,テスト本店,1001,得意先Ａ,4900000000003,商品3,0000/00/00,9999/99/99,300,330,"},
                     File.ReadAllLines(csv, Encoding.GetEncoding("Shift_JIS")))
    End Sub

    <Fact>
    Public Sub F1_WritesStaffAndLastCsvFolderBackToTheSettings()
        ' Staff 2 is chosen by password, a CSV is saved, and plain F1 closes the window. The
        ' settings file then holds the staff as 00002, level 5, and the folder of the saved CSV.
        Dim csv As String = TempFile("last.csv")
        Screen.Run(Sub(s)
                       s.Dialogs.AddRange({Pick(2), Password("1234")})
                       s.Key(Keys.ShiftKey)
                       s.Key(Keys.F1)
                       s.Type(s.Form.txtKYAKU, "1001")
                       s.Dialogs.Add(SaveAs(csv))
                       s.Key(Keys.F8)
                       s.Key(Keys.F1)
                       Assert.False(s.Form.Visible)
                   End Sub)
        Dim root As XElement = XDocument.Load(Screen.SettingsFile).Root
        Assert.Equal({"00002", "5", Path.GetDirectoryName(csv)}, {"担当者", "担当Level", "CSV_WRITE_PATHLast"}.Select(Function(n) CStr(root.Element(n))))
    End Sub

    ''' <summary>
    ''' Standard output is read to its end before waiting, so a tool that writes more than the pipe
    ''' holds cannot block the wait.
    ''' </summary>
    Private Shared Function Run(ByVal tool As String, ByVal args As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    <Fact>
    Public Sub F7_WritesThePdfOfTheListOverAsManyPagesAsTheRowsNeed()
        Dim pdf As String = TempFile("prices.pdf")
        Screen.Run(Sub(s)
                       ' Customer 1002 gets one price row per product, each one below its list
                       ' prices, with start 0 and end 99999999. A product listed at 4,500 and
                       ' 4,950 therefore shows 4,499 and 4,949, and the rows fill two pages.
                       Screen.Sql("INSERT INTO tanka SELECT 1, 1, 1002, cd, 0, 0, 99999999, ukin - 1, ukins - 1, 0, 0, 0, 0, 0, 0, 0, 0, 1, 'H0535MT' FROM syohn")
                       s.Type(s.Form.txtKYAKU, "1002")
                       s.Dialogs.Add(SaveAs(pdf))
                       s.Key(Keys.F7)
                   End Sub)
        Dim text As String = Run("pdftotext", "-layout " & pdf & " -")
        For Each part In {"契約単価一覧", "店舗 : 1 テスト本店", "顧客 : 1002 得意先Ｂ", "売価（込み）", "4900000000001", "商品1", "0000/00/00", "9999/99/99", "4,499", "4,949"}
            Assert.Contains(part, text)
        Next
        Assert.Matches("Pages: +2\n", Run("pdfinfo", pdf))
    End Sub

    <Fact>
    Public Sub F5_OpensThePreviewWithTheReportsPages()
        Dim pages As Integer = -1
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1001")
                       ' Returning False leaves the preview unseen, so the watch timer retries it
                       ' every 40 ms until the document has pages. The handler then keeps the page
                       ' count and clicks the F1 button. pages starts at -1, so a handler that
                       ' never ran fails the assertion.
                       s.Dialogs.Add(Function(f)
                                         Dim preview As mFrmRptPrint = TryCast(f, mFrmRptPrint)
                                         If preview Is Nothing OrElse preview.Viewer1.Document Is Nothing OrElse preview.Viewer1.Document.Pages.Count = 0 Then Return False
                                         pages = preview.Viewer1.Document.Pages.Count
                                         preview.Viewer1.Toolbar.ToolStrip.Items.Cast(Of ToolStripItem).First(Function(b) b.Text = "F1 終了").PerformClick()
                                         Return True
                                     End Function)
                       s.Key(Keys.F5)
                   End Sub)
        Assert.Equal(1, pages)
    End Sub

    <Fact>
    Public Sub Output_WithConfirmationOn_AsksFirstAndNoStops()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1001")
                       ' With confirmation on, answering No stops the output: the message is
                       ' recorded and the preview handler is never used.
                       s.Answer = DialogResult.No
                       s.Dialogs.Add(Function(f)
                                         If TypeOf f IsNot mFrmRptPrint Then Return False
                                         f.Close()
                                         Return True
                                     End Function)
                       s.Key(Keys.F5)
                       Assert.Equal({"画面表示内容を印字します。"}, s.Messages)
                       Assert.Equal(1, s.Dialogs.Count)
                   End Sub, settings:=Sub(x) x.SetElementValue("実行チェック", "1"))
    End Sub

    <Fact>
    Public Sub F6_PrintsTheListOnThePrinter()
        Dim dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Directory.CreateDirectory(dir)
        Dim before As String() = Directory.GetFiles(dir)
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1001")
                       ' Accepts the print dialog, recognised by an OK button together with a
                       ' ComboBox.
                       s.Dialogs.Add(Function(f)
                                         Dim ok As Button = Screen.All(Of Button)(f).FirstOrDefault(Function(b) b.Text = "OK")
                                         If ok Is Nothing OrElse Not Screen.All(Of ComboBox)(f).Any() Then Return False
                                         ok.PerformClick()
                                         Return True
                                     End Function)
                       s.Key(Keys.F6)
                       Assert.Empty(s.Dialogs)
                   End Sub)
        Dim printed As String = Nothing
        ' The printed job is expected as a new file in the PDF folder under the user profile. The
        ' loop polls up to 60 times, 500 ms apart (30 s in all), for a new non-empty file, then
        ' waits once more so the writing can end.
        For i As Integer = 1 To 60
            printed = Directory.GetFiles(dir).Except(before).FirstOrDefault()
            If printed IsNot Nothing AndAlso New FileInfo(printed).Length > 0 Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Threading.Thread.Sleep(500)
        Dim text As String = Run("pdftotext", "-layout " & printed & " -")
        For Each part In {"契約単価一覧", "顧客 : 1001 得意先Ａ", "4900000000001", "2026/01/01"}
            Assert.Contains(part, text)
        Next
    End Sub
End Class
