Imports System.Reflection
Imports Mono.Data.Sqlite

' J28 コンバージョン: version 5, 6 and 7 data sets in the old layouts (SQLite files made here from the columns
' ConversionJob reads) converted through ConversionForm's buttons into the data folder.
Public Class ConversionTests
    ''' <summary>
    ''' The qIdz given to the single TblIni, TblHed and, for version 7, TblMas row that the tests
    ''' write.
    ''' </summary>
    Private Const zIdz As String = "1000000000000000"
    ''' <summary>
    ''' Column specs in MakeTable's syntax: space-separated names, each typed by its first letter. A
    ''' trailing "start-end" expands to a run padded to the start's digit count, so "qStr01-36"
    ''' gives qStr01 to qStr36 and "qClpAahStr1-4" gives qClpAahStr1 to qClpAahStr4.
    ''' </summary>
    Private Const zAax5 As String = "qIdz qStr01-36 qClpStr nDte01-12 qDte01-12 qClpDte dNum01-12 qClpNum bChk01-12 qClpChk qClpOboNor qClpOboCld " &
        "nXpdRowS qClpXpdStr qClpXpdDte qClpXpdNum qClpXpdChk nAahRowS nAahChkS nAahDteLast dAahNum2 qClpAahChk qClpAahDte qClpAahStr1-4 " &
        "qClpAahNum1-2 qExt qExtX nUpdDte nUpdTme"
    ''' <summary>
    ''' Names such as qClpAas1 and qClpHed2 have no dash, so they stay single columns.
    ''' </summary>
    Private Const zHed5 As String = "qIdz nCla qClpAas1 qClpHed1 qClpIme qClpAas2 qClpHed2 qClpNumKta qClpNumCma qClpAahDsp qClpAahHed qClpAahIme qClpAahKta qClpAahCma"
    ''' <summary>
    ''' Version 6 record layout: qClpObo1-2 takes the place of version 5's qClpOboNor/qClpOboCld,
    ''' and bExtX, nExtX and jExtX add BIT, INTEGER and CURRENCY columns.
    ''' </summary>
    Private Const zAax6 As String = "qIdz qStr01-36 qClpStr nDte01-12 qClpDte dNum01-12 qClpNum bChk01-12 qClpChk qClpObo1-2 qOboX nXpdRowS qClpXpdStr " &
        "qClpXpdDte qClpXpdNum qClpXpdChk qXpdX nAahRowS nAahChkS nAahDteLast qAahDteLast dAahSum qClpAahChk qClpAahDte qClpAahStr1-4 " &
        "qClpAahNum qClpAahSum bExtX nExtX jExtX qExt qExtX nUpdDte nUpdTme qUpdDte"
    Private Const zHed6 As String = "qIdz nCla qClpStrUse qClpStrNme qClpStrIme qClpDteUse qClpDteNme qClpNumUse qClpNumNme qClpNumKta qClpNumCma qClpChkUse " &
        "qClpChkNme bUseHstRowS bUseHstChkS bUseHstDteLast bUseHstSum qHstRowS qHstChkS qHstDteLast qHstSum bUseUpd qUpd bUseAahChk bUseAahDte " &
        "bUseAahStr1-4 bUseAahNum bUseAahSum qAahChk qAahDte qAahStr1-4 qAahNum qAahSum bImeAahStr1-4 nKtaAahNum nKtaAahSum bCmaAahNum bCmaAahSum " &
        "bUseXpdRow bUseXpdStr bUseXpdDte bUseXpdNum bUseXpdChk qXpdStr qXpdDte qXpdNum qXpdChk bImeXpdStr nKtaXpdNum bCmaXpdNum nHedNot nHedBcd " &
        "nHedZipZ1 nHedAdrZ1 nHedAdr2 nHedAdr3 nHedZipZ2 nHedAdrZ2 nHedNme1-3 nHedMal nHedUrl nHedTel nHedSkd nHedAge nHedYearS nUpdDte nUpdTme"

    ''' <summary>
    ''' Trailing "/" because callers append file names directly. The conversion reads qOld, while
    ''' qStg holds files that ZipEach packs into qOld.
    ''' </summary>
    Private ReadOnly qOld As String = IO.Path.Combine(IO.Path.GetTempPath(), "cnv-old") & "/"
    Private ReadOnly qStg As String = IO.Path.Combine(IO.Path.GetTempPath(), "cnv-stg") & "/"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with both folders empty and
    ''' no leftover old files get picked up.
    ''' </summary>
    Public Sub New()
        For Each q In {qOld, qStg}
            If IO.Directory.Exists(q) Then IO.Directory.Delete(q, True)
            IO.Directory.CreateDirectory(q)
        Next
    End Sub

    ' --- old layouts: a table from a column list (type by prefix, "qStr01-36" = a numbered run), rows as name/value pairs
    Private Sub MakeTable(qFil As String, qTbl As String, qSpec As String)
        ' The regex takes a lazy non-digit prefix and two numbers. Names without a range fail the
        ' match and are added unchanged.
        Dim oCols As New List(Of String)
        For Each q In qSpec.Split(" "c)
            Dim m = Text.RegularExpressions.Regex.Match(q, "^(\D+?)(\d+)-(\d+)$")
            If Not m.Success Then oCols.Add(q) : Continue For
            For n = CInt(m.Groups(2).Value) To CInt(m.Groups(3).Value)
                oCols.Add(m.Groups(1).Value & n.ToString.PadLeft(m.Groups(2).Value.Length, "0"c))
            Next
        Next
        ' Every column gets a default, so AddRow can set only some columns and the rest read '' or
        ' 0. A name whose first letter is not a key here throws when the CREATE statement is
        ' built.
        Dim qTyp = New Dictionary(Of Char, String) From {{"q"c, "TEXT DEFAULT ''"}, {"n"c, "INTEGER DEFAULT 0"}, {"d"c, "DOUBLE DEFAULT 0"},
                                                        {"b"c, "BIT DEFAULT 0"}, {"j"c, "CURRENCY DEFAULT 0"}}
        ' Opening the SQLite connection creates the file if it does not exist yet, so the first
        ' MakeTable on a path makes the database.
        Exec(qFil, "CREATE TABLE " & qTbl & " (" & String.Join(",", oCols.Select(Function(c) "[" & c & "] " & qTyp(c(0)))) & ")")
    End Sub

    Private Sub AddRow(qFil As String, qTbl As String, ParamArray oNv() As Object)
        Dim qCol As New List(Of String)
        For n = 0 To oNv.Length - 1 Step 2
            qCol.Add(CStr(oNv(n)))
        Next
        Exec(qFil, "INSERT INTO " & qTbl & " ([" & String.Join("],[", qCol) & "]) VALUES (" & String.Join(",", qCol.Select(Function(c, i) "@p" & i)) & ")",
             Enumerable.Range(0, qCol.Count).Select(Function(i) oNv(i * 2 + 1)).ToArray())
    End Sub

    Private Sub Exec(qFil As String, qSql As String, Optional oVal() As Object = Nothing)
        Using oCon As New SqliteConnection("Data Source=" & qFil)
            oCon.Open()
            Using oCmd = oCon.CreateCommand()
                oCmd.CommandText = qSql
                If oVal IsNot Nothing Then
                    For i = 0 To oVal.Length - 1
                        oCmd.Parameters.AddWithValue("@p" & i, oVal(i))
                    Next
                End If
                oCmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' Each file of qStg into its own password zip in qOld, named as the version's archives are.
    Private Sub ZipEach(qPwd As String, oNme As Func(Of String, String))
        ' oNme maps the staged file name to the archive name: without extension for version 6, the
        ' full file name for version 7. A failed pack fails the test here.
        For Each q In IO.Directory.GetFiles(qStg)
            Assert.True(ZipExporter.bXc1_ZipFilPak(1, {"", q}, qOld, qPwd, oNme(IO.Path.GetFileName(q)), "", 0, ""))
        Next
    End Sub

    ' The folder browser of AppState.q_FolRef answers with qFol.
    Private Sub PickFolder(qFol As String)
        ' The form is matched by its runtime type name. Its non-public owner field leads back to
        ' the FolderBrowserDialog, so SelectedPath is set before OK closes the form.
        Dim oMatch As Func(Of Form, Boolean) = Function(f) f.GetType().Name = "DialogForm"
        Dim oAct As Action(Of Form) = Sub(f)
                                          Dim oDlg = DirectCast(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), FolderBrowserDialog)
                                          oDlg.SelectedPath = qFol
                                          f.DialogResult = DialogResult.OK
                                      End Sub
        ' Enqueue is non-public on TestSupport, so it is reached by reflection. The pair is queued
        ' alongside the Answer entries that RunConversion adds in turn.
        GetType(TestSupport).GetMethod("Enqueue", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {oMatch, oAct})
    End Sub

    ' ConversionForm (cnv1) with oClick's buttons clicked and the answers given in turn (a path = the folder picked),
    ' until the form closes.
    Private Sub RunConversion(oClick As Action(Of ConversionForm), ParamArray qAns() As String)
        ' OnForm's callback only posts the clicks, so they run later from the form's own message
        ' loop.
        OnForm(Of ConversionForm)(Sub(f) f.BeginInvoke(New MethodInvoker(Sub() oClick(f))))   ' posted: its dialogs get answered
        For Each q In qAns
            ' A leading "/" marks a folder path such as qOld, which goes to PickFolder. Anything
            ' else is a button name for Answer.
            If q.StartsWith("/") Then PickFolder(q) Else Answer(q)
        Next
        ' Every answer is queued before this call because the form is modal and the call returns
        ' only after it closes.
        DialogRouter.DispatchByCode("cnv1")
        ' Answers left unused are dropped so they cannot reach a later dialog or test.
        ClearAnswers()
    End Sub

    ' StartPaidEdition, with the paid data folder date\ filled from tpl\ as Main does for nKndPrd 1 (bZzc_DatFill).
    Private Sub StartPaid()
        StartPaidEdition()
        ' The paid data folder is removed and recreated so that files converted in an earlier test
        ' cannot satisfy this test's assertions.
        If IO.Directory.Exists(PaidFile("")) Then IO.Directory.Delete(PaidFile(""), True)
        IO.Directory.CreateDirectory(PaidFile(""))
        Assert.True(bZzc_DatFill(AppState.q_AppPth(True) & DataFolderE))
    End Sub

    Private Function PaidFile(qName As String) As String
        ' PaidFile("") is the data folder itself, which StartPaid clears.
        Return IO.Path.Combine(AppState.q_AppPth(False), "date", qName)
    End Function

    Private Function Grp() As String
        ' Read as code page 932 so that the Japanese group names compare as text.
        Return IO.File.ReadAllText(PaidFile("kob8x.grp"), Text.Encoding.GetEncoding(932))
    End Function

    <Fact>
    Public Sub Version5FolderConvertsRecordsItemNamesMastersAndGroupNames()
        StartPaid()
        ' kob5x000.mdb carries the settings (TblIni's group names, TblHed's item names) and
        ' kob5x002.mdb the records, which end up in kob8x002.mdb.
        MakeTable(qOld & "kob5x000.mdb", "TblIni", "qIdz qClpGrpNme")
        AddRow(qOld & "kob5x000.mdb", "TblIni", "qIdz", zIdz, "qClpGrpNme", "営業部" & vbCrLf & "総務部")
        MakeTable(qOld & "kob5x000.mdb", "TblHed", zHed5)
        AddRow(qOld & "kob5x000.mdb", "TblHed", "qIdz", zIdz, "nCla", 1, "qClpHed1", "氏名" & vbCrLf & "会社名", "qClpAas1", "True" & vbCrLf & "True")
        MakeTable(qOld & "kob5x002.mdb", "TblAax", zAax5)
        AddRow(qOld & "kob5x002.mdb", "TblAax", "qIdz", "0000000000000007", "qStr01", "山田太郎", "nDte01", 20240102, "qDte01", "2024/01/02",
               "dNum01", 1500.5, "bChk01", True, "dAahNum2", 7, "qClpOboNor", "メモ")
        ' Only qStr01 is set, so this second record checks that defaulted columns convert too,
        ' giving the count of 2.
        AddRow(qOld & "kob5x002.mdb", "TblAax", "qIdz", "0000000000000008", "qStr01", "鈴木花子")
        ' Masters are encoded with q_PwdEnc kind 1. Per the nKnd=1001 assertion, the rows
        ' "1<TAB>東京" become "東京<TAB>": the number column is dropped, and the second file's rows
        ' follow a "▼旧クラス2" line.
        IO.File.WriteAllText(qOld & "kob5xm100101.msx", q_PwdEnc(1, "1" & vbTab & "東京" & vbCrLf & "2" & vbTab & "大阪" & vbCrLf, False))
        IO.File.WriteAllText(qOld & "kob5xm100102.msx", q_PwdEnc(1, "1" & vbTab & "札幌", False))

        ' The folder picked is qOld, then BtnYes1 and BtnEnt1 answer the next two dialogs in turn.
        RunConversion(Sub(f) f.BtnFol1.PerformClick(), qOld, "BtnYes1", "BtnEnt1")

        Dim qNew = PaidFile("kob8x002.mdb")
        Assert.Equal(2L, QueryValue(qNew, "SELECT COUNT(*) FROM TblAax"))
        Assert.Equal(1500.5, QueryValue(qNew, "SELECT dNum01 FROM TblAax WHERE qStr01='山田太郎'"))
        ' Version 5's qClpOboNor lands in qClpObo1, and qClpHed1 becomes qClpStrNme.
        Assert.Equal("メモ", QueryValue(qNew, "SELECT qClpObo1 FROM TblAax WHERE qStr01='山田太郎'"))
        Assert.Equal("氏名" & vbCrLf & "会社名", QueryValue(PaidFile("kob8x000.mdb"), "SELECT qClpStrNme FROM TblHed"))
        Assert.Equal("東京" & vbTab & vbCrLf & "大阪" & vbTab & vbCrLf & "▼旧クラス2" & vbTab & vbCrLf & "札幌" & vbTab & vbCrLf,
                     QueryValue(PaidFile("kob8x000.mdb"), "SELECT qClp FROM TblMas WHERE nKnd=1001"))
        Assert.Equal("営業部" & vbCrLf & "総務部", Grp())
        Assert.Equal("2", IO.File.ReadAllText(PaidFile("kob8x002.grx")))
        ' FlowState "end" is checked here after a full run. The tests without data, or with a
        ' refused lookup, check that it is not.
        Assert.Equal("end", FlowState)
    End Sub

    <Fact>
    Public Sub Version6ZipsConvertThroughTheirPassword()
        StartPaid()
        ' Rows are number, key and name. Each source line yields its name plus CRLF, so the
        ' trailing CRLF's empty line adds the final extra CRLF that Grp is expected to hold.
        b_FilDioO(qStg & "kob6x.grp", "1" & vbTab & "a" & vbTab & "東京支店" & vbCrLf & "2" & vbTab & "b" & vbTab & "大阪支店" & vbCrLf, 0, "")
        MakeTable(qStg & "kob6x000.mdb", "TblHed", zHed6)
        AddRow(qStg & "kob6x000.mdb", "TblHed", "qIdz", zIdz, "nCla", 1, "qClpStrNme", "顧客名" & vbCrLf & "電話", "qHstRowS", "行数", "nHedTel", 2)
        MakeTable(qStg & "kob6x000.mdb", "TblMas", "qIdz nKnd nCla qClp")
        ' The two masters are classes 1 and 3 of kind 1002. After conversion, class 3 follows a
        ' "▼旧クラス3" line, which in this layout has no tab.
        AddRow(qStg & "kob6x000.mdb", "TblMas", "nKnd", 1002, "nCla", 1, "qClp", "1" & vbTab & "赤" & vbCrLf & "2" & vbTab & "青")
        AddRow(qStg & "kob6x000.mdb", "TblMas", "nKnd", 1002, "nCla", 3, "qClp", "1" & vbTab & "緑")
        MakeTable(qStg & "kob6x001.mdb", "TblAax", zAax6)
        ' nDte01 20230405 is expected back as qDte01 "2023/04/05". jExtX exercises the CURRENCY
        ' column.
        AddRow(qStg & "kob6x001.mdb", "TblAax", "qIdz", "0000000000000001", "qStr01", "佐藤一郎", "nDte01", 20230405, "jExtX", 12.5, "qClpObo2", "予定")
        ' The password is read from ConversionJob's non-public static z2PwdMdb6, so the zips carry
        ' the same password the job uses to open them.
        ZipEach(CStr(GetType(ConversionJob).GetField("z2PwdMdb6", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)),
                Function(q) IO.Path.GetFileNameWithoutExtension(q))

        RunConversion(Sub(f) f.BtnFol1.PerformClick(), qOld, "BtnYes1", "BtnEnt1")

        Dim qNew = PaidFile("kob8x001.mdb")
        Assert.Equal(1L, QueryValue(qNew, "SELECT COUNT(*) FROM TblAax"))
        Assert.Equal("2023/04/05", QueryValue(qNew, "SELECT qDte01 FROM TblAax WHERE qStr01='佐藤一郎'"))
        Assert.Equal("予定", QueryValue(qNew, "SELECT qClpObo2 FROM TblAax WHERE qStr01='佐藤一郎'"))
        Assert.Equal("顧客名" & vbCrLf & "電話", QueryValue(PaidFile("kob8x000.mdb"), "SELECT qClpStrNme FROM TblHed"))
        Assert.Equal(2L, QueryValue(PaidFile("kob8x000.mdb"), "SELECT nHedTel FROM TblHed"))
        Assert.Equal("赤" & vbTab & vbCrLf & "青" & vbTab & vbCrLf & "▼旧クラス3" & vbCrLf & "緑" & vbTab & vbCrLf,
                     QueryValue(PaidFile("kob8x000.mdb"), "SELECT qClp FROM TblMas WHERE nKnd=1002"))
        Assert.Equal("東京支店" & vbCrLf & "大阪支店" & vbCrLf & vbCrLf, Grp())
        ' Program paths use backslashes. No extracted file may remain in the temporary folder
        ' after the conversion.
        Assert.Empty(IO.Directory.GetFiles(o0App.qFolTmp.Replace("\", "/")))
    End Sub

    ' A version 7 set (the current layout under kob7x names) in qDir: one record, item names, a master, group names.
    Private Sub MakeVersion7(qDir As String)
        For Each q In {"tpl", "000", "001"}
            ' The current templates are copied under kob7x names, so a version 7 set has exactly
            ' the current layout.
            IO.File.Copy(IO.Path.Combine(AppState.q_AppPth(False), "tpl", "kob8x" & q & ".mdb"), qDir & "kob7x" & q & ".mdb")
        Next
        AddRow(qDir & "kob7x001.mdb", "TblAax", "qIdz", "1000000000000005", "qStr01", "高橋", "dNum02", 42)
        AddRow(qDir & "kob7x000.mdb", "TblHed", "qIdz", zIdz, "qClpStrNme", "名前" & vbCrLf & "住所")
        AddRow(qDir & "kob7x000.mdb", "TblMas", "qIdz", zIdz, "nKnd", 1003, "nRowS", 1, "qClp", "金" & vbTab & vbCrLf)
        b_FilDioO(qDir & "kob7x.grp", "1" & vbTab & "a" & vbTab & "本社" & vbCrLf & "2" & vbTab & "b" & vbTab & "支社", 0, "")
    End Sub

    Private Sub AssertVersion7Converted()
        Assert.Equal(42.0, QueryValue(PaidFile("kob8x001.mdb"), "SELECT dNum02 FROM TblAax WHERE qStr01='高橋'"))
        Assert.Equal("名前" & vbCrLf & "住所", QueryValue(PaidFile("kob8x000.mdb"), "SELECT qClpStrNme FROM TblHed"))
        Assert.Equal("金" & vbTab & vbCrLf, QueryValue(PaidFile("kob8x000.mdb"), "SELECT qClp FROM TblMas WHERE nKnd=1003"))
        Assert.Equal("本社" & vbCrLf & "支社" & vbCrLf, Grp())
        ' The grx file holds "1", against "2" for the version 5 set whose records sit in file 002.
        Assert.Equal("1", IO.File.ReadAllText(PaidFile("kob8x001.grx")))
    End Sub

    <Fact>
    Public Sub Version7ZipsFromAFolderAreCopiedOntoTheCurrentFiles()
        StartPaid()
        MakeVersion7(qStg)
        ' Archives are named by the full file name, as the folder conversion expects for version
        ' 7.
        ZipEach("<MDB7_PASSWORD>", Function(q) q)
        RunConversion(Sub(f) f.BtnFol1.PerformClick(), qOld, "BtnYes1", "BtnEnt1")
        AssertVersion7Converted()
    End Sub

    <Fact>
    Public Sub Version7OfThisPcIsTakenFromTheFolderItsRegistryNames()
        StartPaid()
        MakeVersion7(qOld)
        ' FetchKob7Button finds the version 7 folder through these kob7 registry values, with the
        ' folder encoded by q_PwdEnc kind 2.
        b_Reg(2, "kob7", "zzz", "app", "1", 0, "")
        b_Reg(2, "kob7", "app", "fol", q_PwdEnc(2, qOld, False), 0, "")
        Try
            RunConversion(Sub(f) f.FetchKob7Button.PerformClick(), "BtnYes1", "BtnEnt1")
        Finally
            ' The kob7 key is removed even on failure, since WithoutOldDataNothingIsConverted
            ' expects no previous version on this PC.
            b_RegDel("kob7", 0, "")
        End Try
        AssertVersion7Converted()
    End Sub

    <Fact>
    Public Sub WithoutOldDataNothingIsConverted()
        StartPaid()
        ' The file length is taken before the run, to show kob8x000.mdb is left untouched.
        Dim nLen = New IO.FileInfo(PaidFile("kob8x000.mdb")).Length
        RunConversion(Sub(f)
                          f.FetchKob7Button.PerformClick()                ' no previous version on this PC: told so
                          f.BtnFol1.PerformClick()                        ' a folder without old files: asked to pick again (No)
                          f.BtnClo1.PerformClick()
                      End Sub, "BtnEnt1", qOld, "BtnNo1")
        Assert.Contains(Seen, Function(q) q.EndsWith("■ コンバージョン ■"))
        Assert.NotEqual("end", FlowState)
        Assert.Equal(0L, QueryValue(PaidFile("kob8x001.mdb"), "SELECT COUNT(*) FROM TblAax"))
        Assert.Equal(nLen, New IO.FileInfo(PaidFile("kob8x000.mdb")).Length)
    End Sub

    <Fact>
    Public Sub CloudBackupStopsAtTheRefusedAccountLookup()
        StartPaid()
        ' Seen is cleared so the counts below cover only this test's dialogs.
        Seen.Clear()
        RunConversion(Sub(f)
                          f.EverCustomerNoText.Text = "7012/345" : f.TxtPwdE.Text = "pw" : f.TxtMalE.Text = "a@example.com"
                          f.BtnBak1.PerformClick()                        ' a number that is no single backup folder name
                          f.EverCustomerNoText.Text = "7012345"
                          ' The second click, with a plain customer number, gets past that check
                          ' and reaches the cloud lookup.
                          f.BtnBak1.PerformClick()
                          f.BtnClo1.PerformClick()
                      End Sub, "BtnYes1", "BtnEnt1", "BtnYes1", "BtnEnt1")
        ' Exactly one of each title appears: the first click stops at the number check and the
        ' second at the cloud error.
        Assert.Equal(1, Seen.Where(Function(q) q.EndsWith("■ 顧客番号相違 ■")).Count)
        Assert.Equal(1, Seen.Where(Function(q) q.EndsWith("■ クラウドエラー ■")).Count)
        Assert.Contains(Seen, Function(q) q.EndsWith("■ クラウドエラー ■"))
        Assert.NotEqual("end", FlowState)
        ' A backup that fails must leave no files in the temporary folder.
        Assert.Empty(IO.Directory.GetFiles(o0App.qFolTmp.Replace("\", "/")))
        Assert.Equal(0L, QueryValue(PaidFile("kob8x001.mdb"), "SELECT COUNT(*) FROM TblAax"))
    End Sub
End Class
