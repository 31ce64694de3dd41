' Builds the column-assignment list of an SQL UPDATE for one record from the controls of three
' cached dialogs. A single function reads an identifier label, a grid of text, date, number and
' check cells, several text boxes and a history grid into one AaxStr value. It then concatenates
' those fields into "[column]=value" pairs. Text goes between single quotes after passing through
' q_RplApoDQ, while date codes, numbers, counts and booleans go in unquoted. The caller also gets
' the raw identifier back through a ByRef argument.
Partial Module SqlRowBuilder
    ''' <summary>
    ''' Returns only the comma-separated pairs, starting with [qIdz], with no SET keyword or WHERE
    ''' clause of its own. qRetIdz is overwritten, so whatever the caller passes in is ignored and
    ''' replaced by the label text.
    ''' </summary>
    Private Function qZzf_SetSqlAax(ByRef qRetIdz As String) As String
        Dim o As AaxStr = Nothing
        ' The caller receives this text unprocessed. Only the copy placed in the returned SQL is
        ' passed through q_RplApoDQ.
        qRetIdz = CachedAaa1Dialog.IdLabel.Text

        ' The 36 text cells are read with first coordinate 2 and second coordinate 1 through 36.
        ' Each value is passed through q_RplApoDQ as it is read, so the return expression can
        ' quote it directly.
        With CachedAab1Dialog
            o.qStr01 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 1))
            o.qStr02 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 2))
            o.qStr03 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 3))
            o.qStr04 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 4))
            o.qStr05 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 5))
            o.qStr06 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 6))
            o.qStr07 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 7))
            o.qStr08 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 8))
            o.qStr09 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 9))
            o.qStr10 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 10))
            o.qStr11 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 11))
            o.qStr12 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 12))
            o.qStr13 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 13))
            o.qStr14 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 14))
            o.qStr15 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 15))
            o.qStr16 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 16))
            o.qStr17 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 17))
            o.qStr18 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 18))
            o.qStr19 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 19))
            o.qStr20 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 20))
            o.qStr21 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 21))
            o.qStr22 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 22))
            o.qStr23 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 23))
            o.qStr24 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 24))
            o.qStr25 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 25))
            o.qStr26 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 26))
            o.qStr27 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 27))
            o.qStr28 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 28))
            o.qStr29 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 29))
            o.qStr30 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 30))
            o.qStr31 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 31))
            o.qStr32 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 32))
            o.qStr33 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 33))
            o.qStr34 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 34))
            o.qStr35 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 35))
            o.qStr36 = q_RplApoDQ(qXss_GetTxt(.MainSpread, 2, 36))

            ' Reads as one block the same range, (2,1) to (2,36), that the 36 single reads above
            ' cover, and stores it alongside them in [qClpStr].
            o.qClpStr = q_RplApoDQ(qXss_GetClp(.MainSpread, 2, 1, 2, 36, False))
            ' The spare fields set to "" here and below are written as empty quoted strings, so
            ' every column in the list gets a value.
            o.qStrX = ""
            ' Date cells sit at first coordinate 10, second coordinate 1 to 12. The raw text is
            ' kept unprocessed because n_Dte below needs it; q_RplApoDQ is applied only when the
            ' text goes into the SQL as [qDte01] to [qDte12].
            o.DateText01 = qXss_GetDte(.MainSpread, 10, 1)
            o.DateText02 = qXss_GetDte(.MainSpread, 10, 2)
            o.DateText03 = qXss_GetDte(.MainSpread, 10, 3)
            o.DateText04 = qXss_GetDte(.MainSpread, 10, 4)
            o.DateText05 = qXss_GetDte(.MainSpread, 10, 5)
            o.DateText06 = qXss_GetDte(.MainSpread, 10, 6)
            o.DateText07 = qXss_GetDte(.MainSpread, 10, 7)
            o.DateText08 = qXss_GetDte(.MainSpread, 10, 8)
            o.DateText09 = qXss_GetDte(.MainSpread, 10, 9)
            o.DateText10 = qXss_GetDte(.MainSpread, 10, 10)
            o.DateText11 = qXss_GetDte(.MainSpread, 10, 11)
            o.DateText12 = qXss_GetDte(.MainSpread, 10, 12)
            ' Each date is stored twice: as the numeric code from n_Dte, written unquoted as
            ' [nDteNN], and as its text, written quoted as [qDteNN].
            o.DateCode01 = n_Dte(o.DateText01)
            o.DateCode02 = n_Dte(o.DateText02)
            o.DateCode03 = n_Dte(o.DateText03)
            o.DateCode04 = n_Dte(o.DateText04)
            o.DateCode05 = n_Dte(o.DateText05)
            o.DateCode06 = n_Dte(o.DateText06)
            o.DateCode07 = n_Dte(o.DateText07)
            o.DateCode08 = n_Dte(o.DateText08)
            o.DateCode09 = n_Dte(o.DateText09)
            o.DateCode10 = n_Dte(o.DateText10)
            o.DateCode11 = n_Dte(o.DateText11)
            o.DateCode12 = n_Dte(o.DateText12)

            ' The block (10,1) to (10,12) covers exactly the twelve date cells read singly above.
            o.ClipboardDate = q_RplApoDQ(qXss_GetClp(.MainSpread, 10, 1, 10, 12, False))
            o.DateSpare = ""
            ' Numbers continue in the same column at 13 to 24. They are written with the invariant
            ' culture, so 1234.5 becomes 1234.5 in the SQL whatever the machine's decimal
            ' separator is.
            o.dNum01 = dXss_GetNum(.MainSpread, 10, 13)
            o.dNum02 = dXss_GetNum(.MainSpread, 10, 14)
            o.dNum03 = dXss_GetNum(.MainSpread, 10, 15)
            o.dNum04 = dXss_GetNum(.MainSpread, 10, 16)
            o.dNum05 = dXss_GetNum(.MainSpread, 10, 17)
            o.dNum06 = dXss_GetNum(.MainSpread, 10, 18)
            o.dNum07 = dXss_GetNum(.MainSpread, 10, 19)
            o.dNum08 = dXss_GetNum(.MainSpread, 10, 20)
            o.dNum09 = dXss_GetNum(.MainSpread, 10, 21)
            o.dNum10 = dXss_GetNum(.MainSpread, 10, 22)
            o.dNum11 = dXss_GetNum(.MainSpread, 10, 23)
            o.dNum12 = dXss_GetNum(.MainSpread, 10, 24)
            ' The block (10,13) to (10,24) covers exactly the twelve number cells read above.
            o.ClipboardAmount = q_RplApoDQ(qXss_GetClp(.MainSpread, 10, 13, 10, 24, False))
            o.AmountSpare = ""
            ' Check cells occupy 25 to 36. Booleans go into the SQL through ToString, unquoted,
            ' giving text such as [bChk01]=True or [bChk01]=False.
            o.CheckFlag01 = bXss_GetChk(.MainSpread, 10, 25)
            o.CheckFlag02 = bXss_GetChk(.MainSpread, 10, 26)
            o.CheckFlag03 = bXss_GetChk(.MainSpread, 10, 27)
            o.CheckFlag04 = bXss_GetChk(.MainSpread, 10, 28)
            o.CheckFlag05 = bXss_GetChk(.MainSpread, 10, 29)
            o.CheckFlag06 = bXss_GetChk(.MainSpread, 10, 30)
            o.CheckFlag07 = bXss_GetChk(.MainSpread, 10, 31)
            o.CheckFlag08 = bXss_GetChk(.MainSpread, 10, 32)
            o.CheckFlag09 = bXss_GetChk(.MainSpread, 10, 33)
            o.CheckFlag10 = bXss_GetChk(.MainSpread, 10, 34)
            o.CheckFlag11 = bXss_GetChk(.MainSpread, 10, 35)
            o.CheckFlag12 = bXss_GetChk(.MainSpread, 10, 36)

            ' The block (10,25) to (10,36) covers exactly the twelve check cells, so the three
            ' blocks at first coordinate 10 together cover rows 1 through 36.
            o.ClipboardCheck = q_RplApoDQ(qXss_GetClp(.MainSpread, 10, 25, 10, 36, False))
            o.CheckSpare = ""
            ' Free text from the two text boxes is stored as-is after q_RplApoDQ and written to
            ' [qClpObo1] and [qClpObo2].
            o.ClipboardOther1 = q_RplApoDQ(.TxtObo1.Text)
            o.ClipboardOther2 = q_RplApoDQ(.TxtObo2.Text)
            o.OtherSpare = ""

            ' The text box content is converted by n_Cchg and written unquoted as [nXpdRowS], so
            ' the result must print as a plain number.
            o.nXpdRowS = n_Cchg(.XpdRowS.Text)
            ' The four expand text boxes map one-to-one onto [qClpXpdStr], [qClpXpdDte],
            ' [qClpXpdNum] and [qClpXpdChk].
            o.qClpXpdStr = q_RplApoDQ(.ExtTextBox.Text)
            o.ClipboardExpandDate = q_RplApoDQ(.ExtDateBox.Text)
            o.ClipboardExpandAmount = q_RplApoDQ(.ExtNumberBox.Text)
            o.ClipboardExpandCheck = q_RplApoDQ(.ExtCheckBox.Text)
            o.ExpandSpare = ""

            ' The return expression writes [qAabX] as a literal '' and does not read this field.
            o.AabSpare = ""
        End With

        ' The five history fields of o are passed to AppHelpers.GetHistoryInfo. Whatever they hold
        ' after this call is what is written as [nAahRowS], [nAahChkS], [nAahDteLast],
        ' [qAahDteLast] and [dAahSum].
        Call AppHelpers.GetHistoryInfo(o.nAahRowS, o.AahCheckCount, o.nAahDteLast, o.qAahDteLast, o.dAahSum)
        With CachedAah1Dialog
            ' Each of the eight history blocks takes one first coordinate, 1 through 8, from row 1
            ' to AppHelpers.o1Max.nAahRowS, not to the o.nAahRowS just obtained. If o1Max.nAahRowS
            ' is 5, column 3 is read from (3,1) to (3,5).
            o.ClipboardAahCheck = q_RplApoDQ(qXss_GetClp(.MainSpread, 1, 1, 1, AppHelpers.o1Max.nAahRowS, False))
            o.ClipboardAahDate = q_RplApoDQ(qXss_GetClp(.MainSpread, 2, 1, 2, AppHelpers.o1Max.nAahRowS, False))
            o.qClpAahStr1 = q_RplApoDQ(qXss_GetClp(.MainSpread, 3, 1, 3, AppHelpers.o1Max.nAahRowS, False))
            o.qClpAahStr2 = q_RplApoDQ(qXss_GetClp(.MainSpread, 4, 1, 4, AppHelpers.o1Max.nAahRowS, False))
            o.qClpAahStr3 = q_RplApoDQ(qXss_GetClp(.MainSpread, 5, 1, 5, AppHelpers.o1Max.nAahRowS, False))
            o.qClpAahStr4 = q_RplApoDQ(qXss_GetClp(.MainSpread, 6, 1, 6, AppHelpers.o1Max.nAahRowS, False))
            o.ClipboardAahAmount = q_RplApoDQ(qXss_GetClp(.MainSpread, 7, 1, 7, AppHelpers.o1Max.nAahRowS, False))
            o.ClipboardAahTotal = q_RplApoDQ(qXss_GetClp(.MainSpread, 8, 1, 8, AppHelpers.o1Max.nAahRowS, False))
            ' Like the other spares, these end up as empty strings. [qAahX] is written as a
            ' literal '' regardless of this field.
            o.ClipboardAahSpare = ""
            o.AahSpare = ""
        End With

        ' Every text pair has the form ,[name]='value'. For example, a cell that q_RplApoDQ
        ' returns as ABC yields ,[qStr01]='ABC'. Numeric and boolean pairs have no quotes. The
        ' trailing [bExtX], [nExtX], [jExtX], [qExt] and [qExtX] get fixed False, 0 and '' values,
        ' and the last three pairs stamp the update with n_Dte("now"), n_Tme("now") and q_Dte(-1,
        ' False, 11), evaluated once when this expression is built.
        Return "[qIdz]='" + q_RplApoDQ(qRetIdz) + "'" _
            + ",[qStr01]='" + o.qStr01 + "'" _
            + ",[qStr02]='" + o.qStr02 + "'" _
            + ",[qStr03]='" + o.qStr03 + "'" _
            + ",[qStr04]='" + o.qStr04 + "'" _
            + ",[qStr05]='" + o.qStr05 + "'" _
            + ",[qStr06]='" + o.qStr06 + "'" _
            + ",[qStr07]='" + o.qStr07 + "'" _
            + ",[qStr08]='" + o.qStr08 + "'" _
            + ",[qStr09]='" + o.qStr09 + "'" _
            + ",[qStr10]='" + o.qStr10 + "'" _
            + ",[qStr11]='" + o.qStr11 + "'" _
            + ",[qStr12]='" + o.qStr12 + "'" _
            + ",[qStr13]='" + o.qStr13 + "'" _
            + ",[qStr14]='" + o.qStr14 + "'" _
            + ",[qStr15]='" + o.qStr15 + "'" _
            + ",[qStr16]='" + o.qStr16 + "'" _
            + ",[qStr17]='" + o.qStr17 + "'" _
            + ",[qStr18]='" + o.qStr18 + "'" _
            + ",[qStr19]='" + o.qStr19 + "'" _
            + ",[qStr20]='" + o.qStr20 + "'" _
            + ",[qStr21]='" + o.qStr21 + "'" _
            + ",[qStr22]='" + o.qStr22 + "'" _
            + ",[qStr23]='" + o.qStr23 + "'" _
            + ",[qStr24]='" + o.qStr24 + "'" _
            + ",[qStr25]='" + o.qStr25 + "'" _
            + ",[qStr26]='" + o.qStr26 + "'" _
            + ",[qStr27]='" + o.qStr27 + "'" _
            + ",[qStr28]='" + o.qStr28 + "'" _
            + ",[qStr29]='" + o.qStr29 + "'" _
            + ",[qStr30]='" + o.qStr30 + "'" _
            + ",[qStr31]='" + o.qStr31 + "'" _
            + ",[qStr32]='" + o.qStr32 + "'" _
            + ",[qStr33]='" + o.qStr33 + "'" _
            + ",[qStr34]='" + o.qStr34 + "'" _
            + ",[qStr35]='" + o.qStr35 + "'" _
            + ",[qStr36]='" + o.qStr36 + "'" _
            + ",[qClpStr]='" + o.qClpStr + "'" _
            + ",[qStrX]='" + o.qStrX + "'" _
            + ",[nDte01]=" + o.DateCode01.ToString() _
            + ",[nDte02]=" + o.DateCode02.ToString() _
            + ",[nDte03]=" + o.DateCode03.ToString() _
            + ",[nDte04]=" + o.DateCode04.ToString() _
            + ",[nDte05]=" + o.DateCode05.ToString() _
            + ",[nDte06]=" + o.DateCode06.ToString() _
            + ",[nDte07]=" + o.DateCode07.ToString() _
            + ",[nDte08]=" + o.DateCode08.ToString() _
            + ",[nDte09]=" + o.DateCode09.ToString() _
            + ",[nDte10]=" + o.DateCode10.ToString() _
            + ",[nDte11]=" + o.DateCode11.ToString() _
            + ",[nDte12]=" + o.DateCode12.ToString() _
            + ",[qDte01]='" + q_RplApoDQ(o.DateText01) + "'" _
            + ",[qDte02]='" + q_RplApoDQ(o.DateText02) + "'" _
            + ",[qDte03]='" + q_RplApoDQ(o.DateText03) + "'" _
            + ",[qDte04]='" + q_RplApoDQ(o.DateText04) + "'" _
            + ",[qDte05]='" + q_RplApoDQ(o.DateText05) + "'" _
            + ",[qDte06]='" + q_RplApoDQ(o.DateText06) + "'" _
            + ",[qDte07]='" + q_RplApoDQ(o.DateText07) + "'" _
            + ",[qDte08]='" + q_RplApoDQ(o.DateText08) + "'" _
            + ",[qDte09]='" + q_RplApoDQ(o.DateText09) + "'" _
            + ",[qDte10]='" + q_RplApoDQ(o.DateText10) + "'" _
            + ",[qDte11]='" + q_RplApoDQ(o.DateText11) + "'" _
            + ",[qDte12]='" + q_RplApoDQ(o.DateText12) + "'" _
            + ",[qClpDte]='" + o.ClipboardDate + "'" _
            + ",[qDteX]='" + o.DateSpare + "'" _
            + ",[dNum01]=" + o.dNum01.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum02]=" + o.dNum02.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum03]=" + o.dNum03.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum04]=" + o.dNum04.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum05]=" + o.dNum05.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum06]=" + o.dNum06.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum07]=" + o.dNum07.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum08]=" + o.dNum08.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum09]=" + o.dNum09.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum10]=" + o.dNum10.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum11]=" + o.dNum11.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[dNum12]=" + o.dNum12.ToString(System.Globalization.CultureInfo.InvariantCulture) _
            + ",[qClpNum]='" + o.ClipboardAmount + "'" _
            + ",[qNumX]='" + o.AmountSpare + "'" _
            + ",[bChk01]=" + o.CheckFlag01.ToString() _
            + ",[bChk02]=" + o.CheckFlag02.ToString() _
            + ",[bChk03]=" + o.CheckFlag03.ToString() _
            + ",[bChk04]=" + o.CheckFlag04.ToString() _
            + ",[bChk05]=" + o.CheckFlag05.ToString() _
            + ",[bChk06]=" + o.CheckFlag06.ToString() _
            + ",[bChk07]=" + o.CheckFlag07.ToString() _
            + ",[bChk08]=" + o.CheckFlag08.ToString() _
            + ",[bChk09]=" + o.CheckFlag09.ToString() _
            + ",[bChk10]=" + o.CheckFlag10.ToString() _
            + ",[bChk11]=" + o.CheckFlag11.ToString() _
            + ",[bChk12]=" + o.CheckFlag12.ToString() _
            + ",[qClpChk]='" + o.ClipboardCheck + "'" _
            + ",[qChkX]='" + o.CheckSpare + "'" _
            + ",[qClpObo1]='" + o.ClipboardOther1 + "'" _
            + ",[qClpObo2]='" + o.ClipboardOther2 + "'" _
            + ",[qOboX]=''" _
            + ",[nXpdRowS]=" + o.nXpdRowS.ToString() _
            + ",[qClpXpdStr]='" + o.qClpXpdStr + "'" _
            + ",[qClpXpdDte]='" + o.ClipboardExpandDate + "'" _
            + ",[qClpXpdNum]='" + o.ClipboardExpandAmount + "'" _
            + ",[qClpXpdChk]='" + o.ClipboardExpandCheck + "'" _
            + ",[qXpdX]=''" _
            + ",[qAabX]=''" _
            + ",[nAahRowS]=" + o.nAahRowS.ToString() _
            + ",[nAahChkS]=" + o.AahCheckCount.ToString() _
            + ",[nAahDteLast]=" + o.nAahDteLast.ToString() _
            + ",[qAahDteLast]='" + q_RplApoDQ(o.qAahDteLast) + "'" _
            + ",[dAahSum]=" + o.dAahSum.ToString() _
            + ",[qClpAahChk]='" + o.ClipboardAahCheck + "'" _
            + ",[qClpAahDte]='" + o.ClipboardAahDate + "'" _
            + ",[qClpAahStr1]='" + o.qClpAahStr1 + "'" _
            + ",[qClpAahStr2]='" + o.qClpAahStr2 + "'" _
            + ",[qClpAahStr3]='" + o.qClpAahStr3 + "'" _
            + ",[qClpAahStr4]='" + o.qClpAahStr4 + "'" _
            + ",[qClpAahNum]='" + o.ClipboardAahAmount + "'" _
            + ",[qClpAahSum]='" + o.ClipboardAahTotal + "'" _
            + ",[qClpAahX]='" + o.ClipboardAahSpare + "'" _
            + ",[qAahX]=''" _
            + ",[bExtX]=False" _
            + ",[nExtX]=0" _
            + ",[jExtX]=0" _
            + ",[qExt]=''" _
            + ",[qExtX]=''" _
            + ",[nUpdDte]=" + n_Dte("now").ToString() _
            + ",[nUpdTme]=" + n_Tme("now").ToString() _
            + ",[qUpdDte]='" + q_Dte(-1, False, 11) + "'"
    End Function

End Module
