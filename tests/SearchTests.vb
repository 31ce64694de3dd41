Imports System.Reflection
Imports FarPoint.Win.Spread

' Find, quick search, barcode match, conditional search (patterns), notices, filter clear, sort and list change,
' on five records a new free-edition user makes: 新規作成 beside the first record, then filled in 一覧変更.
Public Class SearchTests
    ''' <summary>
    ''' The six arrays run in parallel: index i holds the values typed into list row i+1 for the
    ''' same person.
    ''' </summary>
    Private Shared ReadOnly qNmeA() As String = {"Tanaka Taro", "Suzuki Hanako", "Sato Ichiro", "Takahashi Jiro", "Ito Ken"}
    ''' <summary>
    ''' Sato Ichiro's phone is left empty; the empty and not-empty conditions and the barcode test
    ''' rely on that.
    ''' </summary>
    Private Shared ReadOnly qTelA() As String = {"03-1111-2222", "06-3333-4444", "", "03-5555-6666", "011-777-8888"}
    Private Shared ReadOnly qBirA() As String = {"1980/03/15", "2000/05/01", "1975/03/30", "1990/12/24", "1985/07/07"}
    ''' <summary>
    ''' Each offset in days from today is typed as 登録日. Offsets 6 and 0 fall in the next 30 days,
    ''' and -13 and 0 in the last 30. 170 falls in neither window, and 9999 leaves the cell untyped.
    ''' </summary>
    Private Shared ReadOnly nDayA() As Integer = {6, -13, 170, 0, 9999}   ' 登録日 from today (9999 = none)
    ''' <summary>
    ''' Numbers are typed as text. In descending order they run 1000, 250, 100, 75, 50, the order
    ''' the sort test expects.
    ''' </summary>
    Private Shared ReadOnly qNumA() As String = {"100", "250", "50", "1000", "75"}
    ''' <summary>
    ''' Only Tanaka Taro and Sato Ichiro get their check box pressed.
    ''' </summary>
    Private Shared ReadOnly bChkA() As Boolean = {True, False, True, False, False}

    ''' <summary>
    ''' Calls a protected On* method of Control through reflection, so the control's own handlers
    ''' run as if the event had come from Windows. qOn must name a non-public instance method taking
    ''' one EventArgs.
    ''' </summary>
    Private Shared Sub Raise(o As Control, qOn As String, e As EventArgs)
        GetType(Control).GetMethod(qOn, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, {e})
    End Sub

    ' A grid cell pressed with Space (button, check box); 1-based.
    Private Shared Sub Press(oGrd As FpSpread, nCol As Integer, nRow As Integer)
        ' The arguments are 1-based and the sheet indexes zero-based, hence the minus ones.
        oGrd.ActiveSheet.ActiveRowIndex = nRow - 1 : oGrd.ActiveSheet.ActiveColumnIndex = nCol - 1
        Raise(oGrd, "OnKeyDown", New KeyEventArgs(Keys.Space))
    End Sub

    ' A cell typed as a user does: the first key opens the editor, Enter commits it.
    Private Shared Sub Type(oGrd As FpSpread, nCol As Integer, nRow As Integer, q As String)
        oGrd.ActiveSheet.ActiveRowIndex = nRow - 1 : oGrd.ActiveSheet.ActiveColumnIndex = nCol - 1
        ' The first character opens the cell editor, so q must not be empty: q(0) would throw.
        ' Empty values are written with aXss_SetTxt instead.
        Raise(oGrd, "OnKeyPress", New KeyPressEventArgs(q(0)))
        ' The editor opened by the key press now exists; its whole text is replaced before Enter
        ' commits it.
        oGrd.EditingControl.Text = q
        Raise(oGrd.EditingControl, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ' As OnForm, but run from the form's own message loop, so the dialogs it opens are answered too.
    Private Shared Sub Later(Of T As Form)(oAct As Action(Of T))
        ' BeginInvoke defers the action until the form's message loop runs again, not inside
        ' OnForm's own callback.
        OnForm(Of T)(Sub(f) f.BeginInvoke(Sub() oAct(f)))
    End Sub

    Private Shared Function List() As SheetView
        Return DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
    End Function

    ' Names (名前1) the list shows, in its order.
    Private Shared Function Shown() As String
        ' Column index 8 is zero-based: the list's ninth column, 名前1. Rows are read top to bottom,
        ' so the result keeps the list's order.
        Return String.Join(",", Enumerable.Range(0, List().RowCount).Select(Function(r) CStr(List().GetValue(r, 8))))
    End Function

    Private Shared Function Sorted(ParamArray q() As String) As String
        ' Ordinal ordering keeps expected strings independent of the culture the tests run under.
        Return String.Join(",", q.OrderBy(Function(x) x, StringComparer.Ordinal))
    End Function

    Private Shared Function ShownSet() As String
        ' Drops empty names and sorts the rest, so checks ignore list order and blank rows.
        Return Sorted(Shown().Split(","c).Where(Function(x) x <> "").ToArray())
    End Function

    ' Name of the list's active row.
    Private Shared Function Active() As String
        Return CStr(List().GetValue(List().ActiveRowIndex, 8))
    End Function

    Private Shared Sub Focus(qNme As String)
        ' Shown() gives names in row order, so the index found is the row index; a name not listed
        ' gives -1.
        List().ActiveRowIndex = Shown().Split(","c).ToList().IndexOf(qNme)
    End Sub

    ' Start, 新規作成 up to five records, then 一覧変更 fills names, phones, dates, numbers and checks and 決定 saves them.
    Private Function StartWithRecords() As MainForm
        ' Startup makes record 1 and four NewButton clicks make five. The deferred action then
        ' fills the five rows of the list-change grid: 1-based columns 9 name, 13 phone, 38 birth
        ' date, 39 登録日, 50 number, 62 check. It confirms with 決定, whose save message is answered
        ' ahead.
        StartFreeEdition()
        Answer("BtnEnt1")                                       ' 「データファイルを一つ新規作成します。」
        Dim f = ShowMainWindow()
        Pump(800)
        For i = 1 To 4 : f.NewButton.PerformClick() : Pump(100) : Next
        Later(Of ListChangeForm)(
            Sub(c)
                ' Typing waits until the grid is visible, the startup timer has stopped and
                ' AppState.b0Evt is set. The loop has no time limit.
                Do Until c.SpreadGrid.Visible AndAlso Not c.StartupTimer.Enabled AndAlso AppState.b0Evt : Pump(50) : Loop
                Dim g = c.SpreadGrid
                For r = 1 To 5
                    Type(g, 9, r, qNmeA(r - 1))
                    If qTelA(r - 1) <> "" Then Type(g, 13, r, qTelA(r - 1))
                    Type(g, 38, r, qBirA(r - 1))
                    ' For example, an offset of 6 types the date six days after today in
                    ' yyyy/MM/dd form; 9999 skips the cell.
                    If nDayA(r - 1) <> 9999 Then Type(g, 39, r, Date.Today.AddDays(nDayA(r - 1)).ToString("yyyy/MM/dd"))
                    Type(g, 50, r, qNumA(r - 1))
                    If bChkA(r - 1) Then Press(g, 62, r)
                Next
                Answer("BtnEnt1")                               ' 「一覧変更」保存しました。
                c.BtnEnt1.PerformClick()
            End Sub)
        ' This opens ListChangeForm; the action registered above runs on it. Pump lets the saved
        ' rows reach the list before the window is returned.
        f.ChangeFileButton.PerformClick()
        Pump()
        Return f
    End Function

    Private Sub Finish()
        ' This class's own Finish, not the module's, is the one called here. It answers Yes, so
        ' pending changes are saved rather than dropped.
        If IsChanged Then Answer("BtnYes1")
        CloseMainWindow()
        ClearAnswers()
    End Sub

    ' One search row as 選択/指定 leave it in SearchForm's hidden columns: item, condition code, values.
    Private Function Cnd(nHed As Integer, nNbr As Integer, Optional q1 As String = "", Optional q2 As String = "") As String()
        ' The order matches columns 5 to 8 of the condition sheet: item, first value, second
        ' value, condition code. For example, Cnd(8, 101, "TA") gives {"8", "TA", "", "101"}.
        Return {nHed.ToString, q1, q2, nNbr.ToString}
    End Function

    ' 条件検索 with these rows, AND or OR, then 条件検索実行; gives the names listed.
    Private Function Search(bAnd As Boolean, ParamArray oRowA()() As String) As String
        Later(Of SearchForm)(
            Sub(s)
                With s.ConditionSheet.ActiveSheet
                    For r = 0 To .RowCount - 1
                        For c = 5 To 8
                            ' c - 5 maps sheet columns 5 to 8 onto indexes 0 to 3 of each row
                            ' array.
                            .SetValue(r, c, If(r < oRowA.Length, oRowA(r)(c - 5), ""))
                        Next
                    Next
                End With
                s.RadAnd1.Checked = bAnd : s.OrRadio.Checked = Not bAnd
                s.BtnSch1.PerformClick()
            End Sub)
        ' SearchButton opens SearchForm; the deferred action above fills it and runs the search.
        DialogRouter.CachedAaa1Dialog.SearchButton.PerformClick()
        Pump()
        Return ShownSet()
    End Function

    <Fact>
    Public Sub ListChangeWritesTheEditedRowsInOneSave()
        StartWithRecords()
        Dim qDb = DataFile("kob8x001.mdb")
        Assert.Equal(5L, QueryValue(qDb, "SELECT COUNT(*) FROM TblAax"))
        Assert.Equal(Sorted(qNmeA), ShownSet())
        Assert.Equal("19800315|1980/03/15|100.0|1|03-1111-2222", QueryValue(qDb, "SELECT nDte01||'|'||qDte01||'|'||dNum01||'|'||bChk01||'|'||qStr12 FROM TblAax WHERE qStr08='Tanaka Taro'"))
        ' A record with no 登録日 typed stores 0. An offset of 0 stores today as a yyyyMMdd number.
        Assert.Equal(0L, QueryValue(qDb, "SELECT nDte02 FROM TblAax WHERE qStr08='Ito Ken'"))
        Assert.Equal(CLng(Date.Today.ToString("yyyyMMdd")), QueryValue(qDb, "SELECT nDte02 FROM TblAax WHERE qStr08='Takahashi Jiro'"))
        Finish()
    End Sub

    <Fact>
    Public Sub FindSelectsTheNextMatchingCellAndF3GoesOn()
        Dim f = StartWithRecords()
        Focus("Tanaka Taro")
        OnForm(Of FindDialog)(Sub(d)
                                  d.SearchComboBox.Text = "TA"
                                  d.FuzzyCheckBox.Checked = True
                                  d.BtnFnd1.PerformClick()
                              End Sub)
        f.FindButton.PerformClick()
        Assert.Equal("Takahashi Jiro", Active())
        ' Column index 8 is the name column, so the found cell, not just its row, is selected.
        Assert.Equal(8, List().ActiveColumnIndex)
        Raise(f, "OnKeyUp", New KeyEventArgs(Keys.F3))          ' 次を検索: wraps round to row 1
        Assert.Equal("Tanaka Taro", Active())
        ' n marks how many messages were seen so far; only those after it are searched below.
        Dim qHis As String = Nothing, n = Seen.Count
        OnForm(Of FindDialog)(Sub(d)
                                  qHis = d.SearchComboBox.Text             ' the last term comes back
                                  d.SearchComboBox.Text = "TA" : d.FuzzyCheckBox.Checked = False
                                  d.BtnFnd1.PerformClick()
                              End Sub)
        Answer("BtnEnt1")                                       ' 「検索する文字が見つかりません」
        ' Ctrl+F opens the find dialog from the keyboard; its handler records the term it comes
        ' back with.
        Raise(f, "OnKeyUp", New KeyEventArgs(Keys.F Or Keys.Control))
        Assert.Equal("TA", qHis)
        Assert.Equal("Tanaka Taro", Active())
        Assert.Contains(Seen.Skip(n), Function(q) q.StartsWith("MessageBoxHelper"))
        Finish()
    End Sub

    <Fact>
    Public Sub QuickSearchOnTheChosenItemSelectsTheMatchingRecord()
        StartWithRecords()
        Dim a = DialogRouter.CachedAas1Dialog
        OnForm(Of SelectionForm)(Sub(s)
                                     s.SelectGrid.ActiveSheet.ActiveRowIndex = 7   ' 名前1
                                     s.BtnEnt1.PerformClick()
                                 End Sub)
        a.QuickSearchItemButton.PerformClick()
        Assert.Equal("名前1", a.QuickSearchLabel.Text)
        Assert.Equal(8, SqlRowBuilder.LocalSettings.InputHeader)
        a.QuickSearchTextBox.Text = "Ichiro"
        a.QuickSearchButton.PerformClick()
        Assert.Equal("Sato Ichiro", Active())
        ' The counter reads the selected row's 1-based number over the five records.
        Assert.Equal(List().ActiveRowIndex + 1 & "/5", DialogRouter.CachedAaa1Dialog.LblNav1.Text)   ' the counter names it
        a.QuickSearchTextBox.Text = "Ken"
        ' F4 on the main window runs the quick search again with the text now in the box.
        Raise(DialogRouter.CachedAaa1Dialog, "OnKeyUp", New KeyEventArgs(Keys.F4))
        Assert.Equal("Ito Ken", Active())
        Finish()
    End Sub

    <Fact>
    Public Sub BarcodeOfTheLinkedItemSelectsItsRecordAtTheSetLength()
        StartWithRecords()
        SqlRowBuilder.CurrentHeader.HeaderBarcode = 12          ' 電話番号 linked to バーコード in 基本入力
        Dim a = DialogRouter.CachedAas1Dialog
        Focus("Ito Ken")
        a.BarcodeTextBox.Text = "03-5555-6666"                  ' 12 characters: matched as typed
        Assert.Equal("Takahashi Jiro", Active())
        ' Column index 12 is the list's phone column (1-based 13), the item linked to the barcode.
        Assert.Equal(12, List().ActiveColumnIndex)
        Assert.Equal(List().ActiveRowIndex + 1 & "/5", DialogRouter.CachedAaa1Dialog.LblNav1.Text)
        Answer("BtnEnt1")                                       ' 「合致するバーコードが見つかりません。」
        ' A partial value is not matched, though it starts Tanaka Taro's phone: the check reports
        ' no match and the selection stays on Takahashi Jiro.
        a.BarcodeTextBox.Text = "03-1111"
        a.BarcodeCheckButton.PerformClick()
        Assert.Equal("Takahashi Jiro", Active())
        Finish()
    End Sub

    <Fact>
    Public Sub ConditionSearchFromItsDialogsSavesAPatternThatComesBackAtTheNextStart()
        Dim f = StartWithRecords()
        Dim qA As New List(Of String)
        Later(Of SearchForm)(
            Sub(s)
                Dim g = s.ConditionSheet
                ' Registered before pressing 選択 in row 1; zero-based row 7 in SelectionForm is
                ' 名前1.
                OnForm(Of SelectionForm)(Sub(l)
                                             l.SelectGrid.ActiveSheet.ActiveRowIndex = 7   ' 名前1
                                             l.BtnEnt1.PerformClick()
                                         End Sub)
                Press(g, 3, 1)                                  ' 選択
                ' Nested Later: the condition form's own message box gets answered too, since the
                ' action runs from its message loop.
                Later(Of ConditionSearchForm)(Sub(c)
                                                  Type(c.XssStr1, 1, 1, "ta")   ' 左記文字を含む
                                                  c.BtnEnt1.PerformClick()
                                              End Sub)
                Press(g, 5, 1)                                  ' 指定
                ' Column index 3 of the condition row holds the readable description of the
                ' condition just set.
                qA.Add(g.ActiveSheet.Cells(0, 3).Text)
                Later(Of ConditionSearchForm)(Sub(c)
                                                  GridUtilities.aXss_SetTxt(c.XssStr1, 1, 1, "")
                                                  Answer("BtnEnt1")     '「条件検索文字を入力してください。」
                                                  c.BtnEnt1.PerformClick()
                                                  c.BtnEsc1.PerformClick()
                                              End Sub)
                Press(g, 5, 1)                                  ' 指定, 決定 refused, then 取消: the condition stays
                qA.Add(g.ActiveSheet.Cells(0, 3).Text)
                ' Registered with the base Form type, it relies on the name editor opened by 名称編集
                ' below having a TxtInp1 control and an AcceptButton.
                OnForm(Of Form)(Sub(i)
                                    i.Controls("TxtInp1").Text = "TA names"
                                    DirectCast(i.AcceptButton, Button).PerformClick()
                                End Sub)
                Press(s.PatternSheet, 2, 1)                     ' 名称編集
                ' Both answers are queued before 表を登録: one for its confirmation, one for the
                ' message that follows.
                Answer("BtnYes1") : Answer("BtnEnt1")
                Press(s.PatternSheet, 3, 1)                     ' 表を登録
                s.BtnSch1.PerformClick()                        ' 条件検索実行
            End Sub)
        f.SearchButton.PerformClick()
        Pump()
        Assert.Equal({"「ta」を含む文字", "「ta」を含む文字"}, qA)
        Assert.Equal(Sorted("Tanaka Taro", "Takahashi Jiro"), ShownSet())
        Assert.Equal("条件検索実行中", DialogRouter.CachedAas1Dialog.FilterStatusLabel.Text)
        ' Registering writes value p01 under HKCU software\kob8\sch; that is what survives into
        ' the next start.
        Assert.True(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("software\kob8\sch").GetValue("p01") IsNot Nothing)
        Finish()

        ' A second start builds five new records, but the pattern comes from the registry written
        ' above.
        f = StartWithRecords()                                  ' next start: names and patterns read back
        Later(Of SearchForm)(
            Sub(s)
                qA.Add(s.PatternSheet.ActiveSheet.Cells(0, 0).Text)
                ' Before 表に反映 the condition sheet's item cell is still empty; the Yes queued below
                ' confirms the apply.
                qA.Add(s.ConditionSheet.ActiveSheet.Cells(0, 1).Text)
                Answer("BtnYes1")
                Press(s.PatternSheet, 4, 1)                     ' 表に反映
                qA.Add(s.ConditionSheet.ActiveSheet.Cells(0, 1).Text)
                s.BtnSch1.PerformClick()
            End Sub)
        f.SearchButton.PerformClick()
        Pump()
        ' Read in order: the two descriptions, the pattern name, the empty item before applying,
        ' then 名前1 after it.
        Assert.Equal({"「ta」を含む文字", "「ta」を含む文字", "TA names", "", "名前1"}, qA)
        Assert.Equal(Sorted("Tanaka Taro", "Takahashi Jiro"), ShownSet())
        Finish()
    End Sub

    ' The SQL each condition code gives, run on the group's SQLite file (LoadListSheet).
    <Fact>
    Public Sub SearchSqlTextNumberAndDateBranches()
        StartWithRecords()
        ' Item numbers are the list's 1-based column less one: 8 name, 12 phone, 49 number, 37
        ' birth date, 38 登録日. "TA" in any case is found in Tanaka and Takahashi; Sato has "at",
        ' not "ta".
        Assert.Equal(Sorted("Tanaka Taro", "Takahashi Jiro"), Search(True, Cnd(8, 101, "TA")))          ' contains (any case)
        Assert.Equal(Sorted("Suzuki Hanako", "Sato Ichiro", "Ito Ken"), Search(True, Cnd(8, 102, "ta")))
        ' Only Sato Ichiro has no phone; code 104 gives the other four.
        Assert.Equal("Sato Ichiro", Search(True, Cnd(12, 103)))                                          ' empty
        Assert.Equal(Sorted("Tanaka Taro", "Suzuki Hanako", "Takahashi Jiro", "Ito Ken"), Search(True, Cnd(12, 104)))
        ' Between 60 and 300 takes 100, 250 and 75. Code 302 takes what is outside: 50 (Sato) and
        ' 1000 (Takahashi).
        Assert.Equal(Sorted("Tanaka Taro", "Suzuki Hanako", "Ito Ken"), Search(True, Cnd(49, 301, "60", "300")))
        Assert.Equal(Sorted("Sato Ichiro", "Takahashi Jiro"), Search(True, Cnd(49, 302, "60", "300")))
        ' Births 1980, 1990 and 1985 lie in the range. Code 202 takes 2000 (Suzuki) and 1975
        ' (Sato).
        Assert.Equal(Sorted("Tanaka Taro", "Takahashi Jiro", "Ito Ken"), Search(True, Cnd(37, 201, "1979/01/01", "1995/12/31")))
        Assert.Equal(Sorted("Suzuki Hanako", "Sato Ichiro"), Search(True, Cnd(37, 202, "1979/01/01", "1995/12/31")))
        ' Ito Ken is the only record left without 登録日; code 204 lists the other four.
        Assert.Equal("Ito Ken", Search(True, Cnd(38, 203)))                                             ' no 登録日
        Assert.Equal(4, Search(True, Cnd(38, 204)).Split(","c).Length)
        ' A second handler on the same SearchForm queues the answer to the nothing-found message.
        ' The filter is then cleared, so all five names show and the status reads 未実行.
        OnForm(Of SearchForm)(Sub(s) Answer("BtnEnt1"))      ' nothing found: 「…絞り込みを解除します。」, no new record
        Assert.Equal(Sorted(qNmeA), Search(True, Cnd(8, 101, "ZZZ")))
        Assert.Equal("未実行", DialogRouter.CachedAas1Dialog.FilterStatusLabel.Text)
        Finish()
    End Sub

    <Fact>
    Public Sub SearchSqlMonthCheckAndOrBranches()
        StartWithRecords()
        ' Tanaka Taro (03/15) and Sato Ichiro (03/30) are the March births; code 222 leaves only
        ' Takahashi Jiro (1990/12/24).
        Assert.Equal(Sorted("Tanaka Taro", "Sato Ichiro"), Search(True, Cnd(37, 213)))                  ' 3月のみ (MOD)
        Assert.Equal("Takahashi Jiro", Search(True, Cnd(37, 222)))
        ' Item 61 is the check column (1-based 62): 401 takes the two checked records, 402 the
        ' three unchecked.
        Assert.Equal(Sorted("Tanaka Taro", "Sato Ichiro"), Search(True, Cnd(61, 401)))                  ' checked
        Assert.Equal(Sorted("Suzuki Hanako", "Takahashi Jiro", "Ito Ken"), Search(True, Cnd(61, 402)))
        Dim oTa = Cnd(8, 101, "ta"), oBir = Cnd(37, 201, "1979/01/01", "1995/12/31"), oChk = Cnd(61, 401)
        ' AND of contains "ta" (Tanaka, Takahashi), born in range (Tanaka, Takahashi, Ito) and
        ' checked (Tanaka, Sato) leaves only Tanaka.
        Assert.Equal("Tanaka Taro", Search(True, oTa, oBir, oChk))
        ' OR of "ta" and checked gives Tanaka, Takahashi and Sato. OR of inside and outside the
        ' same date range gives all five.
        Assert.Equal(Sorted("Tanaka Taro", "Takahashi Jiro", "Sato Ichiro"), Search(False, oTa, oChk))
        Assert.Equal(Sorted(qNmeA), Search(False, oBir, Cnd(37, 202, "1979/01/01", "1995/12/31")))
        ' A row with code 0 sets no filter, so everything is listed.
        Assert.Equal(Sorted(qNmeA), Search(True, Cnd(8, 0)))                                              ' item without condition
        ' The date row without a condition adds nothing; only the checked filter applies.
        Assert.Equal(Sorted("Tanaka Taro", "Sato Ichiro"), Search(True, Cnd(37, 0), Cnd(61, 401)))       ' date item without condition
        Finish()
    End Sub

    <Fact>
    Public Sub NoticesShowTheRecordsWhoseLinkedDateIsInTheWindowAndClearShowsAll()
        Dim f = StartWithRecords()
        SqlRowBuilder.CurrentHeader.HeaderSchedule = 2          ' 登録日 linked to お知らせ in 基本入力
        Answer("BtnYes1")
        f.SkipButton.PerformClick()                             ' 事前お知らせ: today to 30 days on
        ' With 登録日 linked, the next 30 days hold offsets 6 (Tanaka) and 0 (Takahashi). After it,
        ' the last 30 days hold -13 (Suzuki) and 0 (Takahashi); 170 and the blank date never show.
        Assert.Equal(Sorted("Tanaka Taro", "Takahashi Jiro"), ShownSet())
        Assert.Equal("事前お知らせ実行中", DialogRouter.CachedAas1Dialog.FilterStatusLabel.Text)
        Answer("BtnYes1")
        Raise(f, "OnKeyUp", New KeyEventArgs(Keys.J Or Keys.Control))   ' 事後お知らせ: 30 days back to today
        Assert.Equal(Sorted("Suzuki Hanako", "Takahashi Jiro"), ShownSet())
        Answer("BtnYes1")
        DialogRouter.CachedAas1Dialog.FilterClearButton.PerformClick()   ' 解除
        Assert.Equal(Sorted(qNmeA), ShownSet())
        Assert.Equal("未実行", DialogRouter.CachedAas1Dialog.FilterStatusLabel.Text)
        ' Clearing also empties the schedule SQL, so no notice filter is reapplied later.
        Assert.Equal("", AppHelpers.ScheduleState.SqlText)
        Finish()
    End Sub

    <Fact>
    Public Sub SortOrdersTheListByTheChosenItemsAndRemembersThem()
        Dim f = StartWithRecords()
        OnForm(Of SortForm)(Sub(s)
                                ' aXss_SetCboIdx takes column, row and list index: column 1 is the
                                ' sort item, column 2 the direction, each row one sort slot.
                                GridUtilities.aXss_SetCboIdx(s.SortSpread, 1, 1, 50)   ' ＜数値1＞初回数値
                                GridUtilities.aXss_SetCboIdx(s.SortSpread, 2, 1, 2)    ' 降順
                                s.BtnEnt1.PerformClick()
                            End Sub)
        f.SortButton.PerformClick()
        Pump()
        ' Descending by number: 1000, 250, 100, 75, 50.
        Assert.Equal("Takahashi Jiro,Suzuki Hanako,Tanaka Taro,Ito Ken,Sato Ichiro", Shown())
        OnForm(Of SortForm)(Sub(s)
                                GridUtilities.aXss_SetCboIdx(s.SortSpread, 1, 1, 62)   ' ＜チェック1＞
                                GridUtilities.aXss_SetCboIdx(s.SortSpread, 2, 1, 1)
                                GridUtilities.aXss_SetCboIdx(s.SortSpread, 1, 2, 9)    ' then ＜文字8＞名前1
                                s.BtnEnt1.PerformClick()
                            End Sub)
        f.SortButton.PerformClick()
        Pump()
        ' Unchecked records (Ito, Suzuki, Takahashi) come first and checked ones (Sato, Tanaka)
        ' last, each group by name.
        Assert.Equal("Ito Ken,Suzuki Hanako,Takahashi Jiro,Sato Ichiro,Tanaka Taro", Shown())
        ' Saving to the local file and then overwriting SortField1 in memory means the reload can
        ' only restore 62 and 9 from what was saved.
        Assert.True(SqlRowBuilder.RunSaveOperation("lcl", Nothing))                 ' as the exit does
        SqlRowBuilder.LocalSettings.SortField1 = 79
        Assert.True(SqlRowBuilder.RunLoadOperation("lcl"))
        Assert.Equal(62, SqlRowBuilder.LocalSettings.SortField1)
        Assert.Equal(9, SqlRowBuilder.LocalSettings.SortField2)
        OnForm(Of SortForm)(Sub(s)
                                For nRow = 1 To 3
                                    GridUtilities.aXss_SetCboIdx(s.SortSpread, 1, nRow, 79)   ' ＜なし＞ in every slot
                                Next
                                s.BtnEnt1.PerformClick()
                            End Sub)
        f.SortButton.PerformClick()
        Pump()
        Assert.Equal(String.Join(",", qNmeA), Shown())                             ' by number, the order they were made in
        Finish()
    End Sub
End Class
