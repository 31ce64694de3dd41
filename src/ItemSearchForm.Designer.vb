<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemSearchForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemSearchForm))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.FilterClearButton = New System.Windows.Forms.Button()
        Me.FilterStatusLabel = New System.Windows.Forms.Label()
        Me.BarcodeGroup = New System.Windows.Forms.GroupBox()
        Me.BarcodeCheckButton = New System.Windows.Forms.Button()
        Me.BarcodeTextBox = New System.Windows.Forms.TextBox()
        Me.BarcodeClearButton = New System.Windows.Forms.Button()
        Me.QuickSearchGroup = New System.Windows.Forms.GroupBox()
        Me.QuickSearchClearButton = New System.Windows.Forms.Button()
        Me.QuickSearchButton = New System.Windows.Forms.Button()
        Me.QuickSearchTextBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchItemButton = New System.Windows.Forms.Button()
        Me.QuickSearchLabel = New System.Windows.Forms.Label()
        Me.GroupChangeButton = New System.Windows.Forms.Button()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.CustomizationLabel = New System.Windows.Forms.Label()
        Me.ResultSpread = New FarPoint.Win.Spread.FpSpread()
        Me.ResultSpread_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TopPanel.SuspendLayout()
        Me.FilterGroup.SuspendLayout()
        Me.BarcodeGroup.SuspendLayout()
        Me.QuickSearchGroup.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        CType(Me.ResultSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TopPanel
        '
        Me.TopPanel.Controls.Add(Me.FilterGroup)
        Me.TopPanel.Controls.Add(Me.BarcodeGroup)
        Me.TopPanel.Controls.Add(Me.QuickSearchGroup)
        Me.TopPanel.Controls.Add(Me.GroupChangeButton)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(1791, 55)
        Me.TopPanel.TabIndex = 3
        '
        'FilterGroup
        '
        Me.FilterGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.FilterGroup.Controls.Add(Me.FilterClearButton)
        Me.FilterGroup.Controls.Add(Me.FilterStatusLabel)
        Me.FilterGroup.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FilterGroup.Location = New System.Drawing.Point(150, 4)
        Me.FilterGroup.Name = "FilterGroup"
        Me.FilterGroup.Size = New System.Drawing.Size(202, 44)
        Me.FilterGroup.TabIndex = 31
        Me.FilterGroup.TabStop = False
        Me.FilterGroup.Text = "▼ 各絞り込み"
        '
        'FilterClearButton
        '
        Me.FilterClearButton.Enabled = False
        Me.FilterClearButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FilterClearButton.Location = New System.Drawing.Point(148, 16)
        Me.FilterClearButton.Name = "FilterClearButton"
        Me.FilterClearButton.Size = New System.Drawing.Size(48, 24)
        Me.FilterClearButton.TabIndex = 1
        Me.FilterClearButton.Text = "解除"
        Me.FilterClearButton.UseVisualStyleBackColor = True
        '
        'FilterStatusLabel
        '
        Me.FilterStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.FilterStatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FilterStatusLabel.ForeColor = System.Drawing.Color.Black
        Me.FilterStatusLabel.Location = New System.Drawing.Point(8, 16)
        Me.FilterStatusLabel.Name = "FilterStatusLabel"
        Me.FilterStatusLabel.Size = New System.Drawing.Size(138, 24)
        Me.FilterStatusLabel.TabIndex = 0
        Me.FilterStatusLabel.Text = "未実行"
        Me.FilterStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BarcodeGroup
        '
        Me.BarcodeGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.BarcodeGroup.Controls.Add(Me.BarcodeCheckButton)
        Me.BarcodeGroup.Controls.Add(Me.BarcodeTextBox)
        Me.BarcodeGroup.Controls.Add(Me.BarcodeClearButton)
        Me.BarcodeGroup.Location = New System.Drawing.Point(834, 4)
        Me.BarcodeGroup.Name = "BarcodeGroup"
        Me.BarcodeGroup.Size = New System.Drawing.Size(237, 44)
        Me.BarcodeGroup.TabIndex = 33
        Me.BarcodeGroup.TabStop = False
        Me.BarcodeGroup.Text = "▼ バーコード照合"
        '
        'BarcodeCheckButton
        '
        Me.BarcodeCheckButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BarcodeCheckButton.Location = New System.Drawing.Point(184, 16)
        Me.BarcodeCheckButton.Name = "BarcodeCheckButton"
        Me.BarcodeCheckButton.Size = New System.Drawing.Size(48, 24)
        Me.BarcodeCheckButton.TabIndex = 6
        Me.BarcodeCheckButton.Text = "照合"
        Me.BarcodeCheckButton.UseVisualStyleBackColor = True
        '
        'BarcodeTextBox
        '
        Me.BarcodeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BarcodeTextBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BarcodeTextBox.Location = New System.Drawing.Point(54, 17)
        Me.BarcodeTextBox.Name = "BarcodeTextBox"
        Me.BarcodeTextBox.Size = New System.Drawing.Size(130, 22)
        Me.BarcodeTextBox.TabIndex = 5
        '
        'BarcodeClearButton
        '
        Me.BarcodeClearButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BarcodeClearButton.Location = New System.Drawing.Point(6, 16)
        Me.BarcodeClearButton.Name = "BarcodeClearButton"
        Me.BarcodeClearButton.Size = New System.Drawing.Size(48, 24)
        Me.BarcodeClearButton.TabIndex = 4
        Me.BarcodeClearButton.Text = "クリア"
        Me.BarcodeClearButton.UseVisualStyleBackColor = True
        '
        'QuickSearchGroup
        '
        Me.QuickSearchGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.QuickSearchGroup.Controls.Add(Me.QuickSearchClearButton)
        Me.QuickSearchGroup.Controls.Add(Me.QuickSearchButton)
        Me.QuickSearchGroup.Controls.Add(Me.QuickSearchTextBox)
        Me.QuickSearchGroup.Controls.Add(Me.QuickSearchItemButton)
        Me.QuickSearchGroup.Controls.Add(Me.QuickSearchLabel)
        Me.QuickSearchGroup.Location = New System.Drawing.Point(358, 4)
        Me.QuickSearchGroup.Name = "QuickSearchGroup"
        Me.QuickSearchGroup.Size = New System.Drawing.Size(470, 44)
        Me.QuickSearchGroup.TabIndex = 32
        Me.QuickSearchGroup.TabStop = False
        Me.QuickSearchGroup.Text = "▼ 一発検索"
        '
        'QuickSearchClearButton
        '
        Me.QuickSearchClearButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QuickSearchClearButton.Location = New System.Drawing.Point(209, 16)
        Me.QuickSearchClearButton.Name = "QuickSearchClearButton"
        Me.QuickSearchClearButton.Size = New System.Drawing.Size(48, 24)
        Me.QuickSearchClearButton.TabIndex = 3
        Me.QuickSearchClearButton.Text = "クリア"
        Me.QuickSearchClearButton.UseVisualStyleBackColor = True
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QuickSearchButton.Location = New System.Drawing.Point(417, 16)
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.QuickSearchButton.Size = New System.Drawing.Size(48, 24)
        Me.QuickSearchButton.TabIndex = 5
        Me.QuickSearchButton.Text = "検索"
        Me.QuickSearchButton.UseVisualStyleBackColor = True
        '
        'QuickSearchTextBox
        '
        Me.QuickSearchTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.QuickSearchTextBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QuickSearchTextBox.Location = New System.Drawing.Point(257, 17)
        Me.QuickSearchTextBox.Name = "QuickSearchTextBox"
        Me.QuickSearchTextBox.Size = New System.Drawing.Size(160, 22)
        Me.QuickSearchTextBox.TabIndex = 4
        '
        'QuickSearchItemButton
        '
        Me.QuickSearchItemButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QuickSearchItemButton.Location = New System.Drawing.Point(153, 16)
        Me.QuickSearchItemButton.Name = "QuickSearchItemButton"
        Me.QuickSearchItemButton.Size = New System.Drawing.Size(48, 24)
        Me.QuickSearchItemButton.TabIndex = 2
        Me.QuickSearchItemButton.Text = "項目"
        Me.QuickSearchItemButton.UseVisualStyleBackColor = True
        '
        'QuickSearchLabel
        '
        Me.QuickSearchLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.QuickSearchLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.QuickSearchLabel.ForeColor = System.Drawing.Color.Black
        Me.QuickSearchLabel.Location = New System.Drawing.Point(6, 16)
        Me.QuickSearchLabel.Name = "QuickSearchLabel"
        Me.QuickSearchLabel.Size = New System.Drawing.Size(146, 24)
        Me.QuickSearchLabel.TabIndex = 1
        Me.QuickSearchLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupChangeButton
        '
        Me.GroupChangeButton.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupChangeButton.Image = CType(resources.GetObject("BtnGrp1.Image"), System.Drawing.Image)
        Me.GroupChangeButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GroupChangeButton.Location = New System.Drawing.Point(8, 8)
        Me.GroupChangeButton.Name = "GroupChangeButton"
        Me.GroupChangeButton.Size = New System.Drawing.Size(136, 40)
        Me.GroupChangeButton.TabIndex = 28
        Me.GroupChangeButton.Text = "グループ変更"
        Me.GroupChangeButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GroupChangeButton.UseVisualStyleBackColor = True
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.CustomizationLabel)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 390)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(1791, 47)
        Me.BottomPanel.TabIndex = 31
        Me.BottomPanel.Visible = False
        '
        'CustomizationLabel
        '
        Me.CustomizationLabel.AutoSize = True
        Me.CustomizationLabel.BackColor = System.Drawing.Color.Orchid
        Me.CustomizationLabel.Location = New System.Drawing.Point(25, 16)
        Me.CustomizationLabel.Name = "CustomizationLabel"
        Me.CustomizationLabel.Size = New System.Drawing.Size(167, 13)
        Me.CustomizationLabel.TabIndex = 0
        Me.CustomizationLabel.Text = "＜将来のカスタマイズ開発用＞"
        '
        'ResultSpread
        '
        Me.ResultSpread.AccessibleDescription = "ResultSpread, Sheet1, Row 0, Column 0, "
        Me.ResultSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ResultSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.ResultSpread.Location = New System.Drawing.Point(8, 61)
        Me.ResultSpread.Name = "ResultSpread"
        Me.ResultSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.ResultSpread_Sheet1})
        Me.ResultSpread.Size = New System.Drawing.Size(1771, 176)
        Me.ResultSpread.TabIndex = 32
        Me.ResultSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ResultSpread_Sheet1
        '
        Me.ResultSpread_Sheet1.Reset()
        Me.ResultSpread_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.ResultSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.ResultSpread_Sheet1.ColumnCount = 85
        Me.ResultSpread_Sheet1.RowCount = 5
        Me.ResultSpread_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.ResultSpread_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ResultSpread_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.ResultSpread_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "<条件検索>"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "文字1"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 36).Value = "文字36"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 37).Value = "日付1"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 48).Value = "日付12"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 49).Value = "数値1"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 60).Value = "数値12"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 61).Value = "チェック1"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 72).Value = "チェック12"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 73).Value = "履歴行数"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 74).Value = "履歴チェック数"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 75).Value = "履歴最後日付"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 76).Value = "履歴累計数値"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 77).Value = "<!>"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 78).Value = "<!>"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 79).Value = "<!>"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 80).Value = "更新日"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 81).Value = "<!>"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 82).Value = "<!>"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 83).Value = "<!>"
        Me.ResultSpread_Sheet1.ColumnHeader.Cells.Get(0, 84).Value = "<idz>"
        Me.ResultSpread_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.ResultSpread_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.White
        Me.ResultSpread_Sheet1.Columns.Get(0).CellType = TextCellType1
        Me.ResultSpread_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(0).Label = "<条件検索>"
        Me.ResultSpread_Sheet1.Columns.Get(0).Locked = False
        Me.ResultSpread_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(0).Width = 20.0!
        Me.ResultSpread_Sheet1.Columns.Get(1).Label = "文字1"
        Me.ResultSpread_Sheet1.Columns.Get(1).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(2).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(3).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(4).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(5).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(6).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(7).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(8).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(9).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(10).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(11).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(12).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(13).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(14).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(15).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(16).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(17).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(18).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(19).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(20).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(21).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(22).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(23).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(24).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(25).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(26).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(27).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(28).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(29).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(30).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(31).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(32).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(33).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(34).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(35).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(36).Label = "文字36"
        Me.ResultSpread_Sheet1.Columns.Get(36).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(37).Label = "日付1"
        Me.ResultSpread_Sheet1.Columns.Get(37).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(38).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(39).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(40).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(41).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(42).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(43).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(44).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(45).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(46).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(47).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(48).Label = "日付12"
        Me.ResultSpread_Sheet1.Columns.Get(48).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(49).Label = "数値1"
        Me.ResultSpread_Sheet1.Columns.Get(49).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(50).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(51).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(52).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(53).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(54).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(55).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(56).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(57).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(58).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(59).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(60).Label = "数値12"
        Me.ResultSpread_Sheet1.Columns.Get(60).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(61).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(61).Label = "チェック1"
        Me.ResultSpread_Sheet1.Columns.Get(61).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(62).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(62).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(63).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(63).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(64).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(64).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(65).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(65).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(66).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(66).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(67).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(67).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(68).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(68).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(69).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(69).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(70).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(70).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(71).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(71).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(72).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(72).Label = "チェック12"
        Me.ResultSpread_Sheet1.Columns.Get(72).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(73).Label = "履歴行数"
        Me.ResultSpread_Sheet1.Columns.Get(73).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(74).Label = "履歴チェック数"
        Me.ResultSpread_Sheet1.Columns.Get(74).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(75).Label = "履歴最後日付"
        Me.ResultSpread_Sheet1.Columns.Get(75).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(76).Label = "履歴累計数値"
        Me.ResultSpread_Sheet1.Columns.Get(76).Width = 30.0!
        Me.ResultSpread_Sheet1.Columns.Get(77).Label = "<!>"
        Me.ResultSpread_Sheet1.Columns.Get(77).Width = 20.0!
        Me.ResultSpread_Sheet1.Columns.Get(78).Label = "<!>"
        Me.ResultSpread_Sheet1.Columns.Get(78).Width = 20.0!
        Me.ResultSpread_Sheet1.Columns.Get(79).Label = "<!>"
        Me.ResultSpread_Sheet1.Columns.Get(79).Width = 20.0!
        Me.ResultSpread_Sheet1.Columns.Get(80).CellType = TextCellType2
        Me.ResultSpread_Sheet1.Columns.Get(80).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.ResultSpread_Sheet1.Columns.Get(80).Label = "更新日"
        Me.ResultSpread_Sheet1.Columns.Get(80).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ResultSpread_Sheet1.Columns.Get(81).CellType = TextCellType3
        Me.ResultSpread_Sheet1.Columns.Get(81).Label = "<!>"
        Me.ResultSpread_Sheet1.Columns.Get(81).Width = 20.0!
        Me.ResultSpread_Sheet1.Columns.Get(82).CellType = TextCellType4
        Me.ResultSpread_Sheet1.Columns.Get(82).Label = "<!>"
        Me.ResultSpread_Sheet1.Columns.Get(82).Width = 20.0!
        Me.ResultSpread_Sheet1.Columns.Get(83).CellType = TextCellType5
        Me.ResultSpread_Sheet1.Columns.Get(83).Label = "<!>"
        Me.ResultSpread_Sheet1.Columns.Get(83).Width = 20.0!
        Me.ResultSpread_Sheet1.Columns.Get(84).CellType = TextCellType6
        Me.ResultSpread_Sheet1.Columns.Get(84).Label = "<idz>"
        Me.ResultSpread_Sheet1.Columns.Get(84).Width = 20.0!
        Me.ResultSpread_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.ResultSpread_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ResultSpread_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.ResultSpread_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.ResultSpread_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.ResultSpread_Sheet1.RowHeader.Columns.Get(0).Width = 50.0!
        Me.ResultSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'ItemSearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1791, 437)
        Me.Controls.Add(Me.ResultSpread)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.TopPanel)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "aas1"
        Me.TopPanel.ResumeLayout(False)
        Me.FilterGroup.ResumeLayout(False)
        Me.BarcodeGroup.ResumeLayout(False)
        Me.BarcodeGroup.PerformLayout()
        Me.QuickSearchGroup.ResumeLayout(False)
        Me.QuickSearchGroup.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        CType(Me.ResultSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents GroupChangeButton As System.Windows.Forms.Button
    Friend WithEvents QuickSearchGroup As System.Windows.Forms.GroupBox
    Friend WithEvents QuickSearchLabel As System.Windows.Forms.Label
    Friend WithEvents QuickSearchButton As System.Windows.Forms.Button
    Friend WithEvents QuickSearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchItemButton As System.Windows.Forms.Button
    Friend WithEvents QuickSearchClearButton As System.Windows.Forms.Button
    Friend WithEvents BarcodeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents BarcodeCheckButton As System.Windows.Forms.Button
    Friend WithEvents BarcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BarcodeClearButton As System.Windows.Forms.Button
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CustomizationLabel As System.Windows.Forms.Label
    Friend WithEvents ResultSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ResultSpread_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FilterClearButton As System.Windows.Forms.Button
    Friend WithEvents FilterStatusLabel As System.Windows.Forms.Label
End Class
