' Holds the main window's event handlers: ribbon clicks, buttons and keyboard shortcuts each hand
' off to a mode switch, to a dialog opened through DialogRouter.DispatchByCode with a short code,
' or to a shared routine such as SaveRecords, PrintRecords or aZzc_NavMov. On Shown the form shows
' the cached aab1 and aah1 dialogs, switches to "aas", restores the stored window placement and
' loads the aas sheet, and it closes itself with FlowState "abt" if that load fails. Shortcuts
' read the shared AaaKind value, so one key can act differently in "aas" than in other modes.
' Closing the form, SaveAsButton and BtnAas1 go through ConfirmSaveChanges first, so unsaved edits
' can block them.
Imports C1.Win.C1Ribbon                             ' ☆ｴｽｶﾚｰｼｮﾝｴﾗｰ回避

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '☆ 画面切り替え
    Public Sub SwitchMode(qKnd As String)
        ' Stays empty only until the Select below runs, because every branch assigns it.
        Dim qNxt As String = ""

        ' Guard: when the result sheet of the cached aas1 dialog has zero rows, no mode is
        ' resolved and UpdateModeControls is not called, so every mode switch stops here,
        ' including a switch back to "aas".
        If DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount = 0 Then
            q0Msg = "処理する行がありません。" & vbCrLf & vbCrLf &
                    "行を新規作成するか、条件検索実行中の場合は それを解除してください。"
            q0Ttl = "■ 行非存在 ■"
            ' The message-box return value goes into n0Dmy and is not read here; the numeric
            ' arguments are passed through unchanged.
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            Exit Sub
        End If

        ' An empty qKnd takes the start mode from IniData.ComboStartAax: 2 gives "aah" and any
        ' other value, such as 0 or 1, gives "aab". A non-empty code such as "aas" passes through
        ' unchanged.
        Select Case qKnd
            Case ""
                Select Case IniData.ComboStartAax
                    Case 2
                        qNxt = "aah"
                    Case Else
                        qNxt = "aab"
                End Select
            Case Else
                qNxt = qKnd
        End Select

        ' Only the resolved code reaches UpdateModeControls, never an empty string.
        Call UpdateModeControls(qNxt)
    End Sub

    ''' <summary>
    ''' Runs on every close, including Me.Close from the load-failure path in Shown and from the
    ''' "mvh" check after the mvh1 dialog. The save check comes first so that aAaa_SetDat never runs
    ''' for a close that gets cancelled.
    ''' </summary>
    Private Sub aaa1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '* 変更中のときは終了を止める--------------------------------------------------------------
        If ConfirmSaveChanges() = False Then
            ' Setting Cancel leaves the form open with its current state untouched.
            e.Cancel = True             '終了を止めて戻る
            Exit Sub
        End If
        '* 一覧選択確定の場合は、選択行番号を保持---------------------------------------------------
        Call aAaa_SetDat()
    End Sub

    ''' <summary>
    ''' Modifier flags are read once from the event args, so each branch tests the same
    ''' Shift/Ctrl/Alt snapshot. bAlt is captured, but no branch below reads it.
    ''' </summary>
    Private Sub aaa1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim bShf As Boolean = False
        Dim bCtl As Boolean = False
        Dim bAlt As Boolean = False

        With e
            bShf = .Shift
            bCtl = .Control
            bAlt = .Alt

            ' F11 and F12 go through PerformClick, so they follow the same handler path as a mouse
            ' click, including the ConfirmSaveChanges check in BtnAas1_Click.
            Select Case .KeyCode
                Case Keys.F11
                    Call BtnAas1.PerformClick()         '一覧項目選択

                Case Keys.F12
                    If bShf = True Then
                        Call AahButton.PerformClick()   '履歴入力
                    Else
                        Call AabButton.PerformClick()   '一覧項目入力
                    End If

                '- 検索系------------------------------------------------------------------------------------------
                Case Keys.F
                    ' A plain F without Ctrl matches this case and does nothing. Ctrl+F calls
                    ' FindRecords(True), and F3 further down calls FindRecords(False). The ribbon
                    ' find buttons call FindText instead.
                    If bCtl = True Then
                        Call FindRecords(True)          '項目検索
                    End If

                Case Keys.F1
                    ' The help topic is chosen from the name of the active MDI child of the cached
                    ' aaa1 dialog, not from this form's own name.
                    Call ShowHelp(DialogRouter.CachedAaa1Dialog, DialogRouter.CachedAaa1Dialog.ActiveMdiChild.Name)         'ヘルプ

                Case Keys.F2
                    ' Group change needs all three conditions: "aas" mode, a GroupLimit above 1
                    ' and not offline. For example, GroupLimit = 1 makes F2 do nothing, whereas
                    ' GroupButton calls ChangeGroup with no checks.
                    If AaaKind = "aas" And o1Max.GroupLimit > 1 And o0App.bOfflin = False Then
                        Call ChangeGroup()              'グループ選択
                    End If

                Case Keys.F3
                    Call FindRecords(False)

                ' F4 runs FindQuickSearch only in "aas" mode; in any other mode the key does
                ' nothing.
                Case Keys.F4
                    If AaaKind = "aas" Then
                        Call FindQuickSearch()
                    End If

                Case Keys.F5
                    ' F5 works only outside "aas" mode and uses the same selector 1 as MiscButton.
                    If AaaKind <> "aas" Then
                        Call RunMasterFunction(1)
                    End If

                ' Ctrl is tested before Shift, so Ctrl+Shift+F6 takes the postal-code branch. Once
                ' the Ctrl branch is entered, the others are skipped: in "aas" mode Ctrl+F6 does
                ' nothing, and only F6 without Ctrl or Shift dispatches "sch1".
                Case Keys.F6
                    If bCtl = True Then
                        If Features.bZipAdr = True AndAlso AaaKind = "aab" Then
                            Call aZzc_ZipAdr(1, 1)      '郵便番号変換
                        End If
                    ElseIf bShf = True Then
                        If Features.bZipAdr = True AndAlso AaaKind = "aab" Then
                            Call aZzc_ZipAdr(1, 2)      '住所変換
                        End If
                    ElseIf AaaKind = "aas" Then
                        Call DialogRouter.DispatchByCode("sch1")
                    End If

                Case Keys.I
                    If bCtl = True AndAlso Features.ScheduleEnabled = True AndAlso AaaKind = "aas" Then
                        Call RunScheduledNotice(1)
                    End If

                Case Keys.J
                    If bCtl = True AndAlso Features.ScheduleEnabled = True AndAlso AaaKind = "aas" Then
                        Call RunScheduledNotice(2)
                    End If

                Case Keys.K
                    ' Ctrl+K is honoured only when o0App.qCst equals "x21"; for any other value
                    ' the key does nothing in every mode.
                    If o0App.qCst = "x21" Then
                        If bCtl = True AndAlso AaaKind = "aas" Then
                            Call ClearFilter(True, "絞り込みを解除します。", True)
                        End If
                    End If

                Case Keys.N
                    ' Ctrl+N creates a record only in "aas" mode; NewButton calls CreateNewRecord
                    ' with no mode check.
                    If bCtl = True And AaaKind = "aas" Then
                        Call CreateNewRecord()
                    End If

                Case Keys.P
                    If AaaKind = "aas" Then
                        ' Ctrl+Shift is tested before Ctrl alone, so Ctrl+Shift+P gives preview
                        ' (12) rather than print (11). Shift+P and a bare P do nothing.
                        If bCtl = True And bShf = True Then
                            Call PrintRecords(12)           'プレビュー
                        ElseIf bCtl = True Then
                            Call PrintRecords(11)           '印刷
                        End If
                    End If

                Case Keys.S
                    ' File save by shortcut is limited to modes other than "aas", the reverse of
                    ' the Ctrl+N and Ctrl+P rules.
                    If bCtl = True And AaaKind <> "aas" Then
                        Call SaveRecords()                  'ファイル保存
                    End If

                ' These keys match a case but run nothing, so they behave like unlisted keys while
                ' still being caught by the Select.
                Case Keys.G

                Case Keys.H

                Case Keys.L

                Case Keys.M

                Case Keys.O

                Case Keys.F7

                Case Keys.F8

                Case Keys.F9

                Case Keys.F10

            End Select
        End With
    End Sub

    ''' <summary>
    ''' The three start-up calls run in this order before Shown fires; the aas sheet is not loaded
    ''' until aaa1_Shown.
    ''' </summary>
    Private Sub aaa1_Load(sender As Object, e As EventArgs) Handles Me.Load
        '* 非表示の場合の処理（初期非表示　他）---------------------------------------------------
        Call a_FrmHid(Me, True)
        '* 開始時処理（デーブル範囲設定／初期値設定）---------------------------------------------
        Call RefreshStatusPictures()
        '* 初期処理（デフォルト値処理）-----------------------------------------------------------
        Call DockChildForms()
    End Sub

#Region "開始時処理"
    ''' <summary>
    ''' Start-up sequence that depends on the Load steps above: it sets the window mode and bounds,
    ''' then loads the list data, and shows the clock last.
    ''' </summary>
    Private Sub aaa1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim bRet As Boolean = False

        '*表示 Last更新 事務所　選択１０件リスト
        DialogRouter.CachedAab1Dialog.Visible = True
        ' Both cached dialogs are made visible before the mode switch below, so UpdateModeControls
        ' finds them already shown.
        DialogRouter.CachedAah1Dialog.Visible = True
        '* 一覧選択画面にて 開始
        Call UpdateModeControls("aas")
        '* 開始時サイズ設定-----------------------------------------------------------------------
        Select Case o0App.nMdiWin
            ' An nMdiWin of 1 opens the window in the normal state and any other value maximizes
            ' it. The stored left, top, width and height are applied afterwards in both cases.
            Case 1
                Me.WindowState = FormWindowState.Normal
            Case Else
                Me.WindowState = FormWindowState.Maximized
        End Select
        Me.Left = o0App.nMdiLft
        Me.Top = o0App.nMdiTop
        Me.Width = o0App.nMdiWid
        Me.Height = o0App.nMdiHei
        '* 開始時：グループ表示（クライアント有りＶｅｒの場合）---------------------------------------
        With o0App
            If .nKndPaid = 1 And .bOfflin = False Then
                ' The group caption is indexed into q0GrpA by the current group number. It is set
                ' only when nKndPaid = 1 and the application is online, so otherwise the label
                ' keeps its designer text.
                Me.GroupLabel.Text = q0GrpA(o0App.nGrpNow)
            End If
        End With
        '* 開始時処理 連続処理（ 一覧データロード ）-----------------------------------------------
        DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount = 0
        ' The sheet is emptied first so the load starts from zero rows. LoadAasSheet receives -1,
        ' 0, the current group and True. On success the ribbon moves to tab index 1; on failure
        ' FlowState becomes "abt" and Close raises FormClosing, which still runs
        ' ConfirmSaveChanges.
        bRet = LoadAasSheet(-1, 0, o0App.nGrpNow, True)
        If bRet = True Then
            Me.MainRibbon.SelectedTabIndex = 1         '一覧選択タブ
        Else
            FlowState = "abt"
            Me.Close()
        End If
        ' Runs on both branches, so the cursor is reset even after a failed load.
        Me.Cursor = Cursors.Default

        '*タイマー：日時表示---------------------------------------------------------------------
        Call CheckMaintenance(ClockLabel, ClockTimer)
    End Sub

    ''' <summary>
    ''' Repeats the call made at the end of aaa1_Shown, so ClockLabel is filled once at start-up and
    ''' then again on each ClockTimer tick.
    ''' </summary>
    Private Sub TmrMnt1_Tick(sender As Object, e As EventArgs) Handles ClockTimer.Tick
        Call CheckMaintenance(ClockLabel, ClockTimer)
    End Sub
#End Region

    '--------------------------------------------------------------------------------------------------
    '     クリック イベント
    '--------------------------------------------------------------------------------------------------
    '　一覧選択
    Private Sub RxbAasA_Click(sender As Object, e As EventArgs) Handles SaveAsButton.Click
        '一覧選択　未変更の場合の処理
        If ConfirmSaveChanges() = True Then
            ' The switch back to "aas" goes through the cached aaa1 dialog and only happens after
            ' ConfirmSaveChanges returns True.
            Call DialogRouter.CachedAaa1Dialog.SwitchMode("aas")
        End If
    End Sub
    '　一覧表示
    Private Sub RxbAabA_Click(sender As Object, e As EventArgs) Handles OpenButton.Click
        '一覧表示
        Call DialogRouter.CachedAaa1Dialog.SwitchMode("aab")
    End Sub
    '　履歴表示
    Private Sub RxbAahA_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        '　履歴表示
        Call DialogRouter.CachedAaa1Dialog.SwitchMode("aah")
    End Sub
    'ファイル：保存
    Private Sub RxbSveB_Click(sender As Object, e As EventArgs) Handles SaveButton2.Click
        Call SaveRecords()
    End Sub
    'ファイル：印刷
    Private Sub RxbPrnB_Click(sender As Object, e As EventArgs) Handles PrintButton.Click
        ' Selector 11 here and 12 below are the same values that Ctrl+P and Ctrl+Shift+P pass.
        Call PrintRecords(11)              '印刷
    End Sub
    'ファイル：プレビュー
    Private Sub RxbPrvB_Click(sender As Object, e As EventArgs) Handles PrintPreviewButton.Click
        Call PrintRecords(12)              'プレビュー
    End Sub
    'グループ選択
    Private Sub RxbGrpB_Click(sender As Object, e As EventArgs) Handles GroupButton.Click
        Call ChangeGroup()              'グループ選択
    End Sub
    '新規作成
    Private Sub RxbNewB_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        Call CreateNewRecord()
    End Sub
    'フォルダー：コピー
    Private Sub RxbFcpB_Click(sender As Object, e As EventArgs) Handles FileCopyButton.Click
        Call CopyDataFile()
    End Sub
    'フォルダー：移動
    Private Sub RxbFmvB_Click(sender As Object, e As EventArgs) Handles FileMoveButton.Click
        Call MoveDataFile()
    End Sub
    'フォルダー：削除
    Private Sub RxbFdlB_Click(sender As Object, e As EventArgs) Handles FileDeleteButton.Click
        Call aZzc_FilDel()
    End Sub
    'フィルター
    Private Sub RxcFlxB_TextChanged(sender As Object, e As EventArgs) Handles FileComboBox.TextChanged
        ' Fires on every change of the combo text, including each typed character, so the
        ' file-list command runs once per keystroke.
        Call RunFileListCommand(FileComboBox.Text)         '２．一覧フィルター
    End Sub
    'テンプレート新規作成
    Private Sub RxbTpnB_Click(sender As Object, e As EventArgs) Handles TemplateButton.Click
        Call RunTemplateCommand("new")                '新規テンプレート作成
    End Sub
    'テンプレート保存
    Private Sub RxbTpsB_Click(sender As Object, e As EventArgs) Handles SaveTemplateButton.Click
        Call RunTemplateCommand("sve")                    'テンプレート保存
    End Sub

    '一覧　エクスポート（空白を正常文字として脱字文字変換）
    Private Sub RxbDesB_Click(sender As Object, e As EventArgs) Handles DesignButton.Click
        ' The notice is shown before the transfer starts. RunTransfer selector 12 is used for list
        ' export, 21 for history import and 22 for history export.
        q0Msg = "「一覧選択」エクスポートは、文字36列分／日付12列分／数値12列分／" &
                "チェック12列分のデータの合計72列分（及び、指定があれば 履歴情報や更新日）を" &
                "（順序を変更することなく）エクスポートします。" & vbNewLine & vbNewLine &
                "なお トラブル回避のため、フィールド区切り記号：タブ区切り、" &
                "データ区切り記号：なし、の固定書式です。"
        q0Ttl = "■ 「一覧選択」エクスポート ■"
        n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)

        Call RunTransfer(12)
    End Sub
    '履歴　インポート（数値以外に記号があるとNGﾃﾞｰﾀ）---------------------------------------
    Private Sub RxbDihB_Click(sender As Object, e As EventArgs) Handles IncreaseIndentButton.Click
        q0Msg = "「履歴入力」インポートは、チェック／日付／文字4列分／数値のデータの合計7列分をインポートします。" & vbNewLine &
                "（最大履歴行数を超える場合は、最大数までインポートします。また エラーデータはスキップします）" & vbNewLine & vbNewLine &
                "なお トラブル回避のため、フィールド区切り記号：タブ区切り、" &
                "データ区切り記号：なし、の固定書式です。" & vbNewLine & vbNewLine & vbNewLine &
                "次のファイル選択ダイアログで、インポートファイルを選択してください。"
        q0Ttl = "■ 「履歴入力」インポート ■"
        n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)

        ' The import notice tells the user that a file dialog follows; choosing the file is left
        ' to RunTransfer(21).
        Call RunTransfer(21)
    End Sub
    '履歴　エクスポート
    Private Sub RxbDehB_Click(sender As Object, e As EventArgs) Handles DecreaseIndentButton.Click
        q0Msg = "「履歴入力」エクスポートは、チェック／日付／文字4列分／数値／累積数値のデータの合計8列分を" &
                "（順序を変更することなく）エクスポートします。" & vbNewLine & vbNewLine &
                "なお トラブル回避のため、フィールド区切り記号：タブ区切り、" &
                "データ区切り記号：なし、の固定書式です。"
        q0Ttl = "■ 「履歴入力」エクスポート ■"
        n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)

        ' This export notice lists one more column than the import, the cumulative numeric value.
        Call RunTransfer(22)
    End Sub
    '検索順　<
    Private Sub RxbFndB_Click(sender As Object, e As EventArgs) Handles FindButton.Click
        ' These buttons use FindText, while the keyboard search uses FindRecords with the same
        ' True and False directions.
        Call FindText(True)          '項目検索<
    End Sub
    '検索順　>
    Private Sub RxbFneB_Click(sender As Object, e As EventArgs) Handles FindNextButton.Click
        Call FindText(False)         '項目検索>
    End Sub
    '一覧　選択 絞り込み
    Private Sub RxbSchF_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        Call DialogRouter.DispatchByCode("sch1")
    End Sub
    '一覧　選択　一括変更
    Private Sub RxbChgF_Click(sender As Object, e As EventArgs) Handles ChangeFileButton.Click
        Call DialogRouter.DispatchByCode("chg1")         '一括変更
    End Sub
    '郵便	事務所　郵便番号１－７桁　変換
    Private Sub RxbZz1F_Click(sender As Object, e As EventArgs) Handles ZipAllButton.Click
        ' Focus moves to the ribbon first and then to the aab1 spread, so the spread holds focus
        ' when the conversion runs. Unlike Ctrl+F6 and Shift+F6, these buttons do not check
        ' Features.bZipAdr or AaaKind.
        Me.MainRibbon.Focus()
        Call DialogRouter.CachedAab1Dialog.MainSpread.Focus()
        Call aZzc_ZipAdr(1, 1)      '郵便番号変換 １行１郵便番号
    End Sub
    '郵便	事務所　住所１－７桁　変換
    Private Sub RxbZa1F_Click(sender As Object, e As EventArgs) Handles ZipAddButton.Click
        Me.MainRibbon.Focus()
        Call DialogRouter.CachedAab1Dialog.MainSpread.Focus()
        Call aZzc_ZipAdr(1, 2)      '住所変換 １行１郵便番号
    End Sub

    '郵便　１－７桁　変換
    Private Sub RxbZz2F_Click(sender As Object, e As EventArgs) Handles FindButton2.Click
        ' The first argument is 2 here and below, and 1 in the two handlers above. The second
        ' argument selects postal code (1) or address (2), as in the F6 shortcuts.
        Me.MainRibbon.Focus()
        Call DialogRouter.CachedAab1Dialog.MainSpread.Focus()
        Call aZzc_ZipAdr(2, 1)      '郵便番号変換
    End Sub
    '住所　１－７桁　変換
    Private Sub RxbZa2F_Click(sender As Object, e As EventArgs) Handles FindNextButton2.Click
        Me.MainRibbon.Focus()
        Call DialogRouter.CachedAab1Dialog.MainSpread.Focus()
        Call aZzc_ZipAdr(2, 2)      '住所変換
    End Sub
    '郵便　個別入力　メール送信
    Private Sub RxbMalF_Click(sender As Object, e As EventArgs) Handles MailButton.Click
        Call OpenMailer()
    End Sub
    '郵便　事務所入力　メール送信
    Private Sub RxbMlxF_Click(sender As Object, e As EventArgs) Handles MailExportButton.Click
        Call OpenCustomMailer()
    End Sub
    '郵便　ＨＰ参照
    Private Sub RxbBrwF_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Call OpenUrlInBrowser()
    End Sub
    '郵便　月別表参照
    Private Sub RxbMlyF_Click(sender As Object, e As EventArgs) Handles ShareFileButton.Click
        Call DialogRouter.DispatchByCode("mly1")       '事務所月別一覧
    End Sub
    '一覧　作成メニュー／選択
    Private Sub RxbMscM_Click(sender As Object, e As EventArgs) Handles MiscButton.Click
        ' Selectors 1, 2 and 3 go to RunMasterFunction; selector 1 is shared with the F5 shortcut.
        Call RunMasterFunction(1)          '一覧作成　選択
    End Sub
    '一覧　作成メニュー／連続
    Private Sub RxbMsrM_Click(sender As Object, e As EventArgs) Handles MiscRestoreButton.Click
        Call RunMasterFunction(2)          '一覧作成　連続
    End Sub
    '一覧　作成メニュー／一括
    Private Sub RxbMseM_Click(sender As Object, e As EventArgs) Handles MiscSendButton.Click
        Call RunMasterFunction(3)          '一覧作成　一括
    End Sub
    '事務所一覧　一括処理メニュー／ＨＰ参照（ファイル管理名）を含む文字参照
    Private Sub RxbOboM_Click(sender As Object, e As EventArgs) Handles OpenMediaButton.Click
        Call DialogRouter.DispatchByCode("obo1")     '事務所一覧　一括処理
    End Sub

    '英数字ファイル登録
    Private Sub RxbExtM_Click(sender As Object, e As EventArgs) Handles ExtractMediaButton.Click
        Call DialogRouter.DispatchByCode("xpd1")          '英数字ファイル登録(エクスプローラー選択)
    End Sub
    '　　イメージ登録
    Private Sub RxbImgM_Click(sender As Object, e As EventArgs) Handles ExportImageButton.Click
        Call DialogRouter.DispatchByCode("img1")       'イメージファイル登録
    End Sub
    '　　ＰＤＦ登録
    Private Sub RxbPdfM_Click(sender As Object, e As EventArgs) Handles ExportPdfButton2.Click
        Call DialogRouter.DispatchByCode("pdf1")       'PDFファイル登録
    End Sub
    '　　フォルダー：全件Dir取得
    Private Sub RxbFolA_Click(sender As Object, e As EventArgs) Handles AddFolderButton.Click
        ' Both folder buttons pass this form and differ only in the selector, 1 or 2.
        Call OpenFolder(Me, 1)       '項目指定　領域選択　該当フォルダ作成⇒フォルダ選択
    End Sub
    '　　フォルダー：指定Dir展開
    Private Sub RxbFolD_Click(sender As Object, e As EventArgs) Handles DeleteFolderButton.Click
        Call OpenFolder(Me, 2)       '項目指定　領域選択　該当フォルダ作成⇒フォルダ選択
    End Sub
    '　　バックアプ（クラウドバックアップ／ミラーリング）
    Private Sub RxbEvrB_Click(sender As Object, e As EventArgs) Handles BackupButton.Click
        Call RunCloudBackup()           '現在のログデータバックアップ化
    End Sub

    '　　全国電話データ
    Private Sub RxbEleM_Click(sender As Object, e As EventArgs) Handles ElementButton.Click
        '全国電話データ表示
        Select Case AaaKind
            ' In "aas" mode the search name is cleared. In other modes it is read from MainSpread
            ' at row 2 and column HeaderElement1, but only when that column number is non-zero.
            ' With zero, ElectronicFindName keeps its previous value before "ele1" is dispatched.
            Case "aas"
                ElectronicFindName = ""
            Case Else
                If o1Add.HeaderElement1 <> 0 Then                                      '該当フィールドの時
                    ElectronicFindName = qXss_GetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, o1Add.HeaderElement1)                                        '電話番号
                End If
        End Select
        Call DialogRouter.DispatchByCode("ele1")
    End Sub
    '　　一覧　ソート／グループメニュー
    Private Sub RxbSrtD_Click(sender As Object, e As EventArgs) Handles SortButton.Click
        Call DialogRouter.DispatchByCode("srt1")         'ソート／グループ
    End Sub
    '　　一覧　絞込メニュー
    Private Sub RxbGrpD_Click(sender As Object, e As EventArgs) Handles UngroupButton.Click
        Call DialogRouter.DispatchByCode("grj1")
    End Sub
    '　　一覧　絞込メニュー／スマート検索
    Private Sub RxbSk1D_Click(sender As Object, e As EventArgs) Handles SkipButton.Click
        Call RunScheduledNotice(1)
    End Sub
    '　　一覧　絞込メニュー／クロス検索
    Private Sub RxbSk2D_Click(sender As Object, e As EventArgs) Handles SkipSecondButton.Click
        Call RunScheduledNotice(2)
    End Sub
    '　　イメージセット
    Private Sub RxbImsD_Click(sender As Object, e As EventArgs) Handles ImportSheetButton.Click
        Call aZzc_AabImgSet()
    End Sub
    '　　イメージクリア
    Private Sub RxbImcD_Click(sender As Object, e As EventArgs) Handles ImportCsvButton.Click
        Call aZzc_AabImgCls()
    End Sub
    '　　イメージ表示
    Private Sub RxbImdD_Click(sender As Object, e As EventArgs) Handles ImportDataButton.Click
        Call aZzc_AabImgDsp()
    End Sub
    '　　地図
    Private Sub RxbMapD_Click(sender As Object, e As EventArgs) Handles RxbMapD.Click
        Call aZzc_Map()
    End Sub
    '　　バーコード
    Private Sub RxbBcdD_Click_1(sender As Object, e As EventArgs) Handles BarcodeDataButton.Click
        Call DialogRouter.DispatchByCode("bcd1")
    End Sub
    '　  一覧　行番号移動
    Private Sub RxbMv1D_Click(sender As Object, e As EventArgs) Handles MoveButton1.Click
        ' The ribbon move buttons and the BtnNav buttons share the codes 11, 12, 13, 21, 22 and 23
        ' one-to-one, so each pair performs the same navigation.
        Call aZzc_NavMov(11)        'ナビゲーター　移動
    End Sub

    Private Sub RxbMv2D_Click(sender As Object, e As EventArgs) Handles MoveButton2.Click
        Call aZzc_NavMov(12)        'ナビゲーター　移動
    End Sub

    Private Sub RxbMv3D_Click(sender As Object, e As EventArgs) Handles MoveButton3.Click
        Call aZzc_NavMov(13)        'ナビゲーター　移動
    End Sub

    Private Sub RxbMv4D_Click(sender As Object, e As EventArgs) Handles MoveButton4.Click
        Call aZzc_NavMov(21)        'ナビゲーター　移動
    End Sub

    Private Sub RxbMv5D_Click(sender As Object, e As EventArgs) Handles MoveButton5.Click
        Call aZzc_NavMov(22)        'ナビゲーター　移動
    End Sub

    Private Sub RxbMv6D_Click(sender As Object, e As EventArgs) Handles MoveButton6.Click
        Call aZzc_NavMov(23)        'ナビゲーター　移動
    End Sub

    '    キー項目／行操作

    Private Sub RxbInoR1_Click(sender As Object, e As EventArgs) Handles InsertButton.Click
        ' Every row operation goes through ExecuteRowCommand with a three-letter code: ins, cut,
        ' cpy, upp, dwn, pst or del.
        Call ExecuteRowCommand("ins")
    End Sub

    Private Sub RxbCutR_Click(sender As Object, e As EventArgs) Handles CutButton2.Click
        Call ExecuteRowCommand("cut")
    End Sub

    Private Sub RxbCpyR_Click(sender As Object, e As EventArgs) Handles CopyButton2.Click
        Call ExecuteRowCommand("cpy")
    End Sub

    Private Sub RxbUppR_Click(sender As Object, e As EventArgs) Handles MoveUpButton.Click
        Call ExecuteRowCommand("upp")
    End Sub

    Private Sub RxbDwnR_Click(sender As Object, e As EventArgs) Handles MoveDownButton.Click
        Call ExecuteRowCommand("dwn")
    End Sub

    Private Sub RxbPstR_Click(sender As Object, e As EventArgs) Handles PasteButton2.Click
        Call ExecuteRowCommand("pst")
    End Sub

    Private Sub RxbDelR_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Call ExecuteRowCommand("del")
    End Sub

    Private Sub RxbRlsR_Click(sender As Object, e As EventArgs) Handles ReleaseButton.Click
        ' This button calls MoveToNextHistoryRow instead of ExecuteRowCommand.
        Call MoveToNextHistoryRow()
    End Sub

    '    設定　オプション

    Private Sub RxbIniS_Click(sender As Object, e As EventArgs) Handles InitializeButton.Click
        Call DialogRouter.DispatchByCode("ini1")
    End Sub

    Private Sub RxbPrsS_Click(sender As Object, e As EventArgs) Handles PresetsButton.Click
        Call DialogRouter.DispatchByCode("prs1")
    End Sub

    Private Sub RxbHedS_Click(sender As Object, e As EventArgs) Handles HeaderSettingsButton.Click
        Call DialogRouter.DispatchByCode("hed1")
    End Sub

    Private Sub RxbMvhS_Click(sender As Object, e As EventArgs) Handles MoveSheetButton.Click
        '一覧名対応　サンプルデーター保留フォーム
        Call DialogRouter.DispatchByCode("mvh1")

        ' The mvh1 dialog can set FlowState to "mvh". When it does, the main form closes, still
        ' passing through aaa1_FormClosing and its save check.
        If FlowState = "mvh" Then
            Me.Close()
        End If
    End Sub

    Private Sub RxbMvmS_Click(sender As Object, e As EventArgs) Handles MoveSelectionButton.Click
        Call DialogRouter.DispatchByCode("mvm1")
    End Sub

    Private Sub RxbTlnS_Click(sender As Object, e As EventArgs) Handles PrintButton2.Click
        Call ConvertPhoneNumbers()
    End Sub

    Private Sub RxbLclS_Click(sender As Object, e As EventArgs) Handles LocalButton.Click
        Call ClearLocalData()
    End Sub

    '    ヘルプ　ヘルプ

    Private Sub RxbHlpH_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
        Call ShowHelp(DialogRouter.CachedAaa1Dialog, DialogRouter.CachedAaa1Dialog.ActiveMdiChild.Name)         'ヘルプ
    End Sub

    Private Sub RxbShtH_Click(sender As Object, e As EventArgs) Handles ShortcutButton.Click
        Call DialogRouter.DispatchByCode("sht1")
    End Sub

    Private Sub RxbWslH_Click(sender As Object, e As EventArgs) Handles WebsiteButton.Click
        ' OpenSiteInBrowser's result is stored in b0Dmy and not read; the three site buttons
        ' differ only in the address.
        b0Dmy = OpenSiteInBrowser(True, "https://www.vendor.example/")           'サイト表示
    End Sub

    Private Sub RxbUpdH_Click(sender As Object, e As EventArgs) Handles UpdateButton.Click
        b0Dmy = OpenSiteInBrowser(True, "https://www.vendor.example/kob8/KobUpd.html")           'サイト表示
    End Sub

    Private Sub RxbQueH_Click(sender As Object, e As EventArgs) Handles QueryButton.Click
        b0Dmy = OpenSiteInBrowser(True, "https://www.vendor.example/qfrm/SslUsr.html")  'サイト表示
    End Sub

    Private Sub RxbVerH_Click(sender As Object, e As EventArgs) Handles VersionButton.Click
        Call DialogRouter.DispatchByCode("ver1")                        'バージョン情報
    End Sub

    '    ヘルプ　ライセンス情報
    Private Sub RxbLicH_Click(sender As Object, e As EventArgs) Handles LicenseButton.Click
        ' The licence text comes straight from o0App.qLicInf. The fourth message-box argument is 0
        ' here, against 30 for the transfer notices and 10 for the empty-sheet message.
        q0Msg = o0App.qLicInf
        q0Ttl = "■ ライセンス情報 ■"
        n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 0, True)
    End Sub

    '--------------------------------------------------------------------------------------------------
    '     クリック イベント：ボタン
    '--------------------------------------------------------------------------------------------------
    '一覧表示
    Private Sub BtnAab1_Click(sender As Object, e As EventArgs) Handles AabButton.Click
        Call DialogRouter.CachedAaa1Dialog.SwitchMode("aab")             '　　一覧項目入力画面へ
    End Sub
    '履歴表示
    Private Sub BtnAah1_Click(sender As Object, e As EventArgs) Handles AahButton.Click
        Call DialogRouter.CachedAaa1Dialog.SwitchMode("aah")             '　　履歴入力画面へ
    End Sub
    '一覧選択
    Private Sub BtnAas1_Click(sender As Object, e As EventArgs) Handles BtnAas1.Click

        If ConfirmSaveChanges() = True Then
            ' Same guarded return to "aas" as SaveAsButton; F11 reaches this handler through
            ' PerformClick.
            Call DialogRouter.CachedAaa1Dialog.SwitchMode("aas")         '呼び出し元に戻る
        End If

    End Sub

    '    ナビゲーション
    Private Sub BtnNav1_Click(sender As Object, e As EventArgs) Handles BtnNav1.Click
        ' BtnNav1 to BtnNav6 mirror MoveButton1 to MoveButton6 code for code.
        Call aZzc_NavMov(11)
    End Sub

    Private Sub BtnNav2_Click(sender As Object, e As EventArgs) Handles BtnNav2.Click
        Call aZzc_NavMov(12)
    End Sub

    Private Sub BtnNav3_Click(sender As Object, e As EventArgs) Handles BtnNav3.Click
        Call aZzc_NavMov(13)
    End Sub

    Private Sub BtnNav4_Click(sender As Object, e As EventArgs) Handles BtnNav4.Click
        Call aZzc_NavMov(21)
    End Sub

    Private Sub BtnNav5_Click(sender As Object, e As EventArgs) Handles BtnNav5.Click
        Call aZzc_NavMov(22)
    End Sub

    Private Sub BtnNav6_Click(sender As Object, e As EventArgs) Handles BtnNav6.Click
        Call aZzc_NavMov(23)
    End Sub

End Class
