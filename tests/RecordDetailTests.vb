Imports System.Reflection

' Record detail tools (J46-J59): links, age, postal code and address, phone numbers, masters, memo, extended input,
' record photo, image and PDF managers, map, barcodes, history rows, customer x21's date panel.
Public Class RecordDetailTests
    Implements IDisposable
    ''' <summary>
    ''' The log path is the same for every test, so the constructor deletes it first, and ShimLog
    ''' then only sees lines written during the current test.
    ''' </summary>
    Private ReadOnly qLog As String = IO.Path.Combine(IO.Path.GetTempPath(), "detail-shim.log")

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so this runs before every test and
    ''' Dispose runs after it.
    ''' </summary>
    Public Sub New()
        IO.File.Delete(qLog)
        ' The variable is set for the whole process before any window opens, so anything started
        ' later that reads SHIM_LOG writes to qLog.
        Environment.SetEnvironmentVariable("SHIM_LOG", qLog)
    End Sub

    Private Function ShimLog() As String
        ' The pause gives writes that happen outside the test's own call time to land before the
        ' file is read.
        Pump(500)
        ' A missing file gives an empty string, so Assert.Contains fails with a message rather
        ' than throwing on the read.
        Return If(IO.File.Exists(qLog), IO.File.ReadAllText(qLog), "")
    End Function

    ' The main window of a new user (paid: behind the licence, in the test's own call), on 基本入力.
    ' A paid Ever install keeps its data in date\: a fresh copy of the shipped data there (StartPaidEdition fills datf\).
    Private Function Open(Optional bPaid As Boolean = False, Optional qPay As String = "", Optional qCst As String = "") As MainForm
        ' This has to be set before Db is first called, since Db builds every path from qDat; the
        ' field starts as "datf".
        qDat = If(bPaid, "date", "datf")
        If bPaid Then
            ' The date folder is removed with its contents and created again, so each paid test
            ' starts from the tpl copy; File.Copy without overwrite would throw on files left from
            ' an earlier run.
            If IO.Directory.Exists(Db("")) Then IO.Directory.Delete(Db(""), True)
            IO.Directory.CreateDirectory(Db(""))
            ' Only the files directly in tpl are copied, flat into the data folder; subfolders are
            ' not.
            For Each qFil In IO.Directory.GetFiles(IO.Path.Combine(AppState.q_AppPth(False), "tpl"))
                IO.File.Copy(qFil, Db(IO.Path.GetFileName(qFil)))
            Next
            StartPaidEdition(qPay:=qPay)
            ' J59 sets a customer code here and puts it back to "" at its end.
            o0App.qCst = qCst
        Else
            StartFreeEdition()
        End If
        ' The answer is queued before the window is shown, because the new-file prompt appears
        ' while it opens.
        Answer("BtnEnt1")                       ' 「データファイルを一つ新規作成します。」
        Dim f = ShowMainWindow()
        ' The pause lets the window finish loading before its buttons are used.
        Pump(1000)
        f.OpenButton.PerformClick()             ' 画面→基本入力
        Pump()
        Return f
    End Function

    ' After each test, also a failed one: no answer left for the next, the main window closed unsaved.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Answers a test queued but never used are dropped first, so none can answer the closing
        ' prompt by mistake.
        ClearAnswers()
        ' Only a main window that exists and is still visible is closed; a test that failed before
        ' Open leaves nothing to close.
        If DialogRouter.CachedAaa1Dialog IsNot Nothing AndAlso DialogRouter.CachedAaa1Dialog.Visible Then
            ' With unsaved changes, the save prompt is answered No, so the data file keeps what
            ' the test saved.
            If IsChanged Then Answer("BtnNo1")
            CloseMainWindow()
        End If
        ' Cleared again in case the No answer was queued but no prompt came.
        ClearAnswers()
    End Sub

    Private Function Aab() As FarPoint.Win.Spread.FpSpread
        Return DialogRouter.CachedAab1Dialog.MainSpread
    End Function

    Private qDat As String = "datf"

    ''' <summary>
    ''' Db("") returns the data folder itself, which Open deletes and recreates.
    ''' </summary>
    Private Function Db(qName As String) As String
        Return IO.Path.Combine(AppState.q_AppPth(False), qDat, qName)
    End Function

    Private Function Rec(qFld As String) As Object
        ' The query has no WHERE clause, so the row QueryValue returns is up to it; the tests only
        ' call this on a freshly created data file.
        Return QueryValue(Db("kob8x001.mdb"), "SELECT " & qFld & " FROM TblAax")
    End Function

    Private Shared Sub Raise(o As Control, qOn As String, e As EventArgs)
        ' The protected On* method is looked up on Control and invoked on o, so the grid's own
        ' overrides and handlers run as for real input.
        GetType(Control).GetMethod(qOn, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, {e})
    End Sub

    ' A grid button pressed (Space on the cell, as the stand-in grid raises ButtonClicked); 1-based.
    Private Shared Sub Press(oGrd As FarPoint.Win.Spread.FpSpread, nCol As Integer, nRow As Integer)
        ' Indices are 1-based at the call and 0-based in the sheet: Press(g, 4, 4) makes row index
        ' 3, column index 3 active.
        oGrd.ActiveSheet.ActiveRowIndex = nRow - 1 : oGrd.ActiveSheet.ActiveColumnIndex = nCol - 1
        Raise(oGrd, "OnKeyDown", New KeyEventArgs(Keys.Space))
    End Sub

    ' A cell typed as a user does: the first key opens the editor, Enter commits it (the grid's Change).
    Private Shared Sub Type(oGrd As FarPoint.Win.Spread.FpSpread, nCol As Integer, nRow As Integer, q As String)
        oGrd.ActiveSheet.ActiveRowIndex = nRow - 1 : oGrd.ActiveSheet.ActiveColumnIndex = nCol - 1
        ' Only the first character is sent as a key press, to open the editor; an empty q would
        ' throw on q(0).
        Raise(oGrd, "OnKeyPress", New KeyPressEventArgs(q(0)))
        ' The full text then replaces what that key put in the editor, so the first character is
        ' not doubled.
        oGrd.EditingControl.Text = q
        ' Enter goes to the editing control, not the grid, so the editor commits its value the way
        ' a typed Enter does.
        Raise(oGrd.EditingControl, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ' 基本入力's link button of item nRow (nKnd 1 text, 2 date part), answered in LinkForm with the role of row nRole.
    Private Sub Link(nKnd As Integer, nRow As Integer, nRole As Integer)
        ' The LinkForm answer is registered before the press, because the press does not return
        ' until the form is answered. Text links sit in grid column 4 and date links in column 12,
        ' so Link(1, 4, 1) presses column 4, row 4, then row 1 of LinkSpreadFirst.
        OnForm(Of LinkForm)(Sub(l) Press(If(nKnd = 1, l.LinkSpreadFirst, l.LinkSpreadSecond), 1, nRole))
        Press(Aab(), If(nKnd = 1, 4, 12), nRow)
    End Sub

    ' As OnForm, but run from the form's message loop rather than inside the answering timer's tick, so the dialogs it
    ' opens can be answered too.
    Private Shared Sub OnFormLater(Of T As Form)(oAct As Action(Of T))
        ' BeginInvoke posts oAct to the form's own message loop, so the timer's callback returns
        ' at once and oAct can wait on the dialogs it opens.
        OnForm(Of T)(Sub(f) f.BeginInvoke(New MethodInvoker(Sub() oAct(f))))
    End Sub

    ' The next file dialog (Mono's own form) gets the path typed into its name box and is accepted.
    Private Sub PickFile(qPth As String)
        ' The file dialog's form type is not public, so OnForm is built for it by reflection
        ' instead of by a type argument.
        Dim tDia = GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic)
        Dim oAct As Action(Of Form) = Sub(d)
                                          ' The name box is taken to be the first ComboBox with
                                          ' the DropDown style on the dialog.
                                          d.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = qPth
                                          DirectCast(d.AcceptButton, Button).PerformClick()
                                      End Sub
        GetType(TestSupport).GetMethod("OnForm").MakeGenericMethod(tDia).Invoke(Nothing, {oAct})
    End Sub

    Private Function NewFile(qName As String) As String
        ' Files are written to the temp folder under fixed names, so a later call overwrites an
        ' earlier one.
        Dim q = IO.Path.Combine(IO.Path.GetTempPath(), qName)
        If q.EndsWith(".png") Then
            ' The 2000 by 1000 solid navy picture is wider than the 1024 pixels J53 expects after
            ' resizing, and any pixel J54 reads from the print is navy.
            Using b As New Bitmap(2000, 1000), g = Graphics.FromImage(b)
                g.Clear(Color.Navy)
                b.Save(q, Imaging.ImageFormat.Png)
            End Using
        Else
            ' Any name not ending in .png gets a minimal PDF: just a header and an end marker,
            ' with no pages.
            IO.File.WriteAllText(q, "%PDF-1.4" & vbLf & "%%EOF" & vbLf)
        End If
        Return q
    End Function

    Private Shared Function PrintedPages() As Integer
        ' Only the number of PDF files in PdfFolder counts, so callers take the count before
        ' printing and compare it afterwards.
        Return IO.Directory.GetFiles(PdfFolder(), "*.pdf").Length
    End Function

    ' Waits for the PDF printer's page (cups-pdf writes it apart).
    Private Shared Function PrintedAfter(n As Integer) As Boolean
        ' Sixty rounds of 500 ms wait at least 30 seconds for a new file before giving up.
        For i = 1 To 60
            If PrintedPages() > n Then Return True
            Pump(500)
        Next
        Return False
    End Function

    '--- links, conversions, masters, memo, extended input and history rows -----------------------------------------
    <Fact>
    Public Sub J46_LinkButtonsSetRolesInTblHedAndTheDt1FileAndUnlinkClearsThem()
        Open()
        Link(1, 4, 1)                           ' 郵便番号 → ●郵便番号
        Link(1, 20, 15)                         ' 電子帳簿保存検索名 → 電子帳簿保存検索名 (kob8x.dt1)
        ' The role column holds the grid row of the linked item, here 4, and unlinking sets it
        ' back to 0.
        Assert.Equal(4L, QueryValue(Db("kob8x000.mdb"), "SELECT nHedZipZ1 FROM TblHed"))
        Assert.Equal("●郵便番号", GridUtilities.qXss_BtnCap(Aab(), 4, 4))
        ' The first line of the dt1 file holds the linked row number as text.
        Assert.Equal("20", IO.File.ReadAllLines(Db("kob8x.dt1"))(0))
        Answer("BtnYes1")                       ' 「…紐付けを解除してよろしいですか？」
        ' Column 5 is the unlink button next to the link button in column 4; its confirmation is
        ' queued first.
        Press(Aab(), 5, 4)
        Assert.Equal(0L, QueryValue(Db("kob8x000.mdb"), "SELECT nHedZipZ1 FROM TblHed"))
    End Sub

    <Fact>
    Public Sub J47_AgeAndYearsFollowTheLinkedDatesAsTheyAreTyped()
        Open()
        Link(2, 1, 1)                           ' 日付1 → 年齢
        Link(2, 2, 2)                           ' 日付2 → 年数
        ' One day short of 30 years gives 29, while the second date is exactly 5 years back and
        ' gives 5.
        Type(Aab(), 10, 1, Date.Today.AddYears(-30).AddDays(1).ToString("yyyy/MM/dd"))
        Type(Aab(), 10, 2, Date.Today.AddYears(-5).ToString("yyyy/MM/dd"))
        Dim oLeft = DialogRouter.CachedAab1Dialog.LeftSpread
        ' The results appear in rows 5 and 6 of the left grid's first column.
        Assert.Equal("年齢： 29歳", GridUtilities.qXss_GetTxt(oLeft, 1, 5))
        Assert.Equal("年数： 5年", GridUtilities.qXss_GetTxt(oLeft, 1, 6))
    End Sub

    <Fact>
    Public Sub J48_PostalCodeAndAddressConvertBothWaysFromTheShippedDictionary()
        Dim f = Open()
        Link(1, 4, 1) : Link(1, 5, 2)           ' ●郵便番号, ●住所1
        Type(Aab(), 2, 4, "1000014")
        ' The confirmation is queued before the conversion button, since the question comes up
        ' inside the click.
        Answer("BtnYes1") : f.ZipAllButton.PerformClick()
        Assert.Equal("東京都千代田区永田町", GridUtilities.qXss_GetTxt(Aab(), 2, 5))
        ' This code has two addresses in the dictionary, so a SelectionForm opens after the
        ' confirmation, and row index 1 picks the second entry.
        Type(Aab(), 2, 4, "6008216")            ' two addresses: SelectionForm
        Answer("BtnYes1")
        OnForm(Of SelectionForm)(Sub(s)
                                     s.SelectGrid.ActiveSheet.ActiveRowIndex = 1
                                     s.BtnEnt1.PerformClick()
                                 End Sub)
        f.ZipAllButton.PerformClick()
        Assert.Equal("京都府京都市下京区烏丸通塩小路下る東塩小路町", GridUtilities.qXss_GetTxt(Aab(), 2, 5))
        Type(Aab(), 2, 5, "東京都渋谷区渋谷２－１－１")
        ' The reverse conversion finds the code from the address and writes it with a hyphen, as
        ' 150-0002.
        Answer("BtnYes1") : f.ZipAddButton.PerformClick()
        Assert.Equal("150-0002", GridUtilities.qXss_GetTxt(Aab(), 2, 4))
        f.SaveButton2.PerformClick()
        ' Saving writes grid row 4 to qStr04 and row 5 to qStr05.
        Assert.Equal("150-0002", Rec("qStr04"))
        Assert.Equal("東京都渋谷区渋谷２－１－１", Rec("qStr05"))
    End Sub

    <Fact>
    Public Sub J49_PhoneNumbersOfTheGroupAreReducedToDigits_Pro()
        Dim f = Open(True, "Pro")
        Link(1, 12, 14)                         ' 電話番号 → 電話番号 (Pro)
        Type(Aab(), 2, 12, "03-1234-5678")
        f.SaveButton2.PerformClick()
        f.SaveAsButton.PerformClick()           ' 画面→一覧選択: the group's list
        ' Two answers are queued in the order the confirmation and completion messages come up.
        Answer("BtnYes1") : Answer("BtnEnt1")   ' 「…元に戻せません。実行してよろしいですか？」「…完了しました。」
        f.PrintButton2.PerformClick()           ' 設定→電話番号数値化
        Assert.Equal("0312345678", Rec("qStr12"))
    End Sub

    <Fact>
    Public Sub J50_MasterListIsEditedSavedExportedAndPickedIntoTheItem()
        Dim f = Open()
        Dim qExp As String = ""
        ' OnFormLater is needed because saving and exporting inside the master form open further
        ' dialogs, among them DataExportForm, which must be answered as well.
        OnFormLater(Of MasterForm)(Sub(m)
                                  ' Every cell of InputSpread is searched by button caption,
                                  ' column by column, and the first match is pressed; the Return
                                  ' leaves the whole lambda, not just the inner loop.
                                  Dim oPress = Sub(q As String)
                                                   For c = 1 To m.InputSpread.ActiveSheet.ColumnCount
                                                       For r = 1 To m.InputSpread.ActiveSheet.RowCount
                                                           If GridUtilities.qXss_BtnCap(m.InputSpread, c, r) = q Then Press(m.InputSpread, c, r) : Return
                                                       Next
                                                   Next
                                               End Sub
                                  ' Typed as Bravo, then a new row with Alpha, so the ascending
                                  ' sort must swap them.
                                  Type(m.MasterSpread, 1, 1, "Bravo")
                                  oPress("行追加")
                                  Type(m.MasterSpread, 1, 2, "Alpha")
                                  oPress("昇順")
                                  Answer("BtnEnt1")                 ' 「マスター保存いたしました。」
                                  m.BtnSve1.PerformClick()
                                  OnForm(Of DataExportForm)(Sub(d) d.BtnEnt1.PerformClick())
                                  Answer("BtnEnt1")                 ' 「エクスポート処理を完了しました。」
                                  oPress("エクスポート")
                                  ' The export path is read only after the export has run, from
                                  ' the values DialogTransfer holds.
                                  qExp = DialogTransfer.FolderPath & DialogTransfer.FileName
                                  m.BtnClo1.PerformClick()
                              End Sub)
        Press(Aab(), 8, 1)                      ' データ分類の 編集
        ' In the stored master list each row is followed by two tabs, while in the exported file
        ' each row has one.
        Assert.Equal("Alpha" & vbTab & vbTab & vbCrLf & "Bravo" & vbTab & vbTab,
                     QueryValue(Db("kob8x000.mdb"), "SELECT qClp FROM TblMas WHERE nKnd = 1001"))
        Assert.Equal("Alpha" & vbTab & vbCrLf & "Bravo" & vbTab, IO.File.ReadAllText(qExp, Text.Encoding.GetEncoding("shift_jis")))
        IO.File.Delete(qExp)
        ' 呼出 from the ribbon (as F5) while the item is being typed: the editor is the InputMan text box.
        Aab().ActiveSheet.ActiveRowIndex = 0 : Aab().ActiveSheet.ActiveColumnIndex = 1
        Raise(Aab(), "OnKeyPress", New KeyPressEventArgs("x"c))
        OnForm(Of MasterForm)(Sub(m)
                                  ' After the sort, row index 1 is Bravo, which the final
                                  ' assertion expects in the item.
                                  m.MasterSpread.ActiveSheet.ActiveRowIndex = 1
                                  m.BtnEnt1.PerformClick()
                              End Sub)
        f.MiscButton.PerformClick()
        Assert.Equal("Bravo", GridUtilities.qXss_GetTxt(Aab(), 2, 1))
    End Sub

    <Fact>
    Public Sub J51_MemoIsStoredWithTheRecordOnSave()
        Dim f = Open()
        OnForm(Of MemoForm)(Sub(m)
                                m.TxtObo1.Text = "call back on monday"
                                m.TxtObo2.Text = "spare note"
                                m.BtnClo1.PerformClick()
                            End Sub)
        f.OpenMediaButton.PerformClick()        ' 管理→覚書入力
        f.SaveButton2.PerformClick()
        Assert.Equal("call back on monday", Rec("qClpObo1"))
        Assert.Equal("spare note", Rec("qClpObo2"))
    End Sub

    <Fact>
    Public Sub J52_ExtendedInputIsStoredWithTheRecordOnSave()
        Dim f = Open()
        OnForm(Of ExtendedInputForm)(Sub(x)
                                         ' Text goes to column 2 of row 1 and a number to column 7
                                         ' of row 2; the saved row count is 2, with each row's
                                         ' values joined by CRLF per column.
                                         GridUtilities.aXss_SetTxt(x.InputSpread, 2, 1, "ext text")
                                         GridUtilities.aXss_SetTxt(x.InputSpread, 7, 2, "123")
                                         x.BtnEnt1.PerformClick()
                                     End Sub)
        f.ExtractMediaButton.PerformClick()     ' 管理→拡張入力
        f.SaveButton2.PerformClick()
        Assert.Equal(2L, Rec("nXpdRowS"))
        Assert.Equal("ext text" & vbCrLf, Rec("qClpXpdStr"))
        Assert.Equal(vbCrLf & "123", Rec("qClpXpdNum"))
    End Sub

    <Fact>
    Public Sub J58_HistoryRowsAreMovedCopiedPastedAndDeletedWithinFiveRowsAndSaved()
        Dim f = Open()
        f.AahButton.PerformClick()              ' 履歴入力
        Pump()
        Dim oAah = DialogRouter.CachedAah1Dialog.MainSpread
        ' The history grid has five fixed rows, and the moves and pastes below stay inside them.
        Assert.Equal(5, oAah.ActiveSheet.RowCount)
        Type(oAah, 3, 1, "A") : Type(oAah, 7, 1, "10")
        Type(oAah, 3, 2, "B") : Type(oAah, 7, 2, "20")
        ' Column 1 of row 2 is pressed to check row B.
        Press(oAah, 1, 2)                       ' check row 2
        oAah.ActiveSheet.ActiveRowIndex = 1
        f.MoveUpButton.PerformClick()           ' B above A
        Answer("BtnEnt1") : f.CopyButton2.PerformClick()
        ' Row index 3 is the fourth row, where the copy of B is pasted.
        oAah.ActiveSheet.ActiveRowIndex = 3
        f.PasteButton2.PerformClick()           ' B again in row 4
        oAah.ActiveSheet.ActiveRowIndex = 1
        ' Row index 1 is A at this point; deleting it shifts the rest up, giving B, empty, B,
        ' empty, empty. That is 3 rows in use, both B rows checked and 20 + 20 = 40.
        Answer("BtnYes1") : f.DeleteButton.PerformClick()   ' A
        f.SaveButton2.PerformClick()
        Assert.Equal("B" & vbCrLf & vbCrLf & "B" & vbCrLf & vbCrLf, Rec("qClpAahStr1"))      ' all five rows
        Assert.Equal(3L, Rec("nAahRowS"))
        Assert.Equal(2L, Rec("nAahChkS"))
        Assert.Equal(40.0, Rec("dAahSum"))
    End Sub

    <Fact>
    Public Sub J59_CustomerX21DatePanelAddsAYearToDate12AndClearsItsNotes()
        Dim f = Open(True, qCst:="x21")
        Dim d = DialogRouter.CachedAab1Dialog
        Assert.True(d.DatePanel.Visible)
        Type(Aab(), 10, 12, "2023/04/15")
        ' One year is added to 2023/04/15, so saving stores 20240415 as a yyyymmdd number.
        Answer("BtnYes1") : d.DatePlusYearButton.PerformClick()
        d.TxtZ011.Text = "a" : d.TxtZ012.Text = "b"
        d.ClearButton.PerformClick()
        Assert.Equal("", d.TxtZ011.Text & d.TxtZ012.Text)
        f.SaveButton2.PerformClick()
        Assert.Equal(20240415L, Rec("nDte12"))
        Type(Aab(), 10, 12, "2024/02/29")
        Answer("BtnYes1") : d.DatePlusYearButton.PerformClick()
        Assert.Equal("2025/02/28", GridUtilities.qXss_GetTxt(Aab(), 10, 12))     ' no 29 February in 2025
        ' The customer code that Open set is cleared for the tests that follow.
        o0App.qCst = ""
    End Sub

    '--- photo, images, PDFs, map and barcodes ----------------------------------------------------------------------
    <Fact>
    Public Sub J53_RecordPhotoIsResizedStoredShownAndCleared()
        Dim f = Open()
        ' The expected path is built before the import, from the record's qIdz plus _00.png in the
        ' img folder.
        Dim qImg = ProgramFolder() & "img\" & Rec("qIdz") & "_00.png"
        PickFile(NewFile("detail-photo.png"))
        f.ImportSheetButton.PerformClick()      ' 表示→画像設定
        ' Reading through a stream that Using closes keeps the file unlocked, so the later clear
        ' can delete it.
        Using oS = IO.File.OpenRead(qImg), o = Image.FromStream(oS)
            Assert.Equal(1024, o.Width)
        End Using
        f.ImportDataButton.PerformClick()       ' 画像表示
        Assert.Contains(Rec("qIdz") & "_00.png", ShimLog())
        Answer("BtnYes1") : f.ImportCsvButton.PerformClick()   ' 画像消去
        Assert.False(IO.File.Exists(qImg))
    End Sub

    <Fact>
    Public Sub J54_ImageManagerSetsCaptionsShowsPrintsAndClearsImages_Paid()
        Dim f = Open(True)
        ' A PreviewPrintController keeps each printed page as an image in memory, so the print can
        ' be checked without a printer.
        Dim qPng = NewFile("detail-image.png"), bShown = False, bCleared = False, oPrv As New Printing.PreviewPrintController
        OnFormLater(Of ImageForm)(Sub(m)
                                 ' Each file pick is registered before the press that opens the
                                 ' dialog; row 3 is the set button, row 4 clear and row 5 show.
                                 PickFile(qPng) : Press(m.XssImg1, 1, 3)      ' 1列目 設定
                                 GridUtilities.aXss_SetTxt(m.XssImg1, 1, 2, "front")
                                 PickFile(qPng) : Press(m.XssImg1, 2, 3)
                                 Answer("BtnYes1") : Press(m.XssImg1, 2, 4)   ' 2列目 消去
                                 Press(m.XssImg1, 1, 5)                       ' 1列目 表示
                                 bShown = m.PicImg1.ImageLocation <> ""
                                 m.PrnDoc1.PrintController = oPrv             ' the printed page kept as an image
                                 Answer("BtnYes1") : m.BtnPrn1.PerformClick() ' 画像印刷
                                 m.BtnCls1.PerformClick()                     ' 画像クリア
                                 bCleared = m.PicImg1.Image Is Nothing
                                 m.BtnClo1.PerformClick()
                             End Sub)
        f.ExportImageButton.PerformClick()      ' 管理→画像管理
        ' The prefix is built after the manager has closed, from the same record's qIdz.
        Dim qPfx = ProgramFolder() & "img\" & Rec("qIdz")
        Assert.True(bShown)
        Assert.True(IO.File.Exists(qPfx & "_01.png"))
        Assert.False(IO.File.Exists(qPfx & "_02.png"))
        Assert.StartsWith("front", IO.File.ReadAllText(qPfx & "_i.tsv", Text.Encoding.GetEncoding("shift_jis")))
        ' The pixel at 400, 200 of the first page must be the navy of the picked picture.
        Assert.Equal(Color.Navy.ToArgb(), DirectCast(oPrv.GetPreviewPageInfo()(0).Image, Bitmap).GetPixel(400, 200).ToArgb())
        Assert.True(bCleared)
    End Sub

    <Fact>
    Public Sub J55_PdfManagerKeepsDescribesShowsAndDeletesPdfs_Paid()
        Dim f = Open(True)
        Dim qPdf = NewFile("detail-doc.pdf")
        OnFormLater(Of PdfForm)(Sub(p)
                               ' Columns per PDF row are: 2 the description, 3 set, 4 delete, 5
                               ' show.
                               PickFile(qPdf) : Press(p.PdfSpread, 3, 1)      ' 1行目 設定
                               GridUtilities.aXss_SetTxt(p.PdfSpread, 2, 1, "contract")
                               Press(p.PdfSpread, 5, 1)                       ' 表示
                               PickFile(qPdf) : Press(p.PdfSpread, 3, 2)
                               Answer("BtnYes1") : Press(p.PdfSpread, 4, 2)   ' 2行目 消去
                               p.BtnClo1.PerformClick()
                           End Sub)
        f.ExportPdfButton2.PerformClick()       ' 管理→PDF管理
        Dim qPfx = ProgramFolder() & "pdf\" & Rec("qIdz")
        Assert.True(IO.File.Exists(qPfx & "_01.pdf"))
        Assert.False(IO.File.Exists(qPfx & "_02.pdf"))
        Assert.StartsWith("contract", IO.File.ReadAllText(qPfx & "_p.tsv", Text.Encoding.GetEncoding("shift_jis")))
        ' Showing a PDF writes its stored file name to the shim log.
        Assert.Contains(Rec("qIdz") & "_01.pdf", ShimLog())
    End Sub

    <Fact>
    Public Sub J56_MapHandsTheRecordsAddressToTheBrowser()
        Dim f = Open()
        Link(1, 5, 2)                           ' 住所1 → ●住所1
        Type(Aab(), 2, 5, "東京都千代田区永田町")
        f.RxbMapD.PerformClick()                ' 表示→地図表示
        ' The map request must carry the typed address as the place in the URL written to the log.
        Assert.Contains("https://www.google.co.jp/maps/place/東京都千代田区永田町", ShimLog())
    End Sub

    <Fact>
    Public Sub J57_BarcodesOfTheLinkedItemAndThePostalCodeAreDrawnAndPrinted()
        Dim f = Open()
        ' Row 2 is linked to the barcode role and rows 4 and 5 to postal code and address.
        Link(1, 2, 12) : Link(1, 4, 1) : Link(1, 5, 2)
        Type(Aab(), 2, 2, "4901234567894")
        Type(Aab(), 2, 4, "1000014")
        ' The page count is taken before the barcode form opens, so PrintedAfter looks only for
        ' the new page.
        Dim nPdf = PrintedPages(), oEan As Object = Nothing, oPost As Object = Nothing
        OnFormLater(Of BarcodeForm)(Sub(b)
                                   ' GetValue is 0-based: rows 6 and 12 of column 0 must hold
                                   ' drawn images.
                                   oEan = b.BarcodeSpread.ActiveSheet.GetValue(6, 0)
                                   oPost = b.BarcodeSpread.ActiveSheet.GetValue(12, 0)
                                   Answer("BtnYes1") : b.BtnPrn1.PerformClick()
                                   b.BtnClo1.PerformClick()
                               End Sub)
        f.BarcodeDataButton.PerformClick()      ' 表示→バーコード表示
        Assert.IsAssignableFrom(Of Image)(oEan)
        Assert.IsAssignableFrom(Of Image)(oPost)
        Assert.True(PrintedAfter(nPdf))
    End Sub

    '--- rules the jobs rest on -------------------------------------------------------------------------------------
    <Fact>
    Public Sub AddressToPostalCodeSearchesTheAddressBeforeItsHouseNumber()
        Dim nS As Integer, qA() As String = Nothing
        ' Only the address before its house number 4-6 is matched, giving a single hit; qA(1) is
        ' the first result, with the passed separator between code and address.
        Assert.True(AccessDbUtil.bMdb_ZipAdr(2, False, False, ProgramFolder() & "zip39.mde", "東京都中央区銀座４－６", "：", nS, qA))
        Assert.Equal(1, nS)
        Assert.Equal("104-0061：東京都中央区銀座", qA(1))
        ' The second call, with other flags, returns two results, and the first is the code in
        ' full-width digits.
        Assert.True(AccessDbUtil.bMdb_ZipAdr(2, False, True, ProgramFolder() & "zip39.mde", "京都府京都市下京区", "", nS, qA))
        Assert.Equal(2, nS)
        Assert.Equal("６００－８２１６", qA(1))
    End Sub

    <Fact>
    Public Sub ConversionsWithoutLinkedItemsAskToLinkFirstAndChangeNothing()
        ' The count of forms seen so far is kept, so only forms opened by this test are checked at
        ' the end.
        Dim f = Open(), nSeen = Seen.Count
        Type(Aab(), 2, 4, "1000014")
        ' Each conversion, with nothing linked, shows only a message, answered OK, and leaves the
        ' grid unchanged.
        Answer("BtnEnt1") : f.ZipAllButton.PerformClick()     ' 「郵便番号と住所の項目が設定されていません。」
        Answer("BtnEnt1") : f.BarcodeDataButton.PerformClick() ' 「バーコード項目が設定されていません。」
        Assert.Equal("", GridUtilities.qXss_GetTxt(Aab(), 2, 5))
        Assert.DoesNotContain(Seen.Skip(nSeen), Function(q) q.StartsWith("BarcodeForm"))
    End Sub
End Class
