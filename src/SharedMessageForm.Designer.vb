<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SharedMessageForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SharedMessageForm))
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.BtnSve1 = New System.Windows.Forms.Button()
        Me.BtnEdt1 = New System.Windows.Forms.Button()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TxtMes1 = New System.Windows.Forms.TextBox()
        Me.PnlTop1.SuspendLayout()
        Me.StaStr1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.InfoLabel)
        Me.PnlTop1.Controls.Add(Me.BtnSve1)
        Me.PnlTop1.Controls.Add(Me.BtnEdt1)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(733, 56)
        Me.PnlTop1.TabIndex = 12
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.InfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InfoLabel.Location = New System.Drawing.Point(338, 18)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(383, 21)
        Me.InfoLabel.TabIndex = 22
        Me.InfoLabel.Text = "共有伝言取得中です・・・"
        Me.InfoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnSve1
        '
        Me.BtnSve1.Enabled = False
        Me.BtnSve1.Image = CType(resources.GetObject("BtnSve1.Image"), System.Drawing.Image)
        Me.BtnSve1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSve1.Location = New System.Drawing.Point(231, 8)
        Me.BtnSve1.Name = "BtnSve1"
        Me.BtnSve1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnSve1.Size = New System.Drawing.Size(88, 39)
        Me.BtnSve1.TabIndex = 21
        Me.BtnSve1.Text = "保存"
        Me.BtnSve1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSve1.UseVisualStyleBackColor = True
        '
        'BtnEdt1
        '
        Me.BtnEdt1.Image = CType(resources.GetObject("BtnEdt1.Image"), System.Drawing.Image)
        Me.BtnEdt1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEdt1.Location = New System.Drawing.Point(137, 8)
        Me.BtnEdt1.Name = "BtnEdt1"
        Me.BtnEdt1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnEdt1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEdt1.TabIndex = 20
        Me.BtnEdt1.Text = "編集"
        Me.BtnEdt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnEdt1.UseVisualStyleBackColor = True
        '
        'BtnClo1
        '
        Me.BtnClo1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(12, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 14
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 636)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(733, 25)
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
        'TxtMes1
        '
        Me.TxtMes1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtMes1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtMes1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtMes1.Location = New System.Drawing.Point(8, 56)
        Me.TxtMes1.MaxLength = 10000
        Me.TxtMes1.Multiline = True
        Me.TxtMes1.Name = "TxtMes1"
        Me.TxtMes1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtMes1.Size = New System.Drawing.Size(717, 573)
        Me.TxtMes1.TabIndex = 13
        '
        'SharedMessageForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnClo1
        Me.ClientSize = New System.Drawing.Size(733, 661)
        Me.Controls.Add(Me.TxtMes1)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "SharedMessageForm"
        Me.ShowInTaskbar = False
        Me.PnlTop1.ResumeLayout(False)
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TxtMes1 As System.Windows.Forms.TextBox
    Friend WithEvents BtnSve1 As System.Windows.Forms.Button
    Friend WithEvents BtnEdt1 As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
End Class
