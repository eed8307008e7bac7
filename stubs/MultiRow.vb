' Stand-in for the grid component GrapeCity.Win.MultiRow, built on WinForms' DataGridView: each cell
' of the template's row is a column, in Location order, named as the cell, headed by the header cells
' above it; new rows take the template cells' values.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports System.Windows.Forms.VisualStyles

Namespace GrapeCity.Win.MultiRow

    Public Enum LineStyle
        Hair
    End Enum
    Public Enum HoverDirection
        None
    End Enum
    Public Enum MultiRowSelectionMode
        CellState
        CellStateAreaRange
    End Enum
    Public Enum MultiRowContentAlignment
        MiddleLeft
        MiddleCenter
        MiddleRight
    End Enum
    Public Enum TextEffect
        Flat
    End Enum
    Public Enum MultiRowTextImageRelation
        ImageBeforeText
    End Enum
    Public Enum MultiRowTriState
        NotSet
        [True]
        [False]
    End Enum
    Public Enum CellButtonVisibility
        ShowOnFocused
    End Enum
    Public Enum ImeSentenceMode
        NoControl
    End Enum
    Public Enum SplitMode
        Both
    End Enum
    Public Enum SelectionActions
        MoveToNextCell
    End Enum

    Public Class Line
        ''' <summary>
        ''' The style and color are dropped in this stub, unlike GrapeCity's Line, which keeps them
        ''' as its Style and Color.
        ''' </summary>
        Public Sub New(ByVal style As LineStyle, ByVal color As Color)
        End Sub
    End Class

    Public Class Border
        Public Property Outline As Line
        Public Property Left As Line
        Public Property Right As Line
        Public Property Top As Line
        Public Property Bottom As Line
    End Class

    Public Class CellStyle
        Friend Target As DataGridViewCellStyle
        Private mcolFore As Color
        Public Property BackColor As Color
        Public Property Border As Border
        Public Property Font As Font
        Public Property ImageAlign As MultiRowContentAlignment
        Public Property TextAlign As MultiRowContentAlignment
        Public Property TextAngle As Single
        Public Property TextEffect As TextEffect
        Public Property TextImageRelation As MultiRowTextImageRelation
        Public Property TextIndent As Integer
        Public Property WordWrap As MultiRowTriState
        Public Property Multiline As MultiRowTriState
        Public Property Format As String = ""
        Public Property ImeMode As ImeMode
        Public Property ImeSentenceMode As ImeSentenceMode
        Public Property DisabledForeColor As Color

        Public Property ForeColor As Color
            Get
                Return mcolFore
            End Get
            Set(ByVal value As Color)
                mcolFore = value
                ' Of the style's properties, only ForeColor reaches the shown grid cell in this
                ' stub. The others are kept on the object but not applied, unlike MultiRow, which
                ' applies each of them to the cell.
                If Target IsNot Nothing Then Target.ForeColor = value
            End Set
        End Property
    End Class

    ''' <summary>A template cell, or (from GcMultiRow.Item) one row's cell shown in the grid.</summary>
    Public Class Cell
        Private ReadOnly mBound As DataGridViewCell
        Private mobjValue As Object
        Private mblnSelectable As Boolean = True
        Public Property Name As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property TabIndex As Integer
        Public Property TabStop As Boolean = True
        Public Property Style As New CellStyle

        Public Sub New()
        End Sub

        Friend Sub New(ByVal bound As DataGridViewCell)
            mBound = bound
            Style.Target = bound.Style
        End Sub

        Public Property Value As Object
            Get
                Return If(mBound Is Nothing, mobjValue, mBound.Value)
            End Get
            Set(ByVal value As Object)
                If mBound Is Nothing Then
                    mobjValue = value
                ElseIf Not Equals(mBound.Value, value) Then
                    mBound.Value = value
                End If
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                ' A template cell is never read-only in this stub: with no bound grid cell, the
                ' getter gives False and the setter drops the value. In MultiRow a template cell
                ' keeps its ReadOnly setting.
                Return mBound IsNot Nothing AndAlso mBound.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                If mBound IsNot Nothing Then mBound.ReadOnly = value
            End Set
        End Property

        Public Property Selectable As Boolean
            Get
                Return If(mBound Is Nothing, mblnSelectable, mBound.Tag Is Nothing)
            End Get
            Set(ByVal value As Boolean)
                If mBound Is Nothing Then mblnSelectable = value Else mBound.Tag = If(value, Nothing, CObj(False))
            End Set
        End Property
    End Class

    Public Class ColumnHeaderCell
        Inherits Cell
        Public Property FlatStyle As FlatStyle
        Public Property HoverDirection As HoverDirection
        Public Property SelectionMode As MultiRowSelectionMode
    End Class

    Public Class LabelCell
        Inherits Cell
    End Class

    Public Class CheckBoxCell
        Inherits Cell
        Public Property CheckAlign As ContentAlignment
        Public Property FalseValue As Object
        Public Property TrueValue As Object
        Public Property Text As String
    End Class

    Public Class TextBoxCell
        Inherits Cell
        Public Property HighlightText As Boolean
        Public Property MaxLength As Integer = 32767
    End Class

    Public Class NumericUpDownCell
        Inherits Cell
        Public Property HighlightText As Boolean
        Public Property Increment As Decimal
        Public Property InterceptArrowKeys As Boolean
        Public Property Maximum As Decimal = 100
        Public Property Minimum As Decimal
        Public Property ShowSpinButton As CellButtonVisibility
        Public Property ShowSpinButtonInEditState As Boolean
        Public Property ThousandsSeparator As Boolean
    End Class

    Public Class Row
        Public Property Border As Border
        Public Property Height As Integer
        Public Property Width As Integer
        Public ReadOnly Property Cells As New List(Of Cell)
    End Class

    Public Class ColumnHeaderSection
        Public Property Height As Integer
        Public Property Width As Integer
        Public Property Name As String
        Public ReadOnly Property Cells As New List(Of Cell)
    End Class

    Public Class Template
        Inherits Component
        Public Property Height As Integer
        Public Property Width As Integer
        Public Property RowsDefaultCellStyle As CellStyle
        Public Property RowsDefaultHeaderCellStyle As CellStyle
        Public ReadOnly Property Row As New Row
        Public ReadOnly Property ColumnHeaders As New List(Of ColumnHeaderSection)
    End Class

    Public Class CellPosition
        Public ReadOnly RowIndex As Integer
        Public ReadOnly CellName As String

        Public Sub New(ByVal rowIndex As Integer, ByVal cellName As String)
            Me.RowIndex = rowIndex
            Me.CellName = cellName
        End Sub
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
        Public ReadOnly RowIndex As Integer
        Public ReadOnly CellName As String

        Public Sub New(ByVal rowIndex As Integer, ByVal cellName As String)
            Me.RowIndex = rowIndex
            Me.CellName = cellName
        End Sub
    End Class

    Public Class ShortcutKeyManager
        Friend ReadOnly NextCellKeys As New List(Of Keys)

        Public Sub Register(ByVal action As SelectionActions, ByVal key As Keys)
            ' The action is ignored in this stub: every registered key moves to the next cell,
            ' whatever action is passed. MultiRow runs the action registered for the key.
            NextCellKeys.Add(key)
        End Sub
    End Class

    Public Class GcMultiRow
        Inherits DataGridView
        Private mTemplate As Template
        Private mblnFilling As Boolean
        Private mblnInEnter As Boolean

        Public Shadows Event CellEnter As EventHandler(Of CellEventArgs)
        Public Shadows Event CellValueChanged As EventHandler(Of CellEventArgs)
        Public Shadows Event CellContentClick As EventHandler(Of CellEventArgs)

        Public Shadows Property AllowUserToAddRows As Boolean
        Public Property AllowUserToResize As Boolean
        Public Property AlternatingRowsDefaultHeaderCellStyle As CellStyle
        Public Property SplitMode As SplitMode
        Public ReadOnly Property ShortcutKeyManager As New ShortcutKeyManager

        Public Sub New()
            MyBase.AllowUserToAddRows = False
            RowHeadersVisible = False
            EnableHeadersVisualStyles = False
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            SelectionMode = DataGridViewSelectionMode.CellSelect
            ' Mono lays its scroll bar out only on a layout, not when it comes to show it.
            AddHandler VerticalScrollBar.VisibleChanged, Sub() PerformLayout()
        End Sub

        ''' <summary>
        ''' Only Font and ForeColor are taken over in this stub, and the property cannot be read
        ''' back. MultiRow keeps and applies the whole style.
        ''' </summary>
        Public Shadows WriteOnly Property DefaultCellStyle As CellStyle
            Set(ByVal value As CellStyle)
                MyBase.DefaultCellStyle.Font = value.Font
                MyBase.DefaultCellStyle.ForeColor = value.ForeColor
            End Set
        End Property

        ''' <summary>
        ''' Only BackColor is taken over in this stub, and the property cannot be read back.
        ''' MultiRow keeps and applies the whole style to alternating rows.
        ''' </summary>
        Public Shadows WriteOnly Property AlternatingRowsDefaultCellStyle As CellStyle
            Set(ByVal value As CellStyle)
                MyBase.AlternatingRowsDefaultCellStyle.BackColor = value.BackColor
            End Set
        End Property

        ''' <summary>Lays the grid out from the template: a column a row cell, headed by the header cells above it.</summary>
        Public Property Template As Template
            Get
                Return mTemplate
            End Get
            Set(ByVal value As Template)
                mTemplate = value
                Columns.Clear()
                ' Only the first header section is laid out, and the first header cell's colors
                ' and font head every column. MultiRow shows each section, and each header cell
                ' with its own style.
                Dim section As ColumnHeaderSection = value.ColumnHeaders(0)
                ColumnHeadersHeight = section.Height
                RowTemplate.Height = value.Row.Height
                With section.Cells(0).Style
                    ColumnHeadersDefaultCellStyle.BackColor = .BackColor
                    ColumnHeadersDefaultCellStyle.ForeColor = .ForeColor
                    ColumnHeadersDefaultCellStyle.Font = .Font
                End With
                For Each c As Cell In value.Row.Cells.OrderBy(Function(x) x.Location.X)
                    Dim col As DataGridViewColumn = If(TypeOf c Is CheckBoxCell, New DataGridViewCheckBoxColumn, CType(New DataGridViewTextBoxColumn, DataGridViewColumn))
                    Dim intMid As Integer = c.Location.X + c.Size.Width \ 2
                    col.Name = c.Name
                    col.Tag = c
                    col.Width = c.Size.Width
                    col.ReadOnly = TypeOf c Is LabelCell OrElse TypeOf c Is CheckBoxCell
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    col.HeaderText = String.Join(vbLf, section.Cells.Where(Function(h) h.Location.X <= intMid AndAlso intMid < h.Location.X + h.Size.Width).
                        OrderBy(Function(h) h.Location.Y).Select(Function(h) CStr(h.Value)))
                    col.DefaultCellStyle.Format = c.Style.Format
                    If TypeOf c Is NumericUpDownCell AndAlso CType(c, NumericUpDownCell).ThousandsSeparator AndAlso c.Style.Format = "" Then col.DefaultCellStyle.Format = "#,##0"
                    If TypeOf c Is TextBoxCell Then CType(col, DataGridViewTextBoxColumn).MaxInputLength = CType(c, TextBoxCell).MaxLength
                    col.DefaultCellStyle.Alignment = If(c.Style.TextAlign = MultiRowContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleRight,
                        If(c.Style.TextAlign = MultiRowContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleLeft))
                    Columns.Add(col)
                Next
            End Set
        End Property

        Public Shadows ReadOnly Property Item(ByVal rowIndex As Integer, ByVal cellName As String) As Cell
            Get
                Return New Cell(Rows(rowIndex).Cells(cellName))
            End Get
        End Property

        Public Property CurrentCellPosition As CellPosition
            Get
                Return New CellPosition(CurrentCell.RowIndex, Columns(CurrentCell.ColumnIndex).Name)
            End Get
            Set(ByVal value As CellPosition)
                If mblnInEnter AndAlso IsHandleCreated Then
                    BeginInvoke(New Action(Sub() CurrentCellPosition = value))
                Else
                    CurrentCell = Rows(value.RowIndex).Cells(value.CellName)
                End If
            End Set
        End Property

        ''' <summary>Scales the template's column widths and heights with the form.</summary>
        Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            For Each col As DataGridViewColumn In Columns
                col.Width = CInt(col.Width * factor.Width)
            Next
            ColumnHeadersHeight = CInt(ColumnHeadersHeight * factor.Height)
            RowTemplate.Height = CInt(RowTemplate.Height * factor.Height)
        End Sub

        ''' <summary>New rows take the template cells' values.</summary>
        Protected Overrides Sub OnRowsAdded(ByVal e As DataGridViewRowsAddedEventArgs)
            MyBase.OnRowsAdded(e)
            mblnFilling = True
            For r As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
                For Each col As DataGridViewColumn In Columns
                    Rows(r).Cells(col.Index).Value = CType(col.Tag, Cell).Value
                Next
            Next
            mblnFilling = False
        End Sub

        ''' <summary>Editing the last row adds a blank one below it when AllowUserToAddRows.</summary>
        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            MyBase.OnCellBeginEdit(e)
            If AllowUserToAddRows AndAlso e.RowIndex = RowCount - 1 Then Rows.Add()
        End Sub

        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If Not mblnFilling AndAlso e.RowIndex >= 0 Then RaiseEvent CellValueChanged(Me, New CellEventArgs(e.RowIndex, Columns(e.ColumnIndex).Name))
        End Sub

        Protected Overrides Sub OnCellEnter(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellEnter(e)
            mblnInEnter = True
            Try
                RaiseEvent CellEnter(Me, New CellEventArgs(e.RowIndex, Columns(e.ColumnIndex).Name))
            Finally
                mblnInEnter = False
            End Try
        End Sub

        ''' <summary>A click on a check box cell reports CellContentClick; the handler sets the value.</summary>
        Protected Overrides Sub OnCellClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso TypeOf Columns(e.ColumnIndex).Tag Is CheckBoxCell Then
                RaiseEvent CellContentClick(Me, New CellEventArgs(e.RowIndex, Columns(e.ColumnIndex).Name))
            End If
        End Sub

        ''' <summary>A check box cell shows checked while its value is not 0 (Mono's own shows only Boolean values).</summary>
        Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse TypeOf Columns(e.ColumnIndex).Tag IsNot CheckBoxCell Then Exit Sub
            e.Paint(e.ClipBounds, e.PaintParts And Not DataGridViewPaintParts.ContentForeground)
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.CellBounds.X + (e.CellBounds.Width - 13) \ 2, e.CellBounds.Y + (e.CellBounds.Height - 13) \ 2),
                If(Val(CStr(e.Value)) <> 0, CheckBoxState.CheckedNormal, CheckBoxState.UncheckedNormal))
            e.Handled = True
        End Sub

        ''' <summary>A numeric cell takes a number within its Minimum and Maximum, else keeps its value.</summary>
        Protected Overrides Sub OnCellParsing(ByVal e As DataGridViewCellParsingEventArgs)
            Dim num As NumericUpDownCell = TryCast(Columns(e.ColumnIndex).Tag, NumericUpDownCell)
            Dim decValue As Decimal
            If num IsNot Nothing Then
                If Decimal.TryParse(CStr(e.Value), NumberStyles.Number, CultureInfo.CurrentCulture, decValue) AndAlso decValue >= num.Minimum AndAlso decValue <= num.Maximum Then
                    e.Value = decValue
                Else
                    e.Value = Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If
                e.ParsingApplied = True
            End If
            MyBase.OnCellParsing(e)
        End Sub

        Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
            ' Data errors are swallowed here without calling the base, so no DataError event
            ' reaches handlers. MultiRow raises DataError.
            e.ThrowException = False
        End Sub

        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If ShortcutKeyManager.NextCellKeys.Contains(keyData) AndAlso MoveToNextCell() Then Return True
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
            If ShortcutKeyManager.NextCellKeys.Contains(e.KeyData) AndAlso MoveToNextCell() Then Return True
            Dim blnDone As Boolean = MyBase.ProcessDataGridViewKey(e)
            If e.KeyData = Keys.Escape Then Focus()     ' Mono's CancelEdit leaves the focus on the hidden edit box
            Return blnDone
        End Function

        ''' <summary>A key pressed while a cell is being edited reaches the form's KeyPreview first and once, as outside the edit (Mono's grid keeps it).</summary>
        Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
            If m.Msg = &H100 AndAlso IsCurrentCellInEditMode AndAlso Parent IsNot Nothing Then
                Dim args() As Object = {m}
                If CBool(GetType(Control).GetMethod("ProcessKeyPreview", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Parent, args)) OrElse Not IsCurrentCellInEditMode Then Return True
            End If
            Return MyBase.ProcessKeyPreview(m)
        End Function

        ''' <summary>Ends the edit and moves to the next cell that is a tab stop and selectable, on to the next row.</summary>
        Private Function MoveToNextCell() As Boolean
            If CurrentCell Is Nothing Then Return False
            EndEdit()
            If CurrentCell Is Nothing Then Return True
            Dim r As Integer = CurrentCell.RowIndex
            Dim c As Integer = CurrentCell.ColumnIndex
            Do
                c += 1
                If c >= ColumnCount Then
                    c = 0
                    r += 1
                    If r >= RowCount Then Return True
                End If
                Dim tpl As Cell = CType(Columns(c).Tag, Cell)
                If tpl.TabStop AndAlso tpl.Selectable AndAlso Rows(r).Cells(c).Tag Is Nothing Then
                    CurrentCell = Rows(r).Cells(c)
                    Return True
                End If
            Loop
        End Function
    End Class

End Namespace
