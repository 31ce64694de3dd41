Public Class StartupTests
    <Fact>
    Public Sub FreeEditionStartReachesTheMainWindowWithGroupOnesList()
        StartFreeEdition()
        Assert.Equal(0, o0App.nKndPaid)
        Assert.Equal(5, AppHelpers.o1Max.nAasRowS)
        Answer("BtnEnt1")                       ' 「データファイルを一つ新規作成します。」
        Dim oFrm = ShowMainWindow()
        Pump(1500)
        Assert.True(oFrm.Visible)
        Assert.Equal(1, DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount)
        Assert.Equal(1L, QueryValue(DataFile("kob8x001.mdb"), "SELECT COUNT(*) FROM TblAax"))
        If IsChanged Then Answer("BtnYes1")    ' 「保存しますか？」
        CloseMainWindow()
    End Sub
End Class
