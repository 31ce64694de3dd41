<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPreviewForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintPreviewForm))
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.SettingsSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssPra2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.PrinterBackLabel = New System.Windows.Forms.Label()
        Me.BtnPrn1 = New System.Windows.Forms.Button()
        Me.PreviewButton = New System.Windows.Forms.Button()
        Me.PreviewBackLabel = New System.Windows.Forms.Label()
        Me.PdfButton = New System.Windows.Forms.Button()
        Me.PdfBackLabel = New System.Windows.Forms.Label()
        Me.BtnAasI = New System.Windows.Forms.Button()
        Me.BasicInfoPreviewButton = New System.Windows.Forms.Button()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.SmartSizeCheck = New System.Windows.Forms.CheckBox()
        Me.MonoPreviewCheck = New System.Windows.Forms.CheckBox()
        Me.HistoryPreviewButton = New System.Windows.Forms.Button()
        Me.FormatSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssPra1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.StaStr1.SuspendLayout()
        Me.PnlTop1.SuspendLayout()
        CType(Me.SettingsSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssPra2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FormatSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssPra1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 361)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(658, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 1
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(658, 56)
        Me.PnlTop1.TabIndex = 9
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(606, 8)
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 2
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'BtnClo1
        '
        Me.BtnClo1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(16, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(88, 39)
        Me.BtnClo1.TabIndex = 1
        Me.BtnClo1.Text = "取消"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'SettingsSpread
        '
        Me.SettingsSpread.AccessibleDescription = "XssPra2, Sheet1, Row 0, Column 0, "
        Me.SettingsSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SettingsSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.SettingsSpread.Location = New System.Drawing.Point(269, 62)
        Me.SettingsSpread.Name = "SettingsSpread"
        Me.SettingsSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssPra2_Sheet1})
        Me.SettingsSpread.Size = New System.Drawing.Size(376, 141)
        Me.SettingsSpread.TabIndex = 21
        Me.SettingsSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'XssPra2_Sheet1
        '
        Me.XssPra2_Sheet1.Reset()
        Me.XssPra2_Sheet1.SheetName = "Sheet1"
        Me.XssPra2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssPra2_Sheet1.ColumnCount = 2
        Me.XssPra2_Sheet1.RowCount = 7
        NumberCellType6.SpinButton = True
        Me.XssPra2_Sheet1.Cells.Get(0, 0).CellType = NumberCellType6
        Me.XssPra2_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssPra2_Sheet1.Cells.Get(0, 1).CanFocus = False
        Me.XssPra2_Sheet1.Cells.Get(0, 1).RowSpan = 2
        NumberCellType7.SpinButton = True
        Me.XssPra2_Sheet1.Cells.Get(1, 0).CellType = NumberCellType7
        Me.XssPra2_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssPra2_Sheet1.Cells.Get(1, 1).CanFocus = True
        NumberCellType8.SpinButton = True
        Me.XssPra2_Sheet1.Cells.Get(2, 0).CellType = NumberCellType8
        Me.XssPra2_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssPra2_Sheet1.Cells.Get(2, 1).CanFocus = False
        Me.XssPra2_Sheet1.Cells.Get(2, 1).RowSpan = 2
        NumberCellType9.SpinButton = True
        Me.XssPra2_Sheet1.Cells.Get(3, 0).CellType = NumberCellType9
        Me.XssPra2_Sheet1.Cells.Get(3, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssPra2_Sheet1.Cells.Get(3, 1).CanFocus = True
        CheckBoxCellType5.Caption = "印刷前に、プリンター切替する"
        Me.XssPra2_Sheet1.Cells.Get(4, 0).CellType = CheckBoxCellType5
        Me.XssPra2_Sheet1.Cells.Get(4, 0).ColumnSpan = 2
        CheckBoxCellType6.Caption = "印刷時に、白黒出力する"
        Me.XssPra2_Sheet1.Cells.Get(5, 0).CellType = CheckBoxCellType6
        Me.XssPra2_Sheet1.Cells.Get(5, 0).ColumnSpan = 2
        Me.XssPra2_Sheet1.Cells.Get(5, 0).Locked = False
        Me.XssPra2_Sheet1.Cells.Get(5, 0).Value = "印刷時に、白黒出力する"
        CheckBoxCellType7.Caption = "プレビューで、表示倍率を記憶する"
        Me.XssPra2_Sheet1.Cells.Get(6, 0).CellType = CheckBoxCellType7
        Me.XssPra2_Sheet1.Cells.Get(6, 0).ColumnSpan = 2
        Me.XssPra2_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssPra2_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssPra2_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssPra2_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssPra2_Sheet1.ColumnHeader.Visible = False
        Me.XssPra2_Sheet1.Columns.Get(0).Width = 80.0!
        Me.XssPra2_Sheet1.Columns.Get(1).Width = 150.0!
        Me.XssPra2_Sheet1.RowHeader.Cells.Get(0, 0).Value = "印刷開始行"
        Me.XssPra2_Sheet1.RowHeader.Cells.Get(1, 0).Value = "印刷終了行"
        Me.XssPra2_Sheet1.RowHeader.Cells.Get(2, 0).Value = "印刷部数"
        Me.XssPra2_Sheet1.RowHeader.Cells.Get(3, 0).Value = "印刷開始位置"
        Me.XssPra2_Sheet1.RowHeader.Cells.Get(4, 0).Value = "プリンター切替"
        Me.XssPra2_Sheet1.RowHeader.Cells.Get(5, 0).Value = "白黒出力"
        Me.XssPra2_Sheet1.RowHeader.Cells.Get(6, 0).Value = "プレビュー表示倍率"
        Me.XssPra2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssPra2_Sheet1.RowHeader.Columns.Get(0).Width = 140.0!
        Me.XssPra2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'PrinterBackLabel
        '
        Me.PrinterBackLabel.BackColor = System.Drawing.Color.LimeGreen
        Me.PrinterBackLabel.Location = New System.Drawing.Point(264, 218)
        Me.PrinterBackLabel.Name = "PrinterBackLabel"
        Me.PrinterBackLabel.Size = New System.Drawing.Size(120, 58)
        Me.PrinterBackLabel.TabIndex = 12
        Me.PrinterBackLabel.Visible = False
        '
        'BtnPrn1
        '
        Me.BtnPrn1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnPrn1.Image = CType(resources.GetObject("BtnPrn1.Image"), System.Drawing.Image)
        Me.BtnPrn1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPrn1.Location = New System.Drawing.Point(272, 226)
        Me.BtnPrn1.Name = "BtnPrn1"
        Me.BtnPrn1.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnPrn1.Size = New System.Drawing.Size(104, 41)
        Me.BtnPrn1.TabIndex = 52
        Me.BtnPrn1.Text = "印刷出力"
        Me.BtnPrn1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPrn1.UseVisualStyleBackColor = True
        '
        'PreviewButton
        '
        Me.PreviewButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PreviewButton.Image = CType(resources.GetObject("BtnPrv1.Image"), System.Drawing.Image)
        Me.PreviewButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PreviewButton.Location = New System.Drawing.Point(400, 226)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.Padding = New System.Windows.Forms.Padding(2)
        Me.PreviewButton.Size = New System.Drawing.Size(104, 41)
        Me.PreviewButton.TabIndex = 54
        Me.PreviewButton.Text = "プレビュー"
        Me.PreviewButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PreviewButton.UseVisualStyleBackColor = True
        '
        'PreviewBackLabel
        '
        Me.PreviewBackLabel.BackColor = System.Drawing.Color.LimeGreen
        Me.PreviewBackLabel.Location = New System.Drawing.Point(392, 218)
        Me.PreviewBackLabel.Name = "PreviewBackLabel"
        Me.PreviewBackLabel.Size = New System.Drawing.Size(120, 58)
        Me.PreviewBackLabel.TabIndex = 53
        Me.PreviewBackLabel.Visible = False
        '
        'PdfButton
        '
        Me.PdfButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PdfButton.Image = CType(resources.GetObject("BtnPdf1.Image"), System.Drawing.Image)
        Me.PdfButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PdfButton.Location = New System.Drawing.Point(528, 226)
        Me.PdfButton.Name = "PdfButton"
        Me.PdfButton.Padding = New System.Windows.Forms.Padding(2)
        Me.PdfButton.Size = New System.Drawing.Size(104, 41)
        Me.PdfButton.TabIndex = 56
        Me.PdfButton.Text = "PDF出力"
        Me.PdfButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PdfButton.UseVisualStyleBackColor = True
        '
        'PdfBackLabel
        '
        Me.PdfBackLabel.BackColor = System.Drawing.Color.LimeGreen
        Me.PdfBackLabel.Location = New System.Drawing.Point(520, 218)
        Me.PdfBackLabel.Name = "PdfBackLabel"
        Me.PdfBackLabel.Size = New System.Drawing.Size(120, 58)
        Me.PdfBackLabel.TabIndex = 55
        Me.PdfBackLabel.Visible = False
        '
        'BtnAasI
        '
        Me.BtnAasI.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAasI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnAasI.ForeColor = System.Drawing.Color.Black
        Me.BtnAasI.Image = CType(resources.GetObject("BtnAasI.Image"), System.Drawing.Image)
        Me.BtnAasI.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAasI.Location = New System.Drawing.Point(19, 302)
        Me.BtnAasI.Name = "BtnAasI"
        Me.BtnAasI.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnAasI.Size = New System.Drawing.Size(136, 34)
        Me.BtnAasI.TabIndex = 63
        Me.BtnAasI.Text = "＜一覧＞プレビュー"
        Me.BtnAasI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnAasI.UseVisualStyleBackColor = True
        '
        'BasicInfoPreviewButton
        '
        Me.BasicInfoPreviewButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BasicInfoPreviewButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BasicInfoPreviewButton.ForeColor = System.Drawing.Color.Black
        Me.BasicInfoPreviewButton.Image = CType(resources.GetObject("BtnAab1.Image"), System.Drawing.Image)
        Me.BasicInfoPreviewButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BasicInfoPreviewButton.Location = New System.Drawing.Point(164, 302)
        Me.BasicInfoPreviewButton.Name = "BasicInfoPreviewButton"
        Me.BasicInfoPreviewButton.Padding = New System.Windows.Forms.Padding(2)
        Me.BasicInfoPreviewButton.Size = New System.Drawing.Size(153, 34)
        Me.BasicInfoPreviewButton.TabIndex = 64
        Me.BasicInfoPreviewButton.Text = "＜基本情報＞プレビュー"
        Me.BasicInfoPreviewButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BasicInfoPreviewButton.UseVisualStyleBackColor = True
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = System.Drawing.Color.YellowGreen
        Me.InfoLabel.Location = New System.Drawing.Point(11, 291)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(633, 56)
        Me.InfoLabel.TabIndex = 72
        '
        'SmartSizeCheck
        '
        Me.SmartSizeCheck.AutoSize = True
        Me.SmartSizeCheck.BackColor = System.Drawing.Color.YellowGreen
        Me.SmartSizeCheck.Location = New System.Drawing.Point(477, 302)
        Me.SmartSizeCheck.Name = "SmartSizeCheck"
        Me.SmartSizeCheck.Size = New System.Drawing.Size(154, 17)
        Me.SmartSizeCheck.TabIndex = 71
        Me.SmartSizeCheck.Text = "サイズをスマート調整する"
        Me.SmartSizeCheck.UseVisualStyleBackColor = False
        '
        'MonoPreviewCheck
        '
        Me.MonoPreviewCheck.AutoSize = True
        Me.MonoPreviewCheck.BackColor = System.Drawing.Color.YellowGreen
        Me.MonoPreviewCheck.Location = New System.Drawing.Point(477, 318)
        Me.MonoPreviewCheck.Name = "MonoPreviewCheck"
        Me.MonoPreviewCheck.Size = New System.Drawing.Size(148, 17)
        Me.MonoPreviewCheck.TabIndex = 72
        Me.MonoPreviewCheck.Text = "白黒プレビュー表示する"
        Me.MonoPreviewCheck.UseVisualStyleBackColor = False
        '
        'HistoryPreviewButton
        '
        Me.HistoryPreviewButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HistoryPreviewButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HistoryPreviewButton.ForeColor = System.Drawing.Color.Black
        Me.HistoryPreviewButton.Image = CType(resources.GetObject("BtnAah1.Image"), System.Drawing.Image)
        Me.HistoryPreviewButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.HistoryPreviewButton.Location = New System.Drawing.Point(323, 302)
        Me.HistoryPreviewButton.Name = "HistoryPreviewButton"
        Me.HistoryPreviewButton.Padding = New System.Windows.Forms.Padding(2)
        Me.HistoryPreviewButton.Size = New System.Drawing.Size(136, 34)
        Me.HistoryPreviewButton.TabIndex = 65
        Me.HistoryPreviewButton.Text = "＜履歴＞プレビュー"
        Me.HistoryPreviewButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.HistoryPreviewButton.UseVisualStyleBackColor = True
        '
        'FormatSpread
        '
        Me.FormatSpread.AccessibleDescription = "XssSelG, Sheet1, Row 0, Column 0, "
        Me.FormatSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FormatSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FormatSpread.Location = New System.Drawing.Point(12, 62)
        Me.FormatSpread.Name = "FormatSpread"
        Me.FormatSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssPra1_Sheet1})
        Me.FormatSpread.Size = New System.Drawing.Size(228, 214)
        Me.FormatSpread.TabIndex = 11
        Me.FormatSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'XssPra1_Sheet1
        '
        Me.XssPra1_Sheet1.Reset()
        Me.XssPra1_Sheet1.SheetName = "Sheet1"
        Me.XssPra1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssPra1_Sheet1.ColumnCount = 1
        Me.XssPra1_Sheet1.RowCount = 20
        Me.XssPra1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssPra1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssPra1_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssPra1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssPra1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssPra1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssPra1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssPra1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssPra1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "書式種類"
        Me.XssPra1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssPra1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssPra1_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssPra1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssPra1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssPra1_Sheet1.Columns.Get(0).CellType = TextCellType3
        Me.XssPra1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssPra1_Sheet1.Columns.Get(0).Label = "書式種類"
        Me.XssPra1_Sheet1.Columns.Get(0).Locked = False
        Me.XssPra1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssPra1_Sheet1.Columns.Get(0).Width = 210.0!
        Me.XssPra1_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssPra1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssPra1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.XssPra1_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssPra1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssPra1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssPra1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssPra1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssPra1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssPra1_Sheet1.RowHeader.Columns.Get(0).Width = 50.0!
        Me.XssPra1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssPra1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssPra1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssPra1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssPra1_Sheet1.RowHeader.Visible = False
        Me.XssPra1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssPra1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssPra1_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssPra1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssPra1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'PrintPreviewForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnClo1
        Me.ClientSize = New System.Drawing.Size(658, 386)
        Me.Controls.Add(Me.FormatSpread)
        Me.Controls.Add(Me.HistoryPreviewButton)
        Me.Controls.Add(Me.MonoPreviewCheck)
        Me.Controls.Add(Me.SmartSizeCheck)
        Me.Controls.Add(Me.BasicInfoPreviewButton)
        Me.Controls.Add(Me.BtnAasI)
        Me.Controls.Add(Me.PdfButton)
        Me.Controls.Add(Me.PdfBackLabel)
        Me.Controls.Add(Me.PreviewButton)
        Me.Controls.Add(Me.PreviewBackLabel)
        Me.Controls.Add(Me.BtnPrn1)
        Me.Controls.Add(Me.PrinterBackLabel)
        Me.Controls.Add(Me.SettingsSpread)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Controls.Add(Me.InfoLabel)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintPreviewForm"
        Me.ShowInTaskbar = False
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        CType(Me.SettingsSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssPra2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FormatSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssPra1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StaStr1 As StatusStrip
    Friend WithEvents StatusLabel As ToolStripStatusLabel
    Friend WithEvents PnlTop1 As Panel
    Friend WithEvents HelpButton As Button
    Friend WithEvents BtnClo1 As Button
    Friend WithEvents SettingsSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssPra2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents PrinterBackLabel As Label
    Friend WithEvents BtnPrn1 As Button
    Friend WithEvents PreviewButton As Button
    Friend WithEvents PreviewBackLabel As Label
    Friend WithEvents PdfButton As Button
    Friend WithEvents PdfBackLabel As Label
    Friend WithEvents BtnAasI As Button
    Friend WithEvents BasicInfoPreviewButton As Button
    Friend WithEvents InfoLabel As Label
    Friend WithEvents SmartSizeCheck As CheckBox
    Friend WithEvents MonoPreviewCheck As CheckBox
    Friend WithEvents HistoryPreviewButton As Button
    Friend WithEvents FormatSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssPra1_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
