' The stand-ins (grid, ribbon, print document, barcode) as the program's own forms and routines use them.
Public Class StandInTests
    Private Shared Function StartMain() As MainForm
        StartFreeEdition()
        Answer("BtnEnt1")                       ' 「データファイルを一つ新規作成します。」
        Dim oFrm = ShowMainWindow()
        Pump(1000)
        Xdo("windowfocus " & oFrm.Handle.ToString())
        Return oFrm
    End Function

    ' Keyboard and mouse as a user's, through the X server (xdotool), while the forms keep processing events.
    Private Shared Sub Xdo(qArgs As String)
        Using oPrc = Process.Start("xdotool", qArgs)
            Do Until oPrc.HasExited
                Pump(20)
            Loop
        End Using
        Pump()
    End Sub

    ' 画面→基本入力, its grid focused on the cell (0-based) the keys typed next go to.
    Private Shared Function EntryGridAt(oFrm As MainForm, nRow As Integer, nCol As Integer) As FarPoint.Win.Spread.FpSpread
        oFrm.OpenButton.PerformClick()
        Pump()
        Dim oXss = DialogRouter.CachedAab1Dialog.MainSpread
        oXss.Focus()
        oXss.ActiveSheet.ActiveRowIndex = nRow : oXss.ActiveSheet.ActiveColumnIndex = nCol
        Return oXss
    End Function

    Private Shared Sub EndMain()
        If IsChanged Then Answer("BtnNo1")     ' 「保存しますか？」
        CloseMainWindow()
        ClearAnswers()
    End Sub

    ' A name typed into 名前1 of the 基本入力 grid raises Change; the row's 登録 button cell reaches the form's
    ' ButtonClicked, whose master registration reads the typed text from the grid (the "XssAab1" branch).
    <Fact>
    Public Sub TypedCellAndButtonCellReachTheEntryFormsHandlers()
        Dim oFrm = StartMain()
        Dim oXss = EntryGridAt(oFrm, 7, 1)
        IsChanged = False
        Xdo("type --delay 20 ""Yamada Taro""") : Xdo("key Return")
        Assert.Equal("Yamada Taro", oXss.ActiveSheet.Cells(7, 1).Text)
        Assert.True(IsChanged)
        oXss.ActiveSheet.ActiveRowIndex = 7 : oXss.ActiveSheet.ActiveColumnIndex = 6
        Xdo("key space")
        Assert.Equal("Yamada Taro" & vbCrLf, QueryValue(DataFile("kob8x000.mdb"), "SELECT qClp FROM TblMas WHERE nKnd = 1008"))
        EndMain()
    End Sub

    ' A click on the ribbon's 基本入力 runs MainForm's handler, which shows the entry window as the active MDI child;
    ' Shift+F12 reaches aaa1_KeyUp, which shows the history window (the name F1 looks its help topic up by).
    <Fact>
    Public Sub RibbonButtonAndShortcutKeyReachMainFormsHandlers()
        Dim oFrm = StartMain()
        oFrm.MainRibbon.SelectedTabIndex = 0
        Pump()
        Dim oBtn = FindControl(oFrm.MainRibbon, "基本入力")
        Dim p = oBtn.PointToScreen(New Point(oBtn.Width \ 2, oBtn.Height \ 2))
        Xdo("mousemove " & p.X & " " & p.Y & " click 1")
        Assert.Equal("aab", AaaKind)
        Assert.Same(DialogRouter.CachedAab1Dialog, oFrm.ActiveMdiChild)
        Assert.False(DialogRouter.CachedAas1Dialog.Visible)
        Assert.False(oFrm.OpenButton.Enabled)
        Xdo("keydown shift key F12 keyup shift")
        Assert.Equal("aah", AaaKind)
        Assert.Equal("aah1", oFrm.ActiveMdiChild.Name)
        EndMain()
    End Sub

    ' F2 on 基本入力's データ種類, then clicks on the ribbon's 管理 tab and its 登録: neither takes the focus, so the cell
    ' editor is still the active control that MainForm's master registration reads, and the typed text is registered.
    <Fact>
    Public Sub RibbonClicksLeaveTheCellEditorToTheMasterRegistration()
        Dim oFrm = StartMain()
        Dim oXss = EntryGridAt(oFrm, 2, 1)
        Xdo("key F2") : Xdo("type --delay 20 ""Bravo""")
        Dim oTbc = oFrm.MainRibbon.Controls.OfType(Of TabControl)().First()
        Dim rc = oTbc.GetTabRect(oTbc.TabPages.Cast(Of TabPage)().ToList().FindIndex(Function(o) o.Text = "管理"))
        Dim p = oTbc.PointToScreen(New Point(rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2))
        Xdo("mousemove " & p.X & " " & p.Y & " click 1")
        Dim oBtn = FindControl(oFrm.MainRibbon, "登録")
        p = oBtn.PointToScreen(New Point(oBtn.Width \ 2, oBtn.Height \ 2))
        Xdo("mousemove " & p.X & " " & p.Y & " click 1")
        Assert.Equal("Bravo" & vbCrLf, QueryValue(DataFile("kob8x000.mdb"), "SELECT qClp FROM TblMas WHERE nKnd = 1003"))
        EndMain()
    End Sub

    ' Text left in a 基本入力 cell editor (no Return) counts for the ribbon's commands, which take no focus: 保存 saves it;
    ' typed into the first record, 後のデータ asks to save it there and shows the second record without the editor.
    <Fact>
    Public Sub TextLeftInTheCellEditorCountsForTheRibbonsCommands()
        Dim oFrm = StartMain()
        Dim oCol = Function(q As String) "" & QueryValue(DataFile("kob8x001.mdb"), "SELECT group_concat(" & q & ", ',') FROM (SELECT " & q & " FROM TblAax ORDER BY qIdz)")
        oFrm.NewButton.PerformClick()
        oFrm.MoveButton1.PerformClick()         ' 最初のデータ
        Dim oXss = EntryGridAt(oFrm, 7, 1)      ' 名前1
        Xdo("type --delay 20 ""Alpha""")
        oFrm.SaveButton2.PerformClick()
        Assert.Equal("Alpha,", oCol("qStr08"))
        Xdo("key Return") : Xdo("type --delay 20 ""Bravo""")                                ' 名前2
        Answer("BtnYes1")                       ' 「保存しますか？」
        oFrm.MoveButton4.PerformClick()         ' 後のデータ
        Assert.Equal("Bravo,", oCol("qStr09"))
        Assert.Null(oXss.EditingControl)
        Assert.Equal("", oXss.ActiveSheet.Cells(8, 1).Text)
        EndMain()
    End Sub

    ' A 履歴入力 date left in its cell editor goes into its own row once for the ribbon's row commands: 行挿入 moves it
    ' down with its row, 行削除 deletes it with its row.
    <Fact>
    Public Sub TextLeftInTheCellEditorStaysInItsRowForTheRowCommands()
        Dim oFrm = StartMain()
        oFrm.NewButton.PerformClick()
        oFrm.AahButton.PerformClick()           ' 履歴入力
        Pump()
        Dim oXss = DialogRouter.CachedAah1Dialog.MainSpread, s = oXss.ActiveSheet
        Dim oDates = Function() String.Join(",", Enumerable.Range(0, 4).Select(Function(n) s.Cells(n, 1).Text))
        s.Cells(0, 1).Text = "2026/10/01"
        oXss.Focus()
        s.ActiveRowIndex = 1 : s.ActiveColumnIndex = 1
        Xdo("type --delay 20 ""2026/10/02""")
        oFrm.InsertButton.PerformClick()        ' 行挿入
        Assert.Equal("2026/10/01,,2026/10/02,", oDates())
        s.ActiveRowIndex = 2 : s.ActiveColumnIndex = 1
        Xdo("type --delay 20 ""2026/10/03""")
        Answer("BtnYes1")                       ' 「行削除を実行してよろしいですか？」
        oFrm.DeleteButton.PerformClick()        ' 行削除
        Assert.Equal("2026/10/01,,,", oDates())
        EndMain()
    End Sub

    ' A table built from given rows on each of two pages is exported as a two-page PDF, with a password when asked.
    <Fact>
    Public Sub TableRowsExportAsPdfPages()
        Dim oXpd As New C1.C1Preview.C1PrintDocument()
        PrintDocumentHelpers.InitializeDocument(oXpd, True, False, "A4縦")
        oXpd.StartDoc()
        For nPge = 1 To 2
            If nPge = 2 Then oXpd.NewPage()
            Assert.True(PrintDocumentHelpers.bXpv_TblFraTxt(oXpd, 3, 2, 20, 20, 20, "40" & vbTab & "60" & vbTab & "60",
                String.Join(vbCrLf, {"5:番号" & vbTab & "5:名前" & vbTab & "5:住所", "6:" & nPge & vbTab & "4:山田 太郎" & vbTab & "4:東京都千代田区"})))
        Next
        oXpd.EndDoc()
        Dim qPdf = IO.Path.Combine(IO.Path.GetTempPath(), "standin-table.pdf"), qPwd = IO.Path.ChangeExtension(qPdf, ".pwd.pdf")
        Assert.True(PrintDocumentHelpers.ExportPdf(oXpd, False, False, qPdf))
        Assert.True(PrintDocumentHelpers.ExportPdfWithPassword(oXpd, False, qPwd, "secret"))
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(qPdf), "/Type\s*/Page\b").Count)
        Assert.DoesNotContain("/Encrypt", IO.File.ReadAllText(qPdf))
        Assert.Contains("/Encrypt", IO.File.ReadAllText(qPwd))
    End Sub

    ' The main window's barcode control draws an EAN-13 and a customer barcode; an EAN-13 text with a wrong check
    ' digit gives bRetSuc False.
    <Fact>
    Public Sub BarcodeImagesForEan13AndCustomerBarcode()
        StartFreeEdition()
        Dim bSuc As Boolean
        Dim qPost = AppState.q_PostBcd("100-0014", "東京都千代田区永田町1丁目7-1")
        Assert.NotNull(AppHelpers.oZzc_BcdImg(2, "4901234567894", bSuc))
        Assert.True(bSuc)
        Assert.NotNull(AppHelpers.oZzc_BcdImg(8, qPost, bSuc))
        Assert.True(bSuc)
        Assert.Null(AppHelpers.oZzc_BcdImg(2, "4901234567890", bSuc))
        Assert.False(bSuc)
    End Sub

    Private Shared Function FindControl(oCtl As Control, qText As String) As Control
        For Each c As Control In oCtl.Controls
            If c.Text = qText AndAlso c.Visible Then Return c
            Dim o = FindControl(c, qText)
            If o IsNot Nothing Then Return o
        Next
        Return Nothing
    End Function
End Class
