''' <summary>Jobs 11 and 12: function keys, the shifted keys, the staff change, the settings screen and the lookup.</summary>
Public Class KeyTests
    ''' <summary>
    ''' Confirmation is switched on in the settings and message boxes are answered No. F12 with no
    ''' customer loaded shows nothing; with a customer loaded, it asks before saving. ShiftKey
    ''' followed by F1 opens the staff lookup, which Pick(0) closes without a choice, and the window
    ''' stays open, unlike after plain F1 in OutputTests.
    ''' </summary>
    <Fact>
    Public Sub FunctionKeys_ReachTheirHandlers_DisabledKeysDoNothing_ShiftF1IsKey13()
        Screen.Run(Sub(s)
                       s.Answer = DialogResult.No
                       s.Key(Keys.F12)
                       Assert.Empty(s.Messages)
                       s.Type(s.Form.txtKYAKU, "1001")
                       s.Key(Keys.F12)
                       Assert.StartsWith("登録します。", s.Messages.Single())
                       s.Dialogs.Add(Pick(0))
                       s.Key(Keys.ShiftKey)
                       s.Key(Keys.F1)
                       Assert.Empty(s.Dialogs)
                       Assert.True(s.Form.Visible)
                   End Sub, settings:=Sub(x) x.SetElementValue("実行チェック", "1"))
    End Sub

    <Fact>
    Public Sub FunctionKey_ReachesTheForm_WhileACellIsEditedAndAfterEscape()
        Screen.Run(Sub(s)
                       ' Each pass loads the customer so its box is locked again. Press sends the
                       ' keys through the focused cell editor, so the box becoming enabled shows
                       ' that F3 reached the form. The key name labels a failure.
                       For Each typed As Keys() In {({Keys.F3}), ({Keys.Escape, Keys.F3})}
                           s.Type(s.Form.txtKYAKU, "1001")
                           s.Grid.BeginEdit(True)
                           Array.ForEach(typed, AddressOf s.Press)
                           Assert.True(s.Form.txtKYAKU.Enabled, typed.Last().ToString())
                       Next
                   End Sub)
    End Sub

    <Fact>
    Public Sub StaffChange_TakesTheRightPasswordAndRefusesAWrongOne()
        Screen.Run(Sub(s)
                       ' A form goes to the first handler that accepts it, so Pick(2) answers the
                       ' first lookup. The wrong password "1" is then refused and the starting
                       ' staff stays, and Pick(0) is there for any further lookup.
                       s.Dialogs.AddRange({Pick(2), Password("1"), Pick(0)})
                       s.Key(Keys.ShiftKey)
                       s.Key(Keys.F1)
                       Assert.Equal({"パスワードが違います。担当者入力できません"}, s.Messages)
                       Assert.Contains("試験 一郎", s.Header)
                       ' With the right password, both the header and glngIni担当者 change to staff
                       ' 2.
                       s.Dialogs.AddRange({Pick(2), Password("1234")})
                       s.Key(Keys.ShiftKey)
                       s.Key(Keys.F1)
                       Assert.Contains("試験 二郎", s.Header)
                       Assert.Equal(2, glngIni担当者)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SettingsScreen_StaysOpenOnlyWithTheSupervisorPassword()
        Screen.Run(Sub(s)
                       Dim stayed As Boolean = False
                       s.Dialogs.AddRange({Password("9999"),
                                           Function(f)
                                               ' This handler ignores the settings screen until the
                                               ' password dialog is hidden and holds 9999. It then
                                               ' records whether the screen is shown and calls
                                               ' cntFkey_Down_Chk(1) on it.
                                               Dim setting As FrmH0535MTDK_設定 = TryCast(f, FrmH0535MTDK_設定)
                                               If setting Is Nothing OrElse gobjPassWord.Visible OrElse gobjPassWord.mintPassWord <> 9999 Then Return False
                                               stayed = setting.Visible
                                               setting.CntFP.cntFkey_Down_Chk(1)
                                               Return True
                                           End Function})
                       s.Key(Keys.ShiftKey)
                       s.Key(Keys.F5)
                       Assert.True(stayed)
                       Assert.Empty(s.Messages)
                       ' A wrong password shows the message and leaves no settings screen visible.
                       s.Dialogs.Add(Password("1"))
                       s.Key(Keys.ShiftKey)
                       s.Key(Keys.F5)
                       Assert.Equal({"パスワードが違います。処理を終了します。"}, s.Messages)
                       Assert.False(Application.OpenForms.OfType(Of FrmH0535MTDK_設定).Any(Function(f) f.Visible))
                   End Sub)
    End Sub

    <Fact>
    Public Sub Lookup_PickFillsStoreOrCustomer_ByDoubleClickOrHomeKey()
        Screen.Run(Sub(s)
                       ' A double click on the store box opens the lookup, and picking 2 fills
                       ' both code and name. Home in the customer box does the same for customers
                       ' and, like typing 1001, loads its saved rows.
                       s.Dialogs.Add(Pick(2))
                       Raise(s.Form.txtTenpo, "OnDoubleClick", EventArgs.Empty)
                       Assert.Equal({"2", "テスト支店"}, {s.Form.txtTenpo.Text, s.Form.lblTenpoNM.Text})
                       s.Type(s.Form.txtTenpo, "1")
                       s.Form.txtKYAKU.Focus()
                       s.Dialogs.Add(Pick(1001))
                       s.Key(Keys.Home)
                       Assert.Equal({"1001", "得意先Ａ"}, {s.Form.txtKYAKU.Text, s.Form.lblKyakuNM.Text})
                       Assert.Equal("4900000000001", s.Cell(0, "JAN"))
                   End Sub)
    End Sub
End Class
