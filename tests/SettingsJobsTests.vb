Imports System.Reflection

' Jobs J70-J79, J11, J13: settings, item and master moves, local clear, folders, document archive, help and information.
Public Class SettingsJobsTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with an empty shell log.
    ''' </summary>
    Public Sub New()
        NewShimLog()
    End Sub

    <Fact>
    Public Sub J70_SettingsAreSavedToTblIniAndTheLocalFileAndReadBack()
        ' The local settings file is saved as bytes, or Nothing when absent, and the Finally puts
        ' it back or deletes it, so the test leaves it as it was.
        Dim qLcl = IO.Path.Combine(AppState.q_AppPth(False), "kob8x.lcl"), qOld = If(IO.File.Exists(qLcl), IO.File.ReadAllBytes(qLcl), Nothing)
        Try
            Dim oMain = OpenMain(), oTyp As Object = Nothing
            OnFormLater(Of SettingsForm)(Sub(f)
                                        Pump()
                                        ' aXss_SetTxt and aXss_SetChk take column, then 1-based
                                        ' row: row 2 jump amount, row 25 personal name 1, row 39
                                        ' the honorific check.
                                        GridUtilities.aXss_SetTxt(f.XssStd1, 1, 2, "3")          '一覧選択ジャンプ移動量
                                        GridUtilities.aXss_SetTxt(f.XssStd1, 1, 25, "殿")        '個人用名前1
                                        GridUtilities.aXss_SetChk(f.XssStd1, 1, 39, True)        '敬称付加
                                        ' Cells(35, 0) is zero-based, row 36; its cell type is
                                        ' kept to check it is a button cell.
                                        oTyp = f.XssStd1.ActiveSheet.Cells(35, 0).CellType      '入出力処理フォルダーの参照
                                        Answer("BtnEnt1")                                       '「保存しました。」
                                        f.BtnSve1.PerformClick()
                                        f.BtnClo1.PerformClick()
                                    End Sub)
            oMain.InitializeButton.PerformClick()
            Assert.IsType(Of FarPoint.Win.Spread.CellType.ButtonCellType)(oTyp)
            Assert.Equal(3L, QueryValue(DataFile("kob8x000.mdb"), "SELECT nJumpAas FROM TblIni"))
            ' Zeroing the in-memory values first means the checks below pass only if the two loads
            ' read them back from TblIni and the local file.
            SqlRowBuilder.IniData.nJumpAas = 0 : SqlRowBuilder.LocalSettings.ReportCopy = False
            RunLoadOperation("ini") : RunLoadOperation("lcl")
            Assert.Equal(3, SqlRowBuilder.IniData.nJumpAas)
            Assert.Equal("殿", SqlRowBuilder.IniData.ReportPeriod1)
            Assert.True(SqlRowBuilder.LocalSettings.ReportCopy)
            Finish()
        Finally
            If qOld Is Nothing Then IO.File.Delete(qLcl) Else IO.File.WriteAllBytes(qLcl, qOld)
        End Try
    End Sub

    <Fact>
    Public Sub J71_ItemSettingsOpensFromTheRibbon()
        Dim oMain = OpenMain(), bSeen = False
        OnForm(Of ItemSettingsForm)(Sub(f)
                                        bSeen = f.Visible
                                        f.BtnEsc1.PerformClick()
                                    End Sub)
        oMain.HeaderSettingsButton.PerformClick()
        Assert.True(bSeen)
        Finish()
    End Sub

    <Fact>
    Public Sub J72_ItemMoveSwapsTheItemsInTheRecordsAndEndsTheProgram()
        Dim oMain = OpenMain(True)
        Dim qGrp = DataOf("kob8x001.mdb")
        Using oCon As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & qGrp)
            oCon.Open()
            Using oCmd = oCon.CreateCommand()
                oCmd.CommandText = "UPDATE TblAax SET qStr01='甲', qStr02='乙'"
                Assert.Equal(1, oCmd.ExecuteNonQuery())
            End Using
        End Using
        Assert.True(oMain.MoveSheetButton.Enabled)
        OnFormLater(Of ItemMoveForm)(Sub(f)
                                    Pump()
                                    PressCell(f.ItemSheet, 4, 1)          '項目1 ↓
                                    Answer("BtnYes1")                    '「項目移動を実行してよろしいですか？」
                                    Answer("BtnEnt1")                    '「項目移動いたしました。…終了します。」
                                    f.BtnEnt1.PerformClick()
                                End Sub)
        oMain.MoveSheetButton.PerformClick()
        Pump()
        ' After the item move the program ends: FlowState is "mvh" and the main window is hidden.
        Assert.Equal("mvh", FlowState)
        Assert.False(oMain.Visible)
        Assert.Equal("乙", QueryValue(qGrp, "SELECT qStr01 FROM TblAax"))
        Assert.Equal("甲", QueryValue(qGrp, "SELECT qStr02 FROM TblAax"))
        Finish()
    End Sub

    <Fact>
    Public Sub J73_MasterMoveSwapsTheMastersOfTwoItems()
        Dim oMain = OpenMain(True)
        Dim qBas = DataOf("kob8x000.mdb")
        Using oCon As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & qBas)
            oCon.Open()
            Using oCmd = oCon.CreateCommand()
                ' Kind 1002's value has two lines joined by CR LF, so after the swap kind 1001 is
                ' checked only for its start.
                oCmd.CommandText = "INSERT INTO TblMas (nKnd, nRowS, qClp) VALUES (1001, 1, '東京'), (1002, 2, '大阪' || char(13,10) || '京都')"
                oCmd.ExecuteNonQuery()
            End Using
        End Using
        OnFormLater(Of MasterMoveForm)(Sub(f)
                                      Pump()
                                      PressCell(f.SpreadView, 4, 1)        'マスター1 ↓
                                      Answer("BtnYes1")
                                      Answer("BtnEnt1")                    '「マスター移動を実行しました。」
                                      f.BtnEnt1.PerformClick()
                                  End Sub)
        oMain.MoveSelectionButton.PerformClick()
        Assert.Equal("東京", QueryValue(qBas, "SELECT qClp FROM TblMas WHERE nKnd=1002"))
        Assert.StartsWith("大阪", QueryValue(qBas, "SELECT qClp FROM TblMas WHERE nKnd=1001").ToString)
        Finish()
    End Sub

    <Fact>
    Public Sub J74_LocalClearEmptiesTheWorkFolder()
        Dim oMain = OpenMain()
        ' The path is built with forward slashes, as DataOf builds its paths; a file is left there
        ' for the clear to remove.
        Dim qFil = IO.Path.Combine(o0App.qFolTmp.Replace("\", "/"), "left.txt")
        IO.File.WriteAllText(qFil, "x")
        Answer("BtnYes1") : Answer("BtnEnt1")
        oMain.LocalButton.PerformClick()
        Assert.False(IO.File.Exists(qFil))
        ' The clear removes the folder's content but keeps the folder itself.
        Assert.True(IO.Directory.Exists(o0App.qFolTmp.Replace("\", "/")))
        Finish()
    End Sub

    <Fact>
    Public Sub J75_OpenDataFolderHandsTheFolderToTheShellAndClosesTheWindow()
        Dim oMain = OpenMain()
        Answer("BtnYes1")
        If IsChanged Then Answer("BtnNo1")      ' 「保存しますか？」 as the window closes
        oMain.DeleteFolderButton.PerformClick()
        Pump()
        ' The shell is handed "/e, " followed by the data folder, then the main window closes.
        Assert.Contains("/e, " & AppHelpers.GetDataFolder().Replace("\", "/"), ShimLog())
        Assert.False(oMain.Visible)
        Finish()
    End Sub

    <Fact>
    Public Sub J76_DocumentArchiveFindsDeletesAndRestoresFiles()
        ' A folder with a GUID name keeps the run apart from other runs; the two files differ in
        ' date, amount and kind.
        Dim qFol = IO.Path.Combine(IO.Path.GetTempPath(), "ele-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(qFol)
        IO.File.WriteAllText(IO.Path.Combine(qFol, "20240115_山田商事_12000円_請求書_a.pdf"), "a")
        IO.File.WriteAllText(IO.Path.Combine(qFol, "20240220_鈴木工業_500円_領収書_b.pdf"), "b")
        Dim oMain = OpenMain(True)
        SqlRowBuilder.LocalSettings.FolderElement = qFol & "\"
        Dim nFound = 0, nDel = 0
        OnFormLater(Of DocumentArchiveForm)(Sub(f)
                                           Pump()
                                           ' Row 2 of the criteria (date start) is cleared and row
                                           ' 4 (amount start) set to 1000. Of the two files, only
                                           ' the one with the larger amount remains, so one file
                                           ' is found.
                                           GridUtilities.aXss_SetTxt(f.CriteriaSpread, 1, 2, "")
                                           GridUtilities.aXss_SetTxt(f.CriteriaSpread, 1, 4, "1000")      '金額開始
                                           f.BtnFnd1.PerformClick()
                                           nFound = f.FileSpread.ActiveSheet.RowCount
                                           Answer("BtnYes1")
                                           PressCell(f.FileSpread, 4, 1)                                  '削除
                                           GridUtilities.aXss_SetTxt(f.CriteriaSpread, 1, 4, "")
                                           ' Row 7 set to 削除ファイル lists the deleted files; the one
                                           ' just deleted is the single row, and pressing column 4
                                           ' restores it.
                                           GridUtilities.aXss_SetTxt(f.CriteriaSpread, 1, 7, "削除ファイル")
                                           f.BtnFnd1.PerformClick()
                                           nDel = f.FileSpread.ActiveSheet.RowCount
                                           Answer("BtnYes1")
                                           PressCell(f.FileSpread, 4, 1)                                  '復帰
                                           f.BtnClo1.PerformClick()
                                       End Sub)
        oMain.ElementButton.PerformClick()
        Assert.Equal(1, nFound)
        Assert.Equal(1, nDel)
        Assert.True(IO.File.Exists(IO.Path.Combine(qFol, "20240115_山田商事_12000円_請求書_a.pdf")))
        ' GetFiles needs the del subfolder to exist; after the restore it must be empty.
        Assert.Empty(IO.Directory.GetFiles(IO.Path.Combine(qFol, "del")))
        Finish()
    End Sub

    <Fact>
    Public Sub DocumentArchiveShowHandsTheFileInTheMappedFolderToTheShell()
        Dim oMain = OpenMain(True)
        SqlRowBuilder.LocalSettings.FolderElement = "C:\AppMibEle\"
        ' q9Pth maps the configured folder to where the file is really written; the shell must be
        ' handed that mapped path.
        Dim qFil = AppState.q9Pth("C:\AppMibEle\20261210_Beta_25000円_領収書.pdf")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(qFil))
        IO.File.WriteAllText(qFil, "b")
        OnFormLater(Of DocumentArchiveForm)(Sub(f)
                                           Pump()
                                           GridUtilities.aXss_SetTxt(f.CriteriaSpread, 1, 2, "")         '日付開始
                                           f.BtnFnd1.PerformClick()
                                           PressCell(f.FileSpread, 5, 1)                                  '表示
                                           f.BtnClo1.PerformClick()
                                       End Sub)
        oMain.ElementButton.PerformClick()
        Assert.Contains(qFil, ShimLog())
        Finish()
    End Sub

    <Fact>
    Public Sub J77_HelpHandsTheHelpFileAndTopicToTheShell()
        Dim oMain = OpenMain()
        ' The ribbon's help asks for the list topic. The settings dialog's help button, opened by
        ' InitializeButton below, asks for the settings topic.
        oMain.HelpButton.PerformClick()
        OnForm(Of SettingsForm)(Sub(f)
                                    f.BtnHlp1.PerformClick()
                                    f.BtnClo1.PerformClick()
                                End Sub)
        oMain.InitializeButton.PerformClick()
        Dim q = ShimLog()
        Assert.Contains("kob8.chm::/kob8aas.html", q)
        Assert.Contains("kob8.chm::/kob8ini.html", q)
        Finish()
    End Sub

    <Fact>
    Public Sub J78_ShortcutGuideShowsTheKeyList()
        Dim oMain = OpenMain(), nRows = 0
        OnForm(Of ShortcutGuideForm)(Sub(f)
                                         nRows = f.Spread.ActiveSheet.RowCount
                                         f.BtnClo1.PerformClick()
                                     End Sub)
        oMain.ShortcutButton.PerformClick()
        Assert.True(nRows > 0)
        Finish()
    End Sub

    <Fact>
    Public Sub J79_VendorPagesReachTheBrowser()
        Dim oMain = OpenMain()
        Answer("BtnYes1") : oMain.UpdateButton.PerformClick()
        Answer("BtnNo1") : oMain.QueryButton.PerformClick()
        Dim q = ShimLog()
        Assert.Contains("https://www.vendor.example/kob8/KobUpd.html", q)
        ' Answering No to the inquiry's question must leave the shell with nothing containing
        ' SslUsr.
        Assert.DoesNotContain("SslUsr", q)
        Finish()
    End Sub

    <Fact>
    Public Sub J11_LicenceInformationListsThePaidServices()
        Dim oMain = OpenMain(True, "Sx0"), qLic = ""
        OnForm(Of MessageBoxHelper)(Sub(f)
                                        qLic = f.MessageLabel.Text
                                        f.BtnEnt1.PerformClick()
                                    End Sub)
        oMain.LicenseButton.PerformClick()
        ' The licence message must list the paid-services heading followed by its first service
        ' line.
        Assert.Contains("▼有料サービス" & vbCrLf & "弊社サーバー送信機能", qLic)
        Finish()
    End Sub

    <Fact>
    Public Sub J13_VersionInformationShowsTheLimitsOfTheFreeEdition()
        Dim oMain = OpenMain(), qRows = ""
        OnForm(Of AboutDialog)(Sub(f)
                                   For n = 1 To 10
                                       ' Column 1 of rows 1 to 10 is trimmed and joined with "|",
                                       ' leaving a trailing "|".
                                       qRows &= GridUtilities.qXss_GetTxt(f.VersionSpread, 1, n).Trim & "|"
                                   Next
                                   f.BtnClo1.PerformClick()
                               End Sub)
        oMain.VersionButton.PerformClick()
        Assert.Equal("1|5|5|5|3|0|0|5|1|1|", qRows)
        Finish()
    End Sub
End Class

' Steps shared by the settings and mail/web job tests.
Friend Module SettingsSteps
    ''' <summary>
    ''' One fixed log path in the temp folder, shared by every test that uses this module.
    ''' </summary>
    Private ReadOnly qLog As String = IO.Path.Combine(IO.Path.GetTempPath(), "settings-shim.log")

    ''' <summary>
    ''' File.Delete does nothing when the file is missing. The variable is set on this process, so
    ''' processes it starts inherit it.
    ''' </summary>
    Public Sub NewShimLog()
        IO.File.Delete(qLog)
        Environment.SetEnvironmentVariable("SHIM_LOG", qLog)
    End Sub

    ' What the shell shim was asked to open (it runs apart, so give it a moment).
    Public Function ShimLog() As String
        ' Returns "" when nothing has been logged yet.
        Pump(500)
        Return If(IO.File.Exists(qLog), IO.File.ReadAllText(qLog), "")
    End Function

    ' The action runs once the form's own message loop is back (not inside the answering timer), so the dialogs it opens get answered.
    Public Sub OnFormLater(Of T As Form)(oAct As Action(Of T))
        OnForm(Of T)(Sub(f) f.BeginInvoke(New Action(Sub() oAct(f))))
    End Sub

    ' A grid button pressed with the keyboard (Space on the cell), as the stand-in grid raises ButtonClicked; 1-based.
    Public Sub PressCell(oGrd As FarPoint.Win.Spread.FpSpread, nCol As Integer, nRow As Integer)
        oGrd.ActiveSheet.ActiveRowIndex = nRow - 1 : oGrd.ActiveSheet.ActiveColumnIndex = nCol - 1
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oGrd, {New KeyEventArgs(Keys.Space)})
    End Sub

    ' A paid Ever install keeps its data in date\ (StartPaidEdition fills only datf\): a fresh copy of the shipped data there.
    Public Function OpenMain(Optional bPaid As Boolean = False, Optional qPay As String = "", Optional oBefore As Action = Nothing) As MainForm
        ' The paid data folder is removed and rebuilt from every file in tpl before the start.
        ' oBefore runs after the start and before the window is shown.
        If bPaid Then
            Dim qDat = IO.Path.Combine(AppState.q_AppPth(False), "date")
            If IO.Directory.Exists(qDat) Then IO.Directory.Delete(qDat, True)
            IO.Directory.CreateDirectory(qDat)
            For Each qFil In IO.Directory.GetFiles(IO.Path.Combine(AppState.q_AppPth(False), "tpl"))
                IO.File.Copy(qFil, IO.Path.Combine(qDat, IO.Path.GetFileName(qFil)))
            Next
            StartPaidEdition(qPay:=qPay)
        Else
            StartFreeEdition()
        End If
        If oBefore IsNot Nothing Then oBefore()
        ' Equals(0L) is true only for a Long zero. Only an empty group 1 makes the first-run
        ' question appear, so only then is it answered ahead.
        If QueryValue(DataOf("kob8x001.mdb"), "SELECT COUNT(*) FROM TblAax").Equals(0L) Then Answer("BtnEnt1") ' 「データファイルを一つ新規作成します。」
        Dim oFrm = ShowMainWindow()
        Pump(800)
        Return oFrm
    End Function

    Public Function DataOf(qName As String) As String
        ' The name is appended straight to the data folder, so that folder must end with a
        ' separator; backslashes become forward slashes.
        Return (AppHelpers.GetDataFolder() & qName).Replace("\", "/")
    End Function

    ''' <summary>
    ''' Answers are cleared first so leftovers cannot answer the closing prompts. The window is
    ''' closed only if still visible, since some jobs end the program themselves, and unsaved
    ''' changes are declined.
    ''' </summary>
    Public Sub Finish()
        ClearAnswers()
        If DialogRouter.CachedAaa1Dialog.Visible Then
            If IsChanged Then Answer("BtnNo1")
            CloseMainWindow()
        End If
        ClearAnswers()
    End Sub
End Module
