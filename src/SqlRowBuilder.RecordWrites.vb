' Writes data-entry records, a header row, an ini row and two Shift_JIS text files to the group
' database files and data folders used by the application. Each database method builds its file
' path from the data folder and AppHelpers.GetFileName, opens the file with
' AccessDbUtil.bMdb_Open, runs its statements inside one OleDb transaction, commits, and closes
' with bMdb_Close. Any failure jumps to the ExitTry label, where the transaction is rolled back
' and disposed. Success is reported through the Boolean return value, and error details through
' the ByRef nRetErr/qRetErr pair filled from Err(). The current group number in
' AppState.o0App.nGrpNow and the cached dialogs in DialogRouter are the shared state that decides
' which file and which grid rows are used.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Module SqlRowBuilder

    '============================================= プロパティ
    '２０１８／１１／１６
    '１．追加
    '

#Region "メソッド"


#Region "       ＳＥＴ        "

    '============================= bZzf_NewTpl2
    Private Function bZzf_NewTpl2(ByVal qIdz As String _
                                , ByVal oAax As AaxStr _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "" _
                                ) As Boolean
        ' The result starts as False so that the caller sees a failure unless the end of the
        ' function assigns bAct.
        bZzf_NewTpl2 = False

        ' bAct turns True only after the insert, the commit and the close have all succeeded. The
        ' ExitTry block reads it to decide whether to roll back, and it becomes the return value.
        Dim bAct As Boolean = False
        Dim qMdbPath As String = ""
        Dim qSqlSet As String = ""
        Dim qSqlCol As String = ""
        Dim qSqlVal As String = ""
        ' The file name is chosen by the currently selected group number, so the new row goes into
        ' the database of whatever group is active when this runs.
        qMdbPath = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas" _
                                            , AppState.o0App.nGrpNow)
        ' Declared outside the Try so the ExitTry block can reach it. If the open fails, it is
        ' still Nothing when ExitTry runs; the call on it then throws, and the empty Catch there
        ' swallows it, so the connection is still disposed.
        Dim oTrn As System.Data.OleDb.OleDbTransaction = Nothing
        ' Declared outside the Try so that oCon.Dispose at the end runs on every path, success or
        ' failure.
        Dim oCon As New System.Data.OleDb.OleDbConnection
        Try
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            ' bMdb_Open fills nRetErr and qRetErr when it fails. The GoTo skips bAct = True, so
            ' the function returns False.
            If AccessDbUtil.bMdb_Open(oCon, qMdbPath, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then GoTo ExitTry
            With oCmd
                .Connection = oCon
                ' The column list and the value list are built side by side. Each column appended
                ' to qSqlCol must get its value appended to qSqlVal at the same position, or the
                ' INSERT puts values into the wrong columns.
                qSqlCol = "[qIdz]"
                ' Text values are wrapped in single quotes, and any embedded quote is doubled so
                ' it stays inside the literal. For example, O'Neil becomes 'O''Neil'.
                qSqlVal = "'" & Replace(qIdz, "'", "''") & "'"
                ' qStr01 through qStr36 are copied in order from the matching oAax members, each
                ' quoted the same way as qIdz.
                qSqlCol &= ",[qStr01]"
                qSqlVal &= ",'" & Replace(oAax.qStr01, "'", "''") & "'"
                qSqlCol &= ",[qStr02]"
                qSqlVal &= ",'" & Replace(oAax.qStr02, "'", "''") & "'"
                qSqlCol &= ",[qStr03]"
                qSqlVal &= ",'" & Replace(oAax.qStr03, "'", "''") & "'"
                qSqlCol &= ",[qStr04]"
                qSqlVal &= ",'" & Replace(oAax.qStr04, "'", "''") & "'"
                qSqlCol &= ",[qStr05]"
                qSqlVal &= ",'" & Replace(oAax.qStr05, "'", "''") & "'"
                qSqlCol &= ",[qStr06]"
                qSqlVal &= ",'" & Replace(oAax.qStr06, "'", "''") & "'"
                qSqlCol &= ",[qStr07]"
                qSqlVal &= ",'" & Replace(oAax.qStr07, "'", "''") & "'"
                qSqlCol &= ",[qStr08]"
                qSqlVal &= ",'" & Replace(oAax.qStr08, "'", "''") & "'"
                qSqlCol &= ",[qStr09]"
                qSqlVal &= ",'" & Replace(oAax.qStr09, "'", "''") & "'"
                qSqlCol &= ",[qStr10]"
                qSqlVal &= ",'" & Replace(oAax.qStr10, "'", "''") & "'"
                qSqlCol &= ",[qStr11]"
                qSqlVal &= ",'" & Replace(oAax.qStr11, "'", "''") & "'"
                qSqlCol &= ",[qStr12]"
                qSqlVal &= ",'" & Replace(oAax.qStr12, "'", "''") & "'"
                qSqlCol &= ",[qStr13]"
                qSqlVal &= ",'" & Replace(oAax.qStr13, "'", "''") & "'"
                qSqlCol &= ",[qStr14]"
                qSqlVal &= ",'" & Replace(oAax.qStr14, "'", "''") & "'"
                qSqlCol &= ",[qStr15]"
                qSqlVal &= ",'" & Replace(oAax.qStr15, "'", "''") & "'"
                qSqlCol &= ",[qStr16]"
                qSqlVal &= ",'" & Replace(oAax.qStr16, "'", "''") & "'"
                qSqlCol &= ",[qStr17]"
                qSqlVal &= ",'" & Replace(oAax.qStr17, "'", "''") & "'"
                qSqlCol &= ",[qStr18]"
                qSqlVal &= ",'" & Replace(oAax.qStr18, "'", "''") & "'"
                qSqlCol &= ",[qStr19]"
                qSqlVal &= ",'" & Replace(oAax.qStr19, "'", "''") & "'"
                qSqlCol &= ",[qStr20]"
                qSqlVal &= ",'" & Replace(oAax.qStr20, "'", "''") & "'"
                qSqlCol &= ",[qStr21]"
                qSqlVal &= ",'" & Replace(oAax.qStr21, "'", "''") & "'"
                qSqlCol &= ",[qStr22]"
                qSqlVal &= ",'" & Replace(oAax.qStr22, "'", "''") & "'"
                qSqlCol &= ",[qStr23]"
                qSqlVal &= ",'" & Replace(oAax.qStr23, "'", "''") & "'"
                qSqlCol &= ",[qStr24]"
                qSqlVal &= ",'" & Replace(oAax.qStr24, "'", "''") & "'"
                qSqlCol &= ",[qStr25]"
                qSqlVal &= ",'" & Replace(oAax.qStr25, "'", "''") & "'"
                qSqlCol &= ",[qStr26]"
                qSqlVal &= ",'" & Replace(oAax.qStr26, "'", "''") & "'"
                qSqlCol &= ",[qStr27]"
                qSqlVal &= ",'" & Replace(oAax.qStr27, "'", "''") & "'"
                qSqlCol &= ",[qStr28]"
                qSqlVal &= ",'" & Replace(oAax.qStr28, "'", "''") & "'"
                qSqlCol &= ",[qStr29]"
                qSqlVal &= ",'" & Replace(oAax.qStr29, "'", "''") & "'"
                qSqlCol &= ",[qStr30]"
                qSqlVal &= ",'" & Replace(oAax.qStr30, "'", "''") & "'"
                qSqlCol &= ",[qStr31]"
                qSqlVal &= ",'" & Replace(oAax.qStr31, "'", "''") & "'"
                qSqlCol &= ",[qStr32]"
                qSqlVal &= ",'" & Replace(oAax.qStr32, "'", "''") & "'"
                qSqlCol &= ",[qStr33]"
                qSqlVal &= ",'" & Replace(oAax.qStr33, "'", "''") & "'"
                qSqlCol &= ",[qStr34]"
                qSqlVal &= ",'" & Replace(oAax.qStr34, "'", "''") & "'"
                qSqlCol &= ",[qStr35]"
                qSqlVal &= ",'" & Replace(oAax.qStr35, "'", "''") & "'"
                qSqlCol &= ",[qStr36]"
                qSqlVal &= ",'" & Replace(oAax.qStr36, "'", "''") & "'"
                ' The columns are matched to oAax members by position in this sequence, not by
                ' name. From here on, the column names and property names differ, as with qClpDte
                ' taking ClipboardDate.
                qSqlCol &= ",[qClpStr]"
                qSqlVal &= ",'" & Replace(oAax.qClpStr, "'", "''") & "'"
                qSqlCol &= ",[qStrX]"
                qSqlVal &= ",'" & Replace(oAax.qStrX, "'", "''") & "'"
                ' The nDte columns take DateCode values unquoted, as the text their ToString
                ' produces, so those values must print as valid numeric literals.
                qSqlCol &= ",[nDte01]"
                qSqlVal &= "," & oAax.DateCode01.ToString
                qSqlCol &= ",[nDte02]"
                qSqlVal &= "," & oAax.DateCode02.ToString
                qSqlCol &= ",[nDte03]"
                qSqlVal &= "," & oAax.DateCode03.ToString
                qSqlCol &= ",[nDte04]"
                qSqlVal &= "," & oAax.DateCode04.ToString
                qSqlCol &= ",[nDte05]"
                qSqlVal &= "," & oAax.DateCode05.ToString
                qSqlCol &= ",[nDte06]"
                qSqlVal &= "," & oAax.DateCode06.ToString
                qSqlCol &= ",[nDte07]"
                qSqlVal &= "," & oAax.DateCode07.ToString
                qSqlCol &= ",[nDte08]"
                qSqlVal &= "," & oAax.DateCode08.ToString
                qSqlCol &= ",[nDte09]"
                qSqlVal &= "," & oAax.DateCode09.ToString
                qSqlCol &= ",[nDte10]"
                qSqlVal &= "," & oAax.DateCode10.ToString
                qSqlCol &= ",[nDte11]"
                qSqlVal &= "," & oAax.DateCode11.ToString
                qSqlCol &= ",[nDte12]"
                qSqlVal &= "," & oAax.DateCode12.ToString
                ' The qDte text columns take the DateText members and are quoted and escaped like
                ' the other text columns.
                qSqlCol &= ",[qDte01]"
                qSqlVal &= ",'" & Replace(oAax.DateText01, "'", "''") & "'"
                qSqlCol &= ",[qDte02]"
                qSqlVal &= ",'" & Replace(oAax.DateText02, "'", "''") & "'"
                qSqlCol &= ",[qDte03]"
                qSqlVal &= ",'" & Replace(oAax.DateText03, "'", "''") & "'"
                qSqlCol &= ",[qDte04]"
                qSqlVal &= ",'" & Replace(oAax.DateText04, "'", "''") & "'"
                qSqlCol &= ",[qDte05]"
                qSqlVal &= ",'" & Replace(oAax.DateText05, "'", "''") & "'"
                qSqlCol &= ",[qDte06]"
                qSqlVal &= ",'" & Replace(oAax.DateText06, "'", "''") & "'"
                qSqlCol &= ",[qDte07]"
                qSqlVal &= ",'" & Replace(oAax.DateText07, "'", "''") & "'"
                qSqlCol &= ",[qDte08]"
                qSqlVal &= ",'" & Replace(oAax.DateText08, "'", "''") & "'"
                qSqlCol &= ",[qDte09]"
                qSqlVal &= ",'" & Replace(oAax.DateText09, "'", "''") & "'"
                qSqlCol &= ",[qDte10]"
                qSqlVal &= ",'" & Replace(oAax.DateText10, "'", "''") & "'"
                qSqlCol &= ",[qDte11]"
                qSqlVal &= ",'" & Replace(oAax.DateText11, "'", "''") & "'"
                qSqlCol &= ",[qDte12]"
                qSqlVal &= ",'" & Replace(oAax.DateText12, "'", "''") & "'"
                qSqlCol &= ",[qClpDte]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardDate, "'", "''") & "'"
                qSqlCol &= ",[qDteX]"
                qSqlVal &= ",'" & Replace(oAax.DateSpare, "'", "''") & "'"
                ' InvariantCulture keeps a period as the decimal separator. For example, 1234.5 is
                ' written as 1234.5, not 1234,5 as a comma-decimal culture would print it; that
                ' comma would split the number into two entries of the VALUES list.
                qSqlCol &= ",[dNum01]"
                qSqlVal &= "," & oAax.dNum01.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum02]"
                qSqlVal &= "," & oAax.dNum02.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum03]"
                qSqlVal &= "," & oAax.dNum03.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum04]"
                qSqlVal &= "," & oAax.dNum04.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum05]"
                qSqlVal &= "," & oAax.dNum05.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum06]"
                qSqlVal &= "," & oAax.dNum06.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum07]"
                qSqlVal &= "," & oAax.dNum07.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum08]"
                qSqlVal &= "," & oAax.dNum08.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum09]"
                qSqlVal &= "," & oAax.dNum09.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum10]"
                qSqlVal &= "," & oAax.dNum10.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum11]"
                qSqlVal &= "," & oAax.dNum11.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[dNum12]"
                qSqlVal &= "," & oAax.dNum12.ToString(System.Globalization.CultureInfo.InvariantCulture)
                qSqlCol &= ",[qClpNum]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardAmount, "'", "''") & "'"
                qSqlCol &= ",[qNumX]"
                qSqlVal &= ",'" & Replace(oAax.AmountSpare, "'", "''") & "'"
                ' Check flags are written unquoted as the text their ToString produces. For a
                ' Boolean that is True or False, the same literal form used for bExtX further
                ' down.
                qSqlCol &= ",[bChk01]"
                qSqlVal &= "," & oAax.CheckFlag01.ToString
                qSqlCol &= ",[bChk02]"
                qSqlVal &= "," & oAax.CheckFlag02.ToString
                qSqlCol &= ",[bChk03]"
                qSqlVal &= "," & oAax.CheckFlag03.ToString
                qSqlCol &= ",[bChk04]"
                qSqlVal &= "," & oAax.CheckFlag04.ToString
                qSqlCol &= ",[bChk05]"
                qSqlVal &= "," & oAax.CheckFlag05.ToString
                qSqlCol &= ",[bChk06]"
                qSqlVal &= "," & oAax.CheckFlag06.ToString
                qSqlCol &= ",[bChk07]"
                qSqlVal &= "," & oAax.CheckFlag07.ToString
                qSqlCol &= ",[bChk08]"
                qSqlVal &= "," & oAax.CheckFlag08.ToString
                qSqlCol &= ",[bChk09]"
                qSqlVal &= "," & oAax.CheckFlag09.ToString
                qSqlCol &= ",[bChk10]"
                qSqlVal &= "," & oAax.CheckFlag10.ToString
                qSqlCol &= ",[bChk11]"
                qSqlVal &= "," & oAax.CheckFlag11.ToString
                qSqlCol &= ",[bChk12]"
                qSqlVal &= "," & oAax.CheckFlag12.ToString
                qSqlCol &= ",[qClpChk]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardCheck, "'", "''") & "'"
                qSqlCol &= ",[qChkX]"
                qSqlVal &= ",'" & Replace(oAax.CheckSpare, "'", "''") & "'"
                qSqlCol &= ",[qClpObo1]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardOther1, "'", "''") & "'"
                qSqlCol &= ",[qClpObo2]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardOther2, "'", "''") & "'"
                qSqlCol &= ",[qOboX]"
                qSqlVal &= ",'" & Replace(oAax.OtherSpare, "'", "''") & "'"
                ' nXpdRowS is written unquoted. The expand clipboard and spare text columns after
                ' it are quoted.
                qSqlCol &= ",[nXpdRowS]"
                qSqlVal &= "," & oAax.nXpdRowS.ToString
                qSqlCol &= ",[qClpXpdStr]"
                qSqlVal &= ",'" & Replace(oAax.qClpXpdStr, "'", "''") & "'"
                qSqlCol &= ",[qClpXpdDte]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardExpandDate, "'", "''") & "'"
                qSqlCol &= ",[qClpXpdNum]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardExpandAmount, "'", "''") & "'"
                qSqlCol &= ",[qClpXpdChk]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardExpandCheck, "'", "''") & "'"
                qSqlCol &= ",[qXpdX]"
                qSqlVal &= ",'" & Replace(oAax.ExpandSpare, "'", "''") & "'"
                qSqlCol &= ",[qAabX]"
                qSqlVal &= ",'" & Replace(oAax.AabSpare, "'", "''") & "'"
                ' The Aah counters and the sum are written unquoted. AahCheckCount feeds the
                ' column nAahChkS, so the name pairing breaks here too.
                qSqlCol &= ",[nAahRowS]"
                qSqlVal &= "," & oAax.nAahRowS.ToString
                qSqlCol &= ",[nAahChkS]"
                qSqlVal &= "," & oAax.AahCheckCount.ToString
                qSqlCol &= ",[nAahDteLast]"
                qSqlVal &= "," & oAax.nAahDteLast.ToString
                qSqlCol &= ",[qAahDteLast]"
                qSqlVal &= ",'" & Replace(oAax.qAahDteLast, "'", "''") & "'"
                qSqlCol &= ",[dAahSum]"
                qSqlVal &= "," & oAax.dAahSum.ToString
                qSqlCol &= ",[qClpAahChk]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardAahCheck, "'", "''") & "'"
                qSqlCol &= ",[qClpAahDte]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardAahDate, "'", "''") & "'"
                qSqlCol &= ",[qClpAahStr1]"
                qSqlVal &= ",'" & Replace(oAax.qClpAahStr1, "'", "''") & "'"
                qSqlCol &= ",[qClpAahStr2]"
                qSqlVal &= ",'" & Replace(oAax.qClpAahStr2, "'", "''") & "'"
                qSqlCol &= ",[qClpAahStr3]"
                qSqlVal &= ",'" & Replace(oAax.qClpAahStr3, "'", "''") & "'"
                qSqlCol &= ",[qClpAahStr4]"
                qSqlVal &= ",'" & Replace(oAax.qClpAahStr4, "'", "''") & "'"
                qSqlCol &= ",[qClpAahNum]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardAahAmount, "'", "''") & "'"
                qSqlCol &= ",[qClpAahSum]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardAahTotal, "'", "''") & "'"
                qSqlCol &= ",[qClpAahX]"
                qSqlVal &= ",'" & Replace(oAax.ClipboardAahSpare, "'", "''") & "'"
                qSqlCol &= ",[qAahX]"
                qSqlVal &= ",'" & Replace(oAax.AahSpare, "'", "''") & "'"
                ' The Ext columns always get fixed starting values (False, 0, 0 and two empty
                ' strings) instead of anything from oAax, so every new row starts with these.
                qSqlCol &= ",[bExtX]"
                qSqlVal &= ",False"
                qSqlCol &= ",[nExtX]"
                qSqlVal &= ",0"
                qSqlCol &= ",[jExtX]"
                qSqlVal &= ",0"
                qSqlCol &= ",[qExt]"
                qSqlVal &= ",''"
                qSqlCol &= ",[qExtX]"
                qSqlVal &= ",''"
                ' The update stamp is taken from AppState at the moment the statement is built.
                ' The q_Dte text is inserted between quotes without the quote doubling used for
                ' the oAax text.
                qSqlCol &= ",[nUpdDte]"
                qSqlVal &= "," & AppState.n_Dte("now").ToString
                qSqlCol &= ",[nUpdTme]"
                qSqlVal &= "," & AppState.n_Tme("now").ToString
                qSqlCol &= ",[qUpdDte]"
                qSqlVal &= ",'" & AppState.q_Dte(-1, False, 11) & "'"
                ' The final shape is (col1,col2,…) VALUES (val1,val2,…), appended after the table
                ' name on the next line.
                qSqlSet = "(" & qSqlCol & ") VALUES (" & qSqlVal & ")"
                .CommandText = "INSERT INTO TblAax " & qSqlSet & ";"
                .CommandType = CommandType.Text
                ' The transaction begins only after the whole statement text is ready. It wraps
                ' the single INSERT so that a failure in ExecuteNonQuery leads to the Rollback at
                ' ExitTry.
                oTrn = oCon.BeginTransaction
                .Transaction = oTrn
                .ExecuteNonQuery()
                ' Commit runs only if ExecuteNonQuery returned without throwing. Any exception
                ' goes to the Catch below with bAct still False.
                oTrn.Commit()
                .Dispose()
            End With
            ' A close failure here comes after Commit, so the row stays in the file even though
            ' the function returns False. The Rollback attempted at ExitTry on the committed
            ' transaction then throws and is swallowed.
            If AccessDbUtil.bMdb_Close(oCon, nRetErr, qRetErr) = False Then GoTo ExitTry
        Catch ex As Exception
            ' Err() inside the Catch is filled from the caught exception, so the caller receives
            ' its number and message through the ByRef parameters.
            With Err()
                nRetErr = .Number : qRetErr = .Description
            End With
            GoTo ExitTry
        End Try
        '
        bAct = True
