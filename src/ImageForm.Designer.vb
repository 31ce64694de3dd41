<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImageForm))
        Dim ImageCellType4 As FarPoint.Win.Spread.CellType.ImageCellType = New FarPoint.Win.Spread.CellType.ImageCellType()
        Dim ButtonCellType4 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType5 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType6 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Me.PnlTop1 = New System.Windows.Forms.Panel
        Me.NoticeLabel = New System.Windows.Forms.Label
        Me.BtnCls1 = New System.Windows.Forms.Button
        Me.BtnPrn1 = New System.Windows.Forms.Button
        Me.CboImg1 = New System.Windows.Forms.ComboBox
        Me.LblImg1 = New System.Windows.Forms.Label
        Me.BtnClo1 = New System.Windows.Forms.Button
        Me.HelpButton = New System.Windows.Forms.Button
        Me.StaStr1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.LeftPanel = New System.Windows.Forms.Panel
        Me.XssImg1 = New FarPoint.Win.Spread.FpSpread
        Me.XssImg1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.PicImg1 = New System.Windows.Forms.PictureBox
        Me.PrnDoc1 = New System.Drawing.Printing.PrintDocument
        Me.PnlTop1.SuspendLayout()
        Me.StaStr1.SuspendLayout()
        Me.LeftPanel.SuspendLayout()
        CType(Me.XssImg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssImg1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicImg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.NoticeLabel)
        Me.PnlTop1.Controls.Add(Me.BtnCls1)
        Me.PnlTop1.Controls.Add(Me.BtnPrn1)
        Me.PnlTop1.Controls.Add(Me.CboImg1)
        Me.PnlTop1.Controls.Add(Me.LblImg1)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(903, 56)
        Me.PnlTop1.TabIndex = 16
        '
        'NoticeLabel
        '
        Me.NoticeLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.NoticeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NoticeLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NoticeLabel.ForeColor = System.Drawing.Color.MintCream
        Me.NoticeLabel.Location = New System.Drawing.Point(533, 12)
        Me.NoticeLabel.Name = "LblDsp1"
        Me.NoticeLabel.Size = New System.Drawing.Size(314, 32)
        Me.NoticeLabel.TabIndex = 90
        Me.NoticeLabel.Text = "画像は共有されず、 ローカルPCに保存されます。"
        Me.NoticeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnCls1
        '
        Me.BtnCls1.Image = CType(resources.GetObject("BtnCls1.Image"), System.Drawing.Image)
        Me.BtnCls1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnCls1.Location = New System.Drawing.Point(418, 7)
        Me.BtnCls1.Name = "BtnCls1"
        Me.BtnCls1.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCls1.Size = New System.Drawing.Size(109, 39)
        Me.BtnCls1.TabIndex = 8
        Me.BtnCls1.Text = "画像クリア"
        Me.BtnCls1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnCls1.UseVisualStyleBackColor = True
        '
        'BtnPrn1
        '
        Me.BtnPrn1.Enabled = False
        Me.BtnPrn1.Image = CType(resources.GetObject("BtnPrn1.Image"), System.Drawing.Image)
        Me.BtnPrn1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPrn1.Location = New System.Drawing.Point(114, 7)
        Me.BtnPrn1.Name = "BtnPrn1"
        Me.BtnPrn1.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnPrn1.Size = New System.Drawing.Size(109, 39)
        Me.BtnPrn1.TabIndex = 3
        Me.BtnPrn1.Text = "画像印刷"
        Me.BtnPrn1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPrn1.UseVisualStyleBackColor = True
        '
        'CboImg1
        '
        Me.CboImg1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboImg1.FormattingEnabled = True
        Me.CboImg1.Items.AddRange(New Object() {"原寸左上表示", "原寸中央表示", "拡大縮小枠内表示", "拡大縮小比率保持表示"})
        Me.CboImg1.Location = New System.Drawing.Point(229, 26)
        Me.CboImg1.Name = "CboImg1"
        Me.CboImg1.Size = New System.Drawing.Size(183, 21)
        Me.CboImg1.TabIndex = 6
        '
        'LblImg1
        '
        Me.LblImg1.AutoSize = True
        Me.LblImg1.Location = New System.Drawing.Point(230, 8)
        Me.LblImg1.Name = "LblImg1"
        Me.LblImg1.Size = New System.Drawing.Size(118, 13)
        Me.LblImg1.TabIndex = 5
        Me.LblImg1.Text = "拡大画像表示方法："
        '
        'BtnClo1
        '
        Me.BtnClo1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(12, 7)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 2
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(851, 8)
        Me.HelpButton.Name = "BtnHlp1"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 11
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 634)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(903, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 15
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StaLbl1"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'LeftPanel
        '
        Me.LeftPanel.Controls.Add(Me.XssImg1)
        Me.LeftPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LeftPanel.Location = New System.Drawing.Point(0, 400)
        Me.LeftPanel.Name = "PnlLft1"
        Me.LeftPanel.Size = New System.Drawing.Size(903, 234)
        Me.LeftPanel.TabIndex = 17
        '
        'XssImg1
        '
        Me.XssImg1.AccessibleDescription = "XssImg1, Sheet1, Row 0, Column 0, "
        Me.XssImg1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.XssImg1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.XssImg1.Location = New System.Drawing.Point(0, 0)
        Me.XssImg1.Name = "XssImg1"
        Me.XssImg1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssImg1_Sheet1})
        Me.XssImg1.Size = New System.Drawing.Size(663, 231)
        Me.XssImg1.TabIndex = 13
        Me.XssImg1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'XssImg1_Sheet1
        '
        Me.XssImg1_Sheet1.Reset()
        Me.XssImg1_Sheet1.SheetName = "Sheet1"
        Me.XssImg1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssImg1_Sheet1.ColumnCount = 99
        Me.XssImg1_Sheet1.RowCount = 5
        Me.XssImg1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssImg1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssImg1_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssImg1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssImg1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssImg1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssImg1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssImg1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssImg1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssImg1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssImg1_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssImg1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssImg1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssImg1_Sheet1.Columns.Get(0).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(1).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(2).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(3).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(4).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(5).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(6).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(7).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(8).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(9).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(10).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(11).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(12).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(13).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(14).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(15).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(16).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(17).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(18).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(19).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(20).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(21).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(22).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(23).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(24).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(25).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(26).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(27).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(28).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(29).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(30).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(31).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(32).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(33).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(34).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(35).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(36).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(37).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(38).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(39).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(40).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(41).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(42).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(43).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(44).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(45).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(46).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(47).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(48).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(49).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(50).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(51).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(52).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(53).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(54).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(55).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(56).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(57).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(58).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(59).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(60).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(61).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(62).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(63).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(64).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(65).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(66).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(67).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(68).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(69).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(70).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(71).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(72).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(73).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(74).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(75).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(76).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(77).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(78).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(79).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(80).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(81).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(82).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(83).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(84).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(85).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(86).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(87).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(88).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(89).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(90).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(91).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(92).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(93).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(94).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(95).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(96).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(97).Width = 100.0!
        Me.XssImg1_Sheet1.Columns.Get(98).Width = 100.0!
        Me.XssImg1_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssImg1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssImg1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.XssImg1_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssImg1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssImg1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssImg1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssImg1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssImg1_Sheet1.RowHeader.Cells.Get(0, 0).Value = "画像"
        Me.XssImg1_Sheet1.RowHeader.Cells.Get(1, 0).Value = "画像名"
        Me.XssImg1_Sheet1.RowHeader.Cells.Get(2, 0).Value = "画像設定"
        Me.XssImg1_Sheet1.RowHeader.Cells.Get(3, 0).Value = "画像消去"
        Me.XssImg1_Sheet1.RowHeader.Cells.Get(4, 0).Value = "拡大表示"
        Me.XssImg1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssImg1_Sheet1.RowHeader.Columns.Get(0).Width = 80.0!
        Me.XssImg1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssImg1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssImg1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssImg1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssImg1_Sheet1.Rows.Get(0).BackColor = System.Drawing.Color.Honeydew
        Me.XssImg1_Sheet1.Rows.Get(0).CanFocus = False
        ImageCellType4.Style = FarPoint.Win.RenderStyle.Tile
        ImageCellType4.TransparencyColor = System.Drawing.Color.Empty
        ImageCellType4.TransparencyTolerance = 0
        Me.XssImg1_Sheet1.Rows.Get(0).CellType = ImageCellType4
        Me.XssImg1_Sheet1.Rows.Get(0).Height = 100.0!
        Me.XssImg1_Sheet1.Rows.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssImg1_Sheet1.Rows.Get(0).Label = "画像"
        Me.XssImg1_Sheet1.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ButtonCellType4.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType4.Text = "設定"
        Me.XssImg1_Sheet1.Rows.Get(2).CellType = ButtonCellType4
        Me.XssImg1_Sheet1.Rows.Get(2).Label = "画像設定"
        ButtonCellType5.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType5.Text = "消去"
        Me.XssImg1_Sheet1.Rows.Get(3).CellType = ButtonCellType5
        Me.XssImg1_Sheet1.Rows.Get(3).Label = "画像消去"
        ButtonCellType6.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType6.Text = "表示"
        Me.XssImg1_Sheet1.Rows.Get(4).CellType = ButtonCellType6
        Me.XssImg1_Sheet1.Rows.Get(4).Label = "拡大表示"
        Me.XssImg1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssImg1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssImg1_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssImg1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssImg1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'PicImg1
        '
        Me.PicImg1.BackColor = System.Drawing.Color.Honeydew
        Me.PicImg1.Location = New System.Drawing.Point(27, 75)
        Me.PicImg1.Name = "PicImg1"
        Me.PicImg1.Size = New System.Drawing.Size(655, 286)
        Me.PicImg1.TabIndex = 18
        Me.PicImg1.TabStop = False
        '
        'ImageForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(903, 659)
        Me.Controls.Add(Me.PicImg1)
        Me.Controls.Add(Me.LeftPanel)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "img1"
        Me.ShowInTaskbar = False
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.LeftPanel.ResumeLayout(False)
        CType(Me.XssImg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssImg1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicImg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LeftPanel As System.Windows.Forms.Panel
    Friend WithEvents XssImg1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssImg1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents CboImg1 As System.Windows.Forms.ComboBox
    Friend WithEvents LblImg1 As System.Windows.Forms.Label
    Friend WithEvents BtnPrn1 As System.Windows.Forms.Button
    Friend WithEvents PicImg1 As System.Windows.Forms.PictureBox
    Friend WithEvents BtnCls1 As System.Windows.Forms.Button
    Friend WithEvents PrnDoc1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
End Class
