' Moves TblAax records of the current group's Access database between disk and the FarPoint Spread
' sheets of the app's dialogs. It deletes selected records together with their sheet rows, binds
' the filtered and sorted table to the result sheet, and loads one record's packed strings into
' the entry and summary sheets. Smaller helpers read the shared header file and the group file
' into module state, write a group's count file, and fetch a qIdz value. Every routine returns
' True on success; on failure it returns an error number and text through ByRef arguments, jumping
' to an Ex1 label before returning.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Drawing.Printing
Imports System.Text

Partial Module SqlRowBuilder

#Region "F | Zzf_... 別｜スプシ出力"

    ''' <summary>
    ''' Deletes the records keyed qIdzA(1) to qIdzA(nIdzS) from TblAax inside one transaction, then
    ''' removes sheet rows nRowA(1) to nRowA(nIdzS) from the result sheet. Both arrays are read from
    ''' index 1, so index 0 is ignored. The sheet is touched only after the commit and the close
    ''' both succeed, so a failed delete leaves the grid unchanged. With nIdzS = 0, nothing is
    ''' deleted and an empty transaction is committed.
    ''' </summary>
    Private Function bZzf_FilDel(ByVal nGrpNow As Integer, ByVal nIdzS As Integer, ByVal qIdzA() As String, ByVal nRowA() As Integer,
                                 ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean

        Dim bRet As Boolean = False
        Dim qBasNme As String = ""

        qBasNme = GetDataFolder() & GetFileName("bas", nGrpNow)  '集計データ保存用

        Dim o1Ttn As OleDb.OleDbTransaction = Nothing   '「OleDb」は、FileSystemObjectと名前空間かぶる。

        Dim o1Mdb As New OleDb.OleDbConnection, o1Cmd As New OleDb.OleDbCommand
        Try
            If Not bMdb_Open(o1Mdb, qBasNme, "DB_PASSWORD", nRetErr, qRetErr) Then GoTo Ex1
            With o1Cmd
                .Connection = o1Mdb
                ' The transaction is attached to the command before any execute, since OleDb
                ' refuses to run a command on a connection with a pending transaction unless the
                ' command carries it.
                o1Ttn = o1Mdb.BeginTransaction()
                .Transaction = o1Ttn
                .CommandType = CommandType.Text
                '
                For ii As Integer = 1 To nIdzS
                    .CommandText = "DELETE FROM TblAax WHERE [qIdz]=?;"
                    ' Clearing each pass keeps exactly one value bound to the single positional ?
                    ' placeholder. Without it, the second pass would carry two parameters.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@qIdz", qIdzA(ii))
                    .ExecuteNonQuery()
                Next
                '
                o1Ttn.Commit()
                .Dispose()
            End With
            If Not bMdb_Close(o1Mdb, nRetErr, qRetErr) Then GoTo Ex1
        Catch ex As Exception : Dim o1Err As ErrObject = Err()   '当て逃げ対策
            nRetErr = o1Err.Number : qRetErr = o1Err.Description : o1Err = Nothing : GoTo Ex1
        End Try

        With CachedAas1Dialog

            .ResultSpread.SuspendLayout()

            ' Removing from the last entry backward means deleting a later row never shifts the
            ' index of a row still to be removed, provided nRowA lists rows in ascending order.
            For ii As Integer = nIdzS To 1 Step -1
                aXss_RowEdt(.ResultSpread, "del", nRowA(ii), 1, Nothing)
            Next

            .ResultSpread.ResumeLayout()

        End With

        bRet = True

Ex1:

        ' Reached on success and on every failure. Rollback runs only when bRet is False. If the
        ' failure came before BeginTransaction, o1Ttn is Nothing, and the exception from using it
        ' is absorbed by the empty Catch, as is one from rolling back a transaction that was
        ' already committed before the close failed.
        Try
            With o1Ttn
                If Not bRet Then .Rollback()
                .Dispose()
            End With
        Catch ex As Exception
        End Try
        o1Mdb.Dispose()

        Return bRet

    End Function


    ''' <summary>
    ''' Reads the first two lines of the shared data file as integers into o1Add.HeaderElement1 and
    ''' HeaderElement2. A missing file is not an error: the method returns True and leaves both
    ''' values as they were.
    ''' </summary>
    Private Function LoadHeaderFile(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        Dim bRet As Boolean = False
        Dim bChk As Boolean = False
        Dim qFilNme As String = ""

        qFilNme = GetDataFolder() & GetFileName("bas", -11) '共有データファイル

        ' b_Dir1 reports in bChk whether the file exists. Only a failure of the check itself makes
        ' this method return False here.
        If Not b_Dir1(qFilNme, bChk, nRetErr, qRetErr) Then GoTo Ex1

        If Not bChk Then
            bRet = True : GoTo Ex1
        End If

        'doset-設定情報ファイル-

        Dim o1Sr As IO.StreamReader = Nothing
        Try
            ' The file is decoded as Shift_JIS. CInt raises a conversion error on a line that is
            ' not numeric, while a missing line comes back from ReadLine as Nothing, which CInt
            ' turns into 0.
            o1Sr = New IO.StreamReader(qFilNme, System.Text.Encoding.GetEncoding("shift_jis"))

            o1Add.HeaderElement1 = CInt(o1Sr.ReadLine())       'TYPE_STR_HED要素数
            o1Add.HeaderElement2 = CInt(o1Sr.ReadLine())      '拡張性を持たせるダミー項目

            o1Sr.Close() : o1Sr.Dispose() : o1Sr = Nothing

        Catch ex As Exception

            ' Error 13 is the VB type-mismatch error a non-numeric line produces. It is treated as
            ' success with no message, so a value assigned before the bad line stays and the other
            ' keeps its old value.
            If Err().Number = 13 Then       '最新のファイルでない事が考えられる場合

                bRet = True : GoTo Ex1

            Else

                q0Msg = "ご使用PCで、軽微なファイルエラーがありました。" & vbCrLf & vbCrLf &
                    "そのまま無視して続行しても、あまり問題ありません。" & vbCrLf & vbCrLf &
                    "無視して、続行しますか？" & vbCrLf & "（無視しない場合、エラー内容の確認と再試行を選べます）" : q0Ttl = "■ ファイルエラー ■"

                ' Any other error asks the user whether to ignore it. Only a result of 2 copies
                ' the error into the outputs and returns False; every other answer falls out of
                ' the Catch to bRet = True.
                Dim nRet As Integer = MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True)
                If nRet = 2 Then Dim o1Err As ErrObject = Err() : nRetErr = o1Err.Number : qRetErr = o1Err.Description : o1Err = Nothing : GoTo Ex1

            End If

        Finally
            ' Finally also runs when the Catch jumps to Ex1, so the reader is released on each
            ' path. After a normal read it is already Nothing.
            If o1Sr IsNot Nothing Then o1Sr.Dispose()
        End Try


        bRet = True

