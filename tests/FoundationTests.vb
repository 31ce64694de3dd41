Imports FarPoint.Win.Spread

' The helper layer the whole program rests on (AppState, GridUtilities, the small dialogs, ZipExporter), the two pick/settings
' forms and the form resources.
Public Class FoundationTests
    ''' <summary>
    ''' Ends in a backslash for the program's own path helpers. Tests change the separators as each
    ''' API needs.
    ''' </summary>
    Private ReadOnly qTmp As String = IO.Path.Combine(IO.Path.GetTempPath(), "unit-foundation") & "\"

    ''' <summary>
    ''' A fresh folder for every test instance matters because File.Copy without overwrite throws if
    ''' the target is left from a previous run.
    ''' </summary>
    Public Sub New()
        If IO.Directory.Exists(qTmp) Then IO.Directory.Delete(qTmp, True)
        IO.Directory.CreateDirectory(qTmp)
    End Sub

    '--- AppState rules ----------------------------------------------------------------------------------------------
    <Fact>
    Public Sub DateCodesGoBothWays()
        ' n_Dte gives a yyyymmdd integer and accepts full-width digits. A date that does not
        ' exist, such as 2023/02/29, or empty text gives 0.
        Assert.Equal(20240229, n_Dte("2024/02/29"))
        Assert.Equal(20240229, n_Dte("２０２４／０２／２９"))
        Assert.Equal(0, n_Dte("2023/02/29"))
        Assert.Equal(0, n_Dte(""))
        ' The last argument picks the layout: 11 gives slashes, with the weekday when the flag is
        ' True, and 1 gives bare digits. An invalid date code gives "".
        Assert.Equal("2024/02/29(木)", q_Dte(20240229, True, 11))
        Assert.Equal("20240229", q_Dte(20240229, False, 1))
        Assert.Equal("", q_Dte(20230229, False, 11))
        ' -1 stands for today: formatting it and parsing it back equals n_Dte("now").
        Assert.Equal(n_Dte("now"), n_Dte(q_Dte(-1, False, 11)))
        Assert.Equal(93005, n_Tme(q_Tme(93005)))
    End Sub

    <Fact>
    Public Sub ShiftJisByteCutsDropAHalfCharacter()
        ' Byte counts are Shift_JIS: a, b and c count 1 each and each kanji 2, so "ab漢字c" is 7.
        Assert.Equal(7, n_LenB("ab漢字c"))
        ' Bytes 1-5 are a, b, 漢 and the first byte of 字, so the half 字 is dropped. From byte 4 the
        ' second half of 漢 is dropped, leaving 字c.
        Assert.Equal("ab漢", q_MidB("ab漢字c", 1, 5))
        Assert.Equal("字c", q_MidB("ab漢字c", 4, 4))
        ' Last argument 1 counts bytes (4 bytes = "ab漢") and 0 counts characters (4 characters =
        ' "ab漢字").
        Assert.Equal("ab漢", q_StrLft("ab漢字c", 4, 1))
        Assert.Equal("ab漢字", q_StrLft("ab漢字c", 4, 0))
        Assert.Equal("字c", q_StrRit("ab漢字c", 3, 1))
        ' Half-width katakana are one byte each, so four bytes hold ｱ, ｲ and 漢.
        Assert.Equal("ｱｲ漢", q_StrMid("ｱｲ漢字", 1, 4, 1))
    End Sub

    ' Quotes and LIKE wildcards in user text, through the program's OLE DB connection on a copy of the shipped template.
    <Fact>
    Public Sub QuotedTextAndLikeWildcardsMatchLiterally()
        Dim qMdb = qTmp & "like.mdb"
        IO.File.Copy(ProgramFolder() & "tpl/kob8xtpl.mdb", qMdb)
        Dim oCon = NewConnection()
        Assert.True(AccessDbUtil.bMdb_Open(oCon, qMdb, "pwd"))
        Dim n = 0
        For Each q In {"50%off", "50off", "a_b", "axb", "[x]", "O'Neil"}
            n += 1
            ' q_RplApoDQ turns the apostrophe into a double quote, so the value fits inside the
            ' single-quoted literal and is stored as O"Neil.
            Sql(oCon, "INSERT INTO TblAax([qIdz],[qStr01]) VALUES('" & (2000 + n).ToString & "','" & q_RplApoDQ(q) & "')")
        Next
        Assert.Equal("O""Neil", Sql(oCon, "SELECT [qStr01] FROM TblAax WHERE [qIdz]='2006'"))
        For Each q In {"50%", "a_b", "[x", "O'N"}
            ' q_SqlWld escapes %, _ and [, so each pattern matches one row: "50%" finds 50%off but
            ' not 50off, and "a_b" finds a_b but not axb. "O'N" finds the stored O"Neil, so its
            ' apostrophe is changed as the stored text was.
            Assert.Equal(1, CInt(Sql(oCon, "SELECT COUNT(*) FROM TblAax WHERE [qStr01] LIKE'%" & q_SqlWld(q) & "%'")))
        Next
        ' Six rows have qIdz above '2000', and only a_b holds a literal underscore, leaving 5.
        Assert.Equal(5, CInt(Sql(oCon, "SELECT COUNT(*) FROM TblAax WHERE [qIdz]>'2000' AND [qStr01] NOT LIKE'%" & q_SqlWld("_") & "%'")))
        oCon.Close()
    End Sub

    Private Function Sql(oCon As Object, qSql As String) As Object
        ' oCon is typed Object, so the OleDbCommand type is taken from the connection's own
        ' assembly and ExecuteScalar is a late-bound call.
        Dim oCmd = Activator.CreateInstance(oCon.GetType().Assembly.GetType("System.Data.OleDb.OleDbCommand"), qSql, oCon)
        Return oCmd.ExecuteScalar()
    End Function

    <Fact>
    Public Sub PasswordCodesRoundTripAndRefuseForeignText()
        Dim b As Boolean
        For nKnd = 1 To 2
            For Each q In {"pass 'word'", "顧客番号8", "x"}
                ' Both kinds must give text that differs from the input and holds no quote,
                ' apostrophe or space, then decode back exactly with b False.
                Dim qEnc = q_PwdEnc(nKnd, q, b)
                Assert.False(b)
                Assert.NotEqual(q, qEnc)
                Assert.DoesNotMatch("['"" ]", qEnc)
                Assert.Equal(q, q_PwdDec(nKnd, qEnc, b))
                Assert.False(b)
            Next
        Next
        ' Text that is no code comes back unchanged, with b set True.
        Assert.Equal("zz-not-a-code", q_PwdDec(2, "zz-not-a-code", b))
        Assert.True(b)
    End Sub

    <Fact>
    Public Sub RegistryValuesAreWrittenReadAndDeleted()
        Dim q = ""
        ' Kind 2 writes and kind 1 reads. A missing value reads as False and clears q.
        Assert.True(b_Reg(2, "UnitTestApp", "Sec1", "Key1", "値1", 0, ""))
        Assert.True(b_Reg(1, "UnitTestApp", "Sec1", "Key1", q, 0, ""))
        Assert.Equal("値1", q)
        Assert.False(b_Reg(1, "UnitTestApp", "Sec1", "Missing", q, 0, ""))
        Assert.Equal("", q)
        Assert.True(b_RegDel("UnitTestApp\Sec1", 0, ""))
        Assert.False(b_Reg(1, "UnitTestApp", "Sec1", "Key1", q, 0, ""))
        ' Deleting a section that is already gone still returns True.
        Assert.True(b_RegDel("UnitTestApp\Sec1", 0, ""))
    End Sub

    ' The program's own backslash paths, on a temporary folder.
    <Fact>
    Public Sub CopyMoveDeleteAndFolderHelpersWorkOnWildcards()
        Dim qSrc = qTmp.Replace("/", "\") & "src\", qDst = qTmp.Replace("/", "\") & "dst\"
        Dim n = 0, qA() As String = Nothing, bExi As Boolean
        Assert.True(b_FolMak(qSrc & "sub", 0, ""))
        For Each q In {"a.mdb", "B.MDB", "c.txt"}
            IO.File.WriteAllText(qSrc.Replace("\", "/") & q, q)
        Next
        ' qDst does not exist yet. The match is case-insensitive, so both a.mdb and B.MDB arrive
        ' and b_Dir3 counts 2.
        Assert.True(b_FilCpyWil(False, qSrc, "*.mdb", qDst, 0, ""))
        Assert.True(b_Dir3(qDst & "*.*", n, qA, 0, ""))
        Assert.Equal(2, n)
        Assert.Contains(qDst & "B.MDB", qA)
        Dim nErr = 0, qErr = ""
        ' With False, an existing target is refused and an error text is set. With True, it is
        ' overwritten with c.txt's content.
        Assert.False(b_FilCpy(False, qSrc & "a.mdb", qDst & "a.mdb", nErr, qErr))
        Assert.NotEqual("", qErr)
        Assert.True(b_FilCpy(True, qSrc & "c.txt", qDst & "a.mdb", 0, ""))
        Assert.Equal("c.txt", IO.File.ReadAllText(qDst.Replace("\", "/") & "a.mdb"))
        ' The move replaces the existing B.MDB and the source a.mdb is gone afterwards.
        Assert.True(b_FilMve(qSrc & "a.mdb", qDst & "B.MDB", 0, ""))
        Assert.True(b_Dir1(qSrc & "a.mdb", bExi, 0, ""))
        Assert.False(bExi)
        Assert.True(b_FilDelWil(qDst, "*.MDB", 0, ""))
        Assert.True(b_Dir2(qDst & "*", n, 0, ""))
        Assert.Equal(0, n)
        ' qSrc still holds B.MDB, c.txt and folder sub. The count of 2 shows only files are
        ' counted.
        Assert.Equal(2, n_FolFilA(qSrc, qA, 0, ""))
        Dim qFol = "", qFil = "", qNme = "", qExt = ""
        Assert.True(b_FilDiv(qSrc & "x.tar.gz", qFol, qFil, qNme, qExt, 0, ""))
        ' The split is at the last dot: "x.tar.gz" gives name "x.tar" and extension ".gz".
        Assert.Equal({qSrc, "x.tar.gz", "x.tar", ".gz"}, {qFol, qFil, qNme, qExt})
        a_FolDelMak(qSrc)
        Assert.True(b_Dir1(qSrc, bExi, 0, "") AndAlso bExi)
        ' a_FolDelMak leaves the folder in place but empty.
        Assert.Equal(0, n_FolFilA(qSrc, qA, 0, ""))
        Assert.True(b_FolDel(qSrc, 0, ""))
        Assert.True(b_Dir1(qSrc, bExi, 0, ""))
        Assert.False(bExi)
    End Sub

    '--- the codes of an address -------------------------------------------------------------------------------------
    <Fact>
    Public Sub FindsTheCodesOfAnAddress()
        Dim nS As Integer, qA() As String = Nothing
        ' Kind 2 goes from address to code. The block number is ignored, and the third argument
        ' joins code and address in qA(1).
        Assert.True(AccessDbUtil.bMdb_ZipAdr(2, False, False, ProgramFolder() & "zip39.mde", "東京都千代田区永田町１－７－１", "：", nS, qA))
        Assert.Equal(1, nS)
        Assert.Equal("100-0014：東京都千代田区永田町", qA(1))
        ' With the third flag True the code comes back in full-width digits and dash.
        Assert.True(AccessDbUtil.bMdb_ZipAdr(2, False, True, ProgramFolder() & "zip39.mde", "京都市下京区烏丸通", "", nS, qA))
        Assert.Equal(2, nS)
        Assert.Equal("６００－８２１６", qA(1))
    End Sub

    '--- GridUtilities on the program's own grids ------------------------------------------------------------------
    ' The list grid: a range with empty cells and an empty last row comes back the same; bClr False keeps the rest.
    <Fact>
    Public Sub ClipTextRoundTripsThroughTheListGrid()
        Using oFrm As New ItemSearchForm
            Dim oXss = oFrm.ResultSpread
            oXss.ActiveSheet.RowCount = 3
            Dim qClp = "一" & vbTab & "二" & vbCrLf & vbTab & "四" & vbCrLf & vbTab
            ' Arguments are column, row, column, row: columns 2-3 and rows 1-3. Three text lines
            ' fill the three rows, including the empty last one.
            aXss_SetClp(oXss, 2, 1, 3, 3, qClp, False, True)
            Assert.Equal(qClp, qXss_GetClp(oXss, 2, 1, 3, 3, False))
            ' With the last argument False an empty line leaves its row alone: row 2 keeps
            ' "<TAB>四" while row 3 becomes "x<TAB>最後".
            aXss_SetClp(oXss, 2, 2, 3, 3, "" & vbCrLf & "x" & vbTab & "最後", False, False)
            Assert.Equal("一" & vbTab & "二" & vbCrLf & vbTab & "四" & vbCrLf & "x" & vbTab & "最後", qXss_GetClp(oXss, 2, 1, 3, 3, False))
            ' With True every cell outside the text is cleared, so only the first cell keeps "五".
            aXss_SetClp(oXss, 2, 1, 3, 3, "五", False, True)
            Assert.Equal("五" & vbTab & vbCrLf & vbTab & vbCrLf & vbTab, qXss_GetClp(oXss, 2, 1, 3, 3, False))
        End Using
    End Sub

    <Fact>
    Public Sub NumberAndDateCellsKeepWhatTheCallersRead()
        Using oFrm As New DataEntryForm
            Dim oXss = oFrm.MainSpread
            oXss.ActiveSheet.RowCount = Math.Max(oXss.ActiveSheet.RowCount, 24)
            aXss_FmtDte(oXss, 10, 1, True, False)
            aXss_FmtDte(oXss, 10, 2, True, False)
            ' Row 13 is formatted with 2 decimals and row 14 with 0.
            aXss_FmtNum(oXss, 10, 13, True, True, True, True, 2, False, 0, 0, True)
            aXss_FmtNum(oXss, 10, 14, False, True, True, True, 0, False, 0, 0, True)
            aXss_SetClp(oXss, 10, 1, 10, 2, "2024/02/29" & vbCrLf & "", False, True)
            ' 1234567.891 in the two-decimal cell reads back as 1234567.89. The display read
            ' (True) adds thousands separators.
            aXss_SetClp(oXss, 10, 13, 10, 14, "1234567.891" & vbCrLf & "-42", False, True)
            Assert.Equal("2024/02/29", qXss_GetDte(oXss, 10, 1))
            Assert.Equal(20240229, n_Dte(qXss_GetDte(oXss, 10, 1)))
            Assert.Equal(New Date(2024, 2, 29), CDate(qXss_GetDte(oXss, 10, 1)))
            Assert.Equal("", qXss_GetDte(oXss, 10, 2))
            Assert.Equal(1234567.89, dXss_GetNum(oXss, 10, 13))
            Assert.Equal(-42, nXss_GetNum(oXss, 10, 14))
            Assert.Equal("1234567.89" & vbCrLf & "-42", qXss_GetClp(oXss, 10, 13, 10, 14, False))
            Assert.Equal("1,234,567.89", qXss_GetClp(oXss, 10, 13, 10, 13, True))
            ' The empty date cell reads "" and its row still ends the clip text with CRLF.
            Assert.Equal("2024/02/29" & vbCrLf, qXss_GetClp(oXss, 10, 1, 10, 2, False))
        End Using
    End Sub

    ' SyncHeaderSheet keeps the digit counts (0-4) of the number items in the hidden header grid's 小数桁 combo.
    <Fact>
    Public Sub DigitComboKeepsTheStoredDigitCount()
        Using oFrm As New MainForm
            Dim qKta = "0" & vbCrLf & "3" & vbCrLf & "4" & vbCrLf & "1"
            ' Four digit counts fill rows 13-16 of column 10.
            aXss_SetClp(oFrm.HeaderSpread, 10, 13, 10, 16, qKta, False, True)
            Assert.Equal("小数桁3", qXss_GetClp(oFrm.HeaderSpread, 10, 14, 10, 14, True))
            ' The combo index runs one above the stored count, so 3 gives 4, while the plain read
            ' returns the counts as written.
            Assert.Equal(4, nXss_GetCboIdx(oFrm.HeaderSpread, 10, 14))
            Assert.Equal(qKta, qXss_GetClp(oFrm.HeaderSpread, 10, 13, 10, 16, False))
        End Using
    End Sub

    ' Document archive sort: numbers by value, text in order, empty cells last either way, ties keep their order.
    <Fact>
    Public Sub SortOrdersRowsAndKeepsEmptyCellsLast()
        Using oFrm As New DocumentArchiveForm
            Dim oXss = oFrm.FileSpread
            oXss.ActiveSheet.RowCount = 5
            aXss_SetClp(oXss, 1, 1, 2, 5, "b" & vbTab & "10" & vbCrLf & "" & vbTab & "9" & vbCrLf & "a" & vbTab & "" & vbCrLf &
                        "c" & vbTab & "9" & vbCrLf & "a2" & vbTab & "100", True, True)
            ' Ascending on column 2 gives 9, 9, 10, 100, by value rather than as text, with the
            ' empty cell last. The tied 9s keep their order ("" before c), which gives column 1
            ' "", c, b, a2, a.
            aXss_Srt(oXss, 2, True)
            Assert.Equal("9" & vbCrLf & "9" & vbCrLf & "10" & vbCrLf & "100" & vbCrLf, qXss_GetClp(oXss, 2, 1, 2, 5, False))
            Assert.Equal(vbCrLf & "c" & vbCrLf & "b" & vbCrLf & "a2" & vbCrLf & "a", qXss_GetClp(oXss, 1, 1, 1, 5, False))
            ' False sorts descending, c, b, a2, a, and the empty cell still goes last.
            aXss_Srt(oXss, 1, False)
            Assert.Equal("c" & vbCrLf & "b" & vbCrLf & "a2" & vbCrLf & "a" & vbCrLf, qXss_GetClp(oXss, 1, 1, 1, 5, False))
        End Using
    End Sub

    '--- dialogs and zip ---------------------------------------------------------------------------------------------
    <Fact>
    Public Sub UnloadConfirmAnswersSaveDiscardAndCancel()
        Dim oMsg As New MessageBoxHelper     ' the program uses its default instance (My.Forms)
        ' Called with False, it returns 1 without showing anything, so no answer is queued.
        Assert.Equal(1, oMsg.n_UnloadCnf(False, "保存"))
        For Each o In {New KeyValuePair(Of String, Integer)("BtnYes1", -1), New KeyValuePair(Of String, Integer)("BtnNo1", 1),
                       New KeyValuePair(Of String, Integer)("BtnEsc1", 0)}
            Answer(o.Key)
            Assert.Equal(o.Value, oMsg.n_UnloadCnf(True, "保存"))
        Next
        Assert.Equal(CInt(MessageBoxHost.eMsgDlg.eCancel), 0)
        Assert.Equal(CInt(MessageBoxHost.eMsgDlg.eYes), -1)
    End Sub

    <Fact>
    Public Sub PasswordDialogGivesNothingOnCancel()
        OnForm(Of PasswordDialog)(Sub(f)
                                      f.PasswordBox.Text = "typed"
                                      f.BtnEsc1.PerformClick()
                                  End Sub)
        ' The handler is registered first because q_Pwd shows the dialog modally. Typed text is
        ' discarded on BtnEsc1.
        Assert.Equal("", New PasswordDialog().q_Pwd("パスワードを入力してください。", "■ パスワード入力 ■", "", False))
        OnForm(Of PasswordDialog)(Sub(f)
                                      f.PasswordBox.Text = "typed"
                                      f.BtnEnt1.PerformClick()
                                  End Sub)
        Assert.Equal("typed", New PasswordDialog().q_Pwd("パスワードを入力してください。", "■ パスワード入力 ■", "", False))
    End Sub

    <Fact>
    Public Sub ZipWithPasswordUnzipsOnlyWithThatPassword()
        Dim qSrc = qTmp & "kob8x001.mdb"
        IO.File.Copy(ProgramFolder() & "tpl/kob8x001.mdb", qSrc)
        Dim nErr = 0, qErr = ""
        ' Packs into qTmp as bak.zip.
        Assert.True(ZipExporter.bXc1_ZipFilPak(1, {"", qSrc}, qTmp, "s3cret", "bak", "", nErr, qErr))
        IO.Directory.CreateDirectory(qTmp & "out")
        Assert.False(ZipExporter.bXc1_ZipFilExp(1, {"", qTmp & "bak.zip"}, qTmp & "out", "wrong", nErr, qErr))
        Assert.False(IO.File.Exists(qTmp & "out/kob8x001.mdb"))
        ' Both a wrong and an empty password fail and extract nothing. Only s3cret gives back
        ' identical bytes.
        Assert.False(ZipExporter.bXc1_ZipFilExp(1, {"", qTmp & "bak.zip"}, qTmp & "out", "", nErr, qErr))
        Assert.True(ZipExporter.bXc1_ZipFilExp(1, {"", qTmp & "bak.zip"}, qTmp & "out", "s3cret", nErr, qErr))
        Assert.Equal(IO.File.ReadAllBytes(qSrc), IO.File.ReadAllBytes(qTmp & "out/kob8x001.mdb"))
    End Sub

    '--- SelectionForm and ItemSettingsForm from their callers -------------------------------------------------------
    Private Function StartAndShow() As MainForm
        StartFreeEdition()
        ' The answer is queued before startup shows the message that needs it.
        Answer("BtnEnt1")                       ' 「データファイルを一つ新規作成します。」
        Dim oMain = ShowMainWindow()
        Pump(1000)
        Return oMain
    End Function

    Private Sub CloseAll()
        ' Queues BtnNo1 for the unsaved-changes prompt so closing cannot block, then drops unused
        ' answers.
        If IsChanged Then Answer("BtnNo1")
        CloseMainWindow()
        ClearAnswers()
    End Sub

    ' A user's edit of one cell (the grid raises Change).
    Private Sub EditCell(oXss As FpSpread, nCol As Integer, nRow As Integer, qTxt As String)
        ' Sheet indexes are zero-based while nCol and nRow are one-based. Ending edit mode commits
        ' the typed text.
        oXss.ActiveSheet.ActiveRowIndex = nRow - 1
        oXss.ActiveSheet.ActiveColumnIndex = nCol - 1
        oXss.EditMode = True
        oXss.EditingControl.Text = qTxt
        oXss.EditMode = False
    End Sub

    ' 6008216 has two addresses: the list offers both and the one picked goes into the linked address item; 取消 changes nothing.
    <Fact>
    Public Sub PostalCodeWithTwoAddressesTakesTheOnePicked()
        Dim oMain = StartAndShow()
        SqlRowBuilder.CurrentHeader.HeaderZip1 = 4         ' the links the 基本入力 link buttons set: 郵便番号, 住所1
        SqlRowBuilder.CurrentHeader.HeaderAddressZ1 = 5
        oMain.SwitchMode("aab")
        Pump()
        Dim oXss = DialogRouter.CachedAab1Dialog.MainSpread, nRowS = 0
        aXss_SetTxt(oXss, 2, 4, "600-8216")
        ' The answer and the SelectionForm handler are queued before ZipAllButton because the
        ' click runs the dialogs modally.
        Answer("BtnYes1")                       ' 「郵便番号（…）より 住所を変換します。」
        OnForm(Of SelectionForm)(Sub(f)
                                     nRowS = f.SelectGrid.ActiveSheet.RowCount
                                     ' Index 1 picks the second of the two addresses.
                                     f.SelectGrid.ActiveSheet.ActiveRowIndex = 1
                                     f.BtnEnt1.PerformClick()
                                 End Sub)
        oMain.ZipAllButton.PerformClick()
        Assert.Equal(2, nRowS)
        Assert.EndsWith("京都市下京区烏丸通塩小路下る東塩小路町", qXss_GetTxt(oXss, 2, 5))
        aXss_SetTxt(oXss, 2, 5, "")
        Answer("BtnYes1")
        OnForm(Of SelectionForm)(Sub(f) f.BtnEsc1.PerformClick())
        oMain.ZipAllButton.PerformClick()
        ' Cancelling the list leaves the cleared address item empty.
        Assert.Equal("", qXss_GetTxt(oXss, 2, 5))
        CloseAll()
    End Sub

    ' 項目設定: closing with a change asks first (破棄 keeps TblHed); 決定 stores the new name, which a reload and the list show.
    <Fact>
    Public Sub ItemSettingsStoreARenamedItemThatAReloadShows()
        Dim oMain = StartAndShow()
        Const qSql = "SELECT [qClpStrNme] FROM TblHed WHERE [qIdz]='1000000000000000'"
        Dim qOld = CStr(QueryValue(DataFile("kob8x000.mdb"), qSql))
        OnForm(Of ItemSettingsForm)(Sub(f)
                                        Pump(300)
                                        ' Column 4, row 2 is the second item name, index 1 after
                                        ' splitting qClpStrNme.
                                        EditCell(f.ItemGrid, 4, 2, "取引先コード")
                                        ' Posted so the confirmation opened by BtnEsc1 meets the
                                        ' queued BtnNo1 outside this callback.
                                        f.BeginInvoke(New MethodInvoker(AddressOf f.BtnEsc1.PerformClick))
                                    End Sub)
        Answer("BtnNo1")                        ' 「変更内容が［決定］されていません。」→ 破棄して終了
        oMain.HeaderSettingsButton.PerformClick()
        Assert.Equal(qOld, CStr(QueryValue(DataFile("kob8x000.mdb"), qSql)))
        OnForm(Of ItemSettingsForm)(Sub(f)
                                        Pump(300)
                                        EditCell(f.ItemGrid, 4, 2, "取引先コード")
                                        f.BtnEnt1.PerformClick()
                                    End Sub)
        oMain.HeaderSettingsButton.PerformClick()
        Assert.Equal("取引先コード", CStr(QueryValue(DataFile("kob8x000.mdb"), qSql)).Split({vbCrLf}, StringSplitOptions.None)(1))
        Assert.Equal("取引先コード", qXss_GetHedNme(DialogRouter.CachedAas1Dialog.ResultSpread, 1, 3))
        ' The cached header is emptied so only a reload from the file can bring the name back.
        SqlRowBuilder.CurrentHeader.qClpStrNme = ""
        Assert.True(RunLoadOperation("hed"))
        Assert.Equal("取引先コード", SqlRowBuilder.CurrentHeader.qClpStrNme.Split({vbCrLf}, StringSplitOptions.None)(1))
        CloseAll()
    End Sub

    '--- every form of the program opens ------------------------------------------------------------------------------
    Private WithEvents oTmr As Timer
    Private oFrmNow As Form
    Private ReadOnly qSeen As New List(Of String)

    ' Dialogs a form opens on Load or Close are answered いいえ / 取消 / ＯＫ (or closed), after the tick.
    Private Sub oTmr_Tick(sender As Object, e As EventArgs) Handles oTmr.Tick
        ' The form under test and the cached dialogs stay open. At most one other visible form is
        ' handled per 250 ms tick.
        Dim oKeep = {oFrmNow, DialogRouter.CachedAaa1Dialog, DialogRouter.CachedAab1Dialog, DialogRouter.CachedAah1Dialog, DialogRouter.CachedAas1Dialog}
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso Not oKeep.Contains(x)).Take(1).ToList()
            ' Each handled dialog is recorded as "form > title".
            qSeen.Add(oFrmNow?.GetType().Name & " > " & f.Text)
            ' The first visible button of BtnNo1, BtnEsc1 and BtnEnt1, in that order, is clicked.
            ' Without one, the form is closed.
            Dim b = {"BtnNo1", "BtnEsc1", "BtnEnt1"}.Select(Function(n) f.Controls.Find(n, True).FirstOrDefault(Function(c) c.Visible)).FirstOrDefault(Function(c) c IsNot Nothing)
            ' Posted so the tick returns before a click opens any further modal loop.
            f.BeginInvoke(New MethodInvoker(Sub() If b Is Nothing Then f.Close() Else DirectCast(b, Button).PerformClick()))
        Next
    End Sub

    <Fact>
    Public Sub EveryFormOpensAndCloses()
        StartAndShow()
        Dim oErr As New List(Of String)
        ' Exceptions on the UI thread come through ThreadException and are recorded with the form
        ' under test.
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) oErr.Add(oFrmNow?.GetType().Name & ": " & e.Exception.Message)
        AddHandler Application.ThreadException, h
        oTmr = New Timer With {.Interval = 250}
        oTmr.Start()
        ' Every non-abstract Form type in the program assembly is shown. One without a
        ' parameterless constructor makes CreateInstance throw, and that is recorded.
        Dim oTypA = GetType(MainForm).Assembly.GetTypes().Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract).ToList()
        Try
            For Each t In oTypA
                Try
                    oFrmNow = DirectCast(Activator.CreateInstance(t), Form)
                    oFrmNow.Show()
                    Pump(400)
                    oFrmNow.Close()
                    Pump(150)
                    oFrmNow.Dispose()
                Catch ex As Exception
                    oErr.Add(t.Name & ": " & ex.ToString())
                End Try
            Next
        Finally
            oFrmNow = Nothing
            oTmr.Stop()
            RemoveHandler Application.ThreadException, h
        End Try
        ' At least 42 types must be found, so an empty reflection result cannot pass.
        Assert.True(oTypA.Count >= 42, oTypA.Count.ToString())
        Assert.Empty(oErr)
        CloseAll()
    End Sub
End Class
