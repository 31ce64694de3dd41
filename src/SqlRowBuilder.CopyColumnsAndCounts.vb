' Copies the data of database rows through OLE DB and keeps row counts for each group. One routine
' turns a single row from a data reader into matching lists of bracketed column names and SQL
' literal values. Other routines count the TblAax rows in each group's "bas" file, write those
' counts out as small "grx" text files, and drive an item move across all groups. Counts pass from
' TryCountRowsPerGroup into TrySaveGroupCounts through an array indexed from 1, where -1 marks a
' group without a usable count. TryMoveItems reads each group's sorted keys with TryReadItemIds
' and then hands them to ApplyRowUpdates.
Imports System.Data.OleDb
Partial Module SqlRowBuilder
    '------------------------------------------------------------------------------
    '   BuildCopyColumnsAndValues
    '------------------------------------------------------------------------------
    Private Sub BuildCopyColumnsAndValues(ByVal oRdr As OleDbDataReader, _
                               ByVal qIdz As String, ByVal qUpd As String, ByRef qRetSqlFld As String, ByRef qRetSqlVal As String)
        '------------------------------------------------------------------------------
        qRetSqlFld = "[qIdz]"
        ' The two ByRef outputs are built in lockstep: each column name appended to qRetSqlFld is
        ' paired with exactly one value appended to qRetSqlVal, so adding, removing or reordering
        ' a column must touch both lines of the pair. The key comes from the caller rather than
        ' the reader row, which lets the copy receive a new qIdz. Single quotes are doubled to
        ' keep the literal intact, so O'Neil becomes 'O''Neil'.
        qRetSqlVal = "'" & Replace(qIdz, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr01]"
        ' Text columns are read by name and converted with ToString, so a DBNull field becomes an
        ' empty quoted literal ''. Every quoted column from here on follows the same
        ' quote-doubling rule.
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr01").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr02]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr02").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr03]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr03").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr04]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr04").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr05]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr05").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr06]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr06").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr07]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr07").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr08]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr08").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr09]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr09").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr10]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr10").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr11]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr11").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr12]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr12").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr13]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr13").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr14]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr14").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr15]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr15").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr16]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr16").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr17]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr17").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr18]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr18").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr19]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr19").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr20]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr20").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr21]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr21").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr22]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr22").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr23]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr23").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr24]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr24").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr25]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr25").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr26]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr26").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr27]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr27").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr28]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr28").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr29]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr29").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr30]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr30").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr31]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr31").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr32]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr32").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr33]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr33").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr34]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr34").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr35]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr35").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStr36]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStr36").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpStr]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpStr").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qStrX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qStrX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[nDte01]"
        ' Columns prefixed n are written unquoted, so the text from ToString goes straight into
        ' the value list as a numeric literal.
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte01").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte02]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte02").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte03]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte03").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte04]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte04").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte05]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte05").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte06]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte06").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte07]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte07").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte08]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte08").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte09]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte09").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte10]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte10").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte11]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte11").ToString
        qRetSqlFld = qRetSqlFld & ",[nDte12]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nDte12").ToString
        qRetSqlFld = qRetSqlFld & ",[qDte01]"
        ' The qDte columns are quoted text, unlike the numeric nDte columns above. Both groups
        ' come from the reader unchanged.
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte01").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte02]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte02").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte03]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte03").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte04]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte04").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte05]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte05").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte06]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte06").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte07]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte07").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte08]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte08").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte09]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte09").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte10]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte10").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte11]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte11").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDte12]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDte12").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpDte]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpDte").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qDteX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qDteX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[dNum01]"
        ' The dNum columns are also written unquoted. Their text form is whatever ToString
        ' produces for the field under the current culture.
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum01").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum02]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum02").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum03]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum03").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum04]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum04").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum05]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum05").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum06]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum06").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum07]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum07").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum08]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum08").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum09]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum09").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum10]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum10").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum11]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum11").ToString
        qRetSqlFld = qRetSqlFld & ",[dNum12]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dNum12").ToString
        qRetSqlFld = qRetSqlFld & ",[qClpNum]"
        ' The qClp and trailing X columns in each block are quoted text, even when they sit among
        ' numeric or boolean columns.
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpNum").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qNumX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qNumX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[bChk01]"
        ' For a Boolean field, ToString gives True or False, and that word is placed in the value
        ' list without quotes.
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk01").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk02]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk02").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk03]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk03").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk04]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk04").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk05]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk05").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk06]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk06").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk07]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk07").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk08]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk08").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk09]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk09").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk10]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk10").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk11]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk11").ToString
        qRetSqlFld = qRetSqlFld & ",[bChk12]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("bChk12").ToString
        qRetSqlFld = qRetSqlFld & ",[qClpChk]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpChk").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qChkX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qChkX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpObo1]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpObo1").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpObo2]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpObo2").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qOboX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qOboX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[nXpdRowS]"
        ' nXpdRowS is numeric and unquoted, while the qClpXpd columns that follow are quoted text.
        qRetSqlVal = qRetSqlVal & "," & oRdr("nXpdRowS").ToString
        qRetSqlFld = qRetSqlFld & ",[qClpXpdStr]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpXpdStr").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpXpdDte]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpXpdDte").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpXpdNum]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpXpdNum").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpXpdChk]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpXpdChk").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qXpdX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qXpdX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qAabX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qAabX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[nAahRowS]"
        ' This block of counts, a date number and a sum (nAahRowS through dAahSum) is unquoted. It
        ' is mixed with quoted columns, so each line's quoting must match its own column type.
        qRetSqlVal = qRetSqlVal & "," & oRdr("nAahRowS").ToString
        qRetSqlFld = qRetSqlFld & ",[nAahChkS]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nAahChkS").ToString
        qRetSqlFld = qRetSqlFld & ",[nAahDteLast]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nAahDteLast").ToString
        qRetSqlFld = qRetSqlFld & ",[qAahDteLast]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qAahDteLast").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[dAahSum]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("dAahSum").ToString
        qRetSqlFld = qRetSqlFld & ",[qClpAahChk]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpAahChk").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpAahDte]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpAahDte").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpAahStr1]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpAahStr1").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpAahStr2]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpAahStr2").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpAahStr3]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpAahStr3").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpAahStr4]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpAahStr4").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpAahNum]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpAahNum").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpAahSum]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpAahSum").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qClpAahX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qClpAahX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qAahX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qAahX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[bExtX]"
        ' bExtX, nExtX and jExtX are appended unquoted, in the same way as the other non-text
        ' columns.
        qRetSqlVal = qRetSqlVal & "," & oRdr("bExtX").ToString
        qRetSqlFld = qRetSqlFld & ",[nExtX]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("nExtX").ToString
        qRetSqlFld = qRetSqlFld & ",[jExtX]"
        qRetSqlVal = qRetSqlVal & "," & oRdr("jExtX").ToString
        qRetSqlFld = qRetSqlFld & ",[qExt]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qExt").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[qExtX]"
        qRetSqlVal = qRetSqlVal & ",'" & Replace(oRdr("qExtX").ToString, "'", "''") & "'"
        qRetSqlFld = qRetSqlFld & ",[nUpdDte]"
        ' The three update columns are not taken from the source row. nUpdDte is derived from the
        ' caller's qUpd through n_Dte, and nUpdTme comes from n_Tme("now").
        qRetSqlVal = qRetSqlVal & "," & n_Dte(qUpd)
        qRetSqlFld = qRetSqlFld & ",[nUpdTme]"
        qRetSqlVal = qRetSqlVal & "," & n_Tme("now").ToString
        qRetSqlFld = qRetSqlFld & ",[qUpdDte]"
        ' The final pair stores qUpd itself as quoted text, so the copy carries both the derived
        ' number from n_Dte and the caller's original text.
        qRetSqlVal = qRetSqlVal & ",'" & Replace(qUpd, "'", "''") & "'"
    End Sub
    '------------------------------------------------------------------------------
    '   TryCountGroupRows
    '------------------------------------------------------------------------------
    Private Function TryCountGroupRows(ByVal nGrp As Integer, _
                       ByRef nRetRowS As Integer, _
                       ByRef nRetErr As Integer, _
                       ByRef qRetErr As String) As Boolean
        '------------------------------------------------------------------------------
        Dim bRet As Boolean = False
        ' The result is True only if opening the file, counting and closing all succeed. The count
        ' is returned through nRetRowS, and errors come back through nRetErr and qRetErr.
        Dim qFolDat As String = ""
        Dim qPthFil As String = ""
        Dim qSql As String = ""
        '
        qFolDat = GetDataFolder()
        ' This path uses GetDataFolder, while the per-group loops below build their paths from
        ' o0App.qFolTmp. The same group number can therefore point at different files depending on
        ' which routine is called.
        qPthFil = qFolDat & GetFileName("bas", nGrp)
        '
        Dim oCnn As New OleDb.OleDbConnection
        Try
            ' COUNT([qIdz]) counts the rows whose qIdz is not null, so the result is the number of
            ' keyed rows in TblAax.
            qSql = "SELECT COUNT([qIdz]) FROM TblAax"
            '
            '   ＤＢ接続
            '
            Dim oCmd As New OleDb.OleDbCommand
            ' If the open fails, the error values are passed to bMdb_Open by reference. The jump
            ' to Bye then returns False with bRet never set.
            If Not bMdb_Open(oCnn, qPthFil, "YOUR_DB_PASSWORD", nRetErr, qRetErr) Then GoTo Bye
            '
            '   項目数を調べる
            '
            With oCmd
                .Connection = oCnn : .CommandText = qSql : .CommandType = CommandType.Text
                ' ExecuteScalar returns the single count value, which is converted to text and
                ' then to the Integer result through n_Cchg.
                nRetRowS = n_Cchg(.ExecuteScalar.ToString)
                .Dispose()
            End With
            ' A failed close also returns False, even though nRetRowS has already been filled.
            If Not bMdb_Close(oCnn, nRetErr, qRetErr) Then GoTo Bye
        Catch ex As Exception
            'エラー時の処理
            nRetErr = Err.Number : qRetErr = Err.Description
            ' On an exception, the error number and description are taken from Err. The connection
            ' is closed so the file is not left open before returning False.
            oCnn.Close()
            GoTo Bye
        End Try
        bRet = True
