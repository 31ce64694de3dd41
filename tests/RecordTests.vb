' Records in the main window (J29-J35): views, navigation, new, save, templates, copy, move, delete.
Public Class RecordTests
    ''' <summary>
    ''' Starts the chosen edition and answers the first-run question before the window exists, since
    ''' it is asked while ShowMainWindow starts up. It then pumps messages for 1.5 seconds so
    ''' startup work ends before any click, and returns the window every test drives.
    ''' </summary>
    Private Function Open(bPaid As Boolean) As MainForm
        If bPaid Then
            StartPaidEdition()
            o0App.qFolDatE = o0App.qFolDatF     ' the paid user's data folder: the fresh copy of the shipped data
        Else
            StartFreeEdition()
        End If
        Answer("BtnEnt1")                       ' 「データファイルを一つ新規作成します。」
        Dim f = ShowMainWindow()
        Pump(1500)
        Return f
    End Function

    ''' <summary>
    ''' Declines the save question only when something is unsaved, so no dialog is left waiting as
    ''' the window closes. It then clears queued answers so none carry over into the next test.
    ''' </summary>
    Private Sub Done()
        If IsChanged Then Answer("BtnNo1")
        CloseMainWindow()
        ClearAnswers()
    End Sub

    ' 名前1 as the user types it in 基本入力 (text column, row 8).
    Private Sub TypeName(q As String)
        ' The cell indexes are zero-based: row index 7 is the eighth row, column index 1 the
        ' second. The text is set on the sheet directly, not typed key by key.
        DialogRouter.CachedAab1Dialog.MainSpread.ActiveSheet.Cells(7, 1).Text = q
    End Sub

    Private Function ShownName() As String
        Return DialogRouter.CachedAab1Dialog.MainSpread.ActiveSheet.Cells(7, 1).Text
    End Function

    ''' <summary>
    ''' Joins qStr08 of every TblAax row in qIdz order with commas, so blank names still leave their
    ''' slot. For example, a blank record followed by one named Tpl gives ",Tpl". The leading ""
    ''' &amp; turns a missing or null result into a string.
    ''' </summary>
    Private Function Names(Optional qFil As String = "kob8x001.mdb") As String
        Return "" & QueryValue(DataFile(qFil), "SELECT group_concat(qStr08, ',') FROM (SELECT qStr08 FROM TblAax ORDER BY qIdz)")
    End Function

    ''' <summary>
    ''' Counts every record in the group file; group 1 (kob8x001.mdb) unless another file is named.
    ''' </summary>
    Private Function Count(Optional qFil As String = "kob8x001.mdb") As Long
        Return CLng(QueryValue(DataFile(qFil), "SELECT COUNT(*) FROM TblAax"))
    End Function

    <Fact>
    Public Sub TwoRecordsTypedInBasicInputAreSavedListedAndReadAgainAfterARestart()
        Dim f = Open(False)
        f.OpenButton.PerformClick()             ' 画面→基本入力
        Assert.Equal("aab", AaaKind)
        TypeName("Taro")
        f.SaveButton2.PerformClick()            ' 保存
        Assert.False(IsChanged)
        f.BtnAas1.PerformClick()                ' 一覧選択 (nothing to ask)
        f.NewButton.PerformClick()              ' ホーム→新規作成
        ' The list now holds the saved Taro and the blank record NewButton just made.
        Assert.Equal(2, DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount)
        f.AabButton.PerformClick()              ' left button 基本入力: the new record
        Assert.Equal("", ShownName())
        TypeName("Hanako")
        ' The Yes is queued before SaveAsButton, whose return to the list asks whether to save
        ' Hanako.
        Answer("BtnYes1")                       ' 「保存しますか？」 on the way back to the list
        f.SaveAsButton.PerformClick()
        Assert.Equal("aas", AaaKind)
        Assert.Equal("Taro,Hanako", Names())
        Dim oLst = DialogRouter.CachedAas1Dialog.ResultSpread    ' 名前1 is the list's 9th column
        ' qXss_GetTxt takes column, then row, both 1-based: column 9 holds 名前1 for rows 1 and 2.
        Assert.Equal({"Taro", "Hanako"}, {GridUtilities.qXss_GetTxt(oLst, 9, 1), GridUtilities.qXss_GetTxt(oLst, 9, 2)})
        f.AahButton.PerformClick()              ' 履歴入力
        Assert.Equal("aah", AaaKind)
        ' Fresh instances of all four cached forms and an empty AaaKind make ShowMainWindow build
        ' everything anew, so the two rows below can only come from the data file.
        CloseMainWindow()
        DialogRouter.CachedAaa1Dialog = New MainForm
        DialogRouter.CachedAab1Dialog = New DataEntryForm
        DialogRouter.CachedAah1Dialog = New SpreadsheetForm
        DialogRouter.CachedAas1Dialog = New ItemSearchForm
        AaaKind = ""
        f = ShowMainWindow()
        Pump(1500)
        Assert.Equal(2, DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount)
        Done()
    End Sub

    ' A date typed in 履歴入力 and saved is not asked about on the way back to the list (the date check on the form's
    ' LostFocus compares with the saved dates).
    <Fact>
    Public Sub SavedHistoryDateIsNotAskedAboutAgain()
        Dim f = Open(False)
        f.AahButton.PerformClick()              ' 履歴入力
        ' Row index 0, column index 1 is the date cell of the first history row.
        DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet.Cells(0, 1).Text = "2026/12/01"
        f.SaveButton2.PerformClick()            ' 保存
        ' If the save question did appear, this cancel would keep the window in 履歴入力, and the
        ' "aas" check below would fail. Reaching the list is what proves nothing was asked.
        Answer("BtnEsc1")                       ' 取消, were 「保存しますか？」 asked
        f.SaveAsButton.PerformClick()           ' 一覧選択
        Assert.Equal("aas", AaaKind)
        Done()
    End Sub

    <Fact>
    Public Sub NavigatorMovesBetweenRecordsAndAsksToSaveAChange()
        Dim f = Open(False)
        f.NewButton.PerformClick()
        f.MoveButton1.PerformClick()            ' 表示→移動 最初のデータ
        f.OpenButton.PerformClick()
        ' IdLabel shows the current record's id; it is kept to check that BtnNav1 returns to the
        ' same record.
        Dim qFst = f.IdLabel.Text
        TypeName("First")
        Answer("BtnYes1")
        f.BtnNav4.PerformClick()                ' 後のデータ: asks to save first
        Assert.NotEqual(qFst, f.IdLabel.Text)
        ' The first record was saved with its new name; the second is still blank, hence the
        ' trailing comma.
        Assert.Equal("First,", Names())
        f.BtnNav1.PerformClick()                ' 最初のデータ
        Assert.Equal(qFst, f.IdLabel.Text)
        Assert.Equal("First", ShownName())
        Done()
    End Sub

    <Fact>
    Public Sub FreeEditionRefusesTheSixthRecordAndKeepsTemplatesAndGroupsOff()
        Dim f = Open(False)
        ' Four clicks; with the record made at startup that is five, the free edition's limit per
        ' group.
        For n = 2 To 5
            f.NewButton.PerformClick()
        Next
        Assert.Equal(5L, Count())
        Answer("BtnEnt1")                       ' 「1グループ保存数（5）をこえるため…」
        f.NewButton.PerformClick()
        Answer("BtnEnt1")                       ' the copy is refused as well
        f.FileCopyButton.PerformClick()
        Assert.Equal(5L, Count())
        ' Seen records the messages shown; one of them must carry the over-limit wording.
        Assert.Contains(Seen, Function(q) q.Contains("保存数オーバー"))
        Assert.False(f.TemplateButton.Enabled)
        f.OpenButton.PerformClick()
        Assert.False(f.SaveTemplateButton.Enabled)
        Done()
    End Sub

    <Fact>
    Public Sub CopiesAndDeletesTheCurrentRecord()
        Dim f = Open(False)
        f.OpenButton.PerformClick()
        TypeName("Taro")
        f.SaveButton2.PerformClick()
        f.BtnAas1.PerformClick()
        Answer("BtnYes1") : Answer("BtnEnt1")   ' コピーしてよろしいですか？ / コピーしました。
        f.FileCopyButton.PerformClick()
        Assert.Equal("Taro,Taro", Names())
        ' The lowest id is read before the delete; MoveButton1 goes to the first record, so the
        ' delete must remove exactly that id and leave the copy.
        Dim qIdz = "" & QueryValue(DataFile("kob8x001.mdb"), "SELECT MIN(qIdz) FROM TblAax")
        f.MoveButton1.PerformClick()
        Answer("BtnYes1")                       ' 削除してよろしいですか？
        f.FileDeleteButton.PerformClick()
        Assert.Equal(1L, Count())
        Assert.Equal(0L, QueryValue(DataFile("kob8x001.mdb"), "SELECT COUNT(*) FROM TblAax WHERE qIdz = '" & qIdz & "'"))
        Assert.Equal(1, DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount)
        Done()
    End Sub

    <Fact>
    Public Sub SeveralRecordsAreDeletedThroughTheListDialogAndACopyPastTheLimitIsRefused()
        Dim f = Open(False)
        f.NewButton.PerformClick()
        f.NewButton.PerformClick()
        ' With the startup record and two new ones there are three; the highest id is kept as the
        ' one record that should survive.
        Dim qLast = "" & QueryValue(DataFile("kob8x001.mdb"), "SELECT MAX(qIdz) FROM TblAax")
        ' The handler is registered before the combo change that opens the dialog. It selects all
        ' three files and confirms, and copying three more onto three would pass five.
        OnForm(Of MultiFileDialog)(Sub(d)
                                       d.BtnAll1.PerformClick()      ' 全選択
                                       d.BtnEnt1.PerformClick()      ' 決定
                                   End Sub)
        Answer("BtnEnt1")                       ' 3 more would pass 5: refused
        f.FileComboBox.SelectedIndex = 1        ' 複数ファイルコピー
        Assert.Equal(3L, Count())
        OnForm(Of MultiFileDialog)(Sub(d)
                                       ' AddSelection takes row, column, row count and column
                                       ' count: two rows from the first, one column wide. Only the
                                       ' third, newest record remains.
                                       d.FileSpread.ActiveSheet.AddSelection(0, 0, 2, 1)
                                       d.BtnEnt1.PerformClick()
                                   End Sub)
        Answer("BtnYes1") : Answer("BtnEnt1")   ' 削除してよろしいですか？ / 削除しました。
        f.FileComboBox.SelectedIndex = 3        ' 複数ファイル削除
        Assert.Equal(1L, Count())
        Assert.Equal(1, DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount)
        Assert.Equal(qLast, "" & QueryValue(DataFile("kob8x001.mdb"), "SELECT qIdz FROM TblAax"))
        ' After a multi-file action the combo is back on its first entry.
        Assert.Equal(0, f.FileComboBox.SelectedIndex)
        Done()
    End Sub

    <Fact>
    Public Sub PaidEditionSavesATemplateAndMakesANewRecordFromIt()
        Dim f = Open(True)
        f.OpenButton.PerformClick()
        TypeName("Tpl")
        ' Both answers are queued before SaveTemplateButton, which asks to confirm and then
        ' reports the save to kob8xtpl.mdb.
        Answer("BtnYes1") : Answer("BtnEnt1")   ' 保存してよろしいですか？ / 保存しました。
        f.SaveTemplateButton.PerformClick()     ' テンプレート→保存
        Assert.Equal("Tpl", Names("kob8xtpl.mdb"))
        ' No declines saving the typed name to the group file when going to the list. The group's
        ' own record stays blank, so the result below reads ",Tpl": the blank record, then the one
        ' made from the template.
        Answer("BtnNo1")
        f.BtnAas1.PerformClick()
        Answer("BtnEnt1")
        f.TemplateButton.PerformClick()         ' テンプレート→新規
        Assert.Equal(",Tpl", Names())
        Done()
    End Sub

    <Fact>
    Public Sub PaidEditionMovesARecordToAnotherGroup()
        StartPaidEdition()
        o0App.qFolDatE = o0App.qFolDatF
        o0App.bOfflin = False                   ' an online session: copy and move are offered
        Answer("BtnEnt1")
        Dim f = ShowMainWindow()
        Pump(1500)
        f.NewButton.PerformClick()
        ' The newest id is read after NewButton; the move must take it out of group 1.
        Dim qIdz = "" & QueryValue(DataFile("kob8x001.mdb"), "SELECT MAX(qIdz) FROM TblAax")
        OnForm(Of GroupSelectionForm)(Sub(d)
                                          ' ActiveRowIndex is zero-based: index 1 is the second
                                          ' row, group 2.
                                          d.GroupGrid.ActiveSheet.ActiveRowIndex = 1   ' group 2
                                          d.BtnEnt1.PerformClick()
                                      End Sub)
        Answer("BtnYes1") : Answer("BtnEnt1")   ' 移動してよろしいですか？ / 移動しました。
        f.FileMoveButton.PerformClick()
        Assert.Equal(1L, Count("kob8x002.mdb"))          ' it takes a new id there
        Assert.Equal(1L, Count())
        Assert.Equal(0L, QueryValue(DataFile("kob8x001.mdb"), "SELECT COUNT(*) FROM TblAax WHERE qIdz = '" & qIdz & "'"))
        Done()
    End Sub
End Class