' Reached both when the Try block finishes normally and from every GoTo on failure. Only the
' normal path passes through bAct = True first.
ExitTry:
        Try
            With oTrn
                ' Rollback runs only on failure. The surrounding Try swallows any error from
                ' Rollback or Dispose, including the one raised when oTrn is still Nothing.
                If bAct = False Then .Rollback()
                .Dispose()
            End With
        Catch ex As Exception
        End Try
        ' Disposing the connection also closes it, which covers the paths where bMdb_Close was
        ' skipped.
        oCon.Dispose()
        bZzf_NewTpl2 = bAct
        '
    End Function

#End Region

#Region "       ＣＨＫ_ＧＥＴ系   "

    '============================================================= bZzf_NotChk
    ' 機能：同じ値を持つ他のレコードがあるかのチェック
    '
    Private Function bZzf_NotChk(ByVal nHedNot As Integer _
                              , ByRef bRetSme As Boolean _
                              , ByRef qRetHed As String _
                              , ByRef qRetSme As String _
                              , ByRef nRetErr As Integer _
                              , ByRef qRetErr As String _
                              ) As Boolean
        ' A False result means only that the lookup could not run. Whether a duplicate was found
        ' comes back separately in bRetSme.
        bZzf_NotChk = False
        '
        Dim qIdz As String = ""
        Dim qSql As String = ""
        Dim qMdbPath As String = ""
        Dim qCol As String = ""
        '
        qMdbPath = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", AppState.o0App.nGrpNow)
        ' The key of the record being edited comes from cell 0,0 of the result grid. The query
        ' excludes that key, so the record never counts as its own duplicate.
        qIdz = GridUtilities.qXss_Idz(DialogRouter.CachedAas1Dialog.ResultSpread, 0, 0)
        With DialogRouter.CachedAab1Dialog.MainSpread.ActiveSheet
            ' The column name is built from nHedNot. Adding 100 gives three-digit text (5 gives
            ' 105), and q_StrRit supplies the part placed after qStr, so the lookup targets one of
            ' the qStr columns.
            qCol = "[qStr" & AppState.q_StrRit((nHedNot + 100).ToString, 2, 0) & "]"
            ' nHedNot is one-based here: nHedNot 1 reads grid row 0. Column 0 gives the heading
            ' and column 1 gives the value to look for, and both are handed back to the caller.
            qRetHed = AppState.q_Trim(3, CStr(.GetValue(nHedNot - 1, 0)))
            qRetSme = AppState.q_Trim(3, CStr(.GetValue(nHedNot - 1, 1)))
            ' Only the column name is concatenated, because OleDb cannot bind an identifier. The
            ' value itself goes in as a ? parameter.
            qSql = qCol & "=?"
        End With
        ' The query returns the key of any other row whose chosen qStr column equals the value.
        ' One such row is enough to flag a duplicate.
        qSql = "SELECT [qIdz]" _
            & " FROM TblAax" _
            & " WHERE " & qSql _
            & " AND [qIdz]<>?" _
            & ";"
        Try
            Dim oCon As New System.Data.OleDb.OleDbConnection
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            If AccessDbUtil.bMdb_Open(oCon, qMdbPath, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then GoTo ExitTry
            With oCmd
                .Connection = oCon
                .CommandText = qSql
                .CommandType = CommandType.Text
                ' OleDb binds ? placeholders by position, not by name. This parameter must be
                ' added before @Idz to match the order of the ? marks. If(...) keeps a Nothing
                ' from reaching the parameter.
                .Parameters.AddWithValue("@Sme", If(qRetSme, ""))
                .Parameters.AddWithValue("@Idz", If(qIdz, ""))
                With .ExecuteReader
                    ' bRetSme is only ever set to True here, never cleared, so the caller must
                    ' pass it in as False for a "no duplicate" result to be meaningful.
                    If .Read = True Then bRetSme = True
                    .Close()
                End With
                .Dispose()
            End With
            If AccessDbUtil.bMdb_Close(oCon, nRetErr, qRetErr) = False Then GoTo ExitTry
        Catch ex As Exception
            With Err()
                nRetErr = .Number : qRetErr = .Description
            End With
            GoTo ExitTry
        End Try
        ' True is set only when both the query and the close succeeded. Every GoTo ExitTry jumps
        ' past this line.
        bZzf_NotChk = True
ExitTry:
    End Function

#End Region

#Region "       ＳＶＥ系          "

    '========================================================= UpdateAaxRecord
    ' 機能：更新
    '
    Private Function UpdateAaxRecord(Optional ByRef nRetErr As Integer = 0 _
                               , Optional ByRef qRetErr As String = "" _
                               ) As Boolean
        ' Writes the edited record back over its existing row in TblAax, identified by qIdz.
        UpdateAaxRecord = False
        '
        Dim bAct As Boolean = False
        Dim qMdbPath As String = ""
        Dim qSql As String = ""
        ' qIdz starts empty and is handed to qZzf_SetSqlAax before it is used. The WHERE clause
        ' uses whatever value qIdz holds after that call.
        Dim qIdz As String = ""
        '
        qMdbPath = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas" _
                                          , AppState.o0App.nGrpNow)
        Dim oTrn As System.Data.OleDb.OleDbTransaction = Nothing
        Dim oCon As New System.Data.OleDb.OleDbConnection
        Try
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            If AccessDbUtil.bMdb_Open(oCon, qMdbPath, "YOUR_DB_PASSWORD" _
                       , nRetErr, qRetErr) = False Then GoTo ExitTry
            With oCmd
                .Connection = oCon
                '
                DialogRouter.CachedAaa1Dialog.Focus()
                '
                qSql = qZzf_SetSqlAax(qIdz)
                ' The SET list comes entirely from qZzf_SetSqlAax. The key in the WHERE clause is
                ' quote-doubled like the text values in the insert.
                .CommandText = "UPDATE TblAax SET " & qSql _
                             & " WHERE [qIdz]='" & Replace(qIdz, "'", "''") & "';"
                .CommandType = CommandType.Text
                ' The transaction wraps the one UPDATE statement, so a failing statement leaves
                ' the row as it was once ExitTry rolls back.
                oTrn = oCon.BeginTransaction
                .Transaction = oTrn
                .ExecuteNonQuery()

                oTrn.Commit()
                .Dispose()
            End With
            ' As in the insert, a close failure after Commit returns False even though the update
            ' is already saved.
            If AccessDbUtil.bMdb_Close(oCon, nRetErr, qRetErr) = False Then GoTo ExitTry
        Catch ex As Exception
            With Err()
                nRetErr = .Number : qRetErr = .Description
            End With
            GoTo ExitTry
        End Try
        '
        bAct = True
