Imports System.IO
Imports System.Text

' J64–J69: printing, preview, PDF output, print formats, list/history TSV export and history import.
Public Class PrintTests
    ''' <summary>
    ''' Every test writes its output here; StartWithTwoRecords empties it first.
    ''' </summary>
    Private Shared ReadOnly qDir As String = Path.Combine(Path.GetTempPath(), "printtests")

    <Fact>
    Public Sub PrintsTwoRecordsAsLabelsOnThePdfPrinter()
        Dim oFrm = StartWithTwoRecords()
        ' Taken before printing, so that Except finds the one PDF this print adds.
        Dim qOld = Directory.GetFiles(PdfFolder())
        OnForm(Of PrintPreviewForm)(Sub(f)
                                        ' Lets the form finish loading before its settings grid is
                                        ' written.
                                        Pump(500)
                                        GridUtilities.aXss_SetTxt(f.SettingsSpread, 1, 1, "1")
                                        f.BtnPrn1.PerformClick()
                                    End Sub)
        oFrm.PrintButton.PerformClick()
        Dim qNew = WaitForFile(Function() Directory.GetFiles(PdfFolder()).Except(qOld).FirstOrDefault())
        ' Both records fit on one label page; the preview test sets the last label to 12, which
        ' pushes record 2 onto page 2.
        Assert.Equal(1, PageCount(qNew))
        Close()
    End Sub

    ' 印刷 → ＜一覧＞プレビュー: the preview's print button prints the sheet on the default printer, its texts at their size.
    <Fact>
    Public Sub PrintsTheListFromItsPreview()
        Dim oFrm = StartWithTwoRecords()
        Dim qOld = Directory.GetFiles(PdfFolder())
        OnForm(Of PrintPreviewForm)(Sub(f) f.BtnAasI.PerformClick())
        OnForm(Of PrintPreviewDialog)(Sub(d)
                                          Pump(1000)
                                          Dim tb = d.Controls.OfType(Of ToolBar)().First()      ' Mono's toolbar; its first button prints
                                          ' Mono's ToolBar offers no public click, so its
                                          ' protected OnButtonClick is called with args naming the
                                          ' first button, which prints.
                                          tb.GetType().GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(0))})
                                          ' Closing the dialog after printing lets PrintButton's
                                          ' click return to the test.
                                          d.Close()
                                      End Sub)
        oFrm.PrintButton.PerformClick()
        Dim qNew = WaitForFile(Function() Directory.GetFiles(PdfFolder()).Except(qOld).FirstOrDefault())
        Assert.Equal(1, PageCount(qNew))
        Dim oPrc = Process.Start(New ProcessStartInfo("pdftotext", """" & qNew & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.Contains("Suzuki", oPrc.StandardOutput.ReadToEnd())             ' in its cell: 1.4 times too large and far, it is lost
        Close()
    End Sub

    <Fact>
    Public Sub PreviewsThePagesAndWritesThemToAPdfFile()
        Dim oFrm = StartWithTwoRecords()
        Dim qPdf = Path.Combine(qDir, "labels.pdf")
        OnForm(Of PrintPreviewForm)(Sub(f)
                                        Pump(500)
                                        GridUtilities.aXss_SetTxt(f.SettingsSpread, 1, 1, "1")
                                        GridUtilities.aXss_SetTxt(f.SettingsSpread, 1, 4, "12")   ' last label: record 2 goes to page 2
                                        f.PreviewButton.PerformClick()
                                    End Sub)
        OnForm(Of PrintPreviewForm3)(Sub(f)
                                         Pump(1500)
                                         ' The file dialog watcher is started before PdfButton
                                         ' opens the dialog, and the password dialog's handler is
                                         ' queued; left empty, the password gives a plain PDF.
                                         AnswerFileDialog(qPdf)
                                         OnForm(Of PasswordDialog)(Sub(p) p.BtnEnt1.PerformClick())
                                         f.BeginInvoke(Sub()                    ' after this answer, so the next ones can run
                                                           f.PdfButton.PerformClick()
                                                           f.BtnClo1.PerformClick()
                                                       End Sub)
                                     End Sub)
        oFrm.PrintPreviewButton.PerformClick()
        ' Two pages because the last-label setting of 12 moves record 2 onto a second page.
        Assert.Equal(2, PageCount(WaitForFile(Function() If(File.Exists(qPdf), qPdf, Nothing))))
        Close()
    End Sub

    <Fact>
    Public Sub PdfOutputWithAPasswordIsEncrypted()
        Dim oFrm = StartWithTwoRecords()
        Dim qPdf = Path.Combine(qDir, "locked.pdf")
        OnForm(Of PrintPreviewForm)(Sub(f)
                                        Pump(500)
                                        AnswerFileDialog(qPdf)
                                        OnForm(Of PasswordDialog)(Sub(p)
                                                                      ' A non-empty password makes the output encrypted,
                                                                      ' and the check below looks for the /Encrypt key in
                                                                      ' the raw file bytes.
                                                                      p.PasswordBox.Text = "pw"
                                                                      p.BtnEnt1.PerformClick()
                                                                  End Sub)
                                        f.PdfButton.PerformClick()
                                    End Sub)
        oFrm.PrintButton.PerformClick()
        WaitForFile(Function() If(File.Exists(qPdf), qPdf, Nothing))
        Assert.Contains("/Encrypt", Encoding.ASCII.GetString(File.ReadAllBytes(qPdf)))
        Close()
    End Sub

    <Fact>
    Public Sub SavesAChangedPrintFormatThatALaterStartReads()
        Dim oFrm = StartWithTwoRecords()
        OnForm(Of PrintSettingsForm)(Sub(f)
                                         Pump(500)
                                         ' aXss_SetTxt takes column, then row: column 1 of row 2
                                         ' is the format name and row 4 the paper.
                                         GridUtilities.aXss_SetTxt(f.FormatSpread, 1, 2, "Cards")
                                         GridUtilities.aXss_SetTxt(f.FormatSpread, 1, 4, "葉書縦")
                                         f.BeginInvoke(Sub()
                                                           f.BtnSve1.PerformClick()
                                                           f.BtnClo1.PerformClick()
                                                       End Sub)
                                     End Sub)
        ' The done message is shown only when DialogFinished is set, so an answer is queued only
        ' then and none is left over for a later dialog.
        If SqlRowBuilder.LocalSettings.DialogFinished Then Answer("BtnEnt1")    ' 「保存しました。」
        oFrm.PresetsButton.PerformClick()
        ' qClp01 stores one line per grid row, CRLF-separated with tab-separated columns; line
        ' index n holds grid row n+1, so row 2 is qLin(1) and row 4 is qLin(3).
        Dim qLin = CStr(QueryValue(DataFile("kob8x000.mdb"), "SELECT qClp01 FROM TblPrs")).Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal("Cards", qLin(1).Split(vbTab(0))(0))
        Assert.Equal("葉書縦", qLin(3).Split(vbTab(0))(0))
        ' Cleared before reloading, so the profile names checked below come from what was saved
        ' rather than from values still held in memory.
        SqlRowBuilder.ClipboardValues = Nothing
        RunLoadOperation("prs")
        AppHelpers.LoadPrefectureNames()
        Assert.Equal("Cards", StartupModule.ProfileNames(1))
        Close()
    End Sub

    ' 印刷値設定 names its format rows as the print code looks them up (19 to 90 after the items).
    <Fact>
    Public Sub PrintSettingsNamesTheFormatRows()
        Dim oFrm = StartWithTwoRecords(), qHed As String() = Nothing
        OnForm(Of PrintSettingsForm)(Sub(f)
                                         Pump(500)
                                         ' Reads row headers 0 to 96, giving 97 texts; Skip(90)
                                         ' below therefore compares the last seven.
                                         qHed = Enumerable.Range(0, 97).Select(Function(r) f.FormatSpread.ActiveSheet.RowHeader.Cells(r, 0).Text).ToArray()
                                         f.BtnClo1.PerformClick()
                                     End Sub)
        oFrm.PresetsButton.PerformClick()
        Assert.Equal({"共通フォント名", "書式名", "", "用紙", "タック横数（枚）", "タック縦数（枚）"}, qHed.Take(6))
        ' Rows 10 to 18 in order, including the empty header at row 14.
        Assert.Equal({"印刷開始座標", "タック枠", "郵便切手／郵便番号枠", "郵便番号配置", "", "郵便番号前3桁枠", "郵便番号後4桁枠", "行", "データ分類"}, qHed.Skip(10).Take(9))
        Assert.Equal({"出力バーコード", "", "履歴行数", "履歴チェック数", "履歴最後日付", "履歴累計数値", "更新日"}, qHed.Skip(90))
        Close()
    End Sub

    <Fact>
    Public Sub ExportsTheListAsTsvWithItsHeader()
        Dim oFrm = StartWithTwoRecords()
        Dim qFil = Export(Sub() oFrm.DesignButton.PerformClick(), "list.txt")
        Dim qLin = File.ReadAllLines(qFil, Encoding.GetEncoding("shift_jis"))
        ' One header line plus one line per record.
        Assert.Equal(3, qLin.Length)
        Assert.All(qLin, Sub(q) Assert.Equal(72, q.Split(vbTab(0)).Length))
        Assert.Equal("郵便番号", qLin(0).Split(vbTab(0))(3).Trim())
        ' A record's qStrNN field lands in column NN−1: qStr04 and qStr05 of the first record are
        ' columns 3 and 4, and qStr08 of the second ("Suzuki") is column 7.
        Assert.Equal({"100-0001", "Tokyo 1-1"}, qLin(1).Split(vbTab(0)).Skip(3).Take(2))
        Assert.Equal("Suzuki", qLin(2).Split(vbTab(0))(7))
        Close()
    End Sub

    <Fact>
    Public Sub ExportsTheHistoryRowsAsTsv()
        Dim oFrm = StartWithTwoRecords()
        ' Opens the history grid whose cached dialog is written to below.
        oFrm.SaveButton.PerformClick()                                        ' 履歴入力
        Pump()
        Dim oAah = DialogRouter.CachedAah1Dialog.MainSpread
        ' Column 3 of rows 1 and 2 holds the history text, which the export puts in column 2 of
        ' each data line.
        GridUtilities.aXss_SetTxt(oAah, 3, 1, "Visit")
        GridUtilities.aXss_SetTxt(oAah, 3, 2, "Call")
        Dim qFil = Export(Sub() oFrm.DecreaseIndentButton.PerformClick(), "hist.txt")
        Dim qLin = File.ReadAllLines(qFil, Encoding.GetEncoding("shift_jis"))
        Assert.Equal(3, qLin.Length)
        Assert.All(qLin, Sub(q) Assert.Equal(8, q.Split(vbTab(0)).Length))
        Assert.Equal({"Visit", "Call"}, qLin.Skip(1).Select(Function(q) q.Split(vbTab(0))(2)))
        Close()
    End Sub

    <Fact>
    Public Sub ImportsHistoryRowsFromTsvAndSavesThem()
        Dim oFrm = StartWithTwoRecords()
        Dim qFil = Path.Combine(qDir, "in.txt")
        ' Two Shift_JIS lines of seven tab-separated fields, the text third and a number last,
        ' written the way the export reads them back.
        File.WriteAllText(qFil, "False" & vbTab & vbTab & "面談" & vbTab & vbTab & vbTab & vbTab & "1500" & vbCrLf &
                                "False" & vbTab & vbTab & "Call" & vbTab & vbTab & vbTab & vbTab & "20" & vbCrLf, Encoding.GetEncoding("shift_jis"))
        oFrm.SaveButton.PerformClick()                                        ' 履歴入力
        Pump()
        ' Answers are queued in the order the import shows them: format notice, file dialog,
        ' confirmation, then the done message only when DialogFinished is set.
        Answer("BtnEnt1")                                                     ' format notice
        AnswerFileDialog(qFil)
        Answer("BtnYes1")                                                     ' 「インポートしてよろしいですか？」
        If SqlRowBuilder.LocalSettings.DialogFinished Then Answer("BtnEnt1")
        ' Runs the import that uses the answers queued above; its rows land in column 3 of rows 1
        ' and 2.
        oFrm.IncreaseIndentButton.PerformClick()
        Dim oAah = DialogRouter.CachedAah1Dialog.MainSpread
        Assert.Equal({"面談", "Call"}, {GridUtilities.qXss_GetTxt(oAah, 3, 1), GridUtilities.qXss_GetTxt(oAah, 3, 2)})
        ' The imported rows only reach the data file after this save, which the group_concat over
        ' every record then finds.
        oFrm.SaveButton2.PerformClick()
        Pump()
        Assert.Contains("面談", CStr(QueryValue(DataFile("kob8x001.mdb"), "SELECT group_concat(qClpAahStr1) FROM TblAax")))
        Close()
    End Sub

    ' --- helpers ---------------------------------------------------------------------------------------------------
    ' A new free-edition user whose group 1 holds two records, with the main window open.
    Private Function StartWithTwoRecords() As MainForm
        Directory.CreateDirectory(qDir)
        ' Removes the previous test's output so that file checks see only this test's files.
        For Each q In Directory.GetFiles(qDir) : File.Delete(q) : Next
        StartFreeEdition()
        Using oCon As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DataFile("kob8x001.mdb"))
            oCon.Open()
            For Each oRec In {({"1000000000000001", "100-0001", "Tokyo 1-1", "Yamada"}), ({"1000000000000002", "530-0001", "Osaka 2-2", "Suzuki"})}
                Using oCmd = oCon.CreateCommand()
                    oCmd.CommandText = "INSERT INTO TblAax (qIdz, qStr04, qStr05, qStr08) VALUES (@a, @b, @c, @d)"
                    ' "abcd"(i) gives the characters a to d, naming the parameters @a to @d in the
                    ' order of the record's four values.
                    For i = 0 To 3 : oCmd.Parameters.AddWithValue("@" & "abcd"(i), oRec(i)) : Next
                    oCmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Dim oFrm = ShowMainWindow()
        ' Gives the main window time to load the two new records before the test clicks anything.
        Pump(1500)
        Return oFrm
    End Function

    ' Runs an export from the ribbon: its notice, DataExportForm (folder, file, header), its done message.
    Private Function Export(oClick As Action, qName As String) As String
        ' Answers the export's notice, which appears before DataExportForm.
        Answer("BtnEnt1")
        OnForm(Of DataExportForm)(Sub(f)
                                      Pump(500)
                                      GridUtilities.aXss_SetTxt(f.ExportGrid, 1, 1, qDir)
                                      GridUtilities.aXss_SetTxt(f.ExportGrid, 1, 2, qName)
                                      ' Row 3 is the header check box, which gives the exports
                                      ' their first line of column names.
                                      GridUtilities.aXss_SetChk(f.ExportGrid, 1, 3, True)
                                      f.BtnEnt1.PerformClick()
                                  End Sub)
        If SqlRowBuilder.LocalSettings.DialogFinished Then Answer("BtnEnt1")
        ' The click comes last, because the answers and the form handler must be queued before the
        ' export starts.
        oClick()
        Return Path.Combine(qDir, qName)
    End Function

    ' Mono's file dialog: types the path into its file-name box and presses Open/Save.
    Private Sub AnswerFileDialog(qPath As String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Polls every 200 ms until Mono's file dialog, a visible form whose
                               ' type is named DialogForm, is open.
                               Dim oDia = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "DialogForm")
                               If oDia Is Nothing Then Return
                               ' Stopped before the dialog is answered, so the tick does not fire
                               ' again while the button click runs.
                               t.Stop()
                               ' The editable (DropDown) combo box is the file-name box; the
                               ' button is found by its English text Open or Save.
                               Dim oCbo = oDia.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                               oCbo.Text = qPath
                               Dim oBtn = oDia.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save")
                               oBtn.PerformClick()
                           End Sub
        t.Start()
    End Sub

    Private Function WaitForFile(oFind As Func(Of String)) As String
        Dim q As String = Nothing
        For i = 1 To 100
            q = oFind()
            ' A file counts only when it is non-empty; the extra 500 ms pump gives the writer time
            ' to finish before the file is read.
            If q IsNot Nothing AndAlso FileLen(q) > 0 Then Pump(500) : Return q
            Pump(200)
        Next
        ' After 100 tries (about 20 seconds of pumping) the test fails here if nothing was found;
        ' an empty file that was found is returned as it is.
        Assert.NotNull(q)
        Return q
    End Function

    Private Function PageCount(qPdf As String) As Integer
        ' Import mode opens the file read-only, which is enough to count its pages.
        Return PdfSharp.Pdf.IO.PdfReader.Open(qPdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount
    End Function

    Private Sub Close()
        ' The exit prompt is answered only when there are unsaved changes, so no answer is left
        ' queued for the next test.
        If IsChanged Then Answer("BtnYes1")
        CloseMainWindow()
        ClearAnswers()
    End Sub
End Class
