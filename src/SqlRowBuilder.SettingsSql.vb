' Builds the column list and VALUES part of SQL row statements from three in-memory sources:
' IniData settings, MasterBuffer state and twenty ClipboardValues texts. Each function grows two
' strings in lockstep, the bracketed column names in w1 and the matching literals in w2, so the
' Nth name always lines up with the Nth value. Each row starts with the same fixed qIdz literal,
' ends with five placeholder columns, and is stamped with the current date and time. The result
' has no statement keyword or table name, so the caller must supply those around it.
Partial Module SqlRowBuilder


    ''' <summary>
    ''' Returns the settings row as "(columns) VALUES (values)"; to add a column, append its name
    ''' and its value on the same line so the two lists keep the same order and count.
    ''' </summary>
    Private Function qZzf_SetSqlIni() As String
        Dim w1 As String = ""
        Dim w2 As String = ""

        ' Seeds both lists with the key column and a fixed quoted id; every later step prefixes a
        ' comma, so this seed must come first.
        w1 = "[qIdz]" : w2 = "'1000000000000000'"

        With IniData
            ' Numbers go in unquoted via ToString; after this step w1 is "[qIdz],[nCboSttAax]" and
            ' w2 is "'1000000000000000'," followed by the ComboStartAax text.
            w1 = w1 & ",[nCboSttAax]" : w2 = w2 & "," & .ComboStartAax.ToString
            w1 = w1 & ",[nJumpAas]" : w2 = w2 & "," & .nJumpAas.ToString
            w1 = w1 & ",[nJumpPrv]" : w2 = w2 & "," & .nJumpPrv.ToString
            w1 = w1 & ",[nAasFixColS]" : w2 = w2 & "," & .nAasFixColS.ToString
            ' Boolean ToString writes the words True or False, which the target SQL dialect must
            ' accept as boolean literals.
            w1 = w1 & ",[bChkFndIme]" : w2 = w2 & "," & .CheckFindIme.ToString
            w1 = w1 & ",[bChkFndFzy]" : w2 = w2 & "," & .CheckFindFuzzy.ToString
            w1 = w1 & ",[bChkIpfFzy]" : w2 = w2 & "," & .CheckInputFuzzy.ToString
            w1 = w1 & ",[bChkIpfAab]" : w2 = w2 & "," & .CheckInputAab.ToString
            w1 = w1 & ",[nCboBcd]" : w2 = w2 & "," & .ComboBarcode.ToString
            w1 = w1 & ",[nBcfLen]" : w2 = w2 & "," & .nBcfLen.ToString
            w1 = w1 & ",[bChkBcdCD]" : w2 = w2 & "," & .CheckBarcodeCd.ToString
            w1 = w1 & ",[nCboBcfEdt]" : w2 = w2 & "," & .ComboBcfEdit.ToString
            w1 = w1 & ",[bChkBcfAab]" : w2 = w2 & "," & .CheckBcfAab.ToString
            w1 = w1 & ",[bChkAasHis]" : w2 = w2 & "," & .CheckAasHistory.ToString
            w1 = w1 & ",[bChkAasUpd]" : w2 = w2 & "," & .CheckAasUpdate.ToString
            w1 = w1 & ",[bChkZipPrf]" : w2 = w2 & "," & .bChkZipPrf.ToString
            w1 = w1 & ",[bChkZipWid]" : w2 = w2 & "," & .bChkZipWid.ToString
            w1 = w1 & ",[bChkMovTab]" : w2 = w2 & "," & .bChkMovTab.ToString
            w1 = w1 & ",[bChkMovEnt]" : w2 = w2 & "," & .CheckMoveEnter.ToString
            w1 = w1 & ",[nSkdDayS]" : w2 = w2 & "," & .nSkdDayS.ToString
            w1 = w1 & ",[nCboImgMod]" : w2 = w2 & "," & .nCboImgMod.ToString

            ' Text values pass through q_RplApoDQ and are then wrapped in single quotes to form
            ' SQL string literals.
            w1 = w1 & ",[qSirCop1]" : w2 = w2 & ",'" & q_RplApoDQ(.ReportCopy1) & "'"
            w1 = w1 & ",[qSirCop2]" : w2 = w2 & ",'" & q_RplApoDQ(.ReportCopy2) & "'"
            w1 = w1 & ",[qSirCop3]" : w2 = w2 & ",'" & q_RplApoDQ(.ReportCopy3) & "'"
            w1 = w1 & ",[qSirPer1]" : w2 = w2 & ",'" & q_RplApoDQ(.ReportPeriod1) & "'"
            w1 = w1 & ",[qSirPer2]" : w2 = w2 & ",'" & q_RplApoDQ(.ReportPeriod2) & "'"
            w1 = w1 & ",[qSirPer3]" : w2 = w2 & ",'" & q_RplApoDQ(.ReportPeriod3) & "'"

            w1 = w1 & ",[qMlxMal]" : w2 = w2 & ",'" & q_RplApoDQ(.MailAddress) & "'"
            w1 = w1 & ",[qMlxNme]" : w2 = w2 & ",'" & q_RplApoDQ(.MailName) & "'"
            w1 = w1 & ",[qMlxTtl]" : w2 = w2 & ",'" & q_RplApoDQ(.MailTitle) & "'"
            w1 = w1 & ",[bChkMlxNme]" : w2 = w2 & "," & .CheckMailName.ToString
            w1 = w1 & ",[qMlxSmtp]" : w2 = w2 & ",'" & q_RplApoDQ(.MailSmtp) & "'"
            w1 = w1 & ",[qMlxPort]" : w2 = w2 & ",'" & q_RplApoDQ(.qMlxPort) & "'"
            w1 = w1 & ",[qMlxUsr]" : w2 = w2 & ",'" & q_RplApoDQ(.MailUser) & "'"
            ' The password is first passed through q_RplApoDQ, then through q_PwdEnc with 2 and
            ' False, and only that result is quoted and stored.
            w1 = w1 & ",[qMlxPwd]" : w2 = w2 & ",'" & q_PwdEnc(2, q_RplApoDQ(.MailPassword), False) & "'"
            w1 = w1 & ",[bChkMlxBcc]" : w2 = w2 & "," & .CheckMailBcc.ToString
            w1 = w1 & ",[qMlxBdy]" : w2 = w2 & ",'" & q_RplApoDQ(.MailBody) & "'"

            ' The five extension columns always receive fixed values (False, 0, 0 and two empty
            ' string literals) rather than anything from IniData.
            w1 = w1 & ",[bExtX]" : w2 = w2 & "," & "False"
            w1 = w1 & ",[nExtX]" : w2 = w2 & "," & "0"
            w1 = w1 & ",[jExtX]" : w2 = w2 & "," & "0"
            w1 = w1 & ",[qExt]" : w2 = w2 & "," & "''"
            w1 = w1 & ",[qExtX]" : w2 = w2 & "," & "''"

            ' Date and time come from two separate calls, n_Dte and n_Tme with "now", and are
            ' written unquoted.
            w1 = w1 & ",[nUpdDte]" : w2 = w2 & "," & n_Dte("now").ToString
            w1 = w1 & ",[nUpdTme]" : w2 = w2 & "," & n_Tme("now").ToString
        End With

        ' The column list and the value list are each wrapped in parentheses and joined by VALUES.
        Return "(" & w1 & ") VALUES (" & w2 & ")"
    End Function

    ''' <summary>
    ''' Builds the same kind of fragment for MasterBuffer, with the same key, placeholder and
    ''' timestamp columns as the settings row.
    ''' </summary>
    Private Function qZzf_SetSqlMas() As String
        Dim w1 As String = ""
        Dim w2 As String = ""

        w1 = "[qIdz]" : w2 = "'1000000000000000'"

        With MasterBuffer
            w1 = w1 & ",[nKnd]" : w2 = w2 & "," & .Kind.ToString
            w1 = w1 & ",[nRowS]" : w2 = w2 & "," & .nRowS.ToString
            ' Clipboard is the only text field in this row, so it is the only value that is
            ' escaped and quoted.
            w1 = w1 & ",[qClp]" : w2 = w2 & ",'" & q_RplApoDQ(.Clipboard) & "'"

            w1 = w1 & ",[bExtX]" : w2 = w2 & "," & "False"
            w1 = w1 & ",[nExtX]" : w2 = w2 & "," & "0"
            w1 = w1 & ",[jExtX]" : w2 = w2 & "," & "0"
            w1 = w1 & ",[qExt]" : w2 = w2 & "," & "''"
            w1 = w1 & ",[qExtX]" : w2 = w2 & "," & "''"

            w1 = w1 & ",[nUpdDte]" : w2 = w2 & "," & n_Dte("now").ToString
            w1 = w1 & ",[nUpdTme]" : w2 = w2 & "," & n_Tme("now").ToString
        End With

        Return "(" & w1 & ") VALUES (" & w2 & ")"
    End Function

    ''' <summary>
    ''' Builds the fragment for the twenty clipboard slots, mapping ClipboardText01 to
    ''' ClipboardText20 onto qClp01 to qClp20 in order.
    ''' </summary>
    Private Function qZzf_SetSqlPrs() As String
        Dim w1 As String = ""
        Dim w2 As String = ""

        w1 = "[qIdz]" : w2 = "'1000000000000000'"

        With ClipboardValues
            ' Every slot is treated as text, so each is passed through q_RplApoDQ and quoted, even
            ' when it is empty.
            w1 = w1 & ",[qClp01]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText01) & "'"
            w1 = w1 & ",[qClp02]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText02) & "'"
            w1 = w1 & ",[qClp03]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText03) & "'"
            w1 = w1 & ",[qClp04]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText04) & "'"
            w1 = w1 & ",[qClp05]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText05) & "'"
            w1 = w1 & ",[qClp06]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText06) & "'"
            w1 = w1 & ",[qClp07]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText07) & "'"
            w1 = w1 & ",[qClp08]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText08) & "'"
            w1 = w1 & ",[qClp09]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText09) & "'"
            w1 = w1 & ",[qClp10]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText10) & "'"
            w1 = w1 & ",[qClp11]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText11) & "'"
            w1 = w1 & ",[qClp12]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText12) & "'"
            w1 = w1 & ",[qClp13]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText13) & "'"
            w1 = w1 & ",[qClp14]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText14) & "'"
            w1 = w1 & ",[qClp15]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText15) & "'"
            w1 = w1 & ",[qClp16]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText16) & "'"
            w1 = w1 & ",[qClp17]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText17) & "'"
            w1 = w1 & ",[qClp18]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText18) & "'"
            w1 = w1 & ",[qClp19]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText19) & "'"
            w1 = w1 & ",[qClp20]" : w2 = w2 & ",'" & q_RplApoDQ(.ClipboardText20) & "'"

            ' The placeholder columns repeat the same fixed values as the other two rows.
            w1 = w1 & ",[bExtX]" : w2 = w2 & "," & "False"
            w1 = w1 & ",[nExtX]" : w2 = w2 & "," & "0"
            w1 = w1 & ",[jExtX]" : w2 = w2 & "," & "0"
            w1 = w1 & ",[qExt]" : w2 = w2 & "," & "''"
            w1 = w1 & ",[qExtX]" : w2 = w2 & "," & "''"

            w1 = w1 & ",[nUpdDte]" : w2 = w2 & "," & n_Dte("now").ToString
            w1 = w1 & ",[nUpdTme]" : w2 = w2 & "," & n_Tme("now").ToString
        End With

        ' Returns the fragment with twenty-eight columns: key, twenty slots, five placeholders and
        ' two timestamps.
        Return "(" & w1 & ") VALUES (" & w2 & ")"
    End Function

End Module