ExitTry:
        Try
            With oTrn
                ' Rollback only on failure. An error from Rollback or Dispose, including oTrn
                ' being Nothing after a failed open, is swallowed by the surrounding Try.
                If bAct = False Then .Rollback()
                .Dispose()
            End With
        Catch ex As Exception
        End Try
        oCon.Dispose()
        UpdateAaxRecord = bAct
        '

    End Function


    '========================================================= SaveChangedRows
    ' 機能：チェックの付いたレコードを更新する
    ' 引数：[I/ ] oXss 呼出元のシート
    ' 戻値：成否
    ' 書式：SaveChangedRows(ref oXss,ref nRetErr,ref qRetErr)
    ' 備考：
    ' 　１．チェック列を全レコードについて確認し、処理する
    Private Function SaveChangedRows(ByRef oXss As FpSpread _
                        , ByRef nRetErr As Integer _
                        , ByRef qRetErr As String _
                        ) As Boolean
        ' The function name itself serves as the success flag. It is set True at the end of the
        ' Try block and read in the ExitTry block.
        SaveChangedRows = False
        '
        Dim nRow As Integer = 0
        Dim qMdbPath As String = ""
        Dim qSql As String = ""
        '
        Dim nCol As Integer = 86
        '
        qMdbPath = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas" _
                                             , AppState.o0App.nGrpNow)
        Dim oTrn As System.Data.OleDb.OleDbTransaction = Nothing
        Dim oCon As New System.Data.OleDb.OleDbConnection
        Try
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            If AccessDbUtil.bMdb_Open(oCon, qMdbPath, "YOUR_DB_PASSWORD" _
                       , nRetErr, qRetErr) = False Then GoTo ExitTry
            With oCmd
                .Connection = oCon
                ' One transaction covers every row in the loop. If any UPDATE throws, the rollback
                ' at ExitTry undoes the rows already updated in this call, so the checked rows are
                ' saved together or not at all.
                oTrn = oCon.BeginTransaction
                .Transaction = oTrn
                ' Rows are visited as nRow from 1 to RowCount, and each index is passed unchanged
                ' to the grid helpers. If no row is checked, no statement runs, the empty
                ' transaction commits, and the result is True.
                For nRow = 1 To oXss.ActiveSheet.RowCount
                    ' Column 86 (nCol) holds the check mark that selects the row for saving.
                    If GridUtilities.bXss_GetChk(oXss, nCol, nRow) = True Then
                        '
                        qSql = qZzf_SetSqlChg(oXss, nRow)
                        ' The SET text is built from the same grid row, and the key comes from
                        ' column 85 of that row. If two checked rows carry the same key, both
                        ' updates run in order and the later row's values remain.
                        .CommandText = "UPDATE TblAax SET " & qSql _
                                     & " WHERE [qIdz]='" & Replace(GridUtilities.qXss_GetTxt(oXss, 85, nRow), "'", "''") & "';"
                        .CommandType = CommandType.Text
                        .ExecuteNonQuery()
                        '
                    End If
                Next
                ' Commit runs only after every checked row has been written.
                oTrn.Commit()
                .Dispose()
            End With
            If AccessDbUtil.bMdb_Close(oCon, nRetErr, qRetErr) = False Then GoTo ExitTry
        Catch ex As Exception
            With Err()
                nRetErr = .Number : qRetErr = .Description
            End With
            GoTo ExitTry
        End Try
        '
        SaveChangedRows = True