Ex1:
        Return bRet

    End Function


    ''' <summary>
    ''' Same existence check and error handling as LoadHeaderFile, but the file's lines fill
    ''' q0GrpA(1) to q0GrpA(999) in order. A file shorter than 999 lines leaves the remaining
    ''' entries Nothing, because ReadLine returns Nothing at end of stream. Lines past the 999th are
    ''' never read.
    ''' </summary>
    Private Function LoadGroupFile(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        Dim bRet As Boolean = False
        Dim bChk As Boolean = False
        Dim qFilNme As String = ""

        qFilNme = GetDataFolder() & GetFileName("bas", -21)

        If Not b_Dir1(qFilNme, bChk, nRetErr, qRetErr) Then GoTo Ex1

        If Not bChk Then
            bRet = True : GoTo Ex1
        End If

        'doset-設定情報ファイル-

        Try
            Dim o1Sr As New IO.StreamReader(qFilNme, System.Text.Encoding.GetEncoding("shift_jis"))

            ' q0GrpA needs an upper bound of at least 999. A smaller array raises an index error,
            ' which is not error 13 and so reaches the message box.
            For ii As Integer = 1 To 999
                q0GrpA(ii) = o1Sr.ReadLine()
            Next

            o1Sr.Close() : o1Sr.Dispose() : o1Sr = Nothing

        Catch ex As Exception

            If Err().Number = 13 Then       '最新のファイルでない事が考えられる場合

                bRet = True : GoTo Ex1

            Else

                q0Msg = "ご使用PCで、軽微なファイルエラーがありました。" & vbCrLf & vbCrLf &
                    "そのまま無視して続行しても、あまり問題ありません。" & vbCrLf & vbCrLf &
                    "無視して、続行しますか？" & vbCrLf & "（無視しない場合、エラー内容の確認と再試行を選べます）" : q0Ttl = "■ ファイルエラー ■"

                Dim nRet As Integer = MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True)
                If nRet = 2 Then Dim o1Err As ErrObject = Err() : nRetErr = o1Err.Number : qRetErr = o1Err.Description : o1Err = Nothing : GoTo Ex1

            End If


        End Try


        bRet = True

