' Shared helpers for loading the customer grids, naming and locating the group database files,
' talking to the remote server and opening the barcode and master-data screens. Most long
' operations are bracketed by aZzc_Msg(True, …) and aZzc_Msg(False, …) so the wait notice is shown
' and then cleared. User messages are built in the shared AppState.q0Msg and AppState.q0Ttl before
' each MessageBoxHelper.n_MsgBox call, so those two fields only hold the most recent message.
' Grids are reached through the cached dialogs on DialogRouter, so those dialogs must already
' exist. GetFileName and GetDataFolder supply the file names and folders that the upload, copy and
' collection routines loop over.
Option Strict Off
Option Explicit On

Partial Module AppHelpers

    ''' <summary>
    ''' Moves the working files out of the temporary folder and returns True only if every step
    ''' finished. For the remote product kind (nKndPrd = 2), each group database found in qFolTmp is
    ''' uploaded to the server folder. For any other kind, all matching files are copied into the
    ''' local data folder. When the user declines a retry, the function returns False, and nRetErr
    ''' and qRetErr keep the last error.
    ''' </summary>
    Public Function bZzc_FolTmp2(ByRef oFrm As System.Windows.Forms.Form, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean

        Dim bRet As Boolean

        Dim bFrmSet As Boolean

        Dim nGrp As Integer

        Dim qFilNme As String

        Dim qFilCmp As String

        Dim qSkyDatFol As String


        ' This stays False on the early GoTo zzc_Exit paths and is set to True only after the
        ' whole Select finishes.
        bFrmSet = False

        With AppState.o0App
            Select Case .nKndPrd
                Case 2 'スカイのとき
                    ' The remote folder is the server's data root from the o0SksA entry for the
                    ' current server, plus qNbx and a trailing slash. Uploads for this user
                    ' therefore land in a folder of their own.
                    qSkyDatFol = RemoteMessageClient.o0SksA(AppState.o0App.nSvrNbr).qFtpSkyDat & AppState.o0App.qNbx & "/"
                    ' The range starts at -1 so that the template database (-1) and file 000 (0)
                    ' are included along with groups 1 to GroupLimit. Any "bas" kind resolves to
                    ' the .mdb names in GetFileName.
                    For nGrp = -1 To o1Max.GroupLimit Step 1
                        qFilNme = GetFileName("bas", nGrp)
                        qFilCmp = .qFolTmp & qFilNme
                        Dim nFilSze As Integer = 0
                        Dim qFilRwt As String = ""
                        ' The existence check must succeed and set bRet before an upload is tried.
                        ' A file that is missing from the temporary folder is skipped silently.
                        If AppState.b_Dir1(qFilCmp, bRet, nFilSze, qFilRwt) Then
                            If bRet Then
                                ' Retry loop: on success, Exit Do leaves the loop. The
                                ' zzc_Next_Upload label sits just before Loop, so jumping to it
                                ' runs the upload again for the same file.
                                Do
                                    oFrm.Cursor = Cursors.WaitCursor
                                    If Not RemoteMessageClient.bSky_UplFilEch(AppState.o0App.nSvrNbr, _
                                                                       qSkyDatFol, _
                                                                       .qFolTmp, _
                                                                       qFilNme, _
                                                                       nRetErr, qRetErr) Then
                                        ' b_ErrRetry returns True when the user chooses to retry.
                                        ' Otherwise the whole function is abandoned and returns
                                        ' False, and any later groups are not uploaded.
                                        If My.Forms.MessageBoxHelper.b_ErrRetry(nRetErr, "ファイルエラー", qRetErr) Then
                                            GoTo zzc_Next_Upload
                                        Else
                                            GoTo zzc_Exit
                                        End If
                                    End If
                                    Exit Do
zzc_Next_Upload:
                                Loop
                            End If
                        End If
                    Next
                Case Else
                    Do
                        ' This copies every file matching the kob8x wildcard from the temporary
                        ' folder into GetDataFolder() in a single call. The leading True is passed
                        ' through to b_FilCpyWil as is.
                        If AppState.b_FilCpyWil(True, .qFolTmp, "kob8x*.*", GetDataFolder(), nRetErr, qRetErr) = False Then
                            AppState.q0Msg = "ファイル処理でエラーがありました。" & vbNewLine & vbNewLine & _
                             "エラー内容(" & nRetErr.ToString & ")： " & qRetErr & vbNewLine & vbNewLine & _
                             "再試行しますか？"
                            AppState.q0Ttl = "■ リストア ■"
                            ' A reply of 1 from this dialog is treated as "retry" and repeats the
                            ' copy. Any other reply, including the 30-second timeout passed in,
                            ' ends the function with False.
                            If My.Forms.MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) = 1 Then
                                GoTo zzc_Next_FilCpy
                            Else
                                GoTo zzc_Exit
                            End If
                        End If
                        Exit Do
zzc_Next_FilCpy:
                    Loop

            End Select

        End With

        bFrmSet = True

zzc_Exit:

        bZzc_FolTmp2 = bFrmSet

    End Function


    ''' <summary>
    ''' Downloads the information file over HTTP into qRetInf. qRetInf is written only when the
    ''' request succeeds, so on failure the caller's value is left untouched.
    ''' </summary>
    Public Function bZzc_GetInf(ByRef qRetInf As String) As Boolean

        Dim qRcvBuf As String

        Dim bError As Boolean

        bError = False

        qRcvBuf = ""

        If AppState.b_WebHttpGet(1, "https://download.example/kob8/kob8inf.dat", qRcvBuf, 0, "") = True Then
            qRetInf = qRcvBuf
            ' Despite its name, bError carries success: True means the download worked.
            bError = True
        End If

        bZzc_GetInf = bError

    End Function

    ''' <summary>
    ''' Downloads the latest-version text and returns at most its first 10 characters through
    ''' qRetNew. As in bZzc_GetInf, the out value is set only on success.
    ''' </summary>
    Public Function bZzc_GetNew(ByRef qRetNew As String) As Boolean

        Dim qRcvBuf As String

        Dim bError As Boolean

        bError = False

        qRcvBuf = ""

        If AppState.b_WebHttpGet(1, "https://download.example/kob8/kob8new.dat", qRcvBuf, 0, "") = True Then

            ' Only replies longer than 10 characters are shortened. For example, a 15-character
            ' reply is passed to q_StrLft with a length of 10, and an 8-character reply is
            ' returned unchanged.
            If qRcvBuf.Length > 10 Then
                qRcvBuf = AppState.q_StrLft(qRcvBuf, 10, 0)
            End If

            qRetNew = qRcvBuf

            bError = True

        End If

        bZzc_GetNew = bError

    End Function

    ''' <summary>
    ''' Copies the selected row of the search-result grid into the top grid of the Aah1 dialog,
    ''' along with matching column widths and visibility. If loading fails and bAas is True, the
    ''' user may be moved to the list-selection screen. Returns whether the copy was made.
    ''' </summary>
    Public Function LoadAaxSheet(ByVal bAas As Boolean) As Boolean

        Dim bSuc As Boolean
        Dim nCol As Integer
        Dim nRow As Integer
        Dim nWid As Integer
        Dim qAax As String

        ' b0Evt is cleared for the whole load and set back to True near the end on every path,
        ' including failure.
        AppState.b0Evt = False
        Call aZzc_Msg(True, "　しばらくお待ちください・・・")

        If SqlRowBuilder.RunLoadOperation("aax") = True Then
            With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
                ' ActiveRowIndex is zero-based, while the clipboard helpers take one-based rows,
                ' hence the + 1.
                nRow = .ActiveRowIndex + 1
                With DialogRouter.CachedAas1Dialog
                    ' This takes grid columns 2 to 37 of that row (36 values) and pastes them into
                    ' row 1, columns 1 to 36, of XssTop1. The source is therefore offset by one
                    ' column.
                    qAax = GridUtilities.qXss_GetClp(.ResultSpread, 2, nRow, 37, nRow, False)
                End With
                With DialogRouter.CachedAah1Dialog
                    Call GridUtilities.aXss_SetClp(.XssTop1, 1, 1, 36, 1, qAax, False, True)
                End With
                ' .Columns here refers to the result grid's sheet from the outer With. Source
                ' column index nCol matches target index nCol - 1. For example, nCol = 1 copies
                ' the width of result column 1 (the second column) onto top-grid column 0, and a
                ' hidden source column hides the target.
                For nCol = 1 To 36
                    If .Columns(1 + nCol - 1).Visible = True Then
                        nWid = .Columns(1 + nCol - 1).Width
                        With DialogRouter.CachedAah1Dialog.XssTop1.ActiveSheet.Columns(nCol - 1)
                            .Width = nWid
                            .Visible = True
                        End With
                    Else
                        DialogRouter.CachedAah1Dialog.XssTop1.ActiveSheet.Columns(nCol - 1).Visible = False
                    End If
                Next
            End With
            bSuc = True
        End If

        Call aZzc_Msg(False, "　しばらくお待ちください・・・")

        ' The fallback to the "aas" mode happens only when the caller asked for it and the list
        ' screen is not already the active kind.
        If bSuc = False Then
            If Not StartupModule.AaaKind = "aas" Then
                If bAas = True Then
                    Call DialogRouter.CachedAaa1Dialog.SwitchMode("aas")
                    AppState.q0Msg = "ファイルエラーのため処理できません。" & vbNewLine & vbNewLine & _
                    "安全のために「一覧選択」画面に移ります。"
                    AppState.q0Ttl = "■ ファイルエラー ■"
                    AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
                End If
            End If
        End If

        AppState.b0Evt = True

        LoadAaxSheet = bSuc

    End Function

    ''' <summary>
    ''' Loads the search-result grid and selects a row. A positive nRowNow is used as the one-based
    ''' row. -1 means the last row, -2 means the row whose ID equals IdzNewCopy after an import, and
    ''' 0 means the row of the record shown in IdLabel. nExcPre and nExcNow are not read here. bMsg
    ''' controls the wait notice. Returns False after telling the user about a file error.
    ''' </summary>
    Public Function LoadAasSheet(ByVal nRowNow As Integer, _
                                Optional ByVal nExcPre As Integer = 0, _
                                Optional ByVal nExcNow As Integer = 0, _
                                Optional ByVal bMsg As Boolean = True _
                                ) As Boolean

        Dim bSuc As Boolean
        Dim bEpz As Boolean

        bEpz = False
        If bMsg = True Then
            Call aZzc_Msg(True, "　しばらくお待ちください・・・")
        End If
        With DialogRouter.CachedAas1Dialog
            ' Column widths are applied once with 2 before the load and again with 1 after rows
            ' exist. Both calls cover columns up to 85 and use the saved width settings.
            Call GridUtilities.aXss_ColWidFil(.ResultSpread, 2, 85, SqlRowBuilder.LocalSettings.ClipboardAasWidth)
            ' The loop reloads after a filter is cleared or a new data file is created. It ends on
            ' success, on a failed load, or when no file gets created.
            Do
                If SqlRowBuilder.RunLoadOperation("aas") = True Then
                    If .ResultSpread.ActiveSheet.RowCount > 0 Then
                        Call GridUtilities.aXss_ColWidFil(.ResultSpread, 1, 85, SqlRowBuilder.LocalSettings.ClipboardAasWidth)
                        If nRowNow = -1 Then
                            nRowNow = .ResultSpread.ActiveSheet.RowCount
                        ElseIf nRowNow = -2 Then   'インポートの場合
                            ' nZzc_AasIdzRow returns 0 when no row holds that ID, and that 0 is
                            ' passed on to the selection as is. IdzNewCopy is cleared so the next
                            ' load does not search for it again.
                            nRowNow = nZzc_AasIdzRow(StartupModule.IdzNewCopy)
                            StartupModule.IdzNewCopy = ""
                        ElseIf nRowNow = 0 Then
                            ' If the displayed record is no longer in the grid, the current cursor
                            ' row (zero-based index + 1) is used instead.
                            nRowNow = nZzc_RowIdz(DialogRouter.CachedAaa1Dialog.IdLabel.Text)
                            If nRowNow = 0 Then
                                nRowNow = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.ActiveRowIndex + 1
                            End If
                        End If
                        Call GridUtilities.aXss_SelFoc(.ResultSpread, 2, nRowNow)
                        '前後データリンク作成
                        Call aZzc_NavDsp()
                        bSuc = True
                        Exit Do
                    Else
                        'データがない場合
                        If DialogRouter.CachedAas1Dialog.FilterStatusLabel.Text <> "未実行" Then  '絞り込みがかかってる場合
                            .ResultSpread.Visible = False
                            AppState.q0Msg = "現在のグループに 該当のデータファイルがありませんので、絞り込みを解除します。"
                            AppState.q0Ttl = "■ 絞り込み解除 ■"
                            AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
                            Call ClearFilter(False, "", False)
                            .ResultSpread.Visible = True
                        Else
                            ' With no filter and no rows, the group has no data file. One is
                            ' created, and on success the loop reloads. If creation fails, the
                            ' load stops as a failure.
                            bEpz = PromptNewDataFile()
                            If bEpz = False Then
                                Exit Do
                            End If
                        End If
                    End If
                Else
                    Exit Do
                End If
            Loop
        End With

        If bMsg = True Then
            Call aZzc_Msg(False, "　しばらくお待ちください・・・")
        End If
        ' The message tells the user the application will be force-closed. Nothing here closes it,
        ' so acting on the False return is the caller's job.
        If bSuc = False Then
            AppState.q0Msg = "ファイルエラーのため処理できません。" & vbNewLine & vbNewLine & _
            "ファイルの安全のために、『顧客番８』を強制終了します。" & vbNewLine & vbNewLine & _
            "少し時間をおいてから、『顧客番８』を再起動してください。"
            AppState.q0Ttl = "■ ファイルエラー ■"
            AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
        End If

        LoadAasSheet = bSuc

    End Function

    ''' <summary>
    ''' Tells the user a new data file will be created (a 10-second dialog), then returns whether
    ''' bZzc_FilNew succeeded.
    ''' </summary>
    Public Function PromptNewDataFile() As Boolean

        AppState.q0Msg = "現在のグループにデータファイルがありませんので、データファイルを一つ新規作成します。"
        AppState.q0Ttl = "■ データファイル新規作成 ■"
        AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
        PromptNewDataFile = bZzc_FilNew()

    End Function


    ''' <summary>
    ''' Opens qUrl in the default browser, first asking for confirmation when bMsg is True. Returns
    ''' False only when the user declines.
    ''' </summary>
    Public Function OpenSiteInBrowser(ByVal bMsg As Boolean, ByVal qUrl As String) As Boolean

        Dim bSuc As Boolean

        Dim oErr As Exception

        bSuc = False
        If bMsg = True Then
            AppState.q0Msg = "サイト表示で、既定のブラウザーを起動します。" & vbNewLine & vbNewLine & _
            "起動してよろしいですか？"
            AppState.q0Ttl = "■ サイト表示 ■"
            If My.Forms.MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) <> 1 Then
                GoTo zzc_Exit
            End If
        End If

        Try
            ' VB fills the legacy Err object when an exception is caught, so its Number and
            ' Description describe the browser-launch failure shown below.
            MessageBoxHelper.aUrl_Opn(qUrl)
        Catch oErr
            With Err()
                AppState.q0Msg = "ブラウザー起動中にエラーがありました。" & vbNewLine & vbNewLine & _
                "エラー内容(" & CStr(.Number) & ")： " & .Description & vbNewLine & vbNewLine & _
                "インターネット接続環境等をご確認ください。"
                AppState.q0Ttl = "■ ブラウザー起動エラー ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
            End With
        End Try

        ' True is returned once the launch was attempted, even if it raised an error and the user
        ' was shown the error dialog.
        bSuc = True

