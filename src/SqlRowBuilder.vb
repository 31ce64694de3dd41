' Routes the application's file work through dispatcher functions. Each takes a short kind code,
' calls the matching worker, and calls it again while it fails and the user agrees to retry
' through MessageBoxHelper.b_ErrRetry. Workers report a failure through an error number and
' message passed by reference, and the dispatcher shows these in the retry prompt. Module-level
' fields hold header, initial, locale, person and master records. The duplicate check reads
' CurrentHeader.nHedNot, so the header must be set before that check runs.
Option Strict Off
Option Explicit On
'
Partial Module SqlRowBuilder
    '---------------------------------------------------------------------------
    '   グローバル宣言
    '---------------------------------------------------------------------------
    Public o1Add As AddStr                                       'コンボボックス選択候補窓用
    Public CurrentHeader As HedStr                               'ヘッダー
    Public IniData As IniStr                                     'イニシャル
    Public LocalSettings As LclStr                               'ロカール
    ''' <summary>
    ''' ClipboardValues and PendingParseTable share the PrsStr type, so the same person layout
    ''' serves both the live copy and the working copy.
    ''' </summary>
    Public ClipboardValues As PrsStr                             'パーソン
    Public MasterBuffer As MasStr                                'マスター、作業用
    Public PendingParseTable As PrsStr                           'パーソン、作業用

    '---------------------------------------------------------------------------
    '   データファイル　アクセス
    '   引数             I/O  内容
    '                    ------------------------------------------------------
    '   qyKnd             I   種類              aas/grx/mvh/mvi/mvj/mvm/tln
    '   nyKnd             I   種類              1:新規  2:修正  3:削除
    '   nyDatA            I   取得データ  引数qKnd="mvh" のとき
    '                         [0]行
    '                         [1]データインデックス
    '                         [2]方向
    '                         [3]列数(不使用可)
    '   nrRetDat          O   結果              0:正常   1:異常
    '   答             O   結果              True:成功   False:失敗
    '                                           【DataAdd表示】
    '                                           True:成功   False:失敗があった
    '   [機能]           データファイル　アクセス
    '---------------------------------------------------------------------------
    Public Function RunDataOperation(ByVal qKnd As String, ByVal nKnd As Integer, ByVal nDatA() As Integer, ByRef nRetDat As Integer, ByRef qRetDat As String) As Boolean
        ' nErr and qErr start at no error. Only a failing worker fills them, and the retry prompt
        ' below shows whatever they hold.
        Dim nErr As Integer = 0

        Dim qErr As String = ""

        RunDataOperation = False
        ' The loop ends when the worker succeeds or the user declines a retry. If the user keeps
        ' retrying, the same worker is called again with the same arguments.
        Do
            ' nKnd is passed only for aas, grx and tln, nDatA only for the four move kinds, and
            ' nRetDat is filled only by the aas and grx workers. A kind not listed here matches no
            ' case, so the result stays False and the user is asked whether to retry.
            Select Case qKnd
                Case "aas"   'アドレス帳アクセス
                    RunDataOperation = TryCountGroupRows(nKnd, nRetDat, nErr, qErr)
                Case "grx"   'グルーピングデータアクセス
                    RunDataOperation = WriteGroupFile(nKnd, nRetDat, nErr, qErr)
                Case "mvh"   '上下移動(heading用)
                    RunDataOperation = TryMoveItems(nDatA, nErr, qErr)
                    ' Unlike the other kinds, mvh leaves the loop after one attempt, whatever the
                    ' result, so a failed heading move is never offered a retry.
                    Exit Do
                Case "mvi"   '上下移動(入力項目用)
                    RunDataOperation = SyncHeaderSheet(nDatA, nErr, qErr)
                Case "mvj"   '上下移動(候補窓ファイル用)
                    ' mvj and mvm go to the same worker, and qKnd is passed through so it can tell
                    ' the candidate-window file from the master file.
                    RunDataOperation = ReplaceMasterRecords(qKnd, nDatA, nErr, qErr)
                Case "mvm"   '上下移動(マスターファイル)
                    RunDataOperation = ReplaceMasterRecords(qKnd, nDatA, nErr, qErr)
                Case "tln"   '行追加
                    RunDataOperation = NormalizeDigitsToDb(nKnd, nErr, qErr)
            End Select
            If RunDataOperation Then Exit Do
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qErr) = False Then
                Exit Do
            End If
        Loop

        '終了
    End Function

    '---------------------------------------------------------------------------
    '   データファイル アクセス
    '   引数             I/O  内容
    '                    ------------------------------------------------------
    '   qyKnd             I   種類              grg/grs
    '   nrRetDtaA         O   取得グループ      (0)="grg" のとき....
    '                                           (0)=グループ数
    '                                           (1)=1グループ当りrow数
    '   答             O   結果              True:成功   False:失敗
    '                                           【DataAdd表示】
    '                                           True:成功   False:失敗があった
    '   [機能]           データファイル アクセス
    '---------------------------------------------------------------------------
    Public Function RunDataArrayOperation(ByVal qKnd As String, ByRef nRetAryA() As Integer) As Boolean
        Dim nErr As Integer = 0

        Dim qErr As String = ""

        ' The workers here take only the array, not nErr or qErr, so the retry prompt gets these
        ' variables exactly as they were declared.
        RunDataArrayOperation = False
        Do
            Select Case qKnd
                Case "grg"   'グルーピングデータファイル入出力時Grp数変更
                    RunDataArrayOperation = TryCountRowsPerGroup(nRetAryA)
                Case "grs"   '各グループ内rowsget
                    RunDataArrayOperation = TrySaveGroupCounts(nRetAryA)
            End Select
            If RunDataArrayOperation Then Exit Do
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qErr) = False Then
                Exit Do
            End If
        Loop

        '終了
    End Function

    '---------------------------------------------------------------------------
    '   ファイル　アクセス
    '   引数             I/O  内容
    '                    ------------------------------------------------------
    '   qyKnd             I   種類              cpy/del/mve
    '   nyGrpNow          I   現在のグループ数
    '   nyGrpPrc          I   処理グループ
    '   nyIdzS           I   所属タイトル数
    '   qyIdzA()          I   所属タイトル
    '   nyRowA()          I   処理row
    '   答             O   結果              True:成功   False:失敗
    '   [機能]           ファイル　アクセス
    '---------------------------------------------------------------------------
    Public Function RunFileOperation(ByVal qKnd As String, ByVal nGrpNow As Integer, ByVal nGrpPrc As Integer, ByVal nIdzS As Integer, ByVal qIdzA() As String, ByVal nRowA() As Integer) As Boolean
        Dim nErr As Integer = 0

        Dim qErr As String = ""

        RunFileOperation = False
        Do
            Select Case qKnd
                Case "cpy"   'copy
                    ' When the current group is also the target group, rows are handled inside one
                    ' group. Otherwise they cross groups. The first Boolean is False for copy and
                    ' True for move, so cpy and mve share both workers.
                    If nGrpNow = nGrpPrc Then
                        RunFileOperation = MoveOrCopyRows(False, nGrpNow, nIdzS, qIdzA, nRowA, nErr, qErr)
                    Else
                        RunFileOperation = CopyRowsBetweenDatabases(False, nGrpNow, nGrpPrc, nIdzS, qIdzA, nRowA, nErr, qErr)
                    End If
                Case "del"    '行削除
                    ' Deleting works only within the current group, so nGrpPrc is ignored for del.
                    RunFileOperation = bZzf_FilDel(nGrpNow, nIdzS, qIdzA, nRowA, nErr, qErr)
                Case "mve"   'move
                    If nGrpNow = nGrpPrc Then
                        RunFileOperation = MoveOrCopyRows(True, nGrpNow, nIdzS, qIdzA, nRowA, nErr, qErr)
                    Else
                        RunFileOperation = CopyRowsBetweenDatabases(True, nGrpNow, nGrpPrc, nIdzS, qIdzA, nRowA, nErr, qErr)
                    End If
            End Select
            If RunFileOperation Then Exit Do
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qErr) = False Then
                Exit Do
            End If
        Loop
        '終了
    End Function

    '---------------------------------------------------------------------------
    '   指定フォルダー マニュアルファイルget
    '   引数             I/O  内容
    '                    ------------------------------------------------------
    '   qyFol             I   フォルダー名
    '   nrRetFilSA()      O   グループ別ファイル数
    '                         (1～) >=0:該当ファイル数
    '                               -1:取得失敗
    '   [機能]           指定フォルダー マニュアルファイルget
    '---------------------------------------------------------------------------
    Public Sub aZzf_GrxGet(ByVal qFol As String, ByRef nRetFilSA() As Integer)
        ' b_FilDioI's result is compared against this True, so only a successful read takes the
        ' count branch.
        Dim bRetA As Boolean = True

        Dim i As Integer = 0

        Dim qFilA As String = ""
        Dim qFil As String = ""

        '指定フォルダー マニュアルファイルget ------------------------------------------
        For i = 1 To AppHelpers.o1Max.GroupLimit
            qFil = AppHelpers.GetFileName("grx", i)
            Dim nErr As Integer = 0
            Dim qErr As String = ""
            ' The folder and file name are joined with no separator added, so qFol must already
            ' end where a file name can follow.
            If AppState.b_FilDioI(qFol & qFil, qFilA, nErr, qErr) = bRetA Then
                ' The text read from the group's grx file is converted with AppState.n_Cchg to get
                ' the file count stored for that group.
                nRetFilSA(i) = AppState.n_Cchg(qFilA)
            Else
                ' -1 marks a group whose file could not be read, which keeps it apart from a real
                ' count of 0.
                nRetFilSA(i) = -1
            End If
        Next i



        '終了
    End Sub

    '---------------------------------------------------------------------------
    '   データファイル　ロード
    '   引数             I/O  内容
    '                    ------------------------------------------------------
    '   qyKnd            I    種類                "aas/aax/dt1/grp/hed/ini/lcl/mas/prs"
    '
    '   答             o    結果               True=成功   False=失敗
    '
    '   [機能]要旨           データファイル　ロード
    '---------------------------------------------------------------------------
    Public Function RunLoadOperation(ByVal qKnd As String) As Boolean
        Dim nErr As Integer = 0

        Dim qErr As String = ""

        RunLoadOperation = False
        Do
            ' Each kind loads one file through its own worker. An unlisted kind leaves the result
            ' False and goes straight to the retry prompt.
            Select Case qKnd
                Case "aas"   'アドレス帳ファイル
                    RunLoadOperation = LoadListSheet(nErr, qErr)
                Case "aax"
                    RunLoadOperation = LoadClipboardRecord(nErr, qErr)
                Case "dt1"   'データファイル
                    RunLoadOperation = LoadHeaderFile(nErr, qErr)
                Case "grp"   'グループファイル
                    RunLoadOperation = LoadGroupFile(nErr, qErr)
                Case "hed"   'ヘッダーファイル
                    RunLoadOperation = LoadHeader(nErr, qErr)
                Case "ini"   'イニシャルファイル
                    RunLoadOperation = LoadIni(nErr, qErr)
                Case "lcl"   'ロカールファイル
                    RunLoadOperation = LoadLocal(nErr, qErr)
                Case "mas"   'マスターファイル
                    RunLoadOperation = LoadMaster(nErr, qErr)
                Case "prs"   'パーソンファイル
                    RunLoadOperation = LoadSettings(nErr, qErr)
            End Select
            If RunLoadOperation Then Exit Do
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qErr) = False Then
                Exit Do
            End If
        Loop

        '終了
    End Function

    '---------------------------------------------------------------------------
    '   データファイル　クリア
    '   引数             I/O  内容
    '                    ------------------------------------------------------
    '   qyKnd            I    種類                "aax/tpl"
    '
    '   答             o    結果               True=成功   False=失敗
    '
    '   [機能]要旨           データファイル　クリア
    '---------------------------------------------------------------------------
    Public Function bZzf_New(ByVal qKnd As String) As Boolean
        Dim nErr As Integer = 0

        Dim qErr As String = ""

        bZzf_New = False
        Do
            ' Only aax and tpl can be cleared. Each worker reports its failure through nErr and
            ' qErr for the prompt.
            Select Case qKnd
                Case "aax"
                    bZzf_New = bZzf_NewAax(nErr, qErr)
                Case "tpl"
                    bZzf_New = bZzf_NewTpl(nErr, qErr)
            End Select
            If bZzf_New Then Exit Do
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qErr) = False Then
                Exit Do
            End If
        Loop
        '終了
    End Function

    '---------------------------------------------------------------------------
    '   重複禁止
    '   引数             I/O  内容
    '                    ------------------------------------------------------
    '
    '   答             O    結果               True=成功   False=失敗
    '
    '   [機能]要旨           重複禁止
    '
    '
    '   [備考]
    '     2.0 4/27    重複データを調べるのに、簡便さのためA列のみとしたか、
    '                 　上下移動列も含めた。上下移動列はA列だけだが、行追加
    '                   列はB列のこともあり、含めることにした。
    '     3.0 5/26    thydata, upperでの行追加による移動を考慮した。
    '     8.0 6/28    if nHedNot = 0
    '                     で重複禁止なし
    '---------------------------------------------------------------------------
    Public Function bZzf_Not() As Boolean
        Dim bRet As Boolean = False

        Dim nErr As Integer = 0

        Dim qErr As String = ""
        Dim qDat As String = ""
        Dim qItm As String = ""

        '重複禁止

        '簡略化
        '8.0 6/28 Add
        If AppHelpers.Features.bNot = False Then
            bZzf_Not = True : Exit Function
        End If
        '８行目は加えていない。
        If CurrentHeader.nHedNot = 0 Then
            bZzf_Not = True : Exit Function
        End If

        ' The cached dialog is brought to the front before checking, ahead of any retry prompt or
        ' duplicate message this function can raise.
        DialogRouter.CachedAaa1Dialog.Focus()

        Do
            ' bZzf_NotChk's own return value only tells whether the check could run. Whether a
            ' duplicate exists comes back separately in bRet, along with the item name in qItm and
            ' the clashing value in qDat.
            If bZzf_NotChk(CurrentHeader.nHedNot, bRet, qItm, qDat, nErr, qErr) = True Then Exit Do
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qErr) = False Then
                ' Declining the retry leaves the function with its default False, the same result
                ' as a found duplicate, so callers treat it as "do not save".
                Exit Function
            End If
        Loop

        '重複有り
        If bRet = True Then
            AppState.q0Msg = "重複禁止項目に、すでに同一データがあります。" & vbCrLf & _
                    vbCrLf & _
                    "　　重複禁止項目： " & qItm & vbCrLf & _
                    "　　重複データ： " & qDat & vbCrLf & _
                    vbCrLf & _
                    "別のデータを入力し直してください。"
            AppState.q0Ttl = "■ 重複禁止 ■"

            ' The value returned by n_MsgBox is stored in n0Dmy and not used for any decision
            ' here.
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
        Else
            ' Only the no-duplicate path sets True, so every other exit of this function reports
            ' failure.
            bZzf_Not = True           'OK  重複なし
        End If

        '終了
    End Function

    '---------------------------------------------------------------------------
    '   データファイル　セーブ
    '   引数             I/O  内容
    '                    ------------------------------------------------------
    '   qyKnd            I    種類                "aax/chg/dt1/grp/hed/hdx/ini/lcl/mas/prs/tpl"
    '
    '   答             o    結果               True=成功   False=失敗
    '
    '   [機能]要旨           データファイル　アクセス
    '---------------------------------------------------------------------------
    Public Function RunSaveOperation(ByVal qKnd As String, ByVal oHed As SqlRowBuilder.HedStr, Optional ByRef oXss As FarPoint.Win.Spread.FpSpread = Nothing) As Boolean
        Dim nErr As Integer = 0

        Dim qErr As String = ""

        RunSaveOperation = False
        Do
            ' oHed is used only by hed and hdx. hed writes the header record, and hdx writes it
            ' through the temporary-file worker.
            Select Case qKnd
                Case "aax"
                    RunSaveOperation = UpdateAaxRecord(nErr, qErr)
                Case "chg"
                    ' Only chg uses the spread control, so callers of other kinds can leave oXss
                    ' as Nothing. It is passed ByRef, so the worker receives the caller's own
                    ' reference.
                    RunSaveOperation = SaveChangedRows(oXss, nErr, qErr)
                Case "dt1"   'データファイル
                    RunSaveOperation = SaveHeaderFile(nErr, qErr)
                Case "grp"   'グルーピング
                    RunSaveOperation = SaveGroupFile(nErr, qErr)
                Case "hed"  'ヘッダーファイル
                    RunSaveOperation = SaveHeaderRecord(oHed, nErr, qErr)
                Case "hdx"  'ヘッダーファイル
                    RunSaveOperation = SaveHeaderRecordToTemp(oHed, nErr, qErr)

                Case "ini"   'イニシャルファイル
                    RunSaveOperation = SaveIniRecord(nErr, qErr)
                Case "lcl"   'ロカールファイル
                    RunSaveOperation = SaveLocalSettings(nErr, qErr)
                Case "mas"   'マスターファイル
                    RunSaveOperation = SaveMasterSettings(nErr, qErr)
                Case "prs"   'パーソンファイル
                    RunSaveOperation = SaveParameters(nErr, qErr)
                Case "tpl" 'テンプレートファイル
                    RunSaveOperation = SaveTemplate(nErr, qErr)
            End Select
            ' As in the other dispatchers, a failed save is repeated with the same arguments until
            ' it succeeds or the user gives up.
            If RunSaveOperation Then Exit Do
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qErr) = False Then
                Exit Do
            End If
        Loop

        '終了
    End Function
End Module
