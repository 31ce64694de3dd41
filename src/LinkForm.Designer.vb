<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinkForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LinkForm))
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType3 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType4 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType5 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType6 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType7 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType8 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType9 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType10 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType11 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType12 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType13 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType14 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType15 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType16 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType17 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType18 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType19 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ButtonCellType20 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.BtnClo1 = New System.Windows.Forms.Button()
        Me.LinkSpreadFirst = New FarPoint.Win.Spread.FpSpread()
        Me.XssLnk1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.LinkSpreadSecond = New FarPoint.Win.Spread.FpSpread()
        Me.XssLnk2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.BottomLabel = New System.Windows.Forms.Label()
        Me.StaStr1.SuspendLayout()
        Me.PnlTop1.SuspendLayout()
        CType(Me.LinkSpreadFirst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssLnk1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinkSpreadSecond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssLnk2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 516)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(236, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 7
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
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(236, 56)
        Me.PnlTop1.TabIndex = 8
        '
        'BtnClo1
        '
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(16, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 93
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'LinkSpreadFirst
        '
        Me.LinkSpreadFirst.AccessibleDescription = "XssLnk1, Sheet1, Row 0, Column 0, "
        Me.LinkSpreadFirst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LinkSpreadFirst.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.LinkSpreadFirst.Location = New System.Drawing.Point(16, 62)
        Me.LinkSpreadFirst.Name = "LinkSpreadFirst"
        Me.LinkSpreadFirst.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssLnk1_Sheet1})
        Me.LinkSpreadFirst.Size = New System.Drawing.Size(211, 381)
        Me.LinkSpreadFirst.TabIndex = 14
        Me.LinkSpreadFirst.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.LinkSpreadFirst.Visible = False
        '
        'XssLnk1_Sheet1
        '
        Me.XssLnk1_Sheet1.Reset()
        Me.XssLnk1_Sheet1.SheetName = "Sheet1"
        Me.XssLnk1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssLnk1_Sheet1.ColumnCount = 1
        Me.XssLnk1_Sheet1.RowCount = 15
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType1.Text = "●郵便番号 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(0, 0).CellType = ButtonCellType1
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType2.Text = "●住所1 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(1, 0).CellType = ButtonCellType2
        ButtonCellType3.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType3.Text = "住所2 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(2, 0).CellType = ButtonCellType3
        ButtonCellType4.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType4.Text = "住所3 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(3, 0).CellType = ButtonCellType4
        ButtonCellType5.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType5.Text = "○郵便番号 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(4, 0).CellType = ButtonCellType5
        ButtonCellType6.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType6.Text = "○住所 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(5, 0).CellType = ButtonCellType6
        ButtonCellType7.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType7.Text = "名前1 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(6, 0).CellType = ButtonCellType7
        ButtonCellType8.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType8.Text = "名前2 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(7, 0).CellType = ButtonCellType8
        ButtonCellType9.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType9.Text = "名前3 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(8, 0).CellType = ButtonCellType9
        ButtonCellType10.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType10.Text = "メール と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(9, 0).CellType = ButtonCellType10
        ButtonCellType11.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType11.Text = "URL と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(10, 0).CellType = ButtonCellType11
        ButtonCellType12.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType12.Text = "バーコード と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(11, 0).CellType = ButtonCellType12
        ButtonCellType13.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType13.Text = "重複禁止 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(12, 0).CellType = ButtonCellType13
        ButtonCellType14.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType14.Text = "電話番号 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(13, 0).CellType = ButtonCellType14
        ButtonCellType15.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType15.Text = "電子帳簿保存検索名 と紐付け"
        Me.XssLnk1_Sheet1.Cells.Get(14, 0).CellType = ButtonCellType15
        Me.XssLnk1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk1_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssLnk1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssLnk1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk1_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssLnk1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssLnk1_Sheet1.ColumnHeader.Visible = False
        ButtonCellType16.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType16.Text = "と紐付け"
        Me.XssLnk1_Sheet1.Columns.Get(0).CellType = ButtonCellType16
        Me.XssLnk1_Sheet1.Columns.Get(0).Width = 200.0!
        Me.XssLnk1_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.XssLnk1_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssLnk1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssLnk1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssLnk1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk1_Sheet1.RowHeader.Visible = False
        Me.XssLnk1_Sheet1.Rows.Get(0).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(1).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(2).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(3).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(4).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(5).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(6).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(7).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(8).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(9).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(10).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(11).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(12).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(13).Height = 25.0!
        Me.XssLnk1_Sheet1.Rows.Get(14).Height = 25.0!
        Me.XssLnk1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk1_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssLnk1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1

        '
        'LinkSpreadSecond
        '
        Me.LinkSpreadSecond.AccessibleDescription = "XssLnkD, Sheet1, Row 0, Column 0, "
        Me.LinkSpreadSecond.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LinkSpreadSecond.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.LinkSpreadSecond.Location = New System.Drawing.Point(25, 190)
        Me.LinkSpreadSecond.Name = "LinkSpreadSecond"
        Me.LinkSpreadSecond.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssLnk2_Sheet1})
        Me.LinkSpreadSecond.Size = New System.Drawing.Size(211, 81)
        Me.LinkSpreadSecond.TabIndex = 15
        Me.LinkSpreadSecond.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.LinkSpreadSecond.Visible = False
        '
        'XssLnk2_Sheet1
        '
        Me.XssLnk2_Sheet1.Reset()
        Me.XssLnk2_Sheet1.SheetName = "Sheet1"
        Me.XssLnk2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssLnk2_Sheet1.ColumnCount = 1
        Me.XssLnk2_Sheet1.RowCount = 3
        ButtonCellType17.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType17.Text = "年齢 と紐付け"
        Me.XssLnk2_Sheet1.Cells.Get(0, 0).CellType = ButtonCellType17
        ButtonCellType18.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType18.Text = "年数 と紐付け"
        Me.XssLnk2_Sheet1.Cells.Get(1, 0).CellType = ButtonCellType18
        ButtonCellType19.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType19.Text = "お知らせ と紐付け"
        Me.XssLnk2_Sheet1.Cells.Get(2, 0).CellType = ButtonCellType19
        Me.XssLnk2_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk2_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk2_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssLnk2_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk2_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk2_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk2_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssLnk2_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk2_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk2_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk2_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.XssLnk2_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk2_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.XssLnk2_Sheet1.ColumnHeader.Visible = False
        ButtonCellType20.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType20.Text = "と紐付け"
        Me.XssLnk2_Sheet1.Columns.Get(0).CellType = ButtonCellType20
        Me.XssLnk2_Sheet1.Columns.Get(0).Width = 200.0!
        Me.XssLnk2_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk2_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk2_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.XssLnk2_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk2_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk2_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk2_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssLnk2_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssLnk2_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk2_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk2_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssLnk2_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk2_Sheet1.RowHeader.Visible = False
        Me.XssLnk2_Sheet1.Rows.Get(0).Height = 25.0!
        Me.XssLnk2_Sheet1.Rows.Get(1).Height = 25.0!
        Me.XssLnk2_Sheet1.Rows.Get(2).Height = 25.0!
        Me.XssLnk2_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssLnk2_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssLnk2_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssLnk2_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssLnk2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1

        '
        'BottomPanel
        '
        Me.BottomPanel.BackColor = System.Drawing.Color.Transparent
        Me.BottomPanel.Controls.Add(Me.BottomLabel)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 449)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(236, 67)
        Me.BottomPanel.TabIndex = 16
        '
        'BottomLabel
        '
        Me.BottomLabel.BackColor = System.Drawing.Color.Beige
        Me.BottomLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BottomLabel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BottomLabel.Location = New System.Drawing.Point(11, 4)
        Me.BottomLabel.Name = "BottomLabel"
        Me.BottomLabel.Size = New System.Drawing.Size(215, 56)
        Me.BottomLabel.TabIndex = 0
        Me.BottomLabel.Text = "重複禁止等のプロ仕様分は 紐付けできますが、機能しませんので ご留意ください。"
        '
        'LinkForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(236, 541)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.LinkSpreadSecond)
        Me.Controls.Add(Me.LinkSpreadFirst)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LinkForm"
        Me.ShowInTaskbar = False
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PnlTop1.ResumeLayout(False)
        CType(Me.LinkSpreadFirst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssLnk1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinkSpreadSecond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssLnk2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BottomPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StaStr1 As StatusStrip
    Friend WithEvents StatusLabel As ToolStripStatusLabel
    Friend WithEvents PnlTop1 As Panel
    Friend WithEvents LinkSpreadFirst As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssLnk1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents LinkSpreadSecond As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssLnk2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents BtnClo1 As Button
    Friend WithEvents BottomPanel As Panel
    Friend WithEvents BottomLabel As Label
End Class
