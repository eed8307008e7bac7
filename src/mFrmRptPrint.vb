' Hosts an ActiveReports viewer and outputs report RptH0535MT_Out in the mode chosen by
' gintPrintType. Mode 1 is a preview built on a background STA thread that marshals report
' creation back to the viewer's thread. Mode 2 prints directly to the INI printer or the default
' printer, and mode 3 exports a PDF. Before branching, Load fetches the system date and a print
' sequence number, and each mode writes that sequence to the log. The Invalidated handler sizes
' the window from the shared gobj画面 settings. Shown fixes the window style and adds F9 print and
' F1 close buttons, which share handlers with the F9 and F1 keys.
Imports System.Threading
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Export

Public Class mFrmRptPrint
#Region "フォームクラス名の定義 "
    Const mstrPGMID As String = "mFrmRptPrint"
#End Region

    ''' <summary>
    ''' Runs on every invalidation, so the size, location and zoom are reapplied whenever the form
    ''' is invalidated. The resolution from the XML settings is stored first, and the Pint… values
    ''' are read only after sub画面Check has run.
    ''' </summary>
    Private Sub mFrmRptPrint_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated

        With gobj画面
            .Pint画面解像度 = CType(gobjCommDB.Xml初期設定.Xml画面解像度, Integer)
            .sub画面Check()

            ' A value of 0 centres the form and 1 pins it to the top-left corner. Any other value
            ' leaves StartPosition unchanged.
            Select Case .PintStartPosition
                Case 0
                    Me.StartPosition = FormStartPosition.CenterScreen
                Case 1
                    Me.StartPosition = FormStartPosition.Manual '初期表示位置決定
                    Me.Location = New Point(0, 0)

            End Select

            Me.Size = New Size(.PintFrmWidth, .PintFrmHeight)                           'フォーム Ｗ & Ｈ
            Me.Viewer1.Height = .PintVewHeight
            Me.Viewer1.Width = .PintVewWidth

            Me.Viewer1.ReportViewer.Zoom = Convert.ToSingle(gobj画面.PdecZoom)
        End With

    End Sub

    ''' <summary>
    ''' プレビュー後の印刷終了時にViewerを閉じる 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub mFrmRptPrint_get_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Rpt As RptH0535MT_Out
        Dim strPrinterName As String
        Dim objth As Thread
        Dim blnFlg As Boolean


        'プリント処理でシーケンスナンバーを取得
        Call gobjCommDB.pfcGetSysdate()

        ' The sequence number must be fetched before the Select, because every branch logs
        ' mintPrintSEQ_999 padded to eight digits; for example, 42 is logged as "00000042".
        Call gobjCommDB.pfcGetPrintSEQ_999()

        ' Values other than 1, 2 or 3 fall through with no report and no log entry, and the form
        ' stays open with an empty viewer.
        Select Case gintPrintType
            Case 1
                '帳票印刷プレビュー
                objth = New Thread(AddressOf Me.Thread1)
                objth.IsBackground = True
                objth.SetApartmentState(ApartmentState.STA)
                objth.Start()

                ' The log text strips full-width and half-width spaces from the header title. The
                ' staff code is formatted with "####0", so 7 is written as "7".
                Call gobjCommDB.psbログ出力("mFrmRptPrint," & Replace(Replace(gHeaderTitle, "　", ""), " ", "") & _
                                            "プレビュー " & ",文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") & _
                                            ",担当者 : " & Format(glngIni担当者, "####0"))

            Case 2
                '帳票即印字
                Rpt = New RptH0535MT_Out

                ' Records whether the INI printer name was found among the installed printers, so
                ' that the fallback below prints on the default printer only when no match was
                ' found.
                blnFlg = False
                'レポートのドキュメントを画面上に表示する場合
                Viewer1.Document = Rpt.Document

                'INIファイルに指定がない場合は，システムデフォルトのプリンターで印刷する
                If gstrIniプリンター = "" Or gstrIniプリンター = "NON" Then
                    Rpt.Run(False)
                    PrintExtension.Print(Rpt.Document, True, True, False)
                Else
                    'INIファイルに指定がある場合は，PrinterName属性を設定する
                    '指定されたプリンター名が取得できた場合，そのプリンタのプロパティから印刷を行う
                    For Each strPrinterName In Printing.PrinterSettings.InstalledPrinters
                        If strPrinterName = gstrIniプリンター Then '
                            Rpt.Document.Printer.PrinterName = gstrIniプリンター
                            Rpt.Run(False)
                            PrintExtension.Print(Rpt.Document, False, False, False)
                            blnFlg = True
                            Exit For
                        End If
                    Next
                    If blnFlg = False Then
                        'INIファイルに指定されたプリンターがない場合、システムデフォルトのプリンターで印刷する
                        Rpt.Run(False)
                        PrintExtension.Print(Rpt.Document, True, True, False)
                    End If
                End If

                ' Close is requested inside Load, but the rest of this branch still runs, so the
                ' log line is written after the close call.
                Call Me.Close()

                Call gobjCommDB.psbログ出力("mFrmRptPrint," & Replace(Replace(gHeaderTitle, "　", ""), " ", "") & _
                                            "即印字 " & ",文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") & _
                                            ",担当者 : " & Format(glngIni担当者, "####0"))

            Case 3

                Rpt = New RptH0535MT_Out

                Viewer1.Document = Rpt.Document
                Rpt.Run()
                'PDF形式で出力する
                PdfExport1.Export(Rpt.Document, gobjCommDB.mstrCSV_Write_File_Name)

                Call Me.Close()

                Call gobjCommDB.psbログ出力("mFrmRptPrint," & Replace(Replace(gHeaderTitle, "　", ""), " ", "") & _
                                            "ＰＤＦ " & ",文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") & _
                                            ",担当者 : " & Format(glngIni担当者, "####0"))

        End Select

    End Sub

#Region "帳票プレビュー用スレッド"

    ''' <summary>
    ''' Has the same parameterless signature as subCreateRun so that Control.Invoke can marshal the
    ''' call onto the viewer's thread.
    ''' </summary>
    Public Delegate Sub CreateReportDelegate()

    ''' <summary>
    ''' サブスレッド
    ''' </summary>
    Private Sub Thread1()
        ' Invoke blocks this worker thread until subCreateRun has finished on the viewer's thread.
        Me.Viewer1.Invoke(New CreateReportDelegate(AddressOf subCreateRun))
    End Sub

    ''' <summary>
    ''' 帳票呼出
    ''' </summary>
    Private Sub subCreateRun()

        Dim Rpt As RptH0535MT_Out

        'レポートのドキュメントを画面上に表示する場合
        Rpt = New RptH0535MT_Out
        Viewer1.Document = Rpt.Document

        ' A gintIniTotalPage value of 1 runs the report with Run(True). Every other value uses the
        ' parameterless Run.
        If gintIniTotalPage = 1 Then
            Rpt.Run(True)
        Else
            Rpt.Run()
        End If

    End Sub
#End Region


    Private Sub rptmFrmRptPrint_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Dim toolSTR As ToolStrip

        '最大化・最小化ボタン共に表示しない
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.Fixed3D
            .BringToFront()

        End With

        'プレビュー・印刷ボタンを追加
        toolSTR = Viewer1.Toolbar.ToolStrip

        ' btn2 is added before btn1, so "F9 印刷" appears to the left of "F1 終了" at the end of the
        ' viewer toolbar.
        toolSTR.Items.Add(btn2)
        toolSTR.Items.Add(btn1)

    End Sub
    ''' <summary>
    ''' These are declared WithEvents so that the Handles clauses on btn1_Click and btn2_Click are
    ''' attached when the buttons are created with the form.
    ''' </summary>
    Private WithEvents btn1 As New ToolStripButton("F1 終了")
    Private WithEvents btn2 As New ToolStripButton("F9 印刷")

    Private Sub Viewer1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Viewer1.KeyDown

        ' Mirrors the toolbar buttons: F1 closes the form and F9 goes through the same print path
        ' as btn2.
        If e.KeyCode = Keys.F1 Then
            Call Me.Close()
        ElseIf e.KeyCode = Keys.F9 Then
            subPRINT_Go()
        End If

    End Sub

    ''' <summary>
    ''' F9印刷
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click

        subPRINT_Go()

    End Sub
    ''' <summary>
    ''' F1終了
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click

        Call Me.Close()

    End Sub

    ''' <summary>
    ''' Binds a PrintDialog to the document's Printer, cast to PrintDocument, so that the settings
    ''' chosen in the dialog apply to the document printed afterwards. On OK it prints with a wait
    ''' cursor and closes the form. On Cancel the form stays open on the preview.
    ''' </summary>
    Private Sub subPRINT_Go()

        Me.Refresh()
        Dim dlgPrintDialog As PrintDialog = New PrintDialog
        dlgPrintDialog.Document = CType(Viewer1.Document.Printer, Drawing.Printing.PrintDocument)
        dlgPrintDialog.AllowPrintToFile = False

        ' Only multi-page documents get a preselected page range; for example, a 5-page report
        ' opens the dialog set to pages 1 to 5. A single page keeps the dialog defaults.
        If 1 < Viewer1.Document.Pages.Count Then
            dlgPrintDialog.AllowSomePages = True
            dlgPrintDialog.PrinterSettings.PrintRange = Drawing.Printing.PrintRange.SomePages
            dlgPrintDialog.PrinterSettings.FromPage = 1
            dlgPrintDialog.PrinterSettings.ToPage = Viewer1.Document.Pages.Count
        End If
        If dlgPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            PrintExtension.Print(Viewer1.Document, False, False, False)
            Me.Cursor = Cursors.Default
            dlgPrintDialog = Nothing
            Call Me.Close()
        End If
        dlgPrintDialog = Nothing

    End Sub

    ''' <summary>
    ''' Has the PrintEventHandler signature (Object, PrintEventArgs), so it can be attached to a
    ''' print-end event to close the form.
    ''' </summary>
    Private Sub onEndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Call Me.Close()
    End Sub

End Class
