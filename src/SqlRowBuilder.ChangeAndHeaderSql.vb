' Turns spreadsheet and header data into SQL text fragments. qZzf_SetSqlChg reads one row of a
' FarPoint Spread sheet and returns a comma-separated list of [column]=value assignments.
' qZzf_SetSqlHed turns a HedStr header into a "(columns) VALUES (values)" pair for a fixed id.
' Neither adds the statement keyword, table name or WHERE clause, so the caller must supply them.
' Text values go through AppState.q_RplApoDQ and are wrapped in single quotes, while row numbers
' and checks go through qZzf_SqlVal and are written unquoted; the row builder also joins each
' value group with vbCrLf into one clip column.
Partial Friend Module SqlRowBuilder

    '******************************************************************************
    '* [Fnc_Name]: qZzf_SetSqlChg : 項目名に対する1レコードのSQL更新文
    '* [Vsn_No__]: 5.0.0
    '******************************************************************************
    Private Function qZzf_SetSqlChg(ByRef oXss As FarPoint.Win.Spread.FpSpread _
                                                            , ByVal nRow As Integer) As String
          ' nClp and nCnt are loop counters, and qClp is reused for each of the four vbCrLf-joined
          ' groups, being reset to an empty string before each one.
          Dim nClp As Integer = 0
          Dim nCnt As Integer = 0
          Dim qClp As String = ""
          Dim qSql As String = ""
          ' nRow is one-based while GetValue takes a zero-based row index, so every read below
          ' uses nRow1; for example nRow = 1 reads sheet row 0.
          Dim nRow1 = nRow - 1
          ' Dim qDte(13) creates indices 0 to 13, but only 1 to 12 are filled and read, so slots 0
          ' and 13 stay Nothing.
          Dim qDte(13) As String
          With oXss.ActiveSheet()
                ' The id comes from column 84, outside the columns 1 to 72 used for the data
                ' fields, and starts the list without a leading comma; every later item begins
                ' with a comma so the fragment stays a valid assignment list.
                qSql = "[qIdz]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 84))) & "'"          'keyReadIdxのdbID
                ' Written as offset k + 1, qStrNN reads column NN, so qStr01 reads column 1 and
                ' qStr36 reads column 35 + 1 = 36; column 0 is never read in this method. CStr
                ' turns an empty (Nothing) cell into an empty string.
                qSql &= ",[qStr01]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 0 + 1))) & "'"
                qSql &= ",[qStr02]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 1 + 1))) & "'"
                qSql &= ",[qStr03]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 2 + 1))) & "'"
                qSql &= ",[qStr04]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 3 + 1))) & "'"
                qSql &= ",[qStr05]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 4 + 1))) & "'"
                qSql &= ",[qStr06]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 5 + 1))) & "'"
                qSql &= ",[qStr07]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 6 + 1))) & "'"
                qSql &= ",[qStr08]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 7 + 1))) & "'"
                qSql &= ",[qStr09]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 8 + 1))) & "'"
                qSql &= ",[qStr10]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 9 + 1))) & "'"
                qSql &= ",[qStr11]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 10 + 1))) & "'"
                qSql &= ",[qStr12]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 11 + 1))) & "'"
                qSql &= ",[qStr13]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 12 + 1))) & "'"
                qSql &= ",[qStr14]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 13 + 1))) & "'"      '各取最大幅
                qSql &= ",[qStr15]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 14 + 1))) & "'"      '各取最大幅
                qSql &= ",[qStr16]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 15 + 1))) & "'"      '補助転記
                qSql &= ",[qStr17]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 16 + 1))) & "'"      '最大幅
                qSql &= ",[qStr18]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 17 + 1))) & "'"      '対象外
                qSql &= ",[qStr19]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 18 + 1))) & "'"      '色
                qSql &= ",[qStr20]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 19 + 1))) & "'"      '汎用
                qSql &= ",[qStr21]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 20 + 1))) & "'"
                qSql &= ",[qStr22]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 21 + 1))) & "'"      '自社　客観
                qSql &= ",[qStr23]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 22 + 1))) & "'"      '自社　主観
                qSql &= ",[qStr24]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 23 + 1))) & "'"      '自社　背景
                qSql &= ",[qStr25]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 24 + 1))) & "'"      '自社　背景を濃くした色
                qSql &= ",[qStr26]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 25 + 1))) & "'"      '他社　背景
                qSql &= ",[qStr27]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 26 + 1))) & "'"      '店長　背景
                qSql &= ",[qStr28]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 27 + 1))) & "'"      '社内専用　背景
                qSql &= ",[qStr29]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 28 + 1))) & "'"      'キャンセル　背景
                qSql &= ",[qStr30]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 29 + 1))) & "'"      '改正　背景
                qSql &= ",[qStr31]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 30 + 1))) & "'"      '指定　背景
                qSql &= ",[qStr32]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 31 + 1))) & "'"      '更新　背景(予備)
                qSql &= ",[qStr33]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 32 + 1))) & "'"      '更新　背景(予備)
                qSql &= ",[qStr34]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 33 + 1))) & "'"      '更新　背景(予備)
                qSql &= ",[qStr35]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 34 + 1))) & "'"      '更新　背景(予備)
                qSql &= ",[qStr36]='" & AppState.q_RplApoDQ(CStr(.GetValue(nRow1, 35 + 1))) & "'"      '更新　背景(予備)
                ' 一括で保存するためにJOINする
                qClp = ""
                ' nClp runs 2 to 37 and reads column nClp - 1, so it covers columns 1 to 36, the
                ' same cells as qStr01 to qStr36, and stores them a second time as one text.
                For nClp = 2 To 37
                    ' The last item gets no vbCrLf, so 36 values give 35 separators; if the
                    ' columns hold "A", "B", ... the result starts "A" & vbCrLf & "B" and ends
                    ' without a trailing line break.
                    If nClp = 37 Then
                        qClp &= AppState.q_RplApoDQ(CStr(.GetValue(nRow1, nClp - 1)))
                    Else
                        qClp &= AppState.q_RplApoDQ(CStr(.GetValue(nRow1, nClp - 1))) & vbCrLf
                    End If
                Next
                ' qClp is not passed through q_RplApoDQ again because each piece already went
                ' through it inside the loop.
                qSql &= ",[qClpStr]='" & qClp & "'"
                ' 日付
                qDte(1) = .GetValue(nRow1, 36 + 1)            '作成日付のキーセット
                qDte(2) = .GetValue(nRow1, 37 + 1)            '先)作成日付のキーセット
                qDte(3) = .GetValue(nRow1, 38 + 1)            '先取盤の先取制約コメント
                qDte(4) = .GetValue(nRow1, 39 + 1)
                qDte(5) = .GetValue(nRow1, 40 + 1)
                qDte(6) = .GetValue(nRow1, 41 + 1)
                qDte(7) = .GetValue(nRow1, 42 + 1)
                qDte(8) = .GetValue(nRow1, 43 + 1)
                qDte(9) = .GetValue(nRow1, 44 + 1)
                qDte(10) = .GetValue(nRow1, 45 + 1)
                qDte(11) = .GetValue(nRow1, 46 + 1)
                qDte(12) = .GetValue(nRow1, 47 + 1)
                ' 日付
                qSql &= ",[nDte01]=" & AppState.n_Dte(qDte(1))
                ' Each date cell is stored twice, index for index: through AppState.n_Dte unquoted
                ' into the nDte fields, and as quoted text into the qDte fields that follow.
                qSql &= ",[nDte02]=" & AppState.n_Dte(qDte(2))
                qSql &= ",[nDte03]=" & AppState.n_Dte(qDte(3))
                qSql &= ",[nDte04]=" & AppState.n_Dte(qDte(4))
                qSql &= ",[nDte05]=" & AppState.n_Dte(qDte(5))
                qSql &= ",[nDte06]=" & AppState.n_Dte(qDte(6))
                qSql &= ",[nDte07]=" & AppState.n_Dte(qDte(7))
                qSql &= ",[nDte08]=" & AppState.n_Dte(qDte(8))
                qSql &= ",[nDte09]=" & AppState.n_Dte(qDte(9))
                qSql &= ",[nDte10]=" & AppState.n_Dte(qDte(10))
                qSql &= ",[nDte11]=" & AppState.n_Dte(qDte(11))
                qSql &= ",[nDte12]=" & AppState.n_Dte(qDte(12))
                qSql &= ",[qDte01]='" & AppState.q_RplApoDQ(qDte(1)) & "'"
                qSql &= ",[qDte02]='" & AppState.q_RplApoDQ(qDte(2)) & "'"
                qSql &= ",[qDte03]='" & AppState.q_RplApoDQ(qDte(3)) & "'"
                qSql &= ",[qDte04]='" & AppState.q_RplApoDQ(qDte(4)) & "'"
                qSql &= ",[qDte05]='" & AppState.q_RplApoDQ(qDte(5)) & "'"
                qSql &= ",[qDte06]='" & AppState.q_RplApoDQ(qDte(6)) & "'"
                qSql &= ",[qDte07]='" & AppState.q_RplApoDQ(qDte(7)) & "'"
                qSql &= ",[qDte08]='" & AppState.q_RplApoDQ(qDte(8)) & "'"
                qSql &= ",[qDte09]='" & AppState.q_RplApoDQ(qDte(9)) & "'"
                qSql &= ",[qDte10]='" & AppState.q_RplApoDQ(qDte(10)) & "'"
                qSql &= ",[qDte11]='" & AppState.q_RplApoDQ(qDte(11)) & "'"
                qSql &= ",[qDte12]='" & AppState.q_RplApoDQ(qDte(12)) & "'"
                ' 一括で保存するためにJOINする
                qClp = ""
                ' Same join rule as the string group: qDte(1) to qDte(12) separated by vbCrLf,
                ' with none after the twelfth.
                For nCnt = 1 To 12
                    If nCnt = 12 Then
                        qClp &= AppState.q_RplApoDQ(qDte(nCnt))
                    Else
                        qClp &= AppState.q_RplApoDQ(qDte(nCnt)) & vbCrLf
                    End If
                Next
                qSql &= ",[qClpDte]='" & qClp & "'"
                ' 数値
                qSql &= ",[dNum01]=" & qZzf_SqlVal(.GetValue(nRow1, 48 + 1))
                ' Numbers come from columns 49 to 60 (offsets 48 + 1 to 59 + 1) and are written
                ' unquoted via qZzf_SqlVal; a cell holding text that is neither numeric nor
                ' Boolean makes that call throw, which ends the whole row build with an exception.
                qSql &= ",[dNum02]=" & qZzf_SqlVal(.GetValue(nRow1, 49 + 1))
                qSql &= ",[dNum03]=" & qZzf_SqlVal(.GetValue(nRow1, 50 + 1))
                qSql &= ",[dNum04]=" & qZzf_SqlVal(.GetValue(nRow1, 51 + 1))
                qSql &= ",[dNum05]=" & qZzf_SqlVal(.GetValue(nRow1, 52 + 1))
                qSql &= ",[dNum06]=" & qZzf_SqlVal(.GetValue(nRow1, 53 + 1))
                qSql &= ",[dNum07]=" & qZzf_SqlVal(.GetValue(nRow1, 54 + 1))
                qSql &= ",[dNum08]=" & qZzf_SqlVal(.GetValue(nRow1, 55 + 1))
                qSql &= ",[dNum09]=" & qZzf_SqlVal(.GetValue(nRow1, 56 + 1))
                qSql &= ",[dNum10]=" & qZzf_SqlVal(.GetValue(nRow1, 57 + 1))
                qSql &= ",[dNum11]=" & qZzf_SqlVal(.GetValue(nRow1, 58 + 1))
                qSql &= ",[dNum12]=" & qZzf_SqlVal(.GetValue(nRow1, 59 + 1))

                ' 一括で保存するためにJOINする
                qClp = ""
                ' nClp 50 to 61 reads columns 49 to 60, the dNum cells. Unlike the CStr reads
                ' above, .ToString is called on the cell value, so a cell returning Nothing raises
                ' NullReferenceException rather than giving an empty string.
                For nClp = 50 To 61
                    If nClp = 61 Then
                        qClp &= AppState.q_RplApoDQ(.GetValue(nRow1, nClp - 1).ToString)
                    Else
                        qClp &= AppState.q_RplApoDQ(.GetValue(nRow1, nClp - 1).ToString) & vbCrLf
                    End If
                Next
                qSql &= ",[qClpNum]='" & qClp & "'"
                ' チェックボックス
                qSql &= ",[bChk01]=" & qZzf_SqlVal(.GetValue(nRow1, 60 + 1))
                ' Check values come from columns 61 to 72 and go through qZzf_SqlVal, so a Boolean
                ' cell becomes True or False, and any non-string value is converted with CStr.
                qSql &= ",[bChk02]=" & qZzf_SqlVal(.GetValue(nRow1, 61 + 1))
                qSql &= ",[bChk03]=" & qZzf_SqlVal(.GetValue(nRow1, 62 + 1))
                qSql &= ",[bChk04]=" & qZzf_SqlVal(.GetValue(nRow1, 63 + 1))
                qSql &= ",[bChk05]=" & qZzf_SqlVal(.GetValue(nRow1, 64 + 1))
                qSql &= ",[bChk06]=" & qZzf_SqlVal(.GetValue(nRow1, 65 + 1))
                qSql &= ",[bChk07]=" & qZzf_SqlVal(.GetValue(nRow1, 66 + 1))
                qSql &= ",[bChk08]=" & qZzf_SqlVal(.GetValue(nRow1, 67 + 1))
                qSql &= ",[bChk09]=" & qZzf_SqlVal(.GetValue(nRow1, 68 + 1))
                qSql &= ",[bChk10]=" & qZzf_SqlVal(.GetValue(nRow1, 69 + 1))
                qSql &= ",[bChk11]=" & qZzf_SqlVal(.GetValue(nRow1, 70 + 1))
                qSql &= ",[bChk12]=" & qZzf_SqlVal(.GetValue(nRow1, 71 + 1))
                ' 一括で保存するためにJOINする
                qClp = ""
                ' nClp 62 to 73 reads columns 61 to 72, the same cells as bChk01 to bChk12, with
                ' the same ToString behaviour on Nothing as the number group.
                For nClp = 62 To 73
                    If nClp = 73 Then
                        qClp &= AppState.q_RplApoDQ(.GetValue(nRow1, nClp - 1).ToString)
                    Else
                        qClp &= AppState.q_RplApoDQ(.GetValue(nRow1, nClp - 1).ToString) & vbCrLf
                    End If
                Next
                qSql &= ",[qClpChk]='" & qClp & "'"
                ' The update stamp is taken from the current time when the fragment is built, not
                ' from the sheet, so building the same row again later gives different nUpdDte,
                ' nUpdTme and qUpdDte values.
                qSql &= ",[nUpdDte]=" & AppState.n_Dte("now").ToString
                qSql &= ",[nUpdTme]=" & AppState.n_Tme("now").ToString
                qSql &= ",[qUpdDte]='" & AppState.q_Dte(-1, False, 11) & "'"
          End With
          ' The result has no SET or WHERE; the caller wraps it into the update statement and
          ' chooses the target record.
          qZzf_SetSqlChg = qSql   '結果更新・転送のSQL作成
    End Function

    ''' <summary>
    ''' Turns a cell value into unquoted literal text. Non-string values go straight to CStr, so
    ''' Nothing gives an empty string and a Boolean gives True or False. Strings are tried as Double
    ''' first, then as Boolean: " 12.50" gives "12.5", "true" gives "True", "" returns "" and "abc"
    ''' throws InvalidCastException. Double.TryParse and ToString follow the current culture, so the
    ''' decimal separator depends on machine settings.
    ''' </summary>
    Private Function qZzf_SqlVal(ByVal oVal As Object) As String
          Dim dVal As Double
          Dim bVal As Boolean
          If Not TypeOf oVal Is String Then Return CStr(oVal)
          If CStr(oVal) = "" Then Return ""
          If Double.TryParse(CStr(oVal), dVal) Then Return dVal.ToString
          If Boolean.TryParse(CStr(oVal), bVal) Then Return bVal.ToString
          Throw New InvalidCastException()
    End Function

    '******************************************************************************
    '* [Fnc_Name]: qZzf_SetSqlHed : ヘッダ1レコードのSQL作成
    '* [Vsn_No__]: 5.0.0
    '******************************************************************************
    Private Function qZzf_SetSqlHed(ByVal oHed As SqlRowBuilder.HedStr) As String
          ' qKey and qVal are built in lockstep: each line appends one column name and its value,
          ' so position n in the column list matches position n in the value list. Adding or
          ' removing a column must change both on the same line, or every later column and value
          ' shifts out of step.
          Dim qKey As String = ""
          Dim qVal As String = ""
          ' The header always uses the fixed literal '1000000000000000' for qIdz rather than
          ' anything from oHed, so every header built here carries the same id.
          qKey = "[qIdz]" : qVal = "'1000000000000000'"                          'dbID(Primary)
          ' String members are passed through AppState.q_RplApoDQ and wrapped in single quotes.
          ' Column names in brackets do not always match the HedStr member names, e.g.
          ' [qClpDteNme] takes oHed.ClipboardDateName, so each column's source must be read from
          ' its own line.
          qKey &= ",[qClpStrUse]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qClpStrUse) & "'"
          qKey &= ",[qClpStrNme]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qClpStrNme) & "'"
          qKey &= ",[qClpStrIme]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qClpStrIme) & "'"
          qKey &= ",[qClpDteUse]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qClpDteUse) & "'"
          qKey &= ",[qClpDteNme]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ClipboardDateName) & "'"
          qKey &= ",[qClpNumUse]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qClpNumUse) & "'"
          qKey &= ",[qClpNumNme]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ClipboardAmountName) & "'"
          qKey &= ",[qClpNumKta]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ClipboardAmountKeta) & "'"
          qKey &= ",[qClpNumCma]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ClipboardAmountComma) & "'"
          qKey &= ",[qClpChkUse]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qClpChkUse) & "'"
          qKey &= ",[qClpChkNme]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ClipboardCheckName) & "'"
          ' Boolean members are written unquoted with ToString, which puts True or False literally
          ' into the value list.
          qKey &= ",[bUseHstRowS]" : qVal &= "," & oHed.bUseHstRowS.ToString
          qKey &= ",[bUseHstChkS]" : qVal &= "," & oHed.bUseHstChkS.ToString
          qKey &= ",[bUseHstDteLast]" : qVal &= "," & oHed.bUseHstDteLast.ToString
          qKey &= ",[bUseHstSum]" : qVal &= "," & oHed.bUseHstSum.ToString
          qKey &= ",[qHstRowS]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qHstRowS) & "'"
          qKey &= ",[qHstChkS]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.HistoryCheckCount) & "'"
          qKey &= ",[qHstDteLast]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qHstDteLast) & "'"
          qKey &= ",[qHstSum]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qHstSum) & "'"          'キーの後部挿入
          qKey &= ",[qExt1]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExtraText1) & "'"
          qKey &= ",[qExt2]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExtraText2) & "'"
          qKey &= ",[qExt3]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExtraText3) & "'"
          qKey &= ",[bUseUpd]" : qVal &= "," & oHed.bUseUpd.ToString                    '更新・転送AND処理
          qKey &= ",[qUpd]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.UpdateText) & "'"                'キーの後部挿入
          qKey &= ",[qExt4]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExtraText4) & "'"
          qKey &= ",[qExt5]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExtraText5) & "'"
          qKey &= ",[qExt6]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExtraText6) & "'"
          qKey &= ",[bUseAahChk]" : qVal &= "," & oHed.bUseAahChk.ToString
          qKey &= ",[bUseAahDte]" : qVal &= "," & oHed.bUseAahDte.ToString
          qKey &= ",[bUseAahStr1]" : qVal &= "," & oHed.bUseAahStr1.ToString
          qKey &= ",[bUseAahStr2]" : qVal &= "," & oHed.bUseAahStr2.ToString
          qKey &= ",[bUseAahStr3]" : qVal &= "," & oHed.bUseAahStr3.ToString
          qKey &= ",[bUseAahStr4]" : qVal &= "," & oHed.bUseAahStr4.ToString
          qKey &= ",[bUseAahNum]" : qVal &= "," & oHed.bUseAahNum.ToString
          qKey &= ",[bUseAahSum]" : qVal &= "," & oHed.bUseAahSum.ToString
          qKey &= ",[qAahChk]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.AahCheck) & "'"
          qKey &= ",[qAahDte]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.AahDate) & "'"
          qKey &= ",[qAahStr1]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.AahText1) & "'"
          qKey &= ",[qAahStr2]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.AahText2) & "'"
          qKey &= ",[qAahStr3]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.AahText3) & "'"
          qKey &= ",[qAahStr4]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.AahText4) & "'"
          qKey &= ",[qAahNum]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.AahAmount) & "'"
          qKey &= ",[qAahSum]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.AahTotalText) & "'"
          qKey &= ",[bImeAahStr1]" : qVal &= "," & oHed.bImeAahStr1.ToString
          qKey &= ",[bImeAahStr2]" : qVal &= "," & oHed.bImeAahStr2.ToString
          qKey &= ",[bImeAahStr3]" : qVal &= "," & oHed.bImeAahStr3.ToString
          qKey &= ",[bImeAahStr4]" : qVal &= "," & oHed.bImeAahStr4.ToString
          ' Digit and comma settings such as KetaAahAmount and CommaAahAmount are written unquoted
          ' through ToString, so the literal is whatever text their .NET value produces.
          qKey &= ",[nKtaAahNum]" : qVal &= "," & oHed.KetaAahAmount.ToString
          qKey &= ",[nKtaAahSum]" : qVal &= "," & oHed.KetaAahTotal.ToString
          qKey &= ",[bCmaAahNum]" : qVal &= "," & oHed.CommaAahAmount.ToString
          qKey &= ",[bCmaAahSum]" : qVal &= "," & oHed.CommaAahTotal.ToString
          qKey &= ",[bUseXpdRow]" : qVal &= "," & oHed.bUseXpdRow.ToString
          qKey &= ",[bUseXpdStr]" : qVal &= "," & oHed.bUseXpdStr.ToString
          qKey &= ",[bUseXpdDte]" : qVal &= "," & oHed.bUseXpdDte.ToString
          qKey &= ",[bUseXpdNum]" : qVal &= "," & oHed.bUseXpdNum.ToString
          qKey &= ",[bUseXpdChk]" : qVal &= "," & oHed.bUseXpdChk.ToString
          qKey &= ",[qXpdStr]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.qXpdStr) & "'"
          qKey &= ",[qXpdDte]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExpandDate) & "'"
          qKey &= ",[qXpdNum]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExpandAmount) & "'"
          qKey &= ",[qXpdChk]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExpandCheck) & "'"
          qKey &= ",[bImeXpdStr]" : qVal &= "," & oHed.bImeXpdStr.ToString
          qKey &= ",[nKtaXpdNum]" : qVal &= "," & oHed.nKtaXpdNum.ToString
          qKey &= ",[bCmaXpdNum]" : qVal &= "," & oHed.bCmaXpdNum.ToString
          qKey &= ",[qClpXpd]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ClipboardExpand) & "'"
          ' The nHed layout values are all written unquoted via ToString, one column per member,
          ' in the same order as their column names.
          qKey &= ",[nHedNot]" : qVal &= "," & oHed.nHedNot.ToString
          qKey &= ",[nHedBcd]" : qVal &= "," & oHed.HeaderBarcode.ToString                    ':1:太字
          qKey &= ",[nHedZipZ1]" : qVal &= "," & oHed.HeaderZip1.ToString
          qKey &= ",[nHedAdrZ1]" : qVal &= "," & oHed.HeaderAddressZ1.ToString
          qKey &= ",[nHedAdr2]" : qVal &= "," & oHed.HeaderAddress2.ToString
          qKey &= ",[nHedAdr3]" : qVal &= "," & oHed.HeaderAddress3.ToString
          qKey &= ",[nHedZipZ2]" : qVal &= "," & oHed.HeaderZip2.ToString
          qKey &= ",[nHedAdrZ2]" : qVal &= "," & oHed.HeaderAddressZ2.ToString
          qKey &= ",[nHedNme1]" : qVal &= "," & oHed.HeaderName1.ToString
          qKey &= ",[nHedNme2]" : qVal &= "," & oHed.HeaderName2.ToString
          qKey &= ",[nHedNme3]" : qVal &= "," & oHed.HeaderName3.ToString
          qKey &= ",[nHedMal]" : qVal &= "," & oHed.HeaderMail.ToString
          qKey &= ",[nHedUrl]" : qVal &= "," & oHed.nHedUrl.ToString
          qKey &= ",[nHedTel]" : qVal &= "," & oHed.HeaderTel.ToString
          qKey &= ",[nHedSkd]" : qVal &= "," & oHed.HeaderSchedule.ToString
          qKey &= ",[nHedAge]" : qVal &= "," & oHed.nHedAge.ToString
          qKey &= ",[nHedYearS]" : qVal &= "," & oHed.nHedYearS.ToString
          qKey &= ",[bExtX]" : qVal &= "," & oHed.ExtraFlag.ToString
          qKey &= ",[nExtX]" : qVal &= "," & oHed.ExtraCode.ToString
          qKey &= ",[jExtX]" : qVal &= "," & oHed.ExtraDecimal.ToString
          qKey &= ",[qExt]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExtraTextMain) & "'"
          qKey &= ",[qExtX]" : qVal &= ",'" & AppState.q_RplApoDQ(oHed.ExtraSpare) & "'"
          ' Unlike the row builder, the update stamp is copied from oHed rather than read from the
          ' clock, so the stored stamp is whatever the caller put in UpdateDate and UpdateTime.
          qKey &= ",[nUpdDte]" : qVal &= "," & oHed.UpdateDate.ToString
          qKey &= ",[nUpdTme]" : qVal &= "," & oHed.UpdateTime.ToString
          ' Returns "(columns) VALUES (values)" with no INSERT keyword or table name, e.g. a text
          ' starting "([qIdz],[qClpStrUse]" and " VALUES ('1000000000000000',", which the caller
          ' completes into the full statement.
          qZzf_SetSqlHed = "(" & qKey & ")" & " VALUES " & "(" & qVal & ")"
    End Function

End Module