Ex1:
        Return bRet

    End Function

    ''' <summary>
    ''' Writes nFilS as decimal text to the grx file of group nGrp through b_FilDioO and passes its
    ''' result and error details straight back.
    ''' </summary>
    Private Function WriteGroupFile(ByVal nGrp As Integer, ByVal nFilS As Integer,
                                 ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean

        Dim bRet As Boolean = False

        If Not b_FilDioO(GetDataFolder() & GetFileName("grx", nGrp), nFilS.ToString, nRetErr, qRetErr) Then GoTo Ex1

        bRet = True

Ex1:
        Return bRet

    End Function


    ''' <summary>
    ''' Opens group nGrpNow's database, asks GenerateUniqueId for a key string over TblAax's [qIdz]
    ''' column, and returns it as a Decimal converted by j_Cchg.
    ''' </summary>
    Private Function ReadIdzFromDb(ByVal nGrpNow As Integer, ByRef jRetIdz As Decimal,
                                 ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean

        Dim bRet As Boolean = False
        Dim qRetIdz As String = "", qBasNme As String = ""

        qBasNme = GetDataFolder() & GetFileName("bas", nGrpNow)

        Dim o1Mdb As New OleDb.OleDbConnection
        Try
            If Not bMdb_Open(o1Mdb, qBasNme, "DB_PASSWORD", nRetErr, qRetErr) Then GoTo Ex1

            If Not GenerateUniqueId(o1Mdb, "TblAax", "[qIdz]", qRetIdz, nRetErr, qRetErr) Then GoTo Ex1

            ' jRetIdz is assigned before the close, so a close failure returns False with jRetIdz
            ' already overwritten.
            jRetIdz = j_Cchg(qRetIdz)

            If Not bMdb_Close(o1Mdb, nRetErr, qRetErr) Then GoTo Ex1

        Catch ex As Exception : Dim o1Err As ErrObject = Err() '当て逃げ対策
            nRetErr = o1Err.Number : qRetErr = o1Err.Description : o1Err = Nothing : GoTo Ex1
        End Try

        bRet = True

Ex1:
        ' The connection is disposed on every path, including when the open fails.
        o1Mdb.Dispose()
        Return bRet

    End Function

#End Region


#Region "F | 予実表｜読込"

    ''' <summary>
    ''' Fills a DataSet with the TblAax rows picked by the current search and schedule SQL fragments
    ''' and sort order, then binds it to the result sheet field by field. The numeric columns are
    ''' then formatted from header settings. The DataSet remains the sheet's DataSource after the
    ''' method returns.
    ''' </summary>
    Private Function LoadListSheet(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        Dim bRet As Boolean = False
        Dim qBasNme As String = "", qSql As String = "", qSrt As String = "", qCndtn As String = ""
        Dim bDisp(0) As Boolean, nColmn(0) As Integer

        qBasNme = GetDataFolder() & GetFileName("bas", o0App.nGrpNow)
        ' qSrt and the SqlText fragments of SearchState and ScheduleState are appended as plain
        ' text after FROM TblAax. Each must therefore carry its own leading keyword and spacing;
        ' empty fragments give an unfiltered, unsorted select.
        qSrt = qZzf_SrtStr()
        qCndtn = "Provider=Microsoft.JET.OLEDB.4.0;data source=" & qBasNme & ";Jet OLEDB:Database Password=DB_PASSWORD;"

        '順方向
        qSql = "SELECT * FROM TblAax" & AppHelpers.SearchState.SqlText & AppHelpers.ScheduleState.SqlText & qSrt & ";"

        Try
            Dim o1Mdb As New OleDb.OleDbConnection(qCndtn)
            Dim o1Dst As New DataSet
            Dim o1Dta As New OleDb.OleDbDataAdapter(qSql, o1Mdb)

            ' Fill opens the closed connection itself and closes it again when done, which is why
            ' the connection is never opened explicitly here.
            o1Dta.Fill(o1Dst, "TblAax")


            With CachedAas1Dialog.ResultSpread

                .SuspendLayout()

                Dim sht1 As SheetView = .ActiveSheet
                ' With automatic columns off, only the fields bound below reach the sheet. Unbound
                ' sheet columns, such as 0, 77 to 79 and 81 to 83, receive no data.
                sht1.AutoGenerateColumns = False
                sht1.DataSource = o1Dst

                '■ 準備項目

                sht1.BindDataColumn(1, "qStr01")
                sht1.BindDataColumn(2, "qStr02")
                sht1.BindDataColumn(3, "qStr03")
                sht1.BindDataColumn(4, "qStr04")
                sht1.BindDataColumn(5, "qStr05")
                sht1.BindDataColumn(6, "qStr06")
                sht1.BindDataColumn(7, "qStr07")
                sht1.BindDataColumn(8, "qStr08")
                sht1.BindDataColumn(9, "qStr09")
                sht1.BindDataColumn(10, "qStr10")
                sht1.BindDataColumn(11, "qStr11")
                sht1.BindDataColumn(12, "qStr12")
                sht1.BindDataColumn(13, "qStr13")
                sht1.BindDataColumn(14, "qStr14")
                sht1.BindDataColumn(15, "qStr15")
                sht1.BindDataColumn(16, "qStr16")
                sht1.BindDataColumn(17, "qStr17")
                sht1.BindDataColumn(18, "qStr18")
                sht1.BindDataColumn(19, "qStr19")
                sht1.BindDataColumn(20, "qStr20")
                sht1.BindDataColumn(21, "qStr21")
                sht1.BindDataColumn(22, "qStr22")
                sht1.BindDataColumn(23, "qStr23")
                sht1.BindDataColumn(24, "qStr24")
                sht1.BindDataColumn(25, "qStr25")
                sht1.BindDataColumn(26, "qStr26")
                sht1.BindDataColumn(27, "qStr27")
                sht1.BindDataColumn(28, "qStr28")
                sht1.BindDataColumn(29, "qStr29")
                sht1.BindDataColumn(30, "qStr30")
                sht1.BindDataColumn(31, "qStr31")
                sht1.BindDataColumn(32, "qStr32")
                sht1.BindDataColumn(33, "qStr33")
                sht1.BindDataColumn(34, "qStr34")
                sht1.BindDataColumn(35, "qStr35")
                sht1.BindDataColumn(36, "qStr36")

                ' Sheet columns 1 to 36 take the 36 text fields, and 37 to 48 take the 12 date
                ' fields. The same 36/12/12/12 split of text, date, number and check values
                ' reappears when LoadClipboardRecord fills the entry sheet.
                sht1.BindDataColumn(37, "qDte01")                   '１２項目
                sht1.BindDataColumn(38, "qDte02")
                sht1.BindDataColumn(39, "qDte03")
                sht1.BindDataColumn(40, "qDte04")
                sht1.BindDataColumn(41, "qDte05")
                sht1.BindDataColumn(42, "qDte06")
                sht1.BindDataColumn(43, "qDte07")
                sht1.BindDataColumn(44, "qDte08")
                sht1.BindDataColumn(45, "qDte09")
                sht1.BindDataColumn(46, "qDte10")
                sht1.BindDataColumn(47, "qDte11")
                sht1.BindDataColumn(48, "qDte12")

                sht1.BindDataColumn(49, "dNum01")                   '１２項目
                sht1.BindDataColumn(50, "dNum02")
                sht1.BindDataColumn(51, "dNum03")
                sht1.BindDataColumn(52, "dNum04")
                sht1.BindDataColumn(53, "dNum05")
                sht1.BindDataColumn(54, "dNum06")
                sht1.BindDataColumn(55, "dNum07")
                sht1.BindDataColumn(56, "dNum08")
                sht1.BindDataColumn(57, "dNum09")
                sht1.BindDataColumn(58, "dNum10")
                sht1.BindDataColumn(59, "dNum11")
                sht1.BindDataColumn(60, "dNum12")

                '■ チェック項目

                sht1.BindDataColumn(61, "bChk01")                   '１２項目
                sht1.BindDataColumn(62, "bChk02")
                sht1.BindDataColumn(63, "bChk03")
                sht1.BindDataColumn(64, "bChk04")
                sht1.BindDataColumn(65, "bChk05")
                sht1.BindDataColumn(66, "bChk06")
                sht1.BindDataColumn(67, "bChk07")
                sht1.BindDataColumn(68, "bChk08")
                sht1.BindDataColumn(69, "bChk09")
                sht1.BindDataColumn(70, "bChk10")
                sht1.BindDataColumn(71, "bChk11")
                sht1.BindDataColumn(72, "bChk12")

                '■ 計算項目

                sht1.BindDataColumn(73, "nAahRowS")
                sht1.BindDataColumn(74, "nAahChkS")
                sht1.BindDataColumn(75, "qAahDteLast")
                sht1.BindDataColumn(76, "dAahSum")

                '■ ＤＴＡ 項目

                sht1.BindDataColumn(80, "qUpdDte")

                '■ REC

                sht1.BindDataColumn(84, "qIdz")

                '並べ替えて、隠しちゃえば良いから問題ない

                Call AppHelpers.LoadHeaderArrays(3, 45, b0DmyA, q0DmyA, b0DmyA, nColmn, bDisp)

                '

                With CachedAas1Dialog

                    ' The format column numbers here sit one above the bound indexes of dNum01 to
                    ' dNum12 (49 to 60), nAahRowS and nAahChkS (73, 74) and dAahSum (76). They
                    ' line up only if aXss_FmtNum counts columns from 1.
                    For ii As Integer = 50 To 61
                        ' Maps ii from 50 to 61 onto 1 to 12 (ii = 50 gives 1, ii = 61 gives 12)
                        ' to pick each column's display flag and digit count. Both arrays are
                        ' declared with one element, so LoadHeaderArrays must leave them reaching
                        ' index 12.
                        Dim nFmrCol As Integer = ii - 50 + 1
                        aXss_FmtNum(.ResultSpread, ii, -1, bDisp(nFmrCol), True, True, True, nColmn(nFmrCol), False, 0.0, 0.0, False)
                    Next

                    aXss_FmtNum(.ResultSpread, 74, -1, True, True, True, True, 0, False, 0.0, 0.0, False)
                    aXss_FmtNum(.ResultSpread, 75, -1, True, True, True, True, 0, False, 0.0, 0.0, False)
                    ' The summary total takes its comma flag and digit count from CurrentHeader
                    ' rather than from the header arrays.
                    aXss_FmtNum(.ResultSpread, 77, -1, CurrentHeader.CommaAahTotal, True, True, True, CurrentHeader.KetaAahTotal, False, 0.0, 0.0, False)

                End With

                .ResumeLayout()

            End With

            o1Mdb.Close()

        Catch ex As Exception : Dim o1Err As ErrObject = Err() '当て逃げ対策
            nRetErr = o1Err.Number : qRetErr = o1Err.Description : o1Err = Nothing : GoTo Ex1
        End Try


        bRet = True

Ex1:
        Return bRet

    End Function

    ''' <summary>
    ''' Loads the record selected in the result sheet into the entry dialog and the summary dialog.
    ''' Its columns hold packed strings that aXss_SetClp spreads over cell ranges. If no row matches
    ''' the key, RecNow keeps its initial values and those are what the dialogs show. The database
    ''' is closed before any dialog is filled, so all UI work uses data already in memory.
    ''' </summary>
    Private Function LoadClipboardRecord(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        Dim bRet As Boolean = False, bChk As Boolean = False
        Dim nXssRow As Integer = 0, nNowRow As Integer = 0, nNowCol As Integer = 0, nExiRow As Integer = 0
        Dim qFilPng As String = ""
        Dim qBasNme As String = "", qIdzNow As String = "", qSql As String = ""
        ' The temporary image name is built from the current date and time, so each load copies to
        ' its own file unless two fall in the same time stamp.
        Dim qPicImg As String = o0App.qFolTmp & n_Dte("now") & n_Tme("now") & ".png"

        Dim RecNow As New AaxStr


        qBasNme = GetDataFolder() & GetFileName("bas", o0App.nGrpNow)
        '
        qIdzNow = qXss_Idz(CachedAas1Dialog.ResultSpread, 0, 0)  '詳細表示欄に復元する為にも収得して置く
        CachedAaa1Dialog.IdLabel.Text = qIdzNow    'これを判定に使うので残す
        '
        qSql = "SELECT * FROM TblAax WHERE [qIdz]=?;"

        Dim o1Mdb As New OleDb.OleDbConnection
        Dim o1Dtr As OleDb.OleDbDataReader = Nothing
        Try
            Dim o1Cmd As New OleDb.OleDbCommand

            If Not bMdb_Open(o1Mdb, qBasNme, "DB_PASSWORD", nRetErr, qRetErr) Then GoTo Ex1
            With o1Cmd
                .Connection = o1Mdb
                .CommandText = qSql
                .CommandType = CommandType.Text
                .Parameters.AddWithValue("@qIdz", qIdzNow)
                o1Dtr = .ExecuteReader()
                If o1Dtr.Read Then
                    ' CStr and CInt raise an error on a DBNull field, which ends the method
                    ' through the Catch with that error returned. TrimEnd strips only trailing
                    ' padding.
                    RecNow.qClpStr = CStr(o1Dtr("qClpStr")).TrimEnd
                    RecNow.ClipboardDate = CStr(o1Dtr("qClpDte")).TrimEnd
                    RecNow.ClipboardAmount = CStr(o1Dtr("qClpNum")).TrimEnd
                    RecNow.ClipboardCheck = CStr(o1Dtr("qClpChk")).TrimEnd
                    RecNow.ClipboardOther1 = CStr(o1Dtr("qClpObo1")).TrimEnd
                    RecNow.ClipboardOther2 = CStr(o1Dtr("qClpObo2")).TrimEnd
                    RecNow.nXpdRowS = CInt(o1Dtr("nXpdRowS"))
                    RecNow.qClpXpdStr = CStr(o1Dtr("qClpXpdStr")).TrimEnd
                    RecNow.ClipboardExpandDate = CStr(o1Dtr("qClpXpdDte")).TrimEnd
                    RecNow.ClipboardExpandAmount = CStr(o1Dtr("qClpXpdNum")).TrimEnd
                    RecNow.ClipboardExpandCheck = CStr(o1Dtr("qClpXpdChk")).TrimEnd
                    RecNow.nAahRowS = CInt(o1Dtr("nAahRowS"))
                    RecNow.AahCheckCount = CInt(o1Dtr("nAahChkS"))
                    RecNow.nAahDteLast = CInt(o1Dtr("nAahDteLast"))
                    RecNow.qAahDteLast = CStr(o1Dtr("qAahDteLast")).TrimEnd
                    RecNow.dAahSum = CDbl(o1Dtr("dAahSum"))
                    RecNow.ClipboardAahCheck = CStr(o1Dtr("qClpAahChk")).TrimEnd
                    RecNow.ClipboardAahDate = CStr(o1Dtr("qClpAahDte")).TrimEnd
                    RecNow.qClpAahStr1 = CStr(o1Dtr("qClpAahStr1")).TrimEnd
                    RecNow.qClpAahStr2 = CStr(o1Dtr("qClpAahStr2")).TrimEnd
                    RecNow.qClpAahStr3 = CStr(o1Dtr("qClpAahStr3")).TrimEnd
                    RecNow.qClpAahStr4 = CStr(o1Dtr("qClpAahStr4")).TrimEnd
                    RecNow.ClipboardAahAmount = CStr(o1Dtr("qClpAahNum")).TrimEnd
                    RecNow.ClipboardAahTotal = CStr(o1Dtr("qClpAahSum")).TrimEnd
                    RecNow.UpdateDateText = CStr(o1Dtr("qUpdDte")).TrimEnd
                End If
                o1Dtr.Close()
                .Dispose()
            End With
            If Not bMdb_Close(o1Mdb, nRetErr, qRetErr) Then GoTo Ex1

            With CachedAab1Dialog
                '
                '事前入力有り DTC
                '
                .MainSpread.SuspendLayout()
                ' The 36 text values and the 12 dates, 12 amounts and 12 checks go into ranges of
                ' 36, 12, 12 and 12 cells. The last three occupy consecutive blocks 1 to 12, 13 to
                ' 24 and 25 to 36 of the same line, matching the split bound in LoadListSheet.
                aXss_SetClpFst(.MainSpread, 2, 1, 2, 36, RecNow.qClpStr, False, True)
                aXss_SetClp(.MainSpread, 10, 1, 10, 12, RecNow.ClipboardDate, False, True)
                aXss_SetClp(.MainSpread, 10, 13, 10, 24, RecNow.ClipboardAmount, False, True)
                aXss_SetClp(.MainSpread, 10, 25, 10, 36, RecNow.ClipboardCheck, False, True)
                .MainSpread.ResumeLayout()

                '
                '事後入力有り PNG
                '
                qFilPng = StartupModule.q1FolImg & qIdzNow & "_00.png"
                ' bChk ends True only when the stored image exists and its copy to the temporary
                ' name succeeds; the sheet is then given the copy. In every other case, including
                ' a failed existence check, the left sheet's cell (0,0) is cleared so the previous
                ' record's picture is not left showing.
                If b_Dir1(qFilPng, bChk, 0, "") Then
                    If bChk Then
                        If Not b_FilCpy(True, qFilPng, qPicImg, 0, "") Then
                            bChk = False
                        Else
                            aXss_SetImgFil(.LeftSpread, 1, 1, qPicImg, 2)
                        End If
                    End If
                End If
                '
                If Not bChk Then
                    .LeftSpread.ActiveSheet.SetValue(0, 0, Nothing)
                End If

                '
                '事後入力有り TXT
                '
                .TxtObo1.Text = RecNow.ClipboardOther1
                .TxtObo2.Text = RecNow.ClipboardOther2
                .XpdRowS.Text = RecNow.nXpdRowS.ToString
                .ExtTextBox.Text = RecNow.qClpXpdStr
                .ExtDateBox.Text = RecNow.ClipboardExpandDate
                .ExtNumberBox.Text = RecNow.ClipboardExpandAmount
                .ExtCheckBox.Text = RecNow.ClipboardExpandCheck
                Call AppHelpers.aZzc_AgeYearS()
                aXss_SetTxt(.LeftSpread, 1, 14, "更新日： " & RecNow.UpdateDateText)
                Call AppHelpers.ClearAabChecksAndCount(0)
            End With

            '
            '集計表 XSS
            '
            With CachedAah1Dialog
                .MainSpread.SuspendLayout()
                Call aXss_CelNow(.MainSpread, nNowRow, nNowCol)    'カレントセルは戻すので現在位置を保存する
                With .MainSpread.ActiveSheet
                    ' Dropping to 0 rows before growing back to o1Max.nAahRowS discards every cell
                    ' of the previous record, so rows after this record's nAahRowS come back
                    ' empty. The current cell is saved first and restored once the rows exist
                    ' again.
                    .RowCount = 0   'クリア
                    .RowCount = AppHelpers.o1Max.nAahRowS
                End With
                Call aXss_CelMve(.MainSpread, nNowRow, nNowCol, True, False, False)
                nXssRow = RecNow.nAahRowS                       '可読性の為

                aXss_SetClp(.MainSpread, 1, 1, 1, nXssRow, RecNow.ClipboardAahCheck, False, True)
                aXss_SetClp(.MainSpread, 2, 1, 2, nXssRow, RecNow.ClipboardAahDate, False, True)
                aXss_SetClp(.MainSpread, 3, 1, 3, nXssRow, RecNow.qClpAahStr1, False, True)
                aXss_SetClp(.MainSpread, 4, 1, 4, nXssRow, RecNow.qClpAahStr2, False, True)
                aXss_SetClp(.MainSpread, 5, 1, 5, nXssRow, RecNow.qClpAahStr3, False, True)
                aXss_SetClp(.MainSpread, 6, 1, 6, nXssRow, RecNow.qClpAahStr4, False, True)
                aXss_SetClp(.MainSpread, 7, 1, 7, nXssRow, RecNow.ClipboardAahAmount, False, True)
                aXss_SetClp(.MainSpread, 8, 1, 8, nXssRow, RecNow.ClipboardAahTotal, False, True)
                Call aXss_CelLok(.MainSpread, 8, -1, Nothing)

                Call AppHelpers.UpdateHeaderCheckCount(0)
                ' The date range is read back over all o1Max.nAahRowS rows, not only the record's
                ' own rows, and kept in ClipAahDateChanged.
                ClipAahDateChanged = qXss_GetClp(.MainSpread, 2, 1, 2, AppHelpers.o1Max.nAahRowS, False)

                nExiRow = AppHelpers.nZzc_AahExiRowS()
                ' Moves to the first empty row when one exists. For example, with a maximum of 100
                ' rows and 7 in use, the cursor goes to row 8; with all 100 in use, it stays on
                ' row 100.
                If nExiRow < AppHelpers.o1Max.nAahRowS Then nExiRow = nExiRow + 1
                Call aXss_CelMve(.MainSpread, 1, nExiRow, False, False, False)
                Call AppHelpers.aZzc_AahSum(False)
                .MainSpread.ResumeLayout()
            End With


        Catch ex As Exception : Dim o1Err As ErrObject = Err() '当て逃げ対策
            nRetErr = o1Err.Number : qRetErr = o1Err.Description : o1Err = Nothing : GoTo Ex1
        End Try

        bRet = True

Ex1:
        ' Reached on every path. The reader and connection are released here even when the read or
        ' a dialog step fails.
        If o1Dtr IsNot Nothing Then o1Dtr.Close()
        o1Mdb.Dispose()
        Return bRet

    End Function

#End Region

End Module
