' Stand-in for FarPoint Spread: members the program's GridUtilities module needs (selection read-back, scrolling to the active cell, number and text cell settings).
Imports System.Globalization

Namespace FarPoint.Win.Spread
    ''' <summary>One selected block of cells (0-based).</summary>
    Public Class CellRange
        Public ReadOnly Row As Integer, Column As Integer, RowCount As Integer, ColumnCount As Integer
        Public Sub New(nRow As Integer, nCol As Integer, nRowS As Integer, nColS As Integer)
            Row = nRow : Column = nCol : RowCount = nRowS : ColumnCount = nColS
        End Sub
    End Class

    Partial Public Class SheetView
        Public ReadOnly Property SelectionCount As Integer
            Get
                Return mSel.Count
            End Get
        End Property
        Public Function GetSelection(index As Integer) As CellRange
            Dim o = mSel(index)
            Return New CellRange(o.Y, o.X, o.Height, o.Width)
        End Function
    End Class

    Partial Public Class FpSpread
        ''' <summary>Scrolls so that the active cell is in view.</summary>
        Public Sub ShowActiveCell()
            Dim s = ActiveSheetOrNothing
            If s Is Nothing OrElse s.RowCount = 0 OrElse s.ColumnCount = 0 Then Return
            ShowCell(s.ActiveRowIndex, s.ActiveColumnIndex) : Invalidate()
        End Sub
    End Class
End Namespace

Namespace FarPoint.Win.Spread.CellType
    Partial Public Class NumberCellType
        Public Property DecimalPlaces As Integer
        Public Property ShowSeparator As Boolean
        Public Property MinimumValue As Double = -99999999999999.0
        Public Property MaximumValue As Double = 99999999999999.0
        Friend Overrides Function Format(o As Object) As String
            Dim d As Double
            If o Is Nothing OrElse TypeOf o Is String OrElse TypeOf o Is Boolean OrElse Not Double.TryParse(Convert.ToString(o, CultureInfo.CurrentCulture), NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return MyBase.Format(o)
            d = Math.Round(Math.Max(MinimumValue, Math.Min(MaximumValue, d)), Math.Max(0, Math.Min(15, DecimalPlaces)))
            Return d.ToString(If(ShowSeparator, "N", "F") & Math.Max(0, DecimalPlaces).ToString(), CultureInfo.CurrentCulture)
        End Function
    End Class

    Partial Public Class TextCellType
        Public Property MaxLength As Integer
        Public Property PasswordChar As Char
    End Class
End Namespace
