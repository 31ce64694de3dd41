Imports System.Reflection

' The host layer (AppState.NetworkServices, RemoteMessageClient) and the network jobs of fre1, start-up and exit,
' against the shared stand-in servers or, where a test must serve other files, a second server of its own (Serve).
Public Class HostTests
    Private Shared ReadOnly qStandin As String = If(Environment.GetEnvironmentVariable("STANDIN_DIR"), "/tmp/standin")

    ' A second stand-in server ("http" or "ftp") over qDir on a free port; APP_HOST_MAP points that kind of host at it.
    Friend Shared Function Serve(qKnd As String, qDir As String) As Process
        Dim oLsn As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        oLsn.Start()
        Dim nPrt = CType(oLsn.LocalEndpoint, Net.IPEndPoint).Port
        oLsn.Stop()
        Dim qArg = If(qKnd = "http", "-m http.server " & nPrt & " --bind 127.0.0.1 --directory " & qDir,
                      "-m pyftpdlib -i 127.0.0.1 -p " & nPrt & " -w -d " & qDir & " -u ""<FTP_USER>"" -P ""<FTP_PASSWORD>""")
        Dim oPrc = Process.Start(New ProcessStartInfo("/usr/bin/python3", qArg) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        oPrc.BeginOutputReadLine() : oPrc.BeginErrorReadLine()
        For n = 1 To 100
            Try
                Using New Net.Sockets.TcpClient("127.0.0.1", nPrt)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Environment.SetEnvironmentVariable("APP_HOST_MAP", qKnd & "=127.0.0.1:" & nPrt)
        Return oPrc
    End Function

    Friend Shared Sub StopServer(oPrc As Process, qDir As String)
        Environment.SetEnvironmentVariable("APP_HOST_MAP", Nothing)
        oPrc.Kill()
        oPrc.WaitForExit()
        IO.Directory.Delete(qDir, True)
    End Sub

    Friend Shared Function NewDir(ParamArray qSubA() As String) As String
        Dim qDir = IO.Path.Combine(IO.Path.GetTempPath(), "hosts-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(qDir)
        For Each q In qSubA
            IO.Directory.CreateDirectory(IO.Path.Combine(qDir, q))
        Next
        Return qDir
    End Function

    Private Shared Sub PutFile(qDir As String, qRel As String, qTxt As String)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.Combine(qDir, qRel)))
        IO.File.WriteAllText(IO.Path.Combine(qDir, qRel), qTxt)
    End Sub

    Friend Shared Function CallStartup(qName As String) As Object
        Return GetType(StartupModule).GetMethod(qName, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
    End Function

    ' A click that opens a dialog, posted so that it runs after the answering timer's tick (Mono's timers don't tick
    ' again while their own tick runs, so a dialog opened inside it would not be answered).
    Private Shared Sub Click(oBtn As Button)
        oBtn.BeginInvoke(New Action(AddressOf oBtn.PerformClick))
    End Sub

    ' fre1 as Main opens it, with the actions and answers queued before (OnForm/Answer).
    Private Shared Sub RunFre1()
        DialogRouter.DispatchByCode("fre1")
        ClearAnswers()
    End Sub

    '--- the cloud folder, exclusive use and mail ----------------------------------------------------------------------
    <Fact>
    Public Sub UploadThenDownloadRoundTripsThroughTheCloudFolder()
        StartFreeEdition()
        Dim qDir = o0SksA(1).qFtpEvrDat & "rt" & Process.GetCurrentProcess().Id & "/"
        Dim qBak = NewDir()
        Assert.True(bSky_UplFilEch(1, qDir, AppHelpers.GetDataFolder(), "kob8x001.mdb", 0, ""))
        Assert.True(bSky_DwlFilEch(1, qDir, qBak & "/", "kob8x001.mdb", 0, ""))
        Assert.Equal(IO.File.ReadAllBytes(DataFile("kob8x001.mdb")), IO.File.ReadAllBytes(qBak & "/kob8x001.mdb"))
        Dim nErr = 0
        Assert.False(bSky_DwlFilEch(1, qDir, qBak & "/", "none.mdb", nErr, ""))
        Assert.Equal(550, nErr)
        IO.Directory.Delete(qStandin & "/ftp/cloud/public_html/kob8/evr/dat/rt" & Process.GetCurrentProcess().Id, True)
        IO.Directory.Delete(qBak, True)
    End Sub

    <Fact>
    Public Sub ExclusiveUseTakenByOnePcIsSeenByAnotherAndClearedByUseCls()
        StartFreeEdition()
        Dim qNbx = "ex" & Process.GetCurrentProcess().Id, qPc = "", qMe = o0Sky.qMyPc
        Try
            o0Sky.qMyPc = "PC-A"
            Assert.True(bSky_UseSttEnd2(1, qNbx, 2, 3, "", 0, ""))
            o0Sky.qMyPc = "PC-B"
            Assert.Equal(-1, nSky_UseCnf(qNbx, 2, qPc, 0, ""))
            Assert.Equal("PC-A", qPc)
            Assert.Equal(-2, nSky_UseCnf(qNbx, 3, qPc, 0, ""))
            Assert.Equal(1, nSky_UseCnf(qNbx, 1, qPc, 0, ""))
            Assert.True(bSky_UseCls(qNbx, "", 0, ""))
            Assert.Equal(1, nSky_UseCnf(qNbx, 2, qPc, 0, ""))
        Finally
            o0Sky.qMyPc = qMe
            IO.File.Delete(qStandin & "/ftp/cloud/public_html/kob8/evr/aco/" & qNbx & ".use")
        End Try
    End Sub

    <Fact>
    Public Sub MailArrivesInTheSinkWithSubjectAttachmentAndJapaneseBody()
        Dim qTo = "hosts-" & Guid.NewGuid().ToString("N") & "@example.jp"
        Dim qAtt = IO.Path.Combine(NewDir(), "note.txt")
        IO.File.WriteAllText(qAtt, "添付の中身")
        Assert.True(b_MailSend(qTo, "受取 太郎", "", "", z1AdrFrom, z1NmeFrom, "件名：お知らせ", "本文です。" & vbCrLf & "二行目：日本語",
                               SmtpServer, SmtpPort, CredentialUser, CredentialPassword, 1, {"", qAtt}, 0, ""))
        Dim qEml = IO.Directory.GetFiles(qStandin & "/mail").Select(Function(f) IO.File.ReadAllText(f)).Single(Function(t) t.Contains(qTo))
        Dim oSbj = Text.RegularExpressions.Regex.Match(qEml, "^Subject: =\?utf-8\?Q\?([^?]*)\?=", Text.RegularExpressions.RegexOptions.Multiline)
        Dim bSbj = Text.RegularExpressions.Regex.Matches(oSbj.Groups(1).Value, "=(..)|(.)").Cast(Of Text.RegularExpressions.Match)().
                   Select(Function(m) If(m.Groups(1).Success, Convert.ToByte(m.Groups(1).Value, 16), CByte(AscW(m.Value.Replace("_", " ")))))
        Assert.Equal("件名：お知らせ", Text.Encoding.UTF8.GetString(bSbj.ToArray()))
        Dim qPrtA = Text.RegularExpressions.Regex.Matches(qEml, "base64\r\n(?:[^\r\n]+\r\n)*\r\n([A-Za-z0-9+/=]+)").Cast(Of Text.RegularExpressions.Match)().
                    Select(Function(m) Text.Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(1).Value))).ToList()
        Assert.Equal({"本文です。" & vbCrLf & "二行目：日本語", "添付の中身"}, qPrtA)
        Assert.Contains("note.txt", qEml)
        IO.Directory.Delete(IO.Path.GetDirectoryName(qAtt), True)
    End Sub

    '--- the network jobs of fre1, start-up and exit -------------------------------------------------------------------
    ' J03: the account server refuses every lookup; fre1 says so and the install stays a trial.
    <Fact>
    Public Sub PaidSwitchLookupIsRefusedAndTheInstallStaysTrial()
        StartFreeEdition()
        OnForm(Of FreeEditionForm)(Sub(f)
                                       f.TxtBuyE.Text = "E12345"
                                       Click(f.BtnPayE)
                                   End Sub)
        Answer("BtnEnt1")                       ' 「お客様番号相違がありました」
        OnForm(Of FreeEditionForm)(Sub(f) f.BtnEnd1.PerformClick())
        RunFre1()
        Assert.StartsWith("お客様番号相違がありました", q0Msg)
        Assert.Equal(0, o0App.nKndPaid)
        Assert.Equal("", o0App.qNbx)
        Assert.Equal("end", FlowState)
    End Sub

    ' J14: the start-up check goes on when the served version is the current one; ソフト強制更新 fetches the stand-in's
    ' updater into TmpUpx\, starts it with the program's path and ends; the updater waits for the program to end.
    <Fact>
    Public Sub UpdateGoesOnWhenNotNewerAndForceUpdateStartsTheUpdaterAndEnds()
        StartFreeEdition()
        b_FolDel(o0Upx2.qFol, 0, "")
        Assert.False(b_Upx2(UpgradeUrl, UpgradeFile, q_StrLft(z1AppVer, 8, 0), "", o0Upx2, True))
        Assert.False(IO.Directory.Exists(o0Upx2.qFol))
        OnForm(Of FreeEditionForm)(Sub(f) Click(f.BtnUpd1))
        Answer("BtnYes1")                       ' 「強制更新します。よろしいですか？」
        RunFre1()
        Assert.Equal("end", FlowState)
        Assert.True(IO.File.Exists(o0Upx2.qFol & "kob8upd.exe"))
        Threading.Thread.Sleep(2000)
        Dim oUpd = Process.GetProcesses().Where(Function(p) IO.File.Exists("/proc/" & p.Id & "/cmdline") AndAlso
                                                    IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("kob8upd.exe")).ToList()
        Assert.Equal(1, oUpd.Count)               ' still waiting: this process runs the program
        Assert.EndsWith(vbNullChar & q_AppPth(True) & "kob8.exe" & vbNullChar, IO.File.ReadAllText("/proc/" & oUpd(0).Id & "/cmdline"))
        oUpd(0).Kill()
        b_FolDel(o0Upx2.qFol, 0, "")
    End Sub

    ' J15: a newer dictionary in zip.upy is fetched and unpacked beside the program (21); the same one again is not newer.
    <Fact>
    Public Sub NewerPostalDictionaryIsFetchedAndUnpackedBesideTheProgram()
        StartFreeEdition()
        Dim qDir = NewDir("www.vendor.example/upy"), qNew = q_AppPth(True) & "zip40.mde"
        IO.File.Copy(q_AppPth(True) & "zip39.mde", qDir & "/zip40.mde")
        Assert.True(ZipExporter.bXc1_ZipFilPak(1, {"", qDir & "/zip40.mde"}, qDir & "/www.vendor.example/upy/", "<ZIP_PASSWORD>", "zip", "", 0, ""))
        IO.File.Move(qDir & "/www.vendor.example/upy/zip.zip", qDir & "/www.vendor.example/upy/" & ZipFile)
        Dim oSrv = Serve("http", qDir)
        Try
            Assert.Equal(21, n_ZipAdrUpd(z1UpyUrl, ZipFile, q_AppPth(True), 0, ""))
            Assert.Equal(IO.File.ReadAllBytes(qDir & "/zip40.mde"), IO.File.ReadAllBytes(qNew))
            Assert.Equal(0, n_ZipAdrUpd(z1UpyUrl, ZipFile, q_AppPth(True), 0, ""))
        Finally
            StopServer(oSrv, qDir)
            IO.File.Delete(qNew)
        End Try
        Assert.Equal(-1, n_ZipAdrUpd(z1UpyUrl, ZipFile, q_AppPth(True), 0, ""))     ' the shared server offers none
    End Sub

    ' J16: fre1's news box and 「最新情報があります！」 from kob8inf.dat/kob8new.dat, the maintenance notice from kob8mnt.dat.
    <Fact>
    Public Sub Fre1ShowsNewsTheNewMarkAndTheMaintenanceNotice()
        StartFreeEdition()
        Dim qDir = NewDir(), qInf = "", bNew = False, bMnt = False
        PutFile(qDir, "download.example/kob8/kob8inf.dat", "【お知らせ】第二サーバー")
        PutFile(qDir, "download.example/kob8/kob8new.dat", "2099/12/31")
        PutFile(qDir, "maintenance.example/kob8/kob8mnt.dat", "1")
        o0App.qInfNew = "2025/01/01"
        Dim oSrv = Serve("http", qDir)
        Try
            Answer("BtnEnt1")                   ' 「弊社サーバーが、現在メンテナンス中です。」
            OnForm(Of FreeEditionForm)(Sub(f)
                                           qInf = f.TxtInf1.Text : bNew = f.LblNew1.Visible : bMnt = f.MaintenanceNotice.Visible
                                           f.BtnEnd1.PerformClick()
                                       End Sub)
            RunFre1()
        Finally
            StopServer(oSrv, qDir)
        End Try
        Assert.Equal("【お知らせ】第二サーバー", qInf)
        Assert.True(bNew)
        Assert.True(bMnt)
        Assert.Equal("2099/12/31", o0App.qInfNew)
        Assert.Contains(Seen, Function(q) q.EndsWith("■ 弊社サーバーメンテ中 ■"))
    End Sub

    ' J17: 通信速度確認 measures a download from the stand-in and shows it.
    <Fact>
    Public Sub SpeedCheckIsMeasuredAgainstTheStandIn()
        StartFreeEdition()
        OnForm(Of FreeEditionForm)(Sub(f) Click(f.BtnSpd1))
        Answer("BtnEnt1")
        OnForm(Of FreeEditionForm)(Sub(f) f.BtnEnd1.PerformClick())
        RunFre1()
        Assert.Matches("^通信速度（ダウンロード）：[0-9,.]+ KB/秒$", q0Msg)
    End Sub

    ' J18: with the FTP server out of reach, the cloud start step asks to retry; declining ends the flow, a retry that
    ' reaches the server goes on.
    <Fact>
    Public Sub CloudStartStepAsksToRetryAndDecliningEndsTheProgram()
        StartFreeEdition()
        Environment.SetEnvironmentVariable("APP_HOST_MAP", "ftp=127.0.0.1:1")
        Try
            Answer("BtnRty1")
            Answer("BtnEsc1")
            FlowState = ""
            CallStartup("aZza_EvrFst")
            Assert.Equal("end", FlowState)
            OnForm(Of MessageBoxHelper)(Sub(f)
                                            Environment.SetEnvironmentVariable("APP_HOST_MAP", Nothing)
                                            f.BtnRty1.PerformClick()
                                        End Sub)
            FlowState = ""
            CallStartup("aZza_EvrFst")
            Assert.Equal("", FlowState)
        Finally
            Environment.SetEnvironmentVariable("APP_HOST_MAP", Nothing)
        End Try
        Assert.Equal(3, Seen.Skip(Seen.Count - 3).Count(Function(q) q.EndsWith("■ クラウドエラー ■")))
    End Sub

    ' J20: クラウドバックアップ is off in the trial; behind the licence it puts the data files into the backup folder.
    <Fact>
    Public Sub CloudBackupIsBehindTheLicenceAndUploadsTheDataFiles()
        StartFreeEdition()
        Answer("BtnEnt1")
        Assert.False(ShowMainWindow().BackupButton.Enabled)
        If IsChanged Then Answer("BtnYes1")
        CloseMainWindow()
        ClearAnswers()
        StartPaidEdition()
        o0App.bOfflin = False
        o0App.qNbx = "bk" & Process.GetCurrentProcess().Id         ' customer number and server slot of a paid account
        o0App.nSvrNbr = 1
        If IO.Directory.Exists(q_AppPth(True) & DataFolderE) Then IO.Directory.Delete(q_AppPth(True) & DataFolderE, True)
        b_FolMak(q_AppPth(True) & DataFolderE, 0, "")
        AppHelpers.bZzc_DatFill(q_AppPth(True) & DataFolderE)     ' as Main does for a paid Ever install
        Dim qBak = qStandin & "/ftp/cloud/public_html/kob8/evr/bak/" & o0App.qNbx
        Try
            Answer("BtnEnt1")
            Dim oFrm = ShowMainWindow()
            Answer("BtnYes1")                   ' 「今すぐに クラウドバックアップを実行します。」
            Answer("BtnEnt1")                   ' 「クラウドバックアップが成功しました。」
            oFrm.BackupButton.PerformClick()
            Assert.Equal(q_Dte(-1, False, 11), o0App.qCldBak)
            Assert.Contains(qBak & "/kob8x000.mdb.zip", IO.Directory.GetFiles(qBak))
            Assert.Contains(qBak & "/kob8x001.mdb.zip", IO.Directory.GetFiles(qBak))
            If IsChanged Then Answer("BtnYes1")
            CloseMainWindow()
        Finally
            ClearAnswers()
            If IO.Directory.Exists(qBak) Then IO.Directory.Delete(qBak, True)
            o0App.qNbx = "" : o0App.nSvrNbr = 0
        End Try
    End Sub
End Class
