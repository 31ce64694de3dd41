''' <summary>
''' Runs a one-off conversion of older data into the current format, taking it from a cloud backup,
''' from the copy this PC's registry points to, or from a folder the user picks. Each route ends in
''' aCnv_Cnv, which passes a kind code and a folder to ConversionJob.aZzv_Main and then closes the
''' form. The cloud route is a fixed chain: bCnv_CldBak1 checks the entered credentials, then
''' bCnv_CldBak2 downloads archives into the temporary folder, then bCnv_CldBak3 extracts them, and
''' a False at any step stops the chain. The folder route probes for version 7, then version 6, then
''' version 5 files to choose the kind code. Prompts and titles pass through the shared
''' AppState.q0Msg and q0Ttl fields.
''' </summary>
Public Class ConversionForm

    'ver2.0.0

    Private Const z2FrmTtl As String = "コンバージョン"
    Private Const z2FrmMsg As String = "　コンバージョンは、通常は最初一回のみ 実行してください。"

    ''' <summary>
    ''' Clears the caller marker and hides the form before aCnv_Prp changes tabs and height, so the
    ''' user never sees the form resizing; Shown later centres it.
    ''' </summary>
    Private Sub cnv1_Load(sender As Object, e As EventArgs) Handles Me.Load

        '共通クラス
        StartupModule.FlowState = ""                                        '呼び出しもとフォーム名(初期化)

        AppState.a_FrmHid(Me, True)                                         'フォームの非表示

        'フォームのプロパティー設定
        aCnv_Prp()

    End Sub

    ''' <summary>
    ''' Runs after Load, so the centring uses the height that aCnv_Prp has already set.
    ''' </summary>
    Private Sub cnv1_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        '共通クラス
        AppState.a_FrmCtr(Me, False)                                        'フォームの移動(中央へ)

        'フォーカス設定(最初のボタン)
        HelpButton.Focus()

        ' マウスカーソルを元に戻す
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts the cloud-backup route, which asks for confirmation and checks credentials before it
    ''' downloads anything.
    ''' </summary>
    Private Sub BtnBak1_Click(sender As Object, e As EventArgs) Handles BtnBak1.Click

        'クラウドバックアップ利用
        aCnv_CldBak()

    End Sub

    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Starts the route where the user picks a folder of older data by hand.
    ''' </summary>
    Private Sub BtnFol1_Click(sender As Object, e As EventArgs) Handles BtnFol1.Click

        aCnv_FolRef()

    End Sub

    Private Sub BtnHlp1_Click(sender As Object, e As EventArgs) Handles HelpButton.Click

        'ヘルプ
        AppHelpers.ShowHelp(Me, "cnv1")                                     'オンラインマニュアル（ヘルプ）

    End Sub

    ''' <summary>
    ''' Starts the route that reads the old install folder from the registry.
    ''' </summary>
    Private Sub BtnKob7_Click(sender As Object, e As EventArgs) Handles FetchKob7Button.Click

        'このPC『顧客番７』データ利用
        aCnv_Lcl7()

    End Sub

    Private Sub BtnSky1_Click(sender As Object, e As EventArgs) Handles BtnSky1.Click


    End Sub

    '===============================================================================
    '   クラウドバックアップからの利用メニュー
    '===============================================================================
    Private Sub aCnv_CldBak()

        '確認メッセージ
        AppState.q0Msg = "『顧客番７』のクラウドバックアップにアクセスし、コンバージョン（『顧客番８』データ変換）します。" & vbNewLine & vbNewLine & "実行してよろしいですか？"
        AppState.q0Ttl = "■ コンバージョン ■"

        ' Only a return of 1 counts as consent; any other result goes to EndSub before the cloud
        ' is contacted.
        If MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) <> 1 Then GoTo EndSub

        'アクセス確認
        If bCnv_CldBak1() = False Then GoTo EndSub

        ' The wait cursor and busy label appear only after the credential check passes, so they
        ' cover only the download and extraction. Refresh paints the label right away, because the
        ' following work blocks the UI thread.
        With Me
            .Cursor = Cursors.WaitCursor
            '調査中ラベル表示
            With Me.EverBusyLabel
                .Visible = True : .Refresh()
            End With
        End With

        'クラウドバックアップから取得
        If bCnv_CldBak2() = False Then GoTo EndSub

        '次のコンバージョン処理へ
        If bCnv_CldBak3() = False Then GoTo EndSub

        ' On success the label and cursor are reset before the hand-off to the conversion step.
        ' The EndSub block does the same reset for every early exit.
        With Me
            '調査中ラベル非表示
            With Me.EverBusyLabel
                .Visible = False : .Refresh()
            End With
            .Cursor = Cursors.Default
            '処理選択後の移動先
            aCnv_Cnv("Evr7Bak", "")
        End With

' Every failure jump lands here, so the busy label and cursor are restored whichever step stopped
' the chain.
EndSub:
        '調査中ラベル非表示
        With Me.EverBusyLabel
            .Visible = False : .Refresh()
        End With
        Me.Cursor = Cursors.Default
    End Sub

    '===============================================================================
    '   変換関係メニュー
    '===============================================================================
    Private Sub aCnv_Cnv(qKnd As String, qFolOld As String)

        'コンバージョン中ラベル表示
        With Me.ConvertingLabel
            ' Refresh makes the label visible before the synchronous aZzv_Main call holds the UI
            ' thread.
            .Visible = True : .Refresh()
        End With

        'コンバージョン
        ConversionJob.aZzv_Main(Me, StaStr1, StatusLabel, qKnd, qFolOld)

        'コンバージョン中ラベル非表示
        Me.ConvertingLabel.Visible = False

        AppState.a_Sleep(1)

        ' The form closes after every conversion run, whichever route started it.
        Me.Close()

    End Sub

    '   ********************************************
    '   *    オブジェクトプロパティ設定            *
    '   ********************************************
    Private Sub aCnv_Prp()

        'フォームの初期設定
        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)      'Form Style 設定

        'TOOLチップ設定
        AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        ' Product kind 2 shows the second tab and hides the first group's tab. Any other value,
        ' including 0, shows the first tab and hides the second group's tab. The height is fixed
        ' at 416 in both cases.
        With AppState.o0App
            Select Case .nKndPrd
                Case 2     '『顧客番』スカイユーザー
                    Me.TabCnv1.SelectedIndex = 1
                    Me.TabEvr1.Visible = False
                Case Else   '『顧客番』エバー（評価版＆製品版）ユーザー
                    Me.TabCnv1.SelectedIndex = 0
                    Me.TabSky1.Visible = False
            End Select
            'フォームの高さを変更
            Me.Height = 416
        End With

    End Sub

    '   ********************************************
    '   *    クラウドバックアップからの利用         *
    '   ********************************************
    Private Function bCnv_CldBak1() As Boolean

        'パラメータ宣言
        bCnv_CldBak1 = False                                                'パラメータ初期化(True=OK,False=NG)

        'ローカル変数宣言
        Dim ww_Eno1 As Integer = 0                                          '戻り値
        Dim ww_Msg1 As String = ""                                          'メッセージ（戻り値）
        Dim ww_RegMal As String = ""                                        'メールアドレス（戻り値）
        Dim ww_RegSty As String = ""                                        'パスワード（戻り値）

        ' The three inputs are read once here, and later edits to the text boxes do not affect
        ' this check.
        Dim ww_Mal As String = Me.TxtMalE.Text
        Dim ww_Nbx As String = Me.EverCustomerNoText.Text
        ' The customer number becomes a segment of the cloud URL and later of the FTP folder path.
        ' The check below rejects a value that contains / or \, or that is empty or only dots once
        ' dots are trimmed. For example, "12/3" and ".." fail, while "0123" passes.
        Dim ww_Pwd As String = Me.TxtPwdE.Text

        '顧客番号確認（バックアップフォルダー内の１つの名前）
        If ww_Nbx Like "*[/\]*" OrElse ww_Nbx.Trim("."c) = "" Then
            AppState.q0Msg = "『顧客番７』の顧客番号が正しくありません。" & vbNewLine & vbNewLine & "入力内容を確認し、再度実行してください。"
            AppState.q0Ttl = "■ 顧客番号相違 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
            Exit Function                                                   '戻り値=False
        End If

        'クラウド接続
        If RemoteMessageClient.bSky_GetXus3Cnv("https://www.vendor.example/kob7/evr/aco/" & ww_Nbx & ".sku", ww_RegSty, ww_RegMal, ww_Eno1, ww_Msg1) = False Then
            ' bSky_GetXus3Cnv looks up the record for this number and returns its stored password
            ' in ww_RegSty and its e-mail in ww_RegMal. On failure the error number is shown and
            ' False is returned.
            AppState.q0Msg = "クラウド接続で、エラー（" & ww_Eno1.ToString & "）がありました" & vbNewLine & vbNewLine & "入力内容を確認し、再度実行してください。"
            AppState.q0Ttl = "■ クラウドエラー ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 120, True)
            Exit Function                                                   '戻り値=False
        End If

        'パスワード確認
        If ww_Pwd <> ww_RegSty Then
            ' The comparison is plain string equality with no trimming, so a stray trailing space
            ' in the entered password makes the check fail.
            AppState.q0Msg = "『顧客番７』のパスワードが異なります。" & vbNewLine & vbNewLine & "入力内容を確認し、再度実行してください。"
            AppState.q0Ttl = "■ パスワード相違 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
            Exit Function                                                   '戻り値=False
        End If

        '登録メールアドレス確認
        If ww_Mal <> ww_RegMal Then
            ' The e-mail check works the same way and runs only after the password has matched.
            AppState.q0Msg = "『顧客番７』の登録メールアドレスが異なります。" & vbNewLine & vbNewLine & "入力内容を確認し、再度実行してください。"
            AppState.q0Ttl = "■ 登録メールアドレス相違 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
            Exit Function                                                   '戻り値=False
        End If

        ' True is reached only when the number format, the cloud lookup, the password and the
        ' e-mail all pass.
        bCnv_CldBak1 = True                                                 '戻り値

    End Function

    Private Function bCnv_CldBak2() As Boolean

        'パラメータ宣言
        bCnv_CldBak2 = False                                                'パラメータ初期化(True=OK,False=NG)

        'ローカル変数宣言
        Dim ww_Eno1 As Integer = 0
        Dim ww_M1 As Integer = 0                                            'Loop開始値
        Dim ww_M2 As Integer = 0                                            'loop用
        Dim ww_Cls As Integer = 0                                           'バックアップ方式
        Dim ww_Fil As String = ""
        Dim ww_Msg1 As String = ""
        Dim ww_PthSel As String = ""                                        '取得したファイルパス

        Dim ww_LooE As Integer = 30                                         '最大テレビールーパー値（通常30ぐらい）
        Dim ww_Knd As Integer = 1
        Dim ww_uid As String = "ftpuser"                                    'FTPアカウント
        Dim ww_pwd As String = "<FTP_PASSWORD>"                             'FTPパスワード
        ' The temporary folder is passed to a_FolDelMak before any download and again at ENd_Prc
        ' on failure. bCnv_CldBak3 then scans that same folder.
        Dim ww_Nbx As String = Me.EverCustomerNoText.Text

        'テンポラリーフォルダー設定
        AppState.a_FolDelMak(AppState.o0App.qFolTmp)

        '格納先
        ww_PthSel = "ftp://ftp.vendor.example/public_html/kob7/evr/bak/" & ww_Nbx & "/"

        'バックアップファイル名を取得
        Do
            ' This is the retry idiom used throughout. On failure, b_ErrRetry asks the user; True
            ' jumps to RTY_LST, which sits just before Loop, so the call repeats, and False leaves
            ' through ENd_Prc. Success reaches Exit Do.
            If AppState.b_WebFtpClp(ww_PthSel, ww_uid, ww_pwd, False, 1, ww_Fil, ww_Eno1, ww_Msg1) = False Then
                If MessageBoxHelper.b_ErrRetry(ww_Eno1, "クラウドエラー", ww_Msg1) = True Then
                    GoTo RTY_LST                                            'Retry
                Else
                    GoTo ENd_Prc                                            'Exit
                End If
            End If
            Exit Do
RTY_LST:
        Loop

        'ver2.0.0 バージョン確認
        If InStr(ww_Fil, "kob7x000.mdb.zip") > 0 Then
            ' The text b_WebFtpClp returned is searched for a marker file. If kob7x000.mdb.zip is
            ' found, the old layout is used and the loop starts at -2, so the .grp file and the
            ' template come before the data files.
            ww_Cls = 1                                                      'Old Version
            ww_M1 = -2                                                      '最小テレビールーパー(mdb)
        ElseIf InStr(ww_Fil, "kob7x000.zip") > 0 Then
            ' The newer layout starts at -1, so only the template comes before data files 000 to
            ' 030.
            ww_Cls = 2                                                      'New Version
            ww_M1 = -1                                                      '最小テレビールーパー(zip)
        Else
            'クラウドバックアップが不存在
            AppState.q0Msg = "『顧客番７エバー』のクラウドバックアップが見つかりませんでした。" _
                    & vbNewLine & vbNewLine & "（『顧客番７エバー』製品で クラウドバックアップを実行されていない場合、このメッセージが表示されます）"
            ' If neither marker name is present, no backup exists for this number, and nothing is
            ' downloaded.
            AppState.q0Ttl = "■ クラウドバックアップ不存在 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 120, True)
            GoTo ENd_Prc                                                    'Exit
        End If

        'バックアップからの『顧客番７』データ取り出し
        For ww_M2 = ww_M1 To ww_LooE
            ' Each index maps to one archive name. For the old layout, -2 gives kob7x.grp, -1
            ' gives kob7xtpl.mdb, and index 5 gives 1000+5 = "1005", which q_StrRit reduces to the
            ' three-digit number in kob7x005.mdb.
            Select Case ww_Cls                                              'ver2.0.0
                Case 1      '平成14年式                                       'ver2.0.0
                    Select Case ww_M2                                       'ver2.0.0
                        Case -2                                             'ver2.0.0
                            ww_Fil = "kob7x.grp"                            'ver2.0.0
                        Case -1                                             'ver2.0.0
                            ww_Fil = "kob7xtpl.mdb"                         'ver2.0.0
                        Case Else                                           'ver2.0.0
                            ww_Fil = "kob7x" & AppState.q_StrRit((1000 + ww_M2).ToString, 3, 0) & ".mdb"
                    End Select                                              'ver2.0.0

                ' In the newer layout only -1 is special (the template). Any other index gets a
                ' three-digit number with no .mdb part, so index 5 gives kob7x005.
                Case 2      '最新方式                                         'ver2.0.0
                    If ww_M2 = -1 Then                                      'ver2.0.0
                        '前のバージョン                                        'ver2.0.0
                        ww_M2 = -1                                          'ver2.0.0
                        ww_Fil = "kob7xtpl"                                 'ver2.0.0
                    Else                                                    'ver2.0.0
                        ww_Fil = "kob7x" & AppState.q_StrRit((1000 + ww_M2).ToString, 3, 0)
                    End If                                                  'ver2.0.0
            End Select                                                      'ver2.0.0

            ' Appended for both layouts, so index 5 becomes kob7x005.mdb.zip in the old layout and
            ' kob7x005.zip in the newer one.
            ww_Fil = ww_Fil & ".zip"

            ' Each archive from the lower bound up to 30 uses the same retry idiom. If the user
            ' declines a retry for any single file, the whole function returns False.
            Do
                'Ftp読み込み
                If RemoteMessageClient.bSky_DwlFilEch(ww_Knd, ww_PthSel, AppState.o0App.qFolTmp, ww_Fil, ww_Eno1, ww_Msg1) = False Then
                    If MessageBoxHelper.b_ErrRetry(ww_Eno1, "クラウドエラー", ww_Msg1) = True Then
                        GoTo RTY_DWL                                        'Retry
                    Else
                        GoTo ENd_Prc                                        'Exit
                    End If
                End If
                Exit Do
RTY_DWL:
            Loop

        Next ww_M2

        ' True is set only after every index in the range has downloaded.
        bCnv_CldBak2 = True                                                 '戻り値

' Both success and failure pass here, so the temporary folder is reset only when the flag is still
' False.
ENd_Prc:
        'Errの時の後処理
        If bCnv_CldBak2 = False Then
            AppState.a_FolDelMak(AppState.o0App.qFolTmp)
        End If

    End Function

    Private Function bCnv_CldBak3() As Boolean

        'パラメータ宣言
        bCnv_CldBak3 = False                                                'パラメータ初期化(True=OK,False=NG)

        'ローカル変数定義
        Dim ww_Eno1 As Integer = 0
        Dim ww_Cnt As Integer = 0                                           '取得ファイル数
        Dim ww_Msg As String = ""
        ' Starts with one slot. b_Dir3 reports the matching kob7x* files in the temporary folder
        ' through ww_Cnt and ww_Fil, and both are passed on to the extractor unchanged.
        Dim ww_Fil(0) As String                                             '取得ファイル名(ZIPファイル)

        'テンポラリーフォルダーのファイルを取得
        Do
            If AppState.b_Dir3(AppState.o0App.qFolTmp & "kob7x*.*", ww_Cnt, ww_Fil, ww_Eno1, ww_Msg) = False Then
                If MessageBoxHelper.b_ErrRetry(ww_Eno1, "ファイルエラー", ww_Msg) = True Then
                    GoTo RTY_DIR
                Else
                    GoTo ENd_Prc                                            'Exit
                End If
            End If
            Exit Do
RTY_DIR:
        Loop

        'ver2.0.0 解凍
        Do
            ' Extracts the listed archives into the same temporary folder, using the same
            ' ask-and-retry pattern as the directory scan.
            If ZipExporter.bXc1_ZipFilExp(ww_Cnt, ww_Fil, AppState.o0App.qFolTmp, "<ZIP_PASSWORD>", ww_Eno1, ww_Msg) = False Then
                If MessageBoxHelper.b_ErrRetry(ww_Eno1, "ファイルエラー", ww_Msg) = True Then
                    GoTo RTY_ZIP
                Else
                    GoTo ENd_Prc                                            'Exit
                End If
            End If
            Exit Do
RTY_ZIP:
        Loop

        ' Reached only when the scan and the extraction both succeed; an exit declined at either
        ' step skips it.
        bCnv_CldBak3 = True

ENd_Prc:
    End Function

    '   ********************************************
    '   *  『顧客番５』バージョン確認              *............ver2.0.0
    '   ********************************************
    Private Function nCnv_Cnv5(qFolRef As String) As Integer

        'パラメータ宣言
        nCnv_Cnv5 = 0                                                       'パラメータ初期化(0=NG,1=OK)

        'ローカル変数宣言
        Dim wwExs5 As Boolean = False                                       'ファイル存在確認
        Dim wwEno1 As Integer = 0
        Dim wwMs1 As String = ""
        ' qFolRef must already end with a path separator, because the file name is appended
        ' directly. aCnv_FolRef ensures this with q_AddYen.
        Dim ww_Fil As String = qFolRef & "kob5x000.mdb"

        'ファイル存在確認
        If AppState.b_Dir1(ww_Fil, wwExs5, wwEno1, wwMs1) = True Then
            ' Returns 1 only when b_Dir1 succeeds and reports the file as present. A failed b_Dir1
            ' call yields 0, the same as a missing file.
            If wwExs5 = True Then nCnv_Cnv5 = 1 : GoTo EndSub
        End If

EndSub:

    End Function

    '   ********************************************
    '   *  『顧客番６』バージョン確認　Return　2=Zip  *............ver2.0.0
    '   ********************************************
    Private Function nCnv_Cnv6(qFolRef As String) As Integer

        'パラメータ宣言
        nCnv_Cnv6 = 0                                                       'パラメータ初期化(0=NG,1=OK)

        'ローカル変数宣言
        Dim wwExs6 As Boolean = False                                       'ファイル存在確認
        Dim wwEno1 As Integer = 0
        Dim wwMs1 As String = ""
        ' The .mdb file is checked first and gives 1. Only when it is absent is kob6x000.zip
        ' tried, which gives 2. If neither is found, the result is 0.
        Dim ww_Fil As String = qFolRef & "kob6x000.mdb"

        'ファイル存在確認(mdb ファイル)
        If AppState.b_Dir1(ww_Fil, wwExs6, wwEno1, wwMs1) = True Then
            If wwExs6 = True Then nCnv_Cnv6 = 1 : GoTo EndSub
        End If

        'ファイル存在確認(Zip ファイル)
        ww_Fil = qFolRef & "kob6x000.zip"
        ' The error outputs are cleared so that values from the first probe do not carry into the
        ' second.
        wwEno1 = 0
        wwMs1 = ""
        If AppState.b_Dir1(ww_Fil, wwExs6, wwEno1, wwMs1) = True Then
            If wwExs6 = True Then nCnv_Cnv6 = 2                             'Zipフォルダー
        End If

EndSub:

    End Function

    '   ********************************************
    '   *  『顧客番７』バージョン確認　Return　2=Zip  *............ver2.0.0
    '   ********************************************
    Private Function nCnv_Cnv7(qFolRef As String) As Integer

        'パラメータ宣言
        nCnv_Cnv7 = 0                                                       'パラメータ初期化(0=NG,1=OK)

        'ローカル変数宣言
        Dim wwExs7 As Boolean = False                                       'ファイル存在確認
        Dim wwEno1 As Integer = 0
        Dim wwMs1 As String = ""
        Dim ww_Fil As String = qFolRef & "kob7x000.mdb"

        'ファイル存在確認(mdb ファイル)
        If AppState.b_Dir1(ww_Fil, wwExs7, wwEno1, wwMs1) = True Then
            If wwExs7 = True Then nCnv_Cnv7 = 1 : GoTo EndSub
        End If

        'ファイル存在確認(Zip ファイル)
        ww_Fil = qFolRef & "kob7x000.mdb.zip"
        wwEno1 = 0
        wwMs1 = ""
        If AppState.b_Dir1(ww_Fil, wwExs7, wwEno1, wwMs1) = True Then
            If wwExs7 = True Then nCnv_Cnv7 = 2                             'Zipフォルダー
        End If

EndSub:

    End Function

    '   ********************************************
    '   *  このPC『顧客番７』データから利用         *
    '   ********************************************
    Private Sub aCnv_Lcl7()

        Dim ww_Nbx As String = ""
        Dim ww_Pwd As String = ""               'v7.0.9 ⑯

        'レジストリより取得
        AppState.b0Dmy = AppState.b_Reg(1, "kob7", "zzz", "app", ww_Nbx, 0, "")    'レジストリー読み込み
        ' The second registry read happens only when the first value is non-empty, and it
        ' overwrites ww_Nbx. The value decoded by q_PwdDec is then shown as the source folder in
        ' the prompt and passed to aCnv_Cnv as the folder.
        If ww_Nbx <> "" Then
            AppState.b0Dmy = AppState.b_Reg(1, "kob7", "app", "fol", ww_Nbx, 0, "")    'レジストリー読み込み
            ww_Pwd = AppState.q_PwdDec(2, ww_Nbx, False)                   'v8.0.1 ⑤パスワード保存もこのレベルから復号化を行う
        End If

        '該当ボリュームが存在しないとき
        If ww_Pwd = "" Then                                                 'v7.0.9 ⑯
            ' An empty result covers both a missing first registry value and an empty decoded
            ' value.
            AppState.q0Msg = "このPCに 『顧客番７』が存在しませんでした。"
            AppState.q0Ttl = "■ コンバージョン ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
            Exit Sub
        End If

        '確認メッセージ
        AppState.q0Msg = "次のフォルダーから コンバージョン（データ変換）を開始します。" & vbNewLine & ww_Pwd & vbNewLine & vbNewLine & "コンバージョンを実行してよろしいですか？"
        AppState.q0Ttl = "■ コンバージョン ■"
        ' Only a return of 1 starts the "Evr7Cpy" conversion; any other result exits with nothing
        ' changed.
        If MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) <> 1 Then
            Exit Sub
        End If

        'コンバージョン
        aCnv_Cnv("Evr7Cpy", ww_Pwd)

    End Sub

    '   ********************************************
    '   *    旧『顧客番』フォルダー指定            *
    '   ********************************************
    Private Sub aCnv_FolRef()

        '戻り値宣言
        Dim wwFolOld As String = ""                                         '旧顧客番のフォルダ
        Dim wwVerFol As String = ""                                         'ファイル同定

        ' Repeats the folder prompt until a folder with recognised data is chosen or the user
        ' cancels.
        Do
            'フォルダーの参照先を取得（フォルダー入力後直ぐ実行の必要があり）
            AppState.q0Msg = "旧『顧客番』の存在するフォルダーを指定してください。" & vbNewLine & "（コンバージョンは、通常は最初一回のみ実行します）" _
                    & vbNewLine & "≪コンバージョン対象バージョン：5.0以降≫"
            ' An empty return means the picker was cancelled, and the routine ends without
            ' converting.
            wwFolOld = AppState.q_FolRef(AppState.q0Msg, "", False)
            'キャンセルされた場合　処理終了
            If wwFolOld = "" Then
                GoTo EndSub
            End If

            'フォルダーの指定方法
            wwFolOld = AppState.q_AddYen(wwFolOld)                          'フォルダーがディスクドライブルート場合にYen付加

            '『顧客番』バージョン
            Select Case nCnv_Cnv7(wwFolOld)                                 'ver2.0.0
                ' The probes run newest first, and the first match wins. A folder that holds both
                ' kob7x000.mdb and kob6x000.mdb is treated as "Evr7Mdb".
                Case 1      '『顧客番７』Evr７.1以降 ....................... ver2.0.0
                    wwVerFol = "Evr7Mdb"                                    'ver2.0.0
                Case 2      '『顧客番７』Zip............................... ver2.0.0
                    wwVerFol = "Evr7Zip"                                    'ver2.0.0
                Case Else                                                   'ver2.0.0
                    Select Case nCnv_Cnv6(wwFolOld)                         'ver2.0.0
                        Case 1      '『顧客番６』Evr６.1                    'ver2.0.0
                            wwVerFol = "Evr6Mdb"                            'ver2.0.0
                        Case 2      '『顧客番６』Zip......................... ver2.0.0
                            wwVerFol = "Evr6Zip"                            'ver2.0.0
                        Case Else                                           'ver2.0.0
                            Select Case nCnv_Cnv5(wwFolOld)                 'ver2.0.0
                                Case 1      '『顧客番５』                   'ver2.0.0
                                    wwVerFol = "Evr5Mdb"                    'ver2.0.0
                                Case Else                                   'ver2.0.0
                                    '該当ボリュームが存在しないとき
                                    AppState.q0Msg = "指定した「" & wwFolOld & "」フォルダーには、旧『顧客番』のファイルが存在しません。" _
                                            & vbNewLine & vbNewLine & "もう一度、旧『顧客番』の存在するフォルダーを指定しますか？"
                                    AppState.q0Ttl = "■ コンバージョン ■"
                                    ' Answering 1 jumps to AAA, just before Loop, so the folder
                                    ' prompt is shown again. Any other answer ends the routine.
                                    If MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) <> 1 Then
                                        GoTo EndSub
                                    End If
                                    '再度フォルダー参照
                                    GoTo AAA
                            End Select                                      'ver2.0.0
                    End Select                                              'ver2.0.0
            End Select                                                      'ver2.0.0

            ' Reached only after wwVerFol has been given a kind code.
            Exit Do
AAA:
        Loop

        Dim wwMsg As String
        wwMsg = "指定した「" & wwFolOld & "」フォルダーのデータを、コンバージョン（『顧客番８』データ変換）します。" & vbNewLine & vbNewLine & "実行してよろしいですか？"
        '確認メッセージ
        AppState.q0Msg = wwMsg
        AppState.q0Ttl = "■ コンバージョン ■"
        ' This last confirmation shows the folder with its trailing separator, which is the same
        ' string that is passed to the conversion.
        If MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) <> 1 Then GoTo EndSub

        'コンバージョン
        aCnv_Cnv(wwVerFol, wwFolOld)                                        '選択されたコンバージョン

' Every cancellation on this route ends here, and no conversion runs.
EndSub:
    End Sub

End Class