ExitTry:
        Try
            With oTrn
                ' Rollback happens only when the function result is still False, meaning the loop
                ' or the open failed.
                If SaveChangedRows = False Then .Rollback()
                .Dispose()
            End With
        Catch ex As Exception
        End Try
        oCon.Dispose()
    End Function

    '
    '========================================================= SaveHeaderFile
    Private Function SaveHeaderFile(Optional ByRef nRetErr As Integer = 0 _
                               , Optional ByRef qRetErr As String = "" _
                               ) As Boolean
        ' Overwrites the header text file with two lines, HeaderElement1 then HeaderElement2, in
        ' Shift_JIS, in the data folder LoadHeaderFile reads.
        SaveHeaderFile = False
        '
        Dim qTxtPath As String = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", -11)
        ' Declared before the Try so the Catch can dispose a writer that was created before a
        ' write failed, which releases the file handle.
        Dim oWrt As System.IO.StreamWriter = Nothing
        Try
            ' The False argument truncates any existing file instead of appending to it.
            oWrt = New System.IO.StreamWriter(qTxtPath, False, System.Text.Encoding.GetEncoding("shift_jis"))
            oWrt.WriteLine(o1Add.HeaderElement1)
            oWrt.WriteLine(o1Add.HeaderElement2)
            oWrt.Close()
            oWrt.Dispose()
        Catch ex As Exception
            ' Without this, a failed write could leave the file open until garbage collection, and
            ' the next save to the same path could fail.
            If oWrt IsNot Nothing Then oWrt.Dispose()
            With Err()
                nRetErr = .Number : qRetErr = .Description
            End With
            GoTo ExitTry
        End Try
        SaveHeaderFile = True
