' Stand-in for FarPoint Spread: PrintSheet prints a sheet as a table through System.Drawing.Printing.
Imports System.Drawing.Printing
Imports System.Linq

Namespace FarPoint.Win.Spread
    Partial Public Class FpSpread
        Public Sub PrintSheet(sheet As Integer)
            ' In this stub, an index outside the sheet range prints only the active sheet, whereas
            ' Spread's PrintSheet treats -1 as a request to print all sheets.
            PrintSheet(If(sheet >= 0 AndAlso sheet < Sheets.Count, Sheets(sheet), ActiveSheet))
        End Sub

        ''' <summary>Prints the sheet's visible rows (all, or RowStart-RowEnd for CellRange) with its headers, fitted to the page width.</summary>
        Public Sub PrintSheet(sheet As SheetView)
            Dim pi = If(sheet.PrintInfo, New PrintInfo())
            Dim r0 = 0, r1 = sheet.RowCount - 1
            ' Only RowStart and RowEnd are applied in this stub; in Spread, the CellRange print
            ' type also limits the columns through ColStart and ColEnd.
            If pi.PrintType = PrintType.CellRange Then r0 = Math.Max(0, pi.RowStart) : r1 = Math.Min(r1, If(pi.RowEnd < 0, r1, pi.RowEnd))
            Dim rows = Enumerable.Range(r0, Math.Max(0, r1 - r0 + 1)).Where(Function(r) sheet.mRows(r).mVisible).ToList()
            Dim cols = Enumerable.Range(0, sheet.ColumnCount).Where(Function(c) sheet.mCols(c).mVisible AndAlso sheet.mCols(c).mWidth > 0).ToList()
            Dim hw = If(sheet.RowHeader.Visible, CInt(sheet.RowHeader.mColList(0).mWidth), 0)
            Dim hh = If(sheet.ColumnHeader.Visible, CInt(sheet.ColumnHeader.mRowList(0).mHeight), 0)
            Dim nW = hw + cols.Sum(Function(c) CInt(sheet.mCols(c).mWidth))
            Dim nNext = 0
            Using doc As New PrintDocument()
                doc.DocumentName = sheet.SheetName
                doc.DefaultPageSettings.Margins = New Margins(pi.Margin.Left, pi.Margin.Right, pi.Margin.Top, pi.Margin.Bottom)
                AddHandler doc.BeginPrint, Sub() nNext = 0
                AddHandler doc.PrintPage,
                    Sub(o As Object, e As PrintPageEventArgs)
                        Dim mb = e.MarginBounds, g = e.Graphics
                        ' This stub shrinks a sheet that is too wide to fit the page width,
                        ' whereas Spread continues the extra columns on further pages in the
                        ' PageOrder it is given.
                        Dim k = If(nW > mb.Width, mb.Width / CSng(nW), 1.0!)
                        ' Mono's printer Graphics (one for all pages) places text in points whatever its PageUnit: draw in points, scaled to 1/100 inch.
                        If Not doc.PrintController.IsPreview Then g.ResetTransform() : g.PageUnit = GraphicsUnit.Point : g.ScaleTransform(0.72!, 0.72!)
                        g.TranslateTransform(mb.Left, mb.Top) : g.ScaleTransform(k, k)
                        Dim y = 0, x = hw
                        If hh > 0 Then
                            If hw > 0 Then DrawHeader(g, "", New Rectangle(0, 0, hw, hh), Font)
                            Dim nLast = -1
                            For Each c In cols
                                Dim w = CInt(sheet.mCols(c).mWidth), nSpan As Integer
                                Dim a = sheet.HeadCellAt(c, False, nSpan)
                                If a <> nLast Then DrawHeader(g, sheet.ColumnHeader.Cells(0, a).Text, New Rectangle(x, 0, cols.Where(Function(i) i >= a AndAlso i < a + nSpan).Sum(Function(i) CInt(sheet.mCols(i).mWidth)), hh), Font)
                                nLast = a : x += w
                            Next
                            y = hh
                        End If
                        Do While nNext < rows.Count
                            Dim r = rows(nNext), h = CInt(sheet.mRows(r).mHeight)
                            If y + h > mb.Height / k AndAlso y > hh Then Exit Do
                            If hw > 0 Then DrawHeader(g, If(sheet.RowHeader.Cells(r, 0).Text = "", (r + 1).ToString(), sheet.RowHeader.Cells(r, 0).Text), New Rectangle(0, y, hw, h), Font)
                            x = hw
                            For Each c In cols
                                Dim w = CInt(sheet.mCols(c).mWidth)
                                DrawCell(g, sheet, r, c, New Rectangle(x, y, w, h), pi.ShowColor, Font, False)
                                g.DrawRectangle(Pens.Gray, x, y, w, h) : x += w
                            Next
                            y += h : nNext += 1
                        Loop
                        e.HasMorePages = nNext < rows.Count
                    End Sub
                If pi.Preview Then
                    Using dlg As New PrintPreviewDialog()
                        dlg.Document = doc
                        ' Mono's print button only writes "do print here": print to the printer (the preview left its own controller on doc).
                        For Each tb In dlg.Controls.OfType(Of ToolBar)()
                            AddHandler tb.ButtonClick, Sub(o, e) If e.Button Is tb.Buttons(0) Then doc.PrintController = New StandardPrintController() : doc.Print()
                        Next
                        RaiseEvent PrintPreviewShowing(Me, New PrintPreviewShowingEventArgs(dlg))
                        dlg.ShowDialog(FindForm())
                    End Using
                Else
                    doc.Print()
                End If
            End Using
        End Sub
    End Class
End Namespace
