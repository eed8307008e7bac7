<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mFrmH0535MT
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel()
        Me.lblMemo1 = New System.Windows.Forms.Label()
        Me.CntHP = New cntHaedPanel.cntHeadPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblKyakuNM = New System.Windows.Forms.Label()
        Me.txtKYAKU = New NnsTextBox.NnsTextBox()
        Me.lblKyakuCD = New System.Windows.Forms.Label()
        Me.txtTenpo = New NnsTextBox.NnsTextBox()
        Me.lblTenpoNM = New System.Windows.Forms.Label()
        Me.lblTenpoCD = New System.Windows.Forms.Label()
        Me.MrsTANKA = New GrapeCity.Win.MultiRow.GcMultiRow()
        Me.Template11 = New H0535MT.Template1()
        Me.Panel1.SuspendLayout()
        CType(Me.MrsTANKA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 616)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1012, 100)
        Me.CntFP.TabIndex = 0
        Me.CntFP.TabStop = False
        '
        'lblMemo1
        '
        Me.lblMemo1.BackColor = System.Drawing.Color.Transparent
        Me.lblMemo1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemo1.ForeColor = System.Drawing.Color.Blue
        Me.lblMemo1.Location = New System.Drawing.Point(8, 592)
        Me.lblMemo1.Name = "lblMemo1"
        Me.lblMemo1.Size = New System.Drawing.Size(996, 24)
        Me.lblMemo1.TabIndex = 0
        Me.lblMemo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CntHP
        '
        Me.CntHP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CntHP.Location = New System.Drawing.Point(0, 1)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1012, 96)
        Me.CntHP.TabIndex = 0
        Me.CntHP.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblKyakuNM)
        Me.Panel1.Controls.Add(Me.txtKYAKU)
        Me.Panel1.Controls.Add(Me.lblKyakuCD)
        Me.Panel1.Controls.Add(Me.txtTenpo)
        Me.Panel1.Controls.Add(Me.lblTenpoNM)
        Me.Panel1.Controls.Add(Me.lblTenpoCD)
        Me.Panel1.Location = New System.Drawing.Point(0, 99)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1011, 59)
        Me.Panel1.TabIndex = 4
        '
        'lblKyakuNM
        '
        Me.lblKyakuNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKyakuNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKyakuNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKyakuNM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblKyakuNM.Location = New System.Drawing.Point(217, 30)
        Me.lblKyakuNM.Name = "lblKyakuNM"
        Me.lblKyakuNM.Size = New System.Drawing.Size(229, 21)
        Me.lblKyakuNM.TabIndex = 17
        Me.lblKyakuNM.Text = "12345678901234567890"
        Me.lblKyakuNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKYAKU
        '
        Me.txtKYAKU.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKYAKU.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKYAKU.Location = New System.Drawing.Point(126, 30)
        Me.txtKYAKU.MaxLength = 10
        Me.txtKYAKU.Name = "txtKYAKU"
        Me.txtKYAKU.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.何もしない
        Me.txtKYAKU.NnsDecimal = 0
        Me.txtKYAKU.NnsDefault = "0"
        Me.txtKYAKU.NnsErrValue = False
        Me.txtKYAKU.NnsExitCheck = True
        Me.txtKYAKU.NnsFormat = ""
        Me.txtKYAKU.NnsMaxByte = 10
        Me.txtKYAKU.NnsMaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKYAKU.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKYAKU.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.半角数字
        Me.txtKYAKU.NnsMsg = "特売番号は  1~999999999 です"
        Me.txtKYAKU.NnsNextFocus = True
        Me.txtKYAKU.NnsOnlyChar = ""
        Me.txtKYAKU.NnsSelAll = True
        Me.txtKYAKU.Nnsﾏｲﾅｽ = False
        Me.txtKYAKU.Size = New System.Drawing.Size(91, 22)
        Me.txtKYAKU.TabIndex = 12
        Me.txtKYAKU.Tag = "22"
        Me.txtKYAKU.Text = "1234567890"
        Me.txtKYAKU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKyakuCD
        '
        Me.lblKyakuCD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKyakuCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKyakuCD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblKyakuCD.Location = New System.Drawing.Point(24, 30)
        Me.lblKyakuCD.Name = "lblKyakuCD"
        Me.lblKyakuCD.Size = New System.Drawing.Size(96, 22)
        Me.lblKyakuCD.TabIndex = 15
        Me.lblKyakuCD.Text = "顧客ｺｰﾄﾞ*:"
        Me.lblKyakuCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTenpo
        '
        Me.txtTenpo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTenpo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTenpo.Location = New System.Drawing.Point(161, 5)
        Me.txtTenpo.MaxLength = 5
        Me.txtTenpo.Name = "txtTenpo"
        Me.txtTenpo.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.何もしない
        Me.txtTenpo.NnsDecimal = 0
        Me.txtTenpo.NnsDefault = "0"
        Me.txtTenpo.NnsErrValue = False
        Me.txtTenpo.NnsExitCheck = True
        Me.txtTenpo.NnsFormat = ""
        Me.txtTenpo.NnsMaxByte = 32767
        Me.txtTenpo.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtTenpo.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenpo.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.半角数字
        Me.txtTenpo.NnsMsg = "入力の値が正しくありません"
        Me.txtTenpo.NnsNextFocus = True
        Me.txtTenpo.NnsOnlyChar = ""
        Me.txtTenpo.NnsSelAll = True
        Me.txtTenpo.Nnsﾏｲﾅｽ = False
        Me.txtTenpo.Size = New System.Drawing.Size(56, 22)
        Me.txtTenpo.TabIndex = 11
        Me.txtTenpo.Tag = "3"
        Me.txtTenpo.Text = "12345"
        Me.txtTenpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTenpoNM
        '
        Me.lblTenpoNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTenpoNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpoNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpoNM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTenpoNM.Location = New System.Drawing.Point(217, 6)
        Me.lblTenpoNM.Name = "lblTenpoNM"
        Me.lblTenpoNM.Size = New System.Drawing.Size(229, 21)
        Me.lblTenpoNM.TabIndex = 16
        Me.lblTenpoNM.Text = "12345678901234567890"
        Me.lblTenpoNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTenpoCD
        '
        Me.lblTenpoCD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpoCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpoCD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTenpoCD.Location = New System.Drawing.Point(24, 5)
        Me.lblTenpoCD.Name = "lblTenpoCD"
        Me.lblTenpoCD.Size = New System.Drawing.Size(96, 22)
        Me.lblTenpoCD.TabIndex = 14
        Me.lblTenpoCD.Text = "店舗ｺｰﾄﾞ*:"
        Me.lblTenpoCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MrsTANKA
        '
        Me.MrsTANKA.AllowUserToAddRows = False
        Me.MrsTANKA.AllowUserToDeleteRows = False
        Me.MrsTANKA.AllowUserToResize = False
        CellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MrsTANKA.AlternatingRowsDefaultCellStyle = CellStyle1
        CellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MrsTANKA.AlternatingRowsDefaultHeaderCellStyle = CellStyle2
        CellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MrsTANKA.DefaultCellStyle = CellStyle3
        Me.MrsTANKA.Location = New System.Drawing.Point(0, 158)
        Me.MrsTANKA.MultiSelect = False
        Me.MrsTANKA.Name = "MrsTANKA"
        Me.MrsTANKA.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MrsTANKA.Size = New System.Drawing.Size(1016, 426)
        Me.MrsTANKA.SplitMode = GrapeCity.Win.MultiRow.SplitMode.Both
        Me.MrsTANKA.TabIndex = 3
        Me.MrsTANKA.Tag = "99"
        Me.MrsTANKA.Template = Me.Template11
        Me.MrsTANKA.Text = " "
        '
        'mFrmH0535MT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(1013, 713)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MrsTANKA)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.lblMemo1)
        Me.Controls.Add(Me.CntFP)
        Me.KeyPreview = True
        Me.Name = "mFrmH0535MT"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "MTメンテナンス"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.MrsTANKA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents lblMemo1 As System.Windows.Forms.Label
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents Template11 As Template1
    Private WithEvents MrsTANKA As GrapeCity.Win.MultiRow.GcMultiRow
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtKYAKU As NnsTextBox.NnsTextBox
    Friend WithEvents lblKyakuCD As System.Windows.Forms.Label
    Friend WithEvents txtTenpo As NnsTextBox.NnsTextBox
    Friend WithEvents lblTenpoNM As System.Windows.Forms.Label
    Friend WithEvents lblTenpoCD As System.Windows.Forms.Label
    Friend WithEvents lblKyakuNM As System.Windows.Forms.Label

End Class
