Partial Class MainForm
	Inherits System.Windows.Forms.Form

    Friend WithEvents RecordTab As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents MapButton As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents Spreadsheet_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
