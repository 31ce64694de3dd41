Imports System.Net
Imports System.Net.Mail

'******************************************************************************
'   AppState（外部ホスト向け）：二重起動、PC情報、Web／FTP／メール、ソフト更新、郵便番号辞書更新
'******************************************************************************
Partial Module AppState

    ''' <summary>
    ''' Carries the updater settings into b_Upx2, which shows qNme in its prompt, downloads into
    ''' qFol and passes qExe to the started updater. qFol is joined to the file name with no
    ''' separator added, so it must end with one.
    ''' </summary>
    Public Structure Upx2Str
        Public qExe As String                   '更新対象の実行ファイル名
        Public qNme As String                   'アプリケーション名
        Public qFol As String                   '更新作業フォルダー
    End Structure

    Public o0Upx2 As Upx2Str

    ''' <summary>
    ''' Holds the lock file open from a "stt" call in b_AppOne until an "end" call or a failure
    ''' closes it. The exclusive sharing mode, and on Unix the flock lock, last only while this
    ''' stream stays open.
    ''' </summary>
    Private o2AppOne As IO.FileStream = Nothing
    ''' <summary>
    ''' Bound to the C library's flock; b_AppOne calls it only when the platform reports Unix,
    ''' passing the file descriptor of the open lock stream.
    ''' </summary>
    Private Declare Function flock Lib "libc" (ByVal nFd As Integer, ByVal nOpe As Integer) As Integer

    ' 外部ホストの差し替え先。設定は環境変数 APP_HOST_MAP（例 "http=127.0.0.1:18480;ftp=127.0.0.1:18021;smtp=127.0.0.1:18025"）
    ' だけで、未設定の項目は下の既定値（stubs/servers の代替サーバー）になる。
    Private Const z2HstMap As String = "http=127.0.0.1:18480;ftp=127.0.0.1:18021;smtp=127.0.0.1:18025"

    '******************************************************************************
    'q_HstMap : プログラムが名指すホストのURLを代替サーバーのURLに置き換える（唯一の読込箇所）
    '　　http(s)://host/path → http://<http>/host/path、ftp://host/path → ftp://<ftp>/path、smtp://host:port → smtp://<smtp>
    '******************************************************************************
    Public Function q_HstMap(ByVal qUrl As String) As String
        ' An invalid or relative URL makes the Uri constructor throw; the callers below all call
        ' this inside a Try, so that becomes an ordinary error result.
        Dim oUri As New Uri(qUrl)
        ' https is folded into http, so both look up the http entry and the rewritten URL is
        ' always plain http.
        Dim qSch As String = If(oUri.Scheme = "https", "http", oUri.Scheme)
        Dim qTgt As String = ""
        ' Entries from APP_HOST_MAP come after the built-in defaults, and every matching entry
        ' overwrites qTgt, so the last match wins. The environment therefore overrides a default,
        ' and an unset variable leaves the defaults in force. A scheme with no entry leaves qTgt
        ' empty.
        For Each qEnt As String In (z2HstMap & ";" & Environment.GetEnvironmentVariable("APP_HOST_MAP")).Split(";"c)
            If qEnt.Trim.StartsWith(qSch & "=") Then qTgt = qEnt.Trim.Substring(qSch.Length + 1)
        Next
        If qSch = "http" Then Return "http://" & qTgt & "/" & oUri.Host & oUri.PathAndQuery
        Return qSch & "://" & qTgt & oUri.PathAndQuery
    End Function

    'ネットワーク例外をエラー番号（HTTP／FTPの応答コード、ほかは Err.Number）とメッセージにする
    Friend Sub a_NetErr(ByVal ex As Exception, ByRef nRetErr As Integer, ByRef qRetErr As String)
        ' Meant to be called from a Catch block, where Err already holds the number for the caught
        ' exception. That number stays unless a protocol status code is found below.
        nRetErr = Err.Number
        qRetErr = ex.Message
        Dim oWex As WebException = TryCast(ex, WebException)
        ' A status code exists only when the server actually answered; a failure with no Response
        ' keeps Err.Number.
        If oWex IsNot Nothing AndAlso oWex.Response IsNot Nothing Then
            If TypeOf oWex.Response Is HttpWebResponse Then nRetErr = CInt(CType(oWex.Response, HttpWebResponse).StatusCode)
            If TypeOf oWex.Response Is FtpWebResponse Then nRetErr = CInt(CType(oWex.Response, FtpWebResponse).StatusCode)
        End If
    End Sub

    '******************************************************************************
    'b_FtpRun : FTP要求1件（qMth=WebRequestMethods.Ftp.*）。bDat：送信データ（STOR/APPE）→受信データ（MDTMは日時文字列）
    '******************************************************************************
    Friend Function b_FtpRun(ByVal qUrl As String, ByVal qLgi As String, ByVal qPwd As String, ByVal qMth As String,
                             ByRef bDat() As Byte, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' bDat is both input and output, so it keeps the caller's data when the request fails
        ' before a reply is read.
        nRetErr = 0 : qRetErr = ""
        Try
            Dim oReq As FtpWebRequest = CType(WebRequest.Create(q_HstMap(qUrl)), FtpWebRequest)
            With oReq
                .Method = qMth
                .Credentials = New NetworkCredential(qLgi, qPwd)
                .UseBinary = True
                .UsePassive = b0Passive
                ' KeepAlive False closes the control connection after each request, so every call
                ' logs in again.
                .KeepAlive = False
            End With
            ' Upload data is written to the request stream first; GetResponse then completes the
            ' command and waits for the server's reply.
            If qMth = WebRequestMethods.Ftp.UploadFile OrElse qMth = WebRequestMethods.Ftp.AppendFile Then
                Using oOut As IO.Stream = oReq.GetRequestStream()
                    oOut.Write(bDat, 0, bDat.Length)
                End Using
            End If
            ' The whole response body is copied into memory, so a download is held entirely in RAM
            ' before it is returned.
            Using oRes As FtpWebResponse = CType(oReq.GetResponse(), FtpWebResponse), oMem As New IO.MemoryStream()
                Using oInp As IO.Stream = oRes.GetResponseStream()
                    If oInp IsNot Nothing Then oInp.CopyTo(oMem)
                End Using
                If qMth = WebRequestMethods.Ftp.GetDateTimestamp Then
                    ' The date command returns no body, so the server's last-modified time is
                    ' formatted as ASCII text in the pattern given here, for the caller to decode
                    ' as a string.
                    bDat = Text.Encoding.ASCII.GetBytes(oRes.LastModified.ToString("yyyy/MM/dd HH:mm:ss"))
                Else
                    bDat = oMem.ToArray()
                End If
            End Using
        Catch ex As Exception
            a_NetErr(ex, nRetErr, qRetErr)
            Return False
        End Try
        Return True
    End Function

    '******************************************************************************
    'b_AppOne : 二重起動防止（"stt"=開始、"end"=解除）。ロックファイルを開いたままにし、Linux では flock で他プロセスを排他
    '　　（Mono は FileShare を他プロセスに効かせない）
    '******************************************************************************
    Public Function b_AppOne(ByVal qKnd As String, ByVal qAppId As String, ByVal qAppNme As String, ByVal bMsg As Boolean) As Boolean
        Try
            If qKnd = "stt" Then
                ' The lock file name combines the application id with the user name, so two users
                ' on one machine each get their own lock and can both run the program.
                o2AppOne = New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath(), qAppId & "." & Environment.UserName & ".lck"),
                                             IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.None)
                ' On Unix the flock call is what keeps out a second process. A nonzero result is
                ' turned into an exception, so an open failure and a lock failure take the same
                ' Catch path.
                If Environment.OSVersion.Platform = PlatformID.Unix AndAlso
                   flock(o2AppOne.SafeFileHandle.DangerousGetHandle().ToInt32(), 6) <> 0 Then  '6 = LOCK_EX Or LOCK_NB
                    Throw New IO.IOException(qAppNme)
                End If
            ElseIf o2AppOne IsNot Nothing Then
                o2AppOne.Close()
                o2AppOne = Nothing
            End If
        Catch ex As Exception
            ' Every exception in this Try, not only a lock held by another process, closes the
            ' stream and shows the second-instance message when bMsg is True.
            If o2AppOne IsNot Nothing Then o2AppOne.Close() : o2AppOne = Nothing
            If bMsg Then
                n0Dmy = MessageBoxHelper.n_MsgBox(3, qAppNme & " は、すでに起動しています。", "■ 二重起動 ■", 30, True)
            End If
            Return False
        End Try
        Return True
    End Function

    '******************************************************************************
    'b_HddSsd : 起動ドライブの確認。ディスク種別（WMI）は Mono にないため、起動を止めない
    '******************************************************************************
    Public Function b_HddSsd(ByVal qAppNme As String) As Boolean
        ' No check is made, so startup always continues.
        Return True
    End Function

    '******************************************************************************
    'q_MacAdr : MACアドレス（ループバック以外で最初のもの。"XX-XX-XX-XX-XX-XX"、なければ ""）
    '******************************************************************************
    Public Function q_MacAdr() As String
        ' Adapters are taken in the order the system lists them. BitConverter writes the bytes as
        ' upper-case hex pairs joined by hyphens, and an adapter with an empty address gives ""
        ' and is passed over.
        Try
            For Each oNic As NetworkInformation.NetworkInterface In NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If oNic.NetworkInterfaceType <> NetworkInformation.NetworkInterfaceType.Loopback Then
                    Dim qMac As String = BitConverter.ToString(oNic.GetPhysicalAddress().GetAddressBytes())
                    If qMac <> "" Then Return qMac
                End If
            Next
        Catch ex As Exception
        End Try
        ' An exception while listing adapters also ends here with an empty string.
        Return ""
    End Function

    '******************************************************************************
    'b_WebHttpGet : HTTP(S)取得　nKnd：1=UTF-8テキスト、2=Shift_JISテキスト
    '******************************************************************************
    Public Function b_WebHttpGet(ByVal nKnd As Integer, ByVal qUrl As String, ByRef qRetBuf As String,
                                 ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        nRetErr = 0 : qRetErr = ""
        Try
            Using oWeb As New WebClient()
                Dim bDat() As Byte = oWeb.DownloadData(q_HstMap(qUrl))
                ' Any nKnd other than 2 is decoded as UTF-8. On failure qRetBuf keeps whatever the
                ' caller passed in.
                qRetBuf = If(nKnd = 2, Text.Encoding.GetEncoding(932), Text.Encoding.UTF8).GetString(bDat)
            End Using
        Catch ex As Exception
            a_NetErr(ex, nRetErr, qRetErr)
            Return False
        End Try
        Return True
    End Function

    '******************************************************************************
    'b_WebFtpDwl : FTPダウンロード（qDir & qFil → qFol & qFil）
    '******************************************************************************
    Public Function b_WebFtpDwl(ByVal qDir As String, ByVal qLgi As String, ByVal qPwd As String, ByVal qFol As String, ByVal qFil As String,
                                ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bDat() As Byte = Nothing
        ' qDir and qFil are joined directly, so qDir must end with a slash and qFol with a path
        ' separator. When the transfer fails, the error details come from b_FtpRun.
        If Not b_FtpRun(qDir & qFil, qLgi, qPwd, WebRequestMethods.Ftp.DownloadFile, bDat, nRetErr, qRetErr) Then Return False
        Try
            ' WriteAllBytes replaces any existing file of the same name.
            IO.File.WriteAllBytes(qFol & qFil, bDat)
        Catch ex As Exception
            nRetErr = Err.Number : qRetErr = ex.Message
            Return False
        End Try
        Return True
    End Function

    '******************************************************************************
    'b_WebFtpClp : FTPフォルダー一覧（qRetFil：改行区切り。bDtl=True で詳細一覧）
    '******************************************************************************
    Public Function b_WebFtpClp(ByVal qDir As String, ByVal qLgi As String, ByVal qPwd As String, ByVal bDtl As Boolean, ByVal nKnd As Integer,
                                ByRef qRetFil As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bDat() As Byte = Nothing
        If Not b_FtpRun(qDir, qLgi, qPwd, If(bDtl, WebRequestMethods.Ftp.ListDirectoryDetails, WebRequestMethods.Ftp.ListDirectory),
                        bDat, nRetErr, qRetErr) Then Return False
        ' The listing is whatever text the server sends, names only or detailed according to bDtl,
        ' and it is decoded as UTF-8.
        qRetFil = Text.Encoding.UTF8.GetString(bDat)
        Return True
    End Function

    '******************************************************************************
    'b_MailSend : SMTP送信（宛先・Cc・Bcc はカンマ区切り可、添付は qAttA(1)～qAttA(nAttS)）
    '******************************************************************************
    Public Function b_MailSend(ByVal qTo As String, ByVal qToNme As String, ByVal qCc As String, ByVal qBcc As String,
                               ByVal qFrm As String, ByVal qFrmNme As String, ByVal qSbj As String, ByVal qBdy As String,
                               ByVal qSmtp As String, ByVal qPrt As String, ByVal qUsr As String, ByVal qPwd As String,
                               ByVal nAttS As Integer, ByVal qAttA() As String,
                               ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        nRetErr = 0 : qRetErr = ""
        Try
            ' The SMTP host and port passed in only build a URL. q_HstMap replaces both with the
            ' mapped target, and the host and port are then read back from the Uri.
            Dim oUri As New Uri(q_HstMap("smtp://" & qSmtp & ":" & qPrt))
            Using oMsg As New MailMessage(), oSmtp As New SmtpClient(oUri.Host, oUri.Port)
                oMsg.From = New MailAddress(qFrm, qFrmNme, Text.Encoding.UTF8)
                ' With a display name, qTo must be a single address. Without one, the string goes
                ' to the collection's Add, which also accepts a comma-separated list.
                If qToNme <> "" Then oMsg.To.Add(New MailAddress(qTo, qToNme, Text.Encoding.UTF8)) Else oMsg.To.Add(qTo)
                If qCc <> "" Then oMsg.CC.Add(qCc)
                If qBcc <> "" Then oMsg.Bcc.Add(qBcc)
                oMsg.Subject = qSbj
                oMsg.SubjectEncoding = Text.Encoding.UTF8
                oMsg.Body = qBdy
                oMsg.BodyEncoding = New Text.UTF8Encoding(False)        'BOMなし
                ' Attachments are read from index 1 to nAttS, so index 0 is ignored and nAttS = 0
                ' attaches nothing. Disposing the message at the end of the Using releases the
                ' attached files.
                For nN As Integer = 1 To nAttS
                    oMsg.Attachments.Add(New Attachment(qAttA(nN)))
                Next
                If qUsr <> "" Then oSmtp.Credentials = New NetworkCredential(qUsr, qPwd)
                ' 送信先は q_HstMap による代替SMTP（平文）
                oSmtp.EnableSsl = False
                oSmtp.Send(oMsg)
            End Using
        Catch ex As Exception
            nRetErr = Err.Number : qRetErr = ex.Message
            ' The inner exception's text is appended, so a wrapped cause appears in the message as
            ' well.
            If ex.InnerException IsNot Nothing Then qRetErr &= " " & ex.InnerException.Message
            Return False
        End Try
        Return True
    End Function

    '******************************************************************************
    'b_MailChk : メールアドレスの書式確認
    '******************************************************************************
    Public Function b_MailChk(ByVal qAdr As String) As Boolean
        Return Text.RegularExpressions.Regex.IsMatch(qAdr, "^[^@\s,;<>]+@[^@\s,;<>]+\.[^@\s,;<>]+$")
    End Function

    '******************************************************************************
    'b_Upx2 : ソフト更新。qUrl & qFil（1行目=版、2行目=更新プログラム名）を取得し、qVer より新しい版のときだけ
    '　　（bAsk=True なら確認のうえ）更新プログラムを oUpx.qFol に取得して起動する。True=起動した（呼出し側で終了）
    '******************************************************************************
    Public Function b_Upx2(ByVal qUrl As String, ByVal qFil As String, ByVal qVer As String, ByVal qMsg As String,
                           ByRef oUpx As Upx2Str, ByVal bAsk As Boolean) As Boolean
        Dim nErr As Integer = 0
        Dim qErr As String = ""
        Dim qInf As String = ""
        Dim qLinA() As String

        ' A failure to read the info file is reported only when bAsk is False. With bAsk True the
        ' function returns False without a message.
        If Not b_WebHttpGet(1, qUrl & qFil, qInf, nErr, qErr) Then
            If Not bAsk Then
                n0Dmy = MessageBoxHelper.n_MsgBox(4, "更新情報を取得できませんでした。" & vbCrLf & vbCrLf & "エラー内容(" & nErr.ToString & ")： " & qErr,
                                                  "■ ソフト更新 ■", 30, True)
            End If
            Return False
        End If
        ' Carriage returns are removed first, so files with either line-end style split into the
        ' same lines.
        qLinA = qInf.Replace(vbCr, "").Split(ControlChars.Lf)
        ' A missing second line, or a version not strictly newer than qVer, ends the function here
        ' with no message.
        If qLinA.Length < 2 OrElse n_VerCmp(qLinA(0).Trim, qVer) <= 0 Then Return False
        If bAsk Then
            q0Msg = oUpx.qNme & " の新しいバージョン（" & qLinA(0).Trim & "）があります。" & vbCrLf & vbCrLf & "今すぐ更新しますか？" & qMsg
            q0Ttl = "■ ソフト更新 ■"
            ' Only an answer of 1 (OK) goes on to the download.
            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Return False
        End If
        Try
            IO.Directory.CreateDirectory(oUpx.qFol)
            Using oWeb As New WebClient()
                ' The updater's file name comes from the second line and is fetched from the same
                ' base URL as the info file.
                oWeb.DownloadFile(q_HstMap(qUrl & qLinA(1).Trim), oUpx.qFol & qLinA(1).Trim)
            End Using
            ' The updater is started with the quoted path of the executable to replace as its
            ' argument. This function does not wait for it to finish.
            Process.Start(oUpx.qFol & qLinA(1).Trim, """" & q_AppPth(True) & oUpx.qExe & """")
        Catch ex As Exception
            a_NetErr(ex, nErr, qErr)
            n0Dmy = MessageBoxHelper.n_MsgBox(4, "更新できませんでした。" & vbCrLf & vbCrLf & "エラー内容(" & nErr.ToString & ")： " & qErr,
                                              "■ ソフト更新 ■", 30, True)
            Return False
        End Try
        Return True
    End Function

    '版の比較（"8.0.1.02" 形式、区切りごとに数値比較）：正=qVer1が新しい
    Private Function n_VerCmp(ByVal qVer1 As String, ByVal qVer2 As String) As Integer
        Dim qA1() As String = qVer1.Split("."c)
        Dim qA2() As String = qVer2.Split("."c)
        For nN As Integer = 0 To Math.Max(qA1.Length, qA2.Length) - 1
            Dim d1 As Double = If(nN < qA1.Length, Val(qA1(nN)), 0)
            Dim d2 As Double = If(nN < qA2.Length, Val(qA2(nN)), 0)
            If d1 <> d2 Then Return If(d1 > d2, 1, -1)
        Next
        Return 0
    End Function

    '******************************************************************************
    'n_ZipAdrUpd : 郵便番号辞書更新。qUrl & qFil（zip）を取得・解凍し、中の zipNN.mde が手元（qFol）の最新より新しければ
    '　　qFol に置く。戻り値：21=更新した、0=更新なし、-1=取得エラー、-2=解凍エラー
    '******************************************************************************
    Public Function n_ZipAdrUpd(ByVal qUrl As String, ByVal qFil As String, ByVal qFol As String,
                                ByRef nRetErr As Integer, ByRef qRetErr As String) As Integer
        ' The download and the extraction both use this subfolder of the application's temp
        ' folder; CreateDirectory does nothing when the folder already exists.
        Dim qTmp As String = o0App.qFolTmp & "upy\"
        Dim nNew As Integer = 0
        Dim nOld As Integer = 0

        nRetErr = 0 : qRetErr = ""
        Try
            IO.Directory.CreateDirectory(qTmp)
            Using oWeb As New WebClient()
                oWeb.DownloadFile(q_HstMap(qUrl & qFil), qTmp & qFil)
            End Using
        Catch ex As Exception
            a_NetErr(ex, nRetErr, qRetErr)
            Return -1
        End Try
        ' The archive path goes in at index 1 with index 0 empty, following the 1-based arrays
        ' used elsewhere. Any extraction failure returns -2, with the error details filled in by
        ' the extractor.
        If Not ZipExporter.bXc1_ZipFilExp(1, New String() {"", qTmp & qFil}, qTmp, "<ZIP_PASSWORD>", nRetErr, qRetErr) Then Return -2
        ' Only numbers 39 to 99 are checked, and the highest existing number in each folder wins.
        ' Example: zip45 in the download and zip44 in qFol give nNew 45 and nOld 44, so zip45 is
        ' copied.
        For nN As Integer = 39 To 99
            If IO.File.Exists(qTmp & "zip" & nN.ToString & ".mde") Then nNew = nN
            If IO.File.Exists(qFol & "zip" & nN.ToString & ".mde") Then nOld = nN
        Next
        ' When the download holds no such file, nNew stays 0 and nothing is copied.
        If nNew <= nOld Then Return 0
        Try
            ' The older file in qFol is left in place, and a file with the same name is
            ' overwritten. A copy failure returns -2, the same value as an extraction error.
            IO.File.Copy(qTmp & "zip" & nNew.ToString & ".mde", qFol & "zip" & nNew.ToString & ".mde", True)
        Catch ex As Exception
            nRetErr = Err.Number : qRetErr = ex.Message
            Return -2
        End Try
        Return 21
    End Function

End Module