ExitTry:
    End Function

    '================================================================ SaveGroupFile
    Private Function SaveGroupFile(Optional ByRef nRetErr As Integer = 0 _
                               , Optional ByRef qRetErr As String = "" _
                               ) As Boolean
        ' Writes the group list as a Shift_JIS text file, one entry per line.
        SaveGroupFile = False
        '
        Dim nGrp As Integer = 0
        Dim qTxtPath As String = ""
        '
        Select Case AppState.o0App.nKndPrd
            ' The folder depends on nKndPrd. A value of 2 writes under qFolDatS, and any other
            ' value writes under qFolDatE.
            Case 2
                qTxtPath = AppState.o0App.qFolDatS & AppHelpers.GetFileName("bas", -21)
            Case Else
                qTxtPath = AppState.o0App.qFolDatE & AppHelpers.GetFileName("bas", -21)
        End Select
        Try
            ' The False argument overwrites the file, so the result holds exactly the entries
            ' written below.
            Dim oWrt As New System.IO.StreamWriter(qTxtPath, False, System.Text.Encoding.GetEncoding("shift_jis"))
            ' Entries 1 through GroupLimit are written in index order; index 0 of q0GrpA is never
            ' written. For example, a GroupLimit of 3 gives a three-line file.
            For nGrp = 1 To AppHelpers.o1Max.GroupLimit
                oWrt.WriteLine(AppState.q0GrpA(nGrp))
            Next
            oWrt.Close()
            oWrt.Dispose()
            oWrt = Nothing
        Catch ex As Exception
            With Err()
                nRetErr = .Number : qRetErr = .Description
            End With
            GoTo ExitTry
        End Try
        SaveGroupFile = True
