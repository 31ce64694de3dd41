<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListChangeForm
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListChangeForm))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Me.PnlTop1 = New System.Windows.Forms.Panel
        Me.NoticeLabel = New System.Windows.Forms.Label
        Me.BtnEsc1 = New System.Windows.Forms.Button
        Me.BtnEnt1 = New System.Windows.Forms.Button
        Me.HelpButton = New System.Windows.Forms.Button
        Me.StaStr1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.SpreadGrid = New FarPoint.Win.Spread.FpSpread
        Me.XssAas1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.StartupTimer = New System.Windows.Forms.Timer(Me.components)
        Me.LblMsg1 = New System.Windows.Forms.Label
        Me.PnlTop1.SuspendLayout()
        Me.StaStr1.SuspendLayout()
        CType(Me.SpreadGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssAas1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.NoticeLabel)
        Me.PnlTop1.Controls.Add(Me.BtnEsc1)
        Me.PnlTop1.Controls.Add(Me.BtnEnt1)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(1687, 56)
        Me.PnlTop1.TabIndex = 12
        '
        'NoticeLabel
        '
        Me.NoticeLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.NoticeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NoticeLabel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NoticeLabel.ForeColor = System.Drawing.Color.MintCream
        Me.NoticeLabel.Location = New System.Drawing.Point(232, 15)
        Me.NoticeLabel.Name = "LblDsp1"
        Me.NoticeLabel.Size = New System.Drawing.Size(445, 27)
        Me.NoticeLabel.TabIndex = 62
        Me.NoticeLabel.Text = "データ量により 処理に時間を要することがありますので、ご留意ください。"
        Me.NoticeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnEsc1
        '
        Me.BtnEsc1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnEsc1.Image = CType(resources.GetObject("BtnEsc1.Image"), System.Drawing.Image)
        Me.BtnEsc1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEsc1.Location = New System.Drawing.Point(120, 8)
        Me.BtnEsc1.Name = "BtnEsc1"
        Me.BtnEsc1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEsc1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEsc1.TabIndex = 52
        Me.BtnEsc1.Text = "取消"
        Me.BtnEsc1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnEsc1.UseVisualStyleBackColor = True
        '
        'BtnEnt1
        '
        Me.BtnEnt1.Image = CType(resources.GetObject("BtnEnt1.Image"), System.Drawing.Image)
        Me.BtnEnt1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEnt1.Location = New System.Drawing.Point(16, 8)
        Me.BtnEnt1.Name = "BtnEnt1"
        Me.BtnEnt1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEnt1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEnt1.TabIndex = 51
        Me.BtnEnt1.Text = "決定"
        Me.BtnEnt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnEnt1.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(1635, 8)
        Me.HelpButton.Name = "BtnHlp1"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 61
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 463)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(1687, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 11
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StaLbl1"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'SpreadGrid
        '
        Me.SpreadGrid.AccessibleDescription = "XssAas1, Sheet1, Row 0, Column 0, "
        Me.SpreadGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SpreadGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.SpreadGrid.Location = New System.Drawing.Point(4, 62)
        Me.SpreadGrid.Name = "XssAas1"
        Me.SpreadGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssAas1_Sheet1})
        Me.SpreadGrid.Size = New System.Drawing.Size(1671, 176)
        Me.SpreadGrid.TabIndex = 31
        Me.SpreadGrid.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.SpreadGrid.Visible = False
        Me.SpreadGrid.SetViewportLeftColumn(0, 0, 20)
        '
        'XssAas1_Sheet1
        '
        Me.XssAas1_Sheet1.Reset()
        Me.XssAas1_Sheet1.SheetName = "Sheet1"
        Me.XssAas1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssAas1_Sheet1.ColumnCount = 86
        Me.XssAas1_Sheet1.RowCount = 5
        Me.XssAas1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAas1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAas1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssAas1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "<条件検索>"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "文字1"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 36).Value = "文字36"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 37).Value = "日付1"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 48).Value = "日付12"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 49).Value = "数値1"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 60).Value = "数値12"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 61).Value = "チェック1"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 72).Value = "チェック12"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 73).Value = "履歴行数"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 74).Value = "履歴チェック数"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 75).Value = "履歴最後日付"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 76).Value = "履歴累計数値"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 77).Value = "<!>"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 78).Value = "<!>"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 79).Value = "<!>"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 80).Value = "更新日"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 81).Value = "<!>"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 82).Value = "<!>"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 83).Value = "<!>"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 84).Value = "<idz>"
        Me.XssAas1_Sheet1.ColumnHeader.Cells.Get(0, 85).Value = "変更"
        Me.XssAas1_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.XssAas1_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.White
        Me.XssAas1_Sheet1.Columns.Get(0).CellType = TextCellType1
        Me.XssAas1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(0).Label = "<条件検索>"
        Me.XssAas1_Sheet1.Columns.Get(0).Locked = False
        Me.XssAas1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(0).Width = 20.0!
        Me.XssAas1_Sheet1.Columns.Get(1).Label = "文字1"
        Me.XssAas1_Sheet1.Columns.Get(1).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(2).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(3).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(4).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(5).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(6).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(7).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(8).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(9).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(10).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(11).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(12).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(13).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(14).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(15).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(16).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(17).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(18).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(19).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(20).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(21).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(22).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(23).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(24).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(25).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(26).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(27).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(28).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(29).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(30).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(31).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(32).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(33).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(34).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(35).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(36).Label = "文字36"
        Me.XssAas1_Sheet1.Columns.Get(36).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(37).Label = "日付1"
        Me.XssAas1_Sheet1.Columns.Get(37).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(38).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(39).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(40).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(41).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(42).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(43).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(44).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(45).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(46).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(47).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(48).Label = "日付12"
        Me.XssAas1_Sheet1.Columns.Get(48).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(49).Label = "数値1"
        Me.XssAas1_Sheet1.Columns.Get(49).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(50).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(51).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(52).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(53).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(54).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(55).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(56).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(57).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(58).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(59).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(60).Label = "数値12"
        Me.XssAas1_Sheet1.Columns.Get(60).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(61).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(61).Label = "チェック1"
        Me.XssAas1_Sheet1.Columns.Get(61).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(62).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(62).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(63).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(63).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(64).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(64).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(65).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(65).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(66).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(66).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(67).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(67).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(68).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(68).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(69).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(69).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(70).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(70).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(71).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(71).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(72).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(72).Label = "チェック12"
        Me.XssAas1_Sheet1.Columns.Get(72).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(73).Label = "履歴行数"
        Me.XssAas1_Sheet1.Columns.Get(73).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(74).Label = "履歴チェック数"
        Me.XssAas1_Sheet1.Columns.Get(74).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(75).Label = "履歴最後日付"
        Me.XssAas1_Sheet1.Columns.Get(75).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(76).Label = "履歴累計数値"
        Me.XssAas1_Sheet1.Columns.Get(76).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(77).Label = "<!>"
        Me.XssAas1_Sheet1.Columns.Get(77).Width = 20.0!
        Me.XssAas1_Sheet1.Columns.Get(78).Label = "<!>"
        Me.XssAas1_Sheet1.Columns.Get(78).Width = 20.0!
        Me.XssAas1_Sheet1.Columns.Get(79).Label = "<!>"
        Me.XssAas1_Sheet1.Columns.Get(79).Width = 20.0!
        Me.XssAas1_Sheet1.Columns.Get(80).CellType = TextCellType2
        Me.XssAas1_Sheet1.Columns.Get(80).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssAas1_Sheet1.Columns.Get(80).Label = "更新日"
        Me.XssAas1_Sheet1.Columns.Get(80).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(80).Width = 30.0!
        Me.XssAas1_Sheet1.Columns.Get(81).CellType = TextCellType3
        Me.XssAas1_Sheet1.Columns.Get(81).Label = "<!>"
        Me.XssAas1_Sheet1.Columns.Get(81).Width = 20.0!
        Me.XssAas1_Sheet1.Columns.Get(82).CellType = TextCellType4
        Me.XssAas1_Sheet1.Columns.Get(82).Label = "<!>"
        Me.XssAas1_Sheet1.Columns.Get(82).Width = 20.0!
        Me.XssAas1_Sheet1.Columns.Get(83).CellType = TextCellType5
        Me.XssAas1_Sheet1.Columns.Get(83).Label = "<!>"
        Me.XssAas1_Sheet1.Columns.Get(83).Width = 20.0!
        Me.XssAas1_Sheet1.Columns.Get(84).CellType = TextCellType6
        Me.XssAas1_Sheet1.Columns.Get(84).Label = "<idz>"
        Me.XssAas1_Sheet1.Columns.Get(84).Width = 20.0!
        Me.XssAas1_Sheet1.Columns.Get(85).CellType = CheckBoxCellType1
        Me.XssAas1_Sheet1.Columns.Get(85).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAas1_Sheet1.Columns.Get(85).Label = "変更"
        Me.XssAas1_Sheet1.Columns.Get(85).Width = 20.0!
        Me.XssAas1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAas1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAas1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssAas1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAas1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssAas1_Sheet1.RowHeader.Columns.Get(0).Width = 50.0!
        Me.XssAas1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'StartupTimer
        '
        '
        'LblMsg1
        '
        Me.LblMsg1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.LblMsg1.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMsg1.ForeColor = System.Drawing.Color.Honeydew
        Me.LblMsg1.Location = New System.Drawing.Point(651, 140)
        Me.LblMsg1.Name = "LblMsg1"
        Me.LblMsg1.Size = New System.Drawing.Size(384, 208)
        Me.LblMsg1.TabIndex = 32
        Me.LblMsg1.Text = "一覧変更データ処理中です・・・" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "一覧変更データ作成には時間を要しますので、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "お待ちいただけますよう お願い申し" & _
            "あげます。"
        Me.LblMsg1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListChangeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1687, 488)
        Me.Controls.Add(Me.LblMsg1)
        Me.Controls.Add(Me.SpreadGrid)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "chg1"
        Me.ShowInTaskbar = False
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        CType(Me.SpreadGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssAas1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SpreadGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssAas1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents BtnEsc1 As System.Windows.Forms.Button
    Friend WithEvents BtnEnt1 As System.Windows.Forms.Button
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    Friend WithEvents StartupTimer As System.Windows.Forms.Timer
    Friend WithEvents LblMsg1 As System.Windows.Forms.Label
End Class
