' Stand-ins for the company's screen controls: the function-key panel (cntFkeyPanel, cntFkeyPanel86),
' the header panel (cntHaedPanel.cntHeadPanel, cntHeadPanel86) and the input box NnsTextBox.

Namespace cntFkeyPanel
    ''' <summary>
    ''' Twelve keys and a message line. cntsubFP_Disp(1) shows keys 1–12, (2) the shifted keys 13–24,
    ''' (5) the message mcntFPstrMsg. A click on an enabled key, or cntFkey_Down_Chk, raises
    ''' cntFkey_Down with the key's number, the shifted number while the shifted row shows.
    ''' </summary>
    Public Class cntFkeyPanel
        Inherits UserControl
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String
        Public Event cntFkey_Down(ByVal key As Integer)

        Private mintShift As Integer
        Private ReadOnly mlblKey(12) As Label
        Private ReadOnly mlblMsg As New Label With {.Dock = DockStyle.Top, .Height = 28, .ForeColor = Color.Blue,
            .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(Font.FontFamily, 12, FontStyle.Bold)}

        Public Sub mcntFP_Init()
            For Each arr As Array In New Array() {mcntFPintF_FUNC, mcntFPstrL_NAME, mcntFPstrB_NAME, mcntFPcolBColor, mcntFPcolFColor}
                Array.Clear(arr, 0, arr.Length)
            Next
            mcntFPstrMsg = ""
            mintShift = 0
            If mlblKey(1) IsNot Nothing Then Exit Sub
            Controls.Add(mlblMsg)
            Dim intW As Integer = (Width - 30) \ 12
            For i As Integer = 1 To 12
                Dim intKey As Integer = i
                mlblKey(i) = New Label With {.BorderStyle = BorderStyle.Fixed3D, .TextAlign = ContentAlignment.MiddleCenter,
                    .Bounds = New Rectangle((i - 1) * intW + ((i - 1) \ 4) * 10 + 5, 34, intW - 4, Height - 40), .Font = New Font(Font.FontFamily, 11, FontStyle.Bold)}
                AddHandler mlblKey(i).Click, Sub() cntFkey_Down_Chk(intKey)
                Controls.Add(mlblKey(i))
            Next
        End Sub

        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1 : mintShift = 0
                Case 2 : mintShift = 12
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                    Exit Sub
            End Select
            If mlblKey(1) Is Nothing Then Exit Sub
            For i As Integer = 1 To 12
                Dim k As Integer = i + mintShift
                mlblKey(i).Text = mcntFPstrL_NAME(k) & vbLf & mcntFPstrB_NAME(k)
                mlblKey(i).BackColor = If(mcntFPcolBColor(k).IsEmpty, SystemColors.Control, mcntFPcolBColor(k))
                mlblKey(i).ForeColor = If(mcntFPcolFColor(k).IsEmpty, SystemColors.ControlText, mcntFPcolFColor(k))
                mlblKey(i).Enabled = mcntFPintF_FUNC(k)
            Next
        End Sub

        ''' <summary>Raises cntFkey_Down for key 1–24 (1–12 mean the shifted keys while they show) when it is enabled.</summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If intKey <= 12 Then intKey += mintShift
            If intKey >= 1 AndAlso intKey <= 24 AndAlso mcntFPintF_FUNC(intKey) Then RaiseEvent cntFkey_Down(intKey)
        End Sub
    End Class
End Namespace

Namespace cntFkeyPanel86
    Public Class cntFkeyPanel86
        Inherits cntFkeyPanel.cntFkeyPanel
    End Class
End Namespace

Namespace cntHaedPanel
    ''' <summary>Shows mcntHP_NAME(0–11) in the places of modH0535MT_Main.HpAction: title, program, version, store, terminal, staff, mode, printer.</summary>
    Public Class cntHeadPanel
        Inherits UserControl
        Public mcntHP_NAME(11) As String
        Private ReadOnly mlblName(11) As Label
        ' x, y, width of each name on a panel 1000 wide
        Private Shared ReadOnly mintPlace(,) As Integer = {{200, 6, 600}, {820, 6, 170}, {820, 30, 170}, {10, 62, 80}, {90, 62, 60},
            {160, 62, 80}, {240, 62, 50}, {300, 62, 70}, {370, 62, 60}, {430, 62, 220}, {660, 62, 150}, {820, 62, 170}}

        Public Sub mcntHP_Init()
            Array.Clear(mcntHP_NAME, 0, mcntHP_NAME.Length)
            If mlblName(0) IsNot Nothing Then Exit Sub
            For i As Integer = 0 To 11
                mlblName(i) = New Label With {.AutoSize = False, .BackColor = Color.Transparent,
                    .Bounds = New Rectangle(mintPlace(i, 0) * Width \ 1000, mintPlace(i, 1) * Height \ 96, mintPlace(i, 2) * Width \ 1000, If(i = 0, 48, 24)),
                    .Font = New Font(Font.FontFamily, If(i = 0, 20, 11), FontStyle.Bold), .TextAlign = If(i = 0, ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft)}
                Controls.Add(mlblName(i))
            Next
        End Sub

        Public Sub mcntHP_Disp()
            If mlblName(0) Is Nothing Then Exit Sub
            For i As Integer = 0 To 11
                mlblName(i).Text = mcntHP_NAME(i)
            Next
        End Sub
    End Class
End Namespace

Namespace cntHaedPanel86
    Public Class cntHeadPanel86
        Inherits cntHaedPanel.cntHeadPanel
    End Class
End Namespace

Namespace NnsTextBox
    ''' <summary>
    ''' A TextBox that takes half-width digits only in USE_MODE.半角数字, puts NnsDefault into an empty box,
    ''' shows NnsMsg and keeps the focus when the value is outside NnsMinValue–NnsMaxValue, moves on with
    ''' Enter when NnsNextFocus and selects all on entry when NnsSelAll.
    ''' </summary>
    Public Class NnsTextBox
        Inherits TextBox
        Public Enum CHAR_MODE
            何もしない
        End Enum
        Public Enum USE_MODE
            全て
            半角数字
        End Enum
        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String
        Public Property NnsMaxByte As Integer
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE
        Public Property NnsMsg As String
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If NnsMode = USE_MODE.半角数字 AndAlso Not Char.IsControl(e.KeyChar) AndAlso (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso NnsNextFocus Then
                e.Handled = True
                Parent.SelectNextControl(Me, True, True, True, True)
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then SelectAll()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            If Text = "" Then Text = NnsDefault
            MyBase.OnLostFocus(e)
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            If Text = "" Then Text = NnsDefault
            If NnsExitCheck AndAlso NnsMode = USE_MODE.半角数字 AndAlso (Val(Text) < NnsMinValue OrElse Val(Text) > NnsMaxValue) Then
                MessageBox.Show(NnsMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
            End If
            MyBase.OnValidating(e)
        End Sub
    End Class
End Namespace