ExitTry:
    End Function

    ' Header(TblHed)の0000レコードを置き換える
    '============================================================= SaveHeaderRecord(起動時用）
    '
    Private Function SaveHeaderRecord(ByVal oHed As HedStr _
                               , ByRef nRetErr As Integer _
                               , ByRef qRetErr As String _
                               ) As Boolean
        ' Replaces the fixed-key header row in TblHed with the row built from oHed.
        SaveHeaderRecord = False
        '
        Dim qMdbPath As String = ""
        Dim qSql As String = ""
        ' Uses 0 instead of nGrpNow for the file name, so this always targets the same file
        ' whatever group is selected.
        qMdbPath = AppHelpers.GetDataFolder() _
                 & AppHelpers.GetFileName("bas", 0)
        Dim oTrn As System.Data.OleDb.OleDbTransaction = Nothing
        Dim oCon As New System.Data.OleDb.OleDbConnection
        Try
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            If AccessDbUtil.bMdb_Open(oCon, qMdbPath, "YOUR_DB_PASSWORD" _
                            , nRetErr, qRetErr) = False Then GoTo ExitTry

            With oCmd
                .Connection = oCon
                oTrn = oCon.BeginTransaction
                .Transaction = oTrn
                '
                .CommandType = CommandType.Text
                '
                qSql = qZzf_SetSqlHed(oHed)
                ' Any error from this DELETE is swallowed, so the INSERT still runs when there was
                ' nothing to delete or the delete failed.
                Try
                    ' 一旦0000レコードを削除(起動時のみ)
                    .CommandText = "DELETE FROM TblHed" _
                                 & " WHERE [qIdz]='1000000000000000';"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ' 正常時でもない事象のため、なにもしない（ダイアログ等も）
                    '
                End Try
                ' 0000レコードを挿入
                .CommandText = "INSERT INTO TblHed" & qSql & ";"
                ' The INSERT text is the table name joined directly to qSql with no space, so
                ' qZzf_SetSqlHed must return text that begins with a space or an opening
                ' parenthesis. The DELETE and the INSERT commit together: if the INSERT throws,
                ' the rollback restores the old row.
                .ExecuteNonQuery()
                oTrn.Commit()
                .Dispose()
            End With
            If AccessDbUtil.bMdb_Close(oCon, nRetErr, qRetErr) = False Then GoTo ExitTry
        Catch ex As Exception
            With Err()
                nRetErr = .Number : qRetErr = .Description
            End With
            GoTo ExitTry
        End Try
        ' Reached only when the open, both statements, the commit and the close all succeeded.
        SaveHeaderRecord = True
