Imports System.Net

'******************************************************************************
'   クラウド（スカイ）クライアント：FTP上のクラウドフォルダーとのファイル授受、排他（使用状態）、アクセスログ、
'   クラウドバックアップ、使用許可PC、共有伝言、お客様情報（HTTP）、通知メール
'   クラウド上の置き場所（FTP）：
'     aco\<お客様番号>.use  使用状態（1行1PC：PC名 TAB MAC TAB グループ TAB 第2グループ TAB 日時）
'     aco\<お客様番号>.xpm  使用許可PC（1行目から順に PC名 TAB MAC、空行=空き）
'     aco\<お客様番号>.xpw  パスワード変更依頼
'     log\<お客様番号>.log  アクセスログ（追記）
'     dat\<お客様番号>\      データファイル・共有伝言（Shift_JIS）、bak\<お客様番号>\ クラウドバックアップ（zip）
'   aco／log は製品（nKndPrd=2 スカイ、ほか エバー）ごと。無料版（お客様番号なし）は aco\.use・log\.log。
'******************************************************************************
Module RemoteMessageClient

    ''' <summary>
    ''' Filled in two steps: aSky_SetBas sets the FTP and HTTP roots and the shared account, and
    ''' aSky_SetApp sets the app, PC identity and mail settings; qFilHed is set by both, so the
    ''' later call wins.
    ''' </summary>
    Public Structure SkyStr
        Public qFtpRot, qFtpEvrAco, qFtpEvrLog, qFtpSkyAco, qFtpSkyLog, qFtpLgi, qFtpPwd As String
        Public qUrlRot, qUrlEvrAco, qUrlSkyAco, qFilHed, qFolTpl As String
        Public bBas, bApp As Boolean
        Public nGrpS, nSvr As Integer
        Public qApp, qVer, qPwdMdb, qMyPc, qMacAdr, qAdrFrom, qNmeFrom, qSvrSmtp, qSvrPrt, qCreUsr, qCrePwd As String
        Public mUseS As Decimal
    End Structure

    ''' <summary>
    ''' Data and backup roots for one server, each with its own FTP account, indexed by server
    ''' number.
    ''' </summary>
    Public Structure SksStr
        Public qFtpEvrDat, qFtpEvrBak, qFtpSkyDat, qFtpLgi, qFtpPwd As String
    End Structure

    ''' <summary>
    ''' Module-wide state read by nearly every function below, so the setup calls must run first.
    ''' </summary>
    Public o0Sky As SkyStr
    ''' <summary>
    ''' Must be allocated by the caller before aSky_SetEch; oSky_Svr tolerates Nothing.
    ''' </summary>
    Public o0SksA() As SksStr

    '==============================================================================
    '   設定
    '==============================================================================
    Public Sub aSky_SetBas(ByVal qFtpRot As String, ByVal qFtpEvrAco As String, ByVal qFtpEvrLog As String,
                           ByVal qFtpSkyAco As String, ByVal qFtpSkyLog As String, ByVal qFtpLgi As String, ByVal qFtpPwd As String,
                           ByVal qUrlRot As String, ByVal qUrlEvrAco As String, ByVal qUrlSkyAco As String,
                           ByVal qFilHed As String, ByVal qFolTpl As String, ByVal bBas As Boolean)
        With o0Sky
            .qFtpRot = qFtpRot : .qFtpEvrAco = qFtpEvrAco : .qFtpEvrLog = qFtpEvrLog
            .qFtpSkyAco = qFtpSkyAco : .qFtpSkyLog = qFtpSkyLog : .qFtpLgi = qFtpLgi : .qFtpPwd = qFtpPwd
            .qUrlRot = qUrlRot : .qUrlEvrAco = qUrlEvrAco : .qUrlSkyAco = qUrlSkyAco
            .qFilHed = qFilHed : .qFolTpl = qFolTpl : .bBas = bBas
        End With
    End Sub

    Public Sub aSky_SetApp(ByVal bApp As Boolean, ByVal qFilHed As String, ByVal nGrpS As Integer, ByVal nSvr As Integer,
                           ByVal qApp As String, ByVal qVer As String, ByVal qPwdMdb As String, ByVal qMyPc As String, ByVal qMacAdr As String,
                           ByVal qAdrFrom As String, ByVal qNmeFrom As String, ByVal qSvrSmtp As String, ByVal qSvrPrt As String,
                           ByVal qCreUsr As String, ByVal qCrePwd As String, ByVal mUseS As Decimal)
        With o0Sky
            .bApp = bApp : .qFilHed = qFilHed : .nGrpS = nGrpS : .nSvr = nSvr : .qApp = qApp : .qVer = qVer : .qPwdMdb = qPwdMdb
            .qMyPc = qMyPc : .qMacAdr = qMacAdr : .qAdrFrom = qAdrFrom : .qNmeFrom = qNmeFrom
            .qSvrSmtp = qSvrSmtp : .qSvrPrt = qSvrPrt : .qCreUsr = qCreUsr : .qCrePwd = qCrePwd : .mUseS = mUseS
        End With
        ' PC name, MAC and sender are also copied into o0App so the rest of the app sees the same
        ' identity.
        With o0App
            .qMyPc = qMyPc : .qMacAdr = qMacAdr : .qAdrFrom = qAdrFrom : .qNmeFrom = qNmeFrom
        End With
    End Sub

    Public Sub aSky_SetEch(ByVal nSvr As Integer, ByVal qFtpEvrDat As String, ByVal qFtpEvrBak As String, ByVal qFtpSkyDat As String,
                           ByVal qFtpLgi As String, ByVal qFtpPwd As String)
        ' An out-of-range nSvr throws here, unlike the read side in oSky_Svr.
        With o0SksA(nSvr)
            .qFtpEvrDat = qFtpEvrDat : .qFtpEvrBak = qFtpEvrBak : .qFtpSkyDat = qFtpSkyDat : .qFtpLgi = qFtpLgi : .qFtpPwd = qFtpPwd
        End With
    End Sub

    'サーバー枠（範囲外は空の枠）
    Private Function oSky_Svr(ByVal nSvr As Integer) As SksStr
        ' An empty struct has Nothing for every path, so paths built from it start with just the
        ' customer number.
        If o0SksA Is Nothing OrElse nSvr < 0 OrElse nSvr > o0SksA.GetUpperBound(0) Then Return New SksStr
        Return o0SksA(nSvr)
    End Function

    '製品ごとの aco／log フォルダー
    Private Function qSky_Aco() As String
        ' nKndPrd 2 selects the Sky folders; any other value selects the Ever folders.
        Return If(o0App.nKndPrd = 2, o0Sky.qFtpSkyAco, o0Sky.qFtpEvrAco)
    End Function

    Private Function qSky_Log() As String
        Return If(o0App.nKndPrd = 2, o0Sky.qFtpSkyLog, o0Sky.qFtpEvrLog)
    End Function

    '製品ごとの、お客様のデータフォルダー
    Private Function qSky_Dat(ByVal qNbx As String) As String
        With oSky_Svr(o0App.nSvrNbr)
            ' A root R with customer number "123" gives R & "123/"; the trailing slash lets
            ' callers append a file name directly.
            Return If(o0App.nKndPrd = 2, .qFtpSkyDat, .qFtpEvrDat) & qNbx & "/"
        End With
    End Function

    'アップロード（フォルダーがなければ作って再試行）
    Private Function bSky_Put(ByVal qDir As String, ByVal qFil As String, ByVal bDat() As Byte, ByVal qLgi As String, ByVal qPwd As String,
                              ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' On any upload failure, the folder (trailing slash removed) is created once and the
        ' upload retried. If folder creation fails, the first upload's error is returned; only one
        ' folder level is created.
        If b_FtpRun(qDir & qFil, qLgi, qPwd, WebRequestMethods.Ftp.UploadFile, bDat, nRetErr, qRetErr) Then Return True
        If Not b_FtpRun(qDir.TrimEnd("/"c), qLgi, qPwd, WebRequestMethods.Ftp.MakeDirectory, Nothing, 0, "") Then Return False
        Return b_FtpRun(qDir & qFil, qLgi, qPwd, WebRequestMethods.Ftp.UploadFile, bDat, nRetErr, qRetErr)
    End Function

    'aco／log のテキストファイル取得（ないときは ""）
    Private Function bSky_TxtGet(ByVal qUrl As String, ByRef qRetTxt As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bDat() As Byte = Nothing
        qRetTxt = ""
        ' aco and log files always use the shared o0Sky account, not a per-server one.
        If b_FtpRun(qUrl, o0Sky.qFtpLgi, o0Sky.qFtpPwd, WebRequestMethods.Ftp.DownloadFile, bDat, nRetErr, qRetErr) Then
            qRetTxt = Text.Encoding.UTF8.GetString(bDat)
            Return True
        End If
        ' FTP 550 (file unavailable) counts as an empty file, so a missing .use or .xpm reads as
        ' "" with success; other errors return False.
        If nRetErr <> CInt(FtpStatusCode.ActionNotTakenFileUnavailable) Then Return False
        nRetErr = 0 : qRetErr = ""
        Return True
    End Function

    Private Function bSky_TxtPut(ByVal qUrl As String, ByVal qTxt As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Splits after the last slash, e.g. "a/b/c.use" gives folder "a/b/" and file "c.use", so
        ' bSky_Put can create the folder.
        Dim nPos As Integer = qUrl.LastIndexOf("/"c) + 1
        Return bSky_Put(qUrl.Substring(0, nPos), qUrl.Substring(nPos), Text.Encoding.UTF8.GetBytes(qTxt), o0Sky.qFtpLgi, o0Sky.qFtpPwd, nRetErr, qRetErr)
    End Function

    '==============================================================================
    '   ファイル授受
    '==============================================================================
    Public Function bSky_UplFilEch(ByVal nSvr As Integer, ByVal qDir As String, ByVal qFol As String, ByVal qFil As String,
                                   ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bDat() As Byte
        Try
            ' The whole file is read into memory; a read failure is reported through the ByRef
            ' error pair before any FTP work.
            bDat = IO.File.ReadAllBytes(qFol & qFil)
        Catch ex As Exception
            nRetErr = Err.Number : qRetErr = ex.Message
            Return False
        End Try
        With oSky_Svr(nSvr)
            ' Uses the chosen server's own account, not the shared o0Sky one.
            Return bSky_Put(qDir, qFil, bDat, .qFtpLgi, .qFtpPwd, nRetErr, qRetErr)
        End With
    End Function

    Public Function bSky_DwlFilEch(ByVal nSvr As Integer, ByVal qDir As String, ByVal qFol As String, ByVal qFil As String,
                                   ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        With oSky_Svr(nSvr)
            Return b_WebFtpDwl(qDir, .qFtpLgi, .qFtpPwd, qFol, qFil, nRetErr, qRetErr)
        End With
    End Function

    'グループファイルをクラウドへ（スカイ：ローカル保存先 qFolDatS から）
    Public Function bSky_UseUpl(ByVal qFil As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        With o0App
            ' Always uses the Sky data folder of the customer's server, whatever the product type.
            Return bSky_UplFilEch(.nSvrNbr, oSky_Svr(.nSvrNbr).qFtpSkyDat & .qNbx & "/", .qFolDatS, qFil, nRetErr, qRetErr)
        End With
    End Function

    'グループの使用開始（スカイはそのファイルもクラウドから取得）
    Public Function bSky_UseDwl(ByVal qFil As String, ByVal nGrp As Integer, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        With o0App
            ' Use is registered first; for products other than Sky, nothing is downloaded.
            If Not bSky_UseSttEnd2(1, .qNbx, nGrp, 0, .qClpXpm, nRetErr, qRetErr) Then Return False
            If .nKndPrd <> 2 Then Return True
            Return bSky_DwlFilEch(.nSvrNbr, oSky_Svr(.nSvrNbr).qFtpSkyDat & .qNbx & "/", .qFolDatS, qFil, nRetErr, qRetErr)
        End With
    End Function

    '==============================================================================
    '   排他（使用状態）
    '==============================================================================
    'nMode 1=使用開始（このPCをグループ nGrp（と第2グループ nGrp2）の使用中にする）
    '      2=使用終了（nGrp>0 ならそのグループだけの使用に戻す、0 ならこのPCの使用を消す）
    Public Function bSky_UseSttEnd2(ByVal nMode As Integer, ByVal qNbx As String, ByVal nGrp As Integer, ByVal nGrp2 As Integer,
                                    ByVal qClpXpm As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Read-modify-write of the whole .use file: every line of this PC is dropped, then at most
        ' one new line is added, so a PC never has two lines.
        Dim qTxt As String = ""
        Dim qOut As String = ""
        nRetErr = 0 : qRetErr = ""
        If Not bSky_TxtGet(qSky_Aco() & qNbx & ".use", qTxt, nRetErr, qRetErr) Then Return False
        For Each qLin As String In qTxt.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            If qLin.Split(ControlChars.Tab)(0) <> o0Sky.qMyPc Then qOut &= qLin & vbCrLf
        Next
        ' For example, mode 2 with nGrp 3 writes a line with group 3 and second group 0, while
        ' mode 2 with nGrp 0 writes nothing and removes this PC.
        If nMode = 1 OrElse nGrp > 0 Then
            ' Line layout: PC name, MAC, group, second group (0 unless starting), timestamp.
            qOut &= String.Join(vbTab, o0Sky.qMyPc, o0Sky.qMacAdr, nGrp.ToString, If(nMode = 1, nGrp2, 0).ToString,
                                Now.ToString("yyyy/MM/dd HH:mm:ss")) & vbCrLf
        End If
        Return bSky_TxtPut(qSky_Aco() & qNbx & ".use", qOut, nRetErr, qRetErr)
    End Function

    '戻り値：1=空き（またはこのPCが使用中）、-1=他のPCが使用中、-2=他のPCが第2グループとして使用中、0=エラー
    Public Function nSky_UseCnf(ByVal qNbx As String, ByVal nGrp As Integer, ByRef qRetPc As String,
                                ByRef nRetErr As Integer, ByRef qRetErr As String) As Integer
        Dim qTxt As String = ""
        nRetErr = 0 : qRetErr = "" : qRetPc = ""
        ' A read error returns 0; a missing file reads as empty and gives 1.
        If Not bSky_TxtGet(qSky_Aco() & qNbx & ".use", qTxt, nRetErr, qRetErr) Then Return 0
        For Each qLin As String In qTxt.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim qA() As String = qLin.Split(ControlChars.Tab)
            ' Skips this PC's lines and lines with four fields or fewer; the first match wins.
            ' E.g. "PC-B" with group 5 and second group 3 gives -2 for nGrp 3 and -1 for nGrp 5,
            ' with qRetPc "PC-B".
            If qA.Length > 3 AndAlso qA(0) <> o0Sky.qMyPc AndAlso (qA(2) = nGrp.ToString OrElse qA(3) = nGrp.ToString) Then
                qRetPc = qA(0)
                Return If(qA(2) = nGrp.ToString, -1, -2)
            End If
        Next
        Return 1
    End Function

    '排他管理情報の全クリア
    Public Function bSky_UseCls(ByVal qNbx As String, ByVal qClpXpm As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        nRetErr = 0 : qRetErr = ""
        ' Uploading empty text removes every PC's line at once.
        Return bSky_TxtPut(qSky_Aco() & qNbx & ".use", "", nRetErr, qRetErr)
    End Function

    '==============================================================================
    '   アクセスログ
    '==============================================================================
    Public Function bSky_AcsUpl2(ByVal qAppId As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bDat() As Byte
        nRetErr = 0 : qRetErr = ""
        With o0Sky
            ' One tab-separated line appended with AppendFile, so earlier entries are kept; unlike
            ' bSky_Put, no folder is created on failure.
            bDat = Text.Encoding.UTF8.GetBytes(String.Join(vbTab, Now.ToString("yyyy/MM/dd HH:mm:ss"), qAppId, .qVer, .qMyPc, .qMacAdr,
                                                           .mUseS.ToString) & vbCrLf)
            Return b_FtpRun(qSky_Log() & o0App.qNbx & ".log", .qFtpLgi, .qFtpPwd, WebRequestMethods.Ftp.AppendFile, bDat, nRetErr, qRetErr)
        End With
    End Function

    '==============================================================================
    '   クラウドバックアップ（データフォルダーの各ファイルを zip にして bak\<お客様番号>\ へ）
    '==============================================================================
    Public Function bSky_UplCldBak3(ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim qFol As String = o0App.qFolTmp & "xbk\"
        Dim qFil As String
        ' Backups go to the Ever backup root for both products.
        Dim qDir As String = oSky_Svr(o0App.nSvrNbr).qFtpEvrBak & o0App.qNbx & "/"

        nRetErr = 0 : qRetErr = ""
        Try
            IO.Directory.CreateDirectory(qFol)
        Catch ex As Exception
            nRetErr = Err.Number : qRetErr = ex.Message
            Return False
        End Try
        ' Each index from -22 to GroupLimit is mapped to a file name; empty names and missing
        ' files are skipped. The first zip or upload failure stops the loop, and files already
        ' uploaded stay.
        For nN As Integer = -22 To AppHelpers.o1Max.GroupLimit
            qFil = AppHelpers.GetFileName("bas", nN)
            If qFil <> "" AndAlso IO.File.Exists(AppHelpers.GetDataFolder() & qFil) Then
                ' The upload then takes qFil & ".zip" from the same temporary folder.
                If Not ZipExporter.bXc1_ZipFilPak(1, New String() {"", AppHelpers.GetDataFolder() & qFil}, qFol, "<ZIP_PASSWORD>", qFil, "",
                                                  nRetErr, qRetErr) Then Return False
                If Not bSky_UplFilEch(o0App.nSvrNbr, qDir, qFol, qFil & ".zip", nRetErr, qRetErr) Then Return False
            End If
        Next
        Return True
    End Function

    '終了時のクラウドバックアップ（結果は b0CldBak）
    Public Sub aSky_Xbk()
        Dim n As Integer = 0
        Dim q As String = ""
        ' Error details are discarded; only the success flag is kept.
        b0CldBak = bSky_UplCldBak3(n, q)
    End Sub

    '==============================================================================
    '   共有伝言（dat\<お客様番号>\ の Shift_JIS テキスト）
    '==============================================================================
    Public Function bSky_UplMes(ByVal qFil As String, ByVal qNbx As String, ByVal qValu As String,
                                ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        With oSky_Svr(o0App.nSvrNbr)
            ' Messages are written in code page 932 (Shift_JIS), unlike the UTF-8 aco and log
            ' files; bSky_Put creates the data folder if needed.
            Return bSky_Put(qSky_Dat(qNbx), qFil, Text.Encoding.GetEncoding(932).GetBytes(qValu), .qFtpLgi, .qFtpPwd, nRetErr, qRetErr)
        End With
    End Function

    'まだ伝言がないときは "" で成功
    Public Function bSky_DwlMes(ByVal qFil As String, ByVal qNbx As String, ByRef qRetValu As String,
                                ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bDat() As Byte = Nothing
        qRetValu = ""
        With oSky_Svr(o0App.nSvrNbr)
            If b_FtpRun(qSky_Dat(qNbx) & qFil, .qFtpLgi, .qFtpPwd, WebRequestMethods.Ftp.DownloadFile, bDat, nRetErr, qRetErr) Then
                qRetValu = Text.Encoding.GetEncoding(932).GetString(bDat)
                Return True
            End If
        End With
        ' As with bSky_TxtGet, only FTP 550 is accepted as "no message yet".
        If nRetErr <> CInt(FtpStatusCode.ActionNotTakenFileUnavailable) Then Return False
        nRetErr = 0 : qRetErr = ""
        Return True
    End Function

    '伝言の更新日時（"yyyy/MM/dd HH:mm:ss"）
    Public Function bSky_MesDtx(ByVal qFil As String, ByVal qNbx As String, ByRef qRetDtx As String,
                                ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bDat() As Byte = Nothing
        With oSky_Svr(o0App.nSvrNbr)
            ' On failure, qRetDtx is left as it was.
            If Not b_FtpRun(qSky_Dat(qNbx) & qFil, .qFtpLgi, .qFtpPwd, WebRequestMethods.Ftp.GetDateTimestamp, bDat, nRetErr, qRetErr) Then Return False
        End With
        ' The bytes returned by b_FtpRun are read as ASCII text.
        qRetDtx = Text.Encoding.ASCII.GetString(bDat)
        Return True
    End Function

    '==============================================================================
    '   使用許可PC（qClpXpm：1行1台 PC名 TAB MAC、行番号=許可枠番号、空行=空き枠）
    '==============================================================================
    Public Function bSky_Adm(ByVal qClpXpm As String, ByRef nRetRow As Integer) As Boolean
        ' Empty lines are kept so that the line index matches the slot; e.g. "A\tm1", "", "B\tm2"
        ' with this PC named "B" gives row 3.
        Dim qLinA() As String = qClpXpm.Split(New String() {vbCrLf}, StringSplitOptions.None)
        For nN As Integer = 0 To qLinA.Length - 1
            If qLinA(nN) <> "" AndAlso qLinA(nN).Split(ControlChars.Tab)(0) = o0Sky.qMyPc Then
                nRetRow = nN + 1
                Return True
            End If
        Next
        Return False
    End Function

    '空き枠（1～インストール数）があれば True、nRetRow=その枠
    Public Function bSky_XpmOk(ByVal qClpXpm As String, ByRef nRetRow As Integer) As Boolean
        Dim qLinA() As String = qClpXpm.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ' Slots 1 to nIstS are scanned; a slot past the end of the list or an empty line is free.
        ' E.g. two lines with nIstS 3 gives slot 3, and nIstS 0 always gives False.
        For nN As Integer = 1 To o0App.nIstS
            If nN > qLinA.Length OrElse qLinA(nN - 1) = "" Then
                nRetRow = nN
                Return True
            End If
        Next
        Return False
    End Function

    'このPCを空き枠に登録し、クラウドの使用許可PCを更新する。nRetRow=登録した枠、bRetSnd=通知メールの要否
    Public Function bSky_XpmAdd(ByVal nIstS As Integer, ByRef qClpXpm As String, ByRef nRetRow As Integer, ByRef bRetSnd As Boolean,
                                ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim qLinA() As String = qClpXpm.Split(New String() {vbCrLf}, StringSplitOptions.None)
        nRetErr = 0 : qRetErr = "" : bRetSnd = False
        ' bSky_XpmOk limits by o0App.nIstS, so the row is checked again against the nIstS passed
        ' in; no room gives error -3.
        If Not bSky_XpmOk(qClpXpm, nRetRow) OrElse nRetRow > nIstS Then
            nRetErr = -3 : qRetErr = "使用許可PCの空きがありません。"
            Return False
        End If
        ' Grows the array so the slot exists; the new elements are Nothing and join as empty
        ' lines.
        If qLinA.Length < nRetRow Then ReDim Preserve qLinA(nRetRow - 1)
        qLinA(nRetRow - 1) = o0Sky.qMyPc & vbTab & o0Sky.qMacAdr
        ' The cloud file is written before the ByRef copy is changed, so qClpXpm changes only
        ' after a successful upload.
        If Not bSky_TxtPut(qSky_Aco() & o0App.qNbx & ".xpm", String.Join(vbCrLf, qLinA), nRetErr, qRetErr) Then Return False
        qClpXpm = String.Join(vbCrLf, qLinA)
        bRetSnd = True
        Return True
    End Function

    '使用許可（画面）
    Public Sub aSky_Xpm()
        Dim bSnd As Boolean = False
        Dim nRow As Integer = 0
        Dim nErr As Integer = 0
        Dim qErr As String = ""

        q0Ttl = "■ 使用許可PC ■"
        ' An already registered PC is told its slot, and nothing changes.
        If bSky_Adm(o0App.qClpXpm, nRow) Then
            n0Dmy = MessageBoxHelper.n_MsgBox(1, "現在ご使用のPC ≪" & o0Sky.qMyPc & "≫ は、使用許可PC（" & nRow.ToString & "台目）です。", q0Ttl, 30, True)
            Exit Sub
        End If
        If Not bSky_XpmOk(o0App.qClpXpm, nRow) Then
            q0Msg = "使用許可PC数（" & o0App.nIstS.ToString & "台）に空きがありません。" & vbCrLf & vbCrLf & "使用許可PC：" & vbCrLf & o0App.qClpXpm.Replace(vbTab, "　")
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
            Exit Sub
        End If
        ' Only Yes (1) continues; No (2) and the 30-second timeout (0) stop here.
        If MessageBoxHelper.n_MsgBox(2, "現在ご使用のPC ≪" & o0Sky.qMyPc & "≫ を、使用許可PCに設定しますか？", q0Ttl, 30, True) <> 1 Then Exit Sub
        If bSky_XpmAdd(o0App.nIstS, o0App.qClpXpm, nRow, bSnd, nErr, qErr) Then
            o0App.nAdmRow = nRow
            ' The notification mail's result is ignored; the PC is already registered.
            If bSnd Then b0Dmy = bSky_MalSnd(o0App.qApp & "製品の使用許可内容が、ユーザー様のPC ≪" & o0Sky.qMyPc & "≫ により変更されました。", 0, "")
            n0Dmy = MessageBoxHelper.n_MsgBox(1, "使用許可PCに設定しました。", q0Ttl, 30, True)
        Else
            n0Dmy = MessageBoxHelper.n_MsgBox(4, "使用許可PCに設定できませんでした。" & vbCrLf & vbCrLf & "エラー内容(" & nErr.ToString & ")： " & qErr, q0Ttl, 30, True)
        End If
    End Sub

    'パスワード変更（新しいパスワードをクラウドに変更依頼し、この PC の設定も変える）
    Public Sub aSky_Xpw()
        Dim nErr As Integer = 0
        Dim qErr As String = ""
        Dim qPwd1 As String
        Dim qPwd2 As String

        q0Ttl = "■ パスワード変更 ■"
        qPwd1 = PasswordDialog.q_Pwd("新しいパスワードを入力してください。", q0Ttl, "", False)
        ' An empty entry or a cancelled first prompt stops here; a cancelled second prompt returns
        ' "" and is reported as a mismatch.
        If qPwd1 = "" Then Exit Sub
        qPwd2 = PasswordDialog.q_Pwd("確認のため、新しいパスワードをもう一度入力してください。", q0Ttl, "", False)
        If qPwd1 <> qPwd2 Then
            n0Dmy = MessageBoxHelper.n_MsgBox(3, "パスワードが一致しません。", q0Ttl, 30, True)
            Exit Sub
        End If
        ' The encoded password is uploaded as the change request first; local settings change only
        ' after the upload succeeds.
        If Not bSky_TxtPut(qSky_Aco() & o0App.qNbx & ".xpw", q_PwdEnc(1, qPwd1, False), nErr, qErr) Then
            n0Dmy = MessageBoxHelper.n_MsgBox(4, "パスワードを変更できませんでした。" & vbCrLf & vbCrLf & "エラー内容(" & nErr.ToString & ")： " & qErr, q0Ttl, 30, True)
            Exit Sub
        End If
        o0App.qPwd = qPwd1
        ' A remembered password is replaced only if one was remembered.
        If o0App.qPwdMry <> "" Then o0App.qPwdMry = qPwd1
        ' The new password is saved through aZza_RegSet before the notice mail is sent.
        StartupModule.aZza_RegSet()
        b0Dmy = bSky_MalSnd(o0App.qApp & "製品のパスワードが、ユーザー様のPC ≪" & o0Sky.qMyPc & "≫ により変更されました。", 0, "")
        n0Dmy = MessageBoxHelper.n_MsgBox(1, "パスワードを変更しました。", q0Ttl, 30, True)
    End Sub

    '==============================================================================
    '   通知メール（登録メールアドレスへ、弊社アドレスを Bcc）
    '==============================================================================
    Public Function bSky_MalSnd(ByVal qMsg As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        With o0Sky
            ' Sent to the registered user address, or to the configured sender address when none
            ' is registered.
            Return b_MailSend(If(o0App.qUsrMal <> "", o0App.qUsrMal, .qAdrFrom), "", "", .qAdrFrom, .qAdrFrom, .qNmeFrom,
                              "【" & .qApp & "】通知", qMsg, .qSvrSmtp, .qSvrPrt, .qCreUsr, .qCrePwd, 0, New String() {""}, nRetErr, qRetErr)
        End With
    End Function

    '==============================================================================
    '   通信速度（クラウドから qKnd.spd を取得して測る）
    '==============================================================================
    Public Sub aSky_Spd(ByVal qKnd As String)
        Dim nErr As Integer = 0
        Dim qErr As String = ""
        Try
            Using oWeb As New WebClient()
                Dim oTim As Stopwatch = Stopwatch.StartNew()
                Dim nLen As Integer = oWeb.DownloadData(q_HstMap(o0Sky.qUrlRot & qKnd & ".spd")).Length
                ' KB per second is bytes / 1024 / seconds, with time held to at least 1 ms; e.g.
                ' 512000 bytes in 2.0 s gives 250.0. The timing includes connecting.
                q0Msg = "通信速度（ダウンロード）：" & (nLen / 1024 / Math.Max(oTim.Elapsed.TotalSeconds, 0.001)).ToString("#,##0.0") & " KB/秒"
            End Using
        Catch ex As Exception
            ' a_NetErr turns the exception into the number and text shown below.
            a_NetErr(ex, nErr, qErr)
            q0Msg = "通信速度を測定できませんでした。" & vbCrLf & vbCrLf & "エラー内容(" & nErr.ToString & ")： " & qErr
        End Try
        q0Ttl = "■ 通信速度 ■"
        n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)
    End Sub

    '==============================================================================
    '   お客様情報（HTTP。見つからないとき nRetErr=-1）
    '   .sku：1行1項目 "キー=値"（pwd, mal, nme, edi, lmt, ist, svr, cst, pay）、.skv：ハードロック
    '==============================================================================
    Private Function bSky_Get(ByVal qUrl As String, ByRef qRetTxt As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        If b_WebHttpGet(1, qUrl, qRetTxt, nRetErr, qRetErr) Then Return True
        ' HTTP 404 becomes -1 so callers can tell "not registered" from other failures.
        If nRetErr = 404 Then nRetErr = -1
        Return False
    End Function

    Private Function qSky_Key(ByVal qTxt As String, ByVal qKey As String) As String
        ' CR is removed and the text split on LF, so both CRLF and LF work. The first line
        ' starting "key=" wins and everything after that prefix is the value, e.g. "ist=3" gives
        ' "3"; a missing key gives "".
        For Each qLin As String In qTxt.Replace(vbCr, "").Split(ControlChars.Lf)
            If qLin.StartsWith(qKey & "=") Then Return qLin.Substring(qKey.Length + 1)
        Next
        Return ""
    End Function

    Public Function bSky_GetXus3(ByVal qUrl As String, ByRef qRetSku As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim qTxt As String = ""
        nRetErr = 0 : qRetErr = ""
        If Not bSky_Get(qUrl, qTxt, nRetErr, qRetErr) Then Return False
        qRetSku = qTxt
        With o0App
            .qPwd = qSky_Key(qTxt, "pwd") : .qUsrMal = qSky_Key(qTxt, "mal") : .qUsrNme = qSky_Key(qTxt, "nme")
            ' Val of a missing or non-numeric value is 0, so absent numeric keys become 0.
            .qEdi = qSky_Key(qTxt, "edi") : .nLmt = CInt(Val(qSky_Key(qTxt, "lmt"))) : .nIstS = CInt(Val(qSky_Key(qTxt, "ist")))
            .nSvrNbr = CInt(Val(qSky_Key(qTxt, "svr"))) : .qCst = qSky_Key(qTxt, "cst") : .qPay = qSky_Key(qTxt, "pay")
        End With
        Return True
    End Function

    'ハードロック確認。成功時は使用許可PC（aco\<お客様番号>.xpm）を o0App.qClpXpm に読む
    Public Function bSky_GetSkv(ByVal qUrl As String, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim qTxt As String = ""
        ' The customer number is the file name of the URL path without its extension, e.g.
        ' ".../123.skv" gives "123".
        Dim qNbx As String = IO.Path.GetFileNameWithoutExtension(New Uri(qUrl).AbsolutePath)
        nRetErr = 0 : qRetErr = ""
        ' Only whether the HTTP fetch succeeds matters; qTxt is then reused for the .xpm text.
        If Not bSky_Get(qUrl, qTxt, nRetErr, qRetErr) Then Return False
        ' The URL prefix picks the Sky or Ever aco folder, whatever nKndPrd is; a missing .xpm
        ' reads as "" (no registered PCs).
        If Not bSky_TxtGet(If(qUrl.StartsWith(o0Sky.qUrlSkyAco), o0Sky.qFtpSkyAco, o0Sky.qFtpEvrAco) & qNbx & ".xpm", qTxt, nRetErr, qRetErr) Then Return False
        o0App.qClpXpm = qTxt
        Return True
    End Function

    '旧版（７）のお客様情報：登録パスワードとメールアドレス
    Public Function bSky_GetXus3Cnv(ByVal qUrl As String, ByRef qRetPwd As String, ByRef qRetMal As String,
                                    ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim qTxt As String = ""
        nRetErr = 0 : qRetErr = ""
        If Not bSky_Get(qUrl, qTxt, nRetErr, qRetErr) Then Return False
        qRetPwd = qSky_Key(qTxt, "pwd")
        qRetMal = qSky_Key(qTxt, "mal")
        Return True
    End Function

    '有効期限（yyyymmdd）が今日以降なら True
    Public Function bSky_Lmt(ByVal nLmt As Integer) As Boolean
        ' yyyyMMdd integers sort in date order, so a limit equal to today's value still counts as
        ' valid.
        Return nLmt >= CInt(Now.ToString("yyyyMMdd"))
    End Function

End Module
