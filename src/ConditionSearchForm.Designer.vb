<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConditionSearchForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConditionSearchForm))
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType9 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ComboBoxCellType39 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType40 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType41 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim ButtonCellType10 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType11 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType42 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType43 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.PromptLabel = New System.Windows.Forms.Label()
        Me.BtnEsc1 = New System.Windows.Forms.Button()
        Me.BtnEnt1 = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.XssStr1 = New FarPoint.Win.Spread.FpSpread()
        Me.XssStr1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.DateSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssDte1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.XssNum1 = New FarPoint.Win.Spread.FpSpread()
        Me.XssNum1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.CheckSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssChk1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.XssStrX = New FarPoint.Win.Spread.FpSpread()
        Me.XssStrX_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.BulkDateSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssDteX_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.PnlTop1.SuspendLayout()
        Me.StaStr1.SuspendLayout()
        CType(Me.XssStr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssStr1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssDte1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssNum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssNum1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssChk1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssStrX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssStrX_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BulkDateSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssDteX_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.PromptLabel)
        Me.PnlTop1.Controls.Add(Me.BtnEsc1)
        Me.PnlTop1.Controls.Add(Me.BtnEnt1)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(754, 56)
        Me.PnlTop1.TabIndex = 13
        '
        'PromptLabel
        '
        Me.PromptLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.PromptLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PromptLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PromptLabel.ForeColor = System.Drawing.Color.MintCream
        Me.PromptLabel.Location = New System.Drawing.Point(239, 12)
        Me.PromptLabel.Name = "LblDsp1"
        Me.PromptLabel.Size = New System.Drawing.Size(429, 32)
        Me.PromptLabel.TabIndex = 92
        Me.PromptLabel.Text = "？？？"
        Me.PromptLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnEsc1
        '
        Me.BtnEsc1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnEsc1.Image = CType(resources.GetObject("BtnEsc1.Image"), System.Drawing.Image)
        Me.BtnEsc1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEsc1.Location = New System.Drawing.Point(116, 8)
        Me.BtnEsc1.Name = "BtnEsc1"
        Me.BtnEsc1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEsc1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEsc1.TabIndex = 90
        Me.BtnEsc1.Text = "取消"
        Me.BtnEsc1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnEsc1.UseVisualStyleBackColor = True
        '
        'BtnEnt1
        '
        Me.BtnEnt1.Image = CType(resources.GetObject("BtnEnt1.Image"), System.Drawing.Image)
        Me.BtnEnt1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEnt1.Location = New System.Drawing.Point(12, 8)
        Me.BtnEnt1.Name = "BtnEnt1"
        Me.BtnEnt1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEnt1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEnt1.TabIndex = 89
        Me.BtnEnt1.Text = "決定"
        Me.BtnEnt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnEnt1.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(702, 8)
        Me.HelpButton.Name = "BtnHlp1"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 91
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 559)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(754, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 14
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StaLbl1"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'XssStr1
        '
        Me.XssStr1.AccessibleDescription = "XssSch1, Sheet1, Row 0, Column 0, "
        Me.XssStr1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.XssStr1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.XssStr1.Location = New System.Drawing.Point(11, 62)
        Me.XssStr1.Name = "XssStr1"
        Me.XssStr1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssStr1_Sheet1})
        Me.XssStr1.Size = New System.Drawing.Size(731, 64)
        Me.XssStr1.TabIndex = 15
        Me.XssStr1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.XssStr1.Visible = False
        '
        'XssStr1_Sheet1
        '
        Me.XssStr1_Sheet1.Reset()
        Me.XssStr1_Sheet1.SheetName = "Sheet1"
        Me.XssStr1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssStr1_Sheet1.ColumnCount = 3
        Me.XssStr1_Sheet1.RowCount = 1
        Me.XssStr1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStr1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStr1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssStr1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStr1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "条件検索文字"
        Me.XssStr1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "マスター"
        Me.XssStr1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "条件指定"
        Me.XssStr1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssStr1_Sheet1.Columns.Get(0).CellType = TextCellType3
        Me.XssStr1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssStr1_Sheet1.Columns.Get(0).Label = "条件検索文字"
        Me.XssStr1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssStr1_Sheet1.Columns.Get(0).Width = 300.0!
        ButtonCellType9.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType9.Text = "呼出"
        Me.XssStr1_Sheet1.Columns.Get(1).CellType = ButtonCellType9
        Me.XssStr1_Sheet1.Columns.Get(1).Label = "マスター"
        ComboBoxCellType39.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType39.AllowEditorVerticalAlign = True
        ComboBoxCellType39.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType39.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType39.Items = New String() {"－", "左記文字を含む", "左記文字を含まない", "空欄", "空欄以外"}
        Me.XssStr1_Sheet1.Columns.Get(2).CellType = ComboBoxCellType39
        Me.XssStr1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssStr1_Sheet1.Columns.Get(2).Label = "条件指定"
        Me.XssStr1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssStr1_Sheet1.Columns.Get(2).Width = 160.0!
        Me.XssStr1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStr1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStr1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssStr1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStr1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssStr1_Sheet1.RowHeader.Columns.Get(0).Width = 200.0!
        Me.XssStr1_Sheet1.Rows.Get(0).Height = 25.0!
        Me.XssStr1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'DateSpread
        '
        Me.DateSpread.AccessibleDescription = "XssDte1, Sheet1, Row 0, Column 0, "
        Me.DateSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DateSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.DateSpread.Location = New System.Drawing.Point(12, 147)
        Me.DateSpread.Name = "XssDte1"
        Me.DateSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssDte1_Sheet1})
        Me.DateSpread.Size = New System.Drawing.Size(731, 64)
        Me.DateSpread.TabIndex = 16
        Me.DateSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.DateSpread.Visible = False
        '
        'XssDte1_Sheet1
        '
        Me.XssDte1_Sheet1.Reset()
        Me.XssDte1_Sheet1.SheetName = "Sheet1"
        Me.XssDte1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssDte1_Sheet1.ColumnCount = 4
        Me.XssDte1_Sheet1.RowCount = 1
        Me.XssDte1_Sheet1.Cells.Get(0, 1).CellType = TextCellType4
        Me.XssDte1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssDte1_Sheet1.Cells.Get(0, 1).Locked = True
        Me.XssDte1_Sheet1.Cells.Get(0, 1).Value = "～"
        Me.XssDte1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssDte1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssDte1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssDte1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssDte1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssDte1_Sheet1.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 3
        Me.XssDte1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "条件検索日付"
        Me.XssDte1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "条件指定"
        Me.XssDte1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssDte1_Sheet1.Columns.Get(0).CellType = TextCellType5
        Me.XssDte1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssDte1_Sheet1.Columns.Get(0).Label = "条件検索日付"
        Me.XssDte1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssDte1_Sheet1.Columns.Get(0).Width = 140.0!
        Me.XssDte1_Sheet1.Columns.Get(1).CellType = TextCellType6
        Me.XssDte1_Sheet1.Columns.Get(1).Locked = True
        Me.XssDte1_Sheet1.Columns.Get(1).Width = 40.0!
        Me.XssDte1_Sheet1.Columns.Get(2).Width = 140.0!
        ComboBoxCellType40.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType40.AllowEditorVerticalAlign = True
        ComboBoxCellType40.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType40.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType40.Items = New String() {"－", "左記範囲内の日付", "左記範囲外の日付", "空欄", "空欄以外", "1月のみ検索", "2月のみ検索", "3月のみ検索", "4月のみ検索", "5月のみ検索", "6月のみ検索", "7月のみ検索", "8月のみ検索", "9月のみ検索", "10月のみ検索", "11月のみ検索", "12月のみ検索"}
        ComboBoxCellType40.MaxDrop = 17
        Me.XssDte1_Sheet1.Columns.Get(3).CellType = ComboBoxCellType40
        Me.XssDte1_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssDte1_Sheet1.Columns.Get(3).Label = "条件指定"
        Me.XssDte1_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssDte1_Sheet1.Columns.Get(3).Width = 200.0!
        Me.XssDte1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssDte1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssDte1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssDte1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssDte1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssDte1_Sheet1.RowHeader.Columns.Get(0).Width = 200.0!
        Me.XssDte1_Sheet1.Rows.Get(0).Height = 25.0!
        Me.XssDte1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'XssNum1
        '
        Me.XssNum1.AccessibleDescription = "XssSch3, Sheet1, Row 0, Column 0, "
        Me.XssNum1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.XssNum1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.XssNum1.Location = New System.Drawing.Point(12, 228)
        Me.XssNum1.Name = "XssNum1"
        Me.XssNum1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssNum1_Sheet1})
        Me.XssNum1.Size = New System.Drawing.Size(731, 64)
        Me.XssNum1.TabIndex = 17
        Me.XssNum1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.XssNum1.Visible = False
        '
        'XssNum1_Sheet1
        '
        Me.XssNum1_Sheet1.Reset()
        Me.XssNum1_Sheet1.SheetName = "Sheet1"
        Me.XssNum1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssNum1_Sheet1.ColumnCount = 5
        Me.XssNum1_Sheet1.RowCount = 1
        Me.XssNum1_Sheet1.Cells.Get(0, 1).CellType = TextCellType7
        Me.XssNum1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssNum1_Sheet1.Cells.Get(0, 1).Locked = True
        Me.XssNum1_Sheet1.Cells.Get(0, 1).Value = "以上"
        Me.XssNum1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssNum1_Sheet1.Cells.Get(0, 3).CellType = TextCellType8
        Me.XssNum1_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssNum1_Sheet1.Cells.Get(0, 3).Locked = True
        Me.XssNum1_Sheet1.Cells.Get(0, 3).Value = "以下"
        Me.XssNum1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssNum1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssNum1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssNum1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssNum1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssNum1_Sheet1.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 4
        Me.XssNum1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "条件検索数値"
        Me.XssNum1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "条件指定"
        Me.XssNum1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssNum1_Sheet1.Columns.Get(0).CellType = TextCellType9
        Me.XssNum1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssNum1_Sheet1.Columns.Get(0).Label = "条件検索数値"
        Me.XssNum1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssNum1_Sheet1.Columns.Get(0).Width = 130.0!
        Me.XssNum1_Sheet1.Columns.Get(1).CellType = TextCellType10
        Me.XssNum1_Sheet1.Columns.Get(1).Locked = False
        Me.XssNum1_Sheet1.Columns.Get(1).Width = 45.0!
        Me.XssNum1_Sheet1.Columns.Get(2).Width = 120.0!
        Me.XssNum1_Sheet1.Columns.Get(3).Width = 45.0!
        ComboBoxCellType41.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType41.AllowEditorVerticalAlign = True
        ComboBoxCellType41.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType41.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType41.Items = New String() {"－", "左記範囲内の数値", "左記範囲外の数値", "ゼロ／空欄", "ゼロ／空欄以外"}
        Me.XssNum1_Sheet1.Columns.Get(4).CellType = ComboBoxCellType41
        Me.XssNum1_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssNum1_Sheet1.Columns.Get(4).Label = "条件指定"
        Me.XssNum1_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssNum1_Sheet1.Columns.Get(4).Width = 180.0!
        Me.XssNum1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssNum1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssNum1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssNum1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssNum1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssNum1_Sheet1.RowHeader.Columns.Get(0).Width = 200.0!
        Me.XssNum1_Sheet1.Rows.Get(0).Height = 25.0!
        Me.XssNum1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'CheckSpread
        '
        Me.CheckSpread.AccessibleDescription = "XssChk1, Sheet1, Row 0, Column 0, "
        Me.CheckSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.CheckSpread.Location = New System.Drawing.Point(12, 310)
        Me.CheckSpread.Name = "XssChk1"
        Me.CheckSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssChk1_Sheet1})
        Me.CheckSpread.Size = New System.Drawing.Size(731, 64)
        Me.CheckSpread.TabIndex = 18
        Me.CheckSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.CheckSpread.Visible = False
        '
        'XssChk1_Sheet1
        '
        Me.XssChk1_Sheet1.Reset()
        Me.XssChk1_Sheet1.SheetName = "Sheet1"
        Me.XssChk1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssChk1_Sheet1.ColumnCount = 3
        Me.XssChk1_Sheet1.RowCount = 1
        Me.XssChk1_Sheet1.Cells.Get(0, 2).Locked = True
        Me.XssChk1_Sheet1.Cells.Get(0, 2).Value = ""
        Me.XssChk1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssChk1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssChk1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssChk1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssChk1_Sheet1.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 2
        Me.XssChk1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "条件検索チェック"
        Me.XssChk1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "条件"
        Me.XssChk1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        ButtonCellType10.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType10.Text = "チェックあり"
        Me.XssChk1_Sheet1.Columns.Get(0).CellType = ButtonCellType10
        Me.XssChk1_Sheet1.Columns.Get(0).Label = "条件検索チェック"
        Me.XssChk1_Sheet1.Columns.Get(0).Width = 160.0!
        ButtonCellType11.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType11.Text = "チェックなし"
        Me.XssChk1_Sheet1.Columns.Get(1).CellType = ButtonCellType11
        Me.XssChk1_Sheet1.Columns.Get(1).Width = 160.0!
        Me.XssChk1_Sheet1.Columns.Get(2).CellType = TextCellType11
        Me.XssChk1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssChk1_Sheet1.Columns.Get(2).Label = "条件"
        Me.XssChk1_Sheet1.Columns.Get(2).Locked = True
        Me.XssChk1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssChk1_Sheet1.Columns.Get(2).Width = 180.0!
        Me.XssChk1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssChk1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssChk1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssChk1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssChk1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssChk1_Sheet1.RowHeader.Columns.Get(0).Width = 200.0!
        Me.XssChk1_Sheet1.Rows.Get(0).Height = 25.0!
        Me.XssChk1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'XssStrX
        '
        Me.XssStrX.AccessibleDescription = "XssStrX, Sheet1, Row 0, Column 0, "
        Me.XssStrX.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.XssStrX.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.XssStrX.Location = New System.Drawing.Point(11, 394)
        Me.XssStrX.Name = "XssStrX"
        Me.XssStrX.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssStrX_Sheet1})
        Me.XssStrX.Size = New System.Drawing.Size(731, 64)
        Me.XssStrX.TabIndex = 20
        Me.XssStrX.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.XssStrX.Visible = False
        '
        'XssStrX_Sheet1
        '
        Me.XssStrX_Sheet1.Reset()
        Me.XssStrX_Sheet1.SheetName = "Sheet1"
        Me.XssStrX_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssStrX_Sheet1.ColumnCount = 2
        Me.XssStrX_Sheet1.RowCount = 1
        Me.XssStrX_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStrX_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStrX_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssStrX_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStrX_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "条件検索文字一括"
        Me.XssStrX_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "条件指定"
        Me.XssStrX_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssStrX_Sheet1.Columns.Get(0).CellType = TextCellType12
        Me.XssStrX_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssStrX_Sheet1.Columns.Get(0).Label = "条件検索文字一括"
        Me.XssStrX_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssStrX_Sheet1.Columns.Get(0).Width = 300.0!
        ComboBoxCellType42.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType42.AllowEditorVerticalAlign = True
        ComboBoxCellType42.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType42.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType42.Items = New String() {"－", "左記文字を含む", "左記文字を含まない", "空欄", "空欄以外"}
        Me.XssStrX_Sheet1.Columns.Get(1).CellType = ComboBoxCellType42
        Me.XssStrX_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssStrX_Sheet1.Columns.Get(1).Label = "条件指定"
        Me.XssStrX_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssStrX_Sheet1.Columns.Get(1).Width = 160.0!
        Me.XssStrX_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStrX_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStrX_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssStrX_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStrX_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssStrX_Sheet1.RowHeader.Columns.Get(0).Width = 200.0!
        Me.XssStrX_Sheet1.Rows.Get(0).Height = 25.0!
        Me.XssStrX_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'BulkDateSpread
        '
        Me.BulkDateSpread.AccessibleDescription = "XssDteX, Sheet1, Row 0, Column 0, "
        Me.BulkDateSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.BulkDateSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.BulkDateSpread.Location = New System.Drawing.Point(11, 475)
        Me.BulkDateSpread.Name = "XssDteX"
        Me.BulkDateSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssDteX_Sheet1})
        Me.BulkDateSpread.Size = New System.Drawing.Size(731, 64)
        Me.BulkDateSpread.TabIndex = 21
        Me.BulkDateSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.BulkDateSpread.Visible = False
        '
        'XssDteX_Sheet1
        '
        Me.XssDteX_Sheet1.Reset()
        Me.XssDteX_Sheet1.SheetName = "Sheet1"
        Me.XssDteX_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssDteX_Sheet1.ColumnCount = 2
        Me.XssDteX_Sheet1.RowCount = 1
        Me.XssDteX_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssDteX_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssDteX_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssDteX_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssDteX_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "条件検索日付一括"
        Me.XssDteX_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "条件指定"
        Me.XssDteX_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssDteX_Sheet1.Columns.Get(0).CellType = TextCellType13
        Me.XssDteX_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssDteX_Sheet1.Columns.Get(0).Label = "条件検索日付一括"
        Me.XssDteX_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssDteX_Sheet1.Columns.Get(0).Width = 140.0!
        ComboBoxCellType43.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType43.AllowEditorVerticalAlign = True
        ComboBoxCellType43.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType43.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType43.Items = New String() {"－", "左記を含む日付", "左記を含まない日付"}
        Me.XssDteX_Sheet1.Columns.Get(1).CellType = ComboBoxCellType43
        Me.XssDteX_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssDteX_Sheet1.Columns.Get(1).Label = "条件指定"
        Me.XssDteX_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssDteX_Sheet1.Columns.Get(1).Width = 200.0!
        Me.XssDteX_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssDteX_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssDteX_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssDteX_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssDteX_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssDteX_Sheet1.RowHeader.Columns.Get(0).Width = 200.0!
        Me.XssDteX_Sheet1.Rows.Get(0).Height = 25.0!
        Me.XssDteX_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'ConditionSearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 584)
        Me.Controls.Add(Me.BulkDateSpread)
        Me.Controls.Add(Me.XssStrX)
        Me.Controls.Add(Me.CheckSpread)
        Me.Controls.Add(Me.XssNum1)
        Me.Controls.Add(Me.DateSpread)
        Me.Controls.Add(Me.XssStr1)
        Me.Controls.Add(Me.StaStr1)
        Me.Controls.Add(Me.PnlTop1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "sch2"
        Me.ShowInTaskbar = False
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        CType(Me.XssStr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssStr1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssDte1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssNum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssNum1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssChk1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssStrX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssStrX_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BulkDateSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssDteX_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents XssStr1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssStr1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents DateSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssDte1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents XssNum1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssNum1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents CheckSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssChk1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents BtnEsc1 As System.Windows.Forms.Button
    Friend WithEvents BtnEnt1 As System.Windows.Forms.Button
    Friend WithEvents XssStrX As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssStrX_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents BulkDateSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssDteX_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents PromptLabel As System.Windows.Forms.Label
End Class
