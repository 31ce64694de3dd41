<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageBoxHelper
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.PnlBtn1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.BtnEsc1 = New System.Windows.Forms.Button()
        Me.BtnNo1 = New System.Windows.Forms.Button()
        Me.BtnYes1 = New System.Windows.Forms.Button()
        Me.BtnRty1 = New System.Windows.Forms.Button()
        Me.BtnEnt1 = New System.Windows.Forms.Button()
        Me.TmrCls1 = New System.Windows.Forms.Timer(Me.components)
        Me.PnlBtn1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        Me.MessageLabel.Location = New System.Drawing.Point(20, 20)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(340, 40)
        Me.MessageLabel.TabIndex = 0
        '
        'PnlBtn1
        '
        Me.PnlBtn1.Controls.Add(Me.BtnEsc1)
        Me.PnlBtn1.Controls.Add(Me.BtnNo1)
        Me.PnlBtn1.Controls.Add(Me.BtnYes1)
        Me.PnlBtn1.Controls.Add(Me.BtnRty1)
        Me.PnlBtn1.Controls.Add(Me.BtnEnt1)
        Me.PnlBtn1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBtn1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.PnlBtn1.Location = New System.Drawing.Point(0, 80)
        Me.PnlBtn1.Name = "PnlBtn1"
        Me.PnlBtn1.Padding = New System.Windows.Forms.Padding(8)
        Me.PnlBtn1.Size = New System.Drawing.Size(380, 56)
        Me.PnlBtn1.TabIndex = 1
        Me.PnlBtn1.WrapContents = False
        '
        'BtnEsc1
        '
        Me.BtnEsc1.Name = "BtnEsc1"
        Me.BtnEsc1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEsc1.TabIndex = 54
        Me.BtnEsc1.Text = "取消"
        Me.BtnEsc1.UseVisualStyleBackColor = True
        '
        'BtnNo1
        '
        Me.BtnNo1.Name = "BtnNo1"
        Me.BtnNo1.Size = New System.Drawing.Size(88, 39)
        Me.BtnNo1.TabIndex = 53
        Me.BtnNo1.Text = "いいえ"
        Me.BtnNo1.UseVisualStyleBackColor = True
        '
        'BtnYes1
        '
        Me.BtnYes1.Name = "BtnYes1"
        Me.BtnYes1.Size = New System.Drawing.Size(88, 39)
        Me.BtnYes1.TabIndex = 52
        Me.BtnYes1.Text = "はい"
        Me.BtnYes1.UseVisualStyleBackColor = True
        '
        'BtnRty1
        '
        Me.BtnRty1.Name = "BtnRty1"
        Me.BtnRty1.Size = New System.Drawing.Size(88, 39)
        Me.BtnRty1.TabIndex = 51
        Me.BtnRty1.Text = "再試行"
        Me.BtnRty1.UseVisualStyleBackColor = True
        '
        'BtnEnt1
        '
        Me.BtnEnt1.Name = "BtnEnt1"
        Me.BtnEnt1.Size = New System.Drawing.Size(88, 39)
        Me.BtnEnt1.TabIndex = 50
        Me.BtnEnt1.Text = "ＯＫ"
        Me.BtnEnt1.UseVisualStyleBackColor = True
        '
        'TmrCls1
        '
        '
        'MessageBoxHelper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 136)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.PnlBtn1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MessageBoxHelper"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.PnlBtn1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MessageLabel As Label
    Friend WithEvents PnlBtn1 As FlowLayoutPanel
    Friend WithEvents BtnEsc1 As Button
    Friend WithEvents BtnNo1 As Button
    Friend WithEvents BtnYes1 As Button
    Friend WithEvents BtnRty1 As Button
    Friend WithEvents BtnEnt1 As Button
    Friend WithEvents TmrCls1 As System.Windows.Forms.Timer
End Class
