<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MemoForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MemoForm))
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.TxtObo1 = New System.Windows.Forms.TextBox()
        Me.InputLabel = New System.Windows.Forms.Label()
        Me.TxtObo2 = New System.Windows.Forms.TextBox()
        Me.ReserveLabel = New System.Windows.Forms.Label()
        Me.PnlTop1.SuspendLayout()
        Me.StaStr1.SuspendLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitter.Panel1.SuspendLayout()
        Me.MainSplitter.Panel2.SuspendLayout()
        Me.MainSplitter.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.CountLabel)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(720, 56)
        Me.PnlTop1.TabIndex = 14
        '
        'CountLabel
        '
        Me.CountLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.CountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CountLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CountLabel.ForeColor = System.Drawing.Color.MintCream
        Me.CountLabel.Location = New System.Drawing.Point(137, 11)
        Me.CountLabel.Name = "CountLabel"
        Me.CountLabel.Size = New System.Drawing.Size(303, 32)
        Me.CountLabel.TabIndex = 89
        Me.CountLabel.Text = "入力文字数：全角?????（半角?????）文字"
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnClo1
        '
        Me.BtnClo1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(12, 7)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 2
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 463)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(720, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 13
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'MainSplitter
        '
        Me.MainSplitter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.Location = New System.Drawing.Point(0, 56)
        Me.MainSplitter.Name = "MainSplitter"
        '
        'MainSplitter.Panel1
        '
        Me.MainSplitter.Panel1.Controls.Add(Me.TxtObo1)
        Me.MainSplitter.Panel1.Controls.Add(Me.InputLabel)
        Me.MainSplitter.Panel1MinSize = 100
        '
        'MainSplitter.Panel2
        '
        Me.MainSplitter.Panel2.Controls.Add(Me.TxtObo2)
        Me.MainSplitter.Panel2.Controls.Add(Me.ReserveLabel)
        Me.MainSplitter.Panel2MinSize = 100
        Me.MainSplitter.Size = New System.Drawing.Size(720, 407)
        Me.MainSplitter.SplitterDistance = 356
        Me.MainSplitter.TabIndex = 15
        Me.MainSplitter.TabStop = False
        '
        'TxtObo1
        '
        Me.TxtObo1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtObo1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtObo1.Location = New System.Drawing.Point(12, 27)
        Me.TxtObo1.MaxLength = 1000
        Me.TxtObo1.Multiline = True
        Me.TxtObo1.Name = "TxtObo1"
        Me.TxtObo1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtObo1.Size = New System.Drawing.Size(332, 368)
        Me.TxtObo1.TabIndex = 1
        '
        'InputLabel
        '
        Me.InputLabel.AutoSize = True
        Me.InputLabel.Location = New System.Drawing.Point(12, 8)
        Me.InputLabel.Name = "InputLabel"
        Me.InputLabel.Size = New System.Drawing.Size(66, 13)
        Me.InputLabel.TabIndex = 0
        Me.InputLabel.Text = "覚書入力："
        '
        'TxtObo2
        '
        Me.TxtObo2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtObo2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtObo2.Location = New System.Drawing.Point(12, 27)
        Me.TxtObo2.MaxLength = 1000
        Me.TxtObo2.Multiline = True
        Me.TxtObo2.Name = "TxtObo2"
        Me.TxtObo2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtObo2.Size = New System.Drawing.Size(336, 368)
        Me.TxtObo2.TabIndex = 3
        '
        'ReserveLabel
        '
        Me.ReserveLabel.AutoSize = True
        Me.ReserveLabel.Location = New System.Drawing.Point(12, 8)
        Me.ReserveLabel.Name = "ReserveLabel"
        Me.ReserveLabel.Size = New System.Drawing.Size(66, 13)
        Me.ReserveLabel.TabIndex = 2
        Me.ReserveLabel.Text = "覚書予備："
        '
        'MemoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 488)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "MemoForm"
        Me.ShowInTaskbar = False
        Me.PnlTop1.ResumeLayout(False)
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.MainSplitter.Panel1.ResumeLayout(False)
        Me.MainSplitter.Panel1.PerformLayout()
        Me.MainSplitter.Panel2.ResumeLayout(False)
        Me.MainSplitter.Panel2.PerformLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitter.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents TxtObo1 As System.Windows.Forms.TextBox
    Friend WithEvents InputLabel As System.Windows.Forms.Label
    Friend WithEvents TxtObo2 As System.Windows.Forms.TextBox
    Friend WithEvents ReserveLabel As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
End Class
