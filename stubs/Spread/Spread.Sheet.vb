' Stand-in for FarPoint Spread: the sheet model (cells, rows, columns, headers, data binding).
Imports System.ComponentModel
Imports System.Data
Imports System.Linq
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread
    ''' <summary>What one cell, row or column stores. Unset style fields inherit (cell, row, column, sheet).</summary>
    Friend Class CellInfo
        Public Value As Object
        Public BackColor As Color = Color.Empty
        Public ForeColor As Color = Color.Empty
        Public Font As Font
        Public CellType As BaseCellType
        Public Locked As Boolean?
        Public CanFocus As Boolean?
        Public HAlign As CellHorizontalAlignment?
        Public VAlign As CellVerticalAlignment?
        Public ImeMode As ImeMode = ImeMode.NoControl
        Public ColumnSpan As Integer = 1
        Public RowSpan As Integer = 1
    End Class

    ''' <summary>A block of cells (the sheet, its column header or its row header).</summary>
    Friend Interface ICellArea
        Function Info(r As Integer, c As Integer, bNew As Boolean) As CellInfo
        Function TypeAt(r As Integer, c As Integer) As BaseCellType
        Sub PutValue(r As Integer, c As Integer, o As Object)
    End Interface

    ''' <summary>One cell or a range of cells (Cells(r, c) or Cells(r, c, r2, c2)).</summary>
    Partial Public Class Cell
        Private ReadOnly mA As ICellArea, mR1 As Integer, mC1 As Integer, mR2 As Integer, mC2 As Integer
        Friend Sub New(a As ICellArea, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            mA = a : mR1 = r1 : mC1 = c1 : mR2 = r2 : mC2 = c2
        End Sub
        Private Function Cur() As CellInfo
            Return If(mA.Info(mR1, mC1, False), New CellInfo())
        End Function
        Private Sub Each1(a As Action(Of CellInfo))
            For r = mR1 To mR2
                For c = mC1 To mC2
                    Dim o = mA.Info(r, c, True)
                    If o IsNot Nothing Then a(o)
                Next
            Next
            Sheet0()?.Repaint()
        End Sub
        Private Function Sheet0() As SheetView
            If TypeOf mA Is SheetView Then Return DirectCast(mA, SheetView)
            If TypeOf mA Is ColumnHeader Then Return DirectCast(mA, ColumnHeader).mSht
            If TypeOf mA Is RowHeader Then Return DirectCast(mA, RowHeader).mSht
            Return Nothing
        End Function

        Public Property Value As Object
            Get
                Return Cur().Value
            End Get
            Set(o As Object)
                For r = mR1 To mR2
                    For c = mC1 To mC2
                        mA.PutValue(r, c, o)
                    Next
                Next
            End Set
        End Property
        Public Property Text As String
            Get
                Return mA.TypeAt(mR1, mC1).Format(Cur().Value)
            End Get
            Set(q As String)
                For r = mR1 To mR2
                    For c = mC1 To mC2
                        mA.PutValue(r, c, mA.TypeAt(r, c).Parse(q))
                    Next
                Next
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return Cur().BackColor
            End Get
            Set(o As Color)
                Each1(Sub(x) x.BackColor = o)
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return Cur().ForeColor
            End Get
            Set(o As Color)
                Each1(Sub(x) x.ForeColor = o)
            End Set
        End Property
        Public Property Font As Font
            Get
                Return Cur().Font
            End Get
            Set(o As Font)
                Each1(Sub(x) x.Font = o)
            End Set
        End Property
        Public Property CellType As BaseCellType
            Get
                Return Cur().CellType
            End Get
            Set(o As BaseCellType)
                Each1(Sub(x) x.CellType = o)
            End Set
        End Property
        Public Property CanFocus As Boolean
            Get
                Return Cur().CanFocus.GetValueOrDefault(True)
            End Get
            Set(o As Boolean)
                Each1(Sub(x) x.CanFocus = o)
            End Set
        End Property
        Public Property Locked As Boolean
            Get
                Return Cur().Locked.GetValueOrDefault(False)
            End Get
            Set(o As Boolean)
                Each1(Sub(x) x.Locked = o)
            End Set
        End Property
        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return Cur().HAlign.GetValueOrDefault()
            End Get
            Set(o As CellHorizontalAlignment)
                Each1(Sub(x) x.HAlign = o)
            End Set
        End Property
        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return Cur().VAlign.GetValueOrDefault()
            End Get
            Set(o As CellVerticalAlignment)
                Each1(Sub(x) x.VAlign = o)
            End Set
        End Property
        Public Property ImeMode As ImeMode
            Get
                Return Cur().ImeMode
            End Get
            Set(o As ImeMode)
                Each1(Sub(x) x.ImeMode = o)
            End Set
        End Property
        Public Property ColumnSpan As Integer
            Get
                Return Cur().ColumnSpan
            End Get
            Set(o As Integer)
                Each1(Sub(x) x.ColumnSpan = Math.Max(1, o))
            End Set
        End Property
        Public Property RowSpan As Integer
            Get
                Return Cur().RowSpan
            End Get
            Set(o As Integer)
                Each1(Sub(x) x.RowSpan = Math.Max(1, o))
            End Set
        End Property
    End Class

    Partial Public Class Cells
        Private ReadOnly mA As ICellArea
        Friend Sub New(a As ICellArea)
            mA = a
        End Sub
        Public Function [Get](row As Integer, column As Integer) As Cell
            Return New Cell(mA, row, column, row, column)
        End Function
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(mA, row, column, row, column)
            End Get
        End Property
        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                Return New Cell(mA, row, column, row2, column2)
            End Get
        End Property
    End Class

    ''' <summary>Style shared by Row and Column; it applies to every cell of the row or column.</summary>
    Public MustInherit Class RowColumnBase
        Friend ReadOnly mSt As New CellInfo()
        Friend ReadOnly mHead As New CellInfo()         ' the header cell: Label
        Friend mSht As SheetView
        Public Property Label As String
            Get
                Return If(mHead.Value Is Nothing, "", mHead.Value.ToString())
            End Get
            Set(q As String)
                mHead.Value = q : Repaint()
            End Set
        End Property
        Friend mVisible As Boolean = True
        Protected Sub Repaint()
            mSht?.Repaint()
        End Sub
        Public Property BackColor As Color
            Get
                Return mSt.BackColor
            End Get
            Set(o As Color)
                mSt.BackColor = o : Repaint()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return mSt.ForeColor
            End Get
            Set(o As Color)
                mSt.ForeColor = o : Repaint()
            End Set
        End Property
        Public Property CellType As BaseCellType
            Get
                Return mSt.CellType
            End Get
            Set(o As BaseCellType)
                mSt.CellType = o : Repaint()
            End Set
        End Property
        Public Property CanFocus As Boolean
            Get
                Return mSt.CanFocus.GetValueOrDefault(True)
            End Get
            Set(o As Boolean)
                mSt.CanFocus = o
            End Set
        End Property
        Public Property Locked As Boolean
            Get
                Return mSt.Locked.GetValueOrDefault(False)
            End Get
            Set(o As Boolean)
                mSt.Locked = o
            End Set
        End Property
        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return mSt.HAlign.GetValueOrDefault()
            End Get
            Set(o As CellHorizontalAlignment)
                mSt.HAlign = o : Repaint()
            End Set
        End Property
        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return mSt.VAlign.GetValueOrDefault()
            End Get
            Set(o As CellVerticalAlignment)
                mSt.VAlign = o : Repaint()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(o As Boolean)
                mVisible = o : Repaint()
            End Set
        End Property
    End Class

    Partial Public Class Column
        Inherits RowColumnBase
        Friend mWidth As Single = 60
        Public Property Resizable As Boolean = True
        Public Property Font As Font
            Get
                Return mSt.Font
            End Get
            Set(o As Font)
                mSt.Font = o : Repaint()
            End Set
        End Property
        Public Property Width As Single
            Get
                Return mWidth
            End Get
            Set(o As Single)
                mWidth = Math.Max(0, o) : Repaint()
            End Set
        End Property
    End Class

    Partial Public Class Row
        Inherits RowColumnBase
        Friend mHeight As Single = 20
        Friend ReadOnly mCells As New Dictionary(Of Integer, CellInfo)()
        Public Property Height As Single
            Get
                Return mHeight
            End Get
            Set(o As Single)
                mHeight = Math.Max(0, o) : Repaint()
            End Set
        End Property
    End Class

    Partial Public Class Columns
        Friend ReadOnly mList As List(Of Column)
        Friend Sub New(lst As List(Of Column))
            mList = lst
        End Sub
        Public ReadOnly Property [Default] As New Column()
        Public Function [Get](index As Integer) As Column
            Return mList(index)
        End Function
        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return mList(index)
            End Get
        End Property
    End Class

    Partial Public Class Rows
        Friend ReadOnly mList As List(Of Row)
        Friend Sub New(lst As List(Of Row))
            mList = lst
        End Sub
        Public Function [Get](index As Integer) As Row
            Return mList(index)
        End Function
        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return mList(index)
            End Get
        End Property
    End Class

    Partial Public Class ColumnHeader
        Implements ICellArea
        Friend ReadOnly mSht As SheetView
        Friend ReadOnly mRowList As New List(Of Row) From {New Row()}
        Private ReadOnly mMore As New Dictionary(Of Long, CellInfo)()
        Private mVisible As Boolean = True
        Friend Sub New(sht As SheetView)
            mSht = sht
        End Sub
        Public ReadOnly Property Cells As New Cells(Me)
        Public ReadOnly Property Columns As Columns
            Get
                Return mSht.Columns
            End Get
        End Property
        Public ReadOnly Property Rows As New Rows(mRowList)
        Public Property DefaultStyle As New StyleInfo()
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(o As Boolean)
                mVisible = o : mSht.Repaint()
            End Set
        End Property
        Friend Function Info(r As Integer, c As Integer, bNew As Boolean) As CellInfo Implements ICellArea.Info
            If c < 0 OrElse c >= mSht.ColumnCount Then Return If(bNew, New CellInfo(), Nothing)
            If r = 0 Then Return mSht.mCols(c).mHead
            Dim k As Long = CLng(r) << 20 Or c, o As CellInfo = Nothing
            If Not mMore.TryGetValue(k, o) AndAlso bNew Then o = New CellInfo() : mMore(k) = o
            Return o
        End Function
        Friend Function TypeAt(r As Integer, c As Integer) As BaseCellType Implements ICellArea.TypeAt
            Return SheetView.sGeneral
        End Function
        Friend Sub PutValue(r As Integer, c As Integer, o As Object) Implements ICellArea.PutValue
            Info(r, c, True).Value = o : mSht.Repaint()
        End Sub
    End Class

    Partial Public Class RowHeader
        Implements ICellArea
        Friend ReadOnly mSht As SheetView
        Private mVisible As Boolean = True
        Friend ReadOnly mColList As New List(Of Column) From {New Column() With {.mWidth = 40}}
        Friend Sub New(sht As SheetView)
            mSht = sht
        End Sub
        Public ReadOnly Property Cells As New Cells(Me)
        Public ReadOnly Property Columns As New Columns(mColList)
        Public Property DefaultStyle As New StyleInfo()
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(o As Boolean)
                mVisible = o : mSht.Repaint()
            End Set
        End Property
        Friend Function Info(r As Integer, c As Integer, bNew As Boolean) As CellInfo Implements ICellArea.Info
            If r < 0 OrElse r >= mSht.RowCount Then Return If(bNew, New CellInfo(), Nothing)
            Return mSht.mRows(r).mHead
        End Function
        Friend Function TypeAt(r As Integer, c As Integer) As BaseCellType Implements ICellArea.TypeAt
            Return SheetView.sGeneral
        End Function
        Friend Sub PutValue(r As Integer, c As Integer, o As Object) Implements ICellArea.PutValue
            Info(r, c, True).Value = o : mSht.Repaint()
        End Sub
    End Class

    Public Class ColumnFooter
        Public Property DefaultStyle As New StyleInfo()
    End Class

    Public Class FilterBar
        Public Property DefaultStyle As New StyleInfo()
    End Class

    Public Class SheetViewCollection
        Inherits List(Of SheetView)
        Friend mOwner As FpSpread
        Public Overloads Sub AddRange(sheets As SheetView())
            For Each o In sheets
                o.mOwner = mOwner
                Add(o)
            Next
            mOwner?.Invalidate()
        End Sub
    End Class

    ''' <summary>One sheet: cell values and styles, rows, columns, headers, active cell, selection.</summary>
    Partial Public Class SheetView
        Implements ISupportInitialize, ICellArea

        Friend Shared ReadOnly sGeneral As New GeneralCellType()
        Friend mOwner As FpSpread
        Friend ReadOnly mRows As New List(Of Row)()
        Friend ReadOnly mCols As New List(Of Column)()
        Friend ReadOnly mSel As New List(Of Rectangle)()
        Friend mActRow As Integer, mActCol As Integer
        Private mFrozen As Integer
        Private mModels As New DocumentModels(Me)
        Private mTable As DataTable

        Public Class DocumentModels
            Public Property Data As DefaultSheetDataModel
            Friend Sub New(sht As SheetView)
                Data = New DefaultSheetDataModel()
            End Sub
        End Class

        Public Sub New()
            Cells = New Cells(Me)
            Columns = New Columns(mCols)
            Rows = New Rows(mRows)
            ColumnHeader = New ColumnHeader(Me)
            RowHeader = New RowHeader(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Repaint()
        End Sub
        ''' <summary>
        ''' The body is empty, so nothing is cleared; in Spread, Reset returns the sheet to its
        ''' default state.
        ''' </summary>
        Public Sub Reset()
        End Sub

        ' The header cell drawn over column n (bRow False) or row n: the first from 0 whose span reaches n; nSpan = its span.
        Friend Function HeadCellAt(n As Integer, bRow As Boolean, ByRef nSpan As Integer) As Integer
            Dim oSpan As Func(Of Integer, Integer) = Function(i) If(bRow, mRows(i).mHead.RowSpan, mCols(i).mHead.ColumnSpan)
            Dim a = Enumerable.Range(0, n + 1).First(Function(i) i + oSpan(i) > n)
            nSpan = oSpan(a)
            Return a
        End Function

        Friend Sub Repaint()
            If mOwner IsNot Nothing AndAlso mOwner.ActiveSheetOrNothing Is Me Then mOwner.Invalidate()
        End Sub

        Public ReadOnly Property Cells As Cells
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property Rows As Rows
        Public ReadOnly Property ColumnHeader As ColumnHeader
        Public ReadOnly Property RowHeader As RowHeader
        Public ReadOnly Property ColumnFooter As New ColumnFooter()
        Public ReadOnly Property FilterBar As New FilterBar()
        Public Property DefaultStyle As New StyleInfo()
        Public Property ColumnFooterSheetCornerStyle As New StyleInfo()
        Public Property FilterBarHeaderStyle As New StyleInfo()
        Public Property SheetCornerStyle As New StyleInfo()
        Public Property SheetName As String = "Sheet1"
        Public Property ReferenceStyle As ReferenceStyle
        Public Property GrayAreaBackColor As Color = SystemColors.ControlDark
        Public Property PrintInfo As New PrintInfo()
        Public Property AutoGenerateColumns As Boolean = True

        Public Property Models As DocumentModels
            Get
                Return mModels
            End Get
            Set(o As DocumentModels)
                If o IsNot Nothing Then mModels = o
            End Set
        End Property

        Public Property RowCount As Integer
            Get
                Return mRows.Count
            End Get
            Set(n As Integer)
                n = Math.Max(0, n)
                If n < mRows.Count Then mRows.RemoveRange(n, mRows.Count - n)
                While mRows.Count < n
                    mRows.Add(New Row() With {.mSht = Me})
                End While
                ClampActive() : Repaint()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return mCols.Count
            End Get
            Set(n As Integer)
                n = Math.Max(0, n)
                If n < mCols.Count Then mCols.RemoveRange(n, mCols.Count - n)
                While mCols.Count < n
                    mCols.Add(New Column() With {.mSht = Me})
                End While
                ClampActive() : Repaint()
            End Set
        End Property

        Public Property FrozenColumnCount As Integer
            Get
                Return mFrozen
            End Get
            Set(n As Integer)
                mFrozen = Math.Max(0, n) : Repaint()
            End Set
        End Property

        Public Property ActiveRowIndex As Integer
            Get
                Return mActRow
            End Get
            Set(n As Integer)
                mActRow = n : ClampActive() : Repaint()
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return mActCol
            End Get
            Set(n As Integer)
                mActCol = n : ClampActive() : Repaint()
            End Set
        End Property

        Private Sub ClampActive()
            mActRow = Math.Max(0, Math.Min(mActRow, mRows.Count - 1))
            mActCol = Math.Max(0, Math.Min(mActCol, mCols.Count - 1))
        End Sub

        Public Sub AddSelection(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            mSel.Add(New Rectangle(column, row, columnCount, rowCount)) : Repaint()
        End Sub

        Public Sub ClearSelection()
            mSel.Clear() : Repaint()
        End Sub

        Public Sub AddRows(row As Integer, count As Integer)
            For i = 1 To count
                mRows.Insert(row, New Row() With {.mSht = Me})
            Next
            Models.Data.RaiseChanged() : Repaint()
        End Sub

        Public Sub RemoveRows(row As Integer, count As Integer)
            mRows.RemoveRange(row, Math.Min(count, mRows.Count - row))
            ClampActive() : Models.Data.RaiseChanged() : Repaint()
        End Sub

        ''' <summary>
        ''' The showIndicator argument is ignored and no sort glyph is drawn in the column header,
        ''' unlike Spread, which shows one when it is True. Rows are ordered here by the raw values
        ''' stored in the given column, compared as numbers when both parse as Double and otherwise
        ''' ordinally as text. Ties keep their original order.
        ''' </summary>
        Public Sub SortRows(column As Integer, ascending As Boolean, showIndicator As Boolean)
            Dim a = mRows.ToArray()
            Dim k = a.Select(Function(o, i) New KeyValuePair(Of Row, Integer)(o, i)).ToList()
            k.Sort(Function(x, y)
                       Dim n = CompareValues(CellOf(x.Key, column), CellOf(y.Key, column))
                       If Not ascending Then n = -n
                       Return If(n <> 0, n, x.Value.CompareTo(y.Value))
                   End Function)
            mRows.Clear()
            mRows.AddRange(k.Select(Function(o) o.Key))
            Repaint()
        End Sub

        Private Shared Function CellOf(o As Row, c As Integer) As Object
            Dim x As CellInfo = Nothing
            Return If(o.mCells.TryGetValue(c, x), x.Value, Nothing)
        End Function

        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim qa = If(a Is Nothing OrElse TypeOf a Is DBNull, "", a.ToString())
            Dim qb = If(b Is Nothing OrElse TypeOf b Is DBNull, "", b.ToString())
            Dim da As Double, db As Double
            If Double.TryParse(qa, da) AndAlso Double.TryParse(qb, db) Then Return da.CompareTo(db)
            Return String.CompareOrdinal(qa, qb)
        End Function

        Public Function GetValue(row As Integer, column As Integer) As Object
            Dim o = Info(row, column, False)
            Return If(o Is Nothing, Nothing, o.Value)
        End Function

        Public Sub SetValue(row As Integer, column As Integer, value As Object)
            PutValue(row, column, value)
        End Sub

        Public Sub SetText(row As Integer, column As Integer, value As String)
            PutValue(row, column, TypeAt(row, column).Parse(value))
        End Sub

        Public Function GetCellType(row As Integer, column As Integer) As BaseCellType
            Return TypeAt(row, column)
        End Function

        ''' <summary>The data to show: a DataSet (its first table), DataTable or DataView.</summary>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(o As Object)
                ' Values are copied into the sheet's cells once, when this property is set. Later
                ' edits to the DataTable, DataSet or DataView do not reach the sheet, and cell
                ' edits do not reach the source, unlike Spread, whose data model stays bound to
                ' the source. A DataView is first copied with ToTable, so its later filter or sort
                ' changes are also not seen.
                mDataSource = o
                mTable = Nothing
                If TypeOf o Is DataSet AndAlso DirectCast(o, DataSet).Tables.Count > 0 Then mTable = DirectCast(o, DataSet).Tables(0)
                If TypeOf o Is DataTable Then mTable = DirectCast(o, DataTable)
                If TypeOf o Is DataView Then mTable = DirectCast(o, DataView).ToTable()
                RowCount = 0
                If mTable Is Nothing Then Return
                RowCount = mTable.Rows.Count
                If AutoGenerateColumns Then
                    ColumnCount = mTable.Columns.Count
                    For i = 0 To mTable.Columns.Count - 1
                        mCols(i).Label = mTable.Columns(i).ColumnName
                        BindDataColumn(i, mTable.Columns(i).ColumnName)
                    Next
                End If
            End Set
        End Property
        Private mDataSource As Object

        ''' <summary>
        ''' The bound values are written once into rows that already exist, as the source stands at
        ''' the moment of the call. No link between the column and the field is kept, so later
        ''' changes on either side are not carried over, unlike Spread's live column binding.
        ''' </summary>
        Public Sub BindDataColumn(column As Integer, dataField As String)
            If mTable Is Nothing OrElse Not mTable.Columns.Contains(dataField) Then Return
            For r = 0 To Math.Min(mRows.Count, mTable.Rows.Count) - 1
                Dim o = mTable.Rows(r)(dataField)
                Info(r, column, True).Value = If(TypeOf o Is DBNull, Nothing, o)
            Next
            Repaint()
        End Sub

        Friend Function Info(r As Integer, c As Integer, bNew As Boolean) As CellInfo Implements ICellArea.Info
            If r < 0 OrElse r >= mRows.Count OrElse c < 0 OrElse c >= mCols.Count Then Return If(bNew, New CellInfo(), Nothing)
            Dim d = mRows(r).mCells, o As CellInfo = Nothing
            If Not d.TryGetValue(c, o) AndAlso bNew Then o = New CellInfo() : d(c) = o
            Return o
        End Function

        Friend Sub PutValue(r As Integer, c As Integer, o As Object) Implements ICellArea.PutValue
            If TypeOf o Is DBNull Then o = Nothing
            Dim x = Info(r, c, True)
            If Equals(x.Value, o) Then Exit Sub
            x.Value = o
            Models.Data.RaiseChanged()
            Repaint()
        End Sub

        ' Effective style of a cell: cell, then row, then column.
        Friend Function Eff(Of T)(r As Integer, c As Integer, f As Func(Of CellInfo, T), bSet As Func(Of T, Boolean), dflt As T) As T
            Dim x = Info(r, c, False)
            If x IsNot Nothing AndAlso bSet(f(x)) Then Return f(x)
            If r >= 0 AndAlso r < mRows.Count AndAlso bSet(f(mRows(r).mSt)) Then Return f(mRows(r).mSt)
            If c >= 0 AndAlso c < mCols.Count AndAlso bSet(f(mCols(c).mSt)) Then Return f(mCols(c).mSt)
            Return dflt
        End Function

        Friend Function TypeAt(r As Integer, c As Integer) As BaseCellType Implements ICellArea.TypeAt
            Return Eff(r, c, Function(x) x.CellType, Function(o) o IsNot Nothing, DirectCast(sGeneral, BaseCellType))
        End Function
        Friend Function IsLocked(r As Integer, c As Integer) As Boolean
            Return Eff(r, c, Function(x) x.Locked, Function(o) o.HasValue, New Boolean?(False)).Value
        End Function
        Friend Function IsFocusable(r As Integer, c As Integer) As Boolean
            Return Eff(r, c, Function(x) x.CanFocus, Function(o) o.HasValue, New Boolean?(True)).Value AndAlso mRows(r).mVisible AndAlso mCols(c).mVisible
        End Function
        Friend Function BackColorAt(r As Integer, c As Integer) As Color
            Return Eff(r, c, Function(x) x.BackColor, Function(o) Not o.IsEmpty, Color.White)
        End Function
        Friend Function ForeColorAt(r As Integer, c As Integer) As Color
            Return Eff(r, c, Function(x) x.ForeColor, Function(o) Not o.IsEmpty, Color.Black)
        End Function
        Friend Function FontAt(r As Integer, c As Integer) As Font
            Return Eff(r, c, Function(x) x.Font, Function(o) o IsNot Nothing, CType(Nothing, Font))
        End Function
        Friend Function HAlignAt(r As Integer, c As Integer) As CellHorizontalAlignment
            Return Eff(r, c, Function(x) x.HAlign, Function(o) o.HasValue AndAlso o.Value <> CellHorizontalAlignment.General AndAlso o.Value <> CellHorizontalAlignment.Default, New CellHorizontalAlignment?(CellHorizontalAlignment.General)).Value
        End Function
        Friend Function VAlignAt(r As Integer, c As Integer) As CellVerticalAlignment
            Return Eff(r, c, Function(x) x.VAlign, Function(o) o.HasValue AndAlso o.Value <> CellVerticalAlignment.General AndAlso o.Value <> CellVerticalAlignment.Default, New CellVerticalAlignment?(CellVerticalAlignment.Center)).Value
        End Function
        Friend Function TextAt(r As Integer, c As Integer) As String
            Dim x = Info(r, c, False)
            Return TypeAt(r, c).Format(If(x Is Nothing, Nothing, x.Value))
        End Function
        Friend Function IsSelected(r As Integer, c As Integer) As Boolean
            For Each o In mSel
                If o.Contains(c, r) Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace

Namespace FarPoint.Win.Spread.Model
    Partial Public Class DefaultSheetDataModel
    End Class
End Namespace
