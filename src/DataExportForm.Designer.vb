<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataExportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataExportForm))
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType3 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim Column1_CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.BtnEsc1 = New System.Windows.Forms.Button()
        Me.BtnEnt1 = New System.Windows.Forms.Button()
        Me.ExportGrid = New FarPoint.Win.Spread.FpSpread()
        Me.XssDio1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.NoticeLabel = New System.Windows.Forms.Label()
        Me.StaStr1.SuspendLayout()
        Me.PnlTop1.SuspendLayout()
        CType(Me.ExportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssDio1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 270)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(539, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 10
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
        Me.PnlTop1.Controls.Add(Me.TitleLabel)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Controls.Add(Me.BtnEsc1)
        Me.PnlTop1.Controls.Add(Me.BtnEnt1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(539, 56)
        Me.PnlTop1.TabIndex = 11
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TitleLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.MintCream
        Me.TitleLabel.Location = New System.Drawing.Point(225, 12)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(237, 32)
        Me.TitleLabel.TabIndex = 88
        Me.TitleLabel.Text = "？？？ エクスポート"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(487, 8)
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
        'ExportGrid
        '
        Me.ExportGrid.AccessibleDescription = "ExportGrid, Sheet1, Row 0, Column 0, "
        Me.ExportGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ExportGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.ExportGrid.Location = New System.Drawing.Point(8, 64)
        Me.ExportGrid.Name = "ExportGrid"
        Me.ExportGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssDio1_Sheet1})
        Me.ExportGrid.Size = New System.Drawing.Size(524, 107)
        Me.ExportGrid.TabIndex = 12
        Me.ExportGrid.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'XssDio1_Sheet1
        '
        Me.XssDio1_Sheet1.Reset()
        Me.XssDio1_Sheet1.SheetName = "Sheet1"
        Me.XssDio1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssDio1_Sheet1.ColumnCount = 2
        Me.XssDio1_Sheet1.RowCount = 5
        Me.XssDio1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Gainsboro
        Me.XssDio1_Sheet1.Cells.Get(0, 0).CanFocus = False
        Me.XssDio1_Sheet1.Cells.Get(0, 0).CellType = TextCellType2
        Me.XssDio1_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.Black
        Me.XssDio1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.XssDio1_Sheet1.Cells.Get(0, 0).Value = ""
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType2.Text = "参照"
        Me.XssDio1_Sheet1.Cells.Get(0, 1).CellType = ButtonCellType2
        Me.XssDio1_Sheet1.Cells.Get(1, 0).CellType = TextCellType3
        ButtonCellType3.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType3.Text = "参照"
        Me.XssDio1_Sheet1.Cells.Get(1, 1).CellType = ButtonCellType3
        CheckBoxCellType1.Caption = "先頭行に見出しを付加する"
        Me.XssDio1_Sheet1.Cells.Get(2, 0).CellType = CheckBoxCellType1
        Me.XssDio1_Sheet1.Cells.Get(2, 0).ColumnSpan = 2
        NumberCellType2.SpinButton = True
        Me.XssDio1_Sheet1.Cells.Get(3, 0).CellType = NumberCellType2
        Me.XssDio1_Sheet1.Cells.Get(3, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssDio1_Sheet1.Cells.Get(3, 1).CanFocus = False
        Me.XssDio1_Sheet1.Cells.Get(3, 1).CellType = TextCellType4
        Me.XssDio1_Sheet1.Cells.Get(3, 1).Locked = False
        Me.XssDio1_Sheet1.Cells.Get(3, 1).RowSpan = 2
        Me.XssDio1_Sheet1.Cells.Get(3, 1).Value = "（1～??????）"
        Me.XssDio1_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType3.SpinButton = True
        Me.XssDio1_Sheet1.Cells.Get(4, 0).CellType = NumberCellType3
        Me.XssDio1_Sheet1.Cells.Get(4, 1).CellType = TextCellType5
        Me.XssDio1_Sheet1.Cells.Get(4, 1).Locked = True
        Me.XssDio1_Sheet1.Cells.Get(4, 1).Value = ""
        Me.XssDio1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssDio1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssDio1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssDio1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssDio1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssDio1_Sheet1.ColumnHeader.Visible = False
        Me.XssDio1_Sheet1.Columns.Get(0).Width = 300.0!
        Me.XssDio1_Sheet1.Columns.Get(1).CellType = Column1_CellType1
        Me.XssDio1_Sheet1.Columns.Get(1).Locked = False
        Me.XssDio1_Sheet1.Columns.Get(1).Width = 80.0!
        Me.XssDio1_Sheet1.RowHeader.Cells.Get(0, 0).Value = "フォルダー"
        Me.XssDio1_Sheet1.RowHeader.Cells.Get(1, 0).Value = "ファイル名"
        Me.XssDio1_Sheet1.RowHeader.Cells.Get(2, 0).Value = "見出し付加"
        Me.XssDio1_Sheet1.RowHeader.Cells.Get(3, 0).Value = "出力開始行"
        Me.XssDio1_Sheet1.RowHeader.Cells.Get(4, 0).Value = "出力終了行"
        Me.XssDio1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssDio1_Sheet1.RowHeader.Columns.Get(0).Width = 140.0!
        Me.XssDio1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'NoticeLabel
        '
        Me.NoticeLabel.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.NoticeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NoticeLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NoticeLabel.ForeColor = System.Drawing.Color.Black
        Me.NoticeLabel.Location = New System.Drawing.Point(9, 174)
        Me.NoticeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoticeLabel.Name = "NoticeLabel"
        Me.NoticeLabel.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.NoticeLabel.Size = New System.Drawing.Size(518, 85)
        Me.NoticeLabel.TabIndex = 89
        Me.NoticeLabel.Text = "『顧客番８』の入出力データは、トラブル回避のため下記仕様固定です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　◇フィールド区切り記号：タブ区" & _
    "切り" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　◇データ区切り記号：なし"
        Me.NoticeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataExportForm
        '
        Me.AcceptButton = Me.BtnEnt1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnEsc1
        Me.ClientSize = New System.Drawing.Size(539, 295)
        Me.Controls.Add(Me.NoticeLabel)
        Me.Controls.Add(Me.ExportGrid)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DataExportForm"
        Me.ShowInTaskbar = False
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        CType(Me.ExportGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssDio1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents BtnEsc1 As System.Windows.Forms.Button
    Friend WithEvents BtnEnt1 As System.Windows.Forms.Button
    Friend WithEvents ExportGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssDio1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
End Class
