' Runs a contract unit price entry screen: the user picks a store and a customer, edits that
' customer's per-item price rows in a MultiRow grid, and then saves them or outputs them as a
' report, PDF or CSV. Form load opens the database through the shared gobjCommDB and hands its
' connection to the helper objects, and Shown builds the header, the function-key footer and the
' staff check. Leaving the customer field loads existing prices into the grid and locks the key
' fields. F12 then replaces that customer's rows in one transaction. The output keys first copy
' the live grid rows into gdtbPrint; the CSV writer reads it, and it is filled before the report
' form opens.
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Extensibility.Rendering
Imports GrapeCity.ActiveReports.Export.Pdf.Section

Public Class mFrmH0535MT
    Dim mintMode As Integer
    '項目
    Private mudt項目Data(3) As 項目
    Private mintMax項目 As Integer = 3
    Private mstr画面定義_File As String = "\INI\H0535MT_契約単価入力.xml"
    Private mstrXml画面定義_File As String
    Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    Private cntTextBox(mintMax項目) As NnsTextBox.NnsTextBox
    Private cntLabel(mintMax項目) As Label

    Private mblnChk_Cancel As Boolean     '担当者取消時使用
    Private mconControl As New Control
    Private mlbl処理区分 As New Label
    Private mlngOutMain As Long = 0
    Private mintOutSub As Integer = 0
    Private mstrOutNm As String = ""

    Private mbln有効(13) As Boolean  '有効ファンクション

    ''' <summary>
    ''' Opened in subTANKA_Out_Main-style saving and handed to gobjTANKA so its delete and insert
    ''' run in the same transaction; it is committed or rolled back in that same method.
    ''' </summary>
    Private mTranOracle As Oracle.DataAccess.Client.OracleTransaction

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub
    ''' <summary>
    ''' Copies the current staff code, staff level and last CSV write folder into the settings
    ''' object before psb共通終了 ends the common session. It then closes the shared connection and
    ''' releases the global helper objects. Any exception is swallowed, so closing the form never
    ''' fails.
    ''' </summary>
    Private Sub mFrmH0535MT_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            'ＩＮＩファイル
            gobjCommDB.Xml初期設定.Xml担当者 = glngIni担当者.ToString("00000")        '担当者コード
            ' Formatted as "0" because the level is a single digit; the staff code above is padded
            ' to five digits with "00000".
            gobjCommDB.Xml初期設定.Xml担当Level = gintIni担当Level.ToString("0")        '担当Level
            gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast       'ＣＳＶ書き込みPathLast

            '*** コネクション終了 ***
            gobjCommDB.psb共通終了()
            ' Closed directly because every helper object was given this same connection at load
            ' time.
            gobjCommDB.mcnnMate.Close()

            gobjCommDB = Nothing
            gobjTENPO = Nothing
            gobjTanto = Nothing
            gobjTANKA = Nothing
            gobjSNAME = Nothing
            gobjSSNAME = Nothing
            gFrmMs_Get = Nothing
            gobjKMF = Nothing

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Order matters here: pfc共通開始 and pfcDBOpen must succeed before the connection is shared, and
    ''' End stops the whole process on either failure. Any later exception, such as a setting that
    ''' CInt or CLng cannot convert, jumps to the empty Catch, so the remaining settings and the
    ''' grid setup are skipped.
    ''' </summary>
    Private Sub mFrmH0535MT_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Try

            ' ProductVersion comes from the assembly; the header shows this text on Shown.
            gstrVER = "Ver " + Me.ProductVersion

            'フォームコントロールボックス
            Me.ControlBox = False
            'フォームタイトルバー
            Me.Text = " "           '取り敢えず
            Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D

            '*** 環境設定取り込み ***
            gstrAPL_PATH = Application.StartupPath

            'クラスの共通パスのプロパティに格納
            gobjCommDB.mstrPATH = gstrAPL_PATH


            'COMMON共通初期処理
            If gobjCommDB.pfc共通開始(Nothing) = False Then
                MessageBox.Show("プログラム開始できませんでした。強制終了します。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End
            End If

            'データベースオープンチェック
            If gobjCommDB.pfcDBOpen = False Then
                MessageBox.Show("データベースに接続できませんでした。強制終了します。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End
            End If

            '使用するクラスのコネクションプロパティに格納
            gobjTENPO.mcnnMate = gobjCommDB.mcnnMate
            gobjTanto.mcnnMate = gobjCommDB.mcnnMate
            gobjTANKA.mcnnMate = gobjCommDB.mcnnMate
            gobjSNAME.mcnnMate = gobjCommDB.mcnnMate
            gobjSSNAME.mcnnMate = gobjCommDB.mcnnMate
            gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
            gobjKMF.mcnnMate = gobjCommDB.mcnnMate
            gobjSyohn.mcnnMate = gobjCommDB.mcnnMate

            'Commonクラスプロパティに格納
            gobjTENPO.mobjcommDB = gobjCommDB
            gobjTanto.mobjcommDB = gobjCommDB
            gobjTANKA.mobjcommDB = gobjCommDB
            gobjSNAME.mobjcommDB = gobjCommDB
            gobjSSNAME.mobjcommDB = gobjCommDB
            gobjKMF.mobjcommDB = gobjCommDB
            gobjSyohn.mobjcommDB = gobjCommDB

            'システム日付
            gobjCommDB.pfcGetSysdate()
            gintSTART_Date = gobjCommDB.mintSYSDATE
            gintSTART_Time = gobjCommDB.mintSYSDATE_Time

            '*** INIファイルより初期設定 ***
            gintIni会社 = CInt(gobjCommDB.Xml初期設定.Xml会社)                     '会社
            gintIni店舗 = CInt(gobjCommDB.Xml初期設定.Xml店舗)                     '店舗
            gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
            gintIni端末 = CInt(gobjCommDB.Xml初期設定.Xml端末)                    '端末
            gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称

            ' This staff code is the one checked on Shown and written back on close, so a change
            ' made through subTANTO_OK is persisted.
            glngIni担当者 = CLng(gobjCommDB.Xml初期設定.Xml担当者)                '担当者
            gintIni複数起動 = CInt(gobjCommDB.Xml初期設定.Xml複数起動)            '複数起動フラグ

            gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル                    'オラクルフォルダ
            gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH          'ＣＳＶ読込みPath
            gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast  'ＣＳＶ読込みPathLast
            gintIniCSV_READ_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_READ_Last)    'ＣＳＶ読込みPathLast
            gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH        'ＣＳＶ書込みPath
            gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast  'ＣＳＶ書込みPathLast
            gintIniCSV_WRITE_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last)    'ＣＳＶ書込みPathLast
            gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH                '帳票ＥＸＣＥＬパス
            gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH                    '帳票ＰＤＦパス
            gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH                    'LOGパス
            gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG                              'LOGパス

            gintIni端末Level = CInt(gobjCommDB.Xml初期設定.Xml端末Level)            '端末Level
            gintIni担当Level = CInt(gobjCommDB.Xml初期設定.Xml担当Level)            '担当Level

            gintIniメンテMode = CInt(gobjCommDB.Xml初期設定.XmlメンテMode)          'メンテMode
            ' When this flag is True, printing, PDF, CSV and saving each ask for Yes/No
            ' confirmation first.
            gblnIni実行chk = CBool(gobjCommDB.Xml初期設定.Xml実行チェック)          '実行チェック
            gintIniSuperPassWord = CInt(gobjCommDB.Xml初期設定.XmlSuperPassWord)    'スーパパスワード
            gintIniPrintNo = CInt(gobjCommDB.Xml初期設定.XmlPrintNo)                'プリントＮｏ(0,1)
            gintIni検索 = CInt(gobjCommDB.Xml初期設定.Xml検索)                      '検索
            gintIni処理店舗 = CInt(gobjCommDB.Xml初期設定.Xml処理店舗)              '処理店舗
            gintIniTotalPage = CInt(gobjCommDB.Xml初期設定.XmlTotalPage)            'ＴＯＴＡＬＰＡＧＥ


            ' Enter moves to the next cell instead of ending the edit, and a new blank row can be
            ' added for each new item.
            With MrsTANKA

                .ShortcutKeyManager.Register(SelectionActions.MoveToNextCell, Keys.Enter)

                .AllowUserToAddRows = True

            End With


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shown runs after Load, so the settings read there are already available for the header and
    ''' the staff check.
    ''' </summary>
    Private Sub Frm_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        Try

            CntHP.mcntHP_Init()                         'コントロール初期化
            CntFP.mcntFP_Init()                         'コントロール初期化

            'ヘッダーパネル項目名称設定
            With CntHP
                .mcntHP_NAME(HpAction.SCREEN_TITLE) = "契約単価入力"
                .mcntHP_NAME(HpAction.PG_NM) = gstrPGMID
                .mcntHP_NAME(HpAction.VERSION) = gstrVER
                .mcntHP_NAME(HpAction.LBL_TENPO) = "店舗番号:"
                .mcntHP_NAME(HpAction.TENPO) = CStr(gintIni店舗)
                .mcntHP_NAME(HpAction.LBL_TNMTNO) = "端末番号:"
                .mcntHP_NAME(HpAction.TNMTNO) = CStr(gintIni端末)
                .mcntHP_NAME(HpAction.LBL_TANTO) = "担当者:"
                .mcntHP_NAME(HpAction.TANTO) = CStr(glngIni担当者)
                .mcntHP_Disp()
            End With


            'フッダーパネル名称設定
            With CntFP
                ' Index 0 is set but has no label; indexes 1 to 12 match F1 to F12 (Frm_KeyDown
                ' subtracts 111 from the key code, so F1 gives 1 and F12 gives 12).
                .mcntFPintF_FUNC(0) = True

                'F1
                .mcntFPintF_FUNC(1) = True
                .mcntFPstrL_NAME(1) = "F1"
                .mcntFPstrB_NAME(1) = "終了"
                .mcntFPcolBColor(1) = Color.LightCoral
                .mcntFPcolFColor(1) = Color.Black

                'F3
                .mcntFPintF_FUNC(3) = False
                .mcntFPstrL_NAME(3) = "F3"
                .mcntFPstrB_NAME(3) = "中止"
                .mcntFPcolBColor(3) = Color.LightPink
                .mcntFPcolFColor(3) = Color.Red

                'F5
                .mcntFPintF_FUNC(5) = True
                .mcntFPstrL_NAME(5) = "F5"
                .mcntFPstrB_NAME(5) = "表示"
                .mcntFPcolBColor(5) = gcolB表示
                .mcntFPcolFColor(5) = gcolF表示

                'F6
                .mcntFPintF_FUNC(6) = True
                .mcntFPstrL_NAME(6) = "F6"
                .mcntFPstrB_NAME(6) = "即印字"
                .mcntFPcolBColor(6) = gcolB即印字
                .mcntFPcolFColor(6) = gcolF即印字

                'F7
                .mcntFPintF_FUNC(7) = True
                .mcntFPstrL_NAME(7) = "F7"
                .mcntFPstrB_NAME(7) = "ＰＤＦ"
                .mcntFPcolBColor(7) = gcolBＰＤＦ
                .mcntFPcolFColor(7) = gcolFＰＤＦ

                'F8
                .mcntFPintF_FUNC(8) = False
                .mcntFPstrL_NAME(8) = "F8"
                .mcntFPstrB_NAME(8) = "ＣＳＶ"
                .mcntFPcolBColor(8) = gcolBＣＳＶ
                .mcntFPcolFColor(8) = gcolFＣＳＶ

                'F12
                .mcntFPintF_FUNC(12) = False
                .mcntFPstrL_NAME(12) = "F12"
                .mcntFPstrB_NAME(12) = "実行"
                .mcntFPcolBColor(12) = Color.WhiteSmoke
                .mcntFPcolFColor(12) = Color.DarkGreen

                'F1右
                .mcntFPintF_FUNC(13) = True
                .mcntFPstrL_NAME(13) = "F1 "
                .mcntFPstrB_NAME(13) = "担当者"
                .mcntFPcolBColor(13) = Color.LightGray
                .mcntFPcolFColor(13) = Color.Black

                'F5右
                .mcntFPintF_FUNC(17) = True
                .mcntFPstrL_NAME(17) = "F5 "
                .mcntFPstrB_NAME(17) = "設定"
                .mcntFPcolBColor(17) = Color.LightGray
                .mcntFPcolFColor(17) = Color.Black
            End With
            ' Mode 1 draws the normal key layer; Frm_KeyUp returns to it after Shift is released.
            CntFP.cntsubFP_Disp(1)

            mintMode = 7
            mblnChk_Cancel = False              '初期化

            '担当者取消
            ' At startup the staff code from the settings is checked without asking for a
            ' password.
            subGetTanto(False)     '担当者
            CntHP.mcntHP_NAME(HpAction.TANTO) = CStr(glngIni担当者)

            ' Repeats the check until the header holds a positive staff code; an unknown code
            ' makes subGetTanto open the staff search, so the user cannot leave this loop without
            ' choosing a valid staff member.
            Do While CLng(CntHP.mcntHP_NAME(HpAction.TANTO)) <= 0
                subGetTanto(False)     '担当者
            Loop

            CntHP.mcntHP_Disp()


            '入力項目初期化
            subInitializationScreen(0)

            '画面初期表示
            Sub初期画面()

        Catch ex As Exception
        End Try
    End Sub
    '*********************************************************************************
    '*　処理概要/  初期表示処理
    '*　関数名  / subInitializationScreen
    '*　戻り値  / 
    '*　機能    / 初期表示処理(ボタンの設定)
    '*　備考    /
    '*　更新履歴/
    '*********************************************************************************
    Private Sub subInitializationScreen(ByVal intButtonKubn As Integer)      'F3ボタンの場合1
        ' F12 stays disabled here and is only enabled by subTANKA_To_MRS once a customer's prices
        ' are loaded, so saving needs a loaded store and customer first.
        Try

            CntFP.mcntFPintF_FUNC(1) = True     '終了
            CntFP.mcntFPintF_FUNC(3) = True     '中止
            CntFP.mcntFPintF_FUNC(5) = True     '表示ボタン
            CntFP.mcntFPintF_FUNC(6) = True     '即印字ボタン
            CntFP.mcntFPintF_FUNC(7) = True     'ＰＤＦボタン
            CntFP.mcntFPintF_FUNC(8) = True     'ＣＳＶボタン
            CntFP.mcntFPintF_FUNC(9) = False
            CntFP.mcntFPintF_FUNC(10) = False

            CntFP.mcntFPintF_FUNC(11) = False
            CntFP.mcntFPintF_FUNC(12) = False   '実行ボタン

            CntFP.mcntFPintF_FUNC(13) = True    '担当者
            CntFP.mcntFPintF_FUNC(17) = True    '設定

            CntFP.cntsubFP_Disp(1)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shift redraws the footer with the shifted layer, and function keys are passed on as 1-based
    ''' indexes; Home opens the search for the focused field.
    ''' </summary>
    Private Sub Frm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            'シフト　ｷｰ点灯

            If e.KeyCode = Keys.ShiftKey Then
                CntFP.cntsubFP_Disp(2)
                Exit Sub
            End If

            '０．ファンクションキー
            If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
                ' F13 to F24 also pass through and arrive as 13 to 24, which is how the shifted
                ' labels at 13 and 17 can be reached.
                CntFP.cntFkey_Down_Chk(e.KeyCode - 111) '?DoubleClickイベントとダブルの為111を採用
                Exit Sub
            End If

            If e.KeyCode = Keys.Home Then
                subHome_Key_Down_Main()
            End If

        Catch ex As Exception
        End Try
    End Sub
    Private Sub Frm_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            If e.KeyCode = Keys.ShiftKey Then
                CntFP.cntsubFP_Disp(1)
            End If

        Catch ex As Exception
        End Try

    End Sub
    '*********************************************************************************
    '*　処理概要/  CntFP OnC_Click処理
    '*　関数名  / CntFP_Click()
    '*　戻り値  / なし
    '*　機能    / OnC_Click処理(初期とする/表示中/処理中でOnｸﾘｯｸされた処理を呼び出す)
    '*　備考    /
    '*　更新履歴/　
    '*********************************************************************************
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        ' One report form is created per key press; FrmPrint is set to Nothing after each
        ' ShowDialog, so each branch shows it at most once.
        Dim FrmPrint As New mFrmRptPrint

        Try
            Select Case e
                Case F終了    'F1 終了 

                    Me.Close()

                Case F中止    'F3 中止
                    ' Resets the key states and then the screen, which unlocks the store and
                    ' customer fields and hides the grid without saving.
                    subInitializationScreen(e)

                    '初期画面表示
                    Sub初期画面()

                Case F印字    'F5 表示
                    ' Each output path first asks for confirmation, then rebuilds gdtbPrint from
                    ' the grid; the report opens only when at least one row was copied.
                    If fnc実行条件チェック() = False Then Exit Sub

                    'プリント実行
                    subプリント実行処理()

                    If gintRec_Cnt > 0 Then
                        '@表示
                        gintPrintType = 1
                        FrmPrint.ShowDialog()
                        FrmPrint = Nothing
                    End If


                Case F即印字   'F6 即印字
                    If fnc実行条件チェック() = False Then Exit Sub

                    '即プリント実行処理
                    subプリント実行処理()

                    '即プリント実行呼出
                    If gintRec_Cnt > 0 Then
                        With gobjCommDB
                            ' Both message numbers come from the shared message table; the footer
                            ' is redrawn with mode 5 and refreshed, so the message shows before
                            ' the modal print dialog blocks the screen.
                            If .FncGET_MSG(24, 24) = True Then
                                CntFP.mcntFPstrMsg = .mstrMsg_1
                            End If
                        End With
                        CntFP.cntsubFP_Disp(5)
                        CntFP.Refresh()

                        '@印字
                        gintPrintType = 2
                        FrmPrint.ShowDialog()
                        FrmPrint = Nothing

                        With gobjCommDB
                            If .FncGET_MSG(25, 25) = True Then
                                CntFP.mcntFPstrMsg = .mstrMsg_1
                            End If
                        End With
                        CntFP.cntsubFP_Disp(5)
                        CntFP.Refresh()
                    End If

                Case FPDF   'F7 ＰＤＦ

                    If fnc実行条件チェック() = False Then Exit Sub

                    '即プリント実行処理
                    subプリント実行処理()

                    If gintRec_Cnt > 0 Then
                        With gobjCommDB
                            If .FncGET_MSG(28, 28) = True Then
                                CntFP.mcntFPstrMsg = .mstrMsg_1
                            End If
                        End With
                        CntFP.cntsubFP_Disp(5)

                        Dim intReturn As Integer
                        ' fncPDFFile_Out returns the status of the shared file dialog; the report
                        ' is shown only for status 0, and a cancel or error leaves just the footer
                        ' message.
                        intReturn = fncPDFFile_Out()

                        If intReturn = 0 Then

                            '@印字
                            gintPrintType = 3
                            FrmPrint.ShowDialog()
                            FrmPrint = Nothing

                        End If
                    Else
                        With gobjCommDB
                            ' With no rows to output, the footer message is cleared and redrawn.
                            CntFP.mcntFPstrMsg = ""
                        End With

                        CntFP.cntsubFP_Disp(5)
                    End If

                Case FCSV   'F8 ＣＳＶ

                    If fnc実行条件チェック() = False Then Exit Sub

                    'プリント実行
                    subプリント実行処理()

                    If gintRec_Cnt > 0 Then
                        'ＣＳＶ書出
                        subＣＳＶ書出処理()
                    Else
                        CntFP.mcntFPstrMsg = ""
                        CntFP.cntsubFP_Disp(5)
                    End If

                Case F実行    'F12 実行

                    '処理実行
                    subTANKA_MF_OUT()

                    'クリア後初期
                    subInitializationScreen(e)

                    '初期画面表示
                    Sub初期画面()

                Case F担当    '担当者
                    ' Setting this flag first makes the later subGetTanto call skip its check, so
                    ' the staff search can run without a password prompt before a selection is
                    ' made.
                    mblnChk_Cancel = True           '担当者あり
                    subHome_Key_Down(0)

                Case F設定    '設定

                    ' The settings dialog is modal; the footer is redrawn afterwards in normal
                    ' mode.
                    Dim FrmSetting As FrmH0535MTDK_設定 = New FrmH0535MTDK_設定

                    FrmSetting.ShowDialog()
                    FrmSetting = Nothing

                    CntFP.cntsubFP_Disp(1)

            End Select

            Exit Sub

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when confirmation is turned off or the user answers Yes; the default button is
    ''' No, so pressing Enter cancels.
    ''' </summary>
    Private Function fnc実行条件チェック() As Boolean

        fnc実行条件チェック = True

        Dim strMsg As String
        Dim result As System.Windows.Forms.DialogResult

        strMsg = "画面表示内容を印字します。"

        If gblnIni実行chk = True Then
            result = MessageBox.Show(strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If result = System.Windows.Forms.DialogResult.No Then
                fnc実行条件チェック = False
                Exit Function
            End If
        End If


    End Function
    ''' <summary>
    ''' Copies every row that is not marked for deletion and has a nonzero JAN into gdtbPrint, sorts
    ''' the rows by JAN, and stores the row count in gintRec_Cnt, which the output keys test. Store
    ''' and customer codes and names go into globals so the CSV lines and the report can repeat them
    ''' on each row.
    ''' </summary>
    Private Sub subプリント実行処理()

        Dim intRow As Integer       'ＭＲＳチェック

        ' CInt and CLng throw when the text boxes hold non-numeric text; the exception passes to
        ' the key handler's empty Catch, so no output happens.
        gintTenpo = CInt(txtTenpo.Text)
        gstrTenpo = lblTenpoNM.Text
        glngKyaku = CLng(txtKYAKU.Text)
        gstrKyaku = lblKyakuNM.Text

        ' Columns are added only once; later calls find them already present, including in the
        ' sorted clone that replaces the table below.
        If gdtbPrint.Columns.Count = 0 Then
            subPrintDataTable_Set()
        End If
        gdtbPrint.Clear()

        For intRow = 0 To MrsTANKA.RowCount - 1

            If CInt(MrsTANKA.Item(intRow, "chkDelete").Value) = 0 Then

                Dim lngJAN As Long

                lngJAN = CLng(MrsTANKA.Item(intRow, "JAN").Value)

                If lngJAN <> 0 Then

                    '印字用データセット
                    Dim drw As DataRow = gdtbPrint.NewRow

                    drw("JAN") = CLng(MrsTANKA.Item(intRow, "JAN").Value)
                    drw("NM") = Trim(CStr(MrsTANKA.Item(intRow, "NM").Value))
                    drw("STDATE1") = Trim(CStr(MrsTANKA.Item(intRow, "STDATE1").Value))
                    drw("EDDATE1") = Trim(CStr(MrsTANKA.Item(intRow, "EDDATE1").Value))
                    drw("BTANKA1") = CDec(MrsTANKA.Item(intRow, "BTANKA1").Value)
                    drw("CTANKA1") = CDec(MrsTANKA.Item(intRow, "CTANKA1").Value)

                    'データーセットへ追加
                    gdtbPrint.Rows.Add(drw)

                End If
            End If

        Next

        ' Sorting goes through the default view and ImportRow into a clone, because DataView.Sort
        ' orders only the view and not the table's own rows.
        Dim dvSort As DataView = gdtbPrint.DefaultView

        Dim dtSort As DataTable = gdtbPrint.Clone

        dvSort.Sort = "JAN"

        For Each drItem As DataRowView In dvSort
            dtSort.ImportRow(drItem.Row)
        Next

        gdtbPrint.Clear()

        ' The sorted clone replaces the global table, so gdtbPrint now refers to a new object with
        ' the same columns.
        gdtbPrint = dtSort

        gintRec_Cnt = gdtbPrint.Rows.Count

    End Sub
    ''' <summary>
    ''' Defines the print table layout that subプリント実行処理 fills and fncCSV_Write_Item reads by column
    ''' name; dates stay as the grid's slash-formatted strings.
    ''' </summary>
    Private Sub subPrintDataTable_Set()
        gdtbPrint.Clear()
        gdtbPrint.Columns.Add("JAN", GetType(Long))
        gdtbPrint.Columns.Add("NM", GetType(String))
        gdtbPrint.Columns.Add("STDATE1", GetType(String))
        gdtbPrint.Columns.Add("EDDATE1", GetType(String))
        gdtbPrint.Columns.Add("BTANKA1", GetType(Decimal))
        gdtbPrint.Columns.Add("CTANKA1", GetType(Decimal))
    End Sub

    ''' <summary>
    ''' Without confirmation turned on, the save runs at once; otherwise any answer other than No
    ''' continues, which with Yes/No buttons means Yes.
    ''' </summary>
    Private Sub subTANKA_MF_OUT()

        Dim strMsg As String
        Dim result As System.Windows.Forms.DialogResult

        strMsg = "登録します。" & vbNewLine
        strMsg = strMsg & "  処理を続行していいいですか？" & vbNewLine & vbNewLine
        strMsg = strMsg & "  はい=続行　いいえ=終了 "

        If gblnIni実行chk = True Then
            result = MessageBox.Show(strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If result <> System.Windows.Forms.DialogResult.No Then  'Noで無い？

                subTANKA_MF_Out_Main()           'メイン処理

            End If
        Else
            subTANKA_MF_Out_Main()           'メイン処理
        End If


    End Sub
    ''' <summary>
    ''' Replaces every contract price for this company, store and customer. The existing rows are
    ''' deleted, then the grid rows are inserted, all in one transaction. Commit happens only if
    ''' both steps succeed; otherwise the transaction is rolled back.
    ''' </summary>
    Private Sub subTANKA_MF_Out_Main()

        Dim blnCommit As Boolean = True
        Dim intTenpo As Integer
        Dim lngKyaku As Long

        intTenpo = CInt(txtTenpo.Text)
        lngKyaku = CLng(txtKYAKU.Text)

        mTranOracle = gobjCommDB.mcnnMate.BeginTransaction()

        With gobjTANKA

            .mtrnOracle = mTranOracle
            .mblnTenpo = True
            .mintTenpoS = intTenpo
            .mintTenpoE = intTenpo
            .mblnKyaku = True
            .mlngKyakuS = lngKyaku
            .mlngKyakuE = lngKyaku
            gobjTANKA.mintKAISYA = gintIni会社

            '該当  契約単価  削除
            If .FncTANKA_Delete Then
                ' 契約単価一覧  To 配列
                SubMrs_To_配列()
                ' When no grid row qualifies, gintMax is 0, the insert is skipped and blnCommit
                ' stays True, so the commit leaves this customer with no contract prices.
                If .gintMax > 0 Then
                    If .FncTANKA_Insert配列 Then
                        '登録成功
                    Else
                        blnCommit = False
                    End If
                End If
            Else
                blnCommit = False
            End If

            If blnCommit = True Then
                mTranOracle.Commit()
                ' The log line records store, customer, row count and staff; the failure line has
                ' no count because the insert may not have run.
                gobjCommDB.psbログ出力(gstrPGMID & ",契約単価を登録しました。" & ",店舗 : " & Format(intTenpo, "0") & ",顧客 : " & Format(lngKyaku, "0") & ",件数 : " & Format(.gintMax, "0") & " 担当者:" & CStr(glngIni担当者))
            Else
                mTranOracle.Rollback()
                gobjCommDB.psbログ出力(gstrPGMID & ",契約単価を登録できませんでした。" & ",店舗 : " & Format(intTenpo, "0") & ",顧客 : " & Format(lngKyaku, "0") & " 担当者:" & CStr(glngIni担当者))
            End If

        End With

    End Sub
    ''' <summary>
    ''' Fills gobjTANKA's parallel arrays from the grid, skipping deleted rows and JAN 0, with a
    ''' compacted index. The arrays are sized to RowCount - 1 as the upper bound, enough for every
    ''' grid row, and gintMax ends as the number of rows filled.
    ''' </summary>
    Private Sub SubMrs_To_配列()

        Dim intRow As Integer
        Dim intTenpo As Integer
        Dim lngJAN As Long
        Dim lngKyaku As Long
        Dim intTankaCount As Integer

        intTenpo = CInt(txtTenpo.Text)
        lngKyaku = CLng(txtKYAKU.Text)
        ' Starts at -1 so that the first accepted row lands at index 0; for example, three
        ' accepted rows out of five leave intTankaCount at 2 and gintMax at 3.
        intTankaCount = -1

        With gobjTANKA

            .SubTANKA配列_Clear()
            .SubKMF配列_ReDim(MrsTANKA.RowCount - 1)

            For intRow = 0 To MrsTANKA.RowCount - 1
                If CInt(MrsTANKA.Item(intRow, "chkDelete").Value) = 0 Then

                    lngJAN = MrsTANKA.Item(intRow, "JAN").Value

                    If lngJAN <> 0 Then

                        intTankaCount = intTankaCount + 1

                        .hintKAISYA(intTankaCount) = gintIni会社

                        .hintTenpo(intTankaCount) = intTenpo
                        .hlngKyaku(intTankaCount) = lngKyaku
                        .hlngJan(intTankaCount) = MrsTANKA.Item(intRow, "JAN").Value
                        .hintSDate(intTankaCount) = 0

                        ' Removing the slashes turns the displayed date into a yyyyMMdd integer;
                        ' "0000/00/00" becomes 0 and "9999/99/99" becomes 99999999, both within
                        ' Integer range.
                        .hintSTDate1(intTankaCount) = CInt(Replace(MrsTANKA.Item(intRow, "STDATE1").Value, "/", ""))
                        .hintEDDate1(intTankaCount) = CInt(Replace(MrsTANKA.Item(intRow, "EDDATE1").Value, "/", ""))
                        .hdecBTanka1(intTankaCount) = MrsTANKA.Item(intRow, "BTANKA1").Value
                        .hdecCTanka1(intTankaCount) = MrsTANKA.Item(intRow, "CTANKA1").Value
                        ' Only the first price period is entered on this screen, so the second
                        ' period's dates and prices are always written as zero.
                        .hintSTDate2(intTankaCount) = 0
                        .hintEDDate2(intTankaCount) = 0
                        .hdecBTanka2(intTankaCount) = 0
                        .hdecCTanka2(intTankaCount) = 0


                        ' Registration date and the date and time fields are stamped from the
                        ' local clock, as yyyyMMdd and HHmmss integers.
                        .hintSETDATE(intTankaCount) = CInt(Format(Now, "yyyyMMdd"))

                        .hintHENDATE(intTankaCount) = 0
                        .hintKOSDATE(intTankaCount) = CInt(Format(Now, "yyyyMMdd"))
                        .hintKOSTIME(intTankaCount) = CInt(Format(Now, "HHmmss"))

                        .hintTNMTNO(intTankaCount) = gintIni端末
                        .hstrPGMID(intTankaCount) = gstrPGMID

                    End If
                End If

            Next

            .gintMax = intTankaCount + 1

        End With


    End Sub
    ''' <summary>
    ''' When CellValueChanged has flagged an error, the next cell entered sends the cursor back to
    ''' the cell that failed. Otherwise entering a date cell saves its current value without
    ''' slashes, so an invalid edit can be restored from it.
    ''' </summary>
    Private Sub MrsTANKA_CellEnter(sender As Object, e As CellEventArgs) Handles MrsTANKA.CellEnter
        Dim intRow As Integer
        Dim strColNm As String

        intRow = e.RowIndex

        strColNm = e.CellName


        Select Case strColNm

            Case "JAN"
            Case "STDATE1"
                If gblnCellErr = True Then
                    MrsTANKA.CurrentCellPosition = New CellPosition(gintNextRow, gstrNextCell)
                Else
                    gstrSTDate1B = Replace(MrsTANKA.Item(intRow, strColNm).Value, "/", "")
                End If
            Case "EDDATE1"
                If gblnCellErr = True Then
                    MrsTANKA.CurrentCellPosition = New CellPosition(gintNextRow, gstrNextCell)
                Else
                    gstrEDDate1B = Replace(MrsTANKA.Item(intRow, strColNm).Value, "/", "")
                End If
            Case "BTANKA1"
                If gblnCellErr = True Then
                    MrsTANKA.CurrentCellPosition = New CellPosition(gintNextRow, gstrNextCell)
                End If
            Case "CTANKA1"
                If gblnCellErr = True Then
                    MrsTANKA.CurrentCellPosition = New CellPosition(gintNextRow, gstrNextCell)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Validates an edited JAN or date cell and rewrites it in its display form. gblnCellErr is
    ''' cleared before the gblnDisp test, so bulk loading in subTANKA_To_MRS also clears any pending
    ''' error. An invalid value sets the error flag and the return position that MrsTANKA_CellEnter
    ''' uses.
    ''' </summary>
    Private Sub MrsTANKA_CellValueChanged(sender As Object, e As CellEventArgs) Handles MrsTANKA.CellValueChanged

        Dim intRow As Integer
        Dim strColNm As String
        Dim lngJAN As Long
        Dim strDate As String
        Dim intDate As Integer
        Dim intTenpo As Integer

        intTenpo = CInt(txtTenpo.Text)

        intRow = e.RowIndex

        strColNm = e.CellName

        gblnCellErr = False     'セルエラー

        If gblnDisp = True Then Exit Sub

        Select Case strColNm
            Case "JAN"

                lngJAN = MrsTANKA.Item(intRow, strColNm).Value      '商品コード

                ' A JAN already used on another active row is rejected before the product lookup;
                ' zero is passed through, since the duplicate check ignores rows holding 0.
                If TANKA_CD_Check(intRow, lngJAN) Then      '他行間

                    If lngJAN > 0 Then

                        With gobjSyohn
                            .mintKaisya = gintIni会社
                            .mintTenpo = intTenpo
                            .mlngCd = lngJAN

                            'チェック
                            If .fncSyohn_Check = True Then
                                .sub商品_Clear_All()
                                .mudtSYOHN(0).mintKAISYA = gintIni会社
                                .mudtSYOHN(0).mintTENPO = intTenpo
                                .mudtSYOHN(0).mlngCD = lngJAN

                                '取得
                                If .fnc商品_get Then
                                    MrsTANKA.Item(intRow, "NM").Value = .mudtSYOHN(0).mstrNM
                                    ' Both prices offered as the contract defaults are the
                                    ' product's own selling prices, formatted with thousands
                                    ' separators; BTANKA1 takes UKIN and CTANKA1 takes UKINS.
                                    MrsTANKA.Item(intRow, "UKIN").Value = Format(.mudtSYOHN(0).mdecUKIN, "#,##0")
                                    MrsTANKA.Item(intRow, "UKINS").Value = Format(.mudtSYOHN(0).mdecUKINS, "#,##0")
                                    MrsTANKA.Item(intRow, "BTANKA1").Value = Format(.mudtSYOHN(0).mdecUKIN, "#,##0")
                                    MrsTANKA.Item(intRow, "CTANKA1").Value = Format(.mudtSYOHN(0).mdecUKINS, "#,##0")
                                End If
                            Else
                                ' The JAN is reset to 0 so the row is ignored by the print and
                                ' save loops, which skip JAN 0.
                                MrsTANKA.Item(intRow, "JAN").Value = "0"
                                MsgBox("商品 : " & Format(lngJAN, "0") & " は未登録です")
                                gblnCellErr = True
                                gintNextRow = intRow
                                gstrNextCell = "JAN"        'カーソル移動
                            End If
                        End With
                    End If
                Else
                    MrsTANKA.Item(intRow, "JAN").Value = "0"
                    MsgBox("すでに登録済みです")
                    gblnCellErr = True
                    gintNextRow = intRow
                    gstrNextCell = "JAN"        'カーソル移動
                End If
            Case "STDATE1"
                strDate = Replace(MrsTANKA.Item(intRow, strColNm).Value, "/", "")

                ' Zero or an empty cell is stored as 0000/00/00 without the date check, because IsDate
                ' would reject it.
                If strDate = "" OrElse IsNumeric(strDate) AndAlso CInt(strDate) = 0 Then
                    MrsTANKA.Item(intRow, "STDATE1").Value = "0000/00/00"
                ElseIf IsNumeric(strDate) Then
                    ' FncDATE_SetUp fills in missing year and month digits, and Format with
                    ' "0000/00/00" gives the slash form that IsDate checks; a day such as 15
                    ' becomes the current year and month followed by 15.
                    intDate = FncDATE_SetUp(CInt(strDate))
                    If IsDate(Format(intDate, "0000/00/00")) Then
                        MrsTANKA.Item(intRow, "STDATE1").Value = Format(intDate, "0000/00/00")
                    Else
                        MsgBox("日付を入力してください")
                        MrsTANKA.Item(intRow, "STDATE1").Value = gstrSTDate1B
                        gblnCellErr = True
                        gintNextRow = intRow
                        gstrNextCell = "STDATE1"    'カーソル移動
                    End If
                Else
                    MsgBox("日付を入力してください")
                    MrsTANKA.Item(intRow, "STDATE1").Value = gstrSTDate1B
                    gblnCellErr = True
                    gintNextRow = intRow
                    gstrNextCell = "STDATE1"    'カーソル移動
                End If
            Case "EDDATE1"
                strDate = Replace(MrsTANKA.Item(intRow, strColNm).Value, "/", "")
                ' 99999999 is accepted as an open end date and displayed as "9999/99/99" without
                ' the IsDate check, which would reject month 99.
                If IsNumeric(strDate) AndAlso CInt(strDate) = 99999999 Then
                    MrsTANKA.Item(intRow, "EDDATE1").Value = "9999/99/99"
                ElseIf IsNumeric(strDate) Then
                    intDate = FncDATE_SetUp(CInt(strDate))
                    If IsDate(Format(intDate, "0000/00/00")) Then
                        MrsTANKA.Item(intRow, "EDDATE1").Value = Format(intDate, "0000/00/00")
                    Else
                        MsgBox("日付を入力してください")
                        MrsTANKA.Item(intRow, "EDDATE1").Value = gstrEDDate1B
                        gblnCellErr = True
                        gintNextRow = intRow
                        gstrNextCell = "EDDATE1"    'カーソル移動
                    End If
                Else
                    MsgBox("日付を入力してください")
                    MrsTANKA.Item(intRow, "EDDATE1").Value = gstrEDDate1B
                    gblnCellErr = True
                    gintNextRow = intRow
                    gstrNextCell = "EDDATE1"    'カーソル移動
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Returns False when any other row not marked for deletion holds the same nonzero JAN; the row
    ''' under edit is excluded, so re-entering a row's own code passes. Val is used on chkDelete so
    ''' an empty cell counts as 0.
    ''' </summary>
    Private Function TANKA_CD_Check(ByVal intRow As Integer, ByVal lngJAN As Long) As Boolean

        TANKA_CD_Check = True

        Dim intChkRow As Integer
        Dim lngJAN_Chk As Long

        For intChkRow = 0 To MrsTANKA.RowCount - 1

            If intChkRow <> intRow Then
                If CInt(Val(MrsTANKA.Item(intChkRow, "chkDelete").Value)) = 0 Then

                    lngJAN_Chk = MrsTANKA.Item(intChkRow, "JAN").Value


                    If lngJAN_Chk <> 0 Then

                        If lngJAN = lngJAN_Chk Then
                            TANKA_CD_Check = False
                            Exit For
                        End If

                    End If
                End If
            End If

        Next

    End Function
    ''' <summary>
    ''' Clicking the delete check box marks the row at once. Unmarking is allowed only if no other
    ''' active row already has the same JAN; otherwise the box stays marked, so two active rows
    ''' never share a code.
    ''' </summary>
    Private Sub MrsTANKA_CellContentClick(sender As Object, e As CellEventArgs) Handles MrsTANKA.CellContentClick
        Dim intRow As Integer

        intRow = e.RowIndex

        Dim lngJAN As Long = 0

        If e.CellName = "chkDelete" Then            '削除
            If CInt(Val(MrsTANKA.Item(intRow, "chkDelete").Value)) = 0 Then
                MrsTANKA.Item(intRow, "chkDelete").Value = 1
            Else
                lngJAN = MrsTANKA.Item(intRow, "JAN").Value

                If TANKA_CD_Check(intRow, lngJAN) Then      '他行間
                    MrsTANKA.Item(intRow, "chkDelete").Value = 0
                Else
                    MsgBox("すでに  登録済みです")
                    MrsTANKA.Visible = False
                    MrsTANKA.Item(intRow, "chkDelete").Value = 1
                    MrsTANKA.Visible = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Expands a short numeric date to eight digits yyyyMMdd using the current date. Under 100 it
    ''' is a day in the current month; under 10000 it is MMdd in the current year; under 1000000 it
    ''' is yyMMdd in the current century, because Int(year / 100) * 1000000 keeps the century.
    ''' Longer values are returned unchanged. No range check is done here; IsDate in the caller
    ''' rejects impossible results.
    ''' </summary>
    Private Function FncDATE_SetUp(ByVal intDate As Integer) As Integer
        FncDATE_SetUp = 0

        If intDate < 100 Then       '日
            FncDATE_SetUp = CInt(Format(Now, "yyyy")) * 10000 + CInt(Format(Now, "MM")) * 100 + intDate
        ElseIf intDate < 10000 Then
            FncDATE_SetUp = CInt(Format(Now, "yyyy")) * 10000 + intDate
        ElseIf intDate < 1000000 Then
            FncDATE_SetUp = CInt(Int(CInt(Format(Now, "yyyy")) / 100)) * 1000000 + intDate
        Else
            FncDATE_SetUp = intDate
        End If

    End Function
    ''' <summary>
    ''' Returns the screen to choosing a store and customer: the fields are unlocked again after
    ''' subTANKA_MF_GET locked them, the store goes back to the configured one, the customer to 0,
    ''' and the grid is hidden until prices are loaded.
    ''' </summary>
    Private Sub Sub初期画面()
        txtTenpo.Enabled = True
        txtTenpo.ReadOnly = False
        txtKYAKU.Enabled = True
        txtKYAKU.ReadOnly = False
        txtTenpo.Text = Format(gintIni店舗, "0")
        lblTenpoNM.Text = FncTenpo_Nm_Get(CInt(txtTenpo.Text))
        txtKYAKU.Text = "0"
        lblKyakuNM.Text = ""
        MrsTANKA.Visible = False
        txtTenpo.Focus()
        txtTenpo.SelectAll()
    End Sub

    ''' <summary>
    ''' Checks the staff code shown in the header against the staff master. With blnCheck True, a
    ''' staff member with a nonzero password must type it in the password dialog. An unknown code,
    ''' or a wrong password, opens the staff search again. When mblnChk_Cancel is True the check is
    ''' skipped; the flag is always reset to False afterwards.
    ''' </summary>
    Private Sub subGetTanto(ByVal blnCheck As Boolean)

        Try
            Dim lngCheck As Long = 0

            If mblnChk_Cancel = True Then
                'キャンセル無し
            Else
                ' The header text is converted implicitly to Long; a non-numeric value throws into
                ' the empty Catch, which skips the flag reset below.
                lngCheck = CntHP.mcntHP_NAME(HpAction.TANTO)
                gobjTanto.mintKAISYA = gintIni会社
                gobjTanto.mlngCD = lngCheck

                If gobjTanto.fncTANTO_Check Then            '担当者チェック
                    If blnCheck = True Then
                        If gobjTanto.mintPassWord = 0 Then
                            Call subTANTO_OK(lngCheck)
                        Else
                            gobjPassWord.ShowDialog()           'パスワード入力

                            If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
                                Call subTANTO_OK(lngCheck)
                            Else                        'パスワードエラー
                                MessageBox.Show("パスワードが違います。担当者入力できません", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                subHome_Key_Down(0)

                            End If
                        End If
                    Else
                        Call subTANTO_OK(lngCheck)
                    End If
                Else
                    CntHP.mcntHP_NAME(HpAction.TANTO_NM) = "担当者未登録"

                    subHome_Key_Down(0)

                End If

            End If

            CntHP.mcntHP_Disp()

            mblnChk_Cancel = False

            Exit Sub

        Catch ex As Exception
        End Try



    End Sub
    ''' <summary>
    ''' Makes the chosen staff member current: the header shows the code padded to five digits with
    ''' the name, and the global code and level change so they are written back on close.
    ''' </summary>
    Private Sub subTANTO_OK(ByVal lngTanto As Long)
        Try
            CntHP.mcntHP_NAME(HpAction.TANTO) = lngTanto.ToString("00000")
            CntHP.mcntHP_NAME(HpAction.TANTO_NM) = gobjTanto.mstrTANTO_Name

            glngIni担当者 = lngTanto
            gintIni担当Level = gobjTanto.mintLevel

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the store name, or the fixed text 店舗未登録 when the code is not in the store master;
    ''' the field's LostFocus and Sub初期画面 both use it.
    ''' </summary>
    Private Function FncTenpo_Nm_Get(ByVal intCD As Integer) As String

        Dim strTenpo_Nm As String = ""

        With gobjTENPO
            .mintKAISYA = gintIni会社
            .mintCD = intCD

            If .fncTENPO_Check Then
                strTenpo_Nm = .mstrTENPO_Name
            Else
                strTenpo_Nm = "店舗未登録"
            End If


        End With

        FncTenpo_Nm_Get = strTenpo_Nm

    End Function
    ''' <summary>
    ''' As well as returning the name, a found customer has its prices loaded into the grid, which
    ''' locks the store and customer fields; so leaving the customer field is what starts editing.
    ''' </summary>
    Private Function FncKyaku_Nm_Get(ByVal lngCD As Long) As String

        Dim strKyaku_Nm As String = ""

        With gobjKMF
            .mintKaisya = gintIni会社
            .mlngCd = lngCD

            If .fncKmf_Check Then
                strKyaku_Nm = .mstrKmf_Name

                subTANKA_MF_GET()
            Else
                strKyaku_Nm = "顧客未登録"
            End If


        End With

        FncKyaku_Nm_Get = strKyaku_Nm

    End Function
    '*********************************************************************************
    '*  処理概要   :  txtTenpo_DoubleClick  画面項目ダブルクリック時
    '*  関数名     : 
    '*  引数       : 
    '*  戻り値     : 
    '*  備考      : 
    '*  更新履歴   : 
    '*********************************************************************************
    Private Sub txtTenpo_DoubleClick(sender As Object, e As EventArgs) Handles txtTenpo.DoubleClick        '画面項目ダブルクリック時
        ' Double-clicking either field opens the same search as Home does, with the field's master
        ' number.
        Call subHome_Key_Down(C_TENPO)
    End Sub
    Private Sub txtTenpo_LostFocus(sender As Object, e As EventArgs) Handles txtTenpo.LostFocus
        lblTenpoNM.Text = FncTenpo_Nm_Get(CInt(txtTenpo.Text))
    End Sub
    '*********************************************************************************
    '*  処理概要   :  txtKYAKU_DoubleClick  画面項目ダブルクリック時
    '*  関数名     : 
    '*  引数       : 
    '*  戻り値     : 
    '*  備考      : 
    '*  更新履歴   : 
    '*********************************************************************************
    Private Sub txtKYAKU_DoubleClick(sender As Object, e As EventArgs) Handles txtKYAKU.DoubleClick        '画面項目ダブルクリック時
        ' 22 is the master number that subHome_Key_Down treats as the customer search.
        Call subHome_Key_Down(22)
    End Sub
    Private Sub txtKYAKU_LostFocus(sender As Object, e As EventArgs) Handles txtKYAKU.LostFocus
        lblKyakuNM.Text = FncKyaku_Nm_Get(CLng(txtKYAKU.Text))
    End Sub

    '*********************************************************************************
    '*　処理概要/  Home_Key_Down                 Ｆ３           Ｆ５　　　　      Ｆ１５
    '*　関数名　/  Home_Key_Down                                                    Home
    '*　引数　　/  なし
    '*　戻り値  / 　なし
    '*　機能　　/  キー制御
    '*　備考　　/
    '*　更新履歴/
    '*********************************************************************************
    Private Sub subHome_Key_Down_Main()
        Dim intTag As Integer
        ' The focused control's Tag selects which master to search; a Tag of 0 means the staff
        ' search, and a non-numeric Tag throws into the key handler's empty Catch.
        intTag = CInt(Me.ActiveControl.Tag)
        Call subHome_Key_Down(intTag)
    End Sub
    ''' <summary>
    ''' Only the store, staff and customer masters are searchable; other values return at once. The
    ''' search form is reset to no conditions and opened modally, and a selection is then written
    ''' back to the matching field. A chosen staff member goes through subGetTanto(True), so the
    ''' password check still applies.
    ''' </summary>
    Private Sub subHome_Key_Down(ByVal intTag As Integer)

        Dim intSet As Integer

        If intTag = 0 Then
            intSet = C_TANTO
        Else
            intSet = intTag
        End If

        Select Case intSet

            Case C_TENPO
            Case C_TANTO
            Case 22

            Case Else
                Exit Sub
        End Select

        Try
            With gFrmMs_Get
                .mblnInCond1_Flag = False
                .mstrInCond1_Name = ""
                .mlngInCond1_From = 0
                .mlngInCond1_To = 0
                .mblnInCond2_Flag = False
                .mstrInCond2_Name = ""
                .mlngInCond2_From = 0
                .mlngInCond2_To = 0
                .mintInMaster = intSet
                .mintInKaisya = gintIni会社


                '検索Flag
                mblnChk_Cancel = True

                ' Both condition flags were set to False just above, so the form height is left
                ' unchanged here.
                If .mblnInCond1_Flag = True Then
                    .Height = 500
                    If .mblnInCond2_Flag = True Then
                        .Height = 525
                    End If
                End If

                '検索Flag
                mblnChk_Cancel = True

                ' mblnChk_Cancel stays True while the dialog is open so any staff check called
                ' meanwhile is skipped, and is cleared before the result is handled.
                .ShowDialog()
                '検索Flag
                mblnChk_Cancel = False

                If .mblnOutFlag = True Then
                    Select Case intSet
                        Case C_TANTO
                            CntHP.mcntHP_NAME(HpAction.TANTO) = Format(.mlngOutCD, "0")   '担当者
                            Call subGetTanto(True)
                            'メニュー表示

                            CntFP.cntsubFP_Disp(1)
                        Case C_TENPO
                            txtTenpo.Text = Format(.mlngOutCD, "0")     '店舗
                            lblTenpoNM.Text = .mstrOutNM
                            ' Moving focus past the field lets its LostFocus handler run the
                            ' lookup again; for the customer field this loads the prices.
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Case 22
                            txtKYAKU.Text = Format(.mlngOutCD, "0")     '顧客
                            lblKyakuNM.Text = .mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    End Select
                End If
            End With
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Uses the shared save-file routine in gobjCommDB, then writes a heading line, a column-title
    ''' line and one line per gdtbPrint row, stopping at the first failed write. Status 0 means a
    ''' file was chosen, 1 that the dialog was cancelled, and any other value gets a message from
    ''' the message table. After a full write, the folder used becomes the remembered last folder.
    ''' </summary>
    Private Sub subＣＳＶ書出処理()
        With gobjCommDB
            If .FncGET_MSG(26, 26) = True Then
                CntFP.mcntFPstrMsg = .mstrMsg_1
            End If
        End With

        CntFP.cntsubFP_Disp(5)

        'タイトルセット
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＣＳＶ書出し"
        ' A setting of 1 starts the dialog in the folder used last time; any other value uses the
        ' fixed CSV folder.
        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If

        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".csv"
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"

        '共通
        gobjCommDB.pfcCSV_Write_Main()

        Dim intStatus As Integer

        intStatus = gobjCommDB.mintCSV_Write_Status

        If intStatus = 0 Then       '=0出力成功
            If fncCSV_Write_Head() Then     'ＣＳＶ出力

                If fncCSV_Write_Item() Then

                    With gobjCommDB
                        If .FncGET_MSG(27, 27) = True Then
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With

                    CntFP.cntsubFP_Disp(5)
                    gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path

                End If
            End If
        ElseIf intStatus = 1 Then   'キャンセルを押した
            With gobjCommDB
                If .FncGET_MSG(21, 21) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)
            End With
        ElseIf intStatus = 2 Then
            With gobjCommDB
                If .FncGET_MSG(23, 23) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)
            End With
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)
            End With
        End If

    End Sub
    '***************************************************************************************
    ' 機能      : ＣＳＶ書込み　Head部書込み
    '
    ' 返り値    : ture   = 成功,  false  = 失敗
    '
    ' 機能説明  :
    '
    ' 備考      :
    '
    ' 以上
    '***************************************************************************************
    Private Function fncCSV_Write_Head() As Boolean

        Dim strCommaItem As String

        '行単位にカンマ編集、CSV書込み
        strCommaItem = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(" & gstrPGMID & ")" & vbNewLine

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strCommaItem) Then
            If fncCSV_Write_Title() Then     'ＣＳＶ出力
                fncCSV_Write_Head = True
            Else
                fncCSV_Write_Head = False
            End If
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    MsgBox(.mstrMsg_1)
                End If

            End With
            fncCSV_Write_Head = False
        End If

    End Function
    '***************************************************************************************
    ' 機能      : Title部書込み
    '
    ' 返り値    : ture   = 成功,  false  = 失敗
    '
    ' 機能説明  :
    '
    ' 備考      :
    '
    ' 以上
    '***************************************************************************************
    Private Function fncCSV_Write_Title() As Boolean

        ' The trailing comma matches the trailing comma on every item line from fncCSV_Write_Item,
        ' so the columns stay aligned.
        Dim strCommaItem As String = "店舗,店舗名称,顧客,顧客名称,商品コード,商品名称,開始日付,終了日付,売価（抜き）,売価（込み）,"

        '行単位にカンマ編集、CSV書込み
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strCommaItem) Then
            fncCSV_Write_Title = True
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    MsgBox(.mstrMsg_1)
                End If

            End With
            fncCSV_Write_Title = False
        End If

    End Function
    '***************************************************************************************
    ' 機能      : ＣＳＶ書込み　明細部書込み
    '
    ' 返り値    : ture   = 成功,  false  = 失敗
    '
    ' 機能説明  :
    '
    ' 備考      :
    '
    ' 以上
    '***************************************************************************************
    Private Function fncCSV_Write_Item() As Boolean

        Dim blnRc As Boolean = True
        Dim strCommaItem As String
        Dim drwPrint As DataRow


        For i As Integer = 0 To gdtbPrint.Rows.Count - 1

            drwPrint = gdtbPrint.Rows(i)

            '行単位にカンマ編集、CSV書込み/////////////////////////////////////////////////////////////////////////////////////////
            strCommaItem = ""
            strCommaItem = strCommaItem & Format(gintTenpo, "0") & ","
            strCommaItem = strCommaItem & gstrTenpo & ","
            strCommaItem = strCommaItem & Format(glngKyaku, "0") & ","
            strCommaItem = strCommaItem & gstrKyaku & ","
            strCommaItem = strCommaItem & Format(CLng(drwPrint("JAN")), "0") & ","
            strCommaItem = strCommaItem & CStr(drwPrint("NM")) & ","
            strCommaItem = strCommaItem & CStr(drwPrint("STDATE1")) & ","
            strCommaItem = strCommaItem & CStr(drwPrint("EDDATE1")) & ","
            strCommaItem = strCommaItem & Format(CDec(drwPrint("BTANKA1")), "0") & ","
            strCommaItem = strCommaItem & Format(CDec(drwPrint("CTANKA1")), "0") & ","
            '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

            'CSV出力 
            If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strCommaItem) Then
            Else
                With gobjCommDB
                    If .FncGET_MSG(20, 20) = True Then
                        MsgBox(.mstrMsg_1)
                    End If

                End With
                blnRc = False
                Exit For
            End If
        Next

        fncCSV_Write_Item = blnRc

    End Function

    ''' <summary>
    ''' Reloads gdtbTANKA with the saved prices for the store and customer on screen and shows them
    ''' in the grid. The key fields are locked only when the load succeeds, so a failed query leaves
    ''' the store and customer editable. Exceptions are swallowed, leaving the grid as it was.
    ''' </summary>
    Private Sub subTANKA_MF_GET()

        Dim intTenpo As Integer
        Dim lngKyaku As Long

        intTenpo = CInt(txtTenpo.Text)
        lngKyaku = CLng(txtKYAKU.Text)

        gdtbTANKA.Clear()

        Try
            With gobjTANKA
                .mintKAISYA = gintIni会社
                If .FncTANKA_To_DataTable_Get_H0535MT(gdtbTANKA, intTenpo, lngKyaku) Then

                    subTANKA_To_MRS()

                    txtTenpo.Enabled = False
                    txtTenpo.ReadOnly = True
                    txtKYAKU.Enabled = False
                    txtKYAKU.ReadOnly = True

                End If
            End With

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Fills the grid from gdtbTANKA with one extra blank row for a new item. Loaded JAN cells are
    ''' read-only, not selectable and red, so existing items can be re-dated, re-priced or marked
    ''' deleted, but their codes cannot be changed. Either way F12 is enabled, since the screen now
    ''' has a store and customer.
    ''' </summary>
    Private Sub subTANKA_To_MRS()

        Dim intI As Integer
        Dim drwTANKA As DataRow
        Dim intMaxRow As Integer = 0

        '初期設定
        MrsTANKA.RowCount = 0       '前の顧客の行を残さない
        If gdtbTANKA.Rows.Count = 0 Then
            ' With nothing saved yet, a single blank row is shown so the first item can be typed.
            MrsTANKA.RowCount = 1
            CntFP.mcntFPintF_FUNC(12) = True
            CntFP.cntsubFP_Disp(1)
        Else
            ' gblnDisp makes MrsTANKA_CellValueChanged return early, so loaded values skip the
            ' product lookup and the duplicate and date checks.
            gblnDisp = True         'ディスプレイ
            MrsTANKA.Visible = False    '再描画がちらつく為

            MrsTANKA.RowCount = gdtbTANKA.Rows.Count + 1

            For intI = 0 To gdtbTANKA.Rows.Count - 1

                drwTANKA = gdtbTANKA.Rows(intI)

                intMaxRow = intI

                MrsTANKA.Item(intMaxRow, "JAN").Value = Format(CLng(drwTANKA("JAN")), "0")
                MrsTANKA.Item(intMaxRow, "JAN").ReadOnly = True
                MrsTANKA.Item(intMaxRow, "JAN").Selectable = False
                MrsTANKA.Item(intMaxRow, "JAN").Style.ForeColor = Color.Red

                MrsTANKA.Item(intMaxRow, "NM").Value = CStr(drwTANKA("NM"))
                ' Stored dates are integers; Format with "0000/00/00" turns 0 into "0000/00/00"
                ' and 99999999 into "9999/99/99", the same forms the date cells accept.
                MrsTANKA.Item(intMaxRow, "STDATE1").Value = Format(CInt(drwTANKA("STDATE1")), "0000/00/00")
                MrsTANKA.Item(intMaxRow, "EDDATE1").Value = Format(CInt(drwTANKA("EDDATE1")), "0000/00/00")
                MrsTANKA.Item(intMaxRow, "UKIN").Value = Format(CInt(drwTANKA("UKIN")), "#,##0")
                MrsTANKA.Item(intMaxRow, "UKINS").Value = Format(CInt(drwTANKA("UKINS")), "#,##0")
                MrsTANKA.Item(intMaxRow, "BTANKA1").Value = Format(CInt(drwTANKA("BTANKA1")), "#,##0")
                MrsTANKA.Item(intMaxRow, "CTANKA1").Value = Format(CInt(drwTANKA("CTANKA1")), "#,##0")
                MrsTANKA.Item(intMaxRow, "chkDelete").Value = 0
            Next

            ' intMaxRow is the last loaded row, so the cursor lands on the JAN cell of the blank
            ' row below it.
            MrsTANKA.CurrentCellPosition = New CellPosition(intMaxRow + 1, "JAN")
            CntFP.mcntFPintF_FUNC(12) = True
            CntFP.cntsubFP_Disp(1)
            gblnDisp = False         'ディスプレイ
        End If
        MrsTANKA.Visible = True
        MrsTANKA.Focus()

    End Sub

    ''' <summary>
    ''' Uses the same save-dialog fields in gobjCommDB as the CSV output, with the PDF folder, name
    ''' and filter. Only the file choice is made here and the status is returned unchanged; F7 shows
    ''' the report form only when the result is 0. Status 2 shows message 22, where the CSV path
    ''' shows 23.
    ''' </summary>
    Private Function fncPDFFile_Out() As Integer

        'タイトルセット
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"

        '共通
        gobjCommDB.pfcCSV_Write_Main()

        Dim intStatus As Integer

        intStatus = gobjCommDB.mintCSV_Write_Status

        If intStatus = 0 Then       '=0出力成功
            With gobjCommDB
                If .FncGET_MSG(29, 29) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With

            CntFP.cntsubFP_Disp(5)
        ElseIf intStatus = 1 Then   'キャンセルを押した
            With gobjCommDB
                If .FncGET_MSG(21, 21) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)
            End With
        ElseIf intStatus = 2 Then
            With gobjCommDB
                If .FncGET_MSG(22, 22) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)
            End With
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)
            End With
        End If

        Return intStatus

    End Function

End Class
