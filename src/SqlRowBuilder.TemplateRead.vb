' Looks up one row of TblAax in an Access database file by its qIdz key and copies every column
' into an AaxStr structure passed by reference. The function opens the connection through
' AccessDbUtil, runs a parameterized SELECT, reads at most the first matching row, then closes the
' connection. Text columns are copied with trailing whitespace removed, while integer, double and
' boolean columns are converted with CInt, CDbl and CBool. The Boolean result reports success or
' failure, and on failure the error number and text are placed in the optional ByRef arguments.
Imports System.Data.OleDb

Partial Module SqlRowBuilder

    ''' <summary>
    ''' Returns True when the query ran and the connection closed without error, whether or not a
    ''' row matched. If no row has the key, nothing is assigned and oRetAax keeps exactly what the
    ''' caller passed in. Returns False when the open, read, a conversion or the close fails, and in
    ''' that case oRetAax may hold a partial copy of the row.
    ''' </summary>
    Private Function bZzf_NewTpl1(qIdz As String, ByRef oRetAax As AaxStr, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        ' Because the result starts as False, every Exit Function below reports failure, and only
        ' reaching the final assignment reports success.
        bZzf_NewTpl1 = False

        Dim qDb_Path As String = ""
        Dim qCmd As String = ""

        ' The file name is appended directly to the data folder with no separator inserted, so the
        ' folder string must already end with one.
        qDb_Path = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", -1)

        ' OLE DB binds ? placeholders by position, so the single parameter added below fills this
        ' one placeholder.
        qCmd = "SELECT * FROM TblAax WHERE [qIdz]=?;"

        Dim oCnn As New OleDbConnection
        Dim oCmd As New OleDbCommand
        Dim oRd As OleDbDataReader = Nothing

        Try

            ' If opening fails, bMdb_Open has already filled nRetErr and qRetErr, and the function
            ' returns False before any command runs.
            If Not AccessDbUtil.bMdb_Open(oCnn, qDb_Path, "<DB_PASSWORD>", nRetErr, qRetErr) Then Exit Function
            With oCmd : .Connection = oCnn : .CommandText = qCmd : .CommandType = CommandType.Text
                ' A Nothing key is replaced by an empty string so the parameter always carries a
                ' string value. The "@qIdz" name plays no part in positional binding.
                .Parameters.AddWithValue("@qIdz", If(qIdz, ""))
                oRd = .ExecuteReader()

                ' Only the first row is read, so if several rows share the key, the rest are
                ' ignored.
                If oRd.Read() Then
                    'BINDINGS:==============================================================="
                    oRetAax.qStr01 = CStr(oRd("qStr01")).TrimEnd
                    ' Each column is fetched by name, so a renamed or missing column throws and
                    ' sends control to the Catch. CStr also throws on a database NULL, so every
                    ' text column must be non-NULL for the copy to finish. TrimEnd removes only
                    ' trailing whitespace, so a stored "ABC   " arrives as "ABC".
                    oRetAax.qStr02 = CStr(oRd("qStr02")).TrimEnd
                    oRetAax.qStr03 = CStr(oRd("qStr03")).TrimEnd
                    oRetAax.qStr04 = CStr(oRd("qStr04")).TrimEnd
                    oRetAax.qStr05 = CStr(oRd("qStr05")).TrimEnd
                    oRetAax.qStr06 = CStr(oRd("qStr06")).TrimEnd
                    oRetAax.qStr07 = CStr(oRd("qStr07")).TrimEnd
                    oRetAax.qStr08 = CStr(oRd("qStr08")).TrimEnd
                    oRetAax.qStr09 = CStr(oRd("qStr09")).TrimEnd
                    oRetAax.qStr10 = CStr(oRd("qStr10")).TrimEnd
                    oRetAax.qStr11 = CStr(oRd("qStr11")).TrimEnd
                    oRetAax.qStr12 = CStr(oRd("qStr12")).TrimEnd
                    oRetAax.qStr13 = CStr(oRd("qStr13")).TrimEnd
                    oRetAax.qStr14 = CStr(oRd("qStr14")).TrimEnd
                    oRetAax.qStr15 = CStr(oRd("qStr15")).TrimEnd
                    oRetAax.qStr16 = CStr(oRd("qStr16")).TrimEnd
                    oRetAax.qStr17 = CStr(oRd("qStr17")).TrimEnd
                    oRetAax.qStr18 = CStr(oRd("qStr18")).TrimEnd
                    oRetAax.qStr19 = CStr(oRd("qStr19")).TrimEnd
                    oRetAax.qStr20 = CStr(oRd("qStr20")).TrimEnd
                    oRetAax.qStr21 = CStr(oRd("qStr21")).TrimEnd
                    oRetAax.qStr22 = CStr(oRd("qStr22")).TrimEnd
                    oRetAax.qStr23 = CStr(oRd("qStr23")).TrimEnd
                    oRetAax.qStr24 = CStr(oRd("qStr24")).TrimEnd
                    oRetAax.qStr25 = CStr(oRd("qStr25")).TrimEnd
                    oRetAax.qStr26 = CStr(oRd("qStr26")).TrimEnd
                    oRetAax.qStr27 = CStr(oRd("qStr27")).TrimEnd
                    oRetAax.qStr28 = CStr(oRd("qStr28")).TrimEnd
                    oRetAax.qStr29 = CStr(oRd("qStr29")).TrimEnd
                    oRetAax.qStr30 = CStr(oRd("qStr30")).TrimEnd
                    oRetAax.qStr31 = CStr(oRd("qStr31")).TrimEnd
                    oRetAax.qStr32 = CStr(oRd("qStr32")).TrimEnd
                    oRetAax.qStr33 = CStr(oRd("qStr33")).TrimEnd
                    oRetAax.qStr34 = CStr(oRd("qStr34")).TrimEnd
                    oRetAax.qStr35 = CStr(oRd("qStr35")).TrimEnd
                    oRetAax.qStr36 = CStr(oRd("qStr36")).TrimEnd
                    oRetAax.qClpStr = CStr(oRd("qClpStr")).TrimEnd
                    oRetAax.qStrX = CStr(oRd("qStrX")).TrimEnd

                    ' CInt rounds a fractional value to the nearest integer, sending halves to the
                    ' even one (2.5 becomes 2), and it throws for values outside the Integer
                    ' range.
                    oRetAax.DateCode01 = CInt(oRd("nDte01"))
                    oRetAax.DateCode02 = CInt(oRd("nDte02"))
                    oRetAax.DateCode03 = CInt(oRd("nDte03"))
                    oRetAax.DateCode04 = CInt(oRd("nDte04"))
                    oRetAax.DateCode05 = CInt(oRd("nDte05"))
                    oRetAax.DateCode06 = CInt(oRd("nDte06"))
                    oRetAax.DateCode07 = CInt(oRd("nDte07"))
                    oRetAax.DateCode08 = CInt(oRd("nDte08"))
                    oRetAax.DateCode09 = CInt(oRd("nDte09"))
                    oRetAax.DateCode10 = CInt(oRd("nDte10"))
                    oRetAax.DateCode11 = CInt(oRd("nDte11"))
                    oRetAax.DateCode12 = CInt(oRd("nDte12"))
                    oRetAax.DateText01 = CStr(oRd("qDte01")).TrimEnd
                    oRetAax.DateText02 = CStr(oRd("qDte02")).TrimEnd
                    oRetAax.DateText03 = CStr(oRd("qDte03")).TrimEnd
                    oRetAax.DateText04 = CStr(oRd("qDte04")).TrimEnd
                    oRetAax.DateText05 = CStr(oRd("qDte05")).TrimEnd
                    oRetAax.DateText06 = CStr(oRd("qDte06")).TrimEnd
                    oRetAax.DateText07 = CStr(oRd("qDte07")).TrimEnd
                    oRetAax.DateText08 = CStr(oRd("qDte08")).TrimEnd
                    oRetAax.DateText09 = CStr(oRd("qDte09")).TrimEnd
                    oRetAax.DateText10 = CStr(oRd("qDte10")).TrimEnd
                    oRetAax.DateText11 = CStr(oRd("qDte11")).TrimEnd
                    oRetAax.DateText12 = CStr(oRd("qDte12")).TrimEnd
                    oRetAax.ClipboardDate = CStr(oRd("qClpDte")).TrimEnd
                    oRetAax.DateSpare = CStr(oRd("qDteX")).TrimEnd

                    ' The numeric columns keep full Double precision, and a NULL here throws just
                    ' as it does in the text columns.
                    oRetAax.dNum01 = CDbl(oRd("dNum01"))
                    oRetAax.dNum02 = CDbl(oRd("dNum02"))
                    oRetAax.dNum03 = CDbl(oRd("dNum03"))
                    oRetAax.dNum04 = CDbl(oRd("dNum04"))
                    oRetAax.dNum05 = CDbl(oRd("dNum05"))
                    oRetAax.dNum06 = CDbl(oRd("dNum06"))
                    oRetAax.dNum07 = CDbl(oRd("dNum07"))
                    oRetAax.dNum08 = CDbl(oRd("dNum08"))
                    oRetAax.dNum09 = CDbl(oRd("dNum09"))
                    oRetAax.dNum10 = CDbl(oRd("dNum10"))
                    oRetAax.dNum11 = CDbl(oRd("dNum11"))
                    oRetAax.dNum12 = CDbl(oRd("dNum12"))
                    ' The clipboard and spare amount fields are text columns, so they are trimmed
                    ' rather than converted.
                    oRetAax.ClipboardAmount = CStr(oRd("qClpNum")).TrimEnd
                    oRetAax.AmountSpare = CStr(oRd("qNumX")).TrimEnd

                    ' CBool maps a numeric zero to False and any other number to True.
                    oRetAax.CheckFlag01 = CBool(oRd("bChk01"))
                    oRetAax.CheckFlag02 = CBool(oRd("bChk02"))
                    oRetAax.CheckFlag03 = CBool(oRd("bChk03"))
                    oRetAax.CheckFlag04 = CBool(oRd("bChk04"))
                    oRetAax.CheckFlag05 = CBool(oRd("bChk05"))
                    oRetAax.CheckFlag06 = CBool(oRd("bChk06"))
                    oRetAax.CheckFlag07 = CBool(oRd("bChk07"))
                    oRetAax.CheckFlag08 = CBool(oRd("bChk08"))
                    oRetAax.CheckFlag09 = CBool(oRd("bChk09"))
                    oRetAax.CheckFlag10 = CBool(oRd("bChk10"))
                    oRetAax.CheckFlag11 = CBool(oRd("bChk11"))
                    oRetAax.CheckFlag12 = CBool(oRd("bChk12"))
                    oRetAax.ClipboardCheck = CStr(oRd("qClpChk")).TrimEnd
                    oRetAax.CheckSpare = CStr(oRd("qChkX")).TrimEnd

                    oRetAax.ClipboardOther1 = CStr(oRd("qClpObo1")).TrimEnd
                    oRetAax.ClipboardOther2 = CStr(oRd("qClpObo2")).TrimEnd
                    oRetAax.OtherSpare = CStr(oRd("qOboX")).TrimEnd

                    oRetAax.nXpdRowS = CInt(oRd("nXpdRowS")) : oRetAax.qClpXpdStr = CStr(oRd("qClpXpdStr")).TrimEnd
                    oRetAax.ClipboardExpandDate = CStr(oRd("qClpXpdDte")).TrimEnd
                    oRetAax.ClipboardExpandAmount = CStr(oRd("qClpXpdNum")).TrimEnd
                    oRetAax.ClipboardExpandCheck = CStr(oRd("qClpXpdChk")).TrimEnd
                    oRetAax.ExpandSpare = CStr(oRd("qXpdX")).TrimEnd

                    oRetAax.AabSpare = CStr(oRd("qAabX")).TrimEnd

                    ' These Aah counts and the last date code go through CInt with the same
                    ' rounding and range rules as the date codes above, and dAahSum goes through
                    ' CDbl.
                    oRetAax.nAahRowS = CInt(oRd("nAahRowS")) : oRetAax.AahCheckCount = CInt(oRd("nAahChkS"))
                    oRetAax.nAahDteLast = CInt(oRd("nAahDteLast"))
                    oRetAax.qAahDteLast = CStr(oRd("qAahDteLast")).TrimEnd : oRetAax.dAahSum = CDbl(oRd("dAahSum"))
                    oRetAax.ClipboardAahCheck = CStr(oRd("qClpAahChk")).TrimEnd
                    oRetAax.ClipboardAahDate = CStr(oRd("qClpAahDte")).TrimEnd
                    oRetAax.qClpAahStr1 = CStr(oRd("qClpAahStr1")).TrimEnd : oRetAax.qClpAahStr2 = CStr(oRd("qClpAahStr2")).TrimEnd
                    oRetAax.qClpAahStr3 = CStr(oRd("qClpAahStr3")).TrimEnd : oRetAax.qClpAahStr4 = CStr(oRd("qClpAahStr4")).TrimEnd
                    oRetAax.ClipboardAahAmount = CStr(oRd("qClpAahNum")).TrimEnd
                    oRetAax.ClipboardAahTotal = CStr(oRd("qClpAahSum")).TrimEnd
                    oRetAax.ClipboardAahSpare = CStr(oRd("qClpAahX")).TrimEnd : oRetAax.AahSpare = CStr(oRd("qAahX")).TrimEnd

                End If
                ' The bare .Dispose() refers to oCmd from the With block. The reader is closed and
                ' the command disposed while the connection is still open, before bMdb_Close runs.
                oRd.Close() : .Dispose()

            End With
            ' A close failure also yields False, even though oRetAax has already been filled from
            ' the row.
            If Not AccessDbUtil.bMdb_Close(oCnn, nRetErr, qRetErr) Then Exit Function

        Catch ex As Exception : nRetErr = Err.Number : qRetErr = Err.Description
            ' Inside a Catch, the Err object reflects the caught exception, so nRetErr and qRetErr
            ' receive its number and message. oRd is still Nothing if the exception came before
            ' ExecuteReader returned, hence the check.
            If oRd IsNot Nothing Then oRd.Close()
            ' On this path the connection is disposed directly instead of going through
            ' bMdb_Close.
            oCmd.Dispose() : oCnn.Dispose()
            Exit Function
        End Try

        ' Reached only after the reader, the command and the connection have all been closed
        ' without error.
        bZzf_NewTpl1 = True

    End Function

End Module
