' Builds the column list and VALUES list of a SQL INSERT for one record from whatever two cached
' forms currently show. The single function first copies cells and boxes of CachedAab1Dialog,
' figures from GetHistoryInfo and column ranges of CachedAah1Dialog's grid into one AaxStr
' instance. It then walks those fields in a fixed order, appending each bracketed column name to
' one string and its literal to a parallel one. Nothing is read from anywhere but the two forms,
' the argument and the helper calls, and the finished text is only returned, never run here.
Partial Module SqlRowBuilder
    ''' <summary>
    ''' Returns "(columns) VALUES (values)"; qIdz becomes the first value, in column [qIdz], after
    ''' passing through q_RplApoDQ like the other text.
    ''' </summary>
    Private Function qZzf_SetSqlTpl(qIdz As String) As String
        ' n collects the bracketed column names and v the matching literals; both are overwritten,
        ' not appended to, at their first use, so neither starts with a comma.
        Dim n As String = "" : Dim v As String = "" : Dim s As New AaxStr
        ' The data-entry values come only from this cached form instance, so the caller must have
        ' it filled before calling.
        Dim ab As DataEntryForm : ab = CachedAab1Dialog
        ' Column 2, rows 1 to 36 of MainSpread hold the 36 text fields; each is read as text and
        ' passed through q_RplApoDQ before it is stored, so the later build step quotes it as it
        ' stands.
        s.qStr01 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 1))
        s.qStr02 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 2))
        s.qStr03 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 3))
        s.qStr04 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 4))
        s.qStr05 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 5))
        s.qStr06 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 6))
        s.qStr07 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 7))
        s.qStr08 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 8))
        s.qStr09 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 9))
        s.qStr10 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 10))
        s.qStr11 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 11))
        s.qStr12 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 12))
        s.qStr13 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 13))
        s.qStr14 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 14))
        s.qStr15 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 15))
        s.qStr16 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 16))
        s.qStr17 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 17))
        s.qStr18 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 18))
        s.qStr19 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 19))
        s.qStr20 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 20))


        s.qStr21 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 21))
        s.qStr22 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 22))
        s.qStr23 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 23))
        s.qStr24 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 24))
        s.qStr25 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 25))
        s.qStr26 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 26))
        s.qStr27 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 27))
        s.qStr28 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 28))
        s.qStr29 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 29))
        s.qStr30 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 30))
        s.qStr31 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 31))
        s.qStr32 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 32))
        s.qStr33 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 33))
        s.qStr34 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 34))
        s.qStr35 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 35))
        s.qStr36 = q_RplApoDQ(qXss_GetTxt(ab.MainSpread, 2, 36))
        ' Besides the single cells, the whole block of column 2, rows 1 to 36, is also read in one
        ' qXss_GetClp call and kept as qClpStr; qStrX is a spare that is always written empty.
        s.qClpStr = q_RplApoDQ(qXss_GetClp(ab.MainSpread, 2, 1, 2, 36, False)) : s.qStrX = ""
        ' Column 10 is split into three runs of 12 rows: rows 1 to 12 are dates, 13 to 24 numbers
        ' and 25 to 36 check boxes; the date text is stored raw here and passed through q_RplApoDQ
        ' only when the SQL is built.
        s.DateText01 = qXss_GetDte(ab.MainSpread, 10, 1)
        s.DateText02 = qXss_GetDte(ab.MainSpread, 10, 2)
        s.DateText03 = qXss_GetDte(ab.MainSpread, 10, 3)
        s.DateText04 = qXss_GetDte(ab.MainSpread, 10, 4)
        s.DateText05 = qXss_GetDte(ab.MainSpread, 10, 5)
        s.DateText06 = qXss_GetDte(ab.MainSpread, 10, 6)
        s.DateText07 = qXss_GetDte(ab.MainSpread, 10, 7)
        s.DateText08 = qXss_GetDte(ab.MainSpread, 10, 8)
        s.DateText09 = qXss_GetDte(ab.MainSpread, 10, 9)
        s.DateText10 = qXss_GetDte(ab.MainSpread, 10, 10)
        s.DateText11 = qXss_GetDte(ab.MainSpread, 10, 11)
        s.DateText12 = qXss_GetDte(ab.MainSpread, 10, 12)
        ' Each date is kept twice, as the text read above and as the value n_Dte returns for it;
        ' both go into the row, as nDteNN and qDteNN.
        s.DateCode01 = n_Dte(s.DateText01)
        s.DateCode02 = n_Dte(s.DateText02)
        s.DateCode03 = n_Dte(s.DateText03)
        s.DateCode04 = n_Dte(s.DateText04)
        s.DateCode05 = n_Dte(s.DateText05)
        s.DateCode06 = n_Dte(s.DateText06)
        s.DateCode07 = n_Dte(s.DateText07)
        s.DateCode08 = n_Dte(s.DateText08)
        s.DateCode09 = n_Dte(s.DateText09)
        s.DateCode10 = n_Dte(s.DateText10)
        s.DateCode11 = n_Dte(s.DateText11)
        s.DateCode12 = n_Dte(s.DateText12)
        ' Each run of column 10 is also saved as one qXss_GetClp block, here rows 1 to 12,
        ' alongside its single cells.
        s.ClipboardDate = q_RplApoDQ(qXss_GetClp(ab.MainSpread, 10, 1, 10, 12, False)) : s.DateSpare = ""
        s.dNum01 = dXss_GetNum(ab.MainSpread, 10, 13)
        s.dNum02 = dXss_GetNum(ab.MainSpread, 10, 14)
        s.dNum03 = dXss_GetNum(ab.MainSpread, 10, 15)
        s.dNum04 = dXss_GetNum(ab.MainSpread, 10, 16)
        s.dNum05 = dXss_GetNum(ab.MainSpread, 10, 17)
        s.dNum06 = dXss_GetNum(ab.MainSpread, 10, 18)
        s.dNum07 = dXss_GetNum(ab.MainSpread, 10, 19)
        s.dNum08 = dXss_GetNum(ab.MainSpread, 10, 20)
        s.dNum09 = dXss_GetNum(ab.MainSpread, 10, 21)
        s.dNum10 = dXss_GetNum(ab.MainSpread, 10, 22)
        s.dNum11 = dXss_GetNum(ab.MainSpread, 10, 23)
        s.dNum12 = dXss_GetNum(ab.MainSpread, 10, 24)
        ' Same block capture for the numeric rows 13 to 24 of column 10.
        s.ClipboardAmount = q_RplApoDQ(qXss_GetClp(ab.MainSpread, 10, 13, 10, 24, False)) : s.AmountSpare = ""
        s.CheckFlag01 = bXss_GetChk(ab.MainSpread, 10, 25)
        s.CheckFlag02 = bXss_GetChk(ab.MainSpread, 10, 26)
        s.CheckFlag03 = bXss_GetChk(ab.MainSpread, 10, 27)
        s.CheckFlag04 = bXss_GetChk(ab.MainSpread, 10, 28)
        s.CheckFlag05 = bXss_GetChk(ab.MainSpread, 10, 29)
        s.CheckFlag06 = bXss_GetChk(ab.MainSpread, 10, 30)
        s.CheckFlag07 = bXss_GetChk(ab.MainSpread, 10, 31)
        s.CheckFlag08 = bXss_GetChk(ab.MainSpread, 10, 32)
        s.CheckFlag09 = bXss_GetChk(ab.MainSpread, 10, 33)
        s.CheckFlag10 = bXss_GetChk(ab.MainSpread, 10, 34)
        s.CheckFlag11 = bXss_GetChk(ab.MainSpread, 10, 35)
        s.CheckFlag12 = bXss_GetChk(ab.MainSpread, 10, 36)
        ' Same block capture for the check rows 25 to 36 of column 10.
        s.ClipboardCheck = q_RplApoDQ(qXss_GetClp(ab.MainSpread, 10, 25, 10, 36, False)) : s.CheckSpare = ""
        ' The two free text boxes are stored only in their q_RplApoDQ form; OtherSpare is written
        ' empty.
        s.ClipboardOther1 = q_RplApoDQ(ab.TxtObo1.Text) : s.ClipboardOther2 = q_RplApoDQ(ab.TxtObo2.Text) : s.OtherSpare = ""
        ' XpdRowS is a text box, so its text is turned into a value by n_Cchg before it is written
        ' unquoted as nXpdRowS.
        s.nXpdRowS = n_Cchg(ab.XpdRowS.Text)
        s.qClpXpdStr = q_RplApoDQ(ab.ExtTextBox.Text) : s.ClipboardExpandDate = q_RplApoDQ(ab.ExtDateBox.Text) : s.ClipboardExpandAmount = q_RplApoDQ(ab.ExtNumberBox.Text) : s.ClipboardExpandCheck = q_RplApoDQ(ab.ExtCheckBox.Text) : s.ExpandSpare = ""
        s.AabSpare = ""
        ' Only the local reference is cleared; the cached form itself is left as it is.
        ab = Nothing
        ' The history values written later as nAahRowS, nAahChkS, nAahDteLast, qAahDteLast and
        ' dAahSum are the fields of s handed to this call; nothing else in this method assigns
        ' them.
        GetHistoryInfo(s.nAahRowS, s.AahCheckCount, s.nAahDteLast, s.qAahDteLast, s.dAahSum)
        Dim ac As SpreadsheetForm : ac = CachedAah1Dialog
        ' Columns 1 to 8 of the history grid are each taken as one block of rows 1 to
        ' o1Max.nAahRowS; that row count comes from o1Max, not from s.nAahRowS set just above.
        s.ClipboardAahCheck = q_RplApoDQ(qXss_GetClp(ac.MainSpread, 1, 1, 1, o1Max.nAahRowS, False))
        s.ClipboardAahDate = q_RplApoDQ(qXss_GetClp(ac.MainSpread, 2, 1, 2, o1Max.nAahRowS, False))
        s.qClpAahStr1 = q_RplApoDQ(qXss_GetClp(ac.MainSpread, 3, 1, 3, o1Max.nAahRowS, False))
        s.qClpAahStr2 = q_RplApoDQ(qXss_GetClp(ac.MainSpread, 4, 1, 4, o1Max.nAahRowS, False))
        s.qClpAahStr3 = q_RplApoDQ(qXss_GetClp(ac.MainSpread, 5, 1, 5, o1Max.nAahRowS, False))
        s.qClpAahStr4 = q_RplApoDQ(qXss_GetClp(ac.MainSpread, 6, 1, 6, o1Max.nAahRowS, False))
        s.ClipboardAahAmount = q_RplApoDQ(qXss_GetClp(ac.MainSpread, 7, 1, 7, o1Max.nAahRowS, False))
        s.ClipboardAahTotal = q_RplApoDQ(qXss_GetClp(ac.MainSpread, 8, 1, 8, o1Max.nAahRowS, False))
        s.ClipboardAahSpare = "" : s.AahSpare = ""
        ac = Nothing
        ' Every pair below adds a column name to n and its literal to v in the same statement, so
        ' the two lists stay the same length; moving or deleting only one half shifts every later
        ' value into the wrong column.
        n = "[qIdz]" : v = "'" & q_RplApoDQ(qIdz) & "'"
        ' Text values are wrapped in single quotes, for example qStr01 = Smith gives ",'Smith'";
        ' the stored strings already went through q_RplApoDQ when they were read.
        n &= ",[qStr01]" : v &= ",'" & s.qStr01 & "'"
        n &= ",[qStr02]" : v &= ",'" & s.qStr02 & "'"
        n &= ",[qStr03]" : v &= ",'" & s.qStr03 & "'"
        n &= ",[qStr04]" : v &= ",'" & s.qStr04 & "'"
        n &= ",[qStr05]" : v &= ",'" & s.qStr05 & "'"
        n &= ",[qStr06]" : v &= ",'" & s.qStr06 & "'"
        n &= ",[qStr07]" : v &= ",'" & s.qStr07 & "'"
        n &= ",[qStr08]" : v &= ",'" & s.qStr08 & "'"
        n &= ",[qStr09]" : v &= ",'" & s.qStr09 & "'"
        n &= ",[qStr10]" : v &= ",'" & s.qStr10 & "'"
        n &= ",[qStr11]" : v &= ",'" & s.qStr11 & "'"
        n &= ",[qStr12]" : v &= ",'" & s.qStr12 & "'"
        n &= ",[qStr13]" : v &= ",'" & s.qStr13 & "'"
        n &= ",[qStr14]" : v &= ",'" & s.qStr14 & "'"
        n &= ",[qStr15]" : v &= ",'" & s.qStr15 & "'"
        n &= ",[qStr16]" : v &= ",'" & s.qStr16 & "'"
        n &= ",[qStr17]" : v &= ",'" & s.qStr17 & "'"
        n &= ",[qStr18]" : v &= ",'" & s.qStr18 & "'"
        n &= ",[qStr19]" : v &= ",'" & s.qStr19 & "'"
        n &= ",[qStr20]" : v &= ",'" & s.qStr20 & "'"


        n &= ",[qStr21]" : v &= ",'" & s.qStr21 & "'"
        n &= ",[qStr22]" : v &= ",'" & s.qStr22 & "'"
        n &= ",[qStr23]" : v &= ",'" & s.qStr23 & "'"
        n &= ",[qStr24]" : v &= ",'" & s.qStr24 & "'"
        n &= ",[qStr25]" : v &= ",'" & s.qStr25 & "'"
        n &= ",[qStr26]" : v &= ",'" & s.qStr26 & "'"
        n &= ",[qStr27]" : v &= ",'" & s.qStr27 & "'"
        n &= ",[qStr28]" : v &= ",'" & s.qStr28 & "'"
        n &= ",[qStr29]" : v &= ",'" & s.qStr29 & "'"
        n &= ",[qStr30]" : v &= ",'" & s.qStr30 & "'"
        n &= ",[qStr31]" : v &= ",'" & s.qStr31 & "'"
        n &= ",[qStr32]" : v &= ",'" & s.qStr32 & "'"
        n &= ",[qStr33]" : v &= ",'" & s.qStr33 & "'"
        n &= ",[qStr34]" : v &= ",'" & s.qStr34 & "'"
        n &= ",[qStr35]" : v &= ",'" & s.qStr35 & "'"
        n &= ",[qStr36]" : v &= ",'" & s.qStr36 & "'"
        n &= ",[qClpStr]" : v &= ",'" & s.qClpStr & "'"
        n &= ",[qStrX]" : v &= ",'" & s.qStrX & "'"
        ' Date codes are appended with no quotes, so whatever n_Dte produced is written as a bare
        ' literal.
        n &= ",[nDte01]" : v &= "," & s.DateCode01.ToString
        n &= ",[nDte02]" : v &= "," & s.DateCode02.ToString
        n &= ",[nDte03]" : v &= "," & s.DateCode03.ToString
        n &= ",[nDte04]" : v &= "," & s.DateCode04.ToString
        n &= ",[nDte05]" : v &= "," & s.DateCode05.ToString
        n &= ",[nDte06]" : v &= "," & s.DateCode06.ToString
        n &= ",[nDte07]" : v &= "," & s.DateCode07.ToString
        n &= ",[nDte08]" : v &= "," & s.DateCode08.ToString
        n &= ",[nDte09]" : v &= "," & s.DateCode09.ToString
        n &= ",[nDte10]" : v &= "," & s.DateCode10.ToString
        n &= ",[nDte11]" : v &= "," & s.DateCode11.ToString
        n &= ",[nDte12]" : v &= "," & s.DateCode12.ToString
        ' The date text, stored raw earlier, goes through q_RplApoDQ here before being quoted.
        n &= ",[qDte01]" : v &= ",'" & q_RplApoDQ(s.DateText01) & "'"
        n &= ",[qDte02]" : v &= ",'" & q_RplApoDQ(s.DateText02) & "'"
        n &= ",[qDte03]" : v &= ",'" & q_RplApoDQ(s.DateText03) & "'"
        n &= ",[qDte04]" : v &= ",'" & q_RplApoDQ(s.DateText04) & "'"
        n &= ",[qDte05]" : v &= ",'" & q_RplApoDQ(s.DateText05) & "'"
        n &= ",[qDte06]" : v &= ",'" & q_RplApoDQ(s.DateText06) & "'"
        n &= ",[qDte07]" : v &= ",'" & q_RplApoDQ(s.DateText07) & "'"
        n &= ",[qDte08]" : v &= ",'" & q_RplApoDQ(s.DateText08) & "'"
        n &= ",[qDte09]" : v &= ",'" & q_RplApoDQ(s.DateText09) & "'"
        n &= ",[qDte10]" : v &= ",'" & q_RplApoDQ(s.DateText10) & "'"
        n &= ",[qDte11]" : v &= ",'" & q_RplApoDQ(s.DateText11) & "'"
        n &= ",[qDte12]" : v &= ",'" & q_RplApoDQ(s.DateText12) & "'"
        n &= ",[qClpDte]" : v &= ",'" & s.ClipboardDate & "'"
        n &= ",[qDteX]" : v &= ",'" & s.DateSpare & "'"
        ' InvariantCulture fixes the decimal point as ".", so 1234.5 is written as 1234.5 under
        ' any locale; a comma separator would instead split the number into two values and
        ' misalign the list.
        n &= ",[dNum01]" : v &= "," & s.dNum01.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum02]" : v &= "," & s.dNum02.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum03]" : v &= "," & s.dNum03.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum04]" : v &= "," & s.dNum04.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum05]" : v &= "," & s.dNum05.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum06]" : v &= "," & s.dNum06.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum07]" : v &= "," & s.dNum07.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum08]" : v &= "," & s.dNum08.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum09]" : v &= "," & s.dNum09.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum10]" : v &= "," & s.dNum10.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum11]" : v &= "," & s.dNum11.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[dNum12]" : v &= "," & s.dNum12.ToString(System.Globalization.CultureInfo.InvariantCulture)
        n &= ",[qClpNum]" : v &= ",'" & s.ClipboardAmount & "'"
        n &= ",[qNumX]" : v &= ",'" & s.AmountSpare & "'"
        ' Boolean.ToString writes True or False unquoted, so a ticked box adds ",True".
        n &= ",[bChk01]" : v &= "," & s.CheckFlag01.ToString
        n &= ",[bChk02]" : v &= "," & s.CheckFlag02.ToString
        n &= ",[bChk03]" : v &= "," & s.CheckFlag03.ToString
        n &= ",[bChk04]" : v &= "," & s.CheckFlag04.ToString
        n &= ",[bChk05]" : v &= "," & s.CheckFlag05.ToString
        n &= ",[bChk06]" : v &= "," & s.CheckFlag06.ToString
        n &= ",[bChk07]" : v &= "," & s.CheckFlag07.ToString
        n &= ",[bChk08]" : v &= "," & s.CheckFlag08.ToString
        n &= ",[bChk09]" : v &= "," & s.CheckFlag09.ToString
        n &= ",[bChk10]" : v &= "," & s.CheckFlag10.ToString
        n &= ",[bChk11]" : v &= "," & s.CheckFlag11.ToString
        n &= ",[bChk12]" : v &= "," & s.CheckFlag12.ToString
        n &= ",[qClpChk]" : v &= ",'" & s.ClipboardCheck & "'"
        n &= ",[qChkX]" : v &= ",'" & s.CheckSpare & "'"
        ' From here on the remaining values of s are written in the same order in which they were
        ' captured above.
        n &= ",[qClpObo1]" : v &= ",'" & s.ClipboardOther1 & "'"
        n &= ",[qClpObo2]" : v &= ",'" & s.ClipboardOther2 & "'"
        n &= ",[qOboX]" : v &= ",'" & s.OtherSpare & "'"
        ' nXpdRowS is the only unquoted value in this group; the four expand-box texts and the
        ' empty ExpandSpare are quoted.
        n &= ",[nXpdRowS]" : v &= "," & s.nXpdRowS.ToString : n &= ",[qClpXpdStr]" : v &= ",'" & s.qClpXpdStr & "'" : n &= ",[qClpXpdDte]" : v &= ",'" & s.ClipboardExpandDate & "'" : n &= ",[qClpXpdNum]" : v &= ",'" & s.ClipboardExpandAmount & "'" : n &= ",[qClpXpdChk]" : v &= ",'" & s.ClipboardExpandCheck & "'" : n &= ",[qXpdX]" : v &= ",'" & s.ExpandSpare & "'"
        n &= ",[qAabX]" : v &= ",'" & s.AabSpare & "'"
        ' Of the history figures, only qAahDteLast is quoted and passed through q_RplApoDQ here;
        ' the other four are written with ToString and no quotes, then the eight column blocks
        ' follow in grid order 1 to 8.
        n &= ",[nAahRowS]" : v &= "," & s.nAahRowS.ToString : n &= ",[nAahChkS]" : v &= "," & s.AahCheckCount.ToString : n &= ",[nAahDteLast]" : v &= "," & s.nAahDteLast.ToString : n &= ",[qAahDteLast]" : v &= ",'" & q_RplApoDQ(s.qAahDteLast) & "'" : n &= ",[dAahSum]" : v &= "," & s.dAahSum.ToString : n &= ",[qClpAahChk]" : v &= ",'" & s.ClipboardAahCheck & "'" : n &= ",[qClpAahDte]" : v &= ",'" & s.ClipboardAahDate & "'" : n &= ",[qClpAahStr1]" : v &= ",'" & s.qClpAahStr1 & "'" : n &= ",[qClpAahStr2]" : v &= ",'" & s.qClpAahStr2 & "'" : n &= ",[qClpAahStr3]" : v &= ",'" & s.qClpAahStr3 & "'" : n &= ",[qClpAahStr4]" : v &= ",'" & s.qClpAahStr4 & "'" : n &= ",[qClpAahNum]" : v &= ",'" & s.ClipboardAahAmount & "'" : n &= ",[qClpAahSum]" : v &= ",'" & s.ClipboardAahTotal & "'" : n &= ",[qClpAahX]" : v &= ",'" & s.ClipboardAahSpare & "'"
        n &= ",[qAahX]" : v &= ",'" & s.AahSpare & "'"
        ' These five columns always get fixed values, False, 0, 0 and two empty strings, and are
        ' not read from any form.
        n &= ",[bExtX]" : v &= ",False"
        n &= ",[nExtX]" : v &= ",0"
        n &= ",[jExtX]" : v &= ",0"
        n &= ",[qExt]" : v &= ",''"
        n &= ",[qExtX]" : v &= ",''"
        ' The update stamp is computed when the string is built, from n_Dte and n_Tme given "now",
        ' not from any value on the forms.
        n &= ",[nUpdDte]" : v &= "," & n_Dte("now").ToString
        n &= ",[nUpdTme]" : v &= "," & n_Tme("now").ToString
        ' The text form of the stamp comes from q_Dte with the fixed arguments shown and is quoted
        ' like other text.
        n &= ",[qUpdDte]" : v &= ",'" & q_Dte(-1, False, 11) & "'"
        ' For qIdz = A1 the result starts "([qIdz],[qStr01],..." and "VALUES ('A1','...'"; only
        ' the part after a table name is returned, so the caller supplies the INSERT INTO and
        ' target table.
        Return "(" & n & ") VALUES (" & v & ")"
    End Function

End Module
