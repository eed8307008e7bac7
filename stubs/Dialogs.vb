' Stand-ins for the company's dialogs and screen helper: the password dialog (cls共通.mFrmPassWord),
' the master lookup (frmMASTER_GET.mfrmMASTER_GET) and the screen sizes (cls画面.mcls画面).
Imports Oracle.DataAccess.Client

Namespace cls共通
    ''' <summary>A password box and OK; mintPassWord holds the number typed (0 when none).</summary>
    Public Class mFrmPassWord
        Inherits Form
        Public mintPassWord As Integer
        Private ReadOnly txtPassWord As New TextBox With {.PasswordChar = "*"c, .Bounds = New Rectangle(20, 20, 160, 24)}
        Private ReadOnly btnOK As New Button With {.Text = "OK", .Bounds = New Rectangle(190, 19, 60, 26)}

        Public Sub New()
            Text = "パスワード"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(270, 64)
            Controls.AddRange(New Control() {txtPassWord, btnOK})
            AcceptButton = btnOK
            AddHandler btnOK.Click, Sub() Close()
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            txtPassWord.Text = ""
            txtPassWord.Focus()
            MyBase.OnShown(e)
        End Sub

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            mintPassWord = CInt(Val(txtPassWord.Text))
            MyBase.OnFormClosing(e)
        End Sub
    End Class
End Namespace

Namespace frmMASTER_GET
    ''' <summary>
    ''' Lists the stores (3), staff (14) or customers (22) of mintInKaisya; a pick (double-click or Enter)
    ''' sets mblnOutFlag, mlngOutCD and mstrOutNM; closing without one clears mblnOutFlag.
    ''' </summary>
    Public Class mfrmMASTER_GET
        Inherits Form
        Public mcnnMate As OracleConnection
        Public mblnInCond1_Flag, mblnInCond2_Flag As Boolean
        Public mstrInCond1_Name, mstrInCond2_Name As String
        Public mlngInCond1_From, mlngInCond1_To, mlngInCond2_From, mlngInCond2_To As Long
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
        Public mstrOutNM As String

        Private Shared ReadOnly mstrTable As New Dictionary(Of Integer, String) From {{3, "tenpo"}, {14, "tanto"}, {22, "kmf"}}
        Private ReadOnly lstMaster As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False}

        Public Sub New()
            Text = "検索"
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(400, 450)
            lstMaster.Columns.Add("コード", 100)
            lstMaster.Columns.Add("名称", 270)
            Controls.Add(lstMaster)
            AddHandler lstMaster.DoubleClick, Sub() Pick()
            AddHandler lstMaster.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then Pick()
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            mblnOutFlag = False
            lstMaster.Items.Clear()
            For Each drw As DataRow In mcnnMate.Table("SELECT cd, name FROM " & mstrTable(mintInMaster) & " WHERE kaisya = @p0 ORDER BY cd", mintInKaisya).Rows
                lstMaster.Items.Add(New ListViewItem(New String() {CStr(drw("cd")), CStr(drw("name"))}))
            Next
            If lstMaster.Items.Count > 0 Then lstMaster.Items(0).Selected = True
            lstMaster.Focus()
            MyBase.OnShown(e)
        End Sub

        ''' <summary>Hands the focus back to the caller's field before ShowDialog returns (Mono does it only later).</summary>
        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            MyBase.OnFormClosed(e)
            Dim frmCaller As Form = If(Owner, Application.OpenForms.Cast(Of Form).LastOrDefault())
            If frmCaller IsNot Nothing AndAlso frmCaller.ActiveControl IsNot Nothing Then frmCaller.ActiveControl.Focus()
        End Sub

        Private Sub Pick()
            If lstMaster.SelectedItems.Count = 0 Then Exit Sub
            mlngOutCD = CLng(lstMaster.SelectedItems(0).Text)
            mstrOutNM = lstMaster.SelectedItems(0).SubItems(1).Text
            mblnOutFlag = True
            Close()
        End Sub
    End Class
End Namespace

Namespace cls画面
    ''' <summary>The preview window's position, sizes and zoom for the screen resolution Pint画面解像度 (0: 1024x768, 1: 1280x1024, 2: 1920x1080).</summary>
    Public Class mcls画面
        Public Pint画面解像度 As Integer
        Public PintStartPosition As Integer
        Public PintFrmWidth, PintFrmHeight, PintVewWidth, PintVewHeight As Integer
        Public PdecZoom As Decimal

        Public Sub sub画面Check()
            Dim sizScreen As Size = If(Pint画面解像度 = 1, New Size(1280, 1024), If(Pint画面解像度 = 2, New Size(1920, 1080), New Size(1024, 768)))
            PintStartPosition = If(Pint画面解像度 = 0, 1, 0)
            PintFrmWidth = sizScreen.Width - 24
            PintFrmHeight = sizScreen.Height - 40
            PintVewWidth = PintFrmWidth - 16
            PintVewHeight = PintFrmHeight - 40
            PdecZoom = CDec(sizScreen.Height / 1024)
        End Sub
    End Class
End Namespace