Bye:
        Return bRet
    End Function
    '------------------------------------------------------------------------------
    '   TryCountRowsPerGroup
    '------------------------------------------------------------------------------
    Private Function TryCountRowsPerGroup(ByRef nRetFilA() As Integer) As Boolean
        '------------------------------------------------------------------------------
        Dim bDir As Boolean = False
        ' nRetFilA is filled from index 1 to o1Max.GroupLimit, so the caller must size it to at
        ' least GroupLimit + 1. Index 0 is never touched.
        Dim nFil As Integer = 0
        Dim qPthFil As String = ""
        Dim qSql As String = ""
        '
        qSql = "SELECT COUNT([qIdz]) FROM TblAax"
        '
        '   ＤＢ接続
        '
        Dim oCnn As New OleDb.OleDbConnection
        ' A single connection and command object serve every group in the loop. Each group opens
        ' and closes the connection again with its own file path.
        Dim oCmd As New OleDb.OleDbCommand
        For nFil = 1 To o1Max.GroupLimit
            ' -1 is set before any check, so a group whose path test fails, whose file does not
            ' open, or that throws keeps -1. TrySaveGroupCounts then skips that group.
            nRetFilA(nFil) = -1
            qPthFil = o0App.qFolTmp & GetFileName("bas", nFil)
            ' b_Dir1 reports through bDir, and the count only runs when the call succeeds and bDir
            ' is True.
            If b_Dir1(qPthFil, bDir, 0, "") Then
                If bDir Then
                    Try
                        ' Error values are passed as literals here, so an open failure is silently
                        ' skipped and leaves this group at -1.
                        If bMdb_Open(oCnn, qPthFil, "YOUR_DB_PASSWORD", 0, "") Then
                            '
                            '   項目数を調べる
                            '
                            With oCmd
                                .Connection = oCnn : .CommandText = qSql : .CommandType = CommandType.Text
                                ' The count overwrites the -1 marker. If an exception happens
                                ' after this line, the count that was read is kept.
                                nRetFilA(nFil) = n_Cchg(.ExecuteScalar.ToString)
                                .Dispose()
                            End With
                            ' The close result is discarded into b0Dmy, and the loop continues
                            ' either way.
                            b0Dmy = bMdb_Close(oCnn, 0, "")
                            '
                        End If
                    Catch ex As Exception
                        '   エラーは無視
                        oCnn.Close()
                    End Try
                End If
            End If
        Next
        ' The result is always True, so callers learn about problems only through -1 entries in
        ' the array.
        Return True
    End Function
    '------------------------------------------------------------------------------
    '   TrySaveGroupCounts
    '------------------------------------------------------------------------------
    Private Function TrySaveGroupCounts(ByVal nFilA() As Integer) As Boolean
        '------------------------------------------------------------------------------
        Dim nFil As Integer = 0
        ' The loop writes one text file per group that has a count, and ignores the rest.
        Dim qPthFil As String = ""
        '
        For nFil = 1 To o1Max.GroupLimit
            ' Groups still marked -1 by TryCountRowsPerGroup are skipped. Any older grx file for
            ' that group is left as it was.
            If nFilA(nFil) <> -1 Then
                qPthFil = o0App.qFolTmp & GetFileName("grx", nFil)
                Try
                    ' Passing False to StreamWriter replaces the file instead of appending, and
                    ' the text is encoded as Shift_JIS. For example, a count of 42 leaves a file
                    ' holding just the characters 42.
                    Using oWri As New IO.StreamWriter(qPthFil, False, System.Text.Encoding.GetEncoding("shift_jis"))
                        oWri.Write(nFilA(nFil).ToString)
                    End Using
                Catch ex As Exception
                    '   エラーは無視
                End Try
            End If
        Next
        ' Write errors are swallowed, so this routine always returns True.
        Return True
    End Function
    '------------------------------------------------------------------------------
    '   TryMoveItems
    '------------------------------------------------------------------------------
    Private Function TryMoveItems(ByVal nRowA() As Integer, _
                                 ByRef nRetErr As Integer, _
                                 ByRef qRetErr As String) As Boolean
        '------------------------------------------------------------------------------
        Dim bRet As Boolean = False
        ' Processing stops at the first group that fails, and the message box below reports that
        ' error.
        Dim nGrp As Integer = 0
        Dim nIdzS As Integer = 0
        Dim qPthFil As String = ""
        Dim qIdzA() As String
        '
        For nGrp = -1 To o1Max.GroupLimit
            If nGrp = 0 Then nGrp = 1
            qPthFil = o0App.qFolTmp & GetFileName("bas", nGrp)
            ' The key array is reallocated for every group, which clears the previous group's
            ' keys. Its size of nAasRowS + 1 allows indexes 1 through nAasRowS, plus one slot
            ' beyond.
            ReDim qIdzA(o1Max.nAasRowS + 1)
            '
            '   qidz配列を取得
            '
            nIdzS = 0
            ' nIdzS has to be reset to 0 just before this call, because TryReadItemIds adds to the
            ' count it is given instead of starting from zero.
            If Not TryReadItemIds(qPthFil, nIdzS, qIdzA, nRetErr, qRetErr) Then GoTo Bye
            '
            '   移動データを作成
            '
            If Not ApplyRowUpdates(qPthFil, nRowA, nIdzS, qIdzA, nRetErr, qRetErr) Then GoTo Bye
        Next
        '
        bRet = True