ExitTry:
        Try
            With oTrn
                ' Rollback only on failure. The surrounding Try swallows errors, including the one
                ' from a transaction that is still Nothing after a failed open.
                If SaveHeaderRecord = False Then .Rollback()
                .Dispose()
            End With
        Catch ex As Exception
        End Try
        oCon.Dispose()
        '
    End Function

    '============================== SaveHeaderRecordToTemp
    Private Function SaveHeaderRecordToTemp(ByVal oHed As HedStr _
                               , ByRef nRetErr As Integer _
                               , ByRef qRetErr As String _
                               ) As Boolean
        SaveHeaderRecordToTemp = False
        '
        Dim qMdbPath As String = ""
        Dim qSql As String = ""
        ' Same steps as SaveHeaderRecord, but the file sits in the temp folder qFolTmp, with the
        ' file name for group 0.
        qMdbPath = AppState.o0App.qFolTmp _
                 & AppHelpers.GetFileName("bas", 0)
        Dim oTrn As System.Data.OleDb.OleDbTransaction = Nothing
        Try
            Dim oCon As New System.Data.OleDb.OleDbConnection
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            If AccessDbUtil.bMdb_Open(oCon, qMdbPath, "YOUR_DB_PASSWORD" _
                            , nRetErr, qRetErr) = False Then GoTo ExitTry

            With oCmd
                .Connection = oCon
                oTrn = oCon.BeginTransaction
                .Transaction = oTrn
                .CommandType = CommandType.Text
                qSql = qZzf_SetSqlHed(oHed)
                Try
                    ' The delete failure is swallowed here too, so the insert always runs.
                    .CommandText = "DELETE FROM TblHed" _
                                 & " WHERE [qIdz]='1000000000000000';"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ' 正常時でもない事象のため、なにもしない（ダイアログ等も）
                    '
                End Try
                ' The same joining rule as in SaveHeaderRecord applies: qSql must begin with a
                ' space or a parenthesis.
                .CommandText = "INSERT INTO TblHed" & qSql & ";"
                .ExecuteNonQuery()
                oTrn.Commit()
                .Dispose()
            End With
            If AccessDbUtil.bMdb_Close(oCon, nRetErr, qRetErr) = False Then GoTo ExitTry
            '
        Catch ex As Exception
            With Err()
                nRetErr = .Number : qRetErr = .Description
            End With
            GoTo ExitTry
        End Try
        SaveHeaderRecordToTemp = True
