<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType1 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ComboBoxCellType2 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ComboBoxCellType3 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim CheckBoxCellType8 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType9 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType10 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType11 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType12 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType13 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType14 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType4 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType15 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType16 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim GcTextBoxCellType1 As GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType = New GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType()
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim GcTextBoxCellType2 As GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType = New GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType()
        Dim TextCellType31 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType3 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim GcTextBoxCellType3 As GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType = New GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType()
        Dim TextCellType32 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType17 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType18 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType19 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ComboBoxCellType5 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim CheckBoxCellType20 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType21 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType22 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType23 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType24 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StaLbl1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.LblDsp1 = New System.Windows.Forms.Label()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.BtnSve1 = New System.Windows.Forms.Button()
        Me.BtnHlp1 = New System.Windows.Forms.Button()
        Me.TabPageM = New System.Windows.Forms.TabPage()
        Me.BtnPay1 = New System.Windows.Forms.Button()
        Me.LblSrv1 = New System.Windows.Forms.Label()
        Me.TxtBdy1 = New System.Windows.Forms.TextBox()
        Me.LblBdy1 = New System.Windows.Forms.Label()
        Me.XssMal1 = New FarPoint.Win.Spread.FpSpread()
        Me.XssMal1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TabPageS = New System.Windows.Forms.TabPage()
        Me.XssStd1 = New FarPoint.Win.Spread.FpSpread()
        Me.XssStd1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TabIni1 = New System.Windows.Forms.TabControl()
        Me.StaStr1.SuspendLayout()
        Me.PnlTop1.SuspendLayout()
        Me.TabPageM.SuspendLayout()
        CType(Me.XssMal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssMal1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageS.SuspendLayout()
        CType(Me.XssStd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssStd1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabIni1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StaLbl1})
        Me.StaStr1.Location = New System.Drawing.Point(0, 953)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(736, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 10
        '
        'StaLbl1
        '
        Me.StaLbl1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StaLbl1.ForeColor = System.Drawing.Color.White
        Me.StaLbl1.Name = "StaLbl1"
        Me.StaLbl1.Size = New System.Drawing.Size(22, 20)
        Me.StaLbl1.Text = "　"
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.LblDsp1)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Controls.Add(Me.BtnSve1)
        Me.PnlTop1.Controls.Add(Me.BtnHlp1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(736, 56)
        Me.PnlTop1.TabIndex = 11
        '
        'LblDsp1
        '
        Me.LblDsp1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.LblDsp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblDsp1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblDsp1.ForeColor = System.Drawing.Color.MintCream
        Me.LblDsp1.Location = New System.Drawing.Point(247, 12)
        Me.LblDsp1.Name = "LblDsp1"
        Me.LblDsp1.Size = New System.Drawing.Size(308, 32)
        Me.LblDsp1.TabIndex = 89
        Me.LblDsp1.Text = "ローカルPCとは、今 ご使用のPCです。"
        Me.LblDsp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnClo1
        '
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(120, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 85
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'BtnSve1
        '
        Me.BtnSve1.Image = CType(resources.GetObject("BtnSve1.Image"), System.Drawing.Image)
        Me.BtnSve1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSve1.Location = New System.Drawing.Point(16, 8)
        Me.BtnSve1.Name = "BtnSve1"
        Me.BtnSve1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnSve1.Size = New System.Drawing.Size(88, 39)
        Me.BtnSve1.TabIndex = 84
        Me.BtnSve1.Text = "保存"
        Me.BtnSve1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSve1.UseVisualStyleBackColor = True
        '
        'BtnHlp1
        '
        Me.BtnHlp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHlp1.AutoSize = True
        Me.BtnHlp1.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.BtnHlp1.Location = New System.Drawing.Point(684, 8)
        Me.BtnHlp1.Name = "BtnHlp1"
        Me.BtnHlp1.Size = New System.Drawing.Size(40, 38)
        Me.BtnHlp1.TabIndex = 86
        Me.BtnHlp1.UseVisualStyleBackColor = True
        '
        'TabPageM
        '
        Me.TabPageM.Controls.Add(Me.BtnPay1)
        Me.TabPageM.Controls.Add(Me.LblSrv1)
        Me.TabPageM.Controls.Add(Me.TxtBdy1)
        Me.TabPageM.Controls.Add(Me.LblBdy1)
        Me.TabPageM.Controls.Add(Me.XssMal1)
        Me.TabPageM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPageM.Location = New System.Drawing.Point(4, 25)
        Me.TabPageM.Name = "TabPageM"
        Me.TabPageM.Size = New System.Drawing.Size(716, 845)
        Me.TabPageM.TabIndex = 6
        Me.TabPageM.Text = "メール"
        Me.TabPageM.UseVisualStyleBackColor = True
        '
        'BtnPay1
        '
        Me.BtnPay1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPay1.Image = CType(resources.GetObject("BtnPay1.Image"), System.Drawing.Image)
        Me.BtnPay1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPay1.Location = New System.Drawing.Point(527, 226)
        Me.BtnPay1.Name = "BtnPay1"
        Me.BtnPay1.Size = New System.Drawing.Size(124, 40)
        Me.BtnPay1.TabIndex = 89
        Me.BtnPay1.Text = "有料サービス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "お問い合わせ"
        Me.BtnPay1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPay1.UseVisualStyleBackColor = True
        '
        'LblSrv1
        '
        Me.LblSrv1.BackColor = System.Drawing.Color.Thistle
        Me.LblSrv1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSrv1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblSrv1.Location = New System.Drawing.Point(142, 222)
        Me.LblSrv1.Name = "LblSrv1"
        Me.LblSrv1.Size = New System.Drawing.Size(529, 48)
        Me.LblSrv1.TabIndex = 4
        Me.LblSrv1.Text = "（有料サービスの）弊社サーバー送信 の場合、煩雑なSMTP情報" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　等を入力することなく、簡単にメール送" & _
    "信することができます。"
        Me.LblSrv1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtBdy1
        '
        Me.TxtBdy1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtBdy1.BackColor = System.Drawing.Color.Ivory
        Me.TxtBdy1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtBdy1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtBdy1.Location = New System.Drawing.Point(8, 284)
        Me.TxtBdy1.Multiline = True
        Me.TxtBdy1.Name = "TxtBdy1"
        Me.TxtBdy1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtBdy1.Size = New System.Drawing.Size(700, 554)
        Me.TxtBdy1.TabIndex = 7
        '
        'LblBdy1
        '
        Me.LblBdy1.AutoSize = True
        Me.LblBdy1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblBdy1.Location = New System.Drawing.Point(12, 266)
        Me.LblBdy1.Name = "LblBdy1"
        Me.LblBdy1.Size = New System.Drawing.Size(45, 15)
        Me.LblBdy1.TabIndex = 6
        Me.LblBdy1.Text = "本文："
        '
        'XssMal1
        '
        Me.XssMal1.AccessibleDescription = "XssMal1, Sheet1, Row 0, Column 0, "
        Me.XssMal1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.XssMal1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.XssMal1.Location = New System.Drawing.Point(8, 8)
        Me.XssMal1.Name = "XssMal1"
        Me.XssMal1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssMal1_Sheet1})
        Me.XssMal1.Size = New System.Drawing.Size(707, 216)
        Me.XssMal1.TabIndex = 3
        Me.XssMal1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'XssMal1_Sheet1
        '
        Me.XssMal1_Sheet1.Reset()
        Me.XssMal1_Sheet1.SheetName = "Sheet1"
        Me.XssMal1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'XssMal1_Sheet1.
        '
        Me.XssMal1_Sheet1.ColumnCount = 2
        Me.XssMal1_Sheet1.RowCount = 9
        Me.XssMal1_Sheet1.Cells.Get(0, 1).CellType = TextCellType1
        Me.XssMal1_Sheet1.Cells.Get(0, 1).Locked = True
        Me.XssMal1_Sheet1.Cells.Get(0, 1).Value = "（メールアドレス）"
        Me.XssMal1_Sheet1.Cells.Get(1, 1).CellType = TextCellType2
        Me.XssMal1_Sheet1.Cells.Get(1, 1).Locked = True
        Me.XssMal1_Sheet1.Cells.Get(1, 1).Value = "（名前）"
        Me.XssMal1_Sheet1.Cells.Get(2, 1).CellType = TextCellType3
        Me.XssMal1_Sheet1.Cells.Get(2, 1).Locked = True
        Me.XssMal1_Sheet1.Cells.Get(2, 1).Value = "（件名）"
        CheckBoxCellType1.Caption = "名前1～3を、本文の最初に反映する"
        Me.XssMal1_Sheet1.Cells.Get(3, 0).CellType = CheckBoxCellType1
        Me.XssMal1_Sheet1.Cells.Get(4, 1).CellType = TextCellType4
        Me.XssMal1_Sheet1.Cells.Get(4, 1).Locked = True
        Me.XssMal1_Sheet1.Cells.Get(4, 1).Value = "（例：""send.server.jp""）"
        Me.XssMal1_Sheet1.Cells.Get(5, 1).CellType = TextCellType5
        Me.XssMal1_Sheet1.Cells.Get(5, 1).Locked = True
        Me.XssMal1_Sheet1.Cells.Get(5, 1).Value = "（例：""587""）"
        Me.XssMal1_Sheet1.Cells.Get(6, 1).CellType = TextCellType6
        Me.XssMal1_Sheet1.Cells.Get(6, 1).Locked = True
        Me.XssMal1_Sheet1.Cells.Get(6, 1).Value = "（例：""user"",""mail@sample.jp""）"
        Me.XssMal1_Sheet1.Cells.Get(7, 1).CellType = TextCellType7
        Me.XssMal1_Sheet1.Cells.Get(7, 1).Locked = True
        Me.XssMal1_Sheet1.Cells.Get(7, 1).Value = "（例：""password""）"
        CheckBoxCellType2.Caption = "差出人メールアドレスを、Bccに設定する"
        Me.XssMal1_Sheet1.Cells.Get(8, 0).CellType = CheckBoxCellType2
        Me.XssMal1_Sheet1.Cells.Get(8, 1).CellType = TextCellType8
        Me.XssMal1_Sheet1.Cells.Get(8, 1).Locked = True
        Me.XssMal1_Sheet1.Cells.Get(8, 1).Value = "（メール管理に便利です）"
        Me.XssMal1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssMal1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "メールデータ"
        Me.XssMal1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = " "
        Me.XssMal1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssMal1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssMal1_Sheet1.Columns.Get(0).CellType = TextCellType9
        Me.XssMal1_Sheet1.Columns.Get(0).Label = "メールデータ"
        Me.XssMal1_Sheet1.Columns.Get(0).Width = 320.0!
        Me.XssMal1_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Columns.Get(1).CanFocus = False
        Me.XssMal1_Sheet1.Columns.Get(1).CellType = TextCellType10
        Me.XssMal1_Sheet1.Columns.Get(1).Label = " "
        Me.XssMal1_Sheet1.Columns.Get(1).Locked = True
        Me.XssMal1_Sheet1.Columns.Get(1).Width = 180.0!
        Me.XssMal1_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.XssMal1_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.XssMal1_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssMal1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(0, 0).Value = "差出人"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(1, 0).Value = "差出人名"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(2, 0).Value = "タイトル"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(3, 0).Value = "名前適用"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(4, 0).Value = "SMTPサーバー"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(5, 0).Value = "SMTPポート番号"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(6, 0).Value = "認証用ユーザー名（アカウント名）"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(7, 0).Value = "認証用パスワード"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(8, 0).Value = "差出人Bcc"
        Me.XssMal1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssMal1_Sheet1.RowHeader.Columns.Get(0).Width = 200.0!
        Me.XssMal1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssMal1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssMal1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPageS
        '
        Me.TabPageS.Controls.Add(Me.XssStd1)
        Me.TabPageS.Location = New System.Drawing.Point(4, 25)
        Me.TabPageS.Name = "TabPageS"
        Me.TabPageS.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageS.Size = New System.Drawing.Size(716, 845)
        Me.TabPageS.TabIndex = 0
        Me.TabPageS.Text = "標準"
        Me.TabPageS.UseVisualStyleBackColor = True
        '
        'XssStd1
        '
        Me.XssStd1.AccessibleDescription = "XssStd1, Sheet1, Row 0, Column 0, "
        Me.XssStd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.XssStd1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.XssStd1.Location = New System.Drawing.Point(8, 8)
        Me.XssStd1.Name = "XssStd1"
        Me.XssStd1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssStd1_Sheet1})
        Me.XssStd1.Size = New System.Drawing.Size(702, 831)
        Me.XssStd1.TabIndex = 2
        Me.XssStd1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'XssStd1_Sheet1
        '
        Me.XssStd1_Sheet1.Reset()
        Me.XssStd1_Sheet1.SheetName = "Sheet1"
        Me.XssStd1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'XssStd1_Sheet1.
        '
        Me.XssStd1_Sheet1.ColumnCount = 3
        Me.XssStd1_Sheet1.RowCount = 47
        ComboBoxCellType1.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType1.AllowEditorVerticalAlign = True
        ComboBoxCellType1.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType1.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType1.Items = New String() {"基本入力", "履歴入力"}
        Me.XssStd1_Sheet1.Cells.Get(0, 0).CellType = ComboBoxCellType1
        Me.XssStd1_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(1, 0).CellType = NumberCellType1
        Me.XssStd1_Sheet1.Cells.Get(1, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(1, 1).CellType = NumberCellType2
        Me.XssStd1_Sheet1.Cells.Get(1, 2).CellType = TextCellType11
        Me.XssStd1_Sheet1.Cells.Get(1, 2).Value = "（1～???）"
        Me.XssStd1_Sheet1.Cells.Get(2, 0).CellType = NumberCellType3
        Me.XssStd1_Sheet1.Cells.Get(2, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(2, 1).CellType = NumberCellType4
        Me.XssStd1_Sheet1.Cells.Get(2, 2).CellType = TextCellType12
        Me.XssStd1_Sheet1.Cells.Get(2, 2).Value = "（1～??）"
        Me.XssStd1_Sheet1.Cells.Get(3, 0).CellType = NumberCellType5
        Me.XssStd1_Sheet1.Cells.Get(3, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(3, 1).CellType = NumberCellType6
        Me.XssStd1_Sheet1.Cells.Get(3, 2).CellType = TextCellType13
        Me.XssStd1_Sheet1.Cells.Get(3, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(3, 2).Value = "（0～??）"
        CheckBoxCellType3.Caption = "検索の入力文字は、漢字入力する"
        Me.XssStd1_Sheet1.Cells.Get(4, 0).CellType = CheckBoxCellType3
        Me.XssStd1_Sheet1.Cells.Get(4, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(4, 1).CellType = GeneralCellType1
        Me.XssStd1_Sheet1.Cells.Get(4, 2).RowSpan = 5
        CheckBoxCellType4.Caption = "検索時、あいまい検索する"
        Me.XssStd1_Sheet1.Cells.Get(5, 0).CellType = CheckBoxCellType4
        Me.XssStd1_Sheet1.Cells.Get(5, 0).ColumnSpan = 2
        CheckBoxCellType5.Caption = "一発検索時、あいまい検索する"
        Me.XssStd1_Sheet1.Cells.Get(6, 0).CellType = CheckBoxCellType5
        Me.XssStd1_Sheet1.Cells.Get(6, 0).ColumnSpan = 2
        CheckBoxCellType6.Caption = "一発検索合致後、「基本入力」画面に遷移する"
        Me.XssStd1_Sheet1.Cells.Get(7, 0).CellType = CheckBoxCellType6
        Me.XssStd1_Sheet1.Cells.Get(7, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(7, 0).Value = False
        ComboBoxCellType2.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType2.AllowEditorVerticalAlign = True
        ComboBoxCellType2.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType2.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType2.Items = New String() {"EAN_8(JAN8)", "EAN_13(JAN13)", "Code39", "Code_128_A(Code128)", "Code25intlv(ITF)14", "Codabar(NW7)", "QRCode", "JapanesePostal(郵便バーコード)"}
        Me.XssStd1_Sheet1.Cells.Get(8, 0).CellType = ComboBoxCellType2
        Me.XssStd1_Sheet1.Cells.Get(8, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(9, 0).CellType = NumberCellType7
        Me.XssStd1_Sheet1.Cells.Get(9, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(9, 2).CellType = TextCellType14
        Me.XssStd1_Sheet1.Cells.Get(9, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(9, 2).Value = "（1～999）"
        CheckBoxCellType7.Caption = "チェックデジットを付加する"
        Me.XssStd1_Sheet1.Cells.Get(10, 0).CellType = CheckBoxCellType7
        Me.XssStd1_Sheet1.Cells.Get(10, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(10, 0).Value = False
        Me.XssStd1_Sheet1.Cells.Get(10, 2).RowSpan = 7
        ComboBoxCellType3.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType3.AllowEditorVerticalAlign = True
        ComboBoxCellType3.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType3.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType3.Items = New String() {"＜何もしない＞", "最後の１文字削除", "最初の１文字と最後の１文字削除", "最初の１文字と最後の２文字削除"}
        Me.XssStd1_Sheet1.Cells.Get(11, 0).CellType = ComboBoxCellType3
        Me.XssStd1_Sheet1.Cells.Get(11, 0).ColumnSpan = 2
        CheckBoxCellType8.Caption = "バーコード照合合致後、「基本入力」画面に遷移する"
        Me.XssStd1_Sheet1.Cells.Get(12, 0).CellType = CheckBoxCellType8
        Me.XssStd1_Sheet1.Cells.Get(12, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(12, 0).Value = False
        CheckBoxCellType9.Caption = "「一覧選択」画面で列表示する"
        Me.XssStd1_Sheet1.Cells.Get(13, 0).CellType = CheckBoxCellType9
        Me.XssStd1_Sheet1.Cells.Get(13, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(13, 0).Value = False
        CheckBoxCellType10.Caption = "「一覧選択」画面で列表示する"
        Me.XssStd1_Sheet1.Cells.Get(14, 0).CellType = CheckBoxCellType10
        Me.XssStd1_Sheet1.Cells.Get(14, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(14, 0).Value = False
        CheckBoxCellType11.Caption = "都道府県名を付加する"
        Me.XssStd1_Sheet1.Cells.Get(15, 0).CellType = CheckBoxCellType11
        Me.XssStd1_Sheet1.Cells.Get(15, 0).ColumnSpan = 2
        CheckBoxCellType12.Caption = "郵便番号を全角変換する"
        Me.XssStd1_Sheet1.Cells.Get(16, 0).CellType = CheckBoxCellType12
        Me.XssStd1_Sheet1.Cells.Get(16, 0).ColumnSpan = 2
        CheckBoxCellType13.Caption = "Tabキーで、次のセルに移動する"
        Me.XssStd1_Sheet1.Cells.Get(17, 0).CellType = CheckBoxCellType13
        Me.XssStd1_Sheet1.Cells.Get(17, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(17, 2).BackColor = System.Drawing.Color.Gainsboro
        Me.XssStd1_Sheet1.Cells.Get(17, 2).CellType = TextCellType15
        Me.XssStd1_Sheet1.Cells.Get(17, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssStd1_Sheet1.Cells.Get(17, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(17, 2).RowSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(17, 2).Value = "（再起動後に有効）"
        Me.XssStd1_Sheet1.Cells.Get(17, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CheckBoxCellType14.Caption = "Enterキーで、次のセルに移動する"
        Me.XssStd1_Sheet1.Cells.Get(18, 0).CellType = CheckBoxCellType14
        Me.XssStd1_Sheet1.Cells.Get(18, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(19, 0).CellType = NumberCellType8
        Me.XssStd1_Sheet1.Cells.Get(19, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(19, 2).CellType = TextCellType16
        Me.XssStd1_Sheet1.Cells.Get(19, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(19, 2).Value = "日前後（0:当日,～99）"
        ComboBoxCellType4.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType4.AllowEditorVerticalAlign = True
        ComboBoxCellType4.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType4.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType4.Items = New String() {"原寸左上表示", "原寸中央表示", "拡大縮小枠内表示", "拡大縮小比率保持表示"}
        Me.XssStd1_Sheet1.Cells.Get(20, 0).CellType = ComboBoxCellType4
        Me.XssStd1_Sheet1.Cells.Get(20, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(21, 0).CellType = TextCellType17
        Me.XssStd1_Sheet1.Cells.Get(21, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(21, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.XssStd1_Sheet1.Cells.Get(21, 2).CellType = TextCellType18
        Me.XssStd1_Sheet1.Cells.Get(21, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(21, 2).Value = "法人用1"
        Me.XssStd1_Sheet1.Cells.Get(22, 0).CellType = TextCellType19
        Me.XssStd1_Sheet1.Cells.Get(22, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(22, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.XssStd1_Sheet1.Cells.Get(22, 2).CellType = TextCellType20
        Me.XssStd1_Sheet1.Cells.Get(22, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(22, 2).Value = "法人用2"
        Me.XssStd1_Sheet1.Cells.Get(23, 0).CellType = TextCellType21
        Me.XssStd1_Sheet1.Cells.Get(23, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(23, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.XssStd1_Sheet1.Cells.Get(23, 2).CellType = TextCellType22
        Me.XssStd1_Sheet1.Cells.Get(23, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(23, 2).Value = "法人用3"
        Me.XssStd1_Sheet1.Cells.Get(24, 0).CellType = TextCellType23
        Me.XssStd1_Sheet1.Cells.Get(24, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(24, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.XssStd1_Sheet1.Cells.Get(24, 2).CellType = TextCellType24
        Me.XssStd1_Sheet1.Cells.Get(24, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(24, 2).Value = "個人用1"
        Me.XssStd1_Sheet1.Cells.Get(25, 0).CellType = TextCellType25
        Me.XssStd1_Sheet1.Cells.Get(25, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(25, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.XssStd1_Sheet1.Cells.Get(25, 2).CellType = TextCellType26
        Me.XssStd1_Sheet1.Cells.Get(25, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(25, 2).Value = "個人用2"
        Me.XssStd1_Sheet1.Cells.Get(26, 0).CellType = TextCellType27
        Me.XssStd1_Sheet1.Cells.Get(26, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(26, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.XssStd1_Sheet1.Cells.Get(26, 2).CellType = TextCellType28
        Me.XssStd1_Sheet1.Cells.Get(26, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(26, 2).Value = "個人用3"
        CheckBoxCellType15.Caption = "保存及び登録時に完了表示する"
        Me.XssStd1_Sheet1.Cells.Get(33, 0).CellType = CheckBoxCellType15
        Me.XssStd1_Sheet1.Cells.Get(33, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(33, 2).BackColor = System.Drawing.Color.Silver
        Me.XssStd1_Sheet1.Cells.Get(33, 2).CellType = TextCellType29
        Me.XssStd1_Sheet1.Cells.Get(33, 2).Locked = False
        Me.XssStd1_Sheet1.Cells.Get(33, 2).RowSpan = 16
        Me.XssStd1_Sheet1.Cells.Get(33, 2).Value = "（ローカルPCで有効）"
        Me.XssStd1_Sheet1.Cells.Get(33, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CheckBoxCellType16.Caption = "削除前に確認表示する"
        Me.XssStd1_Sheet1.Cells.Get(34, 0).CellType = CheckBoxCellType16
        Me.XssStd1_Sheet1.Cells.Get(34, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(34, 2).Locked = False
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType1.Text = "参照"
        Me.XssStd1_Sheet1.Cells.Get(35, 0).CellType = ButtonCellType1
        GcTextBoxCellType1.BackgroundImage = New FarPoint.Win.Picture(CType(Nothing, System.Drawing.Image), FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Left, FarPoint.Win.VerticalAlignment.Top)
        GcTextBoxCellType1.ClearCollection = True
        GcTextBoxCellType1.ShortcutKeys.AddRange(New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry() {New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry(System.Windows.Forms.Keys.F2, "ShortcutClear")})
        Me.XssStd1_Sheet1.Cells.Get(35, 1).CellType = GcTextBoxCellType1
        Me.XssStd1_Sheet1.Cells.Get(35, 2).BackColor = System.Drawing.Color.Silver
        Me.XssStd1_Sheet1.Cells.Get(35, 2).CellType = TextCellType30
        Me.XssStd1_Sheet1.Cells.Get(35, 2).Locked = True
        Me.XssStd1_Sheet1.Cells.Get(35, 2).Value = "（ローカルPCで有効）"
        Me.XssStd1_Sheet1.Cells.Get(35, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType2.Text = "参照"
        Me.XssStd1_Sheet1.Cells.Get(36, 0).CellType = ButtonCellType2
        GcTextBoxCellType2.BackgroundImage = New FarPoint.Win.Picture(CType(Nothing, System.Drawing.Image), FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Left, FarPoint.Win.VerticalAlignment.Top)
        GcTextBoxCellType2.ClearCollection = True
        GcTextBoxCellType2.ShortcutKeys.AddRange(New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry() {New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry(System.Windows.Forms.Keys.F2, "ShortcutClear")})
        Me.XssStd1_Sheet1.Cells.Get(36, 1).CellType = GcTextBoxCellType2
        Me.XssStd1_Sheet1.Cells.Get(36, 2).BackColor = System.Drawing.Color.Silver
        Me.XssStd1_Sheet1.Cells.Get(36, 2).CellType = TextCellType31
        Me.XssStd1_Sheet1.Cells.Get(36, 2).Value = "（ローカルPCで有効）"
        Me.XssStd1_Sheet1.Cells.Get(36, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ButtonCellType3.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType3.Text = "参照"
        Me.XssStd1_Sheet1.Cells.Get(37, 0).CellType = ButtonCellType3
        GcTextBoxCellType3.BackgroundImage = New FarPoint.Win.Picture(CType(Nothing, System.Drawing.Image), FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Left, FarPoint.Win.VerticalAlignment.Top)
        GcTextBoxCellType3.ClearCollection = True
        GcTextBoxCellType3.ShortcutKeys.AddRange(New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry() {New GrapeCity.Win.Spread.InputMan.CellType.ShortcutDictionaryEntry(System.Windows.Forms.Keys.F2, "ShortcutClear")})
        Me.XssStd1_Sheet1.Cells.Get(37, 1).CellType = GcTextBoxCellType3
        Me.XssStd1_Sheet1.Cells.Get(37, 2).BackColor = System.Drawing.Color.Silver
        Me.XssStd1_Sheet1.Cells.Get(37, 2).CellType = TextCellType32
        Me.XssStd1_Sheet1.Cells.Get(37, 2).Value = "（ローカルPCで有効）"
        Me.XssStd1_Sheet1.Cells.Get(37, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CheckBoxCellType17.Caption = "法人用名前を使用する"
        Me.XssStd1_Sheet1.Cells.Get(38, 0).CellType = CheckBoxCellType17
        Me.XssStd1_Sheet1.Cells.Get(38, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(38, 0).Value = False
        CheckBoxCellType18.Caption = "ソフト側で制御する"
        Me.XssStd1_Sheet1.Cells.Get(39, 0).CellType = CheckBoxCellType18
        Me.XssStd1_Sheet1.Cells.Get(39, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(39, 0).Value = False
        CheckBoxCellType19.Caption = "クライアント側パッシブモード（通常は、チェックオン）"
        Me.XssStd1_Sheet1.Cells.Get(40, 0).CellType = CheckBoxCellType19
        Me.XssStd1_Sheet1.Cells.Get(40, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.Cells.Get(40, 0).Value = False
        ComboBoxCellType5.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType5.AllowEditorVerticalAlign = True
        ComboBoxCellType5.AutoSearch = FarPoint.Win.AutoSearch.None
        ComboBoxCellType5.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType5.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType5.Items = New String() {"毎回", "毎日", "3日ごと", "7日ごと", "15日ごと", "30日ごと", "60日ごと", "90日ごと"}
        Me.XssStd1_Sheet1.Cells.Get(41, 0).CellType = ComboBoxCellType5
        Me.XssStd1_Sheet1.Cells.Get(41, 0).ColumnSpan = 2
        CheckBoxCellType20.Caption = "クラウドサーバーに、開始時ダウンロードする"
        Me.XssStd1_Sheet1.Cells.Get(42, 0).CellType = CheckBoxCellType20
        Me.XssStd1_Sheet1.Cells.Get(42, 0).ColumnSpan = 2
        CheckBoxCellType21.Caption = "クラウドサーバーに、終了時アップロードする"
        Me.XssStd1_Sheet1.Cells.Get(43, 0).CellType = CheckBoxCellType21
        Me.XssStd1_Sheet1.Cells.Get(43, 0).ColumnSpan = 2
        CheckBoxCellType22.Caption = "クラウドサーバーに、開始時ダウンロードする"
        Me.XssStd1_Sheet1.Cells.Get(44, 0).CellType = CheckBoxCellType22
        Me.XssStd1_Sheet1.Cells.Get(44, 0).ColumnSpan = 2
        CheckBoxCellType23.Caption = "クラウドサーバーに、終了時アップロードする"
        Me.XssStd1_Sheet1.Cells.Get(45, 0).CellType = CheckBoxCellType23
        Me.XssStd1_Sheet1.Cells.Get(45, 0).ColumnSpan = 2
        CheckBoxCellType24.Caption = "印刷時、データ再読込する"
        Me.XssStd1_Sheet1.Cells.Get(46, 0).CellType = CheckBoxCellType24
        Me.XssStd1_Sheet1.Cells.Get(46, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStd1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStd1_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssStd1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStd1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStd1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStd1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssStd1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStd1_Sheet1.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 2
        Me.XssStd1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "標準データ"
        Me.XssStd1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = " "
        Me.XssStd1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = " "
        Me.XssStd1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStd1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStd1_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssStd1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStd1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssStd1_Sheet1.Columns.Get(1).Label = " "
        Me.XssStd1_Sheet1.Columns.Get(1).Width = 340.0!
        Me.XssStd1_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.Gainsboro
        Me.XssStd1_Sheet1.Columns.Get(2).CanFocus = False
        Me.XssStd1_Sheet1.Columns.Get(2).Label = " "
        Me.XssStd1_Sheet1.Columns.Get(2).Width = 130.0!
        Me.XssStd1_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStd1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStd1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.XssStd1_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStd1_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStd1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStd1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.XssStd1_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStd1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStd1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStd1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssStd1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(0, 0).Value = "データ開始画面"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(1, 0).Value = "一覧選択ジャンプ移動量"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(2, 0).Value = "プレビュージャンプ移動量"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(3, 0).Value = "一覧選択固定列数"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(4, 0).Value = "検索入力"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(5, 0).Value = "あいまい検索"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(6, 0).Value = "一発検索"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(7, 0).Value = "一発検索画面遷移"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(8, 0).Value = "バーコード種類"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(9, 0).Value = "バーコード読み取り桁数"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(10, 0).Value = "バーコードチェックデジット"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(11, 0).Value = "バーコード照合編集"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(12, 0).Value = "バーコード照合画面遷移"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(13, 0).Value = "履歴情報"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(14, 0).Value = "更新日情報"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(15, 0).Value = "郵便番号→住所"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(16, 0).Value = "住所→郵便番号"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(17, 0).RowSpan = 2
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(17, 0).Value = "基本入力／履歴入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "での移動"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(19, 0).Value = "お知らせ前後日数"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(20, 0).Value = "拡大画像表示"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(21, 0).RowSpan = 3
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(21, 0).Value = "法人用名前"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(24, 0).RowSpan = 3
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(24, 0).Value = "個人用名前"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(33, 0).Value = "保存登録完了表示確認"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(34, 0).Value = "削除確認"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(35, 0).Value = "入出力処理フォルダー"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(36, 0).Value = "電子帳簿保存フォルダー"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(37, 0).Value = "電子帳簿保存フォルダー2"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(38, 0).Value = "敬称付加"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(39, 0).Value = "用紙設定制御"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(40, 0).Value = "データ転送制御"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(41, 0).Value = "クラウドバックアップ通知スパン"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(42, 0).RowSpan = 2
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(42, 0).Value = "スカイ製品設定ファイル"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(44, 0).RowSpan = 2
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(44, 0).Value = "スカイ製品テンプレートファイル"
        Me.XssStd1_Sheet1.RowHeader.Cells.Get(46, 0).Value = "印刷安定強化"
        Me.XssStd1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssStd1_Sheet1.RowHeader.Columns.Get(0).Width = 160.0!
        Me.XssStd1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStd1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStd1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssStd1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStd1_Sheet1.Rows.Get(27).Height = 12.0!
        Me.XssStd1_Sheet1.Rows.Get(28).Height = 12.0!
        Me.XssStd1_Sheet1.Rows.Get(29).Height = 12.0!
        Me.XssStd1_Sheet1.Rows.Get(30).Height = 12.0!
        Me.XssStd1_Sheet1.Rows.Get(31).Height = 12.0!
        Me.XssStd1_Sheet1.Rows.Get(32).Height = 12.0!
        Me.XssStd1_Sheet1.Rows.Get(37).Height = 10.0!
        Me.XssStd1_Sheet1.Rows.Get(37).Label = "電子帳簿保存フォルダー2"
        Me.XssStd1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssStd1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssStd1_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssStd1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssStd1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabIni1
        '
        Me.TabIni1.Controls.Add(Me.TabPageS)
        Me.TabIni1.Controls.Add(Me.TabPageM)
        Me.TabIni1.HotTrack = True
        Me.TabIni1.ItemSize = New System.Drawing.Size(104, 21)
        Me.TabIni1.Location = New System.Drawing.Point(8, 64)
        Me.TabIni1.Name = "TabIni1"
        Me.TabIni1.SelectedIndex = 0
        Me.TabIni1.Size = New System.Drawing.Size(724, 874)
        Me.TabIni1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabIni1.TabIndex = 12
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(736, 978)
        Me.Controls.Add(Me.TabIni1)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "SettingsForm"
        Me.ShowInTaskbar = False
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        Me.TabPageM.ResumeLayout(False)
        Me.TabPageM.PerformLayout()
        CType(Me.XssMal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssMal1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageS.ResumeLayout(False)
        CType(Me.XssStd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssStd1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabIni1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StaLbl1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button
    Friend WithEvents BtnSve1 As System.Windows.Forms.Button
    Friend WithEvents BtnHlp1 As System.Windows.Forms.Button
    Friend WithEvents TabPageM As System.Windows.Forms.TabPage
    Friend WithEvents LblSrv1 As System.Windows.Forms.Label
    Friend WithEvents TxtBdy1 As System.Windows.Forms.TextBox
    Friend WithEvents LblBdy1 As System.Windows.Forms.Label
    Friend WithEvents XssMal1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssMal1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TabPageS As System.Windows.Forms.TabPage
    Friend WithEvents XssStd1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssStd1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TabIni1 As System.Windows.Forms.TabControl
    Friend WithEvents BtnPay1 As System.Windows.Forms.Button
    Friend WithEvents LblDsp1 As System.Windows.Forms.Label
End Class
