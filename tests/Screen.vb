Imports System.Reflection
Imports System.Threading
Imports System.Xml.Linq
Imports GrapeCity.Win.MultiRow
Imports Npgsql

' The tests share the settings file and the database: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the main window as the program does, on a UI thread of its own, with the tests' settings and
''' data; answers the dialogs it opens as a person would and records the messages it shows.
''' </summary>
Friend Class Screen
    Public Shared ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory
    Public Shared ReadOnly Connection As String = CStr(XDocument.Load(Path.Combine(Dir, "data", "settings.xml")).Root.Element("接続"))
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Handlers for the dialogs to come, in order; each returns True when it took the dialog.</summary>
    Public ReadOnly Dialogs As New List(Of Func(Of Form, Boolean))
    ''' <summary>How message boxes are answered when no handler takes them.</summary>
    Public Answer As DialogResult = DialogResult.Yes
    Public Form As mFrmH0535MT
    Private ReadOnly mSeen As New HashSet(Of Form)

    ''' <summary>Runs body with the main window open; settings edits the settings file first.</summary>
    ''' <summary>The settings file the program reads beside the running exe: here the test host.</summary>
    Public Shared ReadOnly SettingsFile As String = Path.Combine(Application.StartupPath, "INI", "初期設定.xml")

    ''' <summary>
    ''' Runs body with the main window open; settings edits the settings file first, or rawSettings
    ''' replaces it; dialogs take the dialogs of the start.
    ''' </summary>
    Public Shared Sub Run(ByVal body As Action(Of Screen), Optional ByVal settings As Action(Of XElement) = Nothing, Optional ByVal rawSettings As String = Nothing,
                          Optional ByVal dialogs() As Func(Of Form, Boolean) = Nothing)
        Dim scr As New Screen
        If dialogs IsNot Nothing Then scr.Dialogs.AddRange(dialogs)
        Dim xml As XDocument = XDocument.Load(Path.Combine(Dir, "data", "settings.xml"))
        If settings IsNot Nothing Then settings(xml.Root)
        Directory.CreateDirectory(Path.GetDirectoryName(SettingsFile))
        xml.Save(SettingsFile)
        If rawSettings IsNot Nothing Then File.WriteAllText(SettingsFile, rawSettings)
        Sql(File.ReadAllText(Path.Combine(Dir, "data", "data.sql")))
        gobjCommDB = New clsCommDB.mclsCommDB : gobjTENPO = New clsTENPO.mclsTENPO : gobjTanto = New clsTANTO.mclsTANTO
        gobjTANKA = New clsTANKA.mclsTANKA : gobjSNAME = New clsSNAME.mclsSNAME : gobjSSNAME = New clsSSNAME.mclsSSNAME
        gFrmMs_Get = New frmMASTER_GET.mfrmMASTER_GET : gobjKMF = New clsKMF.mclsKMF
        gdtbTANKA = New DataTable : gdtbPrint = New DataTable : gobjPassWord = New cls共通.mFrmPassWord

        Dim failure As Exception = Nothing
        Dim ui As New Thread(
            Sub()
                Dim watch As New System.Windows.Forms.Timer With {.Interval = 40}
                AddHandler watch.Tick, AddressOf scr.Watch
                watch.Start()
                Try
                    scr.Form = New mFrmH0535MT
                    scr.Form.Show()
                    Pump()
                    body(scr)
                Catch ex As Exception
                    failure = ex
                Finally
                    If Not scr.Form.IsDisposed Then scr.Form.Close()
                    watch.Stop()
                    Pump()
                End Try
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Shared Sub Pump(Optional ByVal times As Integer = 10)
        For i As Integer = 1 To times
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    Public Shared Function Sql(ByVal text As String) As Object
        Using cnn As New NpgsqlConnection(Connection)
            cnn.Open()
            Return New NpgsqlCommand(text, cnn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>Takes each newly opened dialog: the first handler that wants it, else a message box is answered with Answer.</summary>
    Private Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frm Is Form OrElse Not frm.Visible OrElse mSeen.Contains(frm) Then Continue For
            Dim handler As Func(Of Form, Boolean) = Dialogs.FirstOrDefault(Function(h) h(frm))
            If handler IsNot Nothing Then
                Dialogs.Remove(handler)
                mSeen.Add(frm)
            ElseIf frm.GetType().Name = "MessageBoxForm" Then
                mSeen.Add(frm)
                Messages.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                Dim btn As Button = All(Of Button)(frm).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer.ToString())
                If btn Is Nothing Then btn = All(Of Button)(frm).First()
                btn.PerformClick()
            End If
        Next
        mSeen.RemoveWhere(Function(f) Not f.Visible)
    End Sub

    ''' <summary>Every control of type T inside ctl.</summary>
    Public Shared Function All(Of T As Control)(ByVal ctl As Control) As IEnumerable(Of T)
        Return ctl.Controls.Cast(Of Control).SelectMany(Function(c) If(TypeOf c Is T, {c}, {}).Concat(All(Of T)(c))).Cast(Of T)
    End Function

    ''' <summary>A key pressed on the main window.</summary>
    Public Sub Key(ByVal keyData As Keys)
        Raise(Form, "OnKeyDown", New KeyEventArgs(keyData))
        Pump()
    End Sub

    ''' <summary>A key typed on the keyboard: the message loop's path to the focused control.</summary>
    Public Sub Press(ByVal key As Keys)
        Dim ctl As Control = All(Of Control)(Form).First(Function(c) c.Focused)
        Dim m As Message = Message.Create(ctl.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        If Not ctl.PreProcessMessage(m) Then ctl.GetType().GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {m})
        Pump()
    End Sub

    ''' <summary>Types text into a box and leaves it, as the Tab key would.</summary>
    Public Sub Type(ByVal box As TextBox, ByVal text As String)
        box.Focus()
        box.Text = text
        Form.SelectNextControl(box, True, True, True, True)
        Pump()
    End Sub

    ''' <summary>Goes to a grid cell, types text into it and presses Enter.</summary>
    Public Sub Edit(ByVal row As Integer, ByVal cellName As String, ByVal text As String)
        Grid.Focus()
        Grid.CurrentCell = Grid.Rows(row).Cells(cellName)
        Pump()
        Grid.BeginEdit(True)
        Grid.EditingControl.Text = text
        GetType(GcMultiRow).GetMethod("ProcessDialogKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, {Keys.Enter})
        Pump()
    End Sub

    ''' <summary>Clicks a grid cell.</summary>
    Public Sub Click(ByVal row As Integer, ByVal cellName As String)
        Raise(Grid, "OnCellClick", New DataGridViewCellEventArgs(Grid.Columns(cellName).Index, row))
        Pump()
    End Sub

    Public Function Cell(ByVal row As Integer, ByVal cellName As String) As String
        Return CStr(Grid.Item(row, cellName).Value)
    End Function

    Public ReadOnly Property Grid As GcMultiRow
        Get
            Return CType(Form.Controls.Find("MrsTANKA", True)(0), GcMultiRow)
        End Get
    End Property

    ''' <summary>The header panel's shown texts.</summary>
    Public ReadOnly Property Header As String
        Get
            Return String.Join("|", All(Of Label)(Form.CntHP).Select(Function(l) l.Text))
        End Get
    End Property
End Class

''' <summary>What a person does in the program's dialogs.</summary>
Friend Module Person
    ''' <summary>Types a password and presses OK, in the password dialog.</summary>
    Public Function Password(ByVal text As String) As Func(Of Form, Boolean)
        Return Function(f)
                   If TypeOf f IsNot cls共通.mFrmPassWord Then Return False
                   Screen.All(Of TextBox)(f).First().Text = text
                   Screen.All(Of Button)(f).First().PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Double-clicks the code in the master lookup, or closes it without a pick when code is 0.</summary>
    Public Function Pick(ByVal code As Long) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim lst As ListView = Screen.All(Of ListView)(f).FirstOrDefault()
                   If TypeOf f IsNot frmMASTER_GET.mfrmMASTER_GET OrElse lst.Items.Count = 0 Then Return False
                   If code = 0 Then f.Close() : Return True
                   lst.Items.Cast(Of ListViewItem).First(Function(i) i.Text = CStr(code)).Selected = True
                   Raise(lst, "OnDoubleClick", EventArgs.Empty)
                   Return True
               End Function
    End Function

    ''' <summary>Types a file name into the save dialog and presses Save.</summary>
    Public Function SaveAs(ByVal fileName As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim btn As Button = Screen.All(Of Button)(f).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save")
                   If btn Is Nothing Then Return False
                   Screen.All(Of ComboBox)(f).First(Function(c) c.Text.Contains("_H0535MT.")).Text = fileName
                   btn.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Raises a control's event through its protected On... method.</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal method As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
    End Sub
End Module
