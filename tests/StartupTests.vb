Public Class StartupTests
    ' The start-up flow of a new free-edition user up to the main window (J02 and the trial limits), with the cloud start
    ' and exit steps of Main keeping this PC's state on the FTP stand-in (J18; a server of the test's own, so that others'
    ' runs on this PC can't mix in).
    <Fact>
    Public Sub FreeEditionStartReachesTheMainWindowWithGroupOnesList()
        Dim qFtp = HostTests.NewDir("cloud/public_html/kob8/evr/aco", "cloud/public_html/kob8/evr/log")
        Dim qUse = qFtp & "/cloud/public_html/kob8/evr/aco/.use", qLog = qFtp & "/cloud/public_html/kob8/evr/log/.log"
        Dim oSrv = HostTests.Serve("ftp", qFtp)
        Try
            StartFreeEdition()
            Assert.Equal(0, o0App.nKndPaid)
            Assert.Equal(1, o0App.nKndPrd)
            Assert.Equal("hyp", o0App.qEdi)
            Assert.Equal(5, AppHelpers.o1Max.nAasRowS)
            Assert.Equal(1, AppHelpers.o1Max.GroupLimit)
            Assert.StartsWith(o0Sky.qMyPc & vbTab & o0Sky.qMacAdr & vbTab & "1" & vbTab & "0" & vbTab, IO.File.ReadAllText(qUse))
            Answer("BtnEnt1")                       ' 「データファイルを一つ新規作成します。」
            Dim oFrm = ShowMainWindow()
            Pump(1500)
            Assert.True(oFrm.Visible)
            Assert.Equal(1, DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount)
            Assert.Equal(1L, QueryValue(DataFile("kob8x001.mdb"), "SELECT COUNT(*) FROM TblAax"))
            If IsChanged Then Answer("BtnYes1")    ' 「保存しますか？」
            CloseMainWindow()
            HostTests.CallStartup("aZza_EvrEnd")
            Assert.True(bSky_AcsUpl2(z1AppId, 0, ""))
            Assert.Equal("", IO.File.ReadAllText(qUse))
            Assert.Contains(vbTab & z1AppId & vbTab & z1AppVer & vbTab & o0Sky.qMyPc & vbTab, IO.File.ReadAllText(qLog))
        Finally
            HostTests.StopServer(oSrv, qFtp)
        End Try
    End Sub

    ' A new Sky install's first start (paid, product 2, as its registry gives them; set by this test's own call): Main's
    ' settings loads read the Sky data folder dats\ the build lays out, without a file error, before the sign-in.
    <Fact>
    Public Sub SkyFirstStartLoadsTheSettingsFromTheShippedSkyFolder()
        HostTests.CallStartup("aZza_Ini1")
        o0App.nKndPaid = 1 : o0App.nKndPrd = 2
        Answer("BtnEsc1")                           ' 「ファイルエラーがありました。… 再試行しますか？」
        For Each qKnd In {"grp", "lcl", "ini", "hed", "prs", "dt1"}
            Assert.True(RunLoadOperation(qKnd), qKnd)
        Next
        ClearAnswers()
    End Sub

    ' A second copy is refused while the program runs in another process (b_AppOne's lock), and allowed once it has ended.
    <Fact>
    Public Sub SecondInstanceIsRefusedWhileTheFirstRuns()
        Dim qHome = HostTests.NewDir()
        Dim oPsi As New ProcessStartInfo("mono", """" & GetType(StartupModule).Assembly.Location & """") With {.UseShellExecute = False}
        oPsi.EnvironmentVariables("HOME") = qHome
        Dim oPrc = Process.Start(oPsi)
        Try
            For n = 1 To 300                        ' the first copy has taken the lock once it has stored its folder
                If IO.File.Exists(qHome & "/.mono/registry/CurrentUser/software/kob8/zzz/values.xml") Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.False(oPrc.HasExited)
            Assert.False(b_AppOne("stt", z1AppId, z1AppNme, False))
        Finally
            oPrc.Kill()
            oPrc.WaitForExit()
        End Try
        Assert.True(b_AppOne("stt", z1AppId, z1AppNme, False))
        Assert.True(b_AppOne("end", z1AppId, z1AppNme, False))
        IO.Directory.Delete(qHome, True)
    End Sub
End Class
