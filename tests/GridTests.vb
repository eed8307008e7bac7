''' <summary>Job 4: the rules of the grid rows.</summary>
Public Class GridTests
    ''' <summary>
    ''' Customer 1002 has no saved rows, so row 0 takes a new code. Its name and prices come from
    ''' the product, and the contract prices start at the list prices, 500 and 550.
    ''' </summary>
    <Fact>
    Public Sub ProductCode_FillsNameAndPrices_UnknownOrDuplicateIsCleared()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1002")
                       s.Edit(0, "JAN", "4900000000005")
                       Assert.Equal({"商品5", "500", "550", "500", "550"}, {"NM", "UKIN", "UKINS", "BTANKA1", "CTANKA1"}.Select(Function(c) s.Cell(0, c)))
                       ' An unregistered code, and then the code row 0 already holds, are each
                       ' refused. The cell falls back to "0" and one message is recorded for each
                       ' refusal, in order.
                       s.Edit(1, "JAN", "4999999999999")
                       Assert.Equal("0", s.Cell(1, "JAN"))
                       s.Edit(1, "JAN", "4900000000005")
                       Assert.Equal("0", s.Cell(1, "JAN"))
                       Assert.Equal({"商品 : 4999999999999 は未登録です", "すでに登録済みです"}, s.Messages)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Dates_ShortFormsExpand_BadDatesAreRefused()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1002")
                       ' Each pair is a typed value and the expected cell. "5" fills that day of
                       ' this month, "1231" that month and day of this year, and "270115" becomes
                       ' 2027/01/15. "abc" keeps the last date, while "0" and an empty entry both
                       ' give 0000/00/00.
                       For Each entry In {({"5", Format(Now, "yyyy/MM") & "/05"}), ({"1231", Format(Now, "yyyy") & "/12/31"}),
                                          ({"270115", "2027/01/15"}), ({"20280229", "2028/02/29"}), ({"abc", "2028/02/29"}), ({"0", "0000/00/00"}),
                                          ({"5", Format(Now, "yyyy/MM") & "/05"}), ({"", "0000/00/00"})}
                           s.Edit(0, "STDATE1", entry(0))
                           Assert.Equal(entry(1), s.Cell(0, "STDATE1"))
                       Next
                       s.Edit(0, "EDDATE1", "20270301")
                       s.Edit(0, "EDDATE1", "1332")
                       Assert.Equal("2027/03/01", s.Cell(0, "EDDATE1"))
                       s.Edit(0, "EDDATE1", "abc")
                       Assert.Equal("2027/03/01", s.Cell(0, "EDDATE1"))
                       ' 99999999 is kept as the open end 9999/99/99. The three messages match the
                       ' three entries that left a cell unchanged: "abc" twice and month 13.
                       s.Edit(0, "EDDATE1", "99999999")
                       Assert.Equal("9999/99/99", s.Cell(0, "EDDATE1"))
                       Assert.Equal(Enumerable.Repeat("日付を入力してください", 3), s.Messages)
                   End Sub)
    End Sub

    <Fact>
    Public Sub DeleteMark_TogglesAndUnmarkingIsRefusedWhenItWouldDuplicate()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1001")
                       s.Click(0, "chkDelete")
                       Assert.Equal("1", s.Cell(0, "chkDelete"))
                       s.Click(0, "chkDelete")
                       Assert.Equal("0", s.Cell(0, "chkDelete"))
                       ' Row 0 is marked again so that row 2 may take its code. Unmarking row 0
                       ' afterwards would leave two live rows with one code, so that click is
                       ' refused.
                       s.Click(0, "chkDelete")
                       s.Edit(2, "JAN", "4900000000001")
                       Assert.Equal("商品1", s.Cell(2, "NM"))
                       s.Click(0, "chkDelete")
                       Assert.Equal("1", s.Cell(0, "chkDelete"))
                       Assert.Equal({"すでに  登録済みです"}, s.Messages)
                   End Sub)
    End Sub
End Class
