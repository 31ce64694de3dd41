Imports System.Globalization
Imports System.IO
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' Grid helper layer. Columns and rows are 1-based and given column first; a column or row of 0 or
''' -1 means the whole row or column. Clip text is the clipboard shape: cells joined by Tab, rows by
''' CRLF, no CRLF after the last row.
''' </summary>
Public Module GridUtilities

    ''' <summary>One row of the print-format grid (columns 1 and 4 to 14).</summary>
    Public Structure PrfStr
        Dim qDat As String          '1  値
        Dim sCoL As Single          '4  左
        Dim sCoT As Single          '5  上
        Dim sCoR As Single          '6  右
        Dim sCoB As Single          '7  下
        Dim sSiz As Single          '8  線幅
        Dim qClr As String          '9  色（RRRGGGBBB）
        Dim qFntNme As String       '10 フォント名
        Dim sFntSiz As Single       '11 フォントサイズ
        Dim bFntB As Boolean        '12 太字
        Dim bFntU As Boolean        '13 下線
        Dim bFntI As Boolean        '14 斜体
    End Structure

    Public o0PrfT As PrfStr
    ' Grid colours: 1/2 column header back/fore, 4/5 row header back/fore, 10 gray area. Empty = keep.
    Public o0XssClrA() As Color

    ' Operation mode per grid set by aXss_Ini (1 edit, 2 read only, 3 row select, 4 multi-row select).
    Private ReadOnly o0ModD As New Dictionary(Of FpSpread, Integer)
    Private o0SelKeep As List(Of Integer), o0SelXss As FpSpread
    ' Row names of the print-format grid, used when its row header carries none (1-based).
    Private q0PrfHedA() As String

    '------------------------------------------------------------------ cells
    Private Function oRng(oXss As FpSpread, nCol As Integer, nRow As Integer) As Cell
        With oXss.ActiveSheet
            Dim c1 = nCol - 1, c2 = nCol - 1, r1 = nRow - 1, r2 = nRow - 1
            If nCol <= 0 Then c1 = 0 : c2 = .ColumnCount - 1
            If nRow <= 0 Then r1 = 0 : r2 = .RowCount - 1
            Return .Cells(r1, c1, r2, c2)
        End With
    End Function

    ' Gives a range its cell type; a whole column or row also keeps it for rows added later.
    Private Sub aTyp(oXss As FpSpread, nCol As Integer, nRow As Integer, oTyp As BaseCellType)
        With oXss.ActiveSheet
            If nRow <= 0 AndAlso nCol > 0 Then .Columns(nCol - 1).CellType = oTyp
            If nCol <= 0 AndAlso nRow > 0 Then .Rows(nRow - 1).CellType = oTyp
        End With
        oRng(oXss, nCol, nRow).CellType = oTyp
    End Sub

    Private Function dVal(o As Object, ByRef dRet As Double) As Boolean
        If o Is Nothing OrElse TypeOf o Is DBNull Then Return False
        If TypeOf o Is Boolean Then dRet = If(CBool(o), 1, 0) : Return True
        If TypeOf o Is String Then Return Double.TryParse(CStr(o), NumberStyles.Any, CultureInfo.CurrentCulture, dRet) OrElse Double.TryParse(CStr(o), NumberStyles.Any, CultureInfo.InvariantCulture, dRet)
        Try
            dRet = Convert.ToDouble(o, CultureInfo.CurrentCulture) : Return True
        Catch
            Return False
        End Try
    End Function

    Private Function dFix(oTyp As NumberCellType, d As Double) As Double
        Return Math.Round(Math.Max(oTyp.MinimumValue, Math.Min(oTyp.MaximumValue, d)), Math.Max(0, Math.Min(15, oTyp.DecimalPlaces)))
    End Function

    ' Text of one cell (0-based) as the program reads it: numbers without separators, dates yyyy/MM/dd.
    Private Function qCel(oSht As SheetView, r As Integer, c As Integer, bFmt As Boolean) As String
        Dim o = oSht.GetValue(r, c), t = oSht.GetCellType(r, c), d As Double
        If o Is Nothing Then Return ""
        If bFmt Then Return oSht.Cells(r, c).Text
        If TypeOf t Is NumberCellType AndAlso dVal(o, d) Then
            Dim n = DirectCast(t, NumberCellType).DecimalPlaces
            Return dFix(DirectCast(t, NumberCellType), d).ToString("F" & Math.Max(0, n).ToString(), CultureInfo.CurrentCulture)
        End If
        If TypeOf t Is TextCellType OrElse bIdxCbo(t) OrElse TypeOf o Is String AndAlso Not TypeOf t Is ComboBoxCellType Then Return Convert.ToString(o, CultureInfo.CurrentCulture)
        Return oSht.Cells(r, c).Text
    End Function

    Private Sub aCel(oSht As SheetView, r As Integer, c As Integer, q As String, bRaw As Boolean)
        If q Is Nothing OrElse q = "" Then
            oSht.SetValue(r, c, Nothing)
        ElseIf bRaw OrElse bIdxCbo(oSht.GetCellType(r, c)) AndAlso IsNumeric(q) Then
            oSht.SetValue(r, c, q)
        Else
            oSht.Cells(r, c).Text = q
        End If
    End Sub

    ' An index combo's value (and clip text without bFmt) is its 0-based item index.
    Private Function bIdxCbo(t As Object) As Boolean
        Return TypeOf t Is ComboBoxCellType AndAlso DirectCast(t, ComboBoxCellType).EditorValue = EditorValue.Index
    End Function

    Public Function qXss_GetTxt(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer) As String
        Return qCel(oXss.ActiveSheet, nRow - 1, nCol - 1, False)
    End Function

    Public Sub aXss_SetTxt(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal qTxt As String)
        aCel(oXss.ActiveSheet, nRow - 1, nCol - 1, qTxt, False)
    End Sub

    Public Function bXss_GetChk(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer) As Boolean
        Dim o = oXss.ActiveSheet.GetValue(nRow - 1, nCol - 1), d As Double
        If TypeOf o Is Boolean Then Return CBool(o)
        If dVal(o, d) Then Return d <> 0
        Return o IsNot Nothing AndAlso String.Equals(o.ToString().Trim(), "True", StringComparison.OrdinalIgnoreCase)
    End Function

    Public Sub aXss_SetChk(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal bChk As Boolean)
        oXss.ActiveSheet.SetValue(nRow - 1, nCol - 1, bChk)
    End Sub

    Public Function dXss_GetNum(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer) As Double
        Dim d As Double
        With oXss.ActiveSheet
            If Not dVal(.GetValue(nRow - 1, nCol - 1), d) Then Return 0
            Dim t = TryCast(.GetCellType(nRow - 1, nCol - 1), NumberCellType)
            Return If(t Is Nothing, d, dFix(t, d))
        End With
    End Function

    Public Function nXss_GetNum(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer) As Integer
        Return CInt(dXss_GetNum(oXss, nCol, nRow))
    End Function

    ' A date cell reads as yyyy/MM/dd ("" when empty), the text n_Dte and CDate take.
    Public Function qXss_GetDte(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer) As String
        Dim o = oXss.ActiveSheet.GetValue(nRow - 1, nCol - 1), d As Date
        If TypeOf o Is Date Then Return CDate(o).ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        If o IsNot Nothing AndAlso Date.TryParse(o.ToString(), d) Then Return d.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        Return ""
    End Function

    ' Combo indexes are 1-based (0 = nothing chosen).
    Public Function nXss_GetCboIdx(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer) As Integer
        Dim t = TryCast(oXss.ActiveSheet.GetCellType(nRow - 1, nCol - 1), ComboBoxCellType)
        If t Is Nothing OrElse t.Items Is Nothing Then Return 0
        Return Array.IndexOf(t.Items, oXss.ActiveSheet.Cells(nRow - 1, nCol - 1).Text) + 1
    End Function

    Public Sub aXss_SetCboIdx(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal nIdx As Integer)
        Dim t = TryCast(oXss.ActiveSheet.GetCellType(nRow - 1, nCol - 1), ComboBoxCellType)
        If t IsNot Nothing AndAlso t.Items IsNot Nothing AndAlso nIdx >= 1 AndAlso nIdx <= t.Items.Length Then
            oXss.ActiveSheet.Cells(nRow - 1, nCol - 1).Text = t.Items(nIdx - 1)
        Else
            oXss.ActiveSheet.SetValue(nRow - 1, nCol - 1, Nothing)
        End If
    End Sub

    Public Sub aXss_SetCboStr(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal qStr As String)
        aCel(oXss.ActiveSheet, nRow - 1, nCol - 1, qStr, False)
    End Sub

    ' Each cell gets its own button type, so a caption never spreads to the other buttons of the column.
    Public Sub aXss_SetBtn(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal qCap As String)
        Dim t0 = TryCast(oXss.ActiveSheet.GetCellType(nRow - 1, nCol - 1), ButtonCellType)
        Dim t As New ButtonCellType() With {.Text = qCap}
        If t0 IsNot Nothing Then t.ButtonColor2 = t0.ButtonColor2 : t.Picture = t0.Picture : t.TextAlign = t0.TextAlign : t.TextColor = t0.TextColor
        oXss.ActiveSheet.Cells(nRow - 1, nCol - 1).CellType = t
    End Sub

    Public Function qXss_BtnCap(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer) As String
        Dim t = TryCast(oXss.ActiveSheet.GetCellType(nRow - 1, nCol - 1), ButtonCellType)
        Return If(t Is Nothing, "", t.Text)
    End Function

    ' nMod 1 = stretch to the cell, otherwise fit keeping the proportions. The file is not kept open.
    Public Sub aXss_SetImgFil(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal qFil As String, ByVal nMod As Integer)
        Dim oImg As Image = Nothing
        Try
            Using fs As New FileStream(qFil, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), o = Image.FromStream(fs)
                oImg = New Bitmap(o)
            End Using
        Catch ex As Exception
        End Try
        With oXss.ActiveSheet
            .Cells(nRow - 1, nCol - 1).CellType = New ImageCellType() With {.Style = If(nMod = 1, FarPoint.Win.RenderStyle.Stretch, FarPoint.Win.RenderStyle.Normal)}
            .SetValue(nRow - 1, nCol - 1, oImg)
        End With
    End Sub

    Public Sub aXss_CelLok(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal oClr As Color)
        With oRng(oXss, nCol, nRow)
            .Locked = True
            If Not oClr.IsEmpty Then .BackColor = oClr
        End With
    End Sub

    ' Record ID of a list row: column 0 = the last column (<idz>), row 0 = the active row.
    Public Function qXss_Idz(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer) As String
        With oXss.ActiveSheet
            If nCol <= 0 Then nCol = .ColumnCount
            If nRow <= 0 Then nRow = .ActiveRowIndex + 1
            If nRow > .RowCount OrElse nCol < 1 Then Return ""
            Return qCel(oXss.ActiveSheet, nRow - 1, nCol - 1, False).Trim()
        End With
    End Function

    ' nKnd 1 = column header of column n, 2 = row header of row n.
    Public Function qXss_GetHedNme(ByVal oXss As FpSpread, ByVal nKnd As Integer, ByVal n As Integer) As String
        With oXss.ActiveSheet
            If nKnd = 1 Then Return .ColumnHeader.Cells(0, n - 1).Text.TrimEnd()
            Return .RowHeader.Cells(n - 1, 0).Text.TrimEnd()
        End With
    End Function

    Public Sub aXss_SetHedRow(ByVal oXss As FpSpread, ByVal nRow As Integer, ByVal qHed As String)
        oXss.ActiveSheet.RowHeader.Cells(nRow - 1, 0).Text = qHed
    End Sub

    Public Sub aXss_SetHedCol(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal qHed As String)
        oXss.ActiveSheet.ColumnHeader.Cells(0, nCol - 1).Text = qHed
    End Sub

    Public Sub aXss_ColHedNum(ByVal oXss As FpSpread)
        With oXss.ActiveSheet
            For c = 0 To .ColumnCount - 1
                .ColumnHeader.Cells(0, c).Text = (c + 1).ToString()
            Next
        End With
    End Sub

    '------------------------------------------------------------------ clip text
    ' bFmt True gives the cells as displayed (separators, combo and check captions).
    Public Function qXss_GetClp(ByVal oXss As FpSpread, ByVal nCol1 As Integer, ByVal nRow1 As Integer, ByVal nCol2 As Integer, ByVal nRow2 As Integer, ByVal bFmt As Boolean) As String
        Dim oSb As New System.Text.StringBuilder
        With oXss.ActiveSheet
            For r = nRow1 To nRow2
                If r > nRow1 Then oSb.Append(vbCrLf)
                For c = nCol1 To nCol2
                    If c > nCol1 Then oSb.Append(vbTab)
                    If r >= 1 AndAlso r <= .RowCount AndAlso c >= 1 AndAlso c <= .ColumnCount Then oSb.Append(qCel(oXss.ActiveSheet, r - 1, c - 1, bFmt))
                Next
            Next
        End With
        Return oSb.ToString()
    End Function

    ' Writes clip text into the range, line by line and cell by cell. bRaw stores the text as is instead
    ' of reading it through each cell's type; bClr empties the range cells the text does not reach.
    Public Sub aXss_SetClp(ByVal oXss As FpSpread, ByVal nCol1 As Integer, ByVal nRow1 As Integer, ByVal nCol2 As Integer, ByVal nRow2 As Integer, ByVal qClp As String, ByVal bRaw As Boolean, ByVal bClr As Boolean)
        Dim qRowA = If(qClp, "").Split(New String() {vbCrLf}, StringSplitOptions.None)
        With oXss.ActiveSheet
            For r = nRow1 To Math.Min(nRow2, .RowCount)
                Dim qCelA = If(r - nRow1 < qRowA.Length, qRowA(r - nRow1).Split(CChar(vbTab)), Nothing)
                For c = nCol1 To Math.Min(nCol2, .ColumnCount)
                    If qCelA IsNot Nothing AndAlso c - nCol1 < qCelA.Length Then
                        aCel(oXss.ActiveSheet, r - 1, c - 1, qCelA(c - nCol1), bRaw)
                    ElseIf bClr Then
                        .SetValue(r - 1, c - 1, Nothing)
                    End If
                Next
            Next
        End With
    End Sub

    ' Fast form of aXss_SetClp: the text goes into the cells as is, without the cell types reading it.
    Public Sub aXss_SetClpFst(ByVal oXss As FpSpread, ByVal nCol1 As Integer, ByVal nRow1 As Integer, ByVal nCol2 As Integer, ByVal nRow2 As Integer, ByVal qClp As String, ByVal bRaw As Boolean, ByVal bClr As Boolean)
        aXss_SetClp(oXss, nCol1, nRow1, nCol2, nRow2, qClp, True, bClr)
    End Sub

    '------------------------------------------------------------------ layout and format
    ' nMod 1 = cells editable, 2 = read only, 3 = read only with row selection, 4 = as 3 with several
    ' rows (Ctrl+click, Shift+click). bColSiz lets the user resize columns. b2-b9 are switches of the
    ' original grid with no counterpart in the stand-in; every caller passes the same pattern.
    Public Sub aXss_Ini(ByVal oXss As FpSpread, ByVal nMod As Integer, ByVal bColSiz As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal b4 As Boolean,
                        ByVal b5 As Boolean, ByVal b6 As Boolean, ByVal b7 As Boolean, ByVal b8 As Boolean, ByVal b9 As Boolean)
        With oXss.ActiveSheet
            For c = 0 To .ColumnCount - 1
                .Columns(c).Resizable = bColSiz
                If nMod >= 2 Then .Columns(c).Locked = True
            Next
            .ClearSelection()
        End With
        RemoveHandler oXss.SelectionChanged, AddressOf aXss_RowSel
        RemoveHandler oXss.MouseDown, AddressOf aXss_RowKeep
        If Not o0ModD.ContainsKey(oXss) Then AddHandler oXss.Disposed, Sub() o0ModD.Remove(oXss)
        o0ModD(oXss) = nMod
        If nMod >= 3 Then
            AddHandler oXss.SelectionChanged, AddressOf aXss_RowSel
            AddHandler oXss.MouseDown, AddressOf aXss_RowKeep
            aXss_RowSel(oXss, New SelectionChangedEventArgs())
        End If
    End Sub

    Private Sub aXss_RowKeep(sender As Object, e As MouseEventArgs)
        Dim oXss = DirectCast(sender, FpSpread), n As Integer = 0
        o0SelKeep = Nothing
        If o0ModD.TryGetValue(oXss, n) AndAlso n = 4 AndAlso (Control.ModifierKeys And Keys.Control) <> 0 Then
            Dim nRowA() As Integer = Nothing
            nXss_SelS(oXss, nRowA)
            o0SelKeep = New List(Of Integer)(nRowA.Skip(1))
            o0SelXss = oXss
        End If
    End Sub

    ' Keeps whole rows selected in modes 3 and 4; Ctrl+click in mode 4 adds or removes a row.
    Private Sub aXss_RowSel(sender As Object, e As SelectionChangedEventArgs)
        Dim oXss = DirectCast(sender, FpSpread)
        With oXss.ActiveSheet
            If .RowCount = 0 OrElse .ColumnCount = 0 Then Return
            Dim nRowA As New List(Of Integer)
            For i = 0 To .SelectionCount - 1
                Dim o = .GetSelection(i)
                For r = o.Row To o.Row + o.RowCount - 1
                    If Not nRowA.Contains(r + 1) Then nRowA.Add(r + 1)
                Next
            Next
            If nRowA.Count = 0 Then nRowA.Add(.ActiveRowIndex + 1)
            If o0SelKeep IsNot Nothing AndAlso o0SelXss Is oXss Then
                Dim nNow = .ActiveRowIndex + 1
                nRowA = New List(Of Integer)(o0SelKeep)
                If nRowA.Contains(nNow) Then nRowA.Remove(nNow) Else nRowA.Add(nNow)
                o0SelKeep = Nothing
            End If
            .ClearSelection()
            For Each r In nRowA
                .AddSelection(r - 1, 0, 1, .ColumnCount)
            Next
        End With
    End Sub

    ' bIme: IME on; nMaxLen: most characters (0 = no limit); bPwd: typed text hidden in the editor;
    ' qNgChr: characters refused while typing (Tab and line breaks always are); bMul: several lines; bLok: locked.
    Public Sub aXss_FmtTxt(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal bIme As Boolean, ByVal nMaxLen As Integer,
                           ByVal bPwd As Boolean, ByVal qNgChr As String, ByVal bMul As Boolean, ByVal bLok As Boolean)
        Dim t As New TextCellType() With {.MaxLength = nMaxLen, .Multiline = bMul, .PasswordChar = If(bPwd, "*"c, Nothing)}
        If Not String.IsNullOrEmpty(qNgChr) Then o0NgChrD(t) = qNgChr
        aTyp(oXss, nCol, nRow, t)
        With oRng(oXss, nCol, nRow)
            .ImeMode = If(bIme, ImeMode.On, ImeMode.Off)
            .Locked = bLok
        End With
    End Sub
    Private ReadOnly o0NgChrD As New Dictionary(Of TextCellType, String)

    ' bCma: thousands separator; bRit: right aligned; bImeOff: IME disabled; bNeg: negatives allowed;
    ' nDgt: decimals; bLmt with dMin < dMax: range limits; bSpn: spin button.
    Public Sub aXss_FmtNum(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal bCma As Boolean, ByVal bRit As Boolean, ByVal bImeOff As Boolean,
                           ByVal bNeg As Boolean, ByVal nDgt As Integer, ByVal bLmt As Boolean, ByVal dMin As Double, ByVal dMax As Double, ByVal bSpn As Boolean)
        Dim t As New NumberCellType() With {.DecimalPlaces = nDgt, .ShowSeparator = bCma, .SpinButton = bSpn}
        If Not bNeg Then t.MinimumValue = 0
        If bLmt AndAlso dMin < dMax Then t.MinimumValue = dMin : t.MaximumValue = dMax
        aTyp(oXss, nCol, nRow, t)
        With oRng(oXss, nCol, nRow)
            If bRit Then .HorizontalAlignment = CellHorizontalAlignment.Right
            If bImeOff Then .ImeMode = ImeMode.Disable
        End With
    End Sub

    Public Sub aXss_FmtChk(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal bCnt As Boolean)
        aXss_FmtChkSet(oXss, nCol, nRow, "", bCnt)
    End Sub

    Public Sub aXss_FmtChkSet(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal qCap As String, ByVal bCnt As Boolean)
        aTyp(oXss, nCol, nRow, New CheckBoxCellType() With {.Caption = qCap})
        If bCnt Then oRng(oXss, nCol, nRow).HorizontalAlignment = CellHorizontalAlignment.Center
    End Sub

    ' Date cells show and read yyyy/MM/dd. bCnt: centred; bImeOff: IME disabled.
    Public Sub aXss_FmtDte(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal bCnt As Boolean, ByVal bImeOff As Boolean)
        aTyp(oXss, nCol, nRow, New DateTimeCellType())
        With oRng(oXss, nCol, nRow)
            If bCnt Then .HorizontalAlignment = CellHorizontalAlignment.Center
            If bImeOff Then .ImeMode = ImeMode.Disable
        End With
    End Sub

    ' Keeps the items a designer combo already has. bArw: arrow keys go to the list.
    Public Sub aXss_FmtCbo(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal bArw As Boolean)
        Dim t0 = TryCast(oXss.ActiveSheet.GetCellType(Math.Max(0, nRow - 1), Math.Max(0, nCol - 1)), ComboBoxCellType)
        Dim t As New ComboBoxCellType()
        If t0 IsNot Nothing Then t.Items = t0.Items : t.EditorValue = t0.EditorValue : t.MaxDrop = t0.MaxDrop
        t.AcceptsArrowKeys = If(bArw, FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows, FarPoint.Win.SuperEdit.AcceptsArrowKeys.None)
        aTyp(oXss, nCol, nRow, t)
    End Sub

    ' qItmA(1 to nCnt) become the items; nDrp rows drop down. bIdx: the cell stores the item index;
    ' bArw: arrow keys go to the list; bEdt: free text allowed (the stand-in's combo is a list only).
    Public Sub aXss_FmtCboSet(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal nCnt As Integer, ByVal qItmA() As String,
                              ByVal nDrp As Integer, ByVal bIdx As Boolean, ByVal bArw As Boolean, ByVal bEdt As Boolean)
        Dim qA(Math.Max(0, nCnt) - 1) As String
        For i = 1 To nCnt
            qA(i - 1) = If(i <= UBound(qItmA), qItmA(i), "")
        Next
        aTyp(oXss, nCol, nRow, New ComboBoxCellType() With {.Items = qA, .MaxDrop = nDrp,
             .EditorValue = If(bIdx, EditorValue.Index, EditorValue.String),
             .AcceptsArrowKeys = If(bArw, FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows, FarPoint.Win.SuperEdit.AcceptsArrowKeys.None)})
    End Sub

    ' A caption cell: bLok locked, bFoc may take the focus, oClr back colour (empty = keep).
    Public Sub aXss_FmtLbl(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal bLok As Boolean, ByVal bFoc As Boolean, ByVal oClr As Color)
        aTyp(oXss, nCol, nRow, New TextCellType())
        With oRng(oXss, nCol, nRow)
            .Locked = bLok
            .CanFocus = bFoc
            If Not oClr.IsEmpty Then .BackColor = oClr
        End With
    End Sub

    ' nPos is placed like the numeric keypad: 7 8 9 top, 4 5 6 middle, 1 2 3 bottom; left, centre, right.
    Public Sub aXss_Align(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal nPos As Integer)
        With oRng(oXss, nCol, nRow)
            .HorizontalAlignment = CType(Choose((nPos - 1) Mod 3 + 1, CellHorizontalAlignment.Left, CellHorizontalAlignment.Center, CellHorizontalAlignment.Right), CellHorizontalAlignment)
            .VerticalAlignment = CType(Choose((nPos - 1) \ 3 + 1, CellVerticalAlignment.Bottom, CellVerticalAlignment.Center, CellVerticalAlignment.Top), CellVerticalAlignment)
        End With
    End Sub

    Public Sub aXss_Fnt(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal nSty As Integer, ByVal sSiz As Single, ByVal qNme As String)
        oRng(oXss, nCol, nRow).Font = New Font(qNme, sSiz, CType(nSty, FontStyle))
    End Sub

    Public Sub aXss_Clr(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal oFore As Color, ByVal oBack As Color)
        With oRng(oXss, nCol, nRow)
            .ForeColor = oFore
            .BackColor = oBack
        End With
    End Sub

    ' Header colours from the colour table (see o0XssClrA) for nHedRowS header rows and nHedColS header columns.
    Public Sub aXss_ClrXss(ByVal oXss As FpSpread, ByVal oClrA() As Color, ByVal nHedColS As Integer, ByVal nHedRowS As Integer)
        If oClrA Is Nothing Then Exit Sub
        Dim f = Function(i As Integer) If(i <= UBound(oClrA), oClrA(i), Color.Empty)
        With oXss.ActiveSheet
            If .ColumnCount > 0 AndAlso nHedRowS > 0 Then
                If Not f(1).IsEmpty Then .ColumnHeader.Cells(0, 0, nHedRowS - 1, .ColumnCount - 1).BackColor = f(1)
                If Not f(2).IsEmpty Then .ColumnHeader.Cells(0, 0, nHedRowS - 1, .ColumnCount - 1).ForeColor = f(2)
            End If
            If .RowCount > 0 AndAlso nHedColS > 0 Then
                If Not f(4).IsEmpty Then .RowHeader.Cells(0, 0, .RowCount - 1, nHedColS - 1).BackColor = f(4)
                If Not f(5).IsEmpty Then .RowHeader.Cells(0, 0, .RowCount - 1, nHedColS - 1).ForeColor = f(5)
            End If
            If Not f(10).IsEmpty Then .GrayAreaBackColor = f(10)
        End With
    End Sub

    ' Empties the range; bVal False also drops the cells' own colours.
    Public Sub aXss_Cls(ByVal oXss As FpSpread, ByVal nCol1 As Integer, ByVal nRow1 As Integer, ByVal nCol2 As Integer, ByVal nRow2 As Integer, ByVal bVal As Boolean)
        With oXss.ActiveSheet
            Dim r2 = Math.Min(nRow2, .RowCount), c2 = Math.Min(nCol2, .ColumnCount)
            If r2 < nRow1 OrElse c2 < nCol1 Then Exit Sub
            .Cells(nRow1 - 1, nCol1 - 1, r2 - 1, c2 - 1).Value = Nothing
            If Not bVal Then
                .Cells(nRow1 - 1, nCol1 - 1, r2 - 1, c2 - 1).BackColor = Color.Empty
                .Cells(nRow1 - 1, nCol1 - 1, r2 - 1, c2 - 1).ForeColor = Color.Empty
            End If
        End With
    End Sub

    ' Stripes the rows with two back colours; Nothing, Nothing removes the stripes.
    Public Sub aXss_RowAlternation(ByVal oXss As FpSpread, ByVal oClr1 As Color, ByVal oClr2 As Color)
        With oXss.ActiveSheet
            For r = 0 To .RowCount - 1
                .Rows(r).BackColor = If(r Mod 2 = 0, oClr1, oClr2)
            Next
        End With
    End Sub

    ' nKnd 2 copies the widths of columns 1 to nCol2 into qWid (Tab separated), 1 sets them from it.
    Public Sub aXss_ColWidFil(ByVal oXss As FpSpread, ByVal nKnd As Integer, ByVal nCol2 As Integer, ByRef qWid As String)
        With oXss.ActiveSheet
            If nKnd = 2 Then
                Dim qA As New List(Of String)
                For c = 1 To Math.Min(nCol2, .ColumnCount)
                    qA.Add(CInt(.Columns(c - 1).Width).ToString())
                Next
                qWid = String.Join(vbTab, qA)
            Else
                Dim qA = If(qWid, "").Split(CChar(vbTab))
                For c = 1 To Math.Min(Math.Min(nCol2, .ColumnCount), qA.Length)
                    If qA(c - 1).Trim() <> "" Then .Columns(c - 1).Width = CSng(Val(qA(c - 1)))
                Next
            End If
        End With
    End Sub

    ' After a column width change: lays the grid out again so its scroll bars follow the new widths.
    Public Sub aXss_ColWidAdj(ByVal oXss As FpSpread)
        oXss.Invalidate()
        oXss.Update()
    End Sub

    '------------------------------------------------------------------ movement, selection, editing
    ' Makes column nCol, row nRow the active cell and scrolls to it. bFoc: focus the grid; bSel: select
    ' the row; bEdt: start editing the cell.
    Public Sub aXss_CelMve(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer, ByVal bFoc As Boolean, ByVal bSel As Boolean, ByVal bEdt As Boolean)
        With oXss.ActiveSheet
            If .RowCount = 0 OrElse .ColumnCount = 0 Then Exit Sub
            .ActiveRowIndex = Math.Max(1, Math.Min(nRow, .RowCount)) - 1
            .ActiveColumnIndex = Math.Max(1, Math.Min(nCol, .ColumnCount)) - 1
            .ClearSelection()
            If bSel Then .AddSelection(.ActiveRowIndex, 0, 1, .ColumnCount)
        End With
        oXss.ShowActiveCell()
        If bFoc AndAlso oXss.CanFocus Then oXss.Focus()
        If bEdt Then oXss.EditMode = True
    End Sub

    Public Sub aXss_CelNow(ByVal oXss As FpSpread, ByRef nCol As Integer, ByRef nRow As Integer)
        nCol = oXss.ActiveSheet.ActiveColumnIndex + 1
        nRow = oXss.ActiveSheet.ActiveRowIndex + 1
    End Sub

    ' Moves the cursor to the row and selects it, with the focus on the grid.
    Public Sub aXss_SelFoc(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal nRow As Integer)
        aXss_CelMve(oXss, nCol, nRow, True, True, False)
    End Sub

    ' Selected rows, 1-based, ascending, into nRowA(1 to count); the active row when nothing is selected.
    Public Function nXss_SelS(ByVal oXss As FpSpread, ByRef nRowA() As Integer) As Integer
        Dim lst As New SortedSet(Of Integer)
        With oXss.ActiveSheet
            For i = 0 To .SelectionCount - 1
                Dim o = .GetSelection(i)
                For r = Math.Max(0, o.Row) To Math.Min(.RowCount, o.Row + o.RowCount) - 1
                    lst.Add(r + 1)
                Next
            Next
            If lst.Count = 0 AndAlso .RowCount > 0 Then lst.Add(.ActiveRowIndex + 1)
        End With
        ReDim nRowA(lst.Count)
        lst.CopyTo(nRowA, 1)
        Return lst.Count
    End Function

    ' qKnd "add" appends nCnt rows, "ins" inserts nCnt rows before nRow, "del" removes nCnt rows from nRow.
    Public Sub aXss_RowEdt(ByVal oXss As FpSpread, ByVal qKnd As String, ByVal nRow As Integer, ByVal nCnt As Integer, ByVal oOpt As Object)
        With oXss.ActiveSheet
            Select Case qKnd
                Case "add" : .AddRows(.RowCount, nCnt)
                Case "ins" : .AddRows(nRow - 1, nCnt)
                Case "del" : .RemoveRows(nRow - 1, nCnt)
            End Select
        End With
    End Sub

    ' After the grid's data changed: drops the block still marked from a copy or cut.
    Public Sub aXss_DelCpyPst(ByVal oXss As FpSpread)
        Dim n As Integer = 0
        If o0ModD.TryGetValue(oXss, n) AndAlso n >= 3 Then Exit Sub
        If oXss.ActiveSheet.SelectionCount > 0 Then oXss.ActiveSheet.ClearSelection()
    End Sub

    ' Sorts the rows by column nCol; rows whose cell is empty stay at the bottom in their order.
    Public Sub aXss_Srt(ByVal oXss As FpSpread, ByVal nCol As Integer, ByVal bAsc As Boolean)
        With oXss.ActiveSheet
            Dim nR = .RowCount, nC = .ColumnCount
            If nCol < 1 OrElse nCol > nC OrElse nR < 2 Then Exit Sub
            Dim oA(nR - 1)() As Object
            For r = 0 To nR - 1
                oA(r) = New Object(nC - 1) {}
                For c = 0 To nC - 1
                    oA(r)(c) = .GetValue(r, c)
                Next
            Next
            Dim nIdx = Enumerable.Range(0, nR).ToList()
            nIdx.Sort(Function(x, y)
                          Dim n = nCmp(oA(x)(nCol - 1), oA(y)(nCol - 1), bAsc)
                          Return If(n <> 0, n, x.CompareTo(y))
                      End Function)
            For r = 0 To nR - 1
                For c = 0 To nC - 1
                    If Not Equals(.GetValue(r, c), oA(nIdx(r))(c)) Then .SetValue(r, c, oA(nIdx(r))(c))
                Next
            Next
        End With
    End Sub

    Private Function nCmp(a As Object, b As Object, bAsc As Boolean) As Integer
        Dim qa = If(a Is Nothing, "", a.ToString()), qb = If(b Is Nothing, "", b.ToString())
        If qa = "" OrElse qb = "" Then Return If(qa = "", 1, 0) - If(qb = "", 1, 0)
        Dim n As Integer, da As Double, db As Double
        If TypeOf a Is Date AndAlso TypeOf b Is Date Then
            n = CDate(a).CompareTo(CDate(b))
        ElseIf Not TypeOf a Is String AndAlso Not TypeOf b Is String AndAlso dVal(a, da) AndAlso dVal(b, db) OrElse Double.TryParse(qa, da) AndAlso Double.TryParse(qb, db) Then
            n = da.CompareTo(db)
        Else
            n = String.CompareOrdinal(qa, qb)
        End If
        Return If(bAsc, n, -n)
    End Function

    ' KeyDown of a grid's editing control: applies the cell's length limit and hidden typing, and keeps
    ' Tab, line breaks and the cell's refused characters out of the text (typed or pasted).
    Public Sub aXss_EdtKeyDwn(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim tb = TryCast(sender, TextBoxBase), oXss = TryCast(TryCast(sender, Control)?.Parent, FpSpread)
        If tb Is Nothing OrElse oXss Is Nothing Then Exit Sub
        Dim t = TryCast(oXss.ActiveSheet.GetCellType(oXss.ActiveSheet.ActiveRowIndex, oXss.ActiveSheet.ActiveColumnIndex), TextCellType)
        Dim qNg = vbTab & vbCr & vbLf
        If t IsNot Nothing Then
            If t.MaxLength > 0 Then tb.MaxLength = t.MaxLength
            If TypeOf tb Is TextBox AndAlso t.PasswordChar <> Nothing Then DirectCast(tb, TextBox).PasswordChar = t.PasswordChar
            If o0NgChrD.ContainsKey(t) Then qNg &= o0NgChrD(t)
        End If
        If e.Control AndAlso e.KeyCode = Keys.V OrElse e.Shift AndAlso e.KeyCode = Keys.Insert Then
            Dim q = If(Clipboard.ContainsText(), Clipboard.GetText(), "")
            q = New String(q.Where(Function(ch) qNg.IndexOf(ch) < 0).ToArray())
            If tb.MaxLength > 0 Then q = Strings.Left(q, Math.Max(0, tb.MaxLength - tb.TextLength + tb.SelectionLength))
            tb.SelectedText = q
            e.Handled = True : e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Enter AndAlso (e.Control OrElse e.Alt) AndAlso Not tb.Multiline Then
            e.SuppressKeyPress = True
        ElseIf qNg.Length > 3 Then
            RemoveHandler tb.KeyPress, AddressOf aXss_EdtKeyPrs
            AddHandler tb.KeyPress, AddressOf aXss_EdtKeyPrs
            o0NgNow = qNg
        End If
    End Sub
    Private o0NgNow As String = ""
    Private Sub aXss_EdtKeyPrs(sender As Object, e As KeyPressEventArgs)
        If o0NgNow.Length > 3 AndAlso o0NgNow.IndexOf(e.KeyChar, 3) >= 0 Then e.Handled = True
    End Sub

    '------------------------------------------------------------------ print profile
    ' Loads the print-format row named qHed (row header, else the known row order) into oRet.
    Public Function bXss_PrfGet(ByVal oXss As FpSpread, ByVal qHed As String, ByRef oRet As PrfStr) As Boolean
        Dim nRow As Integer = 0
        With oXss.ActiveSheet
            For r = 1 To .RowCount
                If .RowHeader.Cells(r - 1, 0).Text.Trim() = qHed Then nRow = r : Exit For
            Next
            If nRow = 0 AndAlso qHed <> "" Then nRow = Array.IndexOf(qPrfHedA(), qHed)
            If nRow < 1 OrElse nRow > .RowCount OrElse .ColumnCount < 14 Then Return False
        End With
        Dim s = Function(c As Integer) CSng(dNum(qXss_GetTxt(oXss, c, nRow)))
        With oRet
            .qDat = qXss_GetTxt(oXss, 1, nRow)
            .sCoL = s(4) : .sCoT = s(5) : .sCoR = s(6) : .sCoB = s(7) : .sSiz = s(8)
            .qClr = qXss_GetTxt(oXss, 9, nRow)
            .qFntNme = qXss_GetTxt(oXss, 10, nRow)
            .sFntSiz = s(11)
            .bFntB = bXss_GetChk(oXss, 12, nRow)
            .bFntU = bXss_GetChk(oXss, 13, nRow)
            .bFntI = bXss_GetChk(oXss, 14, nRow)
        End With
        Return True
    End Function

    Private Function dNum(q As String) As Double
        Dim d As Double
        Return If(dVal(q, d), d, 0)
    End Function

    ' Row names as PostcardPrinter and AppHelpers.BuildPrintSettings lay the 97 rows out; 3 and 15 are unnamed.
    Public Function qPrfHedA() As String()
        If q0PrfHedA IsNot Nothing Then Return q0PrfHedA
        Dim q As New List(Of String) From {"", "共通フォント名", "書式名", "", "用紙", "タック横数（枚）", "タック縦数（枚）", "タック1枚幅（mm）",
            "タック1枚高（mm）", "タック間横隙間（mm）", "タック間縦隙間（mm）", "印刷開始座標", "タック枠", "郵便切手／郵便番号枠", "郵便番号配置", "",
            "郵便番号前3桁枠", "郵便番号後4桁枠", "行"}
        For i = 1 To 36 : q.Add("<文字" & i.ToString() & ">") : Next
        For i = 1 To 12 : q.Add("<日付" & i.ToString() & ">") : Next
        For i = 1 To 12 : q.Add("<数値" & i.ToString() & ">") : Next
        For i = 1 To 12 : q.Add("<チェック" & i.ToString() & ">") : Next
        q.AddRange({"出力バーコード", "", "履歴行数", "履歴チェック数", "履歴最後日付", "履歴累計数値", "更新日"})
        q0PrfHedA = q.ToArray()
        Return q0PrfHedA
    End Function

End Module
