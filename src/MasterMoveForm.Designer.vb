<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MasterMoveForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MasterMoveForm))
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType3 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType4 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType5 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType6 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType7 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType8 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType9 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType10 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType11 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType12 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType13 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType14 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType15 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType16 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType17 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType18 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType19 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType20 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType21 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType22 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType23 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType24 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType25 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType26 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType27 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType28 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType29 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType30 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType31 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType32 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType33 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType34 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType35 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType36 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType37 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType38 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType39 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType40 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType41 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType42 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType43 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType44 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType45 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType46 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType47 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType48 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType49 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType50 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType51 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType52 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType53 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType54 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType55 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType56 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType57 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType58 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType59 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType60 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType61 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType62 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType63 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType64 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType65 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType66 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType67 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType68 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType69 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType70 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.NoticeLabel = New System.Windows.Forms.Label()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.BtnEsc1 = New System.Windows.Forms.Button()
        Me.BtnEnt1 = New System.Windows.Forms.Button()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SpreadView = New FarPoint.Win.Spread.FpSpread()
        Me.XssMvm1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.PnlTop1.SuspendLayout()
        Me.StaStr1.SuspendLayout()
        CType(Me.SpreadView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssMvm1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.TitleLabel)
        Me.PnlTop1.Controls.Add(Me.NoticeLabel)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Controls.Add(Me.BtnEsc1)
        Me.PnlTop1.Controls.Add(Me.BtnEnt1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(627, 79)
        Me.PnlTop1.TabIndex = 13
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TitleLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.MintCream
        Me.TitleLabel.Location = New System.Drawing.Point(231, 12)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(208, 32)
        Me.TitleLabel.TabIndex = 87
        Me.TitleLabel.Text = "マスター（文字）移動"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NoticeLabel
        '
        Me.NoticeLabel.BackColor = System.Drawing.Color.Maroon
        Me.NoticeLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NoticeLabel.ForeColor = System.Drawing.Color.Honeydew
        Me.NoticeLabel.Location = New System.Drawing.Point(12, 50)
        Me.NoticeLabel.Name = "NoticeLabel"
        Me.NoticeLabel.Size = New System.Drawing.Size(544, 23)
        Me.NoticeLabel.TabIndex = 20
        Me.NoticeLabel.Text = "注意：他のPCが稼働していないことを確認してから 実行してください。"
        Me.NoticeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(575, 8)
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 19
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'BtnEsc1
        '
        Me.BtnEsc1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnEsc1.Image = CType(resources.GetObject("BtnEsc1.Image"), System.Drawing.Image)
        Me.BtnEsc1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEsc1.Location = New System.Drawing.Point(112, 8)
        Me.BtnEsc1.Name = "BtnEsc1"
        Me.BtnEsc1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEsc1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEsc1.TabIndex = 12
        Me.BtnEsc1.Text = "取消"
        Me.BtnEsc1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnEsc1.UseVisualStyleBackColor = True
        '
        'BtnEnt1
        '
        Me.BtnEnt1.Image = CType(resources.GetObject("BtnEnt1.Image"), System.Drawing.Image)
        Me.BtnEnt1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEnt1.Location = New System.Drawing.Point(8, 8)
        Me.BtnEnt1.Name = "BtnEnt1"
        Me.BtnEnt1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEnt1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEnt1.TabIndex = 11
        Me.BtnEnt1.Text = "決定"
        Me.BtnEnt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnEnt1.UseVisualStyleBackColor = True
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 607)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(627, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 12
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'SpreadView
        '
        Me.SpreadView.AccessibleDescription = "SpreadView, Sheet1, Row 0, Column 0, "
        Me.SpreadView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SpreadView.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.SpreadView.Location = New System.Drawing.Point(0, 85)
        Me.SpreadView.Name = "SpreadView"
        Me.SpreadView.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssMvm1_Sheet1})
        Me.SpreadView.Size = New System.Drawing.Size(627, 496)
        Me.SpreadView.TabIndex = 15
        Me.SpreadView.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'XssMvm1_Sheet1
        '
        Me.XssMvm1_Sheet1.Reset()
        Me.XssMvm1_Sheet1.SheetName = "Sheet1"
        Me.XssMvm1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssMvm1_Sheet1.ColumnCount = 6
        Me.XssMvm1_Sheet1.RowCount = 36
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType1.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(0, 3).CellType = ButtonCellType1
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType2.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(1, 2).CellType = ButtonCellType2
        ButtonCellType3.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType3.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(1, 3).CellType = ButtonCellType3
        ButtonCellType4.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType4.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(2, 2).CellType = ButtonCellType4
        ButtonCellType5.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType5.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(2, 3).CellType = ButtonCellType5
        ButtonCellType6.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType6.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(3, 2).CellType = ButtonCellType6
        ButtonCellType7.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType7.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(3, 3).CellType = ButtonCellType7
        ButtonCellType8.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType8.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(4, 2).CellType = ButtonCellType8
        ButtonCellType9.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType9.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(4, 3).CellType = ButtonCellType9
        ButtonCellType10.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType10.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(5, 2).CellType = ButtonCellType10
        ButtonCellType11.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType11.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(5, 3).CellType = ButtonCellType11
        ButtonCellType12.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType12.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(6, 2).CellType = ButtonCellType12
        ButtonCellType13.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType13.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(6, 3).CellType = ButtonCellType13
        ButtonCellType14.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType14.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(7, 2).CellType = ButtonCellType14
        ButtonCellType15.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType15.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(7, 3).CellType = ButtonCellType15
        ButtonCellType16.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType16.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(8, 2).CellType = ButtonCellType16
        ButtonCellType17.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType17.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(8, 3).CellType = ButtonCellType17
        ButtonCellType18.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType18.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(9, 2).CellType = ButtonCellType18
        ButtonCellType19.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType19.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(9, 3).CellType = ButtonCellType19
        ButtonCellType20.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType20.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(10, 2).CellType = ButtonCellType20
        ButtonCellType21.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType21.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(10, 3).CellType = ButtonCellType21
        ButtonCellType22.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType22.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(11, 2).CellType = ButtonCellType22
        ButtonCellType23.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType23.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(11, 3).CellType = ButtonCellType23
        ButtonCellType24.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType24.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(12, 2).CellType = ButtonCellType24
        ButtonCellType25.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType25.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(12, 3).CellType = ButtonCellType25
        ButtonCellType26.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType26.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(13, 2).CellType = ButtonCellType26
        ButtonCellType27.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType27.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(13, 3).CellType = ButtonCellType27
        ButtonCellType28.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType28.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(14, 2).CellType = ButtonCellType28
        ButtonCellType29.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType29.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(14, 3).CellType = ButtonCellType29
        ButtonCellType30.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType30.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(15, 2).CellType = ButtonCellType30
        ButtonCellType31.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType31.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(15, 3).CellType = ButtonCellType31
        ButtonCellType32.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType32.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(16, 2).CellType = ButtonCellType32
        ButtonCellType33.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType33.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(16, 3).CellType = ButtonCellType33
        ButtonCellType34.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType34.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(17, 2).CellType = ButtonCellType34
        ButtonCellType35.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType35.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(17, 3).CellType = ButtonCellType35
        ButtonCellType36.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType36.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(18, 2).CellType = ButtonCellType36
        ButtonCellType37.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType37.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(18, 3).CellType = ButtonCellType37
        ButtonCellType38.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType38.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(19, 2).CellType = ButtonCellType38
        ButtonCellType39.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType39.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(19, 3).CellType = ButtonCellType39
        ButtonCellType40.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType40.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(20, 2).CellType = ButtonCellType40
        ButtonCellType41.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType41.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(20, 3).CellType = ButtonCellType41
        ButtonCellType42.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType42.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(21, 2).CellType = ButtonCellType42
        ButtonCellType43.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType43.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(21, 3).CellType = ButtonCellType43
        ButtonCellType44.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType44.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(22, 2).CellType = ButtonCellType44
        ButtonCellType45.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType45.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(22, 3).CellType = ButtonCellType45
        ButtonCellType46.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType46.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(23, 2).CellType = ButtonCellType46
        ButtonCellType47.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType47.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(23, 3).CellType = ButtonCellType47
        ButtonCellType48.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType48.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(24, 2).CellType = ButtonCellType48
        ButtonCellType49.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType49.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(24, 3).CellType = ButtonCellType49
        ButtonCellType50.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType50.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(25, 2).CellType = ButtonCellType50
        ButtonCellType51.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType51.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(25, 3).CellType = ButtonCellType51
        ButtonCellType52.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType52.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(26, 2).CellType = ButtonCellType52
        ButtonCellType53.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType53.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(26, 3).CellType = ButtonCellType53
        ButtonCellType54.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType54.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(27, 2).CellType = ButtonCellType54
        ButtonCellType55.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType55.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(27, 3).CellType = ButtonCellType55
        ButtonCellType56.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType56.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(28, 2).CellType = ButtonCellType56
        ButtonCellType57.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType57.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(28, 3).CellType = ButtonCellType57
        ButtonCellType58.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType58.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(29, 2).CellType = ButtonCellType58
        ButtonCellType59.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType59.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(29, 3).CellType = ButtonCellType59
        ButtonCellType60.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType60.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(30, 2).CellType = ButtonCellType60
        ButtonCellType61.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType61.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(30, 3).CellType = ButtonCellType61
        ButtonCellType62.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType62.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(31, 2).CellType = ButtonCellType62
        ButtonCellType63.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType63.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(31, 3).CellType = ButtonCellType63
        ButtonCellType64.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType64.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(32, 2).CellType = ButtonCellType64
        ButtonCellType65.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType65.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(32, 3).CellType = ButtonCellType65
        ButtonCellType66.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType66.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(33, 2).CellType = ButtonCellType66
        ButtonCellType67.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType67.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(33, 3).CellType = ButtonCellType67
        ButtonCellType68.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType68.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(34, 2).CellType = ButtonCellType68
        ButtonCellType69.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType69.Text = "↓下移動"
        Me.XssMvm1_Sheet1.Cells.Get(34, 3).CellType = ButtonCellType69
        ButtonCellType70.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType70.Text = "↑上移動"
        Me.XssMvm1_Sheet1.Cells.Get(35, 2).CellType = ButtonCellType70
        Me.XssMvm1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMvm1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMvm1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssMvm1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMvm1_Sheet1.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 2
        Me.XssMvm1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "移動前"
        Me.XssMvm1_Sheet1.ColumnHeader.Cells.Get(0, 2).ColumnSpan = 2
        Me.XssMvm1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "マスター移動"
        Me.XssMvm1_Sheet1.ColumnHeader.Cells.Get(0, 4).ColumnSpan = 2
        Me.XssMvm1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "移動後"
        Me.XssMvm1_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.XssMvm1_Sheet1.Columns.Get(0).Label = "移動前"
        Me.XssMvm1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssMvm1_Sheet1.Columns.Get(0).Width = 40.0!
        Me.XssMvm1_Sheet1.Columns.Get(1).Width = 180.0!
        Me.XssMvm1_Sheet1.Columns.Get(2).Label = "マスター移動"
        Me.XssMvm1_Sheet1.Columns.Get(2).Width = 80.0!
        Me.XssMvm1_Sheet1.Columns.Get(3).Width = 80.0!
        Me.XssMvm1_Sheet1.Columns.Get(4).Label = "移動後"
        Me.XssMvm1_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssMvm1_Sheet1.Columns.Get(4).Width = 40.0!
        Me.XssMvm1_Sheet1.Columns.Get(5).Width = 180.0!
        Me.XssMvm1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMvm1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMvm1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssMvm1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMvm1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssMvm1_Sheet1.RowHeader.Columns.Get(0).Width = 50.0!
        Me.XssMvm1_Sheet1.RowHeader.Visible = False
        Me.XssMvm1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MasterMoveForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(627, 632)
        Me.Controls.Add(Me.SpreadView)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "MasterMoveForm"
        Me.ShowInTaskbar = False
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        CType(Me.SpreadView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssMvm1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents BtnEsc1 As System.Windows.Forms.Button
    Friend WithEvents BtnEnt1 As System.Windows.Forms.Button
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    Friend WithEvents SpreadView As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssMvm1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
End Class