zzc_Exit:

        OpenSiteInBrowser = bSuc

    End Function

    ''' <summary>
    ''' Asks the server whether group nGrp is free for this user. Returns True only when the server
    ''' reports that nobody is using it. Otherwise the user is told which PC holds the group, or
    ''' what error occurred.
    ''' </summary>
    Public Function CheckGroupExclusive(ByVal nGrp As Integer) As Boolean

        Dim bSuc As Boolean
        Dim nRetErr As Integer
        Dim qRetErr As String
        Dim qRetPc As String

        bSuc = False

        ' Result codes: -2 and -1 mean another PC (named in qRetPc) has the group, and 1 means it
        ' is free. Any other value is treated as an error and reported with nRetErr and qRetErr.
        Select Case RemoteMessageClient.nSky_UseCnf(AppState.o0App.qNbx, nGrp, qRetPc, nRetErr, qRetErr)

            Case -2, -1 '他のPCが使用中
                AppState.q0Msg = "目的のグループ（" & nGrp.ToString & "）「" & AppState.q0GrpA(nGrp) & "」は、他のPC（" & qRetPc & "）で使用されています。" & vbNewLine & vbNewLine & _
                    "そのPCの使用終了を待つか、他のグループに変更してください。"
                AppState.q0Ttl = "■ 排他管理 ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)

            Case 1 '誰も使用していないとき
                bSuc = True

            Case Else
                AppState.q0Msg = "排他管理で、エラーが発生しました。" & vbNewLine & vbNewLine & _
                "エラー内容(" & nRetErr.ToString & ")： " & qRetErr & vbNewLine & vbNewLine & _
                "エラー内容を確認して、ご対応ください。"
                AppState.q0Ttl = "■ 排他管理エラー ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
        End Select

        CheckGroupExclusive = bSuc

    End Function

    ''' <summary>
    ''' Returns the one-based number of the last row in the Aah1 main grid that holds any data, or 0
    ''' if every row is empty. The scan runs from the bottom up, so it stops at the first filled row
    ''' it meets.
    ''' </summary>
    Public Function nZzc_AahExiRowS() As Integer

        Dim nRow As Integer

        Dim nRetUse As Integer

        With DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet
            For nRow = .RowCount To 1 Step -1
                ' A row counts as used if column 0 is not False, column 1 is not Nothing, columns
                ' 2 to 5 are not empty text, or columns 6 and 7 are not 0. With Option Strict Off,
                ' an empty cell compares equal to "" and to 0. A comparison that throws is
                ' ignored, and the scan moves on to the row above. For example, with 10 rows where
                ' only row 7 has text in column 3, the result is 7.
                Try
                    If .GetValue(nRow - 1, 0) <> False Then
                        nRetUse = nRow
                        Exit For
                    End If
                    If .GetValue(nRow - 1, 1) <> Nothing Then
                        nRetUse = nRow
                        Exit For
                    End If
                    If .GetValue(nRow - 1, 2) <> "" Then
                        nRetUse = nRow
                        Exit For
                    End If
                    If .GetValue(nRow - 1, 3) <> "" Then
                        nRetUse = nRow
                        Exit For
                    End If
                    If .GetValue(nRow - 1, 4) <> "" Then
                        nRetUse = nRow
                        Exit For
                    End If
                    If .GetValue(nRow - 1, 5) <> "" Then
                        nRetUse = nRow
                        Exit For
                    End If
                    If .GetValue(nRow - 1, 6) <> 0 Then
                        nRetUse = nRow
                        Exit For
                    End If
                    If .GetValue(nRow - 1, 7) <> 0 Then
                        nRetUse = nRow
                        Exit For
                    End If
                Catch oErr As Exception
                    '何もしない
                End Try
            Next

        End With

        nZzc_AahExiRowS = nRetUse

    End Function

    ''' <summary>
    ''' Finds the first row of the result grid whose ID equals qIdz, comparing cell by cell. Returns
    ''' the one-based row number, or 0 when there is no match or the grid is empty.
    ''' </summary>
    Public Function nZzc_AasIdzRow(ByVal qIdz As String) As Integer

        Dim nRow As Integer

        Dim nRetUse As Integer

        With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
            For nRow = 1 To .RowCount Step 1
                ' Index 84 is the grid's 85th column, the same column that FillIdzArray reads as
                ' 85 through qXss_Idz.
                If .GetValue(nRow - 1, 84) = qIdz Then
                    nRetUse = nRow
                    Exit For
                End If
            Next

        End With

        nZzc_AasIdzRow = nRetUse

    End Function


    ''' <summary>
    ''' Lists the group database files (groups 1 to GroupLimit) present in the data folder. Each
    ''' file name and its matching .mdx name are written to the two arrays starting at index 1, and
    ''' the count found is returned. Both arrays must already be sized by the caller to hold index
    ''' GroupLimit.
    ''' </summary>
    Public Function CollectMdbFiles(ByRef qRetMdbA As String(), ByRef qRetMdxA As String()) As Integer

        Dim bRet As Boolean

        Dim nGrp As Integer

        Dim nFilSze As Integer
        Dim qFilRwt As String
        Dim qFilAll As String
        Dim qFilMdb As String
        Dim qFolDat As String

        qFolDat = GetDataFolder()

        ' Unlike bZzc_FolTmp2, this starts at group 1, so the template and file 000 are never
        ' listed.
        For nGrp = 1 To o1Max.GroupLimit Step 1
            qFilMdb = GetFileName("bas", nGrp)
            qFilAll = qFolDat & qFilMdb
            If AppState.b_Dir1(qFilAll, bRet, nFilSze, qFilRwt) Then
                If bRet Then

                    ' The function's own return variable is the running counter. It starts at 0,
                    ' so the first file found goes to index 1. If no file exists, the result is 0
                    ' and the arrays are left as they were.
                    CollectMdbFiles = CollectMdbFiles + 1
                    qRetMdbA(CollectMdbFiles) = qFilMdb
                    qRetMdxA(CollectMdbFiles) = GetFileName("mdx", nGrp)

                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Renders qBcd as a barcode image using the shared C1BarCode control on the Aaa1 dialog. The
    ''' control keeps the type and checksum setting from this call until the next one. bRetSuc
    ''' reports whether an image was produced. On failure the function returns Nothing.
    ''' </summary>
    Public Function oZzc_BcdImg(ByVal nKnd As Integer, ByVal qBcd As String, ByRef bRetSuc As Boolean) As Image

        Dim cdBase As C1.Win.BarCode.C1BarCode

        cdBase = DialogRouter.CachedAaa1Dialog.Barcode

        With cdBase

            ' Codes 1 to 6 and 8 choose the types shown. Every other value, including 7 and 0,
            ' produces a QR code.
            Select Case nKnd
                Case Is = 1
                    .CodeType = C1.BarCode.CodeType.EAN_8
                Case Is = 2
                    .CodeType = C1.BarCode.CodeType.EAN_13
                Case Is = 3
                    .CodeType = C1.BarCode.CodeType.Code39
                Case Is = 4
                    .CodeType = C1.BarCode.CodeType.Code_128_A
                Case Is = 5
                    .CodeType = C1.BarCode.CodeType.Code25intlv
                Case Is = 6
                    .CodeType = C1.BarCode.CodeType.Codabar
                Case Is = 8
                    .CodeType = C1.BarCode.CodeType.JapanesePostal
                Case Else
                    .CodeType = C1.BarCode.CodeType.QRCode
            End Select

            ' If the checksum setting cannot be applied, the error is ignored and the control
            ' keeps its previous checksum setting.
            Try
                .CheckSumEnabled = SqlRowBuilder.IniData.CheckBarcodeCd
            Catch oErr As Exception
            End Try

            .Text = qBcd

            ' Reading Image is where an invalid value for the chosen type shows up. For example,
            ' letters given to an EAN type cause an exception, which sets bRetSuc to False.
            Try
                oZzc_BcdImg = .Image
                bRetSuc = True
            Catch oErr As Exception
                bRetSuc = False
            End Try

        End With

    End Function

    ''' <summary>
    ''' Builds the product title shown to the user. It picks the base name by nKndPrd (2 gives one
    ''' edition name, anything else gives the other) and adds a suffix for the edition codes "hyp"
    ''' or "lit" (any other code adds nothing). It then closes with either the install count nIstS
    ''' or the free-version wording.
    ''' </summary>
    Public Function qZzc_AppNme(ByVal bPrdPay As Boolean, ByVal qEdi As String, ByVal nIstS As Integer) As String

        Dim bBase As Boolean

        Dim qEdiNme As String

        Dim qRet As String

        bBase = True
        qRet = ""

        With AppState.o0App
            Select Case .nKndPrd
                Case 2
                    qEdiNme = "『顧客番８スカイ"

                Case Else
                    qEdiNme = "『顧客番８エバー"

            End Select
        End With

        qRet = qEdiNme

        Select Case qEdi
            Case Is = "hyp"
                qRet = qRet & "ハイパ"
            Case Is = "lit"
                qRet = qRet & "ライト"
        End Select

        ' bBase is always True, so this is a plain paid/unpaid test. For example, a paid product
        ' with nIstS = 3 ends in "・3インストール 』".
        Select Case bPrdPay
            Case Is = bBase
                qRet = qRet & "・" & nIstS.ToString & "インストール 』"
            Case Else
                qRet = qRet & "・無料版 』"
        End Select

        qZzc_AppNme = qRet

    End Function

    ''' <summary>
    ''' Maps a file kind and number to a bare file name without a folder. "mdx" and "grx" take the
    ''' group number as three digits. Every other kind, such as "bas", gives the fixed special names
    ''' or the numbered .mdb. An unmapped negative number gives "".
    ''' </summary>
    Public Function GetFileName(ByVal qKnd As String, ByVal nKnd As Integer) As String

        Dim qFilNme As String
        Dim qRet As String
        Dim nFilNme As Integer

        qRet = ""
        qFilNme = ""

        Select Case qKnd
            Case Is = "mdx"
                ' Adding 1000 pads the number to three digits once the last three are kept. For
                ' example, nKnd = 5 gives 1005, then "005", then kob8x005.mdx. A negative number
                ' is not special here: -1 gives 999, so the name ends in "999".
                nFilNme = 1000 + nKnd
                qFilNme = AppState.q_StrRit(nFilNme.ToString, 3, 0)

                qRet = "kob8x" & qFilNme & ".mdx"

            Case Is = "grx"
                nFilNme = 1000 + nKnd
                qFilNme = AppState.q_StrRit(nFilNme.ToString, 3, 0)

                qRet = "kob8x" & qFilNme & ".grx"

            Case Else
                ' These negative codes select fixed names that are not per group: -1 is the
                ' template database and 0 is file 000. A positive number becomes kob8xNNN.mdb in
                ' the same way as the .mdx case.
                Select Case nKnd
                    Case -23
                        qRet = "kob8x.lcl"
                    Case -22
                        qRet = "kob8x.mes"
                    Case -21
                        qRet = "kob8x.grp"
                    Case -11
                        qRet = "kob8x.dt1"
                    Case -1
                        qRet = "kob8xtpl.mdb"
                    Case 0
                        qRet = "kob8x000.mdb"
                    Case Is > 0
                        qFilNme = AppState.q_StrRit((1000 + nKnd).ToString, 3, 0)
                        qRet = "kob8x" & qFilNme & ".mdb"
                    Case Else
                        qRet = ""
                End Select

        End Select

        GetFileName = qRet

    End Function

    ''' <summary>
    ''' Returns the data folder for the current licence and product. A free licence (nKndPaid = 0)
    ''' always uses the free folder. Otherwise nKndPrd = 2 chooses the server-product folder, and
    ''' any other value chooses the remaining edition's folder.
    ''' </summary>
    Public Function GetDataFolder() As String

        Dim qRet As String

        qRet = ""

        With AppState.o0App
            Select Case .nKndPaid
                Case = 0 'フリー版
                    qRet = .qFolDatF
                Case Else   'プロ版
                    Select Case .nKndPrd
                        Case 2
                            qRet = .qFolDatS 'スカイ
                        Case Else
                            qRet = .qFolDatE 'エバー・ライト
                    End Select
            End Select
        End With

        GetDataFolder = qRet

    End Function

    ''' <summary>
    ''' Returns the database field name for header number nHed (1 to 86) and fills the out
    ''' parameters with its display name, IME flag, digit count and comma flag. Blocks 1–36, 37–48,
    ''' 49–60 and 61–72 read names from LoadHeaderArrays. Headers 73–86 take their labels from
    ''' CurrentHeader or fixed text. Out values that a block does not set keep whatever the caller
    ''' passed in, and nHed outside 1 to 86 returns "".
    ''' </summary>
    Public Function GetHeaderInfo(ByVal nHed As Integer, ByRef qRetNme As String, ByRef bRetIme As Boolean, ByRef nRetKta As Integer, ByRef bRetCma As Boolean) As String

        Dim qRet As String

        ' These arrays are declared with a single element. Indexing them up to 36 only works once
        ' LoadHeaderArrays has resized and filled them through ByRef.
        Dim bIme(0) As Boolean

        Dim bCma(0) As Boolean

        Dim nKta(0) As Integer

        Dim qNme(0) As String

        qRet = ""

        Select Case nHed

            Case 1 To 36
                ' Outputs this block does not need go into the shared dummy arrays on AppState.
                ' Only names and IME flags are read for the 36 text fields.
                Call LoadHeaderArrays(1, 123, AppState.b0DmyA, qNme, bIme, AppState.n0DmyA, AppState.b0DmyA)
                qRetNme = qNme(nHed)
                bRetIme = bIme(nHed)

            Case 37 To 48
                Call LoadHeaderArrays(2, 12, AppState.b0DmyA, qNme, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
                qRetNme = qNme(nHed - 36)

            Case 49 To 60
                ' The numeric block also reads digit counts and comma flags. Each block subtracts
                ' its start, so for example nHed = 50 reads entry 2 of each array and returns
                ' "dNum02".
                Call LoadHeaderArrays(3, 1245, AppState.b0DmyA, qNme, AppState.b0DmyA, nKta, bCma)
                qRetNme = qNme(nHed - 48)
                nRetKta = nKta(nHed - 48)
                bRetCma = bCma(nHed - 48)

            Case 61 To 72
                Call LoadHeaderArrays(4, 12, AppState.b0DmyA, qNme, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
                qRetNme = qNme(nHed - 60)

        End Select

        ' A blank label becomes a single space. This check runs before the second Select, so
        ' labels assigned there for 73–86 are not changed by it.
        If qRetNme = "" Then
            qRetNme = " "
        End If

        Select Case nHed

            Case 1
                qRet = "qStr01"

            Case 2
                qRet = "qStr02"

            Case 3
                qRet = "qStr03"

            Case 4
                qRet = "qStr04"

            Case 5
                qRet = "qStr05"

            Case 6
                qRet = "qStr06"

            Case 7
                qRet = "qStr07"

            Case 8
                qRet = "qStr08"

            Case 9
                qRet = "qStr09"

            Case 10
                qRet = "qStr10"

            Case 11
                qRet = "qStr11"

            Case 12
                qRet = "qStr12"

            Case 13
                qRet = "qStr13"

            Case 14
                qRet = "qStr14"

            Case 15
                qRet = "qStr15"

            Case 16
                qRet = "qStr16"

            Case 17
                qRet = "qStr17"

            Case 18
                qRet = "qStr18"

            Case 19
                qRet = "qStr19"

            Case 20
                qRet = "qStr20"

            Case 21
                qRet = "qStr21"

            Case 22
                qRet = "qStr22"

            Case 23
                qRet = "qStr23"

            Case 24
                qRet = "qStr24"

            Case 25
                qRet = "qStr25"

            Case 26
                qRet = "qStr26"

            Case 27
                qRet = "qStr27"

            Case 28
                qRet = "qStr28"

            Case 29
                qRet = "qStr29"

            Case 30
                qRet = "qStr30"

            Case 31
                qRet = "qStr31"

            Case 32
                qRet = "qStr32"

            Case 33
                qRet = "qStr33"

            Case 34
                qRet = "qStr34"

            Case 35
                qRet = "qStr35"

            Case 36
                qRet = "qStr36"

            Case 37
                qRet = "nDte01"

            Case 38
                qRet = "nDte02"

            Case 39
                qRet = "nDte03"

            Case 40
                qRet = "nDte04"

            Case 41
                qRet = "nDte05"

            Case 42
                qRet = "nDte06"

            Case 43
                qRet = "nDte07"

            Case 44
                qRet = "nDte08"

            Case 45
                qRet = "nDte09"

            Case 46
                qRet = "nDte10"

            Case 47
                qRet = "nDte11"

            Case 48
                qRet = "nDte12"

            Case 49
                qRet = "dNum01"

            Case 50
                qRet = "dNum02"

            Case 51
                qRet = "dNum03"

            Case 52
                qRet = "dNum04"

            Case 53
                qRet = "dNum05"

            Case 54
                qRet = "dNum06"

            Case 55
                qRet = "dNum07"

            Case 56
                qRet = "dNum08"

            Case 57
                qRet = "dNum09"

            Case 58
                qRet = "dNum10"

            Case 59
                qRet = "dNum11"

            Case 60
                qRet = "dNum12"

            Case 61
                qRet = "bChk01"

            Case 62
                qRet = "bChk02"

            Case 63
                qRet = "bChk03"

            Case 64
                qRet = "bChk04"

            Case 65
                qRet = "bChk05"

            Case 66
                qRet = "bChk06"

            Case 67
                qRet = "bChk07"

            Case 68
                qRet = "bChk08"

            Case 69
                qRet = "bChk09"

            Case 70
                qRet = "bChk10"

            Case 71
                qRet = "bChk11"

            Case 72
                qRet = "bChk12"

            Case 73
                qRet = "nAahRowS"
                qRetNme = SqlRowBuilder.CurrentHeader.qHstRowS
                nRetKta = 0
                bRetCma = True

            Case 74
                qRet = "nAahChkS"
                qRetNme = SqlRowBuilder.CurrentHeader.HistoryCheckCount
                nRetKta = 0
                bRetCma = True

            Case 75
                qRet = "nAahDteLast"
                qRetNme = SqlRowBuilder.CurrentHeader.qHstDteLast

            Case 76
                qRet = "dAahSum"
                qRetNme = SqlRowBuilder.CurrentHeader.qHstSum
                nRetKta = SqlRowBuilder.CurrentHeader.KetaAahTotal
                bRetCma = SqlRowBuilder.CurrentHeader.CommaAahTotal

            Case 77
                qRet = "nUpdDte"
                qRetNme = SqlRowBuilder.CurrentHeader.UpdateText

            Case 78
                qRet = "qClpObo1"
                qRetNme = "覚書入力"
                bRetIme = True

            Case 79
                qRet = "qClpObo2"
                qRetNme = "覚書予備"
                bRetIme = True

            Case 80
                qRet = "qClpXpdStr"
                qRetNme = SqlRowBuilder.CurrentHeader.qXpdStr
                bRetIme = SqlRowBuilder.CurrentHeader.bImeXpdStr

            Case 81
                qRet = "qClpXpdDte"
                qRetNme = SqlRowBuilder.CurrentHeader.ExpandDate

            Case 82
                qRet = "qClpAahDte"
                qRetNme = SqlRowBuilder.CurrentHeader.AahDate

            Case 83
                qRet = "qClpAahStr1"
                qRetNme = SqlRowBuilder.CurrentHeader.AahText1
                bRetIme = SqlRowBuilder.CurrentHeader.bImeAahStr1

            Case 84
                qRet = "qClpAahStr2"
                qRetNme = SqlRowBuilder.CurrentHeader.AahText2
                bRetIme = SqlRowBuilder.CurrentHeader.bImeAahStr2

            Case 85
                qRet = "qClpAahStr3"
                qRetNme = SqlRowBuilder.CurrentHeader.AahText3
                bRetIme = SqlRowBuilder.CurrentHeader.bImeAahStr3

            Case 86
                qRet = "qClpAahStr4"
                qRetNme = SqlRowBuilder.CurrentHeader.AahText4
                bRetIme = SqlRowBuilder.CurrentHeader.bImeAahStr4

        End Select

        GetHeaderInfo = qRet

    End Function

    ''' <summary>
    ''' Fills qRetIdzA(1..nSelS) with the record IDs, read from column 85, of the result-grid rows
    ''' listed in nSelA(1..nSelS). nSelA must hold valid one-based row numbers at those indexes.
    ''' </summary>
    Private Sub FillIdzArray(ByVal nSelS As Integer, _
                          ByVal nSelA() As Integer, _
                          ByRef qRetIdzA() As String)

        Dim nSel As Integer

        ' ReDim without Preserve throws away anything the caller had in the array. Indexes 0 and
        ' nSelS + 1 are left as Nothing.
        ReDim qRetIdzA(nSelS + 1)

        With DialogRouter.CachedAas1Dialog
            For nSel = 1 To nSelS
                qRetIdzA(nSel) = GridUtilities.qXss_Idz(.ResultSpread, 85, nSelA(nSel))
            Next
        End With

    End Sub

    ''' <summary>
    ''' Loads the master list and opens the master dialog only when it has at least one row.
    ''' Otherwise the user is told that this kind has no master data. A failed load shows nothing
    ''' here apart from removing the wait notice.
    ''' </summary>
    Private Sub CallMaster()

        Call aZzc_Msg(True, "　しばらくお待ちください・・・")

        With SqlRowBuilder.MasterBuffer
            If SqlRowBuilder.RunLoadOperation("mas") Then
                If .nRowS = 0 Then
                    AppState.q0Msg = "マスター呼出する " & .KindText & " のデータがありません。"
                    AppState.q0Ttl = "■ マスター呼出 ■"
                    AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
                Else
                    Call DialogRouter.DispatchByCode("mas1")
                End If
            End If
        End With

        Call aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub

    ''' <summary>
    ''' Loads the master list and opens the master dialog without checking for an empty list, so an
    ''' empty master can still be edited.
    ''' </summary>
    Private Sub EditMaster()

        Call aZzc_Msg(True, "　しばらくお待ちください・・・")

        If SqlRowBuilder.RunLoadOperation("mas") Then
            Call DialogRouter.DispatchByCode("mas1")
        End If

        Call aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub

    ''' <summary>
    ''' Adds qReg as a new entry at the front of the master list and saves it, after checking that
    ''' the master limit has not been reached. A confirmation is shown only if the save succeeds and
    ''' DialogFinished is set.
    ''' </summary>
    Private Sub aZzc_MasReg(ByVal qReg As String)

        ' Text that is empty or only trailing whitespace is ignored. This path still runs the
        ' wait-notice removal at zzc_Exit, even though no notice was shown.
        If qReg.TrimEnd = "" Then
            GoTo zzc_Exit
        End If

        Dim sbRew1 As New System.Text.StringBuilder

        With SqlRowBuilder.MasterBuffer

            Call aZzc_Msg(True, "　しばらくお待ちください・・・")

            If SqlRowBuilder.RunLoadOperation("mas") = True Then
                ' Registration is refused once the loaded row count is at or above MasterLimit.
                ' For example, with a limit of 500 and 500 rows, the user sees the limit message
                ' and nothing is saved.
                If .nRowS >= o1Max.MasterLimit Then
                    AppState.q0Msg = "既存のマスター登録数（" & Format(SqlRowBuilder.MasterBuffer.nRowS, "###,###,##0") & "）が、最大マスター登録数（" & Format(o1Max.MasterLimit, "###,###,##0") & "）に達していますので、これ以上マスター登録できません。"
                    AppState.q0Ttl = "■ マスター登録 ■"
                    AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
                    GoTo zzc_Exit
                Else
                    ' The new entry goes in front of the existing clipboard text, and the row
                    ' count is raised first. Both changes are made in MasterBuffer before saving
                    ' and stay there whatever the save returns.
                    .nRowS += 1
                    With sbRew1
                        .Append(qReg)
                        .Append(SqlRowBuilder.MasterBuffer.Clipboard)
                        SqlRowBuilder.MasterBuffer.Clipboard = .ToString
                    End With
                    ' The save takes an empty HedStr and Nothing. The stored result depends on
                    ' what is now in MasterBuffer.
                    If SqlRowBuilder.RunSaveOperation("mas", New SqlRowBuilder.HedStr, Nothing) Then
                        If SqlRowBuilder.LocalSettings.DialogFinished Then
                            AppState.q0Msg = "マスター登録いたしました。"
                            AppState.q0Ttl = "■ マスター登録 ■"
                            AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
                        End If
                    End If
                End If
            End If
        End With

zzc_Exit:

        Call aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub

End Module
