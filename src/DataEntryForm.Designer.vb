<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataEntryForm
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
        Dim ImageCellType1 As FarPoint.Win.Spread.CellType.ImageCellType = New FarPoint.Win.Spread.CellType.ImageCellType()
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataEntryForm))
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType3 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType4 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType5 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType6 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType7 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType8 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType9 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType10 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType11 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType12 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType13 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType14 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType15 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType16 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType17 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType8 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType9 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType10 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType11 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType12 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ButtonCellType18 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType19 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType20 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType21 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType22 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType23 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType24 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Me.HiddenPanel = New System.Windows.Forms.Panel()
        Me.TxtObo2 = New System.Windows.Forms.TextBox()
        Me.TxtObo1 = New System.Windows.Forms.TextBox()
        Me.ExtCheckBox = New System.Windows.Forms.TextBox()
        Me.ExtNumberBox = New System.Windows.Forms.TextBox()
        Me.ExtDateBox = New System.Windows.Forms.TextBox()
        Me.ExtTextBox = New System.Windows.Forms.TextBox()
        Me.XpdRowS = New System.Windows.Forms.TextBox()
        Me.LeftPanel = New System.Windows.Forms.Panel()
        Me.LeftSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssAab2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.MainSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssAab1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.DatePanel = New System.Windows.Forms.Panel()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.TxtZ012 = New System.Windows.Forms.TextBox()
        Me.TxtZ011 = New System.Windows.Forms.TextBox()
        Me.DatePlusYearButton = New System.Windows.Forms.Button()
        Me.HiddenPanel.SuspendLayout()
        Me.LeftPanel.SuspendLayout()
        CType(Me.LeftSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssAab2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssAab1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DatePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'HiddenPanel
        '
        Me.HiddenPanel.BackColor = System.Drawing.Color.Gray
        Me.HiddenPanel.Controls.Add(Me.TxtObo2)
        Me.HiddenPanel.Controls.Add(Me.TxtObo1)
        Me.HiddenPanel.Controls.Add(Me.ExtCheckBox)
        Me.HiddenPanel.Controls.Add(Me.ExtNumberBox)
        Me.HiddenPanel.Controls.Add(Me.ExtDateBox)
        Me.HiddenPanel.Controls.Add(Me.ExtTextBox)
        Me.HiddenPanel.Controls.Add(Me.XpdRowS)
        Me.HiddenPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.HiddenPanel.Location = New System.Drawing.Point(1329, 0)
        Me.HiddenPanel.Name = "HiddenPanel"
        Me.HiddenPanel.Size = New System.Drawing.Size(98, 788)
        Me.HiddenPanel.TabIndex = 163
        Me.HiddenPanel.Visible = False
        '
        'TxtObo2
        '
        Me.TxtObo2.Location = New System.Drawing.Point(6, 38)
        Me.TxtObo2.Name = "TxtObo2"
        Me.TxtObo2.Size = New System.Drawing.Size(80, 20)
        Me.TxtObo2.TabIndex = 7
        Me.TxtObo2.Tag = "＜覚書2＞"
        '
        'TxtObo1
        '
        Me.TxtObo1.Location = New System.Drawing.Point(6, 12)
        Me.TxtObo1.Name = "TxtObo1"
        Me.TxtObo1.Size = New System.Drawing.Size(80, 20)
        Me.TxtObo1.TabIndex = 6
        Me.TxtObo1.Tag = "＜覚書1＞"
        '
        'ExtCheckBox
        '
        Me.ExtCheckBox.Location = New System.Drawing.Point(6, 180)
        Me.ExtCheckBox.Name = "ExtCheckBox"
        Me.ExtCheckBox.Size = New System.Drawing.Size(80, 20)
        Me.ExtCheckBox.TabIndex = 4
        Me.ExtCheckBox.Tag = "＜拡張チェック＞"
        '
        'ExtNumberBox
        '
        Me.ExtNumberBox.Location = New System.Drawing.Point(6, 154)
        Me.ExtNumberBox.Name = "ExtNumberBox"
        Me.ExtNumberBox.Size = New System.Drawing.Size(80, 20)
        Me.ExtNumberBox.TabIndex = 3
        Me.ExtNumberBox.Tag = "＜拡張数値＞"
        '
        'ExtDateBox
        '
        Me.ExtDateBox.Location = New System.Drawing.Point(6, 128)
        Me.ExtDateBox.Name = "ExtDateBox"
        Me.ExtDateBox.Size = New System.Drawing.Size(80, 20)
        Me.ExtDateBox.TabIndex = 2
        Me.ExtDateBox.Tag = "＜拡張日付＞"
        '
        'ExtTextBox
        '
        Me.ExtTextBox.Location = New System.Drawing.Point(6, 102)
        Me.ExtTextBox.Name = "ExtTextBox"
        Me.ExtTextBox.Size = New System.Drawing.Size(80, 20)
        Me.ExtTextBox.TabIndex = 1
        Me.ExtTextBox.Tag = "＜拡張文字＞"
        '
        'XpdRowS
        '
        Me.XpdRowS.Location = New System.Drawing.Point(6, 76)
        Me.XpdRowS.Name = "XpdRowS"
        Me.XpdRowS.Size = New System.Drawing.Size(80, 20)
        Me.XpdRowS.TabIndex = 0
        Me.XpdRowS.Tag = "＜拡張行数＞"
        '
        'LeftPanel
        '
        Me.LeftPanel.Controls.Add(Me.LeftSpread)
        Me.LeftPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftPanel.Name = "LeftPanel"
        Me.LeftPanel.Size = New System.Drawing.Size(148, 788)
        Me.LeftPanel.TabIndex = 164
        '
        'LeftSpread
        '
        Me.LeftSpread.AccessibleDescription = "LeftSpread, Sheet1, Row 0, Column 0, "
        Me.LeftSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LeftSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.LeftSpread.Location = New System.Drawing.Point(0, 3)
        Me.LeftSpread.Name = "LeftSpread"
        Me.LeftSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssAab2_Sheet1})
        Me.LeftSpread.Size = New System.Drawing.Size(148, 694)
        Me.LeftSpread.TabIndex = 163
        Me.LeftSpread.TabStop = False
        Me.LeftSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'XssAab2_Sheet1
        '
        Me.XssAab2_Sheet1.Reset()
        Me.XssAab2_Sheet1.SheetName = "Sheet1"
        Me.XssAab2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssAab2_Sheet1.ColumnCount = 1
        Me.XssAab2_Sheet1.RowCount = 21
        Me.XssAab2_Sheet1.Cells.Get(0, 0).CanFocus = False
        ImageCellType1.Style = FarPoint.Win.RenderStyle.Stretch
        ImageCellType1.TransparencyColor = System.Drawing.Color.Empty
        ImageCellType1.TransparencyTolerance = 0
        Me.XssAab2_Sheet1.Cells.Get(0, 0).CellType = ImageCellType1
        Me.XssAab2_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab2_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType1.Picture = CType(resources.GetObject("ButtonCellType1.Picture"), System.Drawing.Image)
        ButtonCellType1.Text = "画像設定"
        ButtonCellType1.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(1, 0).CellType = ButtonCellType1
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType2.Picture = CType(resources.GetObject("ButtonCellType2.Picture"), System.Drawing.Image)
        ButtonCellType2.Text = "画像消去"
        ButtonCellType2.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(2, 0).CellType = ButtonCellType2
        ButtonCellType3.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType3.Picture = CType(resources.GetObject("ButtonCellType3.Picture"), System.Drawing.Image)
        ButtonCellType3.Text = "画像表示"
        ButtonCellType3.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(3, 0).CellType = ButtonCellType3
        Me.XssAab2_Sheet1.Cells.Get(4, 0).CellType = TextCellType1
        Me.XssAab2_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab2_Sheet1.Cells.Get(4, 0).Locked = True
        Me.XssAab2_Sheet1.Cells.Get(4, 0).Value = "年齢：？歳"
        Me.XssAab2_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab2_Sheet1.Cells.Get(5, 0).CellType = TextCellType2
        Me.XssAab2_Sheet1.Cells.Get(5, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab2_Sheet1.Cells.Get(5, 0).Locked = True
        Me.XssAab2_Sheet1.Cells.Get(5, 0).Value = "年数：？年"
        Me.XssAab2_Sheet1.Cells.Get(5, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ButtonCellType4.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType4.Picture = CType(resources.GetObject("ButtonCellType4.Picture"), System.Drawing.Image)
        ButtonCellType4.Text = "●〒→住所"
        ButtonCellType4.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(6, 0).CellType = ButtonCellType4
        ButtonCellType5.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType5.Picture = CType(resources.GetObject("ButtonCellType5.Picture"), System.Drawing.Image)
        ButtonCellType5.Text = "●住所→〒"
        ButtonCellType5.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(7, 0).CellType = ButtonCellType5
        ButtonCellType6.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType6.Picture = CType(resources.GetObject("ButtonCellType6.Picture"), System.Drawing.Image)
        ButtonCellType6.Text = "○〒→住所"
        ButtonCellType6.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(8, 0).CellType = ButtonCellType6
        ButtonCellType7.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType7.Picture = CType(resources.GetObject("ButtonCellType7.Picture"), System.Drawing.Image)
        ButtonCellType7.Text = "○住所→〒"
        ButtonCellType7.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(9, 0).CellType = ButtonCellType7
        ButtonCellType8.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType8.Picture = CType(resources.GetObject("ButtonCellType8.Picture"), System.Drawing.Image)
        ButtonCellType8.Text = "メーラー起動"
        ButtonCellType8.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(10, 0).CellType = ButtonCellType8
        ButtonCellType9.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType9.Picture = CType(resources.GetObject("ButtonCellType9.Picture"), System.Drawing.Image)
        ButtonCellType9.Text = "独自メーラー"
        ButtonCellType9.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(11, 0).CellType = ButtonCellType9
        ButtonCellType10.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType10.Picture = CType(resources.GetObject("ButtonCellType10.Picture"), System.Drawing.Image)
        ButtonCellType10.Text = "ブラウザー起動"
        ButtonCellType10.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(12, 0).CellType = ButtonCellType10
        Me.XssAab2_Sheet1.Cells.Get(13, 0).CellType = TextCellType3
        Me.XssAab2_Sheet1.Cells.Get(13, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab2_Sheet1.Cells.Get(13, 0).Locked = True
        Me.XssAab2_Sheet1.Cells.Get(13, 0).Value = "更新日：yyyy/mm/dd"
        Me.XssAab2_Sheet1.Cells.Get(13, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ButtonCellType11.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType11.Picture = CType(resources.GetObject("ButtonCellType11.Picture"), System.Drawing.Image)
        ButtonCellType11.Text = "覚書入力"
        ButtonCellType11.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(14, 0).CellType = ButtonCellType11
        ButtonCellType12.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType12.Picture = CType(resources.GetObject("ButtonCellType12.Picture"), System.Drawing.Image)
        ButtonCellType12.Text = "拡張入力"
        ButtonCellType12.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(15, 0).CellType = ButtonCellType12
        ButtonCellType13.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType13.Picture = CType(resources.GetObject("ButtonCellType13.Picture"), System.Drawing.Image)
        ButtonCellType13.Text = "画像管理"
        ButtonCellType13.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(16, 0).CellType = ButtonCellType13
        ButtonCellType14.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType14.Picture = CType(resources.GetObject("ButtonCellType14.Picture"), System.Drawing.Image)
        ButtonCellType14.Text = "PDF管理"
        ButtonCellType14.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(17, 0).CellType = ButtonCellType14
        ButtonCellType15.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType15.Picture = CType(resources.GetObject("ButtonCellType15.Picture"), System.Drawing.Image)
        ButtonCellType15.Text = "地図表示"
        ButtonCellType15.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(18, 0).CellType = ButtonCellType15
        ButtonCellType16.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType16.Picture = CType(resources.GetObject("ButtonCellType16.Picture"), System.Drawing.Image)
        ButtonCellType16.Text = "バーコード表示"
        ButtonCellType16.TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
        Me.XssAab2_Sheet1.Cells.Get(19, 0).CellType = ButtonCellType16
        Me.XssAab2_Sheet1.Cells.Get(20, 0).CellType = TextCellType4
        Me.XssAab2_Sheet1.Cells.Get(20, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab2_Sheet1.Cells.Get(20, 0).Locked = True
        Me.XssAab2_Sheet1.Cells.Get(20, 0).Value = "チェック数：？？"
        Me.XssAab2_Sheet1.Cells.Get(20, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab2_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab2_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab2_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssAab2_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab2_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssAab2_Sheet1.ColumnHeader.Visible = False
        Me.XssAab2_Sheet1.Columns.Get(0).Width = 130.0!
        Me.XssAab2_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab2_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab2_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssAab2_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssAab2_Sheet1.RowHeader.Columns.Get(0).Width = 100.0!
        Me.XssAab2_Sheet1.RowHeader.Visible = False
        Me.XssAab2_Sheet1.Rows.Get(0).Height = 100.0!
        Me.XssAab2_Sheet1.Rows.Get(1).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(2).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(3).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(4).Height = 25.0!
        Me.XssAab2_Sheet1.Rows.Get(5).Height = 25.0!
        Me.XssAab2_Sheet1.Rows.Get(6).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(7).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(8).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(9).Height = 30.0!
        ButtonCellType17.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType17.Text = "メーラー起動"
        Me.XssAab2_Sheet1.Rows.Get(10).CellType = ButtonCellType17
        Me.XssAab2_Sheet1.Rows.Get(10).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(11).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(12).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(13).Height = 25.0!
        Me.XssAab2_Sheet1.Rows.Get(14).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(15).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(16).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(17).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(18).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(19).Height = 30.0!
        Me.XssAab2_Sheet1.Rows.Get(20).Height = 25.0!
        Me.XssAab2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MainSpread
        '
        Me.MainSpread.AccessibleDescription = "MainSpread, Sheet1, Row 0, Column 0, "
        Me.MainSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.MainSpread.Location = New System.Drawing.Point(150, 0)
        Me.MainSpread.Name = "XssAab1"
        Me.MainSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssAab1_Sheet1})
        Me.MainSpread.Size = New System.Drawing.Size(965, 766)
        Me.MainSpread.TabIndex = 165
        Me.MainSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'XssAab1_Sheet1
        '
        Me.XssAab1_Sheet1.Reset()
        Me.XssAab1_Sheet1.SheetName = "Sheet1"
        Me.XssAab1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssAab1_Sheet1.ColumnCount = 13
        Me.XssAab1_Sheet1.RowCount = 36
        Me.XssAab1_Sheet1.Cells.Get(12, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(12, 11).CanFocus = False
        Me.XssAab1_Sheet1.Cells.Get(12, 11).CellType = TextCellType5
        Me.XssAab1_Sheet1.Cells.Get(12, 11).ColumnSpan = 2
        Me.XssAab1_Sheet1.Cells.Get(12, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(12, 11).RowSpan = 24
        Me.XssAab1_Sheet1.Cells.Get(12, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(12, 12).CanFocus = False
        Me.XssAab1_Sheet1.Cells.Get(12, 12).CellType = TextCellType6
        Me.XssAab1_Sheet1.Cells.Get(12, 12).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(13, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(13, 11).CellType = TextCellType7
        Me.XssAab1_Sheet1.Cells.Get(13, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(13, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(14, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(14, 11).CellType = TextCellType8
        Me.XssAab1_Sheet1.Cells.Get(14, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(14, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(15, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(15, 11).CellType = TextCellType9
        Me.XssAab1_Sheet1.Cells.Get(15, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(15, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(16, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(16, 11).CellType = TextCellType10
        Me.XssAab1_Sheet1.Cells.Get(16, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(16, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(17, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(17, 11).CellType = TextCellType11
        Me.XssAab1_Sheet1.Cells.Get(17, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(17, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(18, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(18, 11).CellType = TextCellType12
        Me.XssAab1_Sheet1.Cells.Get(18, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(18, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(19, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(19, 11).CellType = TextCellType13
        Me.XssAab1_Sheet1.Cells.Get(19, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(19, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(20, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(20, 11).CellType = TextCellType14
        Me.XssAab1_Sheet1.Cells.Get(20, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(20, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(21, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(21, 11).CellType = TextCellType15
        Me.XssAab1_Sheet1.Cells.Get(21, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(21, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(22, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(22, 11).CellType = TextCellType16
        Me.XssAab1_Sheet1.Cells.Get(22, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(22, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(23, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAab1_Sheet1.Cells.Get(23, 11).CellType = TextCellType17
        Me.XssAab1_Sheet1.Cells.Get(23, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(23, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(24, 9).CellType = CheckBoxCellType1
        Me.XssAab1_Sheet1.Cells.Get(24, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(24, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(24, 11).CellType = TextCellType18
        Me.XssAab1_Sheet1.Cells.Get(24, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(24, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(25, 9).CellType = CheckBoxCellType2
        Me.XssAab1_Sheet1.Cells.Get(25, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(25, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(25, 11).CellType = TextCellType19
        Me.XssAab1_Sheet1.Cells.Get(25, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(25, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(26, 9).CellType = CheckBoxCellType3
        Me.XssAab1_Sheet1.Cells.Get(26, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(26, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(26, 11).CellType = TextCellType20
        Me.XssAab1_Sheet1.Cells.Get(26, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(26, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(27, 9).CellType = CheckBoxCellType4
        Me.XssAab1_Sheet1.Cells.Get(27, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(27, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(27, 11).CellType = TextCellType21
        Me.XssAab1_Sheet1.Cells.Get(27, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(27, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(28, 9).CellType = CheckBoxCellType5
        Me.XssAab1_Sheet1.Cells.Get(28, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(28, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(28, 11).CellType = TextCellType22
        Me.XssAab1_Sheet1.Cells.Get(28, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(28, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(29, 9).CellType = CheckBoxCellType6
        Me.XssAab1_Sheet1.Cells.Get(29, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(29, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(29, 11).CellType = TextCellType23
        Me.XssAab1_Sheet1.Cells.Get(29, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(29, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(30, 9).CellType = CheckBoxCellType7
        Me.XssAab1_Sheet1.Cells.Get(30, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(30, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(30, 11).CellType = TextCellType24
        Me.XssAab1_Sheet1.Cells.Get(30, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(30, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(31, 9).CellType = CheckBoxCellType8
        Me.XssAab1_Sheet1.Cells.Get(31, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(31, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(31, 11).CellType = TextCellType25
        Me.XssAab1_Sheet1.Cells.Get(31, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(31, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(32, 9).CellType = CheckBoxCellType9
        Me.XssAab1_Sheet1.Cells.Get(32, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(32, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(32, 11).CellType = TextCellType26
        Me.XssAab1_Sheet1.Cells.Get(32, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(32, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(33, 9).CellType = CheckBoxCellType10
        Me.XssAab1_Sheet1.Cells.Get(33, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(33, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(33, 11).CellType = TextCellType27
        Me.XssAab1_Sheet1.Cells.Get(33, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(33, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(34, 9).CellType = CheckBoxCellType11
        Me.XssAab1_Sheet1.Cells.Get(34, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(34, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(34, 11).CellType = TextCellType28
        Me.XssAab1_Sheet1.Cells.Get(34, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(34, 11).Value = ""
        Me.XssAab1_Sheet1.Cells.Get(35, 9).CellType = CheckBoxCellType12
        Me.XssAab1_Sheet1.Cells.Get(35, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(35, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Cells.Get(35, 11).CellType = TextCellType29
        Me.XssAab1_Sheet1.Cells.Get(35, 11).Locked = True
        Me.XssAab1_Sheet1.Cells.Get(35, 11).Value = ""
        Me.XssAab1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab1_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssAab1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssAab1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "見出し"
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "文字データ"
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "<hed>"
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 3).ColumnSpan = 2
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "項目紐付け"
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 5).ColumnSpan = 3
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "マスター"
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "見出し"
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "日付/数値/チェックデータ"
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "<hed>"
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 11).ColumnSpan = 2
        Me.XssAab1_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "項目紐付け"
        Me.XssAab1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab1_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssAab1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab1_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.XssAab1_Sheet1.Columns.Get(0).CanFocus = False
        Me.XssAab1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(0).Label = "見出し"
        Me.XssAab1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(0).Width = 120.0!
        Me.XssAab1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssAab1_Sheet1.Columns.Get(1).Label = "文字データ"
        Me.XssAab1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(1).Width = 160.0!
        Me.XssAab1_Sheet1.Columns.Get(2).CanFocus = False
        Me.XssAab1_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XssAab1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(2).Label = "<hed>"
        Me.XssAab1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(2).Width = 15.0!
        ButtonCellType18.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType18.Text = "－"
        ButtonCellType18.TextColor = System.Drawing.Color.Black
        Me.XssAab1_Sheet1.Columns.Get(3).CellType = ButtonCellType18
        Me.XssAab1_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XssAab1_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(3).Label = "項目紐付け"
        Me.XssAab1_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(3).Width = 90.0!
        ButtonCellType19.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType19.Text = "解除"
        ButtonCellType19.TextColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.XssAab1_Sheet1.Columns.Get(4).CellType = ButtonCellType19
        Me.XssAab1_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XssAab1_Sheet1.Columns.Get(4).Width = 40.0!
        ButtonCellType20.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType20.Text = "呼出"
        Me.XssAab1_Sheet1.Columns.Get(5).CellType = ButtonCellType20
        Me.XssAab1_Sheet1.Columns.Get(5).Label = "マスター"
        Me.XssAab1_Sheet1.Columns.Get(5).Width = 45.0!
        ButtonCellType21.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType21.Text = "登録"
        ButtonCellType21.TextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.XssAab1_Sheet1.Columns.Get(6).CellType = ButtonCellType21
        Me.XssAab1_Sheet1.Columns.Get(6).Width = 45.0!
        ButtonCellType22.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType22.Text = "編集"
        Me.XssAab1_Sheet1.Columns.Get(7).CellType = ButtonCellType22
        Me.XssAab1_Sheet1.Columns.Get(7).Width = 45.0!
        Me.XssAab1_Sheet1.Columns.Get(8).CanFocus = False
        Me.XssAab1_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(8).Label = "見出し"
        Me.XssAab1_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(8).Width = 120.0!
        Me.XssAab1_Sheet1.Columns.Get(9).Label = "日付/数値/チェックデータ"
        Me.XssAab1_Sheet1.Columns.Get(9).Width = 160.0!
        Me.XssAab1_Sheet1.Columns.Get(10).CanFocus = False
        Me.XssAab1_Sheet1.Columns.Get(10).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XssAab1_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(10).Label = "<hed>"
        Me.XssAab1_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(10).Width = 15.0!
        ButtonCellType23.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType23.Text = "－"
        Me.XssAab1_Sheet1.Columns.Get(11).CellType = ButtonCellType23
        Me.XssAab1_Sheet1.Columns.Get(11).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XssAab1_Sheet1.Columns.Get(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(11).Label = "項目紐付け"
        Me.XssAab1_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAab1_Sheet1.Columns.Get(11).Width = 70.0!
        ButtonCellType24.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType24.Text = "解除"
        ButtonCellType24.TextColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.XssAab1_Sheet1.Columns.Get(12).CellType = ButtonCellType24
        Me.XssAab1_Sheet1.Columns.Get(12).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XssAab1_Sheet1.Columns.Get(12).Width = 40.0!
        Me.XssAab1_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.XssAab1_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab1_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.XssAab1_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssAab1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssAab1_Sheet1.RowHeader.Columns.Get(0).Width = 58.0!
        Me.XssAab1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssAab1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab1_Sheet1.RowHeader.Visible = False
        Me.XssAab1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAab1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAab1_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssAab1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAab1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'DatePanel
        '
        Me.DatePanel.Controls.Add(Me.DatePlusYearButton)
        Me.DatePanel.Controls.Add(Me.ClearButton)
        Me.DatePanel.Controls.Add(Me.TxtZ012)
        Me.DatePanel.Controls.Add(Me.TxtZ011)
        Me.DatePanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.DatePanel.Location = New System.Drawing.Point(1126, 0)
        Me.DatePanel.Name = "DatePanel"
        Me.DatePanel.Size = New System.Drawing.Size(203, 788)
        Me.DatePanel.TabIndex = 166
        Me.DatePanel.Visible = False
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClearButton.Location = New System.Drawing.Point(8, 634)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(74, 28)
        Me.ClearButton.TabIndex = 1
        Me.ClearButton.Text = "↑クリア↓"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'TxtZ012
        '
        Me.TxtZ012.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtZ012.BackColor = System.Drawing.Color.Lavender
        Me.TxtZ012.Font = New System.Drawing.Font("ＭＳ ゴシック", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtZ012.Location = New System.Drawing.Point(8, 664)
        Me.TxtZ012.Multiline = True
        Me.TxtZ012.Name = "TxtZ012"
        Me.TxtZ012.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtZ012.Size = New System.Drawing.Size(189, 121)
        Me.TxtZ012.TabIndex = 3
        '
        'TxtZ011
        '
        Me.TxtZ011.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtZ011.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtZ011.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtZ011.Location = New System.Drawing.Point(8, 3)
        Me.TxtZ011.Multiline = True
        Me.TxtZ011.Name = "TxtZ011"
        Me.TxtZ011.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtZ011.Size = New System.Drawing.Size(189, 630)
        Me.TxtZ011.TabIndex = 0
        '
        'DatePlusYearButton
        '
        Me.DatePlusYearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DatePlusYearButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DatePlusYearButton.Location = New System.Drawing.Point(88, 634)
        Me.DatePlusYearButton.Name = "DatePlusYearButton"
        Me.DatePlusYearButton.Size = New System.Drawing.Size(93, 28)
        Me.DatePlusYearButton.TabIndex = 2
        Me.DatePlusYearButton.Text = "日付12＋１年"
        Me.DatePlusYearButton.UseVisualStyleBackColor = True
        '
        'DataEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1427, 788)
        Me.Controls.Add(Me.DatePanel)
        Me.Controls.Add(Me.MainSpread)
        Me.Controls.Add(Me.LeftPanel)
        Me.Controls.Add(Me.HiddenPanel)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "aab1"
        Me.Text = "aao1"
        Me.HiddenPanel.ResumeLayout(False)
        Me.HiddenPanel.PerformLayout()
        Me.LeftPanel.ResumeLayout(False)
        CType(Me.LeftSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssAab2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssAab1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DatePanel.ResumeLayout(False)
        Me.DatePanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents HiddenPanel As Panel
    Friend WithEvents LeftPanel As Panel
    Friend WithEvents LeftSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssAab2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents XpdRowS As TextBox
    Friend WithEvents ExtCheckBox As TextBox
    Friend WithEvents ExtNumberBox As TextBox
    Friend WithEvents ExtDateBox As TextBox
    Friend WithEvents ExtTextBox As TextBox
    Friend WithEvents TxtObo2 As TextBox
    Friend WithEvents TxtObo1 As TextBox
    Friend WithEvents MainSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssAab1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents DatePanel As Panel
    Friend WithEvents TxtZ011 As TextBox
    Friend WithEvents TxtZ012 As TextBox
    Friend WithEvents ClearButton As Button
    Friend WithEvents DatePlusYearButton As Button
End Class
