' Moves stored values between numbered slots of matching rows in table TblAax, then rebuilds each
' row's four clip columns, all inside one OleDb transaction. ApplyRowUpdates opens the database,
' looks up each key, and builds one UPDATE per row from a map of target slot to source slot.
' ReadColumnValues turns a slot kind and index into bracketed column names and reads the source
' values from the reader that is still open on that row. After the move, the row is read again and
' TryFormatRecord supplies the clip values. Nothing is committed unless every key is processed
' without error; otherwise the whole batch is rolled back.
Partial Friend Module SqlRowBuilder

    '------------------------------
    'データファイルの全件更新関数
    '------------------------------
    Private Function ApplyRowUpdates(ByVal qPthFil As String,
                                    ByVal nRowA() As Integer, ByVal nIdzS As Integer, ByVal qIdzA() As String,
                             ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Opens the file at qPthFil and, for each key qIdzA(1..nIdzS), rewrites that row's 72
        ' slots according to nRowA and then its clip columns. nRowA(k) holds the source index,
        ' within k's own group, for slot k; both arrays are read from index 1. Returns True only
        ' when every step, including the commit and the close, succeeds; otherwise nRetErr and
        ' qRetErr carry the error and the open transaction is rolled back.
        Dim cnDb As New OleDb.OleDbConnection
        Dim cmDb As New OleDb.OleDbCommand
        Dim rdDb As OleDb.OleDbDataReader = Nothing
        ' Stays Nothing until BeginTransaction runs; the cleanup after ExitProc depends on this.
        Dim trDb As OleDb.OleDbTransaction = Nothing

        ' Slot kind: 1 string, 2 date, 3 numeric, 4 check.
        Dim nKnd1 As Integer = 0
        Dim nRow1 As Integer = 0
        Dim nIdz As Integer = 0
        ' Position of the slot inside its own group: 1..36 for strings, 1..12 for the other kinds.
        Dim nRow2 As Integer = 0

        Dim qFld1 As String = ""
        Dim qDat1 As String = ""
        Dim qFld2 As String = ""
        Dim qDat2 As String = ""
        ' Holds the SET list while it is being built, then the full UPDATE statement.
        Dim qExeStr As String = ""
        ' Indices 0..5 exist, but only 1..4 are filled and written back.
        Dim qClpDat(5) As String


        ' Starts as False so that an early jump to ExitProc triggers the rollback.
        ApplyRowUpdates = False
        Try

            'データベース接続オープン
            If bMdb_Open(cnDb, qPthFil, "DB_PASSWORD_PLACEHOLDER", nRetErr, qRetErr) = False Then GoTo ExitProc

            'コマンド設定
            With cmDb
                .Connection = cnDb
                .CommandType = CommandType.Text

                'トランザクション開始
                trDb = cnDb.BeginTransaction
                ' A command on a connection with a pending local transaction must be enlisted in
                ' that transaction, or OleDb refuses to run it.
                .Transaction = trDb

                'レコード順に更新
                For nIdz = 1 To nIdzS
                    'レコード検索
                    .Parameters.Clear()
                    ' When nIdzS is below 1, the loop body never runs and an empty transaction is
                    ' committed.
                    .CommandText = "SELECT * FROM TblAax WHERE [qIdz]=?;"
                    .Parameters.AddWithValue("@qIdz", If(qIdzA(nIdz), ""))
                    ' This reader stays open on the found row while the slot loop below reads
                    ' source values from it.
                    rdDb = .ExecuteReader
                    'レコードが見つかった場合は、更新
                    If rdDb.Read = True Then
                        '更新データ作成
                        qExeStr = ""
                        ' Clearing here means only the SET placeholders collect, in the order they
                        ' appear in the statement.
                        .Parameters.Clear()
                        ' Slot layout: 1-36 strings, 37-48 dates, 49-60 numerics, 61-72 checks.
                        ' For example, nRow1 = 50 gives kind 3 and nRow2 = 2, so it maps to
                        ' dNum02.
                        For nRow1 = 1 To 72
                            'nKnd1
                            '1:文字列(定型)
                            '2:日付(定型)
                            '3:数値(定型)
                            '4:チェック
                            If 37 <= nRow1 And nRow1 <= 36 + 12 Then
                                nKnd1 = 2
                                nRow2 = nRow1 - 36
                            ElseIf 37 + 12 <= nRow1 And nRow1 <= 36 + 12 + 12 Then
                                nKnd1 = 3
                                nRow2 = nRow1 - 36 - 12
                            ElseIf 61 <= nRow1 And nRow1 <= 36 + 12 + 12 + 12 Then
                                nKnd1 = 4
                                nRow2 = nRow1 - 36 - 12 - 12
                            Else
                                nKnd1 = 1
                                nRow2 = nRow1
                            End If

                            '更新値が以前と異なっていたら更新
                            If nRowA(nRow1) <> nRow2 Then
                                ' A slot is written only when its mapped source differs from its
                                ' own position. The comma goes in before the call, so every SET
                                ' term after the first is separated.
                                If qExeStr <> "" Then
                                    qExeStr = qExeStr + ","
                                End If
                                ' Field names come from the target position nRow2; values come
                                ' from the source position nRowA(nRow1) in the row as read before
                                ' this UPDATE, so swaps read no half-moved data. Example:
                                ' nRowA(38) = 5 gives nRow2 = 2, so [nDte02] receives nDte05 and
                                ' [qDte02] receives qDte05.
                                If ReadColumnValues(rdDb, nKnd1, nRow2, nRowA(nRow1), qFld1, qFld2, qDat1, qDat2, nRetErr, qRetErr) = False Then GoTo ExitProc
                                If 37 <= nRow1 And nRow1 <= 36 + 12 Then '2:日付(定型)
                                    ' A date slot moves two columns. The n-part value is written
                                    ' directly into the SQL text; the q-part is bound through a
                                    ' parameter.
                                    qExeStr = qExeStr + qFld1 + "=" + qDat1 + "," + qFld2 + "=?"
                                    ' OleDb binds "?" by position, not by name, so parameters must
                                    ' be added in the same order as their placeholders. The count
                                    ' suffix only keeps the names distinct.
                                    .Parameters.AddWithValue("@p" & .Parameters.Count, If(qDat2, ""))
                                ElseIf 37 + 12 <= nRow1 And nRow1 <= 36 + 12 + 12 Then '3:数値(定型)
                                    ' Numeric and check values are placed into the statement as
                                    ' their string form, with no parameter.
                                    qExeStr = qExeStr + qFld1 + "=" + qDat1
                                ElseIf 61 <= nRow1 And nRow1 <= 36 + 12 + 12 + 12 Then '4:チェック
                                    qExeStr = qExeStr + qFld1 + "=" + qDat1
                                Else '1:文字列(定型)
                                    ' String slots are always bound as parameters, and Nothing is
                                    ' sent as an empty string.
                                    qExeStr = qExeStr + qFld1 + "=?"
                                    .Parameters.AddWithValue("@p" & .Parameters.Count, If(qDat1, ""))
                                End If
                            End If
                        Next

                        ' The reader has to be closed first, because the connection cannot run
                        ' another command while a reader is open on it.
                        rdDb.Close()
                        If qExeStr <> "" Then
                            ' The key parameter is added last to match the final "?", giving, for
                            ' example, UPDATE TblAax SET [qStr01]=?,[dNum03]=5 WHERE [qIdz]=?.
                            qExeStr = "UPDATE TblAax SET " + qExeStr + " WHERE [qIdz]=?;"
                            .Parameters.AddWithValue("@qIdz", If(qIdzA(nIdz), ""))
                            .CommandText = qExeStr
                            ' Runs inside the transaction, so the change stays invisible outside
                            ' it until the commit.
                            .ExecuteNonQuery()
                        End If
                    Else

                        ' When no row matches, the reader is simply closed and a close failure is
                        ' ignored; the clip step below still runs its own search.
                        Try
                            rdDb.Close()
                        Catch ex As Exception
                        End Try

                    End If

                    'クリップ更新データ
                    '----------------------
                    '検索
                    .Parameters.Clear()
                    ' The row is read again after the slot UPDATE, within the same transaction, so
                    ' the clip data is taken from the moved values.
                    .CommandText = "SELECT * FROM TblAax WHERE [qIdz]=?;"
                    .Parameters.AddWithValue("@qIdz", If(qIdzA(nIdz), ""))
                    rdDb = .ExecuteReader
                    ' When no row matches, the clip columns are left alone.
                    If rdDb.Read = True Then
                        'クリップデータ代入
                        If TryFormatRecord(rdDb, qClpDat, nRetErr, qRetErr) = False Then GoTo ExitProc

                        '更新データ作成
                        qExeStr = ""
                        ' All four clip columns are rewritten for every found row, even when no
                        ' slot moved.
                        qExeStr = qExeStr + "[qClpStr]=?"
                        qExeStr = qExeStr + ",[qClpDte]=?"
                        qExeStr = qExeStr + ",[qClpNum]=?"
                        qExeStr = qExeStr + ",[qClpChk]=?"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@qClpStr", If(qClpDat(1), ""))
                        .Parameters.AddWithValue("@qClpDte", If(qClpDat(2), ""))
                        .Parameters.AddWithValue("@qClpNum", If(qClpDat(3), ""))
                        .Parameters.AddWithValue("@qClpChk", If(qClpDat(4), ""))
                        ' The key is added last, after the four clip values, to match placeholder
                        ' order.
                        .Parameters.AddWithValue("@qIdz", If(qIdzA(nIdz), ""))

                        ' Closed before ExecuteNonQuery for the same open-reader reason as the
                        ' slot update.
                        rdDb.Close()
                        qExeStr = "UPDATE TblAax SET " + qExeStr + " WHERE [qIdz]=?;"
                        .CommandText = qExeStr
                        .ExecuteNonQuery()
                    Else
                        rdDb.Close()
                    End If
                Next

                'トランザクション終了
                trDb.Commit()

                ' The commit just above runs only after every key has been handled, so an earlier
                ' failure leaves nothing committed.
                .Dispose()
            End With

            'データベースクローズ
            If bMdb_Close(cnDb, nRetErr, qRetErr) = False Then GoTo ExitProc


        Catch ex As Exception
            ' After Catch, Err holds the caught exception's number and description, and the
            ' function returns False through ExitProc.
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            GoTo ExitProc
        End Try

        ' Reached only when every step, including closing the database, has succeeded.
        ApplyRowUpdates = True
' Shared cleanup for both success and every failure path. Each step has its own empty Catch, so
' one failing step does not skip the next.
ExitProc:

        Try
            ' A reader can still be open when the failure happened while a row was being read.
            If rdDb IsNot Nothing Then rdDb.Close()
        Catch ex As Exception
        End Try
        Try
            With trDb
                ' Rollback runs only on failure. When the open failed and trDb is Nothing, the
                ' resulting exception is absorbed by the empty Catch.
                If ApplyRowUpdates = False Then .Rollback()
                .Dispose()
            End With
        Catch ex As Exception
        End Try
        Try
            ' Always attempted, so the connection is released even when bMdb_Close was skipped.
            cnDb.Close()
        Catch ex As Exception
        End Try

    End Function

    '------------------------------
    'フィールド名と値の取得関数
    '------------------------------
    Private Function ReadColumnValues(ByRef oRdr As OleDb.OleDbDataReader, ByVal nKnd As Integer, ByVal nRow1 As Integer, ByVal nRow2 As Integer, ByRef qRetFld1 As String, ByRef qRetFld2 As String, ByRef qRetDat1 As String, ByRef qRetDat2 As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        'フィールド名設定
        ReadColumnValues = False
        ' Works in two steps: it picks column names from the target index nRow1, then reads values
        ' from the source index nRow2 of the reader's current row. For example, nKnd = 3, nRow1 =
        ' 2 and nRow2 = 7 return "[dNum02]" and the value of dNum07. Returns True on success, or
        ' False with the error in nRetErr and qRetErr.
        Try

            ' Kinds 2, 3 and 4 are handled explicitly, and any other kind is treated as a string
            ' slot. Within a kind, an index not listed falls through to slot 01.
            Select Case nKnd
                Case 2 '日付アイテム
                    Select Case nRow1
                        Case 2
                            ' A date slot is made of two columns, so both returned names are set.
                            qRetFld1 = "[nDte02]"
                            qRetFld2 = "[qDte02]"
                        Case 3
                            qRetFld1 = "[nDte03]"
                            qRetFld2 = "[qDte03]"
                        Case 4
                            qRetFld1 = "[nDte04]"
                            qRetFld2 = "[qDte04]"
                        Case 5
                            qRetFld1 = "[nDte05]"
                            qRetFld2 = "[qDte05]"
                        Case 6
                            qRetFld1 = "[nDte06]"
                            qRetFld2 = "[qDte06]"
                        Case 7
                            qRetFld1 = "[nDte07]"
                            qRetFld2 = "[qDte07]"
                        Case 8
                            qRetFld1 = "[nDte08]"
                            qRetFld2 = "[qDte08]"
                        Case 9
                            qRetFld1 = "[nDte09]"
                            qRetFld2 = "[qDte09]"
                        Case 10
                            qRetFld1 = "[nDte10]"
                            qRetFld2 = "[qDte10]"
                        Case 11
                            qRetFld1 = "[nDte11]"
                            qRetFld2 = "[qDte11]"
                        Case 12
                            qRetFld1 = "[nDte12]"
                            qRetFld2 = "[qDte12]"
                        Case Else
                            ' Index 1 arrives here, but so would 0 or any index above 12.
                            qRetFld1 = "[nDte01]"
                            qRetFld2 = "[qDte01]"
                    End Select

                ' Non-date kinds set only qRetFld1, leaving qRetFld2 and qRetDat2 as the caller
                ' passed them. The caller reads those two only for dates.
                Case 3 '数値アイテム
                    Select Case nRow1
                        Case 2
                            qRetFld1 = "[dNum02]"
                        Case 3
                            qRetFld1 = "[dNum03]"
                        Case 4
                            qRetFld1 = "[dNum04]"
                        Case 5
                            qRetFld1 = "[dNum05]"
                        Case 6
                            qRetFld1 = "[dNum06]"
                        Case 7
                            qRetFld1 = "[dNum07]"
                        Case 8
                            qRetFld1 = "[dNum08]"
                        Case 9
                            qRetFld1 = "[dNum09]"
                        Case 10
                            qRetFld1 = "[dNum10]"
                        Case 11
                            qRetFld1 = "[dNum11]"
                        Case 12
                            qRetFld1 = "[dNum12]"
                        Case Else
                            qRetFld1 = "[dNum01]"
                    End Select

                Case 4 'チェックアイテム
                    Select Case nRow1
                        Case 2
                            qRetFld1 = "[bChk02]"
                        Case 3
                            qRetFld1 = "[bChk03]"
                        Case 4
                            qRetFld1 = "[bChk04]"
                        Case 5
                            qRetFld1 = "[bChk05]"
                        Case 6
                            qRetFld1 = "[bChk06]"
                        Case 7
                            qRetFld1 = "[bChk07]"
                        Case 8
                            qRetFld1 = "[bChk08]"
                        Case 9
                            qRetFld1 = "[bChk09]"
                        Case 10
                            qRetFld1 = "[bChk10]"
                        Case 11
                            qRetFld1 = "[bChk11]"
                        Case 12
                            qRetFld1 = "[bChk12]"
                        Case Else
                            qRetFld1 = "[bChk01]"
                    End Select

                Case Else '文字列アイテム
                    Select Case nRow1
                        Case 2
                            qRetFld1 = "[qStr02]"
                        Case 3
                            qRetFld1 = "[qStr03]"
                        Case 4
                            qRetFld1 = "[qStr04]"
                        Case 5
                            qRetFld1 = "[qStr05]"
                        Case 6
                            qRetFld1 = "[qStr06]"
                        Case 7
                            qRetFld1 = "[qStr07]"
                        Case 8
                            qRetFld1 = "[qStr08]"
                        Case 9
                            qRetFld1 = "[qStr09]"
                        Case 10
                            qRetFld1 = "[qStr10]"
                        Case 11
                            qRetFld1 = "[qStr11]"
                        Case 12
                            qRetFld1 = "[qStr12]"
                        Case 13
                            qRetFld1 = "[qStr13]"
                        Case 14
                            qRetFld1 = "[qStr14]"
                        Case 15
                            qRetFld1 = "[qStr15]"
                        Case 16
                            qRetFld1 = "[qStr16]"
                        Case 17
                            qRetFld1 = "[qStr17]"
                        Case 18
                            qRetFld1 = "[qStr18]"
                        Case 19
                            qRetFld1 = "[qStr19]"
                        Case 20
                            qRetFld1 = "[qStr20]"
                        Case 21
                            qRetFld1 = "[qStr21]"
                        Case 22
                            qRetFld1 = "[qStr22]"
                        Case 23
                            qRetFld1 = "[qStr23]"
                        Case 24
                            qRetFld1 = "[qStr24]"
                        Case 25
                            qRetFld1 = "[qStr25]"
                        Case 26
                            qRetFld1 = "[qStr26]"
                        Case 27
                            qRetFld1 = "[qStr27]"
                        Case 28
                            qRetFld1 = "[qStr28]"
                        Case 29
                            qRetFld1 = "[qStr29]"
                        Case 30
                            qRetFld1 = "[qStr30]"
                        Case 31
                            qRetFld1 = "[qStr31]"
                        Case 32
                            qRetFld1 = "[qStr32]"
                        Case 33
                            qRetFld1 = "[qStr33]"
                        Case 34
                            qRetFld1 = "[qStr34]"
                        Case 35
                            qRetFld1 = "[qStr35]"
                        Case 36
                            qRetFld1 = "[qStr36]"
                        Case Else
                            qRetFld1 = "[qStr01]"
                    End Select

            End Select

            ' Values are read from the source index nRow2 on the row the caller's reader is
            ' positioned on.
            Select Case nKnd
                Case 2 '日付アイテム
                    Select Case nRow2
                        Case 2
                            ' Each column value is converted implicitly to String. A null value
                            ' cannot be converted, so it ends in the Catch and the function
                            ' returns False.
                            qRetDat1 = oRdr.Item("nDte02")
                            qRetDat2 = oRdr.Item("qDte02")
                        Case 3
                            qRetDat1 = oRdr.Item("nDte03")
                            qRetDat2 = oRdr.Item("qDte03")
                        Case 4
                            qRetDat1 = oRdr.Item("nDte04")
                            qRetDat2 = oRdr.Item("qDte04")
                        Case 5
                            qRetDat1 = oRdr.Item("nDte05")
                            qRetDat2 = oRdr.Item("qDte05")
                        Case 6
                            qRetDat1 = oRdr.Item("nDte06")
                            qRetDat2 = oRdr.Item("qDte06")
                        Case 7
                            qRetDat1 = oRdr.Item("nDte07")
                            qRetDat2 = oRdr.Item("qDte07")
                        Case 8
                            qRetDat1 = oRdr.Item("nDte08")
                            qRetDat2 = oRdr.Item("qDte08")
                        Case 9
                            qRetDat1 = oRdr.Item("nDte09")
                            qRetDat2 = oRdr.Item("qDte09")
                        Case 10
                            qRetDat1 = oRdr.Item("nDte10")
                            qRetDat2 = oRdr.Item("qDte10")
                        Case 11
                            qRetDat1 = oRdr.Item("nDte11")
                            qRetDat2 = oRdr.Item("qDte11")
                        Case 12
                            qRetDat1 = oRdr.Item("nDte12")
                            qRetDat2 = oRdr.Item("qDte12")
                        Case Else
                            qRetDat1 = oRdr.Item("nDte01")
                            qRetDat2 = oRdr.Item("qDte01")
                    End Select

                Case 3 '数値アイテム
                    Select Case nRow2
                        Case 2
                            ' The numeric value comes back as text, and the caller places that
                            ' text directly into the UPDATE.
                            qRetDat1 = oRdr.Item("dNum02")
                        Case 3
                            qRetDat1 = oRdr.Item("dNum03")
                        Case 4
                            qRetDat1 = oRdr.Item("dNum04")
                        Case 5
                            qRetDat1 = oRdr.Item("dNum05")
                        Case 6
                            qRetDat1 = oRdr.Item("dNum06")
                        Case 7
                            qRetDat1 = oRdr.Item("dNum07")
                        Case 8
                            qRetDat1 = oRdr.Item("dNum08")
                        Case 9
                            qRetDat1 = oRdr.Item("dNum09")
                        Case 10
                            qRetDat1 = oRdr.Item("dNum10")
                        Case 11
                            qRetDat1 = oRdr.Item("dNum11")
                        Case 12
                            qRetDat1 = oRdr.Item("dNum12")
                        Case Else
                            qRetDat1 = oRdr.Item("dNum01")
                    End Select

                Case 4 'チェックアイテム
                    Select Case nRow2
                        Case 2
                            ' Check values are also returned as text and inlined by the caller.
                            qRetDat1 = oRdr.Item("bChk02")
                        Case 3
                            qRetDat1 = oRdr.Item("bChk03")
                        Case 4
                            qRetDat1 = oRdr.Item("bChk04")
                        Case 5
                            qRetDat1 = oRdr.Item("bChk05")
                        Case 6
                            qRetDat1 = oRdr.Item("bChk06")
                        Case 7
                            qRetDat1 = oRdr.Item("bChk07")
                        Case 8
                            qRetDat1 = oRdr.Item("bChk08")
                        Case 9
                            qRetDat1 = oRdr.Item("bChk09")
                        Case 10
                            qRetDat1 = oRdr.Item("bChk10")
                        Case 11
                            qRetDat1 = oRdr.Item("bChk11")
                        Case 12
                            qRetDat1 = oRdr.Item("bChk12")
                        Case Else
                            qRetDat1 = oRdr.Item("bChk01")
                    End Select

                Case Else '文字列アイテム
                    Select Case nRow2
                        Case 2
                            ' TrimEnd drops trailing whitespace, so a padded "abc   " becomes
                            ' "abc" before it is bound as a parameter.
                            qRetDat1 = CStr(oRdr.Item("qStr02")).TrimEnd
                        Case 3
                            qRetDat1 = CStr(oRdr.Item("qStr03")).TrimEnd
                        Case 4
                            qRetDat1 = CStr(oRdr.Item("qStr04")).TrimEnd
                        Case 5
                            qRetDat1 = CStr(oRdr.Item("qStr05")).TrimEnd
                        Case 6
                            qRetDat1 = CStr(oRdr.Item("qStr06")).TrimEnd
                        Case 7
                            qRetDat1 = CStr(oRdr.Item("qStr07")).TrimEnd
                        Case 8
                            qRetDat1 = CStr(oRdr.Item("qStr08")).TrimEnd
                        Case 9
                            qRetDat1 = CStr(oRdr.Item("qStr09")).TrimEnd
                        Case 10
                            qRetDat1 = CStr(oRdr.Item("qStr10")).TrimEnd
                        Case 11
                            qRetDat1 = CStr(oRdr.Item("qStr11")).TrimEnd
                        Case 12
                            qRetDat1 = CStr(oRdr.Item("qStr12")).TrimEnd
                        Case 13
                            qRetDat1 = CStr(oRdr.Item("qStr13")).TrimEnd
                        Case 14
                            qRetDat1 = CStr(oRdr.Item("qStr14")).TrimEnd
                        Case 15
                            qRetDat1 = CStr(oRdr.Item("qStr15")).TrimEnd
                        Case 16
                            qRetDat1 = CStr(oRdr.Item("qStr16")).TrimEnd
                        Case 17
                            qRetDat1 = CStr(oRdr.Item("qStr17")).TrimEnd
                        Case 18
                            qRetDat1 = CStr(oRdr.Item("qStr18")).TrimEnd
                        Case 19
                            qRetDat1 = CStr(oRdr.Item("qStr19")).TrimEnd
                        Case 20
                            qRetDat1 = CStr(oRdr.Item("qStr20")).TrimEnd
                        Case 21
                            qRetDat1 = CStr(oRdr.Item("qStr21")).TrimEnd
                        Case 22
                            qRetDat1 = CStr(oRdr.Item("qStr22")).TrimEnd
                        Case 23
                            qRetDat1 = CStr(oRdr.Item("qStr23")).TrimEnd
                        Case 24
                            qRetDat1 = CStr(oRdr.Item("qStr24")).TrimEnd
                        Case 25
                            qRetDat1 = CStr(oRdr.Item("qStr25")).TrimEnd
                        Case 26
                            qRetDat1 = CStr(oRdr.Item("qStr26")).TrimEnd
                        Case 27
                            qRetDat1 = CStr(oRdr.Item("qStr27")).TrimEnd
                        Case 28
                            qRetDat1 = CStr(oRdr.Item("qStr28")).TrimEnd
                        Case 29
                            qRetDat1 = CStr(oRdr.Item("qStr29")).TrimEnd
                        Case 30
                            qRetDat1 = CStr(oRdr.Item("qStr30")).TrimEnd
                        Case 31
                            qRetDat1 = CStr(oRdr.Item("qStr31")).TrimEnd
                        Case 32
                            qRetDat1 = CStr(oRdr.Item("qStr32")).TrimEnd
                        Case 33
                            qRetDat1 = CStr(oRdr.Item("qStr33")).TrimEnd
                        Case 34
                            qRetDat1 = CStr(oRdr.Item("qStr34")).TrimEnd
                        Case 35
                            qRetDat1 = CStr(oRdr.Item("qStr35")).TrimEnd
                        Case 36
                            qRetDat1 = CStr(oRdr.Item("qStr36")).TrimEnd
                        Case Else
                            qRetDat1 = CStr(oRdr.Item("qStr01")).TrimEnd
                    End Select

            End Select

        Catch ex As Exception
            ' Err reflects the caught exception, and the function falls through ExitProc with its
            ' result still False.
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            GoTo ExitProc
        End Try

        ' Set only when both the name and the value lookups have finished without an exception.
        ReadColumnValues = True
ExitProc:

    End Function

End Module
