<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpreadsheetForm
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
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim DateTimeCellType1 As FarPoint.Win.Spread.CellType.DateTimeCellType = New FarPoint.Win.Spread.CellType.DateTimeCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpreadsheetForm))
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Me.PnlTop1 = New System.Windows.Forms.Panel()
        Me.XssTop1 = New FarPoint.Win.Spread.FpSpread()
        Me.XssTop1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.MainSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssAah1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.PnlTop1.SuspendLayout()
        CType(Me.XssTop1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssTop1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssAah1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.XssTop1)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(761, 36)
        Me.PnlTop1.TabIndex = 1
        '
        'XssTop1
        '
        Me.XssTop1.AccessibleDescription = "XssAas1, Sheet1, Row 0, Column 0, "
        Me.XssTop1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.XssTop1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.XssTop1.Location = New System.Drawing.Point(3, 3)
        Me.XssTop1.Name = "XssTop1"
        Me.XssTop1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssTop1_Sheet1})
        Me.XssTop1.Size = New System.Drawing.Size(746, 36)
        Me.XssTop1.TabIndex = 33
        Me.XssTop1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'XssTop1_Sheet1
        '
        Me.XssTop1_Sheet1.Reset()
        Me.XssTop1_Sheet1.SheetName = "Sheet1"
        Me.XssTop1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssTop1_Sheet1.ColumnCount = 36
        Me.XssTop1_Sheet1.RowCount = 1
        Me.XssTop1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssTop1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssTop1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssTop1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssTop1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "文字1"
        Me.XssTop1_Sheet1.ColumnHeader.Cells.Get(0, 35).Value = "文字36"
        Me.XssTop1_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.XssTop1_Sheet1.ColumnHeader.Visible = False
        Me.XssTop1_Sheet1.Columns.Get(0).Label = "文字1"
        Me.XssTop1_Sheet1.Columns.Get(0).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(1).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(2).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(3).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(4).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(5).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(6).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(7).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(8).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(9).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(10).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(11).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(12).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(13).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(14).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(15).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(16).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(17).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(18).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(19).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(20).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(21).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(22).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(23).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(24).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(25).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(26).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(27).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(28).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(29).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(30).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(31).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(32).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(33).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(34).Width = 30.0!
        Me.XssTop1_Sheet1.Columns.Get(35).Label = "文字36"
        Me.XssTop1_Sheet1.Columns.Get(35).Width = 30.0!
        Me.XssTop1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssTop1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssTop1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssTop1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssTop1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssTop1_Sheet1.RowHeader.Columns.Get(0).Width = 50.0!
        Me.XssTop1_Sheet1.RowHeader.Visible = False
        Me.XssTop1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MainSpread
        '
        Me.MainSpread.AccessibleDescription = "XssAah1, Sheet1, Row 0, Column 0, "
        Me.MainSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.MainSpread.Location = New System.Drawing.Point(12, 48)
        Me.MainSpread.Name = "XssAah1"
        Me.MainSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssAah1_Sheet1})
        Me.MainSpread.Size = New System.Drawing.Size(549, 160)
        Me.MainSpread.TabIndex = 0
        Me.MainSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'XssAah1_Sheet1
        '
        Me.XssAah1_Sheet1.Reset()
        Me.XssAah1_Sheet1.SheetName = "Sheet1"
        Me.XssAah1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssAah1_Sheet1.ColumnCount = 8
        Me.XssAah1_Sheet1.RowCount = 5
        Me.XssAah1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAah1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAah1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.XssAah1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAah1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "チェック" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（計：???）"
        Me.XssAah1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "日付"
        Me.XssAah1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "文字1"
        Me.XssAah1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "文字2"
        Me.XssAah1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "文字3"
        Me.XssAah1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "文字4"
        Me.XssAah1_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "数値"
        Me.XssAah1_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "累積数値"
        Me.XssAah1_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.XssAah1_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.XssAah1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssAah1_Sheet1.Columns.Get(0).Label = "チェック" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（計：???）"
        Me.XssAah1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        DateTimeCellType1.Calendar = New System.Globalization.GregorianCalendar(System.Globalization.GregorianCalendarTypes.Localized)
        DateTimeCellType1.CalendarSurroundingDaysColor = System.Drawing.SystemColors.GrayText
        DateTimeCellType1.MaximumTime = System.TimeSpan.Parse("23:59:59.9999999")
        DateTimeCellType1.TimeDefault = New Date(2020, 5, 8, 13, 59, 53, 0)
        Me.XssAah1_Sheet1.Columns.Get(1).CellType = DateTimeCellType1
        Me.XssAah1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssAah1_Sheet1.Columns.Get(1).Label = "日付"
        Me.XssAah1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAah1_Sheet1.Columns.Get(2).CellType = TextCellType2
        Me.XssAah1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssAah1_Sheet1.Columns.Get(2).Label = "文字1"
        Me.XssAah1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAah1_Sheet1.Columns.Get(3).CellType = TextCellType3
        Me.XssAah1_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssAah1_Sheet1.Columns.Get(3).Label = "文字2"
        Me.XssAah1_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAah1_Sheet1.Columns.Get(4).CellType = TextCellType4
        Me.XssAah1_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssAah1_Sheet1.Columns.Get(4).Label = "文字3"
        Me.XssAah1_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAah1_Sheet1.Columns.Get(5).CellType = TextCellType5
        Me.XssAah1_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.XssAah1_Sheet1.Columns.Get(5).Label = "文字4"
        Me.XssAah1_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAah1_Sheet1.Columns.Get(6).CellType = NumberCellType1
        Me.XssAah1_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAah1_Sheet1.Columns.Get(6).Label = "数値"
        Me.XssAah1_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAah1_Sheet1.Columns.Get(7).CellType = NumberCellType2
        Me.XssAah1_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.XssAah1_Sheet1.Columns.Get(7).Label = "累積数値"
        Me.XssAah1_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssAah1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.XssAah1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssAah1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssAah1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.XssAah1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssAah1_Sheet1.RowHeader.Columns.Get(0).Width = 50.0!
        Me.XssAah1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'SpreadsheetForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(761, 357)
        Me.Controls.Add(Me.MainSpread)
        Me.Controls.Add(Me.PnlTop1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "aah1"
        Me.Text = "aar1"
        Me.PnlTop1.ResumeLayout(False)
        CType(Me.XssTop1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssTop1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssAah1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlTop1 As Panel
    Friend WithEvents MainSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssAah1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents XssTop1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents XssTop1_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