Bye:
        ' Every failure path passes through here. The message box shows the error number and text
        ' that the failing routine filled in.
        If Not bRet Then
            q0Msg = "項目移動過程でエラーが発生し、項目移動できませんでした。" & vbNewLine & _
                    vbNewLine & _
                    "　＜ご不便をおかけして申し訳ございません＞" & vbNewLine & _
                    vbNewLine & _
                    "エラー内容(" & nRetErr.ToString & ")： " & qRetErr
            q0Ttl = "■ 項目移動エラー ■"
            ' The return value of n_MsgBox is discarded into n0Dmy, and the function still returns
            ' False.
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
        End If
        Return bRet
    End Function
    '------------------------------------------------------------------------------
    '   TryReadItemIds
    '------------------------------------------------------------------------------
    Private Function TryReadItemIds(ByVal qPthFil As String, _
                                    ByRef nRetIdzS As Integer, _
                                    ByRef qRetIdzA() As String, _
                                    ByRef nRetErr As Integer, _
                                    ByRef qRetErr As String) As Boolean
        '------------------------------------------------------------------------------
        Dim bRet As Boolean = False
        ' The reader is declared outside the Try so the Catch block can close it when an exception
        ' happens after it opens.
        Dim oCnn As New OleDb.OleDbConnection
        Dim oAdr As OleDb.OleDbDataReader = Nothing
        '
        Try
            '
            '   ＤＢ接続
            '
            Dim oCmd As New OleDb.OleDbCommand
            ' An open failure returns False with the error that bMdb_Open filled in, and no keys
            ' are read.
            If Not bMdb_Open(oCnn, qPthFil, "YOUR_DB_PASSWORD", nRetErr, qRetErr) Then GoTo Bye
            '
            '   キーの配列を取得
            '
            With oCmd
                .Connection = oCnn : .CommandType = CommandType.Text
                ' Rows come back sorted by qIdz in ascending order, so the array fills in key
                ' order starting at index 1.
                .CommandText = "SELECT * FROM TblAax ORDER BY [qIdz]ASC;"
                oAdr = .ExecuteReader()
                While oAdr.Read()
                    nRetIdzS += 1
                    ' The count stops at o1Max.nAasRowS: when a row would go past the cap, the
                    ' count is stepped back and reading stops. For example, with a cap of 3 and 5
                    ' rows, keys 1 to 3 are stored and nRetIdzS ends at 3.
                    If nRetIdzS > o1Max.nAasRowS Then nRetIdzS -= 1 : Exit While
                    ' Trailing spaces are trimmed from each key. A null qIdz would make CStr
                    ' throw, which ends up in the Catch block.
                    qRetIdzA(nRetIdzS) = CStr(oAdr("qIdz")).TrimEnd()
                End While
                .Dispose()
            End With
            If Not bMdb_Close(oCnn, nRetErr, qRetErr) Then GoTo Bye
        Catch ex As Exception
            'エラー時の処理
            nRetErr = Err.Number : qRetErr = Err.Description
            ' The reader is closed first if it was created, and then the connection, before
            ' returning False with the error from Err.
            If oAdr IsNot Nothing Then oAdr.Close()
            oCnn.Close()
            GoTo Bye
        End Try
        ' Reaching this line means the keys were read and the connection closed without error.
        ' nRetIdzS and qRetIdzA then hold the result.
        bRet = True
Bye:
        Return bRet
    End Function
End Module
