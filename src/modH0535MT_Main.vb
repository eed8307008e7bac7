' Holds the process-wide state shared by every form of program H0535MT. This covers the DSN and
' program ID, shared helper objects, F-key numbers and colours, INI settings, report parameters
' and grid constants. Forms read and write these members directly. For example, the settings form
' checks the password against gintIniSuperPassWord, and mFrmRptPrint branches on gintPrintType,
' gstrIniプリンター and gintIniTotalPage. Every object field is created with New when the module
' initialises, so each one exists on first access and every caller sees the same instance.
Option Explicit On
Option Strict On

Module modH0535MT_Main

#Region "変数・定数の定義"

    Public gstrName As String = "NNS_MATE"                                '使用するデータベースのシステムDSN名を定義する
    Public gstrVER As String = "Ver 1.00 "                                        'プログラムＶＥＲ
    Public gstrPGMID As String = "H0535MT"                                      'プログラムＩＤ
    ''' <summary>
    ''' This one shared instance serves mFrmRptPrint for the system date, the print sequence number,
    ''' log output, the XML screen settings and the PDF output path.
    ''' </summary>
    Public gobjCommDB As New clsCommDB.mclsCommDB()                         '

    '文書管理番号用
    Public gobjTENPO As New clsTENPO.mclsTENPO
    Public gobjTanto As New clsTANTO.mclsTANTO
    Public gobjTANKA As New clsTANKA.mclsTANKA
    Public gobjSNAME As New clsSNAME.mclsSNAME
    Public gobjSSNAME As New clsSSNAME.mclsSSNAME

    ''' <summary>
    ''' Both the dialog and the password it returns live on this single shared instance, and sub処理開始
    ''' reads mintPassWord after ShowDialog returns.
    ''' </summary>
    Public gobjPassWord As New cls共通.mFrmPassWord
    Public gFrmMs_Get As New frmMASTER_GET.mfrmMASTER_GET

    'ActiveX v6.0 画面解像度 =====START
    Public gobj画面 As New cls画面.mcls画面
    'ActiveX v6.0 画面解像度 =====END

    Public gobjKMF As New clsKMF.mclsKMF
    Public gobjSyohn As New clsSYOHN.mclsSYOHN

    '処理分け
    Public gstrフリー処理 As String = ""
    Public gstr新規処理 As String = "[ 新規処理 ]"
    Public gstr変更処理 As String = "[ 変更処理 ]"
    Public gstr削除処理 As String = "[ 削除処理 ]"
    Public gstr印字処理 As String = "[ 出力処理 ]"
    Public gdtbTANKA As New DataTable
    Public gdtbPrint As New DataTable

    'Fキー色設定
    Public gcolF表示 As System.Drawing.Color = System.Drawing.Color.FromArgb(40, 255, 40)
    Public gcolF即印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 130, 0)
    Public gcolFＰＤＦ As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 0, 130)
    Public gcolFＣＳＶ As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 130, 255)
    Public gcolB表示 As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 190)
    Public gcolB即印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 190)
    Public gcolBＰＤＦ As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 190, 255)
    Public gcolBＣＳＶ As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 255)

    'Fキー番号
    Public Const F終了 As Integer = 1
    Public Const F中止 As Integer = 3
    Public Const F印字 As Integer = 5
    Public Const F即印字 As Integer = 6
    Public Const FPDF As Integer = 7
    Public Const FCSV As Integer = 8
    Public Const F出力 As Integer = 9
    Public Const F検索 As Integer = 10
    Public Const Fコピー As Integer = 11
    Public Const F実行 As Integer = 12
    Public Const F担当 As Integer = 13
    Public Const F設定 As Integer = 17

    '↓↓↓***  共通変数の定義   ***↓↓↓******************************************
    '             共通変数の書式は以下の通りです。


    '                               ※※※  注  意  ※※※
    '              ヘッダータイトルは必ず宣言後値を設定してください。
    '                Mainは画面間の値渡しが行われない場合が多いため
    '                  Mainでの宣言、値設定を原則禁止とします。


    'ヘッダータイトルの設定
    Public gHeaderTitle As String = "契約単価"

    '-- 共通変数の定義 --
    '帳票出力に使用する変数
    '帳票プレビューか帳票印刷か即印字か
    Public gintPrintType As Integer
    '件数設定処理用
    Public gintRec_Cnt As Integer
    Public gstrSTDate1B As String
    Public gstrEDDate1B As String
    Public gintTenpo As Integer
    Public gstrTenpo As String
    Public glngKyaku As Long
    Public gstrKyaku As String

    '↑↑↑***** 共通変数の定義ここまで *****↑↑↑


    '-- INIファイルの設定 --

    '社員コード設定
    Public gintIni会社 As Integer                         '会社ＣＤ
    Public gintIni店舗 As Integer                         '店舗ＣＤ
    Public gstrIni名称 As String                          '店舗名称
    Public gintIni端末 As Integer                         '端末ＣＤ
    Public gstrIni端末名称 As String                      '端末名称
    Public glngIni担当者 As Long                          '担当者ＣＤ
    Public gintIni複数起動 As Integer                     '複数起動

    Public gstrIniオラクル As String                      'オラクル使用
    ''' <summary>
    ''' The initial empty value, like "NON", makes direct printing use the system default printer.
    ''' </summary>
    Public gstrIniプリンター As String = ""               '出力プリンター
    '----------------------------------
    Public gstrIniCSV_READ_PATH As String                 'CSV出力用PATH
    Public gstrIniCSV_READ_PATHLast As String             'CSV出力用PATH(前回値)
    Public gintIniCSV_READ_Last As Integer                'CSV出力用PATH(前回値)
    '----------------------------------
    Public gstrIniCSV_WRITE_PATH As String                'CSV取込用PATH
    Public gstrIniCSV_WRITE_PATHLast As String            'CSV取込用PATH(前回値)
    Public gintIniCSV_WRITE_Last As Integer               'CSV取込用PATH(前回値)
    '----------------------------------
    Public gstrIniEXCEL_PATH As String                    'EXCEL出力用PATH
    Public gstrIniPDF_PATH As String                      'PDF出力用PATH
    Public gstrIniLOG_PATH As String                      'ログ出力用PATH
    Public gstrIniLOG As String                           'ログ印刷制御
    '=====*****画面制御に使用する変数 *****=========
    Public gintIni端末Level As Integer                    '作成
    Public gintIni担当Level As Integer                    '作成
    Public gintIniメンテMode As Integer                   '初期メンテナンスモード1.登録 2.変更 3.削除
    Public gblnIni実行chk As Boolean
    ''' <summary>
    ''' Compared as an integer with the value entered in the shared password dialog. Any mismatch
    ''' closes the settings form.
    ''' </summary>
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    Public gstrAPL_PATH As String

    ''------ 追加箇所 -----START----------
    Public gintIniTotalPage As Integer
    '------ 追加箇所 -----END------------
    'v1.9 SI対応 ADD 2014/05/16 ---------------------------------------------
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    'v1.9 SI対応 ADD 2014/05/16 ---------------------------------------------

    Public Const C_SIZE_INIT As Integer = 5
    Public Const C_SYRITU_SIFT_NM As Integer = 42
    Public Const C_SYRITU_SFLAG_NM As Integer = 43
    Public Const C_MAX_TIME_CHAR_LENGTH As Integer = 5
    Public Const C_TANTO As Integer = 14
    Public Const C_SNAME As Integer = 13
    Public Const C_TENPO As Integer = 3
    Public Const C_SIFT_NM_MAX_LENGTH As Integer = 80
    Public gblnDisp As Boolean '列のデリーとのエラーの際にスルーするため

    Public gblnCellErr As Boolean
    Public gintNextRow As Integer
    Public gstrNextCell As String

    '-- 項目の定義 --
    Public Structure 項目
        Dim mstrName As String       ' 項目名
        Dim mintLevel As Integer     ' 入力レベル
        Dim mintTag As Integer       ' タグ
        Dim mintLine As Integer      ' 画面行
        Dim mintPos1 As Integer      ' 項目名表示位置(ＸＰＯＳ)
        Dim mintPos2 As Integer      ' 入力域表示位置(ＸＰＯＳ)
        Dim mintPos3 As Integer      ' 名称表示位置(ＸＰＯＳ)
        Dim mintPos4 As Integer      ' 備考表示位置(ＸＰＯＳ)
        Dim mintIndex As Integer     ' ＳＰＲＥＡＤの索引
        Dim mintTabStop As Integer   ' ＴａｂＳｔｏｐ属性
        Dim mintHome As Integer      ' Ｈｏｍｅキー押下時の移動位置
        Dim mstrNewSet As String     ' 新規画面情報
        Dim mstrMemo1 As String
        Dim mstrMemo2 As String
    End Structure

#End Region


    '//////////////////////////////////////////////////////////////////////////////////////////////////
    'XMLのサブ関数群
    '//////////////////////////////////////////////////////////////////////////////////////////////////

#Region "変数・定数の定義"


    ''' <summary>
    ''' The members take the values 0 to 11 in declaration order (SCREEN_TITLE = 0 through
    ''' PRINTER_NM = 11) and are used as indices into mcntHP_NAME. Inserting a member shifts every
    ''' later index.
    ''' </summary>
    Public Enum HpAction

        SCREEN_TITLE                        'SPREAD(0，【】)
        PG_NM
        VERSION
        LBL_TENPO
        TENPO                              'SPREAD(0，1）に表示内容
        LBL_TNMTNO
        TNMTNO
        LBL_TANTO
        TANTO
        TANTO_NM
        SYORI
        PRINTER_NM 'Bモード追加

    End Enum

#End Region


End Module