ExitTry:
        Try
            With oTrn
                ' Rolls back both statements when anything in the Try block failed. Errors raised
                ' here are swallowed.
                If SaveHeaderRecordToTemp = False Then .Rollback()
                .Dispose()
            End With
        Catch ex As Exception
        End Try
        '
    End Function

    '========================================================= SaveIniRecord
    Private Function SaveIniRecord(ByRef nRetErr As Integer _
                               , ByRef qRetErr As String _
                               ) As Boolean
        ' Replaces the fixed-key row of TblIni in the group-0 file with the row built by
        ' qZzf_SetSqlIni.
        SaveIniRecord = False
        '
        Dim qMdbPath As String = ""
        Dim qSql As String = ""
        qMdbPath = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", 0)
        Dim oTrn As System.Data.OleDb.OleDbTransaction = Nothing
        Try
            Dim oCon As New System.Data.OleDb.OleDbConnection
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            If AccessDbUtil.bMdb_Open(oCon, qMdbPath, "YOUR_DB_PASSWORD" _
                            , nRetErr, qRetErr) = False Then GoTo ExitTry
            With oCmd
                .Connection = oCon
                oTrn = oCon.BeginTransaction
                .Transaction = oTrn
                .CommandType = CommandType.Text
                ' qZzf_SetSqlIni takes no arguments, so the row content comes from state it reads
                ' itself.
                qSql = qZzf_SetSqlIni()
                Try
                    ' As with the header, a failed delete is ignored so that the insert still
                    ' runs.
                    .CommandText = "DELETE FROM TblIni" _
                                 & " WHERE [qIdz]='1000000000000000';"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ' 正常時でもない事象のため、なにもしない（ダイアログ等も）
                    '
                End Try
                ' The delete and the insert commit as one unit, so a failed insert leaves the
                ' previous TblIni row in place after the rollback.
                .CommandText = "INSERT INTO TblIni" & qSql & ";"
                .ExecuteNonQuery()
                oTrn.Commit()
                .Dispose()
            End With
            If AccessDbUtil.bMdb_Close(oCon, nRetErr, qRetErr) = False Then GoTo ExitTry
        Catch ex As Exception
            With Err()
                nRetErr = .Number : qRetErr = .Description
            End With
            GoTo ExitTry
        End Try
        SaveIniRecord = True
ExitTry:
        Try
            With oTrn
                ' Rollback only when the result is still False. Errors from Rollback or Dispose
                ' are swallowed.
                If SaveIniRecord = False Then .Rollback()
                .Dispose()
            End With
        Catch ex As Exception
        End Try
    End Function

#End Region

#End Region

End Module
