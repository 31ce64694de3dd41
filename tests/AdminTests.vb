Imports System.Reflection
Imports System.Text

' Jobs behind the licence: the initial connection fst1, the initial menu fst2 and its data administration, groups,
' and the Sky product's sync. The test's own call sets the paid state; the screens open through DialogRouter as Sub Main does.
Public Class AdminTests
    Implements IDisposable
    ''' <summary>
    ''' The customer number the tests sign in with. Cloud files for it use it as their prefix, for
    ''' example evr/aco/adm24.use, and StartSignedIn deletes every such file and folder before each
    ''' test so that uploads from an earlier run cannot satisfy a later assertion.
    ''' </summary>
    Private Const qNbx As String = "adm24"
    ''' <summary>
    ''' The cloud tree as a local folder, which the tests read back to check what the program
    ''' uploaded. Paths are built by plain concatenation, such as qFtp &amp; "evr/aco/" &amp; qNbx
    ''' &amp; ".xpm", so the trailing slash is required.
    ''' </summary>
    Private Const qFtp As String = "/tmp/standin/ftp/cloud/public_html/kob8/"
    ''' <summary>
    ''' J21 opens a backup zip with this password and J22 builds a zip with it that the restore must
    ''' accept, so both tests depend on it matching the program's own zip password.
    ''' </summary>
    Private Const qZipPwd As String = "<ZIP_PASSWORD>"
    ''' <summary>
    ''' Code page 932 (Shift_JIS). The shared message, group name and group count files are written
    ''' and compared as bytes in this encoding, so text only round-trips if it is read the same way.
    ''' </summary>
    Private ReadOnly oSjs As Encoding = Encoding.GetEncoding(932)

    ' As after a successful sign-in at fst1: customer number, server slot, installs, this PC permitted; the paid data folder
    ' (date\ or dats\) filled from tpl\ as the start's data fill does; the customer's cloud folders empty.
    Private Sub StartSignedIn(Optional nKndPrd As Integer = 1, Optional qPay As String = "")
        ' nKndPrd 2 selects the Sky product, which Dat maps to the dats folder; any other value
        ' maps to date.
        StartPaidEdition("hyp", nKndPrd, qPay)
        With o0App
            ' qClpXpm must be this PC's name and MAC joined by a tab, the same line J06 expects in
            ' the .xpm file. nGrpNow 1 starts the session in the first group.
            .qNbx = qNbx : .nSvrNbr = 1 : .nIstS = 2 : .qClpXpm = o0Sky.qMyPc & vbTab & o0Sky.qMacAdr : .qUsrReg = "done" : .nGrpNow = 1
        End With
        ' Path.Combine ignores an empty last part, so Dat("") gives the data folder itself.
        Dim qDat = Dat("")
        ' The folder is emptied and refilled for each test, because tests change it: J24 deletes
        ' kob8x003.mdb and J37 writes a stale .grx count.
        If IO.Directory.Exists(qDat) Then IO.Directory.Delete(qDat, True)
        IO.Directory.CreateDirectory(qDat)
        For Each qFil In IO.Directory.GetFiles(IO.Path.Combine(AppState.q_AppPth(False), "tpl"))
            ' Copy does not overwrite, which is fine here because the folder has just been
            ' recreated empty.
            IO.File.Copy(qFil, IO.Path.Combine(qDat, IO.Path.GetFileName(qFil)))
        Next
        ' The account and data folders of both products are cleared, whichever product the test
        ' starts. GetFiles throws if one of these four folders does not exist.
        For Each qSub In {"evr/aco/", "sky/aco/", "evr/dat/", "sky/dat/"}
            For Each qFil In IO.Directory.GetFiles(qFtp & qSub, qNbx & "*")
                IO.File.Delete(qFil)
            Next
            ' The per-customer subfolder holds the shared message and the Sky group files, so it
            ' is removed as a whole.
            If IO.Directory.Exists(qFtp & qSub & qNbx) Then IO.Directory.Delete(qFtp & qSub & qNbx, True)
        Next
    End Sub

    ' The paid state the jobs write to the registry (pad, reg, pwd, fol…) does not outlive the test.
    Public Sub Dispose() Implements IDisposable.Dispose
        ClearAnswers()
        ' Passing False means no exception is raised when the key is absent, so tests that never
        ' touched the registry still dispose.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\kob8\app", False)
    End Sub

    Private Function Dat(qFil As String) As String
        ' For example, with nKndPrd 1 and "kob8x.grp" this gives <program folder>/date/kob8x.grp.
        ' It must be called only after StartPaidEdition has set nKndPrd.
        Return IO.Path.Combine(AppState.q_AppPth(False), If(o0App.nKndPrd = 2, "dats", "date"), qFil)
    End Function

    Private Function NewFolder(qName As String) As String
        ' The folder is recreated empty so that J21's Assert.Single on its subfolders sees only
        ' this run's backup.
        Dim q = IO.Path.Combine(IO.Path.GetTempPath(), "adm24", qName)
        If IO.Directory.Exists(q) Then IO.Directory.Delete(q, True)
        IO.Directory.CreateDirectory(q)
        Return q
    End Function

    Private Function RegValue(qKey As String) As String
        Using o = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\kob8\app")
            ' Nothing covers both a missing key and a missing value, because CStr(Nothing) is
            ' Nothing, so Assert.Null holds in either case.
            Return If(o Is Nothing, Nothing, CStr(o.GetValue(qKey)))
        End Using
    End Function

    Private Sub CallStartup(qName As String)
        ' Reflection reaches the non-public, parameterless, shared members of StartupModule, such
        ' as aZza_RegGet and aZza_SkyFst. An unknown name makes GetMethod return Nothing, and the
        ' Invoke then fails.
        GetType(StartupModule).GetMethod(qName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static).Invoke(Nothing, Nothing)
    End Sub

    ' Like OnForm, but oAct runs after the answering timer's tick has returned: Mono fires no tick of a timer whose tick is
    ' still running, so the dialogs oAct opens could not be answered from inside it.
    Private Sub OnLater(Of T As Form)(oAct As Action(Of T))
        ' BeginInvoke posts oAct to the form's message queue, so it runs on the UI thread once the
        ' current tick handler has returned.
        OnForm(Of T)(Sub(f) f.BeginInvoke(New MethodInvoker(Sub() oAct(f))))
    End Sub

    Private Sub OnMenu(oAct As Action(Of MainMenuForm))
        ' Menu actions always go through OnLater, because most menu buttons open further dialogs
        ' that must be answered.
        OnLater(Of MainMenuForm)(oAct)
    End Sub

    ' The folder pickers (FolderBrowserDialog, Mono's own dialog form) get the folders chosen in turn, with OK.
    Private WithEvents oFolTmr As Timer
    ''' <summary>
    ''' Folders are handed out in the order they were queued, one to each folder picker that
    ''' appears.
    ''' </summary>
    Private ReadOnly oFolPick As New Queue(Of String)
    ''' <summary>
    ''' Remembers the dialog just answered, so that later ticks do not answer it again while it is
    ''' still visible and closing.
    ''' </summary>
    Private oFolLast As Form
    Private Sub PickFolder(ParamArray qFolA() As String)
        For Each q In qFolA
            oFolPick.Enqueue(q)
        Next
        ' A new 100 ms timer is created on each call. Because the field is WithEvents, assigning
        ' it wires up oFolTmr_Tick through Handles.
        oFolTmr = New Timer With {.Interval = 100}
        oFolTmr.Start()
    End Sub

    Private Sub oFolTmr_Tick(sender As Object, e As EventArgs) Handles oFolTmr.Tick
        For Each f As Form In Application.OpenForms
            ' Mono's folder picker window is matched by its type name "DialogForm", since the test
            ' cannot name that type directly.
            If f.Visible AndAlso f.GetType().Name = "DialogForm" AndAlso f IsNot oFolLast Then
                ' The private field "owner" of that window points back to its FolderBrowserDialog.
                ' Setting SelectedPath there is what the program reads after OK.
                Dim oDia = DirectCast(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), FolderBrowserDialog)
                ' Dequeue throws if more pickers appear than folders were queued.
                oDia.SelectedPath = oFolPick.Dequeue()
                ' The timer stops once the queue is empty, so later dialogs are left alone.
                If oFolPick.Count = 0 Then oFolTmr.Stop()
                oFolLast = f
                ' Setting DialogResult on a modal form closes it, and its ShowDialog returns OK.
                f.DialogResult = DialogResult.OK
                Exit For
            End If
        Next
    End Sub

    ' --- fst1 InitialConnectionForm ---------------------------------------------------------------------------------------

    <Fact>
    Public Sub J04_StartIsRefusedByTheAccountServerAndTheLicenceStaysUnwritten()
        ' The key is removed first so that the final Null check can only pass if the refused
        ' sign-in writes no pad value, not merely because no leftover exists.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\kob8\app", False)
        StartPaidEdition()
        OnLater(Of InitialConnectionForm)(Sub(f)
                                             f.CustomerNumberTextBox.Text = qNbx
                                             ' The sign-in for this number fails with the cloud
                                             ' error the next answer expects. fst1 then stays open
                                             ' until BtnEnd1 is clicked.
                                             f.BtnAtt1.PerformClick()
                                         End Sub)
        Answer("BtnEnt1")                               ' 「クラウド接続で、エラー（-1）がありました」
        OnLater(Of InitialConnectionForm)(Sub(f) f.BtnEnd1.PerformClick())
        ' All handlers and answers must be queued before this call. It runs the screen flow as Sub
        ' Main would, and the assertions after it read the state the flow left.
        DialogRouter.DispatchByCode("fst1")
        Assert.Equal("end", FlowState)
        Assert.Contains("MessageBoxHelper:■ クラウドエラー ■", Seen)
        Assert.Null(RegValue("pad"))
    End Sub

    <Fact>
    Public Sub J05_OfflineStartSkipsTheMenu()
        StartPaidEdition()
        ' Forced to False so that the True asserted afterwards can only come from the offline
        ' choice.
        o0App.bOfflin = False
        OnLater(Of InitialConnectionForm)(Sub(f) f.BtnOfl1.PerformClick())
        Answer("BtnYes1")                               ' 「オフライン稼働しますか？」
        DialogRouter.DispatchByCode("fst1")
        Assert.Equal("ofl", FlowState)
        Assert.True(o0App.bOfflin)
    End Sub

    ' --- fst2 MainMenuForm: licence and cloud -------------------------------------------------------------------------------

    <Fact>
    Public Sub J07_J08_StartRefusesAGroupAnotherPcUsesThenStartsInTheChosenGroup()
        StartSignedIn()
        ' qUsrReg is cleared so that the first-run browser prompt is asked (answered No below).
        ' bOfflin is False so that the cloud exclusive-use check runs.
        o0App.bOfflin = False : o0App.qUsrReg = ""
        ' The tab-separated .use line has the PC name, MAC and group as its first three fields, as
        ' J36 checks. Another PC holding group 1 makes the start in group 1 fail.
        IO.File.WriteAllText(qFtp & "evr/aco/" & qNbx & ".use", "OTHERPC" & vbTab & "00-11" & vbTab & "1" & vbTab & "0" & vbTab & "2025/01/01 09:00:00" & vbCrLf)
        OnMenu(Sub(f) f.BtnStt1.PerformClick())
        Answer("BtnEnt1")                               ' 「…他のPC（OTHERPC）で使用されています。」
        OnMenu(Sub(f) f.BtnGrp1.PerformClick())
        OnForm(Of GroupSelectionForm)(Sub(f)
                                          ' Grid rows count from zero, so row 1 is group 2, which
                                          ' nobody holds, and J36's row 2 is group 3.
                                          f.GroupGrid.ActiveSheet.ActiveRowIndex = 1
                                          f.BtnEnt1.PerformClick()
                                      End Sub)
        Dim qLbl As String = Nothing
        OnMenu(Sub(f)
                   ' The label is read before Start, to check that the menu shows the chosen
                   ' group's name, q0GrpA(2).
                   qLbl = f.PreviousGroupLabel.Text
                   f.BtnStt1.PerformClick()
               End Sub)
        Answer("BtnNo1")                                ' first run: 「ブラウザーを起動してよろしいですか？」
        DialogRouter.DispatchByCode("fst2")
        Assert.Contains("MessageBoxHelper:■ 排他管理 ■", Seen)
        Assert.Equal("nxt", FlowState)
        Assert.Equal(2, o0App.nGrpNow)
        Assert.Equal(AppState.q0GrpA(2), qLbl)
        Assert.NotEqual("", o0App.qUsrReg)
        ' The registry keeps qUsrReg through q_PwdEnc with mode 2, the same encoding the pad, pwd,
        ' mes and fol values are checked against.
        Assert.Equal(AppState.q_PwdEnc(2, o0App.qUsrReg, False), RegValue("reg"))
    End Sub

    <Fact>
    Public Sub J06_PermitSetsThisPcIntoTheCloudPermitList()
        StartSignedIn()
        ' Emptying qClpXpm makes this PC unpermitted, so the menu offers a quick permit on
        ' opening, which the No answer declines.
        o0App.qClpXpm = ""
        ' Mails are counted beforehand, so the final check proves a new notice was written
        ' whatever earlier tests left in the folder.
        Dim nMal = IO.Directory.GetFiles("/tmp/standin/mail").Length
        Answer("BtnNo1")                                ' quick permit on opening: 「簡易的に使用許可を実行しますか？」
        OnMenu(Sub(f) f.PermitButton.PerformClick())
        Answer("BtnYes1")                               ' 「…使用許可PCに設定しますか？」
        Answer("BtnEnt1")                               ' 「使用許可PCに設定しました。」
        OnMenu(Sub(f) f.Close())
        DialogRouter.DispatchByCode("fst2")
        ' The .xpm file must hold exactly the name-tab-MAC line, with no line break.
        Assert.Equal(o0Sky.qMyPc & vbTab & o0Sky.qMacAdr, IO.File.ReadAllText(qFtp & "evr/aco/" & qNbx & ".xpm"))
        Assert.Equal(1, o0App.nAdmRow)
        Assert.True(IO.Directory.GetFiles("/tmp/standin/mail").Length > nMal)
    End Sub

    <Fact>
    Public Sub J09_ClearEmptiesTheExclusiveUseStateAndSendsTheNotice()
        StartSignedIn()
        ' Clearing must empty the .use file rather than delete it, because ReadAllText at the end
        ' would throw on a missing file.
        IO.File.WriteAllText(qFtp & "evr/aco/" & qNbx & ".use", "OTHERPC" & vbTab & "00-11" & vbTab & "1" & vbTab & "0" & vbTab & "2025/01/01 09:00:00" & vbCrLf)
        Dim nMal = IO.Directory.GetFiles("/tmp/standin/mail").Length
        OnMenu(Sub(f) f.BtnExc1.PerformClick())
        Answer("BtnYes1")                               ' 「…クリアしますか？」
        Answer("BtnEnt1")                               ' 「排他管理情報を、全クリアしました。」
        OnMenu(Sub(f) f.Close())
        DialogRouter.DispatchByCode("fst2")
        Assert.Equal("", IO.File.ReadAllText(qFtp & "evr/aco/" & qNbx & ".use"))
        Assert.True(IO.Directory.GetFiles("/tmp/standin/mail").Length > nMal)
    End Sub

    <Fact>
    Public Sub J10_LicenceDeleteRemovesTheKeySoTheNextStartIsATrial()
        StartSignedIn()
        ' The pad value is written first so that the licence deletion removes something real. It
        ' holds "1" encoded with mode 2.
        StartupModule.aZza_RegSet()
        Assert.Equal(AppState.q_PwdEnc(2, "1", False), RegValue("pad"))
        OnMenu(Sub(f) f.BtnLix1.PerformClick())
        Answer("BtnYes1")                               ' 「ライセンスを削除しますか？」
        Answer("BtnEnt1")                               ' 「ライセンスを 削除しました。」 (the menu closes)
        DialogRouter.DispatchByCode("fst2")
        Assert.Equal("end", FlowState)
        ' The whole key is gone, not just single values.
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\kob8\app"))
        ' Reading the emptied registry back yields nKndPaid 0, the trial state.
        CallStartup("aZza_RegGet")
        Assert.Equal(0, o0App.nKndPaid)
    End Sub

    <Fact>
    Public Sub J11_LicenceInformationShowsTheLicenceLines()
        StartSignedIn(1, "Pro")
        Dim qMsg As String = Nothing
        OnMenu(Sub(f) f.BtnInf1.PerformClick())
        ' OnForm is enough here, because the action only reads the label and clicks OK; it opens
        ' no further dialog from inside the tick.
        OnForm(Of MessageBoxHelper)(Sub(f)
                                        qMsg = f.MessageLabel.Text
                                        f.BtnEnt1.PerformClick()
                                    End Sub)
        OnMenu(Sub(f) f.Close())
        DialogRouter.DispatchByCode("fst2")
        Assert.Equal(o0App.qLicInf, qMsg)
        Assert.Contains("有料サービス", qMsg)
    End Sub

    <Fact>
    Public Sub J12_PasswordChangeAsksTheCloudAndKeepsTheNewPassword()
        StartSignedIn()
        ' This makes the first prompt's "old1" match the current password.
        o0App.qPwd = "old1"
        OnMenu(Sub(f) f.ChangePasswordButton.PerformClick())
        Dim bWhole = True
        For Each q In {"old1", "new2", "new2"}           ' current, new, new again
            ' A per-iteration local, so each of the three queued handlers types its own entry:
            ' current, new, new again.
            Dim qPwd = q
            OnForm(Of PasswordDialog)(Sub(f)
                                          ' The prompt's right edge within the client width means
                                          ' it is not cut off. bWhole combines this check over all
                                          ' three dialogs.
                                          bWhole = bWhole AndAlso f.MessageLabel.Right <= f.ClientSize.Width   ' the prompt shown whole
                                          f.PasswordBox.Text = qPwd
                                          f.BtnEnt1.PerformClick()
                                      End Sub)
        Next
        Answer("BtnEnt1")                               ' 「パスワードを変更しました。」
        OnMenu(Sub(f) f.Close())
        DialogRouter.DispatchByCode("fst2")
        Assert.True(bWhole)
        Assert.Equal("new2", o0App.qPwd)
        ' The cloud .xpw file holds the new password under mode 1. The registry pwd value is that
        ' result encoded again with mode 2.
        Assert.Equal(AppState.q_PwdEnc(1, "new2", False), IO.File.ReadAllText(qFtp & "evr/aco/" & qNbx & ".xpw"))
        Assert.Equal(AppState.q_PwdEnc(2, AppState.q_PwdEnc(1, "new2", False), False), RegValue("pwd"))
    End Sub

    <Fact>
    Public Sub J27_SharedMessageIsDownloadedEditedAndUploaded()
        StartSignedIn()
        IO.Directory.CreateDirectory(qFtp & "evr/dat/" & qNbx)
        ' The old message is written as Shift_JIS bytes, so the download must decode it with the
        ' same encoding for qOld to match.
        IO.File.WriteAllBytes(qFtp & "evr/dat/" & qNbx & "/kob8x.mes", oSjs.GetBytes("前の伝言"))
        Dim qOld As String = Nothing
        OnMenu(Sub(f) f.BtnMes1.PerformClick())
        OnLater(Of SharedMessageForm)(Sub(f)
                                         ' Lets the form finish loading the downloaded text before
                                         ' TxtMes1 is read.
                                         Application.DoEvents()
                                         qOld = f.TxtMes1.Text
                                         ' Editing is switched on first; the text is then replaced
                                         ' and saved, which uploads it.
                                         f.BtnEdt1.PerformClick()
                                         f.TxtMes1.Text = "明日は休業です"
                                         f.BtnSve1.PerformClick()
                                     End Sub)
        ' The saved notice is answered only when DialogFinished is set, matching whether that
        ' notice appears at all.
        If SqlRowBuilder.LocalSettings.DialogFinished Then Answer("BtnEnt1") ' 「保存しました。」
        OnLater(Of SharedMessageForm)(Sub(f) f.BtnClo1.PerformClick())
        OnMenu(Sub(f) f.Close())
        DialogRouter.DispatchByCode("fst2")
        Assert.Equal("前の伝言", qOld)
        Assert.Equal("明日は休業です", oSjs.GetString(IO.File.ReadAllBytes(qFtp & "evr/dat/" & qNbx & "/kob8x.mes")))
        ' An upload sets qMesDtx, and the registry mes value keeps it under mode 2.
        Assert.NotEqual("", o0App.qMesDtx)
        Assert.Equal(AppState.q_PwdEnc(2, o0App.qMesDtx, False), RegValue("mes"))
    End Sub

    ' --- fst2 MainMenuForm: data administration ------------------------------------------------------------------------------

    <Fact>
    Public Sub J26_GroupNamesAreSavedToTheGroupFile()
        StartSignedIn()
        OnMenu(Sub(f) f.BtnGrx1.PerformClick())
        OnLater(Of GroupNameForm)(Sub(f)
                                     Application.DoEvents()
                                     ' Cell (1, 0) is group 2's name. The assertions read line
                                     ' index 1 of kob8x.grp and q0GrpA(2), so file line n − 1
                                     ' holds group n.
                                     f.GroupSpread.ActiveSheet.SetText(1, 0, "営業部")
                                     f.BtnSve1.PerformClick()
                                 End Sub)
        If SqlRowBuilder.LocalSettings.DialogFinished Then Answer("BtnEnt1") ' 「保存しました。」
        OnLater(Of GroupNameForm)(Sub(f) f.BtnClo1.PerformClick())
        OnMenu(Sub(f) f.Close())
        DialogRouter.DispatchByCode("fst2")
        Assert.Equal("営業部", IO.File.ReadAllLines(Dat("kob8x.grp"), oSjs)(1))
        Assert.Equal("営業部", AppState.q0GrpA(2))
    End Sub

    <Fact>
    Public Sub J21_BackupZipsEachDataFileWithThePasswordIntoADatedFolder()
        StartSignedIn()
        Dim qUsb = NewFolder("usb")
        OnMenu(Sub(f) f.BtnBak1.PerformClick())
        Answer("BtnYes1")                               ' 「まず バックアップ先を指定します。」
        PickFolder(qUsb)
        Answer("BtnEnt1")                               ' 「バックアップを完了いたしました。」
        OnMenu(Sub(f) f.Close())
        DialogRouter.DispatchByCode("fst2")
        Dim qDir = Assert.Single(IO.Directory.GetDirectories(qUsb))
        ' The backup goes into one new subfolder whose name is fourteen digits.
        Assert.Matches("^\d{14}$", IO.Path.GetFileName(qDir))
        ' slots -22 … GroupLimit: kob8x.mes, .grp, .dt1, kob8xtpl.mdb, kob8x000.mdb and one file per group
        Assert.Equal(5 + AppHelpers.o1Max.GroupLimit, IO.Directory.GetFiles(qDir, "kob8x*.zip").Length)
        ' Each zip is named after its file plus .zip, and holds one entry with the plain file
        ' name. The unpacked bytes must equal the live file exactly.
        Using oZip As New ICSharpCode.SharpZipLib.Zip.ZipFile(IO.Path.Combine(qDir, "kob8x001.mdb.zip"))
            oZip.Password = qZipPwd
            Dim oEnt = oZip.GetEntry("kob8x001.mdb")
            Using oInp = oZip.GetInputStream(oEnt), oMem As New IO.MemoryStream
                oInp.CopyTo(oMem)
                Assert.Equal(IO.File.ReadAllBytes(Dat("kob8x001.mdb")), oMem.ToArray())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub J22_RestoreBringsTheZippedFilesBackAndEndsTheProgram()
        StartSignedIn()
        Dim qUsb = NewFolder("restore")
        Dim bOld = IO.File.ReadAllBytes(Dat("kob8x.grp"))
        ' The backup is made before kob8x.grp is changed, so the restore must bring back exactly
        ' bOld.
        Assert.True(ZipExporter.bXc1_ZipFilPak(1, {"", Dat("kob8x.grp")}, qUsb, qZipPwd, "kob8x.grp", "", 0, ""))
        IO.File.WriteAllText(Dat("kob8x.grp"), "changed")
        OnMenu(Sub(f) f.BtnRes1.PerformClick())
        Answer("BtnYes1")                               ' 「まず バックアップ元を指定します。」
        PickFolder(qUsb)
        Answer("BtnEnt1")                               ' 「リストアを完了いたしました。」 (the menu closes)
        DialogRouter.DispatchByCode("fst2")
        Assert.Equal(bOld, IO.File.ReadAllBytes(Dat("kob8x.grp")))
        Assert.Equal("end", FlowState)
    End Sub

    <Fact>
    Public Sub J23_OptimisationCompactsTheDatabasesThroughDbx1AndCopiesThemBack()
        StartSignedIn()
        Using oCon As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Dat("kob8x001.mdb"))
            oCon.Open()
            Using oCmd = oCon.CreateCommand()
                ' A 500 000-byte blob is inserted and then dropped. This leaves free pages that
                ' keep the file large until VACUUM, so a drop of more than 400 000 bytes shows the
                ' compacted file was copied back.
                oCmd.CommandText = "CREATE TABLE Junk(q); INSERT INTO Junk VALUES(zeroblob(500000)); DROP TABLE Junk;"
                oCmd.ExecuteNonQuery()
            End Using
        End Using
        Dim nOld = New IO.FileInfo(Dat("kob8x001.mdb")).Length
        OnMenu(Sub(f) f.BtnPak1.PerformClick())
        Answer("BtnYes1")                               ' 「最適化してよろしいですか？」
        Answer("BtnEnt1")                               ' 「データベース最適化を終了しました。」
        OnMenu(Sub(f) f.Close())
        DialogRouter.DispatchByCode("fst2")
        Assert.True(New IO.FileInfo(Dat("kob8x001.mdb")).Length < nOld - 400000)
        ' TblAax still exists and is empty, so compaction kept the schema and changed no rows.
        Assert.Equal(0L, QueryValue(Dat("kob8x001.mdb"), "SELECT COUNT(*) FROM TblAax"))
    End Sub

    <Fact>
    Public Sub J24_DataFillRefillsMissingFilesFromTheTemplates()
        StartSignedIn()
        ' One group file is removed and kob8x.grp is rewritten, to check that the fill recreates
        ' only missing files and leaves existing ones as they are.
        IO.File.Delete(Dat("kob8x003.mdb"))
        IO.File.WriteAllText(Dat("kob8x.grp"), "kept")
        OnMenu(Sub(f) f.BtnDatF.PerformClick())
        Answer("BtnYes1")                               ' 「…データ補充します。よろしいですか？」
        Answer("BtnEnt1")                               ' 「データ補充を完了しました。」 (the menu closes)
        DialogRouter.DispatchByCode("fst2")
        Assert.True(IO.File.Exists(Dat("kob8x003.mdb")))
        Assert.Equal("kept", IO.File.ReadAllText(Dat("kob8x.grp")))
        Assert.Equal("end", FlowState)
    End Sub

    <Fact>
    Public Sub J25_DataFolderChangeRefusesTheProgramsFoldersStoresTheChosenOneAndFillsIt()
        StartSignedIn()
        Dim qNew = NewFolder("data")
        OnMenu(Sub(f) f.BtnDat1.PerformClick())
        Answer("BtnYes1")                               ' 「データフォルダーを変更しますか？」
        ' Both folders are queued because the picker appears twice: first the program's own datf
        ' folder, which must be refused, then the new folder.
        PickFolder(IO.Path.Combine(AppState.q_AppPth(False), "datf"), qNew)
        Answer("BtnEnt1")                               ' the program's own datf: 「…（ソフト予約済みで）使用できません。」, pick again
        Answer("BtnEnt1")                               ' 「…次の通りに変更しました。」 (the menu closes)
        DialogRouter.DispatchByCode("fst2")
        Assert.Contains("MessageBoxHelper:■ データフォルダー設定 ■", Seen)
        ' The stored path has a trailing backslash added to the chosen folder.
        Assert.Equal(AppState.q_PwdEnc(2, qNew & "\", False), RegValue("fol"))
        Assert.True(IO.File.Exists(IO.Path.Combine(qNew, "kob8x001.mdb")))
        Assert.True(IO.File.Exists(IO.Path.Combine(qNew, "kob8x000.mdb")))
    End Sub

    ' --- main window: groups -------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub J36_GroupChangeTakesTheGroupAndCountsTheOldOne()
        StartSignedIn()
        o0App.bOfflin = False
        ' Queued before the window opens, because the empty-group notice appears while the window
        ' is shown.
        Answer("BtnEnt1")                               ' group 1 is empty: 「データファイルを一つ新規作成します。」
        Dim oFrm = ShowMainWindow()
        Pump(1000)
        OnForm(Of GroupSelectionForm)(Sub(f)
                                          ' Row 2 is group 3.
                                          f.GroupGrid.ActiveSheet.ActiveRowIndex = 2
                                          f.BtnEnt1.PerformClick()
                                      End Sub)
        Answer("BtnEnt1")                               ' group 3 is empty too
        ' This click opens the GroupSelectionForm handled above, so that handler must already be
        ' queued.
        oFrm.GroupButton.PerformClick()
        Pump(1000)
        Assert.Equal(3, o0App.nGrpNow)
        Assert.Equal(AppState.q0GrpA(3), oFrm.GroupLabel.Text)
        ' Group 1's count file gets 1, its single record, and the empty group 3 likewise receives
        ' one record.
        Assert.Equal("1", IO.File.ReadAllText(Dat("kob8x001.grx"), oSjs).Trim())
        Assert.Equal(1L, QueryValue(Dat("kob8x003.mdb"), "SELECT COUNT(*) FROM TblAax"))
        ' The .use file now holds this PC with group 3 as the third field.
        Assert.Contains(o0Sky.qMyPc & vbTab & o0Sky.qMacAdr & vbTab & "3" & vbTab, IO.File.ReadAllText(qFtp & "evr/aco/" & qNbx & ".use"))
        ' The save question is answered only when it will be asked.
        If IsChanged Then Answer("BtnYes1")
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub J37_GroupInformationShowsTheCountsAndTheExactRecountRewritesThem()
        StartSignedIn()
        o0App.bOfflin = False
        ' Group 2 has no records, so the exact recount must replace this 7 with 0.
        IO.File.WriteAllText(Dat("kob8x002.grx"), "7", oSjs)  ' a stale count: group 2 has no records
        Answer("BtnEnt1")                               ' 「データファイルを一つ新規作成します。」
        Dim oFrm = ShowMainWindow()
        Pump(1000)
        Dim qShown As String = Nothing, qExact As String = Nothing
        OnLater(Of GroupFileCountForm)(Sub(f)
                                          Pump(1500)
                                          ' Cell (1, 1) is group 2's count, shown as "count/…". It
                                          ' first shows the stale 7 from the .grx file, and 0
                                          ' after the recount.
                                          qShown = CStr(f.GroupSpread.ActiveSheet.GetValue(1, 1))
                                          f.BtnDtl1.PerformClick()
                                      End Sub)
        Answer("BtnYes1")                               ' 「…厳密に調査します。…よろしいですか？」
        If SqlRowBuilder.LocalSettings.DialogFinished Then Answer("BtnEnt1") ' 「厳密調査いたしました。」
        OnLater(Of GroupFileCountForm)(Sub(f)
                                          qExact = CStr(f.GroupSpread.ActiveSheet.GetValue(1, 1))
                                          f.BtnClo1.PerformClick()
                                      End Sub)
        oFrm.UngroupButton.PerformClick()
        Assert.StartsWith("7/", qShown)
        Assert.StartsWith("0/", qExact)
        Assert.Equal("0", IO.File.ReadAllText(Dat("kob8x002.grx"), oSjs).Trim())
        If IsChanged Then Answer("BtnYes1")
        CloseMainWindow()
    End Sub

    ' --- Sky product: start and end sync -------------------------------------------------------------------------------------

    <Fact>
    Public Sub J19_SkyStartDownloadsTheGroupAndEndUploadsItAndReleasesTheLock()
        ' The Sky product works in the dats folder.
        StartSignedIn(2)
        o0App.bOfflin = False
        Dim qCld = qFtp & "sky/dat/" & qNbx & "/"
        IO.Directory.CreateDirectory(qCld)
        ' The cloud gets the shared files plus group 1's database.
        For Each qFil In {"kob8x000.mdb", "kob8x.dt1", "kob8xtpl.mdb", "kob8x001.mdb"}
            IO.File.Copy(Dat(qFil), qCld & qFil, True)
        Next
        ' The pattern matches kob8x000.mdb through kob8x0xx.mdb. All but 000 are deleted, so the
        ' start must download group 1.
        For Each qFil In IO.Directory.GetFiles(Dat(""), "kob8x0??.mdb")     ' the group files are kept in the cloud only
            If Not qFil.EndsWith("000.mdb") Then IO.File.Delete(qFil)
        Next
        ' aZza_SkyFst is called through reflection; aZza_SkyEnd below is reachable directly.
        CallStartup("aZza_SkyFst")
        Assert.True(IO.File.Exists(Dat("kob8x001.mdb")))
        Assert.Contains(o0Sky.qMyPc & vbTab, IO.File.ReadAllText(qFtp & "sky/aco/" & qNbx & ".use"))
        Using oCon As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Dat("kob8x001.mdb"))
            oCon.Open()
            Using oCmd = oCon.CreateCommand()
                oCmd.CommandText = "INSERT INTO TblAax(qIdz) VALUES('2025010100000001')"
                oCmd.ExecuteNonQuery()
            End Using
        End Using
        StartupModule.aZza_SkyEnd()
        ' The row inserted locally must reach the cloud copy.
        Assert.Equal(1L, QueryValue(qCld & "kob8x001.mdb", "SELECT COUNT(*) FROM TblAax"))
        ' After the end, the local .mdb is gone and a .mdx exists in its place.
        Assert.False(IO.File.Exists(Dat("kob8x001.mdb")))
        Assert.True(IO.File.Exists(Dat("kob8x001.mdx")))
        ' The lock is released by emptying the .use file, not by deleting it.
        Assert.Equal("", IO.File.ReadAllText(qFtp & "sky/aco/" & qNbx & ".use"))
    End Sub
End Class
