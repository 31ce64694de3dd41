<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectionForm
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
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.BtnEsc1 = New System.Windows.Forms.Button()
        Me.BtnEnt1 = New System.Windows.Forms.Button()
        Me.SelectGrid = New FarPoint.Win.Spread.FpSpread()
        Me.XssSel1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.StaStr1.SuspendLayout()
        Me.PnlTop1.SuspendLayout()
        CType(Me.SelectGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssSel1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 298)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(482, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 6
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
        Me.PnlTop1.Controls.Add(Me.BtnEsc1)
        Me.PnlTop1.Controls.Add(Me.BtnEnt1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(482, 56)
        Me.PnlTop1.TabIndex = 7
        '
        'BtnEsc1
        '
        Me.BtnEsc1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnEsc1.Location = New System.Drawing.Point(112, 8)
        Me.BtnEsc1.Name = "BtnEsc1"
        Me.BtnEsc1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEsc1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEsc1.TabIndex = 51
        Me.BtnEsc1.Text = "取消"
        Me.BtnEsc1.UseVisualStyleBackColor = True
        '
        'BtnEnt1
        '
        Me.BtnEnt1.Location = New System.Drawing.Point(8, 8)
        Me.BtnEnt1.Name = "BtnEnt1"
        Me.BtnEnt1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEnt1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEnt1.TabIndex = 50
        Me.BtnEnt1.Text = "決定"
        Me.BtnEnt1.UseVisualStyleBackColor = True
        '
        'SelectGrid
        '
        Me.SelectGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SelectGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.SelectGrid.Location = New System.Drawing.Point(0, 56)
        Me.SelectGrid.Name = "XssSel1"
        Me.SelectGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssSel1_Sheet1})
        Me.SelectGrid.Size = New System.Drawing.Size(480, 238)
        Me.SelectGrid.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Metallic
        Me.SelectGrid.TabIndex = 8
        Me.SelectGrid.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'XssSel1_Sheet1
        '
        Me.XssSel1_Sheet1.Reset()
        Me.XssSel1_Sheet1.SheetName = "Sheet1"
        Me.XssSel1_Sheet1.ColumnCount = 1
        Me.XssSel1_Sheet1.RowCount = 10
        Me.XssSel1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "選択項目"
        Me.XssSel1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssSel1_Sheet1.Columns.Get(0).CellType = TextCellType1
        Me.XssSel1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssSel1_Sheet1.Columns.Get(0).Label = "選択項目"
        Me.XssSel1_Sheet1.Columns.Get(0).Locked = True
        Me.XssSel1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssSel1_Sheet1.Columns.Get(0).Width = 400.0!
        Me.XssSel1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssSel1_Sheet1.RowHeader.Columns.Get(0).Width = 50.0!
        '
        'SelectionForm
        '
        Me.AcceptButton = Me.BtnEnt1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnEsc1
        Me.ClientSize = New System.Drawing.Size(482, 323)
        Me.Controls.Add(Me.SelectGrid)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MinimizeBox = False
        Me.Name = "SelectionForm"
        Me.ShowInTaskbar = False
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PnlTop1.ResumeLayout(False)
        CType(Me.SelectGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssSel1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StaStr1 As StatusStrip
    Friend WithEvents StatusLabel As ToolStripStatusLabel
    Friend WithEvents PnlTop1 As Panel
    Friend WithEvents BtnEsc1 As Button
    Friend WithEvents BtnEnt1 As Button
    Friend WithEvents SelectGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssSel1_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
