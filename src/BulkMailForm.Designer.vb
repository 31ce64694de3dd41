<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BulkMailForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BulkMailForm))
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType3 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType4 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType5 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType6 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType7 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.SentCountLabel = New System.Windows.Forms.Label()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.BtnSnd1 = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.RecipientGrid = New FarPoint.Win.Spread.FpSpread()
        Me.XssMal1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.NoticeLabel = New System.Windows.Forms.Label()
        Me.BodyTextBox = New System.Windows.Forms.TextBox()
        Me.BodyLabel = New System.Windows.Forms.Label()
        Me.StaStr1.SuspendLayout
        Me.PnlTop1.SuspendLayout
        CType(Me.RecipientGrid,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.XssMal1_Sheet1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 680)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(718, 25)
        Me.StaStr1.SizingGrip = false
        Me.StaStr1.TabIndex = 12
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StaLbl1"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.SentCountLabel)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Controls.Add(Me.BtnSnd1)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(718, 54)
        Me.PnlTop1.TabIndex = 13
        '
        'SentCountLabel
        '
        Me.SentCountLabel.BackColor = System.Drawing.Color.DarkSlateGray
        Me.SentCountLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SentCountLabel.ForeColor = System.Drawing.Color.MintCream
        Me.SentCountLabel.Location = New System.Drawing.Point(276, 12)
        Me.SentCountLabel.Name = "LblSnd1"
        Me.SentCountLabel.Size = New System.Drawing.Size(262, 32)
        Me.SentCountLabel.TabIndex = 91
        Me.SentCountLabel.Text = "配信メール数：??????"
        Me.SentCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnClo1
        '
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"),System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(144, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 85
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = true
        '
        'BtnSnd1
        '
        Me.BtnSnd1.Image = CType(resources.GetObject("BtnSnd1.Image"),System.Drawing.Image)
        Me.BtnSnd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSnd1.Location = New System.Drawing.Point(16, 8)
        Me.BtnSnd1.Name = "BtnSnd1"
        Me.BtnSnd1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnSnd1.Size = New System.Drawing.Size(113, 39)
        Me.BtnSnd1.TabIndex = 84
        Me.BtnSnd1.Text = "一括送信"
        Me.BtnSnd1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSnd1.UseVisualStyleBackColor = true
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = true
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"),System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(666, 8)
        Me.HelpButton.Name = "BtnHlp1"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 86
        Me.HelpButton.UseVisualStyleBackColor = true
        '
        'RecipientGrid
        '
        Me.RecipientGrid.AccessibleDescription = "XssMal1, Sheet1, Row 0, Column 0, "
        Me.RecipientGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RecipientGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.RecipientGrid.Location = New System.Drawing.Point(8, 58)
        Me.RecipientGrid.Name = "XssMal1"
        Me.RecipientGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssMal1_Sheet1})
        Me.RecipientGrid.Size = New System.Drawing.Size(704, 237)
        Me.RecipientGrid.TabIndex = 14
        Me.RecipientGrid.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'XssMal1_Sheet1
        '
        Me.XssMal1_Sheet1.Reset
        Me.XssMal1_Sheet1.SheetName = "Sheet1"
        '　列数・行数設定
        Me.XssMal1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssMal1_Sheet1.ColumnCount = 3
        Me.XssMal1_Sheet1.RowCount = 14
        '　セル・セット設定
        Me.XssMal1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(0, 1).CanFocus = false
        Me.XssMal1_Sheet1.Cells.Get(0, 1).CellType = TextCellType2
        Me.XssMal1_Sheet1.Cells.Get(0, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(0, 1).Locked = false
        Me.XssMal1_Sheet1.Cells.Get(0, 1).RowSpan = 3
        Me.XssMal1_Sheet1.Cells.Get(0, 1).Value = "（メールアドレス）"
        Me.XssMal1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType2.Text = "参照"
        Me.XssMal1_Sheet1.Cells.Get(3, 1).CellType = ButtonCellType2
        ButtonCellType3.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType3.Text = "表示"
        Me.XssMal1_Sheet1.Cells.Get(3, 2).CellType = ButtonCellType3
        ButtonCellType4.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType4.Text = "参照"
        Me.XssMal1_Sheet1.Cells.Get(4, 1).CellType = ButtonCellType4
        ButtonCellType5.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType5.Text = "表示"
        Me.XssMal1_Sheet1.Cells.Get(4, 2).CellType = ButtonCellType5
        ButtonCellType6.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType6.Text = "参照"
        Me.XssMal1_Sheet1.Cells.Get(5, 1).CellType = ButtonCellType6
        ButtonCellType7.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType7.Text = "表示"
        Me.XssMal1_Sheet1.Cells.Get(5, 2).CellType = ButtonCellType7
        Me.XssMal1_Sheet1.Cells.Get(6, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(6, 1).CanFocus = false
        Me.XssMal1_Sheet1.Cells.Get(6, 1).CellType = TextCellType3
        Me.XssMal1_Sheet1.Cells.Get(6, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(6, 1).Locked = false
        Me.XssMal1_Sheet1.Cells.Get(6, 1).Value = "（メールアドレス）"
        Me.XssMal1_Sheet1.Cells.Get(7, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(7, 1).CanFocus = false
        Me.XssMal1_Sheet1.Cells.Get(7, 1).CellType = TextCellType4
        Me.XssMal1_Sheet1.Cells.Get(7, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(7, 1).Locked = false
        Me.XssMal1_Sheet1.Cells.Get(7, 1).Value = "（名前）"
        Me.XssMal1_Sheet1.Cells.Get(8, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(8, 1).CanFocus = false
        Me.XssMal1_Sheet1.Cells.Get(8, 1).CellType = TextCellType5
        Me.XssMal1_Sheet1.Cells.Get(8, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(8, 1).Locked = false
        Me.XssMal1_Sheet1.Cells.Get(8, 1).Value = "（件名）"
        CheckBoxCellType1.Caption = "名前1～3を、本文の最初に反映する"
        Me.XssMal1_Sheet1.Cells.Get(9, 0).CellType = CheckBoxCellType1
        Me.XssMal1_Sheet1.Cells.Get(9, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(9, 1).CanFocus = false
        Me.XssMal1_Sheet1.Cells.Get(9, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(9, 1).Locked = false
        Me.XssMal1_Sheet1.Cells.Get(10, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(10, 1).CanFocus = false
        Me.XssMal1_Sheet1.Cells.Get(10, 1).CellType = TextCellType6
        Me.XssMal1_Sheet1.Cells.Get(10, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(10, 1).Locked = false
        Me.XssMal1_Sheet1.Cells.Get(10, 1).Value = "（例："&Global.Microsoft.VisualBasic.ChrW(34)&"send.server.jp"&Global.Microsoft.VisualBasic.ChrW(34)&"）"
        Me.XssMal1_Sheet1.Cells.Get(11, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(11, 1).CanFocus = false
        Me.XssMal1_Sheet1.Cells.Get(11, 1).CellType = TextCellType7
        Me.XssMal1_Sheet1.Cells.Get(11, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(11, 1).Locked = false
        Me.XssMal1_Sheet1.Cells.Get(11, 1).Value = "（例："&Global.Microsoft.VisualBasic.ChrW(34)&"587"&Global.Microsoft.VisualBasic.ChrW(34)&"）"
        Me.XssMal1_Sheet1.Cells.Get(12, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(12, 1).CanFocus = false
        Me.XssMal1_Sheet1.Cells.Get(12, 1).CellType = TextCellType8
        Me.XssMal1_Sheet1.Cells.Get(12, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(12, 1).Locked = false
        Me.XssMal1_Sheet1.Cells.Get(12, 1).Value = "（例："&Global.Microsoft.VisualBasic.ChrW(34)&"user"&Global.Microsoft.VisualBasic.ChrW(34)&","&Global.Microsoft.VisualBasic.ChrW(34)&"mail@sample.jp"&Global.Microsoft.VisualBasic.ChrW(34)&"）"
        Me.XssMal1_Sheet1.Cells.Get(13, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.XssMal1_Sheet1.Cells.Get(13, 1).CanFocus = false
        Me.XssMal1_Sheet1.Cells.Get(13, 1).CellType = TextCellType9
        Me.XssMal1_Sheet1.Cells.Get(13, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.Cells.Get(13, 1).Locked = false
        Me.XssMal1_Sheet1.Cells.Get(13, 1).Value = "（例："&Global.Microsoft.VisualBasic.ChrW(34)&"password"&Global.Microsoft.VisualBasic.ChrW(34)&"）"
        '　スタイル設定
        Me.XssMal1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssMal1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssMal1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "メールデータ"
        Me.XssMal1_Sheet1.ColumnHeader.Cells.Get(0, 1).ColumnSpan = 2
        Me.XssMal1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = " "
        Me.XssMal1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssMal1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30!
        Me.XssMal1_Sheet1.Columns.Get(0).CellType = TextCellType10
        Me.XssMal1_Sheet1.Columns.Get(0).Label = "メールデータ"
        Me.XssMal1_Sheet1.Columns.Get(0).Width = 320!
        Me.XssMal1_Sheet1.Columns.Get(1).CellType = TextCellType11
        Me.XssMal1_Sheet1.Columns.Get(1).Label = " "
        Me.XssMal1_Sheet1.Columns.Get(1).Locked = false
        Me.XssMal1_Sheet1.Columns.Get(1).Width = 90!
        Me.XssMal1_Sheet1.Columns.Get(2).Width = 90!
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
        Me.XssMal1_Sheet1.RowHeader.Columns.Default.Resizable = false
        Me.XssMal1_Sheet1.RowHeader.Columns.Get(0).Width = 200!
        Me.XssMal1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssMal1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.Rows.Get(0).Height = 10!
        Me.XssMal1_Sheet1.Rows.Get(0).Label = "宛先"
        Me.XssMal1_Sheet1.Rows.Get(1).Height = 10!
        Me.XssMal1_Sheet1.Rows.Get(1).Label = "Cc"
        Me.XssMal1_Sheet1.Rows.Get(2).Height = 10!
        Me.XssMal1_Sheet1.Rows.Get(2).Label = "Bcc"
        Me.XssMal1_Sheet1.Rows.Get(9).Height = 10!
        Me.XssMal1_Sheet1.Rows.Get(9).Label = "名前適用"
        Me.XssMal1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssMal1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssMal1_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssMal1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssMal1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'NoticeLabel
        '
        Me.NoticeLabel.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.NoticeLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NoticeLabel.ForeColor = System.Drawing.Color.Honeydew
        Me.NoticeLabel.Location = New System.Drawing.Point(8, 298)
        Me.NoticeLabel.Name = "LblAtt1"
        Me.NoticeLabel.Size = New System.Drawing.Size(704, 51)
        Me.NoticeLabel.TabIndex = 15
        Me.NoticeLabel.Text = "ご利用中のメールサーバーですが、送信数の制限（一日500通まで、一時間50通まで、"& _ 
            "等）は大丈夫でしょうか。"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"その可能性が考えられる場合は、サーバー会社やサーバー管"& _ 
            "理者にご確認なさることをおすすめいたします。"
        Me.NoticeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BodyTextBox
        '
        Me.BodyTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right,System.Windows.Forms.AnchorStyles)
        Me.BodyTextBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BodyTextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.BodyTextBox.Location = New System.Drawing.Point(8, 378)
        Me.BodyTextBox.Multiline = true
        Me.BodyTextBox.Name = "TxtBdy1"
        Me.BodyTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.BodyTextBox.Size = New System.Drawing.Size(700, 294)
        Me.BodyTextBox.TabIndex = 17
        '
        'BodyLabel
        '
        Me.BodyLabel.AutoSize = true
        Me.BodyLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BodyLabel.Location = New System.Drawing.Point(12, 360)
        Me.BodyLabel.Name = "LblBdy1"
        Me.BodyLabel.Size = New System.Drawing.Size(45, 15)
        Me.BodyLabel.TabIndex = 16
        Me.BodyLabel.Text = "本文："
        '
        'BulkMailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(718, 705)
        Me.Controls.Add(Me.BodyTextBox)
        Me.Controls.Add(Me.BodyLabel)
        Me.Controls.Add(Me.NoticeLabel)
        Me.Controls.Add(Me.RecipientGrid)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "mly1"
        Me.ShowInTaskbar = false
        Me.StaStr1.ResumeLayout(false)
        Me.StaStr1.PerformLayout
        Me.PnlTop1.ResumeLayout(false)
        Me.PnlTop1.PerformLayout
        CType(Me.RecipientGrid,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.XssMal1_Sheet1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button
    Friend WithEvents BtnSnd1 As System.Windows.Forms.Button
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents RecipientGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssMal1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    Friend WithEvents BodyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BodyLabel As System.Windows.Forms.Label
    Friend WithEvents SentCountLabel As System.Windows.Forms.Label
End Class
