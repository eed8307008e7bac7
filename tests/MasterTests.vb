''' <summary>Jobs 2, 3 and 5: store and customer codes, the saved prices and F12.</summary>
Public Class MasterTests
    ''' <summary>
    ''' Store 2 shows its name, while store 9 has none and shows the unregistered text.
    ''' </summary>
    <Fact>
    Public Sub StoreCode_ShowsItsNameOrUnregistered()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtTenpo, "2")
                       Assert.Equal("テスト支店", s.Form.lblTenpoNM.Text)
                       s.Type(s.Form.txtTenpo, "9")
                       Assert.Equal("店舗未登録", s.Form.lblTenpoNM.Text)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Customer 1001 has two saved rows plus one empty row for new codes. Dates stored as 0 and
    ''' 99999999 show as 0000/00/00 and 9999/99/99. Saved codes are read-only, and the store and
    ''' customer boxes stay locked until F12 or F3.
    ''' </summary>
    <Fact>
    Public Sub CustomerCode_LoadsSavedPricesAndLocksStoreAndCustomer()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1001")
                       Assert.Equal("得意先Ａ", s.Form.lblKyakuNM.Text)
                       Assert.Equal(3, s.Grid.RowCount)
                       Assert.Equal({"4900000000001", "商品1", "2026/01/01", "9999/99/99", "100", "110", "90", "99"},
                                    {"JAN", "NM", "STDATE1", "EDDATE1", "UKIN", "UKINS", "BTANKA1", "CTANKA1"}.Select(Function(c) s.Cell(0, c)))
                       Assert.Equal({"0000/00/00", "2026/12/31"}, {s.Cell(1, "STDATE1"), s.Cell(1, "EDDATE1")})
                       Assert.True(s.Grid.Item(0, "JAN").ReadOnly)
                       Assert.False(s.Form.txtTenpo.Enabled Or s.Form.txtKYAKU.Enabled)
                   End Sub)
    End Sub

    ''' <summary>
    ''' An unknown customer hides the grid and leaves the box open for another try.
    ''' </summary>
    <Fact>
    Public Sub CustomerCode_Unknown_ShowsUnregisteredAndNoGrid()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "9999")
                       Assert.Equal("顧客未登録", s.Form.lblKyakuNM.Text)
                       Assert.False(s.Grid.Visible)
                       Assert.True(s.Form.txtKYAKU.Enabled)
                   End Sub)
    End Sub

    ''' <summary>
    ''' F3 clears 1001 and unlocks the box. Customer 1002 then shows a single editable empty row and
    ''' none of 1001's rows.
    ''' </summary>
    <Fact>
    Public Sub CustomerCode_AfterAnotherCustomer_ShowsOnlyItsOwnRows()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1001")
                       s.Key(Keys.F3)
                       s.Type(s.Form.txtKYAKU, "1002")
                       Assert.Equal(1, s.Grid.RowCount)
                       Assert.Equal("0", s.Cell(0, "JAN"))
                       Assert.False(s.Grid.Item(0, "JAN").ReadOnly)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Row 0 gets a new contract price while CTANKA1 keeps 99, row 1 is marked deleted, and row 2
    ''' gets a new code at its list prices. F12 stores exactly the live rows, with dates as numbers
    ''' (2026/01/01 as 20260101, an empty date as 0), and resets the customer box to "0".
    ''' </summary>
    <Fact>
    Public Sub F12_ReplacesTheCustomersPricesWithTheLiveRows()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1001")
                       s.Edit(0, "BTANKA1", "85")
                       s.Click(1, "chkDelete")
                       s.Edit(2, "JAN", "4900000000003")
                       s.Key(Keys.F12)
                       Assert.Equal("4900000000001:85:99:20260101,4900000000003:300:330:0",
                                    Screen.Sql("SELECT string_agg(jan || ':' || btanka1 || ':' || ctanka1 || ':' || stdate1, ',' ORDER BY jan) FROM tanka WHERE kyaku = 1001"))
                       Assert.True(s.Form.txtKYAKU.Enabled)
                       Assert.Equal("0", s.Form.txtKYAKU.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub F12_FailedInsert_LeavesTheOldRowsAndTheNextSaveWorks()
        Screen.Run(Sub(s)
                       s.Type(s.Form.txtKYAKU, "1001")
                       ' Writing the value directly, with gblnDisp on, gives row 2 the same code
                       ' as row 0, a pair that grid edits refuse. The save then leaves the stored
                       ' rows as before, at 90 and 180.
                       gblnDisp = True
                       s.Grid.Item(2, "JAN").Value = "4900000000001"
                       gblnDisp = False
                       s.Key(Keys.F12)
                       Assert.Equal("4900000000001:90,4900000000002:180",
                                    Screen.Sql("SELECT string_agg(jan || ':' || btanka1, ',' ORDER BY jan) FROM tanka WHERE kyaku = 1001"))
                       ' Reloading shows only the stored rows, and a second save then goes
                       ' through, so the failed save left nothing behind.
                       s.Type(s.Form.txtKYAKU, "1001")
                       Assert.Equal({"4900000000001", "4900000000002", "0"}, {s.Cell(0, "JAN"), s.Cell(1, "JAN"), s.Cell(2, "JAN")})
                       s.Edit(0, "BTANKA1", "85")
                       s.Key(Keys.F12)
                       Assert.Equal("4900000000001:85,4900000000002:180",
                                    Screen.Sql("SELECT string_agg(jan || ':' || btanka1, ',' ORDER BY jan) FROM tanka WHERE kyaku = 1001"))
                   End Sub)
    End Sub
End Class
