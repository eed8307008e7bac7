' Prepares the header and function-key panels of the shift master maintenance settings screen when
' the form is first shown, then gates the screen behind a password check. The two Init calls come
' first, then the title and key settings are assigned, and only then is each panel's display
' routine called, so each panel shows the values already set. Key presses come back through
' CntFP's cntFkey_Down event. In both handlers any exception is caught and discarded, so a failure
' leaves the form open in whatever state it reached.
Option Explicit On
Option Strict On
Public Class FrmH0535MTDK_設定
    ''' <summary>
    ''' フォーム初期処理 
    ''' </summary>
    Private Sub Frm_設定_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try

            '-----------------------------------------------------------------------------
            ' CntHPの初期処理
            '-----------------------------------------------------------------------------
            ' ﾌｧﾝｸｼｮﾝ:mcntHP_Init
            CntHP.mcntHP_Init()

            '-----------------------------------------------------------------------------
            ' CntFPの初期処理
            '-----------------------------------------------------------------------------
            CntFP.mcntFP_Init()

            ' 画面抬頭の設定
            ' ("用途"-------1 ,,,,,,,,,10 "例"...)
            CntHP.mcntHP_NAME(HpAction.SCREEN_TITLE) = "シフトマスターメンテナンス設定"
            CntHP.mcntHP_Disp()

            '表示するボタンを指定
            CntFP.mcntFPintF_FUNC(0) = True
            CntFP.mcntFPintF_FUNC(1) = True '終了

            '色を変更する際は次のように行う
            CntFP.mcntFPstrL_NAME(1) = "F1"
            CntFP.mcntFPstrB_NAME(1) = "終了"
            CntFP.mcntFPcolBColor(1) = Color.LightCoral
            CntFP.mcntFPcolFColor(1) = Color.Black

            CntFP.mcntFPintF_FUNC(3) = True '中止
            CntFP.mcntFPstrL_NAME(3) = "F3"
            CntFP.mcntFPstrB_NAME(3) = "中止"
            CntFP.mcntFPcolBColor(3) = Color.LightPink
            CntFP.mcntFPcolFColor(3) = Color.Red

            CntFP.mcntFPintF_FUNC(12) = True '実行
            CntFP.mcntFPstrL_NAME(12) = "F12"
            CntFP.mcntFPstrB_NAME(12) = "実行"
            CntFP.mcntFPcolBColor(12) = Color.WhiteSmoke
            CntFP.mcntFPcolFColor(12) = Color.DarkGreen


            ' 以下 画面状況を見て 記載を 変更する事
            '-----------------------------------------------------------------------------

            ' ﾌｧﾝｸｼｮﾝ:cntsubFP_Disp
            ' 機能:表示内容の反映

            CntFP.cntsubFP_Disp(1)

            ' The password prompt runs last, after both panels are displayed, so the dialog opens
            ' over a fully prepared screen.
            sub処理開始()

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Fkey Down処理
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        Try

            ' Only F終了 closes the form; F中止 and F実行 do nothing here.
            Select Case e
                Case modH0535MT_Main.F終了 : Call Me.Close()
                Case modH0535MT_Main.F中止
                Case modH0535MT_Main.F実行
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the shared password dialog modally and compares its integer mintPassWord with
    ''' gintIniSuperPassWord from the INI settings. For example, entering 1234 when the super
    ''' password is 9999 shows the warning and closes the form. If the values match, nothing happens
    ''' and the form stays open for F-key input.
    ''' </summary>
    Private Sub sub処理開始()

        Try

            Call gobjPassWord.ShowDialog()
            If gobjPassWord.mintPassWord <> gintIniSuperPassWord Then
                MessageBox.Show("パスワードが違います。処理を終了します。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Call Me.Close()
            End If

        Catch ex As Exception

        End Try


    End Sub

End Class
