<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class Template1
    Inherits GrapeCity.Win.MultiRow.Template

    'Template overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents chkDelete As GrapeCity.Win.MultiRow.CheckBoxCell
    Friend WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents ColumnHeaderCell1 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell3 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell4 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell7 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Private WithEvents STDATE1 As GrapeCity.Win.MultiRow.TextBoxCell
    Private WithEvents EDDATE1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents ColumnHeaderCell5 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents CTANKA1 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents BTANKA1 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ColumnHeaderCell2 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell6 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell8 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell9 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell10 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell11 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents NM As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents UKINS As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents UKIN As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents JAN As GrapeCity.Win.MultiRow.NumericUpDownCell

    'Required by the Template Designer
    'It can be modified using the Template Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim border1 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim border2 As GrapeCity.Win.MultiRow.Border
        Dim border3 As GrapeCity.Win.MultiRow.Border
        Dim border4 As GrapeCity.Win.MultiRow.Border
        Dim border5 As GrapeCity.Win.MultiRow.Border
        Dim border6 As GrapeCity.Win.MultiRow.Border
        Dim border7 As GrapeCity.Win.MultiRow.Border
        Dim border8 As GrapeCity.Win.MultiRow.Border
        Dim border9 As GrapeCity.Win.MultiRow.Border
        Dim border10 As GrapeCity.Win.MultiRow.Border
        Dim border11 As GrapeCity.Win.MultiRow.Border
        Dim border12 As GrapeCity.Win.MultiRow.Border
        Dim border13 As GrapeCity.Win.MultiRow.Border
        Dim border14 As GrapeCity.Win.MultiRow.Border
        Dim cellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle2 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle3 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle4 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle5 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle6 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle7 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle8 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle9 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle10 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle11 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle12 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle13 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle14 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle15 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle16 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle17 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle18 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle19 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle20 As GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle21 As GrapeCity.Win.MultiRow.CellStyle
        border2 = New GrapeCity.Win.MultiRow.Border()
        cellStyle2 = New GrapeCity.Win.MultiRow.CellStyle()
        border3 = New GrapeCity.Win.MultiRow.Border()
        cellStyle3 = New GrapeCity.Win.MultiRow.CellStyle()
        cellStyle4 = New GrapeCity.Win.MultiRow.CellStyle()
        border4 = New GrapeCity.Win.MultiRow.Border()
        cellStyle5 = New GrapeCity.Win.MultiRow.CellStyle()
        border5 = New GrapeCity.Win.MultiRow.Border()
        cellStyle6 = New GrapeCity.Win.MultiRow.CellStyle()
        border6 = New GrapeCity.Win.MultiRow.Border()
        cellStyle7 = New GrapeCity.Win.MultiRow.CellStyle()
        border7 = New GrapeCity.Win.MultiRow.Border()
        cellStyle8 = New GrapeCity.Win.MultiRow.CellStyle()
        cellStyle9 = New GrapeCity.Win.MultiRow.CellStyle()
        cellStyle10 = New GrapeCity.Win.MultiRow.CellStyle()
        border8 = New GrapeCity.Win.MultiRow.Border()
        cellStyle11 = New GrapeCity.Win.MultiRow.CellStyle()
        border9 = New GrapeCity.Win.MultiRow.Border()
        cellStyle12 = New GrapeCity.Win.MultiRow.CellStyle()
        border10 = New GrapeCity.Win.MultiRow.Border()
        cellStyle13 = New GrapeCity.Win.MultiRow.CellStyle()
        border11 = New GrapeCity.Win.MultiRow.Border()
        cellStyle14 = New GrapeCity.Win.MultiRow.CellStyle()
        border12 = New GrapeCity.Win.MultiRow.Border()
        cellStyle15 = New GrapeCity.Win.MultiRow.CellStyle()
        border13 = New GrapeCity.Win.MultiRow.Border()
        cellStyle16 = New GrapeCity.Win.MultiRow.CellStyle()
        border14 = New GrapeCity.Win.MultiRow.Border()
        cellStyle17 = New GrapeCity.Win.MultiRow.CellStyle()
        cellStyle18 = New GrapeCity.Win.MultiRow.CellStyle()
        cellStyle19 = New GrapeCity.Win.MultiRow.CellStyle()
        cellStyle20 = New GrapeCity.Win.MultiRow.CellStyle()
        cellStyle21 = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection()
        Me.ColumnHeaderCell1 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell3 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell4 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell7 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell5 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.chkDelete = New GrapeCity.Win.MultiRow.CheckBoxCell()
        Me.STDATE1 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.EDDATE1 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.CTANKA1 = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.BTANKA1 = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.ColumnHeaderCell2 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell6 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell8 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell9 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell10 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell11 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.NM = New GrapeCity.Win.MultiRow.LabelCell()
        Me.UKINS = New GrapeCity.Win.MultiRow.LabelCell()
        Me.UKIN = New GrapeCity.Win.MultiRow.LabelCell()
        Me.JAN = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        '
        'border1
        '
        border1.Outline = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.Black)
        '
        'Row
        '
        Me.Row.Border = border1
        Me.Row.Cells.Add(Me.JAN)
        Me.Row.Cells.Add(Me.STDATE1)
        Me.Row.Cells.Add(Me.chkDelete)
        Me.Row.Cells.Add(Me.EDDATE1)
        Me.Row.Cells.Add(Me.CTANKA1)
        Me.Row.Cells.Add(Me.BTANKA1)
        Me.Row.Cells.Add(Me.NM)
        Me.Row.Cells.Add(Me.UKINS)
        Me.Row.Cells.Add(Me.UKIN)
        Me.Row.Height = 27
        Me.Row.Width = 994
        '
        'ColumnHeaderSection1
        '
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell1)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell3)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell4)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell7)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell5)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell2)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell6)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell8)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell9)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell10)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell11)
        Me.ColumnHeaderSection1.Height = 54
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.ColumnHeaderSection1.Width = 994
        '
        'ColumnHeaderCell1
        '
        Me.ColumnHeaderCell1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell1.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell1.Location = New System.Drawing.Point(-1, 0)
        Me.ColumnHeaderCell1.Name = "ColumnHeaderCell1"
        Me.ColumnHeaderCell1.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell1.Size = New System.Drawing.Size(112, 54)
        cellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle1.Border = border2
        cellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle1.ForeColor = System.Drawing.SystemColors.Info
        cellStyle1.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle1.TextAngle = 0.0!
        cellStyle1.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle1.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle1.TextIndent = 0
        cellStyle1.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell1.Style = cellStyle1
        Me.ColumnHeaderCell1.TabIndex = 0
        Me.ColumnHeaderCell1.Value = "商品コード"
        '
        'ColumnHeaderCell3
        '
        Me.ColumnHeaderCell3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell3.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell3.Location = New System.Drawing.Point(435, 0)
        Me.ColumnHeaderCell3.Name = "ColumnHeaderCell3"
        Me.ColumnHeaderCell3.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell3.Size = New System.Drawing.Size(93, 54)
        cellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle2.Border = border3
        cellStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle2.ForeColor = System.Drawing.SystemColors.Info
        cellStyle2.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle2.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle2.TextAngle = 0.0!
        cellStyle2.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle2.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle2.TextIndent = 0
        cellStyle2.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell3.Style = cellStyle2
        Me.ColumnHeaderCell3.TabIndex = 0
        Me.ColumnHeaderCell3.Value = "契約開始日"
        '
        'ColumnHeaderCell4
        '
        Me.ColumnHeaderCell4.Location = New System.Drawing.Point(925, 0)
        Me.ColumnHeaderCell4.Name = "ColumnHeaderCell4"
        Me.ColumnHeaderCell4.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellStateAreaRange
        Me.ColumnHeaderCell4.Size = New System.Drawing.Size(69, 54)
        cellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        cellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        cellStyle3.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.ColumnHeaderCell4.Style = cellStyle3
        Me.ColumnHeaderCell4.TabIndex = 0
        Me.ColumnHeaderCell4.Value = "削除"
        '
        'ColumnHeaderCell7
        '
        Me.ColumnHeaderCell7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell7.Location = New System.Drawing.Point(111, 0)
        Me.ColumnHeaderCell7.Name = "ColumnHeaderCell7"
        Me.ColumnHeaderCell7.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell7.Size = New System.Drawing.Size(324, 54)
        cellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle4.Border = border4
        cellStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle4.ForeColor = System.Drawing.SystemColors.Info
        cellStyle4.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleLeft
        cellStyle4.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleLeft
        cellStyle4.TextAngle = 0.0!
        cellStyle4.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle4.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle4.TextIndent = 0
        cellStyle4.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell7.Style = cellStyle4
        Me.ColumnHeaderCell7.TabIndex = 0
        Me.ColumnHeaderCell7.Value = "　商品名称"
        '
        'ColumnHeaderCell5
        '
        Me.ColumnHeaderCell5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell5.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell5.Location = New System.Drawing.Point(528, 0)
        Me.ColumnHeaderCell5.Name = "ColumnHeaderCell5"
        Me.ColumnHeaderCell5.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell5.Size = New System.Drawing.Size(93, 54)
        cellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle5.Border = border5
        cellStyle5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle5.ForeColor = System.Drawing.SystemColors.Info
        cellStyle5.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle5.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle5.TextAngle = 0.0!
        cellStyle5.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle5.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle5.TextIndent = 0
        cellStyle5.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell5.Style = cellStyle5
        Me.ColumnHeaderCell5.TabIndex = 2
        Me.ColumnHeaderCell5.Value = "契約終了日"
        '
        'chkDelete
        '
        Me.chkDelete.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDelete.FalseValue = ""
        Me.chkDelete.Location = New System.Drawing.Point(925, 0)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(69, 27)
        border6.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.LightGray)
        border6.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.LightGray)
        border6.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.LightGray)
        cellStyle6.Border = border6
        cellStyle6.DisabledForeColor = System.Drawing.SystemColors.GrayText
        cellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        cellStyle6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        cellStyle6.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.NoControl
        cellStyle6.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle6.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle6.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.False
        Me.chkDelete.Style = cellStyle6
        Me.chkDelete.TabIndex = 5
        Me.chkDelete.TabStop = False
        Me.chkDelete.Text = ""
        Me.chkDelete.TrueValue = "1"
        Me.chkDelete.Value = False
        '
        'STDATE1
        '
        Me.STDATE1.HighlightText = True
        Me.STDATE1.Location = New System.Drawing.Point(435, 0)
        Me.STDATE1.MaxLength = 10
        Me.STDATE1.Name = "STDATE1"
        Me.STDATE1.Size = New System.Drawing.Size(93, 27)
        border7.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.LightGray)
        border7.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.Black)
        border7.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.LightGray)
        border7.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.LightGray)
        cellStyle7.Border = border7
        cellStyle7.DisabledForeColor = System.Drawing.SystemColors.GrayText
        cellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        cellStyle7.ImeMode = System.Windows.Forms.ImeMode.Disable
        cellStyle7.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.NoControl
        cellStyle7.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        cellStyle7.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.STDATE1.Style = cellStyle7
        Me.STDATE1.TabIndex = 3
        Me.STDATE1.Value = "0000/00/00"
        '
        'EDDATE1
        '
        Me.EDDATE1.HighlightText = True
        Me.EDDATE1.Location = New System.Drawing.Point(528, 0)
        Me.EDDATE1.MaxLength = 10
        Me.EDDATE1.Name = "EDDATE1"
        Me.EDDATE1.Size = New System.Drawing.Size(93, 27)
        border8.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.LightGray)
        border8.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.LightGray)
        border8.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Hair, System.Drawing.Color.LightGray)
        cellStyle8.Border = border8
        cellStyle8.DisabledForeColor = System.Drawing.SystemColors.GrayText
        cellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        cellStyle8.ImeMode = System.Windows.Forms.ImeMode.Disable
        cellStyle8.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.NoControl
        cellStyle8.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        cellStyle8.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.EDDATE1.Style = cellStyle8
        Me.EDDATE1.TabIndex = 4
        Me.EDDATE1.Value = "9999/99/99"
        '
        'CTANKA1
        '
        Me.CTANKA1.HighlightText = True
        Me.CTANKA1.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.CTANKA1.InterceptArrowKeys = False
        Me.CTANKA1.Location = New System.Drawing.Point(849, 0)
        Me.CTANKA1.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.CTANKA1.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.CTANKA1.Name = "CTANKA1"
        Me.CTANKA1.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.ShowOnFocused
        Me.CTANKA1.ShowSpinButtonInEditState = False
        Me.CTANKA1.Size = New System.Drawing.Size(76, 27)
        cellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle9.ImeMode = System.Windows.Forms.ImeMode.Disable
        cellStyle9.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.CTANKA1.Style = cellStyle9
        Me.CTANKA1.TabIndex = 6
        Me.CTANKA1.ThousandsSeparator = True
        Me.CTANKA1.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'BTANKA1
        '
        Me.BTANKA1.HighlightText = True
        Me.BTANKA1.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BTANKA1.InterceptArrowKeys = False
        Me.BTANKA1.Location = New System.Drawing.Point(773, 0)
        Me.BTANKA1.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.BTANKA1.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BTANKA1.Name = "BTANKA1"
        Me.BTANKA1.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.ShowOnFocused
        Me.BTANKA1.ShowSpinButtonInEditState = False
        Me.BTANKA1.Size = New System.Drawing.Size(76, 27)
        cellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle10.Format = "#,##0"
        cellStyle10.ImeMode = System.Windows.Forms.ImeMode.Disable
        cellStyle10.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.BTANKA1.Style = cellStyle10
        Me.BTANKA1.TabIndex = 5
        Me.BTANKA1.ThousandsSeparator = True
        Me.BTANKA1.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'ColumnHeaderCell2
        '
        Me.ColumnHeaderCell2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell2.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell2.Location = New System.Drawing.Point(773, 27)
        Me.ColumnHeaderCell2.Name = "ColumnHeaderCell2"
        Me.ColumnHeaderCell2.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell2.Size = New System.Drawing.Size(76, 27)
        cellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle11.Border = border9
        cellStyle11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle11.ForeColor = System.Drawing.SystemColors.Info
        cellStyle11.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle11.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        cellStyle11.TextAngle = 0.0!
        cellStyle11.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle11.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle11.TextIndent = 0
        cellStyle11.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell2.Style = cellStyle11
        Me.ColumnHeaderCell2.TabIndex = 3
        Me.ColumnHeaderCell2.Value = "税抜"
        '
        'ColumnHeaderCell6
        '
        Me.ColumnHeaderCell6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell6.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell6.Location = New System.Drawing.Point(849, 27)
        Me.ColumnHeaderCell6.Name = "ColumnHeaderCell6"
        Me.ColumnHeaderCell6.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell6.Size = New System.Drawing.Size(76, 27)
        cellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle12.Border = border10
        cellStyle12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle12.ForeColor = System.Drawing.SystemColors.Info
        cellStyle12.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle12.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        cellStyle12.TextAngle = 0.0!
        cellStyle12.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle12.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle12.TextIndent = 0
        cellStyle12.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell6.Style = cellStyle12
        Me.ColumnHeaderCell6.TabIndex = 4
        Me.ColumnHeaderCell6.Value = "税込"
        '
        'ColumnHeaderCell8
        '
        Me.ColumnHeaderCell8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell8.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell8.Location = New System.Drawing.Point(773, 0)
        Me.ColumnHeaderCell8.Name = "ColumnHeaderCell8"
        Me.ColumnHeaderCell8.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell8.Size = New System.Drawing.Size(152, 27)
        cellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle13.Border = border11
        cellStyle13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle13.ForeColor = System.Drawing.SystemColors.Info
        cellStyle13.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle13.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle13.TextAngle = 0.0!
        cellStyle13.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle13.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle13.TextIndent = 0
        cellStyle13.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell8.Style = cellStyle13
        Me.ColumnHeaderCell8.TabIndex = 5
        Me.ColumnHeaderCell8.Value = "契約売価"
        '
        'ColumnHeaderCell9
        '
        Me.ColumnHeaderCell9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell9.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell9.Location = New System.Drawing.Point(621, 27)
        Me.ColumnHeaderCell9.Name = "ColumnHeaderCell9"
        Me.ColumnHeaderCell9.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell9.Size = New System.Drawing.Size(76, 27)
        cellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle14.Border = border12
        cellStyle14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle14.ForeColor = System.Drawing.SystemColors.Info
        cellStyle14.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle14.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        cellStyle14.TextAngle = 0.0!
        cellStyle14.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle14.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle14.TextIndent = 0
        cellStyle14.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell9.Style = cellStyle14
        Me.ColumnHeaderCell9.TabIndex = 6
        Me.ColumnHeaderCell9.Value = "税抜"
        '
        'ColumnHeaderCell10
        '
        Me.ColumnHeaderCell10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell10.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell10.Location = New System.Drawing.Point(697, 27)
        Me.ColumnHeaderCell10.Name = "ColumnHeaderCell10"
        Me.ColumnHeaderCell10.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell10.Size = New System.Drawing.Size(76, 27)
        cellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle15.Border = border13
        cellStyle15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle15.ForeColor = System.Drawing.SystemColors.Info
        cellStyle15.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle15.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        cellStyle15.TextAngle = 0.0!
        cellStyle15.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle15.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle15.TextIndent = 0
        cellStyle15.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell10.Style = cellStyle15
        Me.ColumnHeaderCell10.TabIndex = 7
        Me.ColumnHeaderCell10.Value = "税込"
        '
        'ColumnHeaderCell11
        '
        Me.ColumnHeaderCell11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell11.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell11.Location = New System.Drawing.Point(621, 0)
        Me.ColumnHeaderCell11.Name = "ColumnHeaderCell11"
        Me.ColumnHeaderCell11.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.CellState
        Me.ColumnHeaderCell11.Size = New System.Drawing.Size(152, 27)
        cellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        cellStyle16.Border = border14
        cellStyle16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle16.ForeColor = System.Drawing.SystemColors.Info
        cellStyle16.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle16.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        cellStyle16.TextAngle = 0.0!
        cellStyle16.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        cellStyle16.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.ImageBeforeText
        cellStyle16.TextIndent = 0
        cellStyle16.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell11.Style = cellStyle16
        Me.ColumnHeaderCell11.TabIndex = 8
        Me.ColumnHeaderCell11.Value = "商品売価"
        '
        'NM
        '
        Me.NM.Location = New System.Drawing.Point(112, 0)
        Me.NM.Name = "NM"
        Me.NM.Selectable = False
        Me.NM.Size = New System.Drawing.Size(323, 27)
        Me.NM.TabIndex = 9
        Me.NM.TabStop = False
        '
        'UKINS
        '
        Me.UKINS.Location = New System.Drawing.Point(697, 0)
        Me.UKINS.Name = "UKINS"
        Me.UKINS.Selectable = False
        Me.UKINS.Size = New System.Drawing.Size(76, 27)
        cellStyle17.ImeMode = System.Windows.Forms.ImeMode.Off
        cellStyle17.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.UKINS.Style = cellStyle17
        Me.UKINS.TabIndex = 10
        Me.UKINS.TabStop = False
        Me.UKINS.Value = "0"
        '
        'UKIN
        '
        Me.UKIN.Location = New System.Drawing.Point(621, 0)
        Me.UKIN.Name = "UKIN"
        Me.UKIN.Selectable = False
        Me.UKIN.Size = New System.Drawing.Size(76, 27)
        cellStyle18.ImeMode = System.Windows.Forms.ImeMode.Off
        cellStyle18.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.UKIN.Style = cellStyle18
        Me.UKIN.TabIndex = 11
        Me.UKIN.TabStop = False
        Me.UKIN.Value = "0"
        '
        'JAN
        '
        Me.JAN.HighlightText = True
        Me.JAN.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.JAN.InterceptArrowKeys = False
        Me.JAN.Location = New System.Drawing.Point(0, 0)
        Me.JAN.Maximum = New Decimal(New Integer() {1316134911, 2328, 0, 0})
        Me.JAN.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.JAN.Name = "JAN"
        Me.JAN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.ShowOnFocused
        Me.JAN.ShowSpinButtonInEditState = False
        Me.JAN.Size = New System.Drawing.Size(112, 27)
        cellStyle19.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle19.Format = "0"
        cellStyle19.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleLeft
        cellStyle19.ImeMode = System.Windows.Forms.ImeMode.Disable
        cellStyle19.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.JAN.Style = cellStyle19
        Me.JAN.TabIndex = 1
        Me.JAN.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Template1
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Height = 81
        cellStyle20.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.RowsDefaultCellStyle = cellStyle20
        cellStyle21.BackColor = System.Drawing.Color.Transparent
        cellStyle21.ForeColor = System.Drawing.Color.Red
        Me.RowsDefaultHeaderCellStyle = cellStyle21
        Me.Width = 994

    End Sub

End Class
