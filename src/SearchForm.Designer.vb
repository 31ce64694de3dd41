<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchForm))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType3 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType4 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType5 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType6 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.BtnCls1 = New System.Windows.Forms.Button()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.BtnSch1 = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PatternGroup = New System.Windows.Forms.GroupBox()
        Me.PatternSheet = New FarPoint.Win.Spread.FpSpread()
        Me.XssSch2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ConditionSheet = New FarPoint.Win.Spread.FpSpread()
        Me.XssSch1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.SearchModeGroup = New System.Windows.Forms.GroupBox()
        Me.OrRadio = New System.Windows.Forms.RadioButton()
        Me.RadAnd1 = New System.Windows.Forms.RadioButton()
        Me.PnlTop1.SuspendLayout()
        Me.StaStr1.SuspendLayout()
        Me.PatternGroup.SuspendLayout()
        CType(Me.PatternSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssSch2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConditionSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssSch1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SearchModeGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.BtnCls1)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Controls.Add(Me.BtnSch1)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(784, 56)
        Me.PnlTop1.TabIndex = 12
        '
        'BtnCls1
        '
        Me.BtnCls1.Location = New System.Drawing.Point(299, 23)
        Me.BtnCls1.Name = "BtnCls1"
        Me.BtnCls1.Size = New System.Drawing.Size(78, 24)
        Me.BtnCls1.TabIndex = 86
        Me.BtnCls1.Text = "全クリア"
        Me.BtnCls1.UseVisualStyleBackColor = True
        '
        'BtnClo1
        '
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(172, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 85
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'BtnSch1
        '
        Me.BtnSch1.Image = CType(resources.GetObject("BtnSch1.Image"), System.Drawing.Image)
        Me.BtnSch1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSch1.Location = New System.Drawing.Point(16, 8)
        Me.BtnSch1.Name = "BtnSch1"
        Me.BtnSch1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnSch1.Size = New System.Drawing.Size(139, 39)
        Me.BtnSch1.TabIndex = 84
        Me.BtnSch1.Text = "条件検索実行"
        Me.BtnSch1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSch1.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(732, 8)
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 101
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 526)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(784, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 11
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'PatternGroup
        '
        Me.PatternGroup.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.PatternGroup.Controls.Add(Me.PatternSheet)
        Me.PatternGroup.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PatternGroup.Location = New System.Drawing.Point(268, 424)
        Me.PatternGroup.Name = "PatternGroup"
        Me.PatternGroup.Size = New System.Drawing.Size(508, 92)
        Me.PatternGroup.TabIndex = 3
        Me.PatternGroup.TabStop = False
        Me.PatternGroup.Text = "条件検索パターン"
        '
        'PatternSheet
        '
        Me.PatternSheet.AccessibleDescription = "PatternSheet, Sheet1, Row 0, Column 0, "
        Me.PatternSheet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PatternSheet.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PatternSheet.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.PatternSheet.Location = New System.Drawing.Point(6, 24)
        Me.PatternSheet.Name = "PatternSheet"
        Me.PatternSheet.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssSch2_Sheet1})
        Me.PatternSheet.Size = New System.Drawing.Size(498, 64)
        Me.PatternSheet.TabIndex = 27
        Me.PatternSheet.TitleInfo.Value = ""
        Me.PatternSheet.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'XssSch2_Sheet1
        '
        Me.XssSch2_Sheet1.Reset()
        Me.XssSch2_Sheet1.SheetName = "Sheet1"
        Me.XssSch2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssSch2_Sheet1.ColumnCount = 4
        Me.XssSch2_Sheet1.RowCount = 3
        Me.XssSch2_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssSch2_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssSch2_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssSch2_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssSch2_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssSch2_Sheet1.ColumnHeader.Visible = False
        Me.XssSch2_Sheet1.Columns.Get(0).CanFocus = False
        Me.XssSch2_Sheet1.Columns.Get(0).CellType = TextCellType1
        Me.XssSch2_Sheet1.Columns.Get(0).Locked = True
        Me.XssSch2_Sheet1.Columns.Get(0).Width = 260.0!
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType1.Text = "名称編集"
        Me.XssSch2_Sheet1.Columns.Get(1).CellType = ButtonCellType1
        Me.XssSch2_Sheet1.Columns.Get(1).Width = 70.0!
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType2.Text = "表を登録"
        Me.XssSch2_Sheet1.Columns.Get(2).CellType = ButtonCellType2
        Me.XssSch2_Sheet1.Columns.Get(2).Width = 70.0!
        ButtonCellType3.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType3.Text = "表に反映"
        Me.XssSch2_Sheet1.Columns.Get(3).CellType = ButtonCellType3
        Me.XssSch2_Sheet1.Columns.Get(3).Width = 70.0!
        Me.XssSch2_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssSch2_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssSch2_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssSch2_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssSch2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssSch2_Sheet1.RowHeader.Columns.Get(0).Width = 25.0!
        Me.XssSch2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'ConditionSheet
        '
        Me.ConditionSheet.AccessibleDescription = "ConditionSheet, Sheet1, Row 0, Column 0, "
        Me.ConditionSheet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ConditionSheet.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.ConditionSheet.Location = New System.Drawing.Point(0, 58)
        Me.ConditionSheet.Name = "ConditionSheet"
        Me.ConditionSheet.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssSch1_Sheet1})
        Me.ConditionSheet.Size = New System.Drawing.Size(783, 353)
        Me.ConditionSheet.TabIndex = 1
        Me.ConditionSheet.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'XssSch1_Sheet1
        '
        Me.XssSch1_Sheet1.Reset()
        Me.XssSch1_Sheet1.SheetName = "Sheet1"
        Me.XssSch1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssSch1_Sheet1.ColumnCount = 9
        Me.XssSch1_Sheet1.RowCount = 16
        Me.XssSch1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssSch1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssSch1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssSch1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssSch1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "条件"
        Me.XssSch1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "条件検索の項目"
        Me.XssSch1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "項目"
        Me.XssSch1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "条件検索の内容"
        Me.XssSch1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "条件"
        Me.XssSch1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "項目番号"
        Me.XssSch1_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "条件検索内容1"
        Me.XssSch1_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "条件検索内容2"
        Me.XssSch1_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "条件番号"
        Me.XssSch1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        ButtonCellType4.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType4.Text = "クリア"
        Me.XssSch1_Sheet1.Columns.Get(0).CellType = ButtonCellType4
        Me.XssSch1_Sheet1.Columns.Get(0).Label = "条件"
        Me.XssSch1_Sheet1.Columns.Get(1).CanFocus = True
        Me.XssSch1_Sheet1.Columns.Get(1).Label = "条件検索の項目"
        Me.XssSch1_Sheet1.Columns.Get(1).Locked = False
        Me.XssSch1_Sheet1.Columns.Get(1).Width = 200.0!
        ButtonCellType5.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType5.Text = "選択"
        Me.XssSch1_Sheet1.Columns.Get(2).CellType = ButtonCellType5
        Me.XssSch1_Sheet1.Columns.Get(2).Label = "項目"
        Me.XssSch1_Sheet1.Columns.Get(3).CanFocus = True
        Me.XssSch1_Sheet1.Columns.Get(3).Label = "条件検索の内容"
        Me.XssSch1_Sheet1.Columns.Get(3).Locked = False
        Me.XssSch1_Sheet1.Columns.Get(3).Width = 180.0!
        ButtonCellType6.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType6.Text = "指定"
        Me.XssSch1_Sheet1.Columns.Get(4).CellType = ButtonCellType6
        Me.XssSch1_Sheet1.Columns.Get(4).Label = "条件"
        Me.XssSch1_Sheet1.Columns.Get(5).Label = "項目番号"
        Me.XssSch1_Sheet1.Columns.Get(5).Width = 20.0!
        Me.XssSch1_Sheet1.Columns.Get(6).Label = "条件検索内容1"
        Me.XssSch1_Sheet1.Columns.Get(6).Width = 20.0!
        Me.XssSch1_Sheet1.Columns.Get(7).Label = "条件検索内容2"
        Me.XssSch1_Sheet1.Columns.Get(7).Width = 20.0!
        Me.XssSch1_Sheet1.Columns.Get(8).Label = "条件番号"
        Me.XssSch1_Sheet1.Columns.Get(8).Width = 20.0!
        Me.XssSch1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssSch1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssSch1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssSch1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssSch1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssSch1_Sheet1.RowHeader.Columns.Get(0).Width = 40.0!
        Me.XssSch1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'SearchModeGroup
        '
        Me.SearchModeGroup.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.SearchModeGroup.Controls.Add(Me.OrRadio)
        Me.SearchModeGroup.Controls.Add(Me.RadAnd1)
        Me.SearchModeGroup.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SearchModeGroup.Location = New System.Drawing.Point(8, 424)
        Me.SearchModeGroup.Name = "SearchModeGroup"
        Me.SearchModeGroup.Size = New System.Drawing.Size(254, 92)
        Me.SearchModeGroup.TabIndex = 2
        Me.SearchModeGroup.TabStop = False
        Me.SearchModeGroup.Text = "複合検索"
        '
        'OrRadio
        '
        Me.OrRadio.AutoSize = True
        Me.OrRadio.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.OrRadio.Location = New System.Drawing.Point(15, 52)
        Me.OrRadio.Name = "OrRadio"
        Me.OrRadio.Size = New System.Drawing.Size(228, 24)
        Me.OrRadio.TabIndex = 88
        Me.OrRadio.TabStop = True
        Me.OrRadio.Text = "OR検索（いずれかの条件を満足）"
        Me.OrRadio.UseVisualStyleBackColor = False
        '
        'RadAnd1
        '
        Me.RadAnd1.AutoSize = True
        Me.RadAnd1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.RadAnd1.Location = New System.Drawing.Point(15, 26)
        Me.RadAnd1.Name = "RadAnd1"
        Me.RadAnd1.Size = New System.Drawing.Size(225, 24)
        Me.RadAnd1.TabIndex = 87
        Me.RadAnd1.TabStop = True
        Me.RadAnd1.Text = "AND検索（すべての条件を満足）"
        Me.RadAnd1.UseVisualStyleBackColor = False
        '
        'SearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 551)
        Me.Controls.Add(Me.SearchModeGroup)
        Me.Controls.Add(Me.ConditionSheet)
        Me.Controls.Add(Me.PatternGroup)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchForm"
        Me.ShowInTaskbar = False
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PatternGroup.ResumeLayout(False)
        CType(Me.PatternSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssSch2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConditionSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssSch1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SearchModeGroup.ResumeLayout(False)
        Me.SearchModeGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button
    Friend WithEvents BtnSch1 As System.Windows.Forms.Button
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PatternGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ConditionSheet As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssSch1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents PatternSheet As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssSch2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents SearchModeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents OrRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RadAnd1 As System.Windows.Forms.RadioButton
    Friend WithEvents BtnCls1 As System.Windows.Forms.Button
End Class
