Imports GrapeCity.ActiveReports

''' <summary>
''' 契約単価一覧: page header with the title, store, customer, date, document number and column titles;
''' a detail line per gdtbPrint row.
''' </summary>
Public Class RptH0535MT_Out
    Inherits SectionReport

    Public Sub New()
        ' Each row of gdtbPrint becomes one detail line, read through the DataField names set in
        ' the loop below.
        DataSource = gdtbPrint
        PageHeaderHeight = 104
        DetailHeight = 18

        PageHeader.Add(New ReportField(0, 0, 523, 26, gHeaderTitle & "一覧", StringAlignment.Center, 16, True))
        PageHeader.Add(New ReportField(0, 34, 320, 16, "店舗 : " & Format(gintTenpo, "0") & " " & gstrTenpo))
        PageHeader.Add(New ReportField(0, 52, 320, 16, "顧客 : " & Format(glngKyaku, "0") & " " & gstrKyaku))
        ' The mask splits an eight-digit number into slashed groups, so 12345678 prints as
        ' 1234/56/78.
        PageHeader.Add(New ReportField(323, 34, 200, 16, "日付 : " & Format(gobjCommDB.mintSYSDATE, "0000/00/00"), StringAlignment.Far))
        PageHeader.Add(New ReportField(323, 52, 200, 16, "文書管理番号 : " & Format(gobjCommDB.mintPrintSEQ_999, "00000000"), StringAlignment.Far))

        Dim strTitle() As String = {"商品コード", "商品名称", "開始日付", "終了日付", "売価（抜き）", "売価（込み）"}
        Dim strField() As String = {"JAN", "NM", "STDATE1", "EDDATE1", "BTANKA1", "CTANKA1"}
        ' The columns run edge to edge: the last one ends at 465 + 58 = 523, the width of the
        ' title and the rule.
        Dim sngX() As Single = {0, 90, 276, 338, 400, 465}
        Dim sngW() As Single = {86, 182, 58, 58, 58, 58}
        For i As Integer = 0 To 5
            Dim align As StringAlignment = If(i >= 4, StringAlignment.Far, StringAlignment.Near)
            PageHeader.Add(New ReportField(sngX(i), 80, sngW(i), 18, strTitle(i), align, 9, True))
            ' Columns 4 and 5 hold prices, so they are right-aligned under their titles and
            ' formatted #,##0, which shows 1234 as 1,234.
            Detail.Add(New ReportField(sngX(i), 0, sngW(i), DetailHeight, Nothing, align) With {.DataField = strField(i), .OutputFormat = If(i >= 4, "#,##0", "")})
        Next
        ' This field has no text or data field and zero height. It sits at 100, just under the
        ' column titles, which end at 98.
        PageHeader.Add(New ReportField(0, 100, 523, 0, Nothing))
    End Sub
End Class
