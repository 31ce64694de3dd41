<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MailForm
#Region "Windows フォーム デザイナーで必要です。"
    Inherits System.Windows.Forms.Form
    Private components As System.ComponentModel.IContainer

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
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MailForm))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType3 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType4 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType5 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType6 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.BtnPay1 = New System.Windows.Forms.Button()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.ServiceLabel = New System.Windows.Forms.Label()
        Me.ServiceSendButton = New System.Windows.Forms.Button()
        Me.BtnSnd1 = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.BodyTextBox = New System.Windows.Forms.TextBox()
        Me.BodyLabel = New System.Windows.Forms.Label()
        Me.MailSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssMal1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.StaStr1.SuspendLayout()
        Me.PnlTop1.SuspendLayout()
        CType(Me.MailSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssMal1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 682)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(717, 25)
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
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.TitleLabel)
        Me.PnlTop1.Controls.Add(Me.BtnPay1)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Controls.Add(Me.ServiceLabel)
        Me.PnlTop1.Controls.Add(Me.ServiceSendButton)
        Me.PnlTop1.Controls.Add(Me.BtnSnd1)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(717, 97)
        Me.PnlTop1.TabIndex = 12
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TitleLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.MintCream
        Me.TitleLabel.Location = New System.Drawing.Point(253, 12)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(237, 32)
        Me.TitleLabel.TabIndex = 91
        Me.TitleLabel.Text = "テキスト形式 メール送信"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnPay1
        '
        Me.BtnPay1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPay1.Image = CType(resources.GetObject("BtnPay1.Image"), System.Drawing.Image)
        Me.BtnPay1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPay1.Location = New System.Drawing.Point(581, 54)
        Me.BtnPay1.Name = "BtnPay1"
        Me.BtnPay1.Size = New System.Drawing.Size(124, 40)
        Me.BtnPay1.TabIndex = 88
        Me.BtnPay1.Text = "有料サービス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "お問い合わせ"
        Me.BtnPay1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPay1.UseVisualStyleBackColor = True
        '
        'BtnClo1
        '
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(127, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 85
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'ServiceLabel
        '
        Me.ServiceLabel.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ServiceLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ServiceLabel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ServiceLabel.Location = New System.Drawing.Point(166, 53)
        Me.ServiceLabel.Name = "ServiceLabel"
        Me.ServiceLabel.Size = New System.Drawing.Size(409, 39)
        Me.ServiceLabel.TabIndex = 87
        Me.ServiceLabel.Text = "（有料サービスの）弊社サーバー送信 の場合、煩雑なSMTP情報" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "等を入力す" & _
    "ることなく、簡単にメール送信することができます。"
        Me.ServiceLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ServiceSendButton
        '
        Me.ServiceSendButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ServiceSendButton.Image = CType(resources.GetObject("BtnSrv1.Image"), System.Drawing.Image)
        Me.ServiceSendButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ServiceSendButton.Location = New System.Drawing.Point(16, 53)
        Me.ServiceSendButton.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ServiceSendButton.Name = "ServiceSendButton"
        Me.ServiceSendButton.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.ServiceSendButton.Size = New System.Drawing.Size(144, 39)
        Me.ServiceSendButton.TabIndex = 86
        Me.ServiceSendButton.Text = "弊社サーバー送信" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（有料サービス）"
        Me.ServiceSendButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ServiceSendButton.UseVisualStyleBackColor = True
        '
        'BtnSnd1
        '
        Me.BtnSnd1.Image = CType(resources.GetObject("BtnSnd1.Image"), System.Drawing.Image)
        Me.BtnSnd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSnd1.Location = New System.Drawing.Point(16, 8)
        Me.BtnSnd1.Name = "BtnSnd1"
        Me.BtnSnd1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnSnd1.Size = New System.Drawing.Size(88, 39)
        Me.BtnSnd1.TabIndex = 84
        Me.BtnSnd1.Text = "送信"
        Me.BtnSnd1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSnd1.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(665, 8)
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 90
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'BodyTextBox
        '
        Me.BodyTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BodyTextBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BodyTextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.BodyTextBox.Location = New System.Drawing.Point(8, 444)
        Me.BodyTextBox.Multiline = True
        Me.BodyTextBox.Name = "BodyTextBox"
        Me.BodyTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.BodyTextBox.Size = New System.Drawing.Size(701, 227)
        Me.BodyTextBox.TabIndex = 15
        '
        'BodyLabel
        '
        Me.BodyLabel.AutoSize = True
        Me.BodyLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BodyLabel.Location = New System.Drawing.Point(12, 426)
        Me.BodyLabel.Name = "BodyLabel"
        Me.BodyLabel.Size = New System.Drawing.Size(45, 15)
        Me.BodyLabel.TabIndex = 14
        Me.BodyLabel.Text = "本文："
        '
        'MailSpread
        '
        Me.MailSpread.AccessibleDescription = "XssMal1, Sheet1, Row 0, Column 0, "
        Me.MailSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MailSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.MailSpread.Location = New System.Drawing.Point(8, 103)
        Me.MailSpread.Name = "MailSpread"
        Me.MailSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssMal1_Sheet1})
        Me.MailSpread.Size = New System.Drawing.Size(704, 320)
        Me.MailSpread.TabIndex = 13
        Me.MailSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'XssMal1_Sheet1
        '
        Me.XssMal1_Sheet1.Reset()
        Me.XssMal1_Sheet1.SheetName = "Sheet1"
        Me.XssMal1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '列数
        Me.XssMal1_Sheet1.ColumnCount = 3
        '行数
        Me.XssMal1_Sheet1.RowCount = 15
        '=======
        '行・列
        '=======
        Me.XssMal1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(0, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(0, 1).CellType = TextCellType1
        Me.XssMal1_Sheet1.Cells.Get(0, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(0, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(0, 1).RowSpan = 3
        Me.XssMal1_Sheet1.Cells.Get(0, 1).Value = "（メールアドレス）"
        Me.XssMal1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType1.Text = "参照"
        Me.XssMal1_Sheet1.Cells.Get(3, 1).CellType = ButtonCellType1
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType2.Text = "表示"
        Me.XssMal1_Sheet1.Cells.Get(3, 2).CellType = ButtonCellType2
        ButtonCellType3.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType3.Text = "参照"
        Me.XssMal1_Sheet1.Cells.Get(4, 1).CellType = ButtonCellType3
        ButtonCellType4.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType4.Text = "表示"
        Me.XssMal1_Sheet1.Cells.Get(4, 2).CellType = ButtonCellType4
        ButtonCellType5.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType5.Text = "参照"
        Me.XssMal1_Sheet1.Cells.Get(5, 1).CellType = ButtonCellType5
        ButtonCellType6.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType6.Text = "表示"
        Me.XssMal1_Sheet1.Cells.Get(5, 2).CellType = ButtonCellType6
        Me.XssMal1_Sheet1.Cells.Get(6, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(6, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(6, 1).CellType = TextCellType2
        Me.XssMal1_Sheet1.Cells.Get(6, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(6, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(6, 1).Value = "（メールアドレス）"
        Me.XssMal1_Sheet1.Cells.Get(7, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(7, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(7, 1).CellType = TextCellType3
        Me.XssMal1_Sheet1.Cells.Get(7, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(7, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(7, 1).Value = "（名前）"
        Me.XssMal1_Sheet1.Cells.Get(8, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(8, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(8, 1).CellType = TextCellType4
        Me.XssMal1_Sheet1.Cells.Get(8, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(8, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(8, 1).Value = "（件名）"
        CheckBoxCellType1.Caption = "名前1～3を、本文の最初に反映する"
        Me.XssMal1_Sheet1.Cells.Get(9, 0).CellType = CheckBoxCellType1
        Me.XssMal1_Sheet1.Cells.Get(9, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(9, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(9, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(9, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(10, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(10, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(10, 1).CellType = TextCellType5
        Me.XssMal1_Sheet1.Cells.Get(10, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(10, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(10, 1).Value = "（例：""send.server.jp""）"
        Me.XssMal1_Sheet1.Cells.Get(11, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(11, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(11, 1).CellType = TextCellType6
        Me.XssMal1_Sheet1.Cells.Get(11, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(11, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(11, 1).Value = "（例：""587""）"
        Me.XssMal1_Sheet1.Cells.Get(12, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(12, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(12, 1).CellType = TextCellType7
        Me.XssMal1_Sheet1.Cells.Get(12, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(12, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(12, 1).Value = "（例：""user"",""mail@sample.jp""）"
        Me.XssMal1_Sheet1.Cells.Get(13, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(13, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(13, 1).CellType = TextCellType8
        Me.XssMal1_Sheet1.Cells.Get(13, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(13, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(13, 1).Value = "（例：""password""）"
        CheckBoxCellType2.Caption = "差出人メールアドレスを、Bccに設定する"
        Me.XssMal1_Sheet1.Cells.Get(14, 0).CellType = CheckBoxCellType2
        Me.XssMal1_Sheet1.Cells.Get(14, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(14, 1).CanFocus = False
        Me.XssMal1_Sheet1.Cells.Get(14, 1).CellType = TextCellType9
        Me.XssMal1_Sheet1.Cells.Get(14, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(14, 1).Locked = False
        Me.XssMal1_Sheet1.Cells.Get(14, 1).Value = "（メール管理に便利です）"
        '==============
        '列フッター[部]
        '==============
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        '==============
        '列ヘッダー[部]
        '==============
        Me.XssMal1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "メールデータ"
        Me.XssMal1_Sheet1.ColumnHeader.Cells.Get(0, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = " "
        Me.XssMal1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        '============
        '列[部]　{詳細}
        '============
        Me.XssMal1_Sheet1.Columns.Get(0).CellType = TextCellType10
        Me.XssMal1_Sheet1.Columns.Get(0).Label = "メールデータ"
        Me.XssMal1_Sheet1.Columns.Get(0).Width = 320.0!
        Me.XssMal1_Sheet1.Columns.Get(1).CellType = TextCellType11
        Me.XssMal1_Sheet1.Columns.Get(1).Label = " "
        Me.XssMal1_Sheet1.Columns.Get(1).Locked = False
        Me.XssMal1_Sheet1.Columns.Get(1).Width = 90.0!
        Me.XssMal1_Sheet1.Columns.Get(2).Width = 90.0!
        '============
        '行ヘッダー[部]
        '============
        Me.XssMal1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssMal1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssMal1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        '============
        '行[部]　{詳細}
        '============
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(0, 0).Value = "宛先"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(1, 0).Value = "Cc"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(2, 0).Value = "Bcc"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(3, 0).Value = "添付ファイル1"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(4, 0).Value = "添付ファイル2"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(5, 0).Value = "添付ファイル3"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(6, 0).Value = "差出人"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(7, 0).Value = "差出人名"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(8, 0).Value = "タイトル"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(9, 0).Value = "名前適用"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(10, 0).Value = "SMTPサーバー"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(11, 0).Value = "SMTPポート番号"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(12, 0).Value = "認証用ユーザー名（アカウント名）"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(13, 0).Value = "認証用パスワード"
        Me.XssMal1_Sheet1.RowHeader.Cells.Get(14, 0).Value = "差出人Bcc"
        Me.XssMal1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssMal1_Sheet1.RowHeader.Columns.Get(0).Width = 200.0!
        '======
        '行高
        '======
        Me.XssMal1_Sheet1.Rows.Get(9).Height = 10.0!
        Me.XssMal1_Sheet1.Rows.Get(9).Label = "名前適用"
        Me.XssMal1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 707)
        Me.Controls.Add(Me.MailSpread)
        Me.Controls.Add(Me.BodyTextBox)
        Me.Controls.Add(Me.BodyLabel)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MailForm"
        Me.ShowInTaskbar = False
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        CType(Me.MailSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssMal1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents BtnSnd1 As System.Windows.Forms.Button
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents BodyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BodyLabel As System.Windows.Forms.Label
    Friend WithEvents MailSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssMal1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ServiceLabel As System.Windows.Forms.Label
    Friend WithEvents ServiceSendButton As System.Windows.Forms.Button
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button
    Friend WithEvents BtnPay1 As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
End Class
