' Turns the current row of an OleDb reader into four text blocks, one value per line, stored in
' elements 1 to 4 of the caller's array. The blocks hold 36 text columns, then 12 columns each of
' the qDte, dNum and bChk groups. The caller must call Read first so the reader sits on a row, and
' must pass an array whose upper bound is at least 4; element 0 is not touched. The function
' returns True on success; otherwise it returns False and fills the error number and description.
Partial Module SqlRowBuilder

    Private Function TryFormatRecord(
        ByRef oRdr As OleDb.OleDbDataReader,
        ByRef qRetClpA() As String,
        ByRef nRetErr As Integer,
        ByRef qRetErr As String
        ) As Boolean

        ' Starting at False means every exit other than the final assignment reports failure.
        TryFormatRecord = False

        Try

            ' Each text value loses its trailing whitespace, and no line break follows the last
            ' one, so 36 values give 35 breaks. For example, "AB  " and "C" start the block as
            ' "AB", CRLF, "C". A DBNull column makes CStr throw, which lands in the Catch.
            qRetClpA(1) =
                CStr(oRdr("qStr01")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr02")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr03")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr04")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr05")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr06")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr07")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr08")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr09")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr10")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr11")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr12")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr13")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr14")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr15")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr16")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr17")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr18")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr19")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr20")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr21")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr22")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr23")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr24")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr25")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr26")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr27")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr28")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr29")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr30")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr31")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr32")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr33")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr34")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr35")).TrimEnd & vbCrLf &
                CStr(oRdr("qStr36")).TrimEnd

            ' Unlike the text block, these values are not trimmed. CStr formats dates with the
            ' current culture.
            qRetClpA(2) =
                CStr(oRdr("qDte01")) & vbCrLf &
                CStr(oRdr("qDte02")) & vbCrLf &
                CStr(oRdr("qDte03")) & vbCrLf &
                CStr(oRdr("qDte04")) & vbCrLf &
                CStr(oRdr("qDte05")) & vbCrLf &
                CStr(oRdr("qDte06")) & vbCrLf &
                CStr(oRdr("qDte07")) & vbCrLf &
                CStr(oRdr("qDte08")) & vbCrLf &
                CStr(oRdr("qDte09")) & vbCrLf &
                CStr(oRdr("qDte10")) & vbCrLf &
                CStr(oRdr("qDte11")) & vbCrLf &
                CStr(oRdr("qDte12"))

            ' Numbers are also converted with the current culture, so the decimal separator can
            ' differ between machines.
            qRetClpA(3) =
                CStr(oRdr("dNum01")) & vbCrLf &
                CStr(oRdr("dNum02")) & vbCrLf &
                CStr(oRdr("dNum03")) & vbCrLf &
                CStr(oRdr("dNum04")) & vbCrLf &
                CStr(oRdr("dNum05")) & vbCrLf &
                CStr(oRdr("dNum06")) & vbCrLf &
                CStr(oRdr("dNum07")) & vbCrLf &
                CStr(oRdr("dNum08")) & vbCrLf &
                CStr(oRdr("dNum09")) & vbCrLf &
                CStr(oRdr("dNum10")) & vbCrLf &
                CStr(oRdr("dNum11")) & vbCrLf &
                CStr(oRdr("dNum12"))

            ' CStr turns each Boolean into "True" or "False".
            qRetClpA(4) =
                CStr(oRdr("bChk01")) & vbCrLf &
                CStr(oRdr("bChk02")) & vbCrLf &
                CStr(oRdr("bChk03")) & vbCrLf &
                CStr(oRdr("bChk04")) & vbCrLf &
                CStr(oRdr("bChk05")) & vbCrLf &
                CStr(oRdr("bChk06")) & vbCrLf &
                CStr(oRdr("bChk07")) & vbCrLf &
                CStr(oRdr("bChk08")) & vbCrLf &
                CStr(oRdr("bChk09")) & vbCrLf &
                CStr(oRdr("bChk10")) & vbCrLf &
                CStr(oRdr("bChk11")) & vbCrLf &
                CStr(oRdr("bChk12"))


            ' OK
            TryFormatRecord = True

        Catch ex As Exception
            ' Inside a Catch, VB fills the Err object from the caught exception. This means Number
            ' and Description describe that exception, including a cast failure or an index out of
            ' range.
            Dim oErr As ErrObject = Err()
            nRetErr = oErr.Number
            qRetErr = oErr.Description
            oErr = Nothing
            ' Blocks assigned before the failure stay in the array, so the caller should read them
            ' only when the function returns True.
            Exit Function

        End Try

    End Function

End Module
