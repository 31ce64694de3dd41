<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemSettingsForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ComboBoxCellType1 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.BtnHlp1 = New System.Windows.Forms.Button()
        Me.BtnEsc1 = New System.Windows.Forms.Button()
        Me.BtnEnt1 = New System.Windows.Forms.Button()
        Me.ItemGrid = New FarPoint.Win.Spread.FpSpread()
        Me.XssHed1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.StaStr1.SuspendLayout()
        Me.PnlTop1.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssHed1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 575)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(884, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 14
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
        Me.PnlTop1.Controls.Add(Me.BtnHlp1)
        Me.PnlTop1.Controls.Add(Me.BtnEsc1)
        Me.PnlTop1.Controls.Add(Me.BtnEnt1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(884, 56)
        Me.PnlTop1.TabIndex = 15
        '
        'BtnHlp1
        '
        Me.BtnHlp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHlp1.Location = New System.Drawing.Point(788, 8)
        Me.BtnHlp1.Name = "BtnHlp1"
        Me.BtnHlp1.Size = New System.Drawing.Size(88, 39)
        Me.BtnHlp1.TabIndex = 13
        Me.BtnHlp1.Text = "ヘルプ"
        Me.BtnHlp1.UseVisualStyleBackColor = True
        '
        'BtnEsc1
        '
        Me.BtnEsc1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnEsc1.Location = New System.Drawing.Point(112, 8)
        Me.BtnEsc1.Name = "BtnEsc1"
        Me.BtnEsc1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEsc1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEsc1.TabIndex = 12
        Me.BtnEsc1.Text = "取消"
        Me.BtnEsc1.UseVisualStyleBackColor = True
        '
        'BtnEnt1
        '
        Me.BtnEnt1.Location = New System.Drawing.Point(8, 8)
        Me.BtnEnt1.Name = "BtnEnt1"
        Me.BtnEnt1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEnt1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEnt1.TabIndex = 11
        Me.BtnEnt1.Text = "決定"
        Me.BtnEnt1.UseVisualStyleBackColor = True
        '
        'ItemGrid
        '
        Me.ItemGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ItemGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.ItemGrid.Location = New System.Drawing.Point(0, 56)
        Me.ItemGrid.Name = "XssHed1"
        Me.ItemGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssHed1_Sheet1})
        Me.ItemGrid.Size = New System.Drawing.Size(884, 519)
        Me.ItemGrid.TabIndex = 16
        Me.ItemGrid.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'XssHed1_Sheet1
        '
        Me.XssHed1_Sheet1.Reset()
        Me.XssHed1_Sheet1.SheetName = "Sheet1"
        Me.XssHed1_Sheet1.ColumnCount = 11
        Me.XssHed1_Sheet1.RowCount = 36
        TextCellType1.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.XssHed1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(0, 0).RowSpan = 36
        Me.XssHed1_Sheet1.Cells.Get(0, 0).Value = "文" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "字"
        Me.XssHed1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(0, 5).CellType = TextCellType1
        Me.XssHed1_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(0, 5).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(0, 5).RowSpan = 12
        Me.XssHed1_Sheet1.Cells.Get(0, 5).Value = "日" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "付"
        Me.XssHed1_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(12, 5).CellType = TextCellType1
        Me.XssHed1_Sheet1.Cells.Get(12, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(12, 5).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(12, 5).RowSpan = 12
        Me.XssHed1_Sheet1.Cells.Get(12, 5).Value = "数" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "値"
        Me.XssHed1_Sheet1.Cells.Get(12, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(24, 5).CellType = TextCellType1
        Me.XssHed1_Sheet1.Cells.Get(24, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(24, 5).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(24, 5).RowSpan = 12
        Me.XssHed1_Sheet1.Cells.Get(24, 5).Value = "チ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ェ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ッ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ク"
        Me.XssHed1_Sheet1.Cells.Get(24, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(0, 9).CanFocus = False
        Me.XssHed1_Sheet1.Cells.Get(0, 9).CellType = TextCellType2
        Me.XssHed1_Sheet1.Cells.Get(0, 9).ColumnSpan = 2
        Me.XssHed1_Sheet1.Cells.Get(0, 9).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(0, 9).RowSpan = 12
        Me.XssHed1_Sheet1.Cells.Get(24, 9).CanFocus = False
        Me.XssHed1_Sheet1.Cells.Get(24, 9).CellType = TextCellType2
        Me.XssHed1_Sheet1.Cells.Get(24, 9).ColumnSpan = 2
        Me.XssHed1_Sheet1.Cells.Get(24, 9).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(24, 9).RowSpan = 12
        Me.XssHed1_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        ComboBoxCellType1.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType1.Items = New String() {"小数桁0", "小数桁1", "小数桁2", "小数桁3", "小数桁4"}
        Me.XssHed1_Sheet1.Columns.Get(0).CanFocus = False
        Me.XssHed1_Sheet1.Columns.Get(0).Label = " "
        Me.XssHed1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(0).Width = 35.0!
        Me.XssHed1_Sheet1.Columns.Get(1).CanFocus = False
        Me.XssHed1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(1).Label = " "
        Me.XssHed1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(1).Width = 35.0!
        Me.XssHed1_Sheet1.Columns.Get(2).CellType = CheckBoxCellType1
        Me.XssHed1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(2).Label = "一覧選択" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "項目表示"
        Me.XssHed1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(2).Width = 70.0!
        Me.XssHed1_Sheet1.Columns.Get(3).Label = "見出し"
        Me.XssHed1_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(3).Width = 200.0!
        Me.XssHed1_Sheet1.Columns.Get(4).CellType = CheckBoxCellType1
        Me.XssHed1_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(4).Label = "漢字" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力"
        Me.XssHed1_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(4).Width = 45.0!
        Me.XssHed1_Sheet1.Columns.Get(5).CanFocus = False
        Me.XssHed1_Sheet1.Columns.Get(5).Label = " "
        Me.XssHed1_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(5).Width = 35.0!
        Me.XssHed1_Sheet1.Columns.Get(6).CanFocus = False
        Me.XssHed1_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(6).Label = " "
        Me.XssHed1_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(6).Width = 35.0!
        Me.XssHed1_Sheet1.Columns.Get(7).CellType = CheckBoxCellType1
        Me.XssHed1_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(7).Label = "一覧選択" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "項目表示"
        Me.XssHed1_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(7).Width = 70.0!
        Me.XssHed1_Sheet1.Columns.Get(8).Label = "見出し"
        Me.XssHed1_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(8).Width = 200.0!
        Me.XssHed1_Sheet1.Columns.Get(9).CellType = ComboBoxCellType1
        Me.XssHed1_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssHed1_Sheet1.Columns.Get(9).Label = "小数桁"
        Me.XssHed1_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(9).Width = 90.0!
        Me.XssHed1_Sheet1.Columns.Get(10).CellType = CheckBoxCellType1
        Me.XssHed1_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(10).Label = "コンマ"
        Me.XssHed1_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(10).Width = 50.0!
        Me.XssHed1_Sheet1.RowHeader.Visible = False
        '
        'ItemSettingsForm
        '
        Me.AcceptButton = Me.BtnEnt1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnEsc1
        Me.ClientSize = New System.Drawing.Size(884, 600)
        Me.Controls.Add(Me.ItemGrid)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MinimizeBox = False
        Me.Name = "ItemSettingsForm"
        Me.ShowInTaskbar = False
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PnlTop1.ResumeLayout(False)
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssHed1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StaStr1 As StatusStrip
    Friend WithEvents StatusLabel As ToolStripStatusLabel
    Friend WithEvents PnlTop1 As Panel
    Friend WithEvents BtnHlp1 As Button
    Friend WithEvents BtnEsc1 As Button
    Friend WithEvents BtnEnt1 As Button
    Friend WithEvents ItemGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssHed1_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
