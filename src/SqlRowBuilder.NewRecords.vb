' Reads one settings row from a database file and creates new records in it through OleDb. Each
' method opens its own connection with bMdb_Open and closes it with bMdb_Close. LoadSettings
' copies the twenty qClp text columns of the fixed-key TblPrs row into ClipboardValues.
' bZzf_NewAax inserts a blank TblAax row under a freshly generated key. bZzf_NewTpl builds a
' record by reading under the same fixed key and writing under the key after the one ReadIdzFromDb
' returns. The two creating methods leave the new key in IdzNewCopy, and all three report failure
' by returning False with the error number and text in nRetErr and qRetErr.
Imports System.Data.OleDb
Imports C1.Win.C1Ribbon
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Module SqlRowBuilder

    '    -----
    '    TblPrs
    '    -----
    '    qIdz

    Private Function LoadSettings(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean
        ' bRes stays False until every step succeeds, and each failure jumps to e_xit. The caller
        ' then sees False, with nRetErr and qRetErr filled in either by the failing helper or by
        ' the Catch.
        Dim bRes As Boolean = False
        Dim qMdb As String = ""
        Dim qSql As String = ""

        ' Unlike the other methods, this one reads from the file of group 0 rather than the file
        ' of o0App.nGrpNow.
        qMdb = GetDataFolder() & GetFileName("bas", 0)
        Dim oMdbCon As New OleDbConnection
        Dim oMdbCmd As New OleDbCommand
        Dim oMdbRdr As OleDbDataReader = Nothing
        Try
            ' Only the row whose qIdz equals the fixed key is wanted. bZzf_NewTpl passes the same
            ' key to bZzf_NewTpl1.
            qSql = "SELECT * FROM TblPrs" &
            " WHERE [qIdz]='" & "1000000000000000" & "';"

            If bMdb_Open(oMdbCon, qMdb, "YOUR_DB_PASSWORD",
            nRetErr, qRetErr) = False Then GoTo e_xit
            With oMdbCmd
                .Connection = oMdbCon
                .CommandText = qSql
                .CommandType = CommandType.Text
                oMdbRdr = .ExecuteReader
                ' If no row matches, ClipboardValues keeps its earlier contents and the method
                ' still returns True.
                If oMdbRdr.Read = True Then
                    With ClipboardValues
                        ' Each column is cast to String and its trailing spaces are trimmed. A
                        ' Null column makes CType throw, which lands in the Catch and returns
                        ' False, and some ClipboardText fields may already have been overwritten
                        ' by then.
                        .ClipboardText01 = (CType(oMdbRdr.Item("qClp01"), String)).TrimEnd
                        .ClipboardText02 = (CType(oMdbRdr.Item("qClp02"), String)).TrimEnd
                        .ClipboardText03 = (CType(oMdbRdr.Item("qClp03"), String)).TrimEnd
                        .ClipboardText04 = (CType(oMdbRdr.Item("qClp04"), String)).TrimEnd
                        .ClipboardText05 = (CType(oMdbRdr.Item("qClp05"), String)).TrimEnd
                        .ClipboardText06 = (CType(oMdbRdr.Item("qClp06"), String)).TrimEnd
                        .ClipboardText07 = (CType(oMdbRdr.Item("qClp07"), String)).TrimEnd
                        .ClipboardText08 = (CType(oMdbRdr.Item("qClp08"), String)).TrimEnd
                        .ClipboardText09 = (CType(oMdbRdr.Item("qClp09"), String)).TrimEnd
                        .ClipboardText10 = (CType(oMdbRdr.Item("qClp10"), String)).TrimEnd
                        .ClipboardText11 = (CType(oMdbRdr.Item("qClp11"), String)).TrimEnd
                        .ClipboardText12 = (CType(oMdbRdr.Item("qClp12"), String)).TrimEnd
                        .ClipboardText13 = (CType(oMdbRdr.Item("qClp13"), String)).TrimEnd
                        .ClipboardText14 = (CType(oMdbRdr.Item("qClp14"), String)).TrimEnd
                        .ClipboardText15 = (CType(oMdbRdr.Item("qClp15"), String)).TrimEnd
                        .ClipboardText16 = (CType(oMdbRdr.Item("qClp16"), String)).TrimEnd
                        .ClipboardText17 = (CType(oMdbRdr.Item("qClp17"), String)).TrimEnd
                        .ClipboardText18 = (CType(oMdbRdr.Item("qClp18"), String)).TrimEnd
                        .ClipboardText19 = (CType(oMdbRdr.Item("qClp19"), String)).TrimEnd
                        .ClipboardText20 = (CType(oMdbRdr.Item("qClp20"), String)).TrimEnd
                    End With
                End If
                ' The reader is closed before bMdb_Close so the connection is no longer busy, and
                ' the .Dispose inside the With applies to the command.
                oMdbRdr.Close()
                .Dispose()
            End With
            If bMdb_Close(oMdbCon, nRetErr, qRetErr) = False Then GoTo e_xit
        Catch ex As Exception
            ' Inside a Catch block the VB Err object reflects the caught exception, so its Number
            ' and Description are passed back through the ByRef arguments.
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            ' The reader is still Nothing when the failure happened before ExecuteReader, which is
            ' why it is checked first.
            If oMdbRdr IsNot Nothing Then oMdbRdr.Close()
            oMdbCmd.Dispose()
            oMdbCon.Close()
            GoTo e_xit
        End Try
        '-----
        bRes = True
e_xit:
        '-----
        Return bRes
    End Function

    Private Function bZzf_NewAax(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean
        Dim bRes As Boolean = False
        Dim qMdb As String = ""
        Dim qSql As String = ""
        Dim qIdz As String = ""
        Dim qVal As String = ""
        Dim qFld As String = ""
        Dim oTrans As OleDbTransaction = Nothing
        Dim oMdbCon As New OleDbConnection
        Dim oMdbCmd As New OleDbCommand

        ' The target file depends on the current group in o0App.nGrpNow, so the new row goes into
        ' that group's database.
        qMdb = GetDataFolder() & GetFileName("bas", o0App.nGrpNow)
        Try

            ' qFld and qVal are built in lockstep, with each column added to qFld getting exactly
            ' one value in qVal. Dropping or reordering one side shifts every later value into the
            ' wrong column. qVal starts empty and each value begins with a comma, because the key
            ' value is placed in front of it later.
            qFld = "[qIdz]"
            qFld &= ",[qStr01]" : qVal &= ",''"
            qFld &= ",[qStr02]" : qVal &= ",''"
            qFld &= ",[qStr03]" : qVal &= ",''"
            qFld &= ",[qStr04]" : qVal &= ",''"
            qFld &= ",[qStr05]" : qVal &= ",''"
            qFld &= ",[qStr06]" : qVal &= ",''"
            qFld &= ",[qStr07]" : qVal &= ",''"
            qFld &= ",[qStr08]" : qVal &= ",''"
            qFld &= ",[qStr09]" : qVal &= ",''"
            qFld &= ",[qStr10]" : qVal &= ",''"
            qFld &= ",[qStr11]" : qVal &= ",''"
            qFld &= ",[qStr12]" : qVal &= ",''"
            qFld &= ",[qStr13]" : qVal &= ",''"
            qFld &= ",[qStr14]" : qVal &= ",''"
            qFld &= ",[qStr15]" : qVal &= ",''"
            qFld &= ",[qStr16]" : qVal &= ",''"
            qFld &= ",[qStr17]" : qVal &= ",''"
            qFld &= ",[qStr18]" : qVal &= ",''"
            qFld &= ",[qStr19]" : qVal &= ",''"
            qFld &= ",[qStr20]" : qVal &= ",''"
            qFld &= ",[qStr21]" : qVal &= ",''"
            qFld &= ",[qStr22]" : qVal &= ",''"
            qFld &= ",[qStr23]" : qVal &= ",''"
            qFld &= ",[qStr24]" : qVal &= ",''"
            qFld &= ",[qStr25]" : qVal &= ",''"
            qFld &= ",[qStr26]" : qVal &= ",''"
            qFld &= ",[qStr27]" : qVal &= ",''"
            qFld &= ",[qStr28]" : qVal &= ",''"
            qFld &= ",[qStr29]" : qVal &= ",''"
            qFld &= ",[qStr30]" : qVal &= ",''"
            qFld &= ",[qStr31]" : qVal &= ",''"
            qFld &= ",[qStr32]" : qVal &= ",''"
            qFld &= ",[qStr33]" : qVal &= ",''"
            qFld &= ",[qStr34]" : qVal &= ",''"
            qFld &= ",[qStr35]" : qVal &= ",''"
            qFld &= ",[qStr36]" : qVal &= ",''"
            qFld &= ",[qClpStr]" : qVal &= ",''"
            qFld &= ",[qStrX]" : qVal &= ",''"

            ' Number columns take 0, text columns take '' and check columns take False, so every
            ' listed column gets an explicit value instead of being left unset.
            qFld &= ",[nDte01]" : qVal &= ",0"
            qFld &= ",[nDte02]" : qVal &= ",0"
            qFld &= ",[nDte03]" : qVal &= ",0"
            qFld &= ",[nDte04]" : qVal &= ",0"
            qFld &= ",[nDte05]" : qVal &= ",0"
            qFld &= ",[nDte06]" : qVal &= ",0"
            qFld &= ",[nDte07]" : qVal &= ",0"
            qFld &= ",[nDte08]" : qVal &= ",0"
            qFld &= ",[nDte09]" : qVal &= ",0"
            qFld &= ",[nDte10]" : qVal &= ",0"
            qFld &= ",[nDte11]" : qVal &= ",0"
            qFld &= ",[nDte12]" : qVal &= ",0"
            qFld &= ",[qDte01]" : qVal &= ",''"
            qFld &= ",[qDte02]" : qVal &= ",''"
            qFld &= ",[qDte03]" : qVal &= ",''"
            qFld &= ",[qDte04]" : qVal &= ",''"
            qFld &= ",[qDte05]" : qVal &= ",''"
            qFld &= ",[qDte06]" : qVal &= ",''"
            qFld &= ",[qDte07]" : qVal &= ",''"
            qFld &= ",[qDte08]" : qVal &= ",''"
            qFld &= ",[qDte09]" : qVal &= ",''"
            qFld &= ",[qDte10]" : qVal &= ",''"
            qFld &= ",[qDte11]" : qVal &= ",''"
            qFld &= ",[qDte12]" : qVal &= ",''"
            qFld &= ",[qClpDte]" : qVal &= ",''"
            qFld &= ",[qDteX]" : qVal &= ",''"

            qFld &= ",[dNum01]" : qVal &= ",0"
            qFld &= ",[dNum02]" : qVal &= ",0"
            qFld &= ",[dNum03]" : qVal &= ",0"
            qFld &= ",[dNum04]" : qVal &= ",0"
            qFld &= ",[dNum05]" : qVal &= ",0"
            qFld &= ",[dNum06]" : qVal &= ",0"
            qFld &= ",[dNum07]" : qVal &= ",0"
            qFld &= ",[dNum08]" : qVal &= ",0"
            qFld &= ",[dNum09]" : qVal &= ",0"
            qFld &= ",[dNum10]" : qVal &= ",0"
            qFld &= ",[dNum11]" : qVal &= ",0"
            qFld &= ",[dNum12]" : qVal &= ",0"
            qFld &= ",[qClpNum]" : qVal &= ",''"
            qFld &= ",[qNumX]" : qVal &= ",''"

            qFld &= ",[bChk01]" : qVal &= ",False"
            qFld &= ",[bChk02]" : qVal &= ",False"
            qFld &= ",[bChk03]" : qVal &= ",False"
            qFld &= ",[bChk04]" : qVal &= ",False"
            qFld &= ",[bChk05]" : qVal &= ",False"
            qFld &= ",[bChk06]" : qVal &= ",False"
            qFld &= ",[bChk07]" : qVal &= ",False"
            qFld &= ",[bChk08]" : qVal &= ",False"
            qFld &= ",[bChk09]" : qVal &= ",False"
            qFld &= ",[bChk10]" : qVal &= ",False"
            qFld &= ",[bChk11]" : qVal &= ",False"
            qFld &= ",[bChk12]" : qVal &= ",False"
            qFld &= ",[qClpChk]" : qVal &= ",''"
            qFld &= ",[qChkX]" : qVal &= ",''"

            qFld &= ",[qClpObo1]" : qVal &= ",''"
            qFld &= ",[qClpObo2]" : qVal &= ",''"
            qFld &= ",[qOboX]" : qVal &= ",''"

            qFld &= ",[nXpdRowS]" : qVal &= ",0"
            qFld &= ",[qClpXpdStr]" : qVal &= ",''"
            qFld &= ",[qClpXpdDte]" : qVal &= ",''"
            qFld &= ",[qClpXpdNum]" : qVal &= ",''"
            qFld &= ",[qClpXpdChk]" : qVal &= ",''"
            qFld &= ",[qXpdX]" : qVal &= ",''"

            qFld &= ",[qAabX]" : qVal &= ",''"

            qFld &= ",[nAahRowS]" : qVal &= ",0"
            qFld &= ",[nAahChkS]" : qVal &= ",0"
            qFld &= ",[nAahDteLast]" : qVal &= ",0"
            qFld &= ",[qAahDteLast]" : qVal &= ",''"
            qFld &= ",[dAahSum]" : qVal &= ",0"
            qFld &= ",[qClpAahChk]" : qVal &= ",''"
            qFld &= ",[qClpAahDte]" : qVal &= ",''"
            qFld &= ",[qClpAahStr1]" : qVal &= ",''"
            qFld &= ",[qClpAahStr2]" : qVal &= ",''"
            qFld &= ",[qClpAahStr3]" : qVal &= ",''"
            qFld &= ",[qClpAahStr4]" : qVal &= ",''"
            qFld &= ",[qClpAahNum]" : qVal &= ",''"
            qFld &= ",[qClpAahSum]" : qVal &= ",''"
            qFld &= ",[qClpAahX]" : qVal &= ",''"
            qFld &= ",[qAahX]" : qVal &= ",''"

            qFld &= ",[bExtX]" : qVal &= ",False"
            qFld &= ",[nExtX]" : qVal &= ",0"
            qFld &= ",[jExtX]" : qVal &= ",0"
            qFld &= ",[qExt]" : qVal &= ",''"
            qFld &= ",[qExtX]" : qVal &= ",''"

            ' The update stamp columns get their values from n_Dte, n_Tme and q_Dte when the
            ' statement is built. Only the q_Dte result is quoted as text.
            qFld &= ",[nUpdDte]" : qVal &= "," & n_Dte("now").ToString
            qFld &= ",[nUpdTme]" : qVal &= "," & n_Tme("now").ToString
            qFld &= ",[qUpdDte]" : qVal &= ",'" & q_Dte(-1, False, 11) & "'"

            Dim qVal1 As String = ""

            If bMdb_Open(oMdbCon, qMdb, "YOUR_DB_PASSWORD",
            nRetErr, qRetErr) = False Then GoTo e_xit
            ' The key is generated on the open connection against the qIdz column of TblAax, so
            ' the VALUES list can only be completed after this call.
            If GenerateUniqueId(oMdbCon, "TblAax", "[qIdz]", qIdz, nRetErr, qRetErr) = False Then GoTo e_xit
            ' For example, with qFld "[qIdz],[qStr01]", qVal ",''" and key K, qVal1 becomes
            ' "([qIdz],[qStr01]) VALUES ('K','')".
            qVal1 = "(" & qFld & ") VALUES ('" & qIdz & "'" & qVal & ")"

            With oMdbCmd
                .Connection = oMdbCon
                .CommandText = "INSERT INTO TblAax " & qVal1 & ";"
                .CommandType = CommandType.Text
                ' The transaction is attached to the command before ExecuteNonQuery. OleDb refuses
                ' to run a command without a transaction while its connection has one pending.
                oTrans = oMdbCon.BeginTransaction
                .Transaction = oTrans
                .ExecuteNonQuery()
                oTrans.Commit()
                .Dispose()
            End With
            If bMdb_Close(oMdbCon, nRetErr, qRetErr) = False Then GoTo e_xit
            ' IdzNewCopy is set only after the insert is committed and the connection has closed
            ' successfully, so a failure at any earlier step leaves it unchanged.
            IdzNewCopy = qIdz
        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            GoTo e_xit
        End Try
        bRes = True
e_xit:
        ' Rollback runs only when bRes is False. The surrounding Try swallows the error raised
        ' when oTrans is still Nothing or has already been committed, so cleanup always reaches
        ' the Dispose and Close calls below.
        Try
            With oTrans
                If bRes = False Then
                    .Rollback()
                End If
                .Dispose()
            End With
        Catch ex As Exception
        End Try
        ' Both the success and failure paths pass through e_xit, so the command and connection are
        ' released here in either case. The command may already have been disposed inside the
        ' With, which is harmless.
        oMdbCmd.Dispose()
        oMdbCon.Close()
        Return bRes
    End Function

    ''' <summary>
    ''' Creates a record in two steps, reading under the fixed key into oZzf and writing oZzf under
    ''' the next key. Any failing step leaves IdzNewCopy unchanged.
    ''' </summary>
    Private Function bZzf_NewTpl(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean
        Dim bRes As Boolean = False
        Dim nKey As Decimal = 0
        Dim qIdz As String = ""
        Dim oZzf As AaxStr = Nothing

        ' bZzf_NewTpl1 runs first because oZzf must be filled before bZzf_NewTpl2 receives it.
        If bZzf_NewTpl1("1000000000000000", oZzf,
        nRetErr, qRetErr) = False Then GoTo e_xit
        ' ReadIdzFromDb supplies the current key value for the active group as nKey, which the
        ' next line turns into the new key.
        If ReadIdzFromDb(o0App.nGrpNow, nKey,
        nRetErr, qRetErr) = False Then GoTo e_xit
        ' Decimal holds 16-digit keys exactly, and ToString prints them without an exponent. For
        ' example, nKey 1000000000000041 gives the new key "1000000000000042".
        qIdz = (nKey + 1).ToString
        If bZzf_NewTpl2(qIdz, oZzf,
        nRetErr, qRetErr) = False Then GoTo e_xit
        '-----
        IdzNewCopy = qIdz
        ' bRes turns True only when all three calls succeed, and IdzNewCopy is written just before
        ' it.
        bRes = True
e_xit:
        Return bRes
    End Function

End Module
