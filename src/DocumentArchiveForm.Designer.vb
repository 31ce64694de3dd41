<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentArchiveForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentArchiveForm))
        Dim ButtonCellType5 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType6 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType5 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType6 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim TextCellType31 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType32 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType33 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GcTextBoxCellType5 As GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType = New GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType()
        Dim GcTextBoxCellType6 As GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType = New GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType()
        Dim ButtonCellType7 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType8 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.BtnCls1 = New System.Windows.Forms.Button()
        Me.SortStatusLabel = New System.Windows.Forms.Label()
        Me.DateSortGroup = New System.Windows.Forms.GroupBox()
        Me.BtnSrt4 = New System.Windows.Forms.Button()
        Me.BtnSrt3 = New System.Windows.Forms.Button()
        Me.FileNameSortGroup = New System.Windows.Forms.GroupBox()
        Me.BtnSrt2 = New System.Windows.Forms.Button()
        Me.BtnSrt1 = New System.Windows.Forms.Button()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.BtnFnd1 = New System.Windows.Forms.Button()
        Me.CriteriaSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssEle0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.BackgroundLabel = New System.Windows.Forms.Label()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FileSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssEle1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.PnlTop1.SuspendLayout()
        Me.DateSortGroup.SuspendLayout()
        Me.FileNameSortGroup.SuspendLayout()
        CType(Me.CriteriaSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssEle0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StaStr1.SuspendLayout()
        CType(Me.FileSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssEle1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.BtnCls1)
        Me.PnlTop1.Controls.Add(Me.SortStatusLabel)
        Me.PnlTop1.Controls.Add(Me.DateSortGroup)
        Me.PnlTop1.Controls.Add(Me.FileNameSortGroup)
        Me.PnlTop1.Controls.Add(Me.DescriptionLabel)
        Me.PnlTop1.Controls.Add(Me.BtnFnd1)
        Me.PnlTop1.Controls.Add(Me.CriteriaSpread)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Controls.Add(Me.BackgroundLabel)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(726, 290)
        Me.PnlTop1.TabIndex = 11
        '
        'BtnCls1
        '
        Me.BtnCls1.Image = CType(resources.GetObject("BtnCls1.Image"), System.Drawing.Image)
        Me.BtnCls1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnCls1.Location = New System.Drawing.Point(538, 8)
        Me.BtnCls1.Name = "BtnCls1"
        Me.BtnCls1.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCls1.Size = New System.Drawing.Size(109, 39)
        Me.BtnCls1.TabIndex = 32
        Me.BtnCls1.Text = "指定クリア"
        Me.BtnCls1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnCls1.UseVisualStyleBackColor = True
        '
        'SortStatusLabel
        '
        Me.SortStatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.SortStatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SortStatusLabel.ForeColor = System.Drawing.Color.Black
        Me.SortStatusLabel.Location = New System.Drawing.Point(264, 253)
        Me.SortStatusLabel.Name = "LblSrt1"
        Me.SortStatusLabel.Size = New System.Drawing.Size(114, 24)
        Me.SortStatusLabel.TabIndex = 43
        Me.SortStatusLabel.Text = "－"
        Me.SortStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateSortGroup
        '
        Me.DateSortGroup.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.DateSortGroup.Controls.Add(Me.BtnSrt4)
        Me.DateSortGroup.Controls.Add(Me.BtnSrt3)
        Me.DateSortGroup.Location = New System.Drawing.Point(519, 238)
        Me.DateSortGroup.Name = "GrpSrt2"
        Me.DateSortGroup.Size = New System.Drawing.Size(127, 43)
        Me.DateSortGroup.TabIndex = 47
        Me.DateSortGroup.TabStop = False
        Me.DateSortGroup.Text = "日時"
        '
        'BtnSrt4
        '
        Me.BtnSrt4.Location = New System.Drawing.Point(66, 15)
        Me.BtnSrt4.Name = "BtnSrt4"
        Me.BtnSrt4.Size = New System.Drawing.Size(55, 24)
        Me.BtnSrt4.TabIndex = 49
        Me.BtnSrt4.Text = "降順"
        Me.BtnSrt4.UseVisualStyleBackColor = True
        '
        'BtnSrt3
        '
        Me.BtnSrt3.Location = New System.Drawing.Point(6, 15)
        Me.BtnSrt3.Name = "BtnSrt3"
        Me.BtnSrt3.Size = New System.Drawing.Size(55, 24)
        Me.BtnSrt3.TabIndex = 48
        Me.BtnSrt3.Text = "昇順"
        Me.BtnSrt3.UseVisualStyleBackColor = True
        '
        'FileNameSortGroup
        '
        Me.FileNameSortGroup.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.FileNameSortGroup.Controls.Add(Me.BtnSrt2)
        Me.FileNameSortGroup.Controls.Add(Me.BtnSrt1)
        Me.FileNameSortGroup.Location = New System.Drawing.Point(385, 238)
        Me.FileNameSortGroup.Name = "GrpSrt1"
        Me.FileNameSortGroup.Size = New System.Drawing.Size(127, 43)
        Me.FileNameSortGroup.TabIndex = 44
        Me.FileNameSortGroup.TabStop = False
        Me.FileNameSortGroup.Text = "ファイル名"
        '
        'BtnSrt2
        '
        Me.BtnSrt2.Location = New System.Drawing.Point(66, 15)
        Me.BtnSrt2.Name = "BtnSrt2"
        Me.BtnSrt2.Size = New System.Drawing.Size(55, 24)
        Me.BtnSrt2.TabIndex = 46
        Me.BtnSrt2.Text = "降順"
        Me.BtnSrt2.UseVisualStyleBackColor = True
        '
        'BtnSrt1
        '
        Me.BtnSrt1.Location = New System.Drawing.Point(6, 15)
        Me.BtnSrt1.Name = "BtnSrt1"
        Me.BtnSrt1.Size = New System.Drawing.Size(55, 24)
        Me.BtnSrt1.TabIndex = 45
        Me.BtnSrt1.Text = "昇順"
        Me.BtnSrt1.UseVisualStyleBackColor = True
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.DescriptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DescriptionLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DescriptionLabel.ForeColor = System.Drawing.Color.MintCream
        Me.DescriptionLabel.Location = New System.Drawing.Point(125, 12)
        Me.DescriptionLabel.Name = "LblDsp1"
        Me.DescriptionLabel.Size = New System.Drawing.Size(394, 32)
        Me.DescriptionLabel.TabIndex = 31
        Me.DescriptionLabel.Text = "『見積番』で出力した 電子帳簿保存ファイルを管理できます。"
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnFnd1
        '
        Me.BtnFnd1.Image = CType(resources.GetObject("BtnFnd1.Image"), System.Drawing.Image)
        Me.BtnFnd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnFnd1.Location = New System.Drawing.Point(107, 242)
        Me.BtnFnd1.Name = "BtnFnd1"
        Me.BtnFnd1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnFnd1.Size = New System.Drawing.Size(85, 36)
        Me.BtnFnd1.TabIndex = 42
        Me.BtnFnd1.Text = "検索"
        Me.BtnFnd1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnFnd1.UseVisualStyleBackColor = True
        '
        'CriteriaSpread
        '
        Me.CriteriaSpread.AccessibleDescription = "XssEle0, Sheet1, Row 0, Column 0, "
        Me.CriteriaSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CriteriaSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.CriteriaSpread.Location = New System.Drawing.Point(12, 53)
        Me.CriteriaSpread.Name = "XssEle0"
        Me.CriteriaSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssEle0_Sheet1})
        Me.CriteriaSpread.Size = New System.Drawing.Size(704, 183)
        Me.CriteriaSpread.TabIndex = 41
        Me.CriteriaSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'XssEle0_Sheet1
        '
        Me.XssEle0_Sheet1.Reset()
        Me.XssEle0_Sheet1.SheetName = "Sheet1"
        Me.XssEle0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssEle0_Sheet1.ColumnCount = 6
        Me.XssEle0_Sheet1.RowCount = 7
        Me.XssEle0_Sheet1.Cells.Get(0, 0).ColumnSpan = 3
        ButtonCellType5.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType5.Text = "参照"
        Me.XssEle0_Sheet1.Cells.Get(0, 3).CellType = ButtonCellType5
        Me.XssEle0_Sheet1.Cells.Get(0, 4).CellType = TextCellType21
        Me.XssEle0_Sheet1.Cells.Get(0, 4).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(0, 4).Value = "『見積番』の電子帳簿保存フォルダー"
        ButtonCellType6.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType6.Text = "フォルダーを開く"
        ButtonCellType6.TextColor = System.Drawing.Color.Blue
        Me.XssEle0_Sheet1.Cells.Get(0, 5).CellType = ButtonCellType6
        Me.XssEle0_Sheet1.Cells.Get(1, 1).CellType = TextCellType22
        Me.XssEle0_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssEle0_Sheet1.Cells.Get(1, 1).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(1, 1).Value = "から"
        Me.XssEle0_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssEle0_Sheet1.Cells.Get(1, 3).CellType = TextCellType23
        Me.XssEle0_Sheet1.Cells.Get(1, 3).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(1, 3).Value = "まで"
        Me.XssEle0_Sheet1.Cells.Get(1, 4).CellType = TextCellType24
        Me.XssEle0_Sheet1.Cells.Get(1, 4).ColumnSpan = 2
        Me.XssEle0_Sheet1.Cells.Get(1, 4).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(1, 4).Value = "指定なければ全期間、片方指定ならもう一方は永久"
        Me.XssEle0_Sheet1.Cells.Get(2, 0).ColumnSpan = 4
        Me.XssEle0_Sheet1.Cells.Get(2, 4).CellType = TextCellType25
        Me.XssEle0_Sheet1.Cells.Get(2, 4).ColumnSpan = 2
        Me.XssEle0_Sheet1.Cells.Get(2, 4).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(2, 4).Value = "指定なければ全データ、指定あればその文字含むデータ"
        Me.XssEle0_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssEle0_Sheet1.Cells.Get(3, 1).CellType = TextCellType26
        Me.XssEle0_Sheet1.Cells.Get(3, 1).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(3, 1).Value = "以上"
        Me.XssEle0_Sheet1.Cells.Get(3, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssEle0_Sheet1.Cells.Get(3, 3).CellType = TextCellType27
        Me.XssEle0_Sheet1.Cells.Get(3, 3).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(3, 3).Value = "以下"
        Me.XssEle0_Sheet1.Cells.Get(3, 4).CellType = TextCellType28
        Me.XssEle0_Sheet1.Cells.Get(3, 4).ColumnSpan = 2
        Me.XssEle0_Sheet1.Cells.Get(3, 4).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(3, 4).Value = "指定なければ全金額、片方指定ならもう一方は永久"
        ComboBoxCellType5.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.None
        ComboBoxCellType5.AllowEditorVerticalAlign = True
        ComboBoxCellType5.AutoSearch = FarPoint.Win.AutoSearch.None
        ComboBoxCellType5.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType5.Items = New String() {"＜指定なし＞", "見積書", "注文請書", "納品書", "請求書", "領収書", "注文書", "受領書", "検収書", "その他"}
        ComboBoxCellType5.MaxDrop = 10
        Me.XssEle0_Sheet1.Cells.Get(4, 0).CellType = ComboBoxCellType5
        Me.XssEle0_Sheet1.Cells.Get(4, 0).ColumnSpan = 4
        Me.XssEle0_Sheet1.Cells.Get(4, 4).CellType = TextCellType29
        Me.XssEle0_Sheet1.Cells.Get(4, 4).ColumnSpan = 2
        Me.XssEle0_Sheet1.Cells.Get(4, 4).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(4, 4).Value = "＜指定なし＞なら全書類、指定あればその文字含むデータ"
        Me.XssEle0_Sheet1.Cells.Get(5, 0).ColumnSpan = 4
        Me.XssEle0_Sheet1.Cells.Get(5, 4).CellType = TextCellType30
        Me.XssEle0_Sheet1.Cells.Get(5, 4).ColumnSpan = 2
        Me.XssEle0_Sheet1.Cells.Get(5, 4).Value = "指定なければ全データ、指定あればその文字含むデータ"
        ComboBoxCellType6.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.None
        ComboBoxCellType6.AllowEditorVerticalAlign = True
        ComboBoxCellType6.AutoSearch = FarPoint.Win.AutoSearch.None
        ComboBoxCellType6.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType6.Items = New String() {"通常ファイル", "削除ファイル"}
        ComboBoxCellType6.MaxDrop = 10
        Me.XssEle0_Sheet1.Cells.Get(6, 0).CellType = ComboBoxCellType6
        Me.XssEle0_Sheet1.Cells.Get(6, 0).ColumnSpan = 4
        Me.XssEle0_Sheet1.Cells.Get(6, 4).CellType = TextCellType31
        Me.XssEle0_Sheet1.Cells.Get(6, 4).ColumnSpan = 2
        Me.XssEle0_Sheet1.Cells.Get(6, 4).Locked = True
        Me.XssEle0_Sheet1.Cells.Get(6, 4).Value = "※電帳法を考慮し、削除ファイルも物理的に削除しません。"
        Me.XssEle0_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssEle0_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssEle0_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssEle0_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssEle0_Sheet1.ColumnHeader.Rows.Get(0).Height = 25.0!
        Me.XssEle0_Sheet1.ColumnHeader.Visible = False
        Me.XssEle0_Sheet1.Columns.Get(0).CellType = TextCellType32
        Me.XssEle0_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssEle0_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssEle0_Sheet1.Columns.Get(0).Width = 110.0!
        Me.XssEle0_Sheet1.Columns.Get(1).CellType = TextCellType33
        Me.XssEle0_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssEle0_Sheet1.Columns.Get(1).Locked = False
        Me.XssEle0_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssEle0_Sheet1.Columns.Get(1).Width = 40.0!
        Me.XssEle0_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssEle0_Sheet1.Columns.Get(2).Width = 110.0!
        Me.XssEle0_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssEle0_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssEle0_Sheet1.Columns.Get(3).Width = 40.0!
        Me.XssEle0_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XssEle0_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssEle0_Sheet1.Columns.Get(4).Width = 210.0!
        Me.XssEle0_Sheet1.Columns.Get(5).Width = 100.0!
        Me.XssEle0_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssEle0_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssEle0_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssEle0_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssEle0_Sheet1.RowHeader.Cells.Get(0, 0).Value = "フォルダー"
        Me.XssEle0_Sheet1.RowHeader.Cells.Get(1, 0).Value = "日付"
        Me.XssEle0_Sheet1.RowHeader.Cells.Get(2, 0).Value = "名前"
        Me.XssEle0_Sheet1.RowHeader.Cells.Get(3, 0).Value = "金額"
        Me.XssEle0_Sheet1.RowHeader.Cells.Get(4, 0).Value = "書類"
        Me.XssEle0_Sheet1.RowHeader.Cells.Get(5, 0).Value = "検索文字"
        Me.XssEle0_Sheet1.RowHeader.Cells.Get(6, 0).Value = "ファイル"
        Me.XssEle0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssEle0_Sheet1.RowHeader.Columns.Get(0).Width = 90.0!
        Me.XssEle0_Sheet1.Rows.Get(0).Height = 25.0!
        Me.XssEle0_Sheet1.Rows.Get(0).Label = "フォルダー"
        Me.XssEle0_Sheet1.Rows.Get(1).Height = 25.0!
        Me.XssEle0_Sheet1.Rows.Get(1).Label = "日付"
        Me.XssEle0_Sheet1.Rows.Get(2).Height = 25.0!
        Me.XssEle0_Sheet1.Rows.Get(2).Label = "名前"
        Me.XssEle0_Sheet1.Rows.Get(3).Height = 25.0!
        Me.XssEle0_Sheet1.Rows.Get(3).Label = "金額"
        Me.XssEle0_Sheet1.Rows.Get(4).Height = 25.0!
        Me.XssEle0_Sheet1.Rows.Get(4).Label = "書類"
        Me.XssEle0_Sheet1.Rows.Get(5).Height = 25.0!
        Me.XssEle0_Sheet1.Rows.Get(5).Label = "検索文字"
        Me.XssEle0_Sheet1.Rows.Get(6).Height = 25.0!
        Me.XssEle0_Sheet1.Rows.Get(6).Label = "ファイル"
        Me.XssEle0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'BtnClo1
        '
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(12, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 30
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(674, 8)
        Me.HelpButton.Name = "BtnHlp1"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 33
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'BackgroundLabel
        '
        Me.BackgroundLabel.BackColor = System.Drawing.Color.Lime
        Me.BackgroundLabel.Location = New System.Drawing.Point(103, 238)
        Me.BackgroundLabel.Name = "LblBak1"
        Me.BackgroundLabel.Size = New System.Drawing.Size(94, 43)
        Me.BackgroundLabel.TabIndex = 51
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 576)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(726, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 12
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StaLbl1"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'FileSpread
        '
        Me.FileSpread.AccessibleDescription = "XssEle1, Sheet1, Row 0, Column 0, "
        Me.FileSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FileSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FileSpread.Location = New System.Drawing.Point(3, 296)
        Me.FileSpread.Name = "XssEle1"
        Me.FileSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssEle1_Sheet1})
        Me.FileSpread.Size = New System.Drawing.Size(721, 261)
        Me.FileSpread.TabIndex = 20
        Me.FileSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'XssEle1_Sheet1
        '
        Me.XssEle1_Sheet1.Reset()
        Me.XssEle1_Sheet1.SheetName = "Sheet1"
        Me.XssEle1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssEle1_Sheet1.ColumnCount = 5
        Me.XssEle1_Sheet1.RowCount = 10
        Me.XssEle1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssEle1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssEle1_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssEle1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssEle1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssEle1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssEle1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssEle1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssEle1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "ファイル名（編集不可）"
        Me.XssEle1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "日時（編集不可）"
        Me.XssEle1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "<PthFil>"
        Me.XssEle1_Sheet1.ColumnHeader.Cells.Get(0, 3).ColumnSpan = 2
        Me.XssEle1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "ファイル"
        Me.XssEle1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssEle1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssEle1_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssEle1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssEle1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        GcTextBoxCellType5.ClearCollection = True
        GcTextBoxCellType5.ReadOnly = True
        GcTextBoxCellType5.ShortcutKeys.AddRange(New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry() {New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry(System.Windows.Forms.Keys.F2, "ShortcutClear")})
        Me.XssEle1_Sheet1.Columns.Get(0).CellType = GcTextBoxCellType5
        Me.XssEle1_Sheet1.Columns.Get(0).Label = "ファイル名（編集不可）"
        Me.XssEle1_Sheet1.Columns.Get(0).Width = 410.0!
        GcTextBoxCellType6.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Left, FarPoint.Win.VerticalAlignment.Top)
        GcTextBoxCellType6.ClearCollection = True
        GcTextBoxCellType6.ReadOnly = True
        GcTextBoxCellType6.ShortcutKeys.AddRange(New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry() {New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry(System.Windows.Forms.Keys.F2, "ShortcutClear")})
        Me.XssEle1_Sheet1.Columns.Get(1).CellType = GcTextBoxCellType6
        Me.XssEle1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssEle1_Sheet1.Columns.Get(1).Label = "日時（編集不可）"
        Me.XssEle1_Sheet1.Columns.Get(1).Width = 140.0!
        Me.XssEle1_Sheet1.Columns.Get(2).Label = "<PthFil>"
        Me.XssEle1_Sheet1.Columns.Get(2).Width = 20.0!
        ButtonCellType7.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType7.Text = "削除"
        ButtonCellType7.TextColor = System.Drawing.Color.Gray
        Me.XssEle1_Sheet1.Columns.Get(3).CellType = ButtonCellType7
        Me.XssEle1_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XssEle1_Sheet1.Columns.Get(3).Label = "ファイル"
        Me.XssEle1_Sheet1.Columns.Get(3).Width = 40.0!
        ButtonCellType8.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType8.Text = "表示"
        Me.XssEle1_Sheet1.Columns.Get(4).CellType = ButtonCellType8
        Me.XssEle1_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssEle1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssEle1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.XssEle1_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssEle1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssEle1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssEle1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssEle1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssEle1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssEle1_Sheet1.RowHeader.Columns.Get(0).Width = 50.0!
        Me.XssEle1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssEle1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssEle1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssEle1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssEle1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssEle1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssEle1_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssEle1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssEle1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'DocumentArchiveForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(726, 601)
        Me.Controls.Add(Me.FileSpread)
        Me.Controls.Add(Me.StaStr1)
        Me.Controls.Add(Me.PnlTop1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "ele1"
        Me.ShowInTaskbar = False
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        Me.DateSortGroup.ResumeLayout(False)
        Me.FileNameSortGroup.ResumeLayout(False)
        CType(Me.CriteriaSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssEle0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        CType(Me.FileSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssEle1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CriteriaSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssEle0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents BtnFnd1 As System.Windows.Forms.Button
    Friend WithEvents FileSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssEle1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents FileNameSortGroup As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSrt2 As System.Windows.Forms.Button
    Friend WithEvents BtnSrt1 As System.Windows.Forms.Button
    Friend WithEvents DateSortGroup As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSrt4 As System.Windows.Forms.Button
    Friend WithEvents BtnSrt3 As System.Windows.Forms.Button
    Friend WithEvents SortStatusLabel As System.Windows.Forms.Label
    Friend WithEvents BtnCls1 As System.Windows.Forms.Button
    Friend WithEvents BackgroundLabel As System.Windows.Forms.Label
End Class
