' Stand-in for FarPoint Spread: the FpSpread grid control (painting, mouse, keyboard, cell editors, events).
Imports System.ComponentModel
Imports System.Linq
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.Win.Spread.InputMan.CellType

Namespace FarPoint.Win.Spread
    Friend Class SpreadTextBox
        Inherits TextBox
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return FpSpread.IsEditKey(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            FpSpread.EditorKey(Me, e)
        End Sub
    End Class

    Friend Class SpreadComboBox
        Inherits ComboBox
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return FpSpread.IsEditKey(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not DroppedDown OrElse e.KeyCode = Keys.Escape Then FpSpread.EditorKey(Me, e)
        End Sub
    End Class

    ''' <summary>The grid: shows the active sheet, lets the user select, edit and click cells.</summary>
    Partial Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Public Event ButtonClicked(sender As Object, e As EditorNotifyEventArgs)
        Public Event CellClick(sender As Object, e As CellClickEventArgs)
        Public Event CellDoubleClick(sender As Object, e As CellClickEventArgs)
        Public Event Change(sender As Object, e As ChangeEventArgs)
        Public Event ColumnWidthChanged(sender As Object, e As ColumnWidthChangedEventArgs)
        Public Event EditModeOn As EventHandler
        Public Event EditModeOff As EventHandler
        Public Event PrintPreviewShowing(sender As Object, e As PrintPreviewShowingEventArgs)
        Public Event SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Public Event SubEditorOpening(sender As Object, e As SubEditorOpeningEventArgs)

        Private ReadOnly mHsb As New HScrollBar(), mVsb As New VScrollBar()
        Private mActive As SheetView
        Private mTop As Integer, mLeft As Integer
        Private mEditor As Control, mEditR As Integer, mEditC As Integer, mEndingEdit As Boolean
        Private Shared sEdit As FpSpread
        Private Shared sDone As Control     ' the editor whose text the running ribbon command has put into its cell
        Private mSizeCol As Integer = -1, mSizeX As Integer
        Private mPressR As Integer = -1, mPressC As Integer = -1
        Private mBorder As BorderStyle = BorderStyle.Fixed3D
        Private ReadOnly mCover As New Dictionary(Of Long, Point)()

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            Sheets = New SheetViewCollection() With {.mOwner = Me}
            BackColor = SystemColors.ControlDark
            mHsb.Visible = False : mVsb.Visible = False
            Controls.Add(mHsb) : Controls.Add(mVsb)
            AddHandler mHsb.Scroll, Sub()
                                        EndEdit(True) : mLeft = mHsb.Value : Invalidate()
                                    End Sub
            AddHandler mVsb.Scroll, Sub()
                                        EndEdit(True) : mTop = mVsb.Value : Invalidate()
                                    End Sub
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Public ReadOnly Property Sheets As SheetViewCollection
        ''' <summary>
        ''' TitleInfo is only held, and no title is drawn above the sheet, whereas Spread shows the
        ''' title when it is made visible.
        ''' </summary>
        Public ReadOnly Property TitleInfo As New TitleInfo()
        Public ReadOnly Property HorizontalScrollBar As New FpScrollBar()
        Public ReadOnly Property VerticalScrollBar As New FpScrollBar()
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        ''' <summary>
        ''' OnPaint and DrawCell never read FocusRenderer or Skin, so the focus frame and cell look
        ''' stay fixed, unlike Spread, which draws the focus indicator and its appearance from them.
        ''' </summary>
        Public Property FocusRenderer As Object
        Public Property Skin As Object

        Public Property BorderStyle As BorderStyle
            Get
                Return mBorder
            End Get
            Set(o As BorderStyle)
                mBorder = o : Invalidate()
            End Set
        End Property

        Friend ReadOnly Property ActiveSheetOrNothing As SheetView
            Get
                If mActive Is Nothing AndAlso Sheets.Count > 0 Then mActive = Sheets(0)
                Return mActive
            End Get
        End Property

        Public Property ActiveSheet As SheetView
            Get
                If ActiveSheetOrNothing Is Nothing Then Sheets.AddRange(New SheetView() {New SheetView()})
                Return ActiveSheetOrNothing
            End Get
            Set(o As SheetView)
                EndEdit(True)
                If o IsNot Nothing AndAlso Not Sheets.Contains(o) Then Sheets.AddRange(New SheetView() {o})
                mActive = o : mTop = 0 : mLeft = 0 : Invalidate()
            End Set
        End Property

        ''' <summary>The control that edits the active cell, while the grid is in edit mode.</summary>
        Public ReadOnly Property EditingControl As Control
            Get
                Return mEditor
            End Get
        End Property

        Public Property EditMode As Boolean
            Get
                Return mEditor IsNot Nothing
            End Get
            Set(b As Boolean)
                If b Then StartEdit(Nothing) Else EndEdit(True)
            End Set
        End Property

        ''' <summary>
        ''' Both viewport indexes are ignored. The stub has a single viewport, so the column becomes
        ''' the left column of the whole grid (ColSpans later clamps it to no less than the frozen
        ''' column count), while Spread sets it for the given viewport only.
        ''' </summary>
        Public Sub SetViewportLeftColumn(rowViewportIndex As Integer, columnViewportIndex As Integer, column As Integer)
            mLeft = column : Invalidate()
        End Sub

        '----- layout -----
        Private Structure Span
            Public Index As Integer, Pos As Integer, Size As Integer
        End Structure

        Private Function HeadH() As Integer
            Dim s = ActiveSheetOrNothing
            Return If(s Is Nothing OrElse Not s.ColumnHeader.Visible, 0, CInt(s.ColumnHeader.mRowList(0).mHeight))
        End Function
        Private Function HeadW() As Integer
            Dim s = ActiveSheetOrNothing
            Return If(s Is Nothing OrElse Not s.RowHeader.Visible, 0, CInt(s.RowHeader.mColList(0).mWidth))
        End Function
        Private Function Inner() As Rectangle
            Dim b = If(mBorder = BorderStyle.None, 0, If(mBorder = BorderStyle.FixedSingle, 1, 2))
            Dim rc = New Rectangle(b, b, ClientSize.Width - 2 * b, ClientSize.Height - 2 * b)
            If mVsb.Visible Then rc.Width -= mVsb.Width
            If mHsb.Visible Then rc.Height -= mHsb.Height
            Return rc
        End Function

        Private Function ColSpans() As List(Of Span)
            Dim s = ActiveSheetOrNothing, lst As New List(Of Span), rc = Inner(), x = rc.Left + HeadW()
            If s Is Nothing Then Return lst
            Dim nFrz = Math.Min(s.FrozenColumnCount, s.ColumnCount)
            mLeft = Math.Max(nFrz, Math.Min(mLeft, Math.Max(nFrz, s.ColumnCount - 1)))
            For c = 0 To s.ColumnCount - 1
                If c >= nFrz AndAlso c < mLeft Then Continue For
                If x >= rc.Right Then Exit For
                If Not s.mCols(c).mVisible Then Continue For
                Dim w = CInt(s.mCols(c).mWidth)
                lst.Add(New Span With {.Index = c, .Pos = x, .Size = w}) : x += w
            Next
            Return lst
        End Function

        Private Function RowSpans() As List(Of Span)
            Dim s = ActiveSheetOrNothing, lst As New List(Of Span), rc = Inner(), y = rc.Top + HeadH()
            If s Is Nothing Then Return lst
            mTop = Math.Max(0, Math.Min(mTop, s.RowCount - 1))
            For r = mTop To s.RowCount - 1
                If y >= rc.Bottom Then Exit For
                If Not s.mRows(r).mVisible Then Continue For
                Dim h = CInt(s.mRows(r).mHeight)
                lst.Add(New Span With {.Index = r, .Pos = y, .Size = h}) : y += h
            Next
            Return lst
        End Function

        Private Function CellRect(r As Integer, c As Integer) As Rectangle
            Return CellRect(r, c, ColSpans(), RowSpans())
        End Function

        ' The cell's rectangle, joined with the cells its ColumnSpan/RowSpan covers (displayed ones only).
        Private Function CellRect(r As Integer, c As Integer, cs As List(Of Span), rs As List(Of Span)) As Rectangle
            Dim x = ActiveSheetOrNothing.Info(r, c, False), rc = Rectangle.Empty
            Dim nC = If(x Is Nothing, 1, x.ColumnSpan), nR = If(x Is Nothing, 1, x.RowSpan)
            For Each cc In cs
                If cc.Index < c OrElse cc.Index >= c + nC Then Continue For
                For Each rr In rs
                    If rr.Index < r OrElse rr.Index >= r + nR Then Continue For
                    Dim o As New Rectangle(cc.Pos, rr.Pos, cc.Size, rr.Size)
                    rc = If(rc.IsEmpty, o, Rectangle.Union(rc, o))
                Next
            Next
            Return rc
        End Function

        Private Shared Function Key(r As Integer, c As Integer) As Long
            Return CLng(r) << 20 Or c
        End Function

        Private Sub UpdateBars()
            Dim s = ActiveSheetOrNothing
            If s Is Nothing Then mHsb.Visible = False : mVsb.Visible = False : Return
            Dim b = If(mBorder = BorderStyle.None, 0, If(mBorder = BorderStyle.FixedSingle, 1, 2))
            Dim nH = 0, nW = 0
            For Each o In s.mRows
                If o.mVisible Then nH += CInt(o.mHeight)
            Next
            For Each o In s.mCols
                If o.mVisible Then nW += CInt(o.mWidth)
            Next
            Dim bV = VerticalScrollBarPolicy = ScrollBarPolicy.Always OrElse (VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso nH > ClientSize.Height - 2 * b - HeadH())
            Dim bH = HorizontalScrollBarPolicy = ScrollBarPolicy.Always OrElse (HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso nW > ClientSize.Width - 2 * b - HeadW() - If(bV, mVsb.Width, 0))
            If Not bV AndAlso VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso bH Then bV = nH > ClientSize.Height - 2 * b - HeadH() - mHsb.Height
            Dim wV = If(bV, SystemInformation.VerticalScrollBarWidth, 0), hH = If(bH, SystemInformation.HorizontalScrollBarHeight, 0)
            mVsb.SetBounds(ClientSize.Width - b - wV, b, wV, ClientSize.Height - 2 * b - hH)
            mHsb.SetBounds(b, ClientSize.Height - b - hH, ClientSize.Width - 2 * b - wV, hH)
            If mVsb.Visible <> bV Then mVsb.Visible = bV
            If mHsb.Visible <> bH Then mHsb.Visible = bH
            Dim nRows = Math.Max(1, (mVsb.Height - HeadH()) \ 20)
            mVsb.Minimum = 0 : mVsb.Maximum = Math.Max(0, s.RowCount - 1) : mVsb.LargeChange = nRows
            mVsb.Value = Math.Max(0, Math.Min(mTop, mVsb.Maximum))
            Dim nFrz = Math.Min(s.FrozenColumnCount, s.ColumnCount)
            mHsb.Minimum = nFrz : mHsb.Maximum = Math.Max(nFrz, s.ColumnCount - 1) : mHsb.LargeChange = 1
            mHsb.Value = Math.Max(mHsb.Minimum, Math.Min(mLeft, mHsb.Maximum))
        End Sub

        Private Sub ShowCell(r As Integer, c As Integer)
            Dim s = ActiveSheetOrNothing, rc = Inner()
            If r < mTop Then mTop = r
            Do While mTop < r AndAlso Not RowSpans().Any(Function(o) o.Index = r AndAlso o.Pos + o.Size <= rc.Bottom)
                mTop += 1
            Loop
            If c >= s.FrozenColumnCount Then
                If c < mLeft Then mLeft = c
                Do While mLeft < c AndAlso Not ColSpans().Any(Function(o) o.Index = c AndAlso o.Pos + o.Size <= rc.Right)
                    mLeft += 1
                Loop
            End If
        End Sub

        '----- painting -----
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            UpdateBars()
            Dim g = e.Graphics, s = ActiveSheetOrNothing, rc = Inner()
            g.FillRectangle(New SolidBrush(If(s Is Nothing, BackColor, s.GrayAreaBackColor)), rc)
            If mBorder <> BorderStyle.None Then ControlPaint.DrawBorder3D(g, ClientRectangle, If(mBorder = BorderStyle.Fixed3D, Border3DStyle.Sunken, Border3DStyle.Flat))
            If s Is Nothing Then Return
            g.SetClip(rc)
            Dim cs = ColSpans(), rs = RowSpans(), hw = HeadW(), hh = HeadH()
            Dim oGrid As New Pen(Color.LightGray)
            mCover.Clear()
            For Each rr In rs
                For Each cc In cs
                    Dim x = s.Info(rr.Index, cc.Index, False)
                    If x Is Nothing OrElse x.ColumnSpan * x.RowSpan = 1 OrElse mCover.ContainsKey(Key(rr.Index, cc.Index)) Then Continue For
                    For i = 0 To x.RowSpan - 1
                        For j = 0 To x.ColumnSpan - 1
                            If i + j > 0 Then mCover(Key(rr.Index + i, cc.Index + j)) = New Point(cc.Index, rr.Index)
                        Next
                    Next
                Next
            Next
            For Each rr In rs
                For Each cc In cs
                    If mCover.ContainsKey(Key(rr.Index, cc.Index)) Then Continue For
                    Dim rcC = CellRect(rr.Index, cc.Index, cs, rs)
                    DrawCell(g, s, rr.Index, cc.Index, rcC, True, Font, mPressR = rr.Index AndAlso mPressC = cc.Index)
                    If s.IsSelected(rr.Index, cc.Index) Then g.FillRectangle(New SolidBrush(Color.FromArgb(60, SystemColors.Highlight)), rcC)
                    g.DrawRectangle(oGrid, rcC.X - 1, rcC.Y - 1, rcC.Width, rcC.Height)
                Next
            Next
            ' A header cell is drawn once, over the displayed columns/rows its span covers (a = the spanning cell's index).
            If hh > 0 Then
                Dim nLast = -1
                For Each cc In cs
                    Dim nSpan As Integer
                    Dim a = s.HeadCellAt(cc.Index, False, nSpan)
                    If a = nLast Then Continue For Else nLast = a
                    Dim q = s.ColumnHeader.Cells(0, a).Text
                    If q = "" Then q = If(s.ReferenceStyle = Model.ReferenceStyle.R1C1, (a + 1).ToString(), ColName(a))
                    DrawHeader(g, q, New Rectangle(cc.Pos, rc.Top, cs.Where(Function(o) o.Index >= a AndAlso o.Index < a + nSpan).Sum(Function(o) o.Size), hh), Font)
                Next
            End If
            If hw > 0 Then
                Dim nLast = -1
                For Each rr In rs
                    Dim nSpan As Integer
                    Dim a = s.HeadCellAt(rr.Index, True, nSpan)
                    If a = nLast Then Continue For Else nLast = a
                    Dim q = s.RowHeader.Cells(a, 0).Text
                    If q = "" Then q = (a + 1).ToString()
                    DrawHeader(g, q, New Rectangle(rc.Left, rr.Pos, hw, rs.Where(Function(o) o.Index >= a AndAlso o.Index < a + nSpan).Sum(Function(o) o.Size)), Font)
                Next
            End If
            If hw > 0 AndAlso hh > 0 Then DrawHeader(g, "", New Rectangle(rc.Left, rc.Top, hw, hh), Font)
            If s.RowCount > 0 AndAlso s.ColumnCount > 0 AndAlso Focused OrElse mEditor IsNot Nothing Then
                Dim rcA = CellRect(s.mActRow, s.mActCol)
                If Not rcA.IsEmpty Then g.DrawRectangle(New Pen(Color.Black, 2), rcA.X, rcA.Y, rcA.Width - 2, rcA.Height - 2)
            End If
        End Sub

        Private Shared Function ColName(c As Integer) As String
            Dim q = ""
            c += 1
            Do While c > 0
                c -= 1 : q = ChrW(65 + c Mod 26) & q : c \= 26
            Loop
            Return q
        End Function

        Friend Shared Sub DrawHeader(g As Graphics, q As String, rc As Rectangle, oFnt As Font)
            g.FillRectangle(SystemBrushes.Control, rc)
            g.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
            ' Mono draws a centred text past its rectangle: the cell's clip keeps it inside.
            Dim oClip = g.Clip
            g.IntersectClip(rc)
            Using f As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
                g.DrawString(q, oFnt, SystemBrushes.ControlText, rc, f)
            End Using
            g.Clip = oClip
        End Sub

        ''' <summary>Draws one cell's background and content (used on screen and when printing).</summary>
        Friend Shared Sub DrawCell(g As Graphics, s As SheetView, r As Integer, c As Integer, rc As Rectangle, bColor As Boolean, oFnt As Font, bPressed As Boolean)
            Dim t = s.TypeAt(r, c), info = s.Info(r, c, False), o = If(info Is Nothing, Nothing, info.Value)
            Dim cBack = If(bColor, s.BackColorAt(r, c), Color.White), cFore = If(bColor, s.ForeColorAt(r, c), Color.Black)
            oFnt = If(s.FontAt(r, c), oFnt)
            Using br As New SolidBrush(cBack)
                g.FillRectangle(br, rc)
            End Using
            Dim ha = s.HAlignAt(r, c), va = s.VAlignAt(r, c)
            Using f As New StringFormat() With {.Trimming = StringTrimming.EllipsisCharacter}
                f.Alignment = If(ha = CellHorizontalAlignment.Center, StringAlignment.Center, If(ha = CellHorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))
                If ha = CellHorizontalAlignment.General AndAlso (TypeOf t Is NumberCellType OrElse (o IsNot Nothing AndAlso (TypeOf o Is Double OrElse TypeOf o Is Integer OrElse TypeOf o Is Decimal OrElse TypeOf o Is Long OrElse TypeOf o Is Single))) Then f.Alignment = StringAlignment.Far
                f.LineAlignment = If(va = CellVerticalAlignment.Top, StringAlignment.Near, If(va = CellVerticalAlignment.Bottom, StringAlignment.Far, StringAlignment.Center))
                If Not (TypeOf t Is TextCellType AndAlso DirectCast(t, TextCellType).Multiline) Then f.FormatFlags = StringFormatFlags.NoWrap
                Dim rcT = Rectangle.Inflate(rc, -2, -1)
                Using br As New SolidBrush(cFore)
                    Select Case t.Kind
                        Case 2
                            Dim b = CheckBoxCellType.IsTrue(o), n = Math.Min(13, rc.Height - 2)
                            Dim q = DirectCast(t, CheckBoxCellType).Caption
                            Dim x = If(String.IsNullOrEmpty(q), rc.X + (rc.Width - n) \ 2, rc.X + 3)
                            ControlPaint.DrawCheckBox(g, x, rc.Y + (rc.Height - n) \ 2, n, n, If(b, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                            If Not String.IsNullOrEmpty(q) Then g.DrawString(q, oFnt, br, New Rectangle(x + n + 3, rc.Y, rc.Right - x - n - 3, rc.Height), New StringFormat() With {.LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap})
                        Case 3
                            Dim bt = DirectCast(t, ButtonCellType)
                            Dim rcB = Rectangle.Inflate(rc, -1, -1)
                            ControlPaint.DrawButton(g, rcB, If(bPressed, ButtonState.Pushed, ButtonState.Normal))
                            Dim x = rcB.X + 2
                            If bt.Picture IsNot Nothing Then
                                Dim n = Math.Min(bt.Picture.Height, rcB.Height - 2)
                                g.DrawImage(bt.Picture, x, rcB.Y + (rcB.Height - n) \ 2, n * bt.Picture.Width \ Math.Max(1, bt.Picture.Height), n)
                                x += n * bt.Picture.Width \ Math.Max(1, bt.Picture.Height) + 2
                            End If
                            Using bb As New SolidBrush(If(bColor, bt.TextColor, Color.Black))
                                g.DrawString(bt.Text, oFnt, bb, New Rectangle(x, rcB.Y, rcB.Right - x, rcB.Height), New StringFormat() With {.Alignment = If(bt.Picture Is Nothing, StringAlignment.Center, StringAlignment.Near), .LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap})
                            End Using
                        Case Else
                            If TypeOf o Is Image Then
                                Dim im = DirectCast(o, Image)
                                If TypeOf t Is ImageCellType AndAlso DirectCast(t, ImageCellType).Style = FarPoint.Win.RenderStyle.Stretch Then
                                    g.DrawImage(im, rc)
                                Else
                                    Dim k = Math.Min(1.0!, Math.Min(rc.Width / CSng(im.Width), rc.Height / CSng(im.Height)))
                                    g.DrawImage(im, rc.X + (rc.Width - im.Width * k) / 2, rc.Y + (rc.Height - im.Height * k) / 2, im.Width * k, im.Height * k)
                                End If
                            Else
                                g.DrawString(t.Format(o), oFnt, br, rcT, f)
                            End If
                            If t.Kind = 1 AndAlso rc.Width > 16 Then ControlPaint.DrawComboButton(g, rc.Right - 15, rc.Y + 1, 14, Math.Max(1, rc.Height - 2), ButtonState.Flat)
                    End Select
                End Using
            End Using
        End Sub

        '----- hit testing and mouse -----
        ' Returns 0 = cell, 1 = column header, 2 = row header, 3 = corner, -1 = outside.
        Private Function HitTest(p As Point, ByRef r As Integer, ByRef c As Integer) As Integer
            Dim rc = Inner()
            r = -1 : c = -1
            If Not rc.Contains(p) Then Return -1
            For Each o In ColSpans()
                If p.X >= o.Pos AndAlso p.X < o.Pos + o.Size Then c = o.Index
            Next
            For Each o In RowSpans()
                If p.Y >= o.Pos AndAlso p.Y < o.Pos + o.Size Then r = o.Index
            Next
            Dim bH = p.Y < rc.Top + HeadH(), bW = p.X < rc.Left + HeadW()
            If bH AndAlso bW Then Return 3
            If bH Then Return If(c >= 0, 1, -1)
            If bW Then Return If(r >= 0, 2, -1)
            Dim pA As Point
            If mCover.TryGetValue(Key(r, c), pA) Then r = pA.Y : c = pA.X
            Return If(r >= 0 AndAlso c >= 0, 0, -1)
        End Function

        ''' <summary>
        ''' Only columns can be resized with the mouse, by dragging within three pixels of a column
        ''' header's right edge. Spread also lets the user drag row header edges to resize rows.
        ''' </summary>
        Private Function SizeColAt(p As Point) As Integer
            If p.Y >= Inner().Top + HeadH() Then Return -1
            For Each o In ColSpans()
                If Math.Abs(p.X - (o.Pos + o.Size)) <= 3 AndAlso ActiveSheetOrNothing.mCols(o.Index).Resizable Then Return o.Index
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim s = ActiveSheetOrNothing, r As Integer, c As Integer
            If s Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
            EndEdit(True)
            If Not Focused Then Focus()
            mSizeCol = SizeColAt(e.Location)
            If mSizeCol >= 0 Then mSizeX = e.X : Return
            Select Case HitTest(e.Location, r, c)
                Case 0
                    If (ModifierKeys And Keys.Shift) <> 0 Then
                        s.mSel.Clear()
                        s.mSel.Add(Rectangle.FromLTRB(Math.Min(c, s.mActCol), Math.Min(r, s.mActRow), Math.Max(c, s.mActCol) + 1, Math.Max(r, s.mActRow) + 1))
                        Invalidate() : RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
                    ElseIf s.IsFocusable(r, c) Then
                        MoveTo(r, c)
                    End If
                    RaiseEvent CellClick(Me, New CellClickEventArgs(r, c))
                    If s.mActRow <> r OrElse s.mActCol <> c OrElse s.IsLocked(r, c) Then Return
                    Select Case s.TypeAt(r, c).Kind
                        Case 1 : StartEdit(Nothing)
                        Case 2 : ToggleCheck(r, c)
                        Case 3 : mPressR = r : mPressC = c : Capture = True : Invalidate()
                    End Select
                Case 1
                    s.mSel.Clear() : s.mSel.Add(New Rectangle(c, 0, 1, s.RowCount)) : Invalidate()
                    RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
                Case 2
                    Dim c0 = Enumerable.Range(0, s.ColumnCount).FirstOrDefault(Function(i) s.IsFocusable(r, i))
                    If s.ColumnCount > 0 AndAlso s.IsFocusable(r, c0) Then MoveTo(r, c0)
                    s.mSel.Clear() : s.mSel.Add(New Rectangle(0, r, s.ColumnCount, 1)) : Invalidate()
                    RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
            End Select
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If ActiveSheetOrNothing Is Nothing Then Return
            If mSizeCol >= 0 Then
                Dim o = ActiveSheetOrNothing.mCols(mSizeCol)
                o.mWidth = Math.Max(1, o.mWidth + e.X - mSizeX) : mSizeX = e.X : Invalidate()
            End If
            Cursor = If(mSizeCol >= 0 OrElse SizeColAt(e.Location) >= 0, Cursors.VSplit, Cursors.Default)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If mSizeCol >= 0 Then
                mSizeCol = -1
                RaiseEvent ColumnWidthChanged(Me, New ColumnWidthChangedEventArgs())
            End If
            If mPressR >= 0 Then
                Dim r As Integer, c As Integer, r0 = mPressR, c0 = mPressC
                mPressR = -1 : mPressC = -1 : Capture = False : Invalidate()
                If HitTest(e.Location, r, c) = 0 AndAlso r = r0 AndAlso c = c0 Then RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(r, c))
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim s = ActiveSheetOrNothing, r As Integer, c As Integer
            If s Is Nothing OrElse HitTest(e.Location, r, c) <> 0 Then Return
            RaiseEvent CellDoubleClick(Me, New CellClickEventArgs(r, c))
            If s.mActRow = r AndAlso s.mActCol = c AndAlso s.TypeAt(r, c).Kind = 0 AndAlso mEditor Is Nothing Then StartEdit(Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            EndEdit(True)
            mTop = Math.Max(0, mTop - Math.Sign(e.Delta) * 3) : Invalidate()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e) : Invalidate()
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e) : Invalidate()
        End Sub

        '----- active cell and keyboard -----
        Private Sub MoveTo(r As Integer, c As Integer)
            Dim s = ActiveSheetOrNothing
            If s.mActRow = r AndAlso s.mActCol = c AndAlso s.mSel.Count = 0 Then Return
            EndEdit(True)
            s.mActRow = r : s.mActCol = c : s.mSel.Clear()
            ShowCell(r, c) : Invalidate()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
        End Sub

        ' Moves the active cell by dr/dc steps to the next cell that can take the focus.
        Private Sub MoveBy(dr As Integer, dc As Integer, Optional bWrap As Boolean = False)
            Dim s = ActiveSheetOrNothing
            If s Is Nothing OrElse s.RowCount = 0 OrElse s.ColumnCount = 0 Then Return
            Dim r = s.mActRow, c = s.mActCol
            Do
                r += dr : c += dc
                If bWrap AndAlso c >= s.ColumnCount Then c = 0 : r += 1
                If bWrap AndAlso c < 0 Then c = s.ColumnCount - 1 : r -= 1
                If r < 0 OrElse c < 0 OrElse r >= s.RowCount OrElse c >= s.ColumnCount Then Return
            Loop Until s.IsFocusable(r, c) AndAlso Not mCover.ContainsKey(Key(r, c))
            MoveTo(r, c)
        End Sub

        Friend Shared Function IsEditKey(k As Keys) As Boolean
            Select Case k And Keys.KeyCode
                Case Keys.Enter, Keys.Tab, Keys.Escape, Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return False
        End Function

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return (IsEditKey(keyData) AndAlso (keyData And Keys.KeyCode) <> Keys.Escape) OrElse MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim s = ActiveSheetOrNothing
            If e.Handled OrElse s Is Nothing OrElse s.RowCount = 0 OrElse s.ColumnCount = 0 Then Return
            Dim r = s.mActRow, c = s.mActCol, nPage = Math.Max(1, RowSpans().Count - 1)
            ' Only the keys below are mapped, so Home, End and the Ctrl+C and Ctrl+V clipboard
            ' keys do nothing here. Spread's default input map moves the active cell on Home and
            ' End and copies or pastes cells on Ctrl+C and Ctrl+V.
            Select Case e.KeyCode
                Case Keys.Up : MoveBy(-1, 0)
                Case Keys.Down, Keys.Enter : MoveBy(1, 0)
                Case Keys.Left : MoveBy(0, -1)
                Case Keys.Right : MoveBy(0, 1)
                Case Keys.Tab : MoveBy(0, If(e.Shift, -1, 1), True)
                Case Keys.PageDown : MoveBy(nPage, 0)
                Case Keys.PageUp : MoveBy(-nPage, 0)
                Case Keys.F2, Keys.F4 : If Not s.IsLocked(r, c) AndAlso s.TypeAt(r, c).Kind <= 1 Then StartEdit(Nothing)
                Case Keys.Space
                    If s.IsLocked(r, c) Then Return
                    If s.TypeAt(r, c).Kind = 2 Then ToggleCheck(r, c)
                    If s.TypeAt(r, c).Kind = 3 Then RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(r, c))
                Case Else : Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Dim s = ActiveSheetOrNothing
            If e.Handled OrElse s Is Nothing OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = " "c AndAlso s.TypeAt(s.mActRow, s.mActCol).Kind >= 2 Then Return
            If s.RowCount = 0 OrElse s.ColumnCount = 0 OrElse s.IsLocked(s.mActRow, s.mActCol) OrElse s.TypeAt(s.mActRow, s.mActCol).Kind <> 0 Then Return
            StartEdit(e.KeyChar.ToString()) : e.Handled = True
        End Sub

        Private Sub ToggleCheck(r As Integer, c As Integer)
            Dim s = ActiveSheetOrNothing
            s.SetValue(r, c, Not CheckBoxCellType.IsTrue(s.GetValue(r, c)))
            RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(r, c))
            RaiseEvent Change(Me, New ChangeEventArgs(r, c))
        End Sub

        '----- editing -----
        Private Sub StartEdit(qFirst As String)
            Dim s = ActiveSheetOrNothing
            If mEditor IsNot Nothing OrElse s Is Nothing OrElse s.RowCount = 0 OrElse s.ColumnCount = 0 Then Return
            Dim r = s.mActRow, c = s.mActCol, t = s.TypeAt(r, c)
            If s.IsLocked(r, c) OrElse t.Kind > 1 Then Return
            If TypeOf t Is GcTextBoxCellType AndAlso DirectCast(t, GcTextBoxCellType).ReadOnly Then Return
            ShowCell(r, c)
            Dim rc = CellRect(r, c)
            If rc.IsEmpty Then Return
            Dim oFnt = If(s.FontAt(r, c), Font)
            If t.Kind = 1 Then
                Dim cb As New SpreadComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Font = oFnt}
                Dim ct = DirectCast(t, ComboBoxCellType)
                cb.Items.AddRange(If(ct.Items, New String() {}))
                cb.MaxDropDownItems = Math.Max(1, ct.MaxDrop)
                cb.SelectedIndex = cb.Items.IndexOf(s.TextAt(r, c))
                AddHandler cb.SelectionChangeCommitted, Sub() BeginInvoke(New MethodInvoker(Sub() EndEdit(True)))
                mEditor = cb
            Else
                Dim tb As TextBox = If(TypeOf t Is GcTextBoxCellType OrElse TypeOf t Is TextCellType, New GcTextBoxEditingControl(), New SpreadTextBox())
                tb.BorderStyle = BorderStyle.None : tb.Font = oFnt
                tb.BackColor = s.BackColorAt(r, c) : tb.ForeColor = s.ForeColorAt(r, c)
                tb.Multiline = TypeOf t Is TextCellType AndAlso DirectCast(t, TextCellType).Multiline
                Dim ha = s.HAlignAt(r, c)
                tb.TextAlign = If(ha = CellHorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Center, If(ha = CellHorizontalAlignment.Right OrElse TypeOf t Is NumberCellType, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Left))
                Dim ime = s.Info(r, c, False)
                If ime IsNot Nothing AndAlso ime.ImeMode <> ImeMode.NoControl Then tb.ImeMode = ime.ImeMode
                tb.Text = If(qFirst, s.TextAt(r, c))
                mEditor = tb
            End If
            mEditR = r : mEditC = c : sEdit = Me
            mEditor.Bounds = New Rectangle(rc.X + 1, rc.Y + (rc.Height - mEditor.Height) \ 2, rc.Width - 2, Math.Min(rc.Height - 2, mEditor.Height))
            If TypeOf mEditor Is TextBox AndAlso DirectCast(mEditor, TextBox).Multiline Then mEditor.Bounds = Rectangle.Inflate(rc, -1, -1)
            AddHandler mEditor.Leave, Sub() If Not mEndingEdit Then EndEdit(True)
            Controls.Add(mEditor)
            mEditor.Focus()
            If TypeOf mEditor Is TextBox Then DirectCast(mEditor, TextBox).SelectionStart = DirectCast(mEditor, TextBox).TextLength
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
            If t.Kind = 1 AndAlso qFirst Is Nothing Then
                Dim ea As New SubEditorOpeningEventArgs()
                RaiseEvent SubEditorOpening(Me, ea)
                If Not ea.Cancel AndAlso mEditor IsNot Nothing Then DirectCast(mEditor, ComboBox).DroppedDown = True
            End If
        End Sub

        Private Sub EndEdit(bCommit As Boolean)
            If mEditor Is Nothing OrElse mEndingEdit Then Return
            Dim bChg = False
            mEndingEdit = True
            Try
                bChg = bCommit AndAlso mEditor IsNot sDone AndAlso CommitEdit()
                Dim bFocus = mEditor.ContainsFocus
                RaiseEvent EditModeOff(Me, EventArgs.Empty)
                Dim o = mEditor
                mEditor = Nothing
                If bFocus Then Focus()
                Controls.Remove(o) : BeginInvoke(New MethodInvoker(AddressOf o.Dispose))
            Finally
                mEndingEdit = False
            End Try
            Invalidate()
            If bChg Then RaiseChange()
        End Sub

        Private Sub RaiseChange()
            RaiseEvent Change(Me, New ChangeEventArgs(mEditR, mEditC))
        End Sub

        ' Puts the editor's text into its cell; True when that changed the cell.
        Private Function CommitEdit() As Boolean
            Dim s = ActiveSheetOrNothing, r = mEditR, c = mEditC
            If s Is Nothing OrElse r >= s.RowCount OrElse c >= s.ColumnCount Then Return False
            Dim q = mEditor.Text
            If TypeOf mEditor Is ComboBox AndAlso DirectCast(mEditor, ComboBox).SelectedIndex < 0 Then q = s.TextAt(r, c)
            If q = s.TextAt(r, c) Then Return False
            s.SetText(r, c, q) : Return True
        End Function

        ' A ribbon command, which takes no focus: the open cell edit's text goes into its cell first, as a focus change
        ' would put it, and only then (an edit the command ends, moving rows or focus, writes nothing again); the editor
        ' stays open (the command may work on it) unless the command gave its cell other text.
        Friend Shared Sub RunCommand(oCmd As Action)
            Dim x = If(sEdit?.mEditor Is Nothing, Nothing, sEdit), oDone = sDone
            If x IsNot Nothing AndAlso x.CommitEdit() Then x.RaiseChange()
            sDone = x?.mEditor
            Try
                oCmd()
            Finally
                sDone = oDone
            End Try
            If x?.mEditor IsNot Nothing AndAlso x.mEditor.Text <> x.ActiveSheet.TextAt(x.mEditR, x.mEditC) Then x.EndEdit(False)
        End Sub

        ' Keys the editor did not handle itself: leave edit mode and move, as in the grid.
        Friend Shared Sub EditorKey(oEd As Control, e As KeyEventArgs)
            Dim x = TryCast(oEd.Parent, FpSpread)
            If x Is Nothing OrElse e.Handled OrElse x.mEditor IsNot oEd Then Return
            Select Case e.KeyCode
                Case Keys.Escape : x.EndEdit(False)
                Case Keys.Enter
                    If TypeOf oEd Is TextBox AndAlso DirectCast(oEd, TextBox).Multiline AndAlso e.Alt Then Return
                    x.EndEdit(True) : x.MoveBy(1, 0)
                Case Keys.Tab : x.EndEdit(True) : x.MoveBy(0, If(e.Shift, -1, 1), True)
                Case Keys.Up : x.EndEdit(True) : x.MoveBy(-1, 0)
                Case Keys.Down
                    If TypeOf oEd Is ComboBox Then Return
                    x.EndEdit(True) : x.MoveBy(1, 0)
                Case Else : Return
            End Select
            e.Handled = True : e.SuppressKeyPress = True
        End Sub
    End Class
End Namespace
