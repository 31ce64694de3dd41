Imports System.Globalization
Imports System.IO
Imports System.Text

' Globals and general helpers shared by every form and module (host-facing members: AppState.NetworkServices.vb).
Partial Module AppState

#Region "globals"
    Public Structure AppStr
        Public bOfflin As Boolean, bSimple As Boolean
        Public mUseS As Decimal
        Public nAdmRow As Integer, nCtg As Integer, nGrpNow As Integer, nGrpS As Integer, nIstS As Integer
        Public nKndPaid As Integer, nKndPrd As Integer, nLmt As Integer, nSvrNbr As Integer, nSvrS As Integer, nUseDteS As Integer
        Public nMdiWin As Integer, nMdiLft As Integer, nMdiTop As Integer, nMdiWid As Integer, nMdiHei As Integer
        Public qAdrFrom As String, qApp As String, qAppNme As String, qCldBak As String, qCldBaq As String, qCldBax As String
        Public qClpXpm As String, qCrePwd As String, qCreUsr As String, qCst As String, qEdi As String, qFilDat As String
        Public qFolDatE As String, qFolDatF As String, qFolDatS As String, qFolTmp As String, qFolTpl As String
        Public qInfNew As String, qLicInf As String, qMacAdr As String, qMesDtx As String, qMyPc As String, qNbx As String
        Public qNmeFrom As String, qPay As String, qPwd As String, qPwdMdb As String, qPwdMry As String, qSvrPrt As String
        Public qSvrSmtp As String, qUseDte As String, qUsrMal As String, qUsrNme As String, qUsrReg As String, qVer As String
    End Structure

    ' Values of o0App.nKndPrd: 1 = standard (local data), 2 = Sky (cloud data); 0 = not yet chosen.
    Public Enum eKndPrd
        ePrd1 = 1
        ePrd2 = 2
    End Enum

    Public o0App As AppStr
    Public q0Msg As String = "", q0Ttl As String = "", q0Dmy As String = ""
    Public n0Dmy As Integer = 0, n0FilXbxS As Integer = 0
    Public b0Dmy As Boolean = False, b0Evt As Boolean = False, b0Passive As Boolean = False, b0CldBak As Boolean = False
    Public b0DmyA() As Boolean = New Boolean(0) {}
    Public n0DmyA() As Integer = New Integer(0) {}
    Public q0DmyA() As String = New String(0) {}
    Public q0GrpA() As String = New String(0) {}
    Public q0FilXbxA() As String = New String(0) {}

    ' "No date": the short-date text of an empty Date in the current culture.
    Public ReadOnly Property z0DteNon As String
        Get
            Return New Date().ToShortDateString
        End Get
    End Property

    Private Function o9Sjs() As Encoding
        Return Encoding.GetEncoding(932)
    End Function
#End Region

#Region "conversions"
    Private Function j9Num(ByVal o As Object) As Decimal
        If o Is Nothing OrElse TypeOf o Is DBNull Then Return 0
        If TypeOf o Is Boolean Then Return If(CBool(o), -1, 0)
        If TypeOf o Is IConvertible AndAlso Not TypeOf o Is String AndAlso Not TypeOf o Is Char AndAlso Not TypeOf o Is Date Then
            Try
                Return Convert.ToDecimal(o, CultureInfo.InvariantCulture)
            Catch
                Return 0
            End Try
        End If
        Dim q = q9Nrw(o.ToString).Trim.Replace(",", "")
        Dim j As Decimal
        If Decimal.TryParse(q, NumberStyles.Float, CultureInfo.InvariantCulture, j) Then Return j
        If Decimal.TryParse(q, NumberStyles.Any, CultureInfo.CurrentCulture, j) Then Return j
        Return 0
    End Function

    ''' <summary>Text (or a cell value) to Integer; anything unreadable gives 0.</summary>
    Public Function n_Cchg(ByVal oVal As Object) As Integer
        Dim j = j9Num(oVal)
        If j > Integer.MaxValue OrElse j < Integer.MinValue Then Return 0
        Return CInt(j)
    End Function

    ''' <summary>"True"/"False" (any case) or a number (non-zero = True) to Boolean.</summary>
    Public Function b_Cchg(ByVal qVal As String) As Boolean
        Dim b As Boolean
        If qVal Is Nothing Then Return False
        If Boolean.TryParse(qVal.Trim, b) Then Return b
        Return j9Num(qVal) <> 0
    End Function

    Public Function s_Cchg(ByVal qVal As String) As Single
        Return CSng(j9Num(qVal))
    End Function

    Public Function d_Cchg(ByVal qVal As String) As Double
        Return CDbl(j9Num(qVal))
    End Function

    Public Function j_Cchg(ByVal qVal As String) As Decimal
        Return j9Num(qVal)
    End Function

    Public Function m_Cchg(ByVal qVal As String) As Decimal
        Return j9Num(qVal)
    End Function
#End Region

