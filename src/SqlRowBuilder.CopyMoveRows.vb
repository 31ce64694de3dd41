' Rearranges and copies header, master and registration data, keeping the on-screen grids and the
' Access data files in step. SyncHeaderSheet and ReplaceMasterRecords take a mapping array nRowA
' in which entry i names the source slot whose contents should end up in slot i. Both snapshot
' every source before writing anything, so exchanging two slots does not overwrite a source that
' is still needed. MoveOrCopyRows copies or moves rows within one group by reading an id base,
' appending grid rows through AppendSheetRows, and then mirroring them in the file through
' CopyRowsInDatabase. New ids run from jIdzBas + 1 in both steps, so the grid and the file agree.
' CopyRowsBetweenDatabases does the same between two group files without appending grid rows, and
' each database routine commits its OleDb transaction only after every row has succeeded.
Option Strict Off
Option Explicit On

Partial Module SqlRowBuilder

#Region "見出し"

#End Region

#Region "編集用ファイル"
#Region "見出"

    '***********************************************************************************************
    '　機能：見出コピーシートNo追加時等のコピー処理を行う
    '　引数：
    '***********************************************************************************************
    Private Function SyncHeaderSheet(ByVal nRowA() As Integer, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Rebuilds the header grid so that name column i takes the contents of name column
        ' nRowA(i), and likewise within the date, numeric and check blocks, then saves the result.
        ' nRowA is indexed 1 to 72 in the order 36 name slots, 12 date, 12 numeric, 12 check. The
        ' return value reflects only RunSaveOperation; nRetErr and qRetErr are never set here.
        Dim bRet As Boolean
        Dim nOfs As Integer
        Dim nRow As Integer
        Dim nCol As Integer
        Dim nRowNow As Integer
        ' Slots 1 to 36 hold each column's rows 3 to 5, and slots 37 to 72 hold each column's rows
        ' from 8 down. A date, numeric or check column c therefore sits at slot 36 + c.
        Dim qClpA(73) As String                             '現シートの見出行を列ごとのコピー情報とする
        bRet = False
        With DialogRouter.CachedAaa1Dialog
            '①現シートの見出行にコピー情報をセットする
            .HeaderSpread.SuspendLayout()
            ' The grid is first loaded from the clipboard strings held in CurrentHeader, so the
            ' snapshot below is taken from those values. Names fill rows 3 to 5 over columns 1 to
            ' 36, dates fill columns 1 to 12, numbers fill columns 13 to 24 and checks fill
            ' columns 25 to 36.
            GridUtilities.aXss_SetClp(.HeaderSpread, 3, 1, 3, 36, CurrentHeader.qClpStrUse, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 4, 1, 4, 36, CurrentHeader.qClpStrNme, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 5, 1, 5, 36, CurrentHeader.qClpStrIme, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 8, 1, 8, 12, CurrentHeader.qClpDteUse, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 9, 1, 9, 12, CurrentHeader.ClipboardDateName, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 8, 13, 8, 24, CurrentHeader.qClpNumUse, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 9, 13, 9, 24, CurrentHeader.ClipboardAmountName, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 10, 13, 10, 24, CurrentHeader.ClipboardAmountKeta, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 11, 13, 11, 24, CurrentHeader.ClipboardAmountComma, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 8, 25, 8, 36, CurrentHeader.qClpChkUse, False, True)
            GridUtilities.aXss_SetClp(.HeaderSpread, 9, 25, 9, 36, CurrentHeader.ClipboardCheckName, False, True)
            .HeaderSpread.ResumeLayout()
            '②現シートの見出行のコピー情報を列ごとに取得する
            For nCol = 1 To 36
                ' nRowNow starts at 0, so this loop fills slots 1 to 36 and the next loop
                ' continues with slots 37 to 72.
                nRowNow += 1
                qClpA(nRowNow) = GridUtilities.qXss_GetClp(.HeaderSpread, 3, nCol, 5, nCol, False)    '名称
            Next
            For nCol = 1 To 36
                nRowNow += 1
                qClpA(nRowNow) = GridUtilities.qXss_GetClp(.HeaderSpread, 8, nCol, 11, nCol, False)   '日付・数値・判定
            Next
            '③編集対象シートの並びに合わせてコピー情報をセットする
            For nRow = 1 To 72
                Select Case nRow
                    Case 37 To 48                                                       '37番目～48番目は日付欄
                        ' Example: nRow 40 gives offset 4 and grid column 4; if nRowA(40) is 7,
                        ' snapshot slot 43, taken from column 7, is pasted into column 4.
                        nOfs = nRow - 36
                        nRowNow = nOfs
                        If nRowA(nRow) <> nOfs Then
                            GridUtilities.aXss_SetClp(.HeaderSpread, 8, nRowNow, 9, nRowNow, qClpA(36 + nRowA(nRow)), False, True)
                        End If
                    Case 49 To 60                                                       '49番目～60番目は数値欄
                        ' Numeric offsets map to grid columns 13 to 24 and snapshot slots 49 to
                        ' 60. For nRow 50 with nRowA(50) equal to 5, slot 53 (column 17) is pasted
                        ' into column 14.
                        nOfs = nRow - 36 - 12
                        nRowNow = 12 + nOfs
                        If nRowA(nRow) <> nOfs Then
                            GridUtilities.aXss_SetClp(.HeaderSpread, 8, nRowNow, 11, nRowNow, qClpA(48 + nRowA(nRow)), False, True)
                        End If
                    Case 61 To 72                                                       '61番目～72番目は判定欄
                        ' Check offsets map to grid columns 25 to 36 and snapshot slots 61 to 72,
                        ' so nRowA entries here are offsets 1 to 12 within the check block.
                        nOfs = nRow - 36 - 24
                        nRowNow = 24 + nOfs
                        If nRowA(nRow) <> nOfs Then
                            GridUtilities.aXss_SetClp(.HeaderSpread, 8, nRowNow, 9, nRowNow, qClpA(60 + nRowA(nRow)), False, True)
                        End If
                    Case Else                                                           '1番目～36番目は名称欄
                        ' Name slots use the grid column number directly and snapshot slots 1 to
                        ' 36, pasting rows 3 to 5.
                        nOfs = nRow
                        nRowNow = nOfs
                        If nRowA(nRow) <> nOfs Then
                            GridUtilities.aXss_SetClp(.HeaderSpread, 3, nRowNow, 5, nRowNow, qClpA(nRowA(nRow)), False, True)

                        End If
                End Select
            Next
            '④　編集後の見出行をコピー情報にセットする
            CurrentHeader.qClpStrUse = GridUtilities.qXss_GetClp(.HeaderSpread, 3, 1, 3, 36, False)
            ' Reading back uses the same ranges as step ①, so each CurrentHeader field receives
            ' the reordered version of what it held.
            CurrentHeader.qClpStrNme = GridUtilities.qXss_GetClp(.HeaderSpread, 4, 1, 4, 36, False)
            CurrentHeader.qClpStrIme = GridUtilities.qXss_GetClp(.HeaderSpread, 5, 1, 5, 36, False)

            CurrentHeader.qClpDteUse = GridUtilities.qXss_GetClp(.HeaderSpread, 8, 1, 8, 12, False)
            CurrentHeader.ClipboardDateName = GridUtilities.qXss_GetClp(.HeaderSpread, 9, 1, 9, 12, False)
            CurrentHeader.qClpNumUse = GridUtilities.qXss_GetClp(.HeaderSpread, 8, 13, 8, 24, False)
            CurrentHeader.ClipboardAmountName = GridUtilities.qXss_GetClp(.HeaderSpread, 9, 13, 9, 24, False)
            CurrentHeader.ClipboardAmountKeta = GridUtilities.qXss_GetClp(.HeaderSpread, 10, 13, 10, 24, False)
            CurrentHeader.ClipboardAmountComma = GridUtilities.qXss_GetClp(.HeaderSpread, 11, 13, 11, 24, False)

            CurrentHeader.qClpChkUse = GridUtilities.qXss_GetClp(.HeaderSpread, 8, 25, 8, 36, False)
            CurrentHeader.ClipboardCheckName = GridUtilities.qXss_GetClp(.HeaderSpread, 9, 25, 9, 36, False)
        End With
        '⑤　設定した対応関係を格納ファイルに書き込む
        If RunSaveOperation("hdx", CurrentHeader, Nothing) Then
            bRet = True
        End If
        ' True only when RunSaveOperation reports success for the hdx save of CurrentHeader.
        Return bRet
    End Function

#End Region
#End Region

#Region "名称"
#Region "マスタ見出コピー更新"
    '****************************************************************************
    '機能：名称表作成時のコピー処理
    '引数：
    '****************************************************************************
    Private Function ReplaceMasterRecords(ByVal qKnd As String, ByVal nRowA() As Integer, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Reorders the master records with nKnd 1001 to 1036, so that kind 1000 + i receives the
        ' nRowS and qClp previously stored under kind 1000 + nRowA(i). qKnd chooses the file: mvj
        ' opens the one in the temporary folder and mvm the one in the data folder. Any other
        ' value returns False without opening anything or setting nRetErr.
        Dim bRet As Boolean

        Dim nFil As Integer
        Dim nRow As Integer

        Dim qMdbFil As String
        Dim qSql As String
        ' Indexed 1 to 36 by master slot. Index 0 is never filled and stays 0, so an nRowA entry
        ' of 0 inserts nothing for that slot.
        Dim nKnd(37) As Integer
        Dim qClp(37) As String
        Dim oTrn As System.Data.OleDb.OleDbTransaction = Nothing
        Dim jCn As New System.Data.OleDb.OleDbConnection
        Dim jDrMas As System.Data.OleDb.OleDbDataReader = Nothing

        Select Case qKnd
            Case "mvj"                                     '見出コピー
                qMdbFil = AppState.o0App.qFolTmp & AppHelpers.GetFileName("bas", 0)
            Case "mvm"                                     'マスタ更新
                qMdbFil = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", 0)
            Case Else
                GoTo SubRtn
        End Select

        Try
            Dim jCm As New System.Data.OleDb.OleDbCommand

            If AccessDbUtil.bMdb_Open(jCn, qMdbFil, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then
                GoTo SubRtn                                 'データベースをオープン
            End If

            With jCm
                .Connection = jCn
                .CommandType = CommandType.Text
                '現在のマスタの内容を読み込む
                For nRow = 1 To 36
                    ' All 36 current records are read before anything is deleted, so each insert
                    ' below can draw from any slot regardless of order. A missing record leaves
                    ' nRowS 0 and qClp empty.
                    qSql = "SELECT * FROM TblMas" & " WHERE [nKnd]=" & 1000 + nRow & ";"
                    .CommandText = qSql
                    jDrMas = .ExecuteReader()
                    If jDrMas.Read Then
                        nKnd(nRow) = CInt(jDrMas.Item("nRowS"))
                        qClp(nRow) = CStr(jDrMas.Item("qClp")).TrimEnd
                    Else
                        nKnd(nRow) = 0
                        qClp(nRow) = ""
                    End If
                    ' The reader is closed on every pass because the next SELECT, and later the
                    ' DELETE and INSERTs, run on the same command and connection.
                    jDrMas.Close()
                Next
                'DELETE文と複数のINSERT文を一括処理
                oTrn = jCn.BeginTransaction()               ' トランザクション オブジェクトを生成
                ' The DELETE and all the INSERTs share one transaction, so a failure part way
                ' rolls the 1001 to 1036 records back to what was read above.
                .Transaction = oTrn
                .CommandText = "DELETE FROM TblMas WHERE [nKnd] BETWEEN 1001 AND 1036 ;"
                .ExecuteNonQuery()
                '指定された行に,マスタのクリップボードをセット処理
                Call AppHelpers.InitMasterData()
                ' Example: if nRowA(2) is 5 and kind 1005 had nRowS 3, a record with kind 1002,
                ' nRowS 3 and kind 1005's qClp is inserted. Mapping two slots to one source writes
                ' that source's data under both kinds.
                For nRow = 1 To 36
                    nFil = nRowA(nRow)
                    ' Only sources with a positive nRowS are written. A slot whose source was
                    ' missing or had nRowS 0 has no record at all after the DELETE.
                    If nKnd(nFil) > 0 Then
                        With MasterBuffer
                            .Kind = 1000 + nRow
                            .nRowS = nKnd(nFil)
                            .Clipboard = qClp(nFil)
                        End With
                        ' MasterBuffer is filled before qZzf_SetSqlMas is called, and the text it
                        ' returns is appended directly after the table name.
                        qSql = qZzf_SetSqlMas()
                        .CommandText = "INSERT INTO TblMas" & qSql & ";"
                        .ExecuteNonQuery()
                    End If
                Next
                '正常終了
                oTrn.Commit()
                .Dispose()
            End With
            If AccessDbUtil.bMdb_Close(jCn, nRetErr, qRetErr) = False Then            'データベースをクローズ
                GoTo SubRtn
            End If

        Catch ex As Exception
            ' Inside the Catch, Err() carries the exception's number and message, which are handed
            ' back through nRetErr and qRetErr; the same pattern recurs in the routines below.
            Dim jErr As ErrObject = Err()
            nRetErr = jErr.Number
            qRetErr = jErr.Description
            jErr = Nothing
            GoTo SubRtn
        End Try
        bRet = True
' Every exit passes here: the reader is closed, and the transaction is rolled back when bRet is
' False and then disposed. If the function left before BeginTransaction, oTrn is Nothing and the
' resulting exception is absorbed by the empty Catch.
SubRtn:
        If jDrMas IsNot Nothing Then jDrMas.Close()
        Try
            With oTrn
                If bRet = False Then
                    .Rollback()
                End If
                .Dispose()
            End With
        Catch ex As Exception

        End Try
        If jCn IsNot Nothing Then jCn.Close()
        Return bRet
    End Function

#End Region
#End Region
#Region "登録更新"
#Region "登録マスタ汎用フィールド更新処理"
    ''' <summary>
    ''' For every row of the registration result grid, cuts the column chosen by nHedTel down to
    ''' digits and spaces and writes the cleaned text back into the grid. It then updates the
    ''' matching TblAax record in the current group's data file with that value and a CRLF-joined
    ''' copy of grid columns 2 to 37. All updates run in one transaction, so an exception on any row
    ''' leaves the file unchanged.
    ''' </summary>
    Private Function NormalizeDigitsToDb(ByVal nHedTel As Integer, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bRet As Boolean

        Dim nCol As Integer
        Dim nRow As Integer
        Dim nRowTtl As Integer                              '最大行数

        Dim qFldMas As String                               'マスタ項目DBフィールド名
        Dim qAsnMas As String
        Dim qMasStr As String                               'マスタ汎用項目と汎用項目補助
        Dim qItmIdz As String
        Dim qSql As String                                  '１行分の更新用のＳＱＬ　ＷＨＥＲＥ条件込み
        Dim qItmNew As String                               '新規の情報
        Dim qItmPrc As String                               '数字を半角に変換後の項目値

        Dim qFolTrn As String
        Dim jCn As System.Data.OleDb.OleDbConnection
        Dim jCm As System.Data.OleDb.OleDbCommand
        Dim oTrn As System.Data.OleDb.OleDbTransaction

        bRet = False
        qAsnMas = "[qStr"
        ' The field name is [qStr, then the text AppState.q_StrRit derives from nHedTel + 100,
        ' then ].
        qFldMas = qAsnMas & AppState.q_StrRit((nHedTel + 100).ToString, 2, 0) & "]" 'マスタ表項目
        '②登録ファイルを読込
        qFolTrn = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", AppState.o0App.nGrpNow)
        oTrn = Nothing
        Try
            jCn = New System.Data.OleDb.OleDbConnection
            jCm = New System.Data.OleDb.OleDbCommand
            '②-1.接続文字列を設定した接続オブジェクトを生成

            If AccessDbUtil.bMdb_Open(jCn, qFolTrn, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then
                GoTo SubRtn                                 'データベースをオープン
            End If

            With jCm
                .Connection = jCn
                '複数のUPDATE文を一括処理
                oTrn = jCn.BeginTransaction()               ' トランザクション オブジェクトを生成
                .Transaction = oTrn
                .CommandType = CommandType.Text

                With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
                    nRowTtl = .RowCount                     '登録データ表の行数
                    For nRow = 1 To nRowTtl                 '１行目から
                        ' Zero-based column 84 holds the record id that keys the UPDATE; a Nothing
                        ' id is sent as an empty string below.
                        qItmIdz = .GetValue(nRow - 1, 84)
                        ' 1 + nHedTel - 1 is simply zero-based column nHedTel.
                        qItmNew = .GetValue(nRow - 1, 1 + nHedTel - 1)
                        qItmPrc = ""

                        ' A half-width or full-width digit is kept as a half-width digit, and a
                        ' half-width or full-width space is kept unchanged. Every other character
                        ' is dropped, so full-width 0 and 3 followed by -12ab gives 0312.
                        For nCol = 1 To qItmNew.Length
                            Select Case AppState.q_StrMid(qItmNew, nCol, 1, 0)                     '全角半角変換して読み込み
                                Case "1", "１" : qItmPrc &= "1"
                                Case "2", "２" : qItmPrc &= "2"
                                Case "3", "３" : qItmPrc &= "3"
                                Case "4", "４" : qItmPrc &= "4"
                                Case "5", "５" : qItmPrc &= "5"
                                Case "6", "６" : qItmPrc &= "6"
                                Case "7", "７" : qItmPrc &= "7"
                                Case "8", "８" : qItmPrc &= "8"
                                Case "9", "９" : qItmPrc &= "9"
                                Case "0", "０" : qItmPrc &= "0"
                                Case " " : qItmPrc &= " "
                                Case "　" : qItmPrc &= "　"

                            End Select

                        Next
                        .SetValue(nRow - 1, 1 + nHedTel - 1, qItmPrc)
                        qMasStr = ""
                        ' Zero-based columns 1 to 36 are joined with a CRLF after each one,
                        ' including the cleaned cell when nHedTel is 1 to 36, and the result is
                        ' stored as qClpStr.
                        For nCol = 2 To 37
                            qMasStr &= .GetValue(nRow - 1, nCol - 1) & vbCrLf
                        Next

                        qSql = "UPDATE TblAax SET " & qFldMas & "=?,[qClpStr]=? " & "WHERE [qIdz]=?;"

                        jCm.CommandText = qSql
                        ' OleDb binds ? placeholders by position, not by name, so the parameters
                        ' must be added in the order field value, qClpStr, qIdz.
                        jCm.Parameters.Clear()
                        jCm.Parameters.AddWithValue("@qItm", qItmPrc)
                        jCm.Parameters.AddWithValue("@qClpStr", qMasStr)
                        jCm.Parameters.AddWithValue("@qIdz", If(qItmIdz, ""))
                        jCm.ExecuteNonQuery()

                    Next
                End With

                '正常終了
                oTrn.Commit()
                .Dispose()

            End With
            If AccessDbUtil.bMdb_Close(jCn, nRetErr, qRetErr) = False Then '②-5.データベースをクローズ
                GoTo SubRtn
            End If


        Catch ex As Exception
            Dim jErr As ErrObject = Err()
            nRetErr = jErr.Number
            qRetErr = jErr.Description
            jErr = Nothing
            GoTo SubRtn
        End Try
        bRet = True

' As in ReplaceMasterRecords, the transaction is rolled back unless bRet is True, a Nothing
' transaction's exception is absorbed, and the connection is closed on every path.
SubRtn:
        Try
            With oTrn
                If bRet = False Then
                    .Rollback()
                End If
                .Dispose()

            End With
        Catch ex As Exception

        End Try
        If jCn IsNot Nothing Then jCn.Close()
        Return bRet
    End Function

#End Region
#End Region
#Region "画面展開"
    '****************************************************************************
    '機能：行入替の行コピー処理を行う
    '機能：行コピー処理
    '引数：nRowA     複写した結果の行No情報
    '****************************************************************************
    Private Function MoveOrCopyRows(ByVal bMve As Boolean, ByVal nGrpNow As Integer, ByVal nIdzS As Integer, ByVal qIdzA() As String, ByVal nRowA() As Integer, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Copies the nIdzS rows listed in nRowA (grid positions) and qIdzA (record ids) to the end
        ' of the same group, or moves them when bMve is True; both arrays are indexed from 1. The
        ' grid rows are appended first and the file is written second. If the file step fails, the
        ' grid is cut back to its earlier row count.
        Dim bRet As Boolean
        Dim nRow As Integer
        Dim nRowE As Integer
        Dim jIdzBas As Decimal                              '番号の基数
        Dim qDat As String
        bRet = False
        jIdzBas = 0

        ' One update stamp is taken here and used both for grid column 81 and for the copied
        ' records.
        qDat = AppState.q_Dte(-1, False, 11)

        ' ReadIdzFromDb supplies jIdzBas, and the new rows get ids jIdzBas + 1 to jIdzBas + nIdzS.
        ' AppendSheetRows and CopyRowsInDatabase compute these ids the same way, so the grid ids
        ' match the file ids.
        If ReadIdzFromDb(nGrpNow, jIdzBas, nRetErr, qRetErr) = False Then GoTo SubRtn
        '②　更新
        'ａ．〇データ表内部の処理
        If AppendSheetRows(nIdzS, jIdzBas, qDat, nRowA, nRowE, nRetErr, qRetErr) = False Then GoTo SubRtn
        'ｂ．○登録ファイルでの処理
        If CopyRowsInDatabase(bMve, nGrpNow, nIdzS, jIdzBas, qDat, qIdzA, nRetErr, qRetErr) = False Then
            ' nRowE holds the row count from before the append, so this drops exactly the rows
            ' AppendSheetRows added.
            DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount = nRowE
            GoTo SubRtn
        End If

        '3)『複写』でない『行移動』の場合
        If bMve = True Then
            With DialogRouter.CachedAas1Dialog
                .ResultSpread.SuspendLayout()
                ' Deletion runs from the last listed row back to the first. When nRowA is
                ' ascending, each deletion leaves the positions of the rows still to be deleted
                ' unchanged, and the appended copies below all originals are kept.
                For nRow = nIdzS To 1 Step -1
                    GridUtilities.aXss_RowEdt(.ResultSpread, "del", nRowA(nRow), 1, Nothing)
                Next
                .ResultSpread.ResumeLayout()
            End With
        End If

        '１行の場合
        If nIdzS = 1 Then
            With DialogRouter.CachedAas1Dialog
                ' With a single row, the new copy is the last grid row even after a move. Its
                ' column 85 id is kept in StartupModule.IdzNewCopy, and the cursor moves to column
                ' 2 of that row.
                nRowE = .ResultSpread.ActiveSheet.RowCount
                StartupModule.IdzNewCopy = GridUtilities.qXss_GetTxt(.ResultSpread, 85, nRowE)
                GridUtilities.aXss_SelFoc(.ResultSpread, 2, nRowE)
            End With
        End If

        bRet = True

SubRtn:

        Return bRet

    End Function
    '***********************************************************************************************
    '　機能：データ表内部の処理
    '　引数：
    '***********************************************************************************************
    Private Function AppendSheetRows(ByVal nIdzS As Integer, ByVal jIdzBas As Decimal, ByVal qUpd As String, ByVal nRowA() As Integer, ByRef nRetRowS As Integer, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Grows the active sheet by nIdzS rows and fills new row k from grid row nRowA(k). Columns
        ' 1 to 84 are copied, column 85 receives id jIdzBas + k, and column 81 is then overwritten
        ' with qUpd. nRetRowS returns the row count before growing, which the caller uses to undo
        ' the append, and the function always returns True.
        Dim bRet As Boolean
        Dim nRow As Integer
        Dim qClp As String

        bRet = False

        With DialogRouter.CachedAas1Dialog
            .ResultSpread.SuspendLayout()
            '②　データ行追加
            With .ResultSpread.ActiveSheet
                ' Example: 10 existing rows, nIdzS 2 and jIdzBas 200 give new rows 11 and 12 with
                ' ids 201 and 202.
                nRetRowS = .RowCount
                .RowCount += nIdzS
            End With

            '③　追加した行にクリップボード情報をセット
            For nRow = 1 To nIdzS
                ' Source rows are read at their original positions, which appending at the bottom
                ' does not shift.
                qClp = GridUtilities.qXss_GetClp(.ResultSpread, 1, nRowA(nRow), 84, nRowA(nRow), False)
                qClp &= vbTab & (jIdzBas + nRow).ToString

                GridUtilities.aXss_SetClp(.ResultSpread, 1, nRetRowS + nRow, 85, nRetRowS + nRow, qClp, False, True)
                GridUtilities.aXss_SetTxt(.ResultSpread, 81, nRetRowS + nRow, qUpd)
            Next
            .ResultSpread.ResumeLayout()
        End With
        bRet = True

        Return bRet
    End Function
    '***********************************************************************************************
    '　機能：登録ファイルでの処理
    '　引数：
    '***********************************************************************************************
    Private Function CopyRowsInDatabase(ByVal bMve As Boolean, ByVal nGrpNow As Integer, ByVal nIdzS As Integer, ByVal jIdzBas As Decimal, ByVal qUpd As String, ByVal qIdzA() As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Within the current group's data file, inserts a copy of each TblAax record whose qIdz is
        ' qIdzA(k), under new id jIdzBas + k and stamp qUpd. When bMve is True it also deletes the
        ' original, and all of this runs in one transaction. A missing source record sets nRetErr
        ' to -1 and rolls back every copy made so far.
        Dim bRet As Boolean
        Dim bRead As Boolean
        Dim nRow As Integer
        Dim qIdzNew As String

        Dim qFilTrn As String                               '登録ファイル名
        Dim oTrn As System.Data.OleDb.OleDbTransaction = Nothing
        Dim qFldsIsrt As String
        Dim qValsIsrt As String
        Dim jCn As New System.Data.OleDb.OleDbConnection

        bRet = False
        qFilTrn = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", nGrpNow)
        Try
            Dim jCm As New System.Data.OleDb.OleDbCommand
            Dim jDr As System.Data.OleDb.OleDbDataReader = Nothing

            If AccessDbUtil.bMdb_Open(jCn, qFilTrn, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then
                GoTo SubRtn
            Else
                With jCm
                    .Connection = jCn
                    .CommandType = CommandType.Text
                    oTrn = jCn.BeginTransaction()               ' トランザクション オブジェクトを生成
                    .Transaction = oTrn

                    For nRow = 1 To nIdzS                   'データ行追加した分をＩＤ位置からループでセット処理
                        qIdzNew = (jIdzBas + nRow).ToString
                        .CommandText = "SELECT * FROM TblAax WHERE [qIdz]=?;"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@qIdz", If(qIdzA(nRow), ""))
                        ' The insert column and value lists are built while the reader is open,
                        ' and the reader is closed before the INSERT and DELETE run on the same
                        ' command and connection.
                        jDr = .ExecuteReader()
                        bRead = False
                        If jDr.Read Then

                            bRead = True
                            Call BuildCopyColumnsAndValues(jDr, qIdzNew, qUpd, qFldsIsrt, qValsIsrt)

                        End If
                        jDr.Close()

                        If bRead = True Then
                            'データベースへ書込
                            .CommandText = "INSERT INTO TblAax(" & qFldsIsrt & ") VALUES (" & qValsIsrt & ");"
                            ' The INSERT has no placeholders, so the id parameter left from the
                            ' SELECT is cleared first.
                            .Parameters.Clear()
                            .ExecuteNonQuery()

                            ' The delete runs after its copy has been inserted and inside the same
                            ' transaction, so a later failure restores both the original and the
                            ' file without the copy.
                            If bMve = True Then             '移動の場合登録ファイルの削除
                                .CommandText = "DELETE FROM TblAax WHERE [qIdz]=?;"
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@qIdz", If(qIdzA(nRow), ""))
                                .ExecuteNonQuery()
                            End If
                        Else
                            nRetErr = -1
                            qRetErr = "ファイル処理の読込エラーです。"

                            GoTo SubRtn
                        End If
                    Next

                    '正常終了
                    oTrn.Commit()
                    .Dispose()
                End With

                If AccessDbUtil.bMdb_Close(jCn, nRetErr, qRetErr) = False Then
                    '②-5.データベースをクローズ
                    GoTo SubRtn
                End If

            End If


        Catch ex As Exception
            Dim jErr As ErrObject = Err()
            nRetErr = jErr.Number
            qRetErr = jErr.Description
            jErr = Nothing
            GoTo SubRtn
        End Try
        bRet = True
' Cleanup follows the same pattern as the routines above: roll back unless bRet is True, dispose,
' then close the connection.
SubRtn:
        Try
            With oTrn
                If bRet = False Then
                    .Rollback()
                End If
                .Dispose()
            End With
        Catch ex As Exception

        End Try
        If jCn IsNot Nothing Then jCn.Close()
        Return bRet

    End Function
    '****************************************************************************
    '機能：行コピー処理
    '引数：nRowA     複写した結果の行No情報
    '****************************************************************************
    Private Function CopyRowsBetweenDatabases(ByVal bMve As Boolean, ByVal nGrpNow As Integer, ByVal nGrpPrc As Integer, ByVal nIdzS As Integer, ByVal qIdzA() As String, ByVal nRowA() As Integer, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Copies the listed records from group nGrpNow's data file to group nGrpPrc's, or moves
        ' them when bMve is True. Each new id follows the value AccessDbUtil.GenerateUniqueId
        ' returns for the destination. No grid rows are appended, and moved rows leave the grid
        ' only after both files have been committed and closed.
        Dim bRet As Boolean
        Dim bRead As Boolean
        Dim nRow As Integer
        Dim jIdzBas As Decimal                              '番号の基数
        Dim qIdzNew As String
        Dim qFilTrn As String                               '登録ファイル名
        Dim qFilTrnPrc As String                            '登録ファイル名
        Dim oTrn As System.Data.OleDb.OleDbTransaction = Nothing
        Dim qFldsIsrt As String
        Dim qValsIsrt As String
        Dim qIdzStr As String
        Dim jCnNow As New System.Data.OleDb.OleDbConnection                  '移動元の登録情報接続
        Dim jCnPrc As New System.Data.OleDb.OleDbConnection                  '移動先の登録情報接続
        Dim oTrnNow As System.Data.OleDb.OleDbTransaction = Nothing

        bRet = False
        jIdzBas = 0
        qIdzStr = ""
        '②ファイル名をセット

        qFilTrn = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", nGrpNow)
        qFilTrnPrc = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", nGrpPrc)
        'ファイルの末尾のＩＤ最大値を取得.
        Try

            Dim jCmNow As New System.Data.OleDb.OleDbCommand
            Dim jCmPrc As New System.Data.OleDb.OleDbCommand
            Dim jDr As System.Data.OleDb.OleDbDataReader = Nothing
            If AccessDbUtil.bMdb_Open(jCnNow, qFilTrn, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then
                GoTo SubRtn                                 'データベースをオープン
            End If
            If AccessDbUtil.bMdb_Open(jCnPrc, qFilTrnPrc, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then
                GoTo SubRtn                                 'データベースをオープン
            End If

            If AccessDbUtil.GenerateUniqueId(jCnPrc, "TblAax", "[qIdz]", qIdzStr, nRetErr, qRetErr) = False Then
                GoTo SubRtn
            End If

            ' jIdzBas is AppState.j_Cchg applied to the destination's id text, and row k is
            ' inserted as jIdzBas + k.
            jIdzBas = AppState.j_Cchg(qIdzStr)

            jCmNow.Connection = jCnNow
            jCmPrc.Connection = jCnPrc
            jCmNow.CommandType = CommandType.Text
            jCmPrc.CommandType = CommandType.Text

            ' トランザクション オブジェクトを生成
            oTrn = jCnPrc.BeginTransaction()               ' トランザクション オブジェクトを生成
            ' Each connection has its own transaction: oTrn covers the inserts into the
            ' destination and oTrnNow the deletions from the source. A failure inside the loop
            ' rolls back both, so neither file keeps partial changes.
            jCmPrc.Transaction = oTrn
            oTrnNow = jCnNow.BeginTransaction()
            jCmNow.Transaction = oTrnNow

            For nRow = 1 To nIdzS                           'データ行追加した分をＩＤ位置からループでセット処理
                qIdzNew = (jIdzBas + nRow).ToString
                jCmNow.CommandText = "SELECT * FROM TblAax WHERE [qIdz]=?;"
                jCmNow.Parameters.Clear()
                jCmNow.Parameters.AddWithValue("@qIdz", If(qIdzA(nRow), ""))
                jDr = jCmNow.ExecuteReader()
                bRead = False
                If jDr.Read Then

                    bRead = True
                    ' The update stamp is taken afresh for each row here, rather than once for the
                    ' batch as in MoveOrCopyRows.
                    Call BuildCopyColumnsAndValues(jDr, qIdzNew, AppState.q_Dte(-1, False, 11), qFldsIsrt, qValsIsrt)

                End If
                jDr.Close()

                If bRead = True Then
                    'データベースへ書込
                    jCmPrc.CommandText = "INSERT INTO TblAax(" & qFldsIsrt & ") VALUES (" & qValsIsrt & ");"
                    ' No parameters are ever added to jCmPrc, so the INSERT runs exactly as built
                    ' from the source row.
                    jCmPrc.ExecuteNonQuery()

                    If bMve = True Then                     '移動の場合登録ファイルの削除
                        jCmNow.CommandText = "DELETE FROM TblAax WHERE [qIdz]=?;"
                        jCmNow.Parameters.Clear()
                        jCmNow.Parameters.AddWithValue("@qIdz", If(qIdzA(nRow), ""))
                        jCmNow.ExecuteNonQuery()
                    End If
                Else
                    nRetErr = -1
                    qRetErr = "ファイル処理の読込エラーです。"

                    GoTo SubRtn
                End If
            Next

            '正常終了
            oTrn.Commit()
            ' The destination is committed before the source, so the copies become permanent
            ' before the source deletions do.
            oTrnNow.Commit()
            jCmPrc.Dispose()
            jCmNow.Dispose()

            If AccessDbUtil.bMdb_Close(jCnPrc, nRetErr, qRetErr) = False Then '②-5.データベースをクローズ
                GoTo SubRtn
            Else
                If AccessDbUtil.bMdb_Close(jCnNow, nRetErr, qRetErr) = False Then '②-5.データベースをクローズ
                    GoTo SubRtn
                End If
            End If

        Catch ex As Exception
            Dim jErr As ErrObject = Err()
            nRetErr = jErr.Number
            qRetErr = jErr.Description
            jErr = Nothing
            GoTo SubRtn
        End Try
        '行移動処理
        If bMve = True Then
            With DialogRouter.CachedAas1Dialog
                .ResultSpread.SuspendLayout()
                ' Deleting from the last listed row back to the first keeps the remaining
                ' positions valid when nRowA is ascending, as in MoveOrCopyRows.
                For nRow = nIdzS To 1 Step -1
                    GridUtilities.aXss_RowEdt(.ResultSpread, "del", nRowA(nRow), 1, Nothing)
                Next
                .ResultSpread.ResumeLayout()
            End With
        End If
        bRet = True

' Both transactions are rolled back on failure and disposed on every path, each inside its own
' Try. A Nothing transaction on one side therefore does not stop cleanup of the other, and both
' connections are closed afterwards.
SubRtn:
        Try
            With oTrn
                If bRet = False Then
                    .Rollback()
                End If
                .Dispose()
            End With
        Catch ex As Exception

        End Try
        Try
            With oTrnNow
                If bRet = False Then
                    .Rollback()
                End If
                .Dispose()
            End With
        Catch ex As Exception

        End Try
        If jCnPrc IsNot Nothing Then jCnPrc.Close()
        If jCnNow IsNot Nothing Then jCnNow.Close()
        Return bRet

    End Function
#End Region

End Module
