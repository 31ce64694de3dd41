<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MasterForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MasterForm))
        Dim ComboBoxCellType9 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ComboBoxCellType10 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType3 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType4 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType5 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType6 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType7 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType8 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType9 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim CheckBoxCellType8 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ButtonCellType10 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType11 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType12 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType13 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.BtnSve1 = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.BtnEsc1 = New System.Windows.Forms.Button()
        Me.BtnEnt1 = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.PnlMid1 = New System.Windows.Forms.Panel()
        Me.InputSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssMas0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.MasterSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssMas1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.StaStr1.SuspendLayout()
        Me.PnlTop1.SuspendLayout()
        Me.PnlMid1.SuspendLayout()
        CType(Me.InputSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssMas0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MasterSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssMas1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'StaStr1
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 409)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(690, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 9
        'StatusLabel
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StaLbl1"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        'PnlTop1
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Controls.Add(Me.BtnSve1)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Controls.Add(Me.BtnEsc1)
        Me.PnlTop1.Controls.Add(Me.BtnEnt1)
        Me.PnlTop1.Controls.Add(Me.TitleLabel)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(690, 56)
        Me.PnlTop1.TabIndex = 10
        'BtnClo1
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(408, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 14
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        Me.BtnClo1.Visible = False
        'BtnSve1
        Me.BtnSve1.Image = CType(resources.GetObject("BtnSve1.Image"), System.Drawing.Image)
        Me.BtnSve1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSve1.Location = New System.Drawing.Point(304, 8)
        Me.BtnSve1.Name = "BtnSve1"
        Me.BtnSve1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnSve1.Size = New System.Drawing.Size(88, 39)
        Me.BtnSve1.TabIndex = 13
        Me.BtnSve1.Text = "保存"
        Me.BtnSve1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSve1.UseVisualStyleBackColor = True
        Me.BtnSve1.Visible = False
        'HelpButton
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(638, 8)
        Me.HelpButton.Name = "BtnHlp1"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 19
        Me.HelpButton.UseVisualStyleBackColor = True
        'BtnEsc1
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
        Me.BtnEsc1.Visible = False
        'BtnEnt1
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
        Me.BtnEnt1.Visible = False
        'TitleLabel
        Me.TitleLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TitleLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.MintCream
        Me.TitleLabel.Location = New System.Drawing.Point(241, 12)
        Me.TitleLabel.Name = "LblDsp1"
        Me.TitleLabel.Size = New System.Drawing.Size(208, 32)
        Me.TitleLabel.TabIndex = 88
        Me.TitleLabel.Text = "基本／履歴／拡張入力マスター"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'PnlMid1
        Me.PnlMid1.Controls.Add(Me.InputSpread)
        Me.PnlMid1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlMid1.Location = New System.Drawing.Point(0, 56)
        Me.PnlMid1.Name = "PnlMid1"
        Me.PnlMid1.Size = New System.Drawing.Size(690, 112)
        Me.PnlMid1.TabIndex = 11
        'InputSpread
        Me.InputSpread.AccessibleDescription = "XssMas0, Sheet1, Row 0, Column 0, "
        Me.InputSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.InputSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.InputSpread.Location = New System.Drawing.Point(8, 8)
        Me.InputSpread.Name = "XssMas0"
        Me.InputSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssMas0_Sheet1})
        Me.InputSpread.Size = New System.Drawing.Size(664, 104)
        Me.InputSpread.TabIndex = 0
        Me.InputSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        'XssMas0_Sheet1
        Me.XssMas0_Sheet1.Reset()
        Me.XssMas0_Sheet1.SheetName = "Sheet1"
        Me.XssMas0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssMas0_Sheet1.ColumnCount = 7
        Me.XssMas0_Sheet1.RowCount = 5
        ComboBoxCellType9.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.System
        ComboBoxCellType9.AllowEditorVerticalAlign = True
        ComboBoxCellType9.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        Me.XssMas0_Sheet1.Cells.Get(0, 0).CellType = ComboBoxCellType9
        Me.XssMas0_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType1.Text = "昇順"
        Me.XssMas0_Sheet1.Cells.Get(0, 2).CellType = ButtonCellType1
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType2.Text = "降順"
        Me.XssMas0_Sheet1.Cells.Get(0, 3).CellType = ButtonCellType2
        Me.XssMas0_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMas0_Sheet1.Cells.Get(0, 4).CanFocus = False
        Me.XssMas0_Sheet1.Cells.Get(0, 4).ColumnSpan = 3
        ComboBoxCellType10.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.System
        ComboBoxCellType10.AllowEditorVerticalAlign = True
        ComboBoxCellType10.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        Me.XssMas0_Sheet1.Cells.Get(1, 0).CellType = ComboBoxCellType10
        Me.XssMas0_Sheet1.Cells.Get(1, 0).ColumnSpan = 2
        Me.XssMas0_Sheet1.Cells.Get(1, 2).CellType = TextCellType13
        Me.XssMas0_Sheet1.Cells.Get(1, 2).ColumnSpan = 2
        ButtonCellType3.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType3.Text = "抽出実行"
        Me.XssMas0_Sheet1.Cells.Get(1, 4).CellType = ButtonCellType3
        ButtonCellType4.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType4.Text = "抽出クリア"
        Me.XssMas0_Sheet1.Cells.Get(1, 5).CellType = ButtonCellType4
        CheckBoxCellType6.Caption = "あいまい"
        Me.XssMas0_Sheet1.Cells.Get(1, 6).CellType = CheckBoxCellType6
        CheckBoxCellType7.Caption = "マスター学習を有効にする"
        Me.XssMas0_Sheet1.Cells.Get(2, 0).CellType = CheckBoxCellType7
        Me.XssMas0_Sheet1.Cells.Get(2, 0).ColumnSpan = 3
        Me.XssMas0_Sheet1.Cells.Get(2, 2).CellType = TextCellType14
        Me.XssMas0_Sheet1.Cells.Get(2, 2).Locked = True
        Me.XssMas0_Sheet1.Cells.Get(2, 2).Value = ""
        Me.XssMas0_Sheet1.Cells.Get(2, 3).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMas0_Sheet1.Cells.Get(2, 3).CanFocus = False
        Me.XssMas0_Sheet1.Cells.Get(2, 3).CellType = TextCellType15
        Me.XssMas0_Sheet1.Cells.Get(2, 3).ColumnSpan = 4
        Me.XssMas0_Sheet1.Cells.Get(2, 3).Locked = True
        Me.XssMas0_Sheet1.Cells.Get(2, 3).Value = "（呼出データを、次回呼出時に最上位表示等します）"
        ButtonCellType5.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType5.Text = "整理"
        Me.XssMas0_Sheet1.Cells.Get(3, 0).CellType = ButtonCellType5
        ButtonCellType6.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType6.Text = "インポート"
        Me.XssMas0_Sheet1.Cells.Get(3, 1).CellType = ButtonCellType6
        ButtonCellType7.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType7.Text = "エクスポート"
        Me.XssMas0_Sheet1.Cells.Get(3, 2).CellType = ButtonCellType7
        Me.XssMas0_Sheet1.Cells.Get(3, 3).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMas0_Sheet1.Cells.Get(3, 3).CanFocus = False
        Me.XssMas0_Sheet1.Cells.Get(3, 3).CellType = TextCellType16
        Me.XssMas0_Sheet1.Cells.Get(3, 3).ColumnSpan = 4
        Me.XssMas0_Sheet1.Cells.Get(3, 3).Locked = False
        Me.XssMas0_Sheet1.Cells.Get(3, 3).Value = "（エクスポートは、同名ファイルがあれば 上書き出力します）"
        ButtonCellType8.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType8.Text = "行挿入"
        Me.XssMas0_Sheet1.Cells.Get(4, 0).CellType = ButtonCellType8
        ButtonCellType9.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType9.Text = "行削除"
        Me.XssMas0_Sheet1.Cells.Get(4, 1).CellType = ButtonCellType9
        CheckBoxCellType8.Caption = "削除確認"
        Me.XssMas0_Sheet1.Cells.Get(4, 2).CellType = CheckBoxCellType8
        ButtonCellType10.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType10.Text = "行追加"
        Me.XssMas0_Sheet1.Cells.Get(4, 3).CellType = ButtonCellType10
        ButtonCellType11.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType11.Text = "上移動"
        Me.XssMas0_Sheet1.Cells.Get(4, 4).CellType = ButtonCellType11
        ButtonCellType12.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType12.Text = "下移動"
        Me.XssMas0_Sheet1.Cells.Get(4, 5).CellType = ButtonCellType12
        ButtonCellType13.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType13.Text = "全行削除"
        Me.XssMas0_Sheet1.Cells.Get(4, 6).CellType = ButtonCellType13
        Me.XssMas0_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMas0_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMas0_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssMas0_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMas0_Sheet1.ColumnHeader.Visible = False
        Me.XssMas0_Sheet1.Columns.Get(0).Width = 80.0!
        Me.XssMas0_Sheet1.Columns.Get(1).Width = 80.0!
        Me.XssMas0_Sheet1.Columns.Get(2).Width = 80.0!
        Me.XssMas0_Sheet1.Columns.Get(3).Width = 80.0!
        Me.XssMas0_Sheet1.Columns.Get(4).Width = 80.0!
        Me.XssMas0_Sheet1.Columns.Get(5).Width = 80.0!
        Me.XssMas0_Sheet1.Columns.Get(6).Width = 80.0!
        Me.XssMas0_Sheet1.RowHeader.Cells.Get(0, 0).Value = "並べ替え"
        Me.XssMas0_Sheet1.RowHeader.Cells.Get(1, 0).Value = "抽出"
        Me.XssMas0_Sheet1.RowHeader.Cells.Get(2, 0).Value = "マスター学習"
        Me.XssMas0_Sheet1.RowHeader.Cells.Get(3, 0).Value = "ユーティリティ"
        Me.XssMas0_Sheet1.RowHeader.Cells.Get(4, 0).Value = "行編集"
        Me.XssMas0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssMas0_Sheet1.RowHeader.Columns.Get(0).Width = 100.0!
        Me.XssMas0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        'MasterSpread
        Me.MasterSpread.AccessibleDescription = "XssMas1, Sheet1, Row 0, Column 0, "
        Me.MasterSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MasterSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.MasterSpread.Location = New System.Drawing.Point(0, 168)
        Me.MasterSpread.Name = "XssMas1"
        Me.MasterSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssMas1_Sheet1})
        Me.MasterSpread.Size = New System.Drawing.Size(672, 96)
        Me.MasterSpread.TabIndex = 12
        Me.MasterSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        'XssMas1_Sheet1
        Me.XssMas1_Sheet1.Reset()
        Me.XssMas1_Sheet1.SheetName = "Sheet1"
        Me.XssMas1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssMas1_Sheet1.ColumnCount = 3
        Me.XssMas1_Sheet1.RowCount = 3
        Me.XssMas1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMas1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMas1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssMas1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMas1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "マスター"
        Me.XssMas1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "マスター用覚書"
        Me.XssMas1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "予備覚書"
        Me.XssMas1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssMas1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssMas1_Sheet1.Columns.Get(0).Label = "マスター"
        Me.XssMas1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssMas1_Sheet1.Columns.Get(0).Width = 440.0!
        Me.XssMas1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssMas1_Sheet1.Columns.Get(1).Label = "マスター用覚書"
        Me.XssMas1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssMas1_Sheet1.Columns.Get(1).Width = 140.0!
        Me.XssMas1_Sheet1.Columns.Get(2).Label = "予備覚書"
        Me.XssMas1_Sheet1.Columns.Get(2).Width = 15.0!
        Me.XssMas1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssMas1_Sheet1.RowHeader.Columns.Get(0).Width = 50.0!
        Me.XssMas1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        'MasterForm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(690, 434)
        Me.Controls.Add(Me.MasterSpread)
        Me.Controls.Add(Me.PnlMid1)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "mas1"
        Me.ShowInTaskbar = False
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        Me.PnlMid1.ResumeLayout(False)
        CType(Me.InputSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssMas0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MasterSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssMas1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StaStr1 As StatusStrip
    Friend WithEvents StatusLabel As ToolStripStatusLabel
    Friend WithEvents PnlTop1 As Panel
    Friend Shadows WithEvents HelpButton As Button
    Friend WithEvents BtnEsc1 As Button
    Friend WithEvents BtnEnt1 As Button
    Friend WithEvents BtnClo1 As Button
    Friend WithEvents BtnSve1 As Button
    Friend WithEvents PnlMid1 As Panel
    Friend WithEvents InputSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssMas0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents MasterSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssMas1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
End Class