#Region "dates and times"
    ' Date codes are yyyymmdd Integers, time codes hhmmss Integers.
    Private Function b9Dte(ByVal nDte As Integer, ByRef dRet As Date) As Boolean
        If nDte = -1 Then dRet = Date.Today : Return True
        Return Date.TryParseExact(nDte.ToString("00000000"), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, dRet)
    End Function

    ''' <summary>Date text (or "now") to a yyyymmdd code; 0 when the text is no date.</summary>
    Public Function n_Dte(ByVal qDte As String) As Integer
        Dim d As Date
        If qDte Is Nothing Then Return 0
        Dim q = q9Nrw(qDte).Trim
        If q.ToLowerInvariant = "now" Then d = Date.Now
        If q.ToLowerInvariant <> "now" Then
            If q.Length = 8 AndAlso IsNumeric(q) Then
                If Not b9Dte(CInt(q), d) Then Return 0
            ElseIf Not (Date.TryParse(q, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
                        Date.TryParse(q, CultureInfo.InvariantCulture, DateTimeStyles.None, d)) Then
                Return 0
            End If
        End If
        If d = New Date() Then Return 0
        Return d.Year * 10000 + d.Month * 100 + d.Day
    End Function

    ''' <summary>yyyymmdd code (-1 = today) to text. nFmt 11 (and any other): "yyyy/MM/dd"; 1: "yyyyMMdd";
    ''' 12: "yyyy年MM月dd日". bWek adds the weekday, e.g. "(月)". A code that is no date gives "".</summary>
    Public Function q_Dte(ByVal nDte As Integer, ByVal bWek As Boolean, ByVal nFmt As Integer) As String
        Dim d As Date
        If Not b9Dte(nDte, d) Then Return ""
        Dim q As String
        Select Case nFmt
            Case 1 : q = d.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
            Case 12 : q = d.ToString("yyyy年MM月dd日", CultureInfo.InvariantCulture)
            Case Else : q = d.ToString("yyyy\/MM\/dd", CultureInfo.InvariantCulture)
        End Select
        If bWek Then q &= "(" & "日月火水木金土".Substring(d.DayOfWeek, 1) & ")"
        Return q
    End Function

    ''' <summary>Time text (or "now") to an hhmmss code; 0 when the text is no time.</summary>
    Public Function n_Tme(ByVal qTme As String) As Integer
        Dim d As Date
        If qTme Is Nothing Then Return 0
        Dim q = q9Nrw(qTme).Trim
        If q.ToLowerInvariant = "now" Then
            d = Date.Now
        ElseIf Not (Date.TryParse(q, CultureInfo.CurrentCulture, DateTimeStyles.NoCurrentDateDefault, d) OrElse
                    Date.TryParse(q, CultureInfo.InvariantCulture, DateTimeStyles.NoCurrentDateDefault, d)) Then
            Return 0
        End If
        Return d.Hour * 10000 + d.Minute * 100 + d.Second
    End Function

    ''' <summary>hhmmss code (-1 = now) to "HH:mm:ss".</summary>
    Public Function q_Tme(ByVal nTme As Integer) As String
        If nTme = -1 Then Return Date.Now.ToString("HH\:mm\:ss", CultureInfo.InvariantCulture)
        If nTme < 0 OrElse nTme > 235959 Then Return ""
        Return (nTme \ 10000).ToString("00") & ":" & (nTme \ 100 Mod 100).ToString("00") & ":" & (nTme Mod 100).ToString("00")
    End Function

    ''' <summary>Counts the days of use: reads the last-use date (qKeyDte) and day count (qKeyCnt) from the
    ''' registry (q_PwdEnc kind 2 values) and adds one day when today differs. The caller stores both.</summary>
    Public Sub a_UseDte(ByVal qApp As String, ByVal qSec As String, ByVal qKeyDte As String, ByVal qKeyCnt As String,
                        ByRef qRetDte As String, ByRef nRetCnt As Integer)
        Dim q As String = ""
        Dim qTdy = n_Dte("now").ToString
        qRetDte = ""
        nRetCnt = 0
        If b_Reg(1, qApp, qSec, qKeyDte, q, 0, "") Then qRetDte = q_PwdDec(2, q, False)
        If b_Reg(1, qApp, qSec, qKeyCnt, q, 0, "") Then nRetCnt = n_Cchg(q_PwdDec(2, q, False))
        If qRetDte <> qTdy Then
            nRetCnt += 1
            qRetDte = qTdy
        End If
    End Sub

    ''' <summary>Date and time of a file: nKnd 1 = last write, 2 = creation, 3 = last access.</summary>
    Public Sub a_FilDteTme(ByVal nKnd As Integer, ByVal qFil As String, ByRef qRetDte As String, ByRef qRetTme As String)
        qRetDte = "" : qRetTme = ""
        Try
            Dim q = q9Pth(qFil)
            Dim d As Date
            Select Case nKnd
                Case 2 : d = File.GetCreationTime(q)
                Case 3 : d = File.GetLastAccessTime(q)
                Case Else : d = File.GetLastWriteTime(q)
            End Select
            qRetDte = q_Dte(n_Dte(d.ToString("yyyyMMdd", CultureInfo.InvariantCulture)), False, 11)
            qRetTme = q_Tme(d.Hour * 10000 + d.Minute * 100 + d.Second)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Tells the user when the expiry date code nLmt is at most nDay days away (display only).</summary>
    Public Sub a_LmtDsp(ByVal nLmt As Integer, ByVal nDay As Integer)
        Dim d As Date
        If nLmt <= 0 OrElse Not b9Dte(nLmt, d) Then Exit Sub
        Dim nRst = CInt((d - Date.Today).TotalDays)
        If nRst < 0 OrElse nRst > nDay Then Exit Sub
        MessageBox.Show("有効期限が近づいています。" & vbCrLf & vbCrLf & "有効期限：" & q_Dte(nLmt, False, 11) &
                        "（あと " & nRst.ToString & " 日）", "■ 有効期限 ■", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "strings"
    ' Full-width letters/digits/symbols to half-width (NFKC); Nothing gives "".
    Private Function q9Nrw(ByVal q As String) As String
        If q Is Nothing Then Return ""
        Return q.Normalize(NormalizationForm.FormKC)
    End Function

    ' nKnd 0 counts characters, any other value counts Shift_JIS bytes.
    Public Function q_StrLft(ByVal qStr As String, ByVal nLen As Integer, ByVal nKnd As Integer) As String
        If nKnd <> 0 Then Return q_MidB(qStr, 1, nLen)
        Return q_Mid(qStr, 1, nLen)
    End Function

    Public Function q_StrRit(ByVal qStr As String, ByVal nLen As Integer, ByVal nKnd As Integer) As String
        If qStr Is Nothing OrElse nLen <= 0 Then Return ""
        If nKnd <> 0 Then
            Dim nB = n_LenB(qStr)
            Return q_MidB(qStr, Math.Max(1, nB - nLen + 1), Math.Min(nLen, nB))
        End If
        If nLen >= qStr.Length Then Return qStr
        Return qStr.Substring(qStr.Length - nLen)
    End Function

    Public Function q_StrMid(ByVal qStr As String, ByVal nStt As Integer, ByVal nLen As Integer, ByVal nKnd As Integer) As String
        If nKnd <> 0 Then Return q_MidB(qStr, nStt, nLen)
        Return q_Mid(qStr, nStt, nLen)
    End Function

    ''' <summary>Mid without exceptions: out-of-range start or length gives the part that exists.</summary>
    Public Function q_Mid(ByVal qStr As String, ByVal nStt As Integer, ByVal nLen As Integer) As String
        If qStr Is Nothing OrElse nLen <= 0 OrElse nStt > qStr.Length Then Return ""
        If nStt < 1 Then nLen += nStt - 1 : nStt = 1
        If nLen <= 0 Then Return ""
        Return qStr.Substring(nStt - 1, Math.Min(nLen, qStr.Length - nStt + 1))
    End Function

    ''' <summary>The text cut or padded with spaces to exactly nLen characters.</summary>
    Public Function q_StrLen(ByVal qStr As String, ByVal nLen As Integer) As String
        Return q_Mid(If(qStr, ""), 1, nLen).PadRight(Math.Max(nLen, 0))
    End Function

    ''' <summary>Byte length in Shift_JIS.</summary>
    Public Function n_LenB(ByVal qStr As String) As Integer
        If qStr Is Nothing Then Return 0
        Return o9Sjs.GetByteCount(qStr)
    End Function

    ''' <summary>MidB in Shift_JIS bytes (1-based); a double-byte character cut by either end is left out.</summary>
    Public Function q_MidB(ByVal qStr As String, ByVal nStt As Integer, ByVal nLen As Integer) As String
        If qStr Is Nothing OrElse nLen <= 0 Then Return ""
        Dim oSb As New StringBuilder
        Dim nPos = 1, nEnd = nStt + nLen - 1
        Dim i = 0
        While i < qStr.Length
            Dim nCh = If(Char.IsHighSurrogate(qStr(i)) AndAlso i + 1 < qStr.Length, 2, 1)
            Dim qCh = qStr.Substring(i, nCh)
            Dim nB = o9Sjs.GetByteCount(qCh)
            If nPos >= nStt AndAlso nPos + nB - 1 <= nEnd Then oSb.Append(qCh)
            nPos += nB
            If nPos > nEnd Then Exit While
            i += nCh
        End While
        Return oSb.ToString
    End Function

    ''' <summary>Number of lines in a text; a final line break does not start another line.</summary>
    Public Function n_TxtRowS(ByVal qTxt As String) As Integer
        Dim q() = q9Rows(qTxt)
        If q(q.Length - 1) = "" Then Return q.Length - 1
        Return q.Length
    End Function

    Private Function q9Rows(ByVal qTxt As String) As String()
        Return If(qTxt, "").Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
    End Function

    ''' <summary>nKnd 1 trims the left, 2 the right, 3 both sides (half- and full-width spaces, tabs).</summary>
    Public Function q_Trim(ByVal nKnd As Integer, ByVal qStr As String) As String
        Dim c() As Char = {" "c, "　"c, ControlChars.Tab}
        If qStr Is Nothing Then Return ""
        Select Case nKnd
            Case 1 : Return qStr.TrimStart(c)
            Case 2 : Return qStr.TrimEnd(c)
            Case Else : Return qStr.Trim(c)
        End Select
    End Function

    ' Folding for fuzzy search: width (NFKC), hiragana to katakana, upper case.
    Private Function q9Fzy(ByVal q As String) As String
        Dim c() = q9Nrw(q).ToCharArray
        For i = 0 To c.Length - 1
            If c(i) >= ChrW(&H3041) AndAlso c(i) <= ChrW(&H3096) Then c(i) = ChrW(AscW(c(i)) + &H60)
        Next
        Return New String(c).ToUpperInvariant
    End Function

    ''' <summary>1-based position of qFnd in qTxt from nStt, 0 if absent. bFzy ignores case, width and kana kind.</summary>
    Public Function n_Instr(ByVal qTxt As String, ByVal qFnd As String, ByVal bFzy As Boolean, ByVal nStt As Integer) As Integer
        If qTxt Is Nothing OrElse qFnd Is Nothing OrElse qFnd = "" Then Return 0
        If bFzy Then qTxt = q9Fzy(qTxt) : qFnd = q9Fzy(qFnd)
        If nStt < 1 Then nStt = 1
        If nStt > qTxt.Length Then Return 0
        Return qTxt.IndexOf(qFnd, nStt - 1, StringComparison.Ordinal) + 1
    End Function

    ''' <summary>Makes text safe inside a '…' SQL literal: each apostrophe becomes a double quote.</summary>
    Public Function q_RplApoDQ(ByVal qStr As String) As String
        If qStr Is Nothing Then Return ""
        Return qStr.Replace("'", """")
    End Function

    ''' <summary>Text for LIKE'%…%': apostrophes as q_RplApoDQ, and the Jet wildcards [ % _ taken literally ([[] [%] [_]).</summary>
    Public Function q_SqlWld(ByVal qStr As String) As String
        Dim oSb As New StringBuilder
        For Each c In q_RplApoDQ(qStr)
            Select Case c
                Case "["c, "%"c, "_"c : oSb.Append("[").Append(c).Append("]")
                Case Else : oSb.Append(c)
            End Select
        Next
        Return oSb.ToString
    End Function

    ''' <summary>Adds the path separator "\" unless the path is empty or already ends with one.</summary>
    Public Function q_AddYen(ByVal qPth As String) As String
        If qPth Is Nothing OrElse qPth = "" Then Return ""
        If qPth.EndsWith("\") OrElse qPth.EndsWith("/") Then Return qPth
        Return qPth & "\"
    End Function

    ''' <summary>Number text: bCma groups thousands, nDec decimals; bZro False shows 0 as "". nLen is the field
    ''' width the callers reserve (10); the text is not padded to it.</summary>
    Public Function q_NumFmt(ByVal bCma As Boolean, ByVal bZro As Boolean, ByVal nLen As Integer, ByVal nDec As Integer, ByVal jVal As Decimal) As String
        If jVal = 0 AndAlso Not bZro Then Return ""
        Dim q = If(bCma, "#,##0", "0")
        If nDec > 0 Then q &= "." & New String("0"c, nDec)
        Return jVal.ToString(q, CultureInfo.InvariantCulture)
    End Function

    ' Codec of q_PwdEnc/q_PwdDec: kind 1 = keyed byte shift shown as Base64, other kinds = keyed XOR shown as
    ' hex digits. Both outputs hold no quote, space or control character.
    Private ReadOnly n9Key() As Byte = {&H6B, &H31, &H9E, &H4D, &H27, &HC3, &H58, &HB2, &H15, &HE9, &H74, &H3A, &HD6}

    Public Function q_PwdEnc(ByVal nKnd As Integer, ByVal qTxt As String, ByRef bErr As Boolean) As String
        bErr = False
        If qTxt Is Nothing OrElse qTxt = "" Then Return ""
        Dim n() = Encoding.UTF8.GetBytes(qTxt)
        If nKnd = 1 Then
            For i = 0 To n.Length - 1
                n(i) = CByte((CInt(n(i)) + n9Key(i Mod n9Key.Length) + i) And &HFF)
            Next
            Return Convert.ToBase64String(n)
        End If
        Dim oSb As New StringBuilder
        For i = 0 To n.Length - 1
            oSb.Append((n(i) Xor n9Key((i * 7) Mod n9Key.Length) Xor CByte(i And &HFF)).ToString("X2"))
        Next
        Return oSb.ToString
    End Function

    ''' <summary>Reverses q_PwdEnc of the same kind. Text that is not such a code sets bErr and comes back as given.</summary>
    Public Function q_PwdDec(ByVal nKnd As Integer, ByVal qTxt As String, ByRef bErr As Boolean) As String
        bErr = False
        If qTxt Is Nothing OrElse qTxt = "" Then Return ""
        Try
            Dim n() As Byte
            If nKnd = 1 Then
                n = Convert.FromBase64String(qTxt)
                For i = 0 To n.Length - 1
                    n(i) = CByte((CInt(n(i)) - n9Key(i Mod n9Key.Length) - i) And &HFF)
                Next
            Else
                If qTxt.Length Mod 2 <> 0 Then Throw New FormatException
                ReDim n(qTxt.Length \ 2 - 1)
                For i = 0 To n.Length - 1
                    n(i) = Byte.Parse(qTxt.Substring(i * 2, 2), NumberStyles.AllowHexSpecifier) Xor n9Key((i * 7) Mod n9Key.Length) Xor CByte(i And &HFF)
                Next
            End If
            Return New UTF8Encoding(False, True).GetString(n)
        Catch ex As Exception
            bErr = True
            Return qTxt
        End Try
    End Function

    ''' <summary>Splits a clip text into lines: qRetA(1..nRetS), element 0 unused; a final empty line counts.
    ''' nRetS is -1 when the text cannot be split.</summary>
    Public Sub a_ClpAryRow(ByVal qClp As String, ByRef nRetS As Integer, ByRef qRetA() As String)
        a9Ary(q9Rows(qClp), nRetS, qRetA)
    End Sub

    ''' <summary>Splits one clip line at tabs: qRetA(1..nRetS), element 0 unused.</summary>
    Public Sub a_ClpAryCol(ByVal qRow As String, ByRef nRetS As Integer, ByRef qRetA() As String)
        a9Ary(If(qRow, "").Split(ControlChars.Tab), nRetS, qRetA)
    End Sub

    Private Sub a9Ary(ByVal q() As String, ByRef nRetS As Integer, ByRef qRetA() As String)
        Try
            ReDim qRetA(q.Length)
            qRetA(0) = ""
            Array.Copy(q, 0, qRetA, 1, q.Length)
            nRetS = q.Length
        Catch ex As Exception
            nRetS = -1
        End Try
    End Sub

    ''' <summary>Sorts qA(1..UBound) ascending; nKnd 1 by numeric value, other kinds as text.</summary>
    Public Sub a_Srt(ByVal nKnd As Integer, ByRef qA() As String)
        If qA Is Nothing OrElse qA.Length < 3 Then Exit Sub
        If nKnd = 1 Then
            Array.Sort(qA, 1, qA.Length - 1, Comparer(Of String).Create(Function(x, y) j9Num(x).CompareTo(j9Num(y))))
        Else
            Array.Sort(qA, 1, qA.Length - 1, StringComparer.Ordinal)
        End If
    End Sub

    ''' <summary>bAsc True puts the smaller value first, False the larger.</summary>
    Public Sub a_SwapInt(ByVal bAsc As Boolean, ByRef n1 As Integer, ByRef n2 As Integer)
        If (n1 > n2) = bAsc AndAlso n1 <> n2 Then Dim n = n1 : n1 = n2 : n2 = n
    End Sub

    Public Sub a_SwapDml(ByVal bAsc As Boolean, ByRef j1 As Decimal, ByRef j2 As Decimal)
        If (j1 > j2) = bAsc AndAlso j1 <> j2 Then Dim j = j1 : j1 = j2 : j2 = j
    End Sub

    Public Sub a_SwapStr(ByVal bAsc As Boolean, ByRef q1 As String, ByRef q2 As String)
        Dim n = String.CompareOrdinal(q1, q2)
        If n <> 0 AndAlso (n > 0) = bAsc Then Dim q = q1 : q1 = q2 : q2 = q
    End Sub

    Public Sub a_DivRGB(ByVal oClr As Color, ByRef nR As Integer, ByRef nG As Integer, ByRef nB As Integer)
        nR = oClr.R : nG = oClr.G : nB = oClr.B
    End Sub

    Public Function s_FromInchToMm(ByVal sInch As Single) As Single
        Return CSng(sInch * 25.4)
    End Function

    ''' <summary>Japan Post customer barcode data: the 7 postal-code digits followed by the address's block
    ''' numbers (digits, "-", single letters; "F" after a number = floor, dropped; no "-" between a number and
    ''' a letter), cut at 20 barcode characters (a letter takes two). The CC4
    ''' filler up to 20 and the check character are added when the barcode is drawn. No 7-digit code gives "".</summary>
    Public Function q_PostBcd(ByVal qZip As String, ByVal qAdr As String) As String
        Dim qNum = RegularExpressions.Regex.Replace(q9Nrw(qZip), "[^0-9]", "")
        If qNum.Length <> 7 Then Return ""
        Dim q = q9Nrw(qAdr).ToUpperInvariant
        For Each c In {"ー", "－", "−", "‐", "―", "–", "—", "ｰ"}
            q = q.Replace(c, "-")
        Next
        q = RegularExpressions.Regex.Replace(q, "[&/・.]", "")
        q = RegularExpressions.Regex.Replace(q, "[〇一二三四五六七八九十百千]+(?=(丁目|丁|番地|番|号|地割|線|の|ノ))",
                                            Function(m) n9Kan(m.Value).ToString)
        q = RegularExpressions.Regex.Replace(q, "[A-Z]{2,}", "-")
        q = RegularExpressions.Regex.Replace(q, "(?<=[0-9])F", "-")
        q = RegularExpressions.Regex.Replace(q, "[^0-9A-Z]+", "-").Trim("-"c)
        q = RegularExpressions.Regex.Replace(q, "(?<=[0-9])-(?=[A-Z])|(?<=[A-Z])-(?=[0-9])", "")
        Dim oSb As New StringBuilder(qNum)
        Dim nPos = 7
        For Each c In q
            Dim n = If(c >= "A"c AndAlso c <= "Z"c, 2, 1)
            If nPos + n > 20 Then Exit For
            oSb.Append(c) : nPos += n
        Next
        Return oSb.ToString.TrimEnd("-"c)
    End Function

    Private Function n9Kan(ByVal q As String) As Integer
        Dim nTot = 0, nCur = 0
        For Each c In q
            Dim i = "〇一二三四五六七八九".IndexOf(c)
            If i >= 0 Then
                nCur = nCur * 10 + i
            Else
                Dim nMul = If(c = "十"c, 10, If(c = "百"c, 100, 1000))
                nTot += If(nCur = 0, 1, nCur) * nMul : nCur = 0
            End If
        Next
        Return nTot + nCur
    End Function
#End Region

#Region "files and folders"
    ' Path for System.IO: "X:\…" maps to ~/drive_x/… off Windows, and "\" becomes "/" there.
    Friend Function q9Pth(ByVal qPth As String) As String
        If qPth Is Nothing Then Return ""
        If Path.DirectorySeparatorChar = "\"c Then Return qPth
        If qPth.Length >= 2 AndAlso qPth(1) = ":"c AndAlso Char.IsLetter(qPth(0)) AndAlso (qPth.Length = 2 OrElse qPth(2) = "\"c OrElse qPth(2) = "/"c) Then
            qPth = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "/drive_" & Char.ToLowerInvariant(qPth(0)) & qPth.Substring(2)
        End If
        Return qPth.Replace("\"c, "/"c)
    End Function

    Private Function b9Err(ByVal ex As Exception, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        nRetErr = If(Err.Number <> 0, Err.Number, -1)
        qRetErr = ex.Message
        Return False
    End Function

    ' Files of a folder matching a Windows-style wildcard ("*", "?", "*.*" = all), case-insensitive, sorted.
    Private Function q9Wil(ByVal qFol As String, ByVal qWil As String) As String()
        Dim qRx = "^" & RegularExpressions.Regex.Escape(If(qWil = "*.*", "*", qWil)).Replace("\*", ".*").Replace("\?", ".") & "$"
        Dim oL As New List(Of String)
        For Each q In Directory.GetFiles(q9Pth(If(qFol = "", ".", qFol)))
            Dim qNme = Path.GetFileName(q)
            If RegularExpressions.Regex.IsMatch(qNme, qRx, RegularExpressions.RegexOptions.IgnoreCase) Then oL.Add(qNme)
        Next
        oL.Sort(StringComparer.Ordinal)
        Return oL.ToArray
    End Function

    ' Splits "folder\pattern" after the last separator.
    Private Sub a9Div(ByVal qPth As String, ByRef qFol As String, ByRef qNme As String)
        Dim i = Math.Max(qPth.LastIndexOf("\"c), qPth.LastIndexOf("/"c))
        qFol = qPth.Substring(0, i + 1)
        qNme = qPth.Substring(i + 1)
    End Sub

    Public Function b_FilCpy(ByVal bOvr As Boolean, ByVal qSrc As String, ByVal qDst As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            File.Copy(q9Pth(qSrc), q9Pth(qDst), bOvr)
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Copies the files of qFolSrc matching qWil into qFolDst (created when missing).</summary>
    Public Function b_FilCpyWil(ByVal bOvr As Boolean, ByVal qFolSrc As String, ByVal qWil As String, ByVal qFolDst As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            Directory.CreateDirectory(q9Pth(qFolDst))
            For Each q In q9Wil(qFolSrc, qWil)
                File.Copy(q9Pth(q_AddYen(qFolSrc) & q), q9Pth(q_AddYen(qFolDst) & q), bOvr)
            Next
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Moves a file, replacing an existing target.</summary>
    Public Function b_FilMve(ByVal qSrc As String, ByVal qDst As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            Dim q = q9Pth(qDst)
            If File.Exists(q) Then File.Delete(q)
            File.Move(q9Pth(qSrc), q)
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    Public Function b_FilDel(ByVal qFil As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            File.Delete(q9Pth(qFil))
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    Public Function b_FilDelWil(ByVal qFol As String, ByVal qWil As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            For Each q In q9Wil(qFol, qWil)
                File.Delete(q9Pth(q_AddYen(qFol) & q))
            Next
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Splits a path into folder (with its final separator), file name, name without extension and
    ''' extension (with its dot). False when the path has no file name.</summary>
    Public Function b_FilDiv(ByVal qPth As String, ByRef qRetFol As String, ByRef qRetFil As String, ByRef qRetNme As String,
                             ByRef qRetExt As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        If qPth Is Nothing OrElse qPth = "" Then nRetErr = -1 : qRetErr = "ファイル名がありません。" : Return False
        Dim qFol = "", qFil = ""
        a9Div(qPth, qFol, qFil)
        If qFil = "" Then nRetErr = -1 : qRetErr = "ファイル名がありません。" : Return False
        Dim i = qFil.LastIndexOf("."c)
        qRetFol = qFol
        qRetFil = qFil
        qRetNme = If(i > 0, qFil.Substring(0, i), qFil)
        qRetExt = If(i > 0, qFil.Substring(i), "")
        Return True
    End Function

    Public Function b_FolMak(ByVal qFol As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            Directory.CreateDirectory(q9Pth(qFol))
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Deletes a folder with its contents; a missing folder counts as done.</summary>
    Public Function b_FolDel(ByVal qFol As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            If qFol Is Nothing OrElse qFol = "" Then Return True
            Dim q = q9Pth(qFol)
            If Directory.Exists(q) Then Directory.Delete(q, True)
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Empties a work folder: deletes it and makes it again.</summary>
    Public Sub a_FolDelMak(ByVal qFol As String)
        b_FolDel(qFol, 0, "")
        b_FolMak(qFol, 0, "")
    End Sub

    ''' <summary>Removes a leftover temporary folder (installer/updater), if present.</summary>
    Public Sub a_DelTmp(ByVal qFol As String)
        b_FolDel(qFol, 0, "")
    End Sub

    ''' <summary>bRetExi = a file or folder exists at qPth. False only when the check itself fails.</summary>
    Public Function b_Dir1(ByVal qPth As String, ByRef bRetExi As Boolean, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            Dim q = q9Pth(qPth)
            bRetExi = q <> "" AndAlso (File.Exists(q) OrElse Directory.Exists(q))
            Return True
        Catch ex As Exception
            bRetExi = False
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Counts the files matching "folder\wildcard".</summary>
    Public Function b_Dir2(ByVal qPth As String, ByRef nRetCnt As Integer, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim qA() As String = Nothing
        Return b_Dir3(qPth, nRetCnt, qA, nRetErr, qRetErr)
    End Function

    ''' <summary>Files matching "folder\wildcard" as full paths in qRetA(1..nRetCnt), sorted by name.</summary>
    Public Function b_Dir3(ByVal qPth As String, ByRef nRetCnt As Integer, ByRef qRetA() As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            Dim qFol = "", qWil = ""
            a9Div(qPth, qFol, qWil)
            Dim q() = q9Wil(qFol, If(qWil = "", "*", qWil))
            nRetCnt = q.Length
            ReDim qRetA(nRetCnt)
            For i = 1 To nRetCnt
                qRetA(i) = qFol & q(i - 1)
            Next
            Return True
        Catch ex As Exception
            nRetCnt = 0
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Files (not subfolders) of a folder as full paths in qRetA(1..n); returns n, or -1 on error.</summary>
    Public Function n_FolFilA(ByVal qFol As String, ByRef qRetA() As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Integer
        Dim n As Integer = 0
        If Not b_Dir3(q_AddYen(qFol) & "*", n, qRetA, nRetErr, qRetErr) Then Return -1
        Return n
    End Function

    ''' <summary>Reads a whole text file (Shift_JIS unless it starts with a byte-order mark).</summary>
    Public Function b_FilDioI(ByVal qFil As String, ByRef qRetTxt As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            Using o As New StreamReader(q9Pth(qFil), o9Sjs, True)
                qRetTxt = o.ReadToEnd
            End Using
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Writes a whole text file in Shift_JIS, replacing it.</summary>
    Public Function b_FilDioO(ByVal qFil As String, ByVal qTxt As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            File.WriteAllText(q9Pth(qFil), If(qTxt, ""), o9Sjs)
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ' nKnd 11 = text files, 21 = pictures, 31 = PDF, others = all files; a non-empty qFlt wins.
    Private Function q9Flt(ByVal nKnd As Integer, ByVal qFlt As String) As String
        Const qAll As String = "すべてのファイル(*.*)|*.*"
        If qFlt <> "" Then Return qFlt
        Select Case nKnd
            Case 11 : Return "テキストファイル(*.tsv;*.csv;*.txt)|*.tsv;*.csv;*.txt|" & qAll
            Case 21 : Return "画像ファイル(*.png;*.jpg;*.jpeg;*.bmp;*.gif)|*.png;*.jpg;*.jpeg;*.bmp;*.gif|" & qAll
            Case 31 : Return "PDFファイル(*.pdf)|*.pdf|" & qAll
            Case Else : Return qAll
        End Select
    End Function

    Private Sub a9Dia(ByVal o As FileDialog, ByVal nKnd As Integer, ByVal qFol As String, ByVal qFil As String, ByVal qFlt As String)
        o.Filter = q9Flt(nKnd, qFlt)
        If qFol <> "" AndAlso Directory.Exists(q9Pth(qFol)) Then o.InitialDirectory = q9Pth(qFol)
        If qFil <> "" Then o.FileName = Path.GetFileName(q9Pth(qFil))
    End Sub

    ''' <summary>File-open dialog; True with the chosen path in qRetPth. bMul allows several (joined by tabs).</summary>
    Public Function b_DiaFilOpn(ByVal nKnd As Integer, ByVal qFol As String, ByVal qFil As String, ByRef qRetPth As String,
                                ByVal bMul As Boolean, ByVal qFlt As String) As Boolean
        Using o As New OpenFileDialog
            a9Dia(o, nKnd, qFol, qFil, qFlt)
            o.Multiselect = bMul
            If o.ShowDialog() <> DialogResult.OK Then Return False
            qRetPth = If(bMul, String.Join(vbTab, o.FileNames), o.FileName)
            Return True
        End Using
    End Function

    ''' <summary>File-save dialog; True with the chosen name in qRetFil and full path in qRetPth.</summary>
    Public Function b_DiaFilSve(ByVal nKnd As Integer, ByVal qFol As String, ByRef qRetFil As String, ByRef qRetPth As String, ByVal qFlt As String) As Boolean
        Using o As New SaveFileDialog
            a9Dia(o, nKnd, qFol, qRetFil, qFlt)
            If o.ShowDialog() <> DialogResult.OK Then Return False
            qRetPth = o.FileName
            qRetFil = Path.GetFileName(o.FileName)
            Return True
        End Using
    End Function

    ''' <summary>Folder dialog with qMsg, starting at qFol; bNew offers "new folder". "" when cancelled.</summary>
    Public Function q_FolRef(ByVal qMsg As String, ByVal qFol As String, ByVal bNew As Boolean) As String
        Using o As New FolderBrowserDialog
            o.Description = qMsg
            o.ShowNewFolderButton = bNew
            If qFol <> "" AndAlso Directory.Exists(q9Pth(qFol)) Then o.SelectedPath = q9Pth(qFol)
            If o.ShowDialog() <> DialogResult.OK Then Return ""
            Return o.SelectedPath
        End Using
    End Function

    ''' <summary>Saves a picture as PNG, shrunk so its longer side fits size class nKnd (7 = 1024 px).</summary>
    Public Function b_ImgChgSiz(ByVal nKnd As Integer, ByVal qSrc As String, ByVal qDst As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim nMaxA() As Integer = {0, 128, 240, 320, 480, 640, 800, 1024, 1280, 1600}
        Try
            Using oSrc = Image.FromFile(q9Pth(qSrc))
                Dim nMax = If(nKnd >= 1 AndAlso nKnd <= 9, nMaxA(nKnd), 1024)
                Dim dRat = Math.Min(1.0, nMax / Math.Max(oSrc.Width, oSrc.Height))
                Using oBmp As New Bitmap(Math.Max(1, CInt(oSrc.Width * dRat)), Math.Max(1, CInt(oSrc.Height * dRat)))
                    Using g = Graphics.FromImage(oBmp)
                        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                        g.DrawImage(oSrc, 0, 0, oBmp.Width, oBmp.Height)
                    End Using
                    oBmp.Save(q9Pth(qDst), Imaging.ImageFormat.Png)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Program folder; bYen adds the final "\".</summary>
    Public Function q_AppPth(ByVal bYen As Boolean) As String
        Dim q = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        Return If(bYen, q & "\", q)
    End Function

    ''' <summary>Development run (a debugger is attached).</summary>
    Public Function b_Dev() As Boolean
        Return Debugger.IsAttached
    End Function
#End Region

#Region "registry"
    ' Values live under HKCU\Software\<app>\<section>.
    ''' <summary>nKnd 1 reads qKey into qVal ("" and False when missing), 2 writes qVal.</summary>
    Public Function b_Reg(ByVal nKnd As Integer, ByVal qApp As String, ByVal qSec As String, ByVal qKey As String, ByRef qVal As String,
                          ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim qSub = "Software\" & qApp & "\" & qSec
        Try
            If nKnd = 2 Then
                Using o = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(qSub)
                    o.SetValue(qKey, If(qVal, ""))
                End Using
                Return True
            End If
            qVal = ""
            Using o = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(qSub)
                If o Is Nothing Then Return False
                Dim v = o.GetValue(qKey)
                If v Is Nothing Then Return False
                qVal = v.ToString
            End Using
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function

    ''' <summary>Deletes the key "app\section" with everything under it; a missing key counts as done.</summary>
    Public Function b_RegDel(ByVal qSub As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Try
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\" & qSub, False)
            Return True
        Catch ex As Exception
            Return b9Err(ex, nRetErr, qRetErr)
        End Try
    End Function
#End Region

#Region "forms"
    ''' <summary>Keeps a form out of sight while it loads (moved off screen); a_FrmCtr or a_FrmMag brings it back.</summary>
    Public Sub a_FrmHid(ByVal oFrm As Form, ByVal bHid As Boolean)
        If Not bHid Then a_FrmCtr(oFrm, False) : Exit Sub
        oFrm.StartPosition = FormStartPosition.Manual
        oFrm.Location = New Point(-32000, -32000)
    End Sub

    ''' <summary>Centres a form on the working area of the screen (bOwn: on its owner when it has one).</summary>
    Public Sub a_FrmCtr(ByVal oFrm As Form, ByVal bOwn As Boolean)
        Dim o = Screen.PrimaryScreen.WorkingArea
        If bOwn AndAlso oFrm.Owner IsNot Nothing Then o = oFrm.Owner.Bounds
        oFrm.StartPosition = FormStartPosition.Manual
        oFrm.Location = New Point(o.Left + Math.Max(0, (o.Width - oFrm.Width) \ 2), o.Top + Math.Max(0, (o.Height - oFrm.Height) \ 2))
    End Sub

    ''' <summary>Sizes a form to dRat of the screen's working area (nKnd 0 both sides, 1 width, 2 height) and centres it.</summary>
    Public Sub a_FrmMag(ByVal oFrm As Form, ByVal dRat As Double, ByVal nKnd As Integer)
        Dim o = Screen.PrimaryScreen.WorkingArea
        If nKnd <> 2 Then oFrm.Width = CInt(o.Width * dRat)
        If nKnd <> 1 Then oFrm.Height = CInt(o.Height * dRat)
        a_FrmCtr(oFrm, False)
    End Sub

    Public Sub a_TolTip(ByVal oCtl As Control, ByVal qTip As String, ByVal nDly As Integer, ByVal nPop As Integer)
        Dim o As New ToolTip With {.InitialDelay = nDly, .AutoPopDelay = nPop, .ShowAlways = True}
        o.SetToolTip(oCtl, qTip)
    End Sub

    ''' <summary>Screen size: nKnd 1 = working area of the primary screen (without task bar), else its full bounds.</summary>
    Public Sub a_ScreenSiz(ByVal nKnd As Integer, ByRef nRetWid As Integer, ByRef nRetHei As Integer)
        Dim o = If(nKnd = 1, Screen.PrimaryScreen.WorkingArea, Screen.PrimaryScreen.Bounds)
        nRetWid = o.Width : nRetHei = o.Height
    End Sub

    ''' <summary>Waits dSec seconds.</summary>
    Public Sub a_Sleep(ByVal dSec As Double)
        Threading.Thread.Sleep(CInt(dSec * 1000))
    End Sub

    Public Sub a_DoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>KeyDown of a text box: F2 ends the selection and puts the caret at the end, as in a grid cell.</summary>
    Public Sub a_TxtF02(ByVal oTxt As TextBox, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.F2 Then Exit Sub
        oTxt.SelectionStart = oTxt.TextLength
        oTxt.SelectionLength = 0
        e.Handled = True
    End Sub

    ''' <summary>Selects the whole text (highlighted) when a text box gets the focus.</summary>
    Public Sub a_TxtRev(ByVal oTxt As TextBox)
        oTxt.SelectAll()
    End Sub

    ''' <summary>Shows the detailed version and run-time environment.</summary>
    Public Sub a_HidVer(ByVal qApp As String, ByVal qVer As String)
        MessageBox.Show(qApp & vbCrLf & "詳細バージョン番号：" & qVer & vbCrLf & vbCrLf &
                        "ランタイム：" & Environment.Version.ToString & vbCrLf & "OS：" & Environment.OSVersion.ToString & vbCrLf &
                        "フォルダー：" & q_AppPth(False), qApp, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

End Module
