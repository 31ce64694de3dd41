' Ribbon command handlers of the main MDI form. They switch among three docked child screens: list
' selection "aas", basic entry "aab" and history entry "aah". They also set which ribbon items are
' enabled for the shown screen and dispatch row, file-list, search, master, new-record, print,
' notice, save, template and cloud-backup commands. AaaKind holds the kind of the screen now
' shown; UpdateModeControls reads its old value to reload sheets before replacing it, and several
' handlers branch on it. When a list-sheet reload fails, handlers set FlowState to "abt" and close
' the cached Aaa1 dialog.
#Region "Option/Import"
Option Explicit On

Imports C1.Win.C1Ribbon
Imports FarPoint.Win.Spread
Imports GrapeCity.Win.Spread.InputMan.CellType

#End Region
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "◆リボン・システム処理"

#Region "・画像・ステータス変更"
    ''' <summary>
    ''' Runs in two phases. First it acts on the screen being left, as held in AaaKind, reloading
    ''' sheets where needed. Then it sets ribbon items and dialog visibility for qKnd and stores
    ''' qKnd as the new AaaKind. The first phase can replace qKnd with "aas", or end the method
    ''' early.
    ''' </summary>
    Private Sub UpdateModeControls(ByVal qKnd As String)
        '-----------------
        '画像・ステータス変更
        '-----------------
        '   qKnd As String "aas"：一覧選択、"aab"：基本入力、"aah"：履歴入力
        '-------------------------------------------------------------------------------

        Dim bAas1 As Boolean = True
        Dim bAab1 As Boolean = False
        Dim bAah1 As Boolean = False
        Dim bChg As Boolean = False
        Dim nRow As Integer = 0
        ' cBlu colours the labels of screens that are not shown and cRed colours the label of the
        ' shown one; the names stand as they are.
        Dim cBlu As Color = Color.OliveDrab
        Dim cRed As Color = Color.Lime

        '前回画面が基本入力の場合、基本入力シート一覧を再読込
        Select Case AaaKind
            ' An empty AaaKind means no screen has been shown yet, so there is nothing to reload.
            Case ""         ' Do Nothing
            Case "aas"      '基本入力
                ' If LoadAaxSheet(False) fails, the requested screen is overridden: qKnd becomes
                ' "aas", so the list screen stays in front and its result spread takes focus.
                If LoadAaxSheet(False) = False Then
                    qKnd = "aas"
                    CachedAas1Dialog.ResultSpread.Focus()
                End If
            Case Else
                Call MoveCursorToFirstColumn()
                ' A failed list-sheet reload ends the whole flow (FlowState "abt", Aaa1 dialog
                ' closed). The method exits before any ribbon state or AaaKind is changed.
                If LoadAasSheet(0, 0, 0, True) = False Then
                    FlowState = "abt"
                    CachedAaa1Dialog.Close()
                    Exit Sub
                End If
                '対象の代行IDがあれば基本入力シートにシーク、対象日があればカーソル移動※nIdz_Slcは空
                If IdzNewCopy <> "" Then
                    '一覧新規作成の場合、代行IDがあればデータ行数を取得
                    nRow = nZzc_AasIdzRow(IdzNewCopy)              '代行ID行数取得
                    If nRow > 0 Then                                '該当があればカーソル移動
                        With CachedAas1Dialog
                            Call aXss_SelFoc(.ResultSpread, 2, nRow)         '指定行へカーソル移動
                        End With
                    End If
                    ' IdzNewCopy is cleared so the seek to the new copy happens once, not on every
                    ' later screen switch.
                    IdzNewCopy = ""
                End If
        End Select

        ' An unknown qKnd sets none of the three flags, so every item tied to a flag gets that
        ' flag's False state. For example, "aah" sets only bAah1: SaveButton is disabled, the
        ' indent buttons and FindGroup are enabled, and printing is disabled.
        Select Case qKnd
            Case "aas" : bChg = True                                        '一覧選択
            Case "aab" : bAab1 = True                                       '基本入力
            Case "aah" : bAah1 = True                                       '履歴入力
        End Select
        ' Each of these three buttons is disabled while its own screen is the one shown, and
        ' enabled on the other two screens.
        SaveAsButton.Enabled = Not bChg                                      'リボン画面選択有効
        OpenButton.Enabled = Not bAab1                                     'リボン画面選択有効
        SaveButton.Enabled = Not bAah1                                     'リボン画面選択有効

        ' 上書き保存、プレビュー印刷は、基本入力時のみ有効
        SaveButton2.Enabled = Not bChg                                      '上書き保存有効
        PrintButton.Enabled = bChg                                          '印刷有効
        PrintPreviewButton.Enabled = bChg                                          'プレビュー有効
        ExportPdfButton.Visible = False                                         'PDF保存非表示
        ' Group printing needs the list screen, a GroupLimit above 1 and online mode.
        ' UngroupButton below uses the same three conditions.
        GroupButton.Enabled = bChg And (o1Max.GroupLimit > 1) And Not o0App.bOfflin  '一括印刷有効
        RxgRecB.Enabled = bChg                                          '　削除取消有効
        ' The combo returns to its first entry, the same state RunFileListCommand leaves it in
        ' after running a menu choice.
        FileComboBox.SelectedIndex = 0                                       '　複数変更有効

        ' Offline mode disables the file copy and move buttons and the combo on every screen. When
        ' online, this method leaves their Enabled state as it was.
        If o0App.bOfflin = True Then
            FileCopyButton.Enabled = False                                     'D種類別一括更新無効
            FileMoveButton.Enabled = False                                     'D種類別一括更新無効
            FileComboBox.Enabled = False                                     '　複数変更無効
        End If
        TemplateButton.Enabled = bChg And Features.TemplateEnabled                           'テンプレート新規有効
        SaveTemplateButton.Enabled = Not bChg And Features.TemplateEnabled                       'テンプレート保存有効
        DesignButton.Enabled = bChg                                          'デザイン変更有効
        IncreaseIndentButton.Enabled = bAah1                                         '表示定義有効
        DecreaseIndentButton.Enabled = bAah1                                         '場所定義と移動有効
        EditGroup.Visible = False

        ' 検索、エクセルファイル保存等は基本入力/明細入力で有効
        FindGroup.Enabled = bChg Or bAah1
        SearchGroup.Enabled = bChg
        ' Items passed through SetRibbonItemEnabled each get a short key, one ribbon group or
        ' button, Nothing in the unused slots, and a screen flag as the last argument.
        Call SetRibbonItemEnabled("chg", Nothing, ChangeFileButton, Nothing, bChg)        '整理子有効
        Call SetRibbonItemEnabled("zip", ZipGroup, Nothing, Nothing, bAab1)       '圧縮バックアップ有効
        NetworkGroup.Enabled = Not o0App.bOfflin
        Call SetRibbonItemEnabled("mal", Nothing, MailButton, Nothing, bAab1)       'OUTLOOK送信有効
        Call SetRibbonItemEnabled("mlx", Nothing, MailExportButton, Nothing, bAab1)       'パソコン内メール有効
        Call SetRibbonItemEnabled("brw", Nothing, BrowseButton, Nothing, bAab1)       'ブラウザ閲覧有効
        Call SetRibbonItemEnabled("mly", Nothing, ShareFileButton, Nothing, bChg)        '会員メール有効

        '   マスター機能
        MasterGroup.Enabled = Not bChg                                  'マスター機能
        OpenMediaButton.Enabled = bAab1                                 '　重複参照呼出
        ExtractMediaButton.Enabled = bAab1                                 '　その他参照
        Call SetRibbonItemEnabled("img", Nothing, ExportImageButton, Nothing, bAab1)       '　画像参照有効
        Call SetRibbonItemEnabled("pdf", Nothing, ExportPdfButton2, Nothing, bAab1)       'PDF参照有効

        ' フォルダは基本入力で有効
        AddFolderButton.Enabled = bChg                                          'リボン画面選択有効
        Call SetRibbonItemEnabled("fol", Nothing, AddFolderButton, Nothing, bChg)        'フォルダ出力有効
        Call SetRibbonItemEnabled("fol", Nothing, DeleteFolderButton, Nothing, bChg)        'フォルダ出力有効

        ' Cloud backup needs the list screen, the ClipboardBackup feature, nKndPrd equal to 1 and
        ' online mode, all at once.
        With o0App
            BackupButton.Enabled = bChg And Features.ClipboardBackup And (.nKndPrd = 1) And Not .bOfflin       'クラウドバックアップ
            ElementButton.Enabled = Features.ElectronicManage

            SortButton.Enabled = Not bAab1
            UngroupButton.Enabled = bChg And (o1Max.GroupLimit > 1) And Not o0App.bOfflin                '一括印刷指定
            Call SetRibbonItemEnabled("skd", Nothing, SkipButton, Nothing, bChg)        'お知らせ制御
            Call SetRibbonItemEnabled("skd", Nothing, SkipSecondButton, Nothing, bChg)        'お知らせ制御
            ImportSheetButton.Enabled = bAab1                                 '　画像指定/登録
            ImportCsvButton.Enabled = bAab1                                 '　画像指定/コピー
            ImportDataButton.Enabled = bAab1                                 '　画像指定/表定義
            Call SetRibbonItemEnabled("map", Nothing, RxbMapD, Nothing, bAab1)       '　画像指定/座標
            Call SetRibbonItemEnabled("bcd", Nothing, BarcodeDataButton, Nothing, bAab1)       '　バーコード
        End With

        '   明細入力
        EditGroup2.Enabled = bAah1                                         '行編集
        MoveGroup2.Enabled = bAah1                                         '　行移動に

        '   移動
        InitializeButton.Enabled = bChg                              '先頭項目（基本入力）
        PresetsButton.Enabled = bChg                              '先頭項目（基本入力）
        HeaderSettingsButton.Enabled = bChg                              '　先頭項目へ
        Call SetRibbonItemEnabled("mvh", Nothing, MoveSheetButton, Nothing, bChg)        '　先頭項目へ
        Call SetRibbonItemEnabled("mvm", Nothing, MoveSelectionButton, Nothing, bChg)        '　先頭項目へ
        Call SetRibbonItemEnabled("tln", Nothing, PrintButton2, Nothing, bChg)        '　行数をSet
        SiteGroup.Enabled = Not o0App.bOfflin

        ' For the target screen, the other two dialogs are hidden only if visible, and each of
        ' them gets its button re-enabled and its label recoloured cBlu. The target is then shown,
        ' its own button disabled and its label coloured cRed. An unknown qKnd changes no dialog.
        Select Case qKnd
            Case "aas"
                Me.Text = "『顧客番８』  「一覧選択」"
                If CachedAab1Dialog.Visible = True Then
                    CachedAab1Dialog.Visible = False
                    AabButton.Enabled = True
                    AabLabel.BackColor = cBlu
                End If
                If CachedAah1Dialog.Visible = True Then
                    CachedAah1Dialog.Visible = False
                    AahButton.Enabled = True
                    AahLabel.BackColor = cBlu
                End If
                CachedAas1Dialog.Visible = True
                BtnAas1.Enabled = False
                AasLabel.BackColor = cRed
            Case "aab"
                Me.Text = "『顧客番８』  「基本入力」"
                If CachedAas1Dialog.Visible = True Then
                    CachedAas1Dialog.Visible = False
                    BtnAas1.Enabled = True
                    AasLabel.BackColor = cBlu
                End If
                If CachedAah1Dialog.Visible = True Then
                    CachedAah1Dialog.Visible = False
                    AahButton.Enabled = True
                    AahLabel.BackColor = cBlu
                End If
                CachedAab1Dialog.Visible = True
                AabButton.Enabled = False
                AabLabel.BackColor = cRed
            Case "aah"
                Me.Text = "『顧客番８』  「履歴入力」"
                If CachedAas1Dialog.Visible = True Then
                    CachedAas1Dialog.Visible = False
                    BtnAas1.Enabled = True
                    AasLabel.BackColor = cBlu
                End If
                If CachedAab1Dialog.Visible = True Then
                    CachedAab1Dialog.Visible = False
                    AabButton.Enabled = True
                    AabLabel.BackColor = cBlu
                End If
                CachedAah1Dialog.Visible = True
                AahButton.Enabled = False
                AahLabel.BackColor = cRed
        End Select

        ' AaaKind is stored last so that the next call's first phase sees the screen being left,
        ' not the one being entered.
        AaaKind = qKnd
    End Sub

#End Region

#Region "・明細行操作"
    ''' <summary>
    ''' Focus returns to the form before the row handler runs. Up and down moves share
    ''' aZzc_AahRowMve, with 1 for up and 2 for down, and an unknown code does nothing.
    ''' </summary>
    Private Sub ExecuteRowCommand(ByVal qKnd As String)
        '-----------------
        '明細行操作
        '-----------------
        'qKnd   ins:挿入,cut:切取,cpy:複写,upp:上移動,dwn:下移動,pst:貼付,del:削除
        '-------------------------------------------------------------------------------

        Me.Focus()
        Select Case qKnd
            Case "ins" : Call aZzc_AahRowIns()                  '挿入
            Case "cut" : Call aZzc_AahRowCut()                  '切取
            Case "cpy" : Call CopyHistoryRow()                  '複写
            Case "upp" : Call aZzc_AahRowMve(1)                 '上移動
            Case "dwn" : Call aZzc_AahRowMve(2)                 '下移動
            Case "pst" : Call aZzc_AahRowPst()                  '貼付
            Case "del" : Call aZzc_AahRowDel()                  '行削除
        End Select

    End Sub

#End Region

#Region "・各ボタン処理"

#Region "aXxx_Aax()  「」子フォーム配置処理"
    ''' <summary>
    ''' Attaches the three cached dialogs to this form as hidden MDI children filling its client
    ''' area. UpdateModeControls then makes exactly one of them visible per known screen kind.
    ''' </summary>
    Private Sub DockChildForms()
        '-----------------
        '子フォーム配置処理
        '-----------------

#Region "<一覧選択画面（Aas1）配置>"
        With CachedAas1Dialog
            .MdiParent = Me
            .Visible = False
            .Dock = DockStyle.Fill
        End With
#End Region

#Region "<基本入力画面（Aab1）配置>"
        With CachedAab1Dialog
            .MdiParent = Me
            .Visible = False
            .Dock = DockStyle.Fill
        End With
#End Region

#Region "<履歴入力画面（Aah1）配置>"
        With CachedAah1Dialog
            .MdiParent = Me
            .Visible = False
            .Dock = DockStyle.Fill
        End With
#End Region
    End Sub

#End Region

#Region "aXxx_CldBak():  「」クラウドバックアップ実行処理"
    ''' <summary>
    ''' Asks for confirmation before uploading. A reply other than 1 cancels. A busy message is
    ''' shown while the upload runs and cleared afterwards, whether the upload succeeds or not.
    ''' </summary>
    Private Sub RunCloudBackup()
        '-----------------
        'クラウドバックアップ実行処理
        '-----------------
        Dim nAns As Integer = 0
        Dim mcMsg As String = ""

        q0Msg = "『顧客番８』終了時でなく、今すぐに クラウドバックアップを実行します。" & vbCrLf _
              & "（通常、処理に時間を要します）" & vbCrLf & vbCrLf _
              & "実行してよろしいですか？"
        q0Ttl = "■ クラウドバックアップ ■"
        nAns = MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True)
        If nAns <> 1 Then Exit Sub      'NO: Exit

        Call aZzc_Msg(True, "　クラウドバックアップ中です。時間を要しますので、お待ちください・・・")
        ' nAns is handed to the upload call, and the failure message shows nAns, so its value
        ' there comes from that call rather than from the confirmation.
        If bSky_UplCldBak3(nAns, mcMsg) Then
            'クラウドバックアップ成功メッセージ処理
            o0App.qCldBak = q_Dte(-1, False, 11)
            q0Msg = "クラウドバックアップが成功しました。"
            q0Ttl = "■ クラウドバックアップ成功 ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)
        Else
            'クラウドバックアップ終了メッセージ処理
            q0Msg = "クラウドバックアップを終了しました(" & nAns.ToString & ")。"
            q0Ttl = "■ クラウドバックアップ終了 ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
        End If
        Call aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub

#End Region

#Region "aXax_Flx():  「」FLEXファイル操作"
    ''' <summary>
    ''' The menu text must match one of the three captions exactly; any other text runs nothing. In
    ''' every case the combo is then reset to its first entry so it shows the default item again.
    ''' </summary>
    Private Sub RunFileListCommand(ByVal qKndTxt As String)
        '-----------------
        'FLEX操作
        '-----------------
        '   qKndTxt：メニュー名
        '-------------------------------------------------------------------------------

        Select Case qKndTxt
            Case "複数ファイルコピー" : Call CopyDataFiles()
            Case "複数ファイル移動" : Call MoveDataFiles()
            Case "複数ファイル削除" : Call aZzc_FlxDel()
        End Select
        FileComboBox.SelectedIndex = 0

    End Sub
#End Region

#Region "aXxx_Fnd():  「」検索処理"
    ''' <summary>
    ''' The list screen and the history screen share the same FindText call. The basic entry screen,
    ''' or no screen, does nothing.
    ''' </summary>
    Private Sub FindRecords(ByVal bDia As Boolean)
        '-----------------
        '検索処理
        '-----------------
        '   bDia:ダイアログ表示有無
        '-------------------------------------------------------------------------------

        Select Case AaaKind
            Case "aas"          '基本入力
                Call FindText(bDia)
            Case "aah"          '履歴入力
                Call FindText(bDia)
        End Select

    End Sub

#End Region

#Region "aXxx_Mas(): 「」マスター機能"
    ''' <summary>
    ''' Finds the spread being edited through the active MDI child's active control and runs
    ''' HandleMasterCell for the cursor's row. The cursor is moved to a fixed column for the call
    ''' and then moved back to its original column.
    ''' </summary>
    Private Sub RunMasterFunction(ByVal nPrc As Integer)
        '-----------------
        'マスター機能
        '-----------------

        Dim bFlg As Boolean = False
        Dim nClmA As Integer = 0
        Dim nRow As Integer = 0
        Dim Xss As FpSpread

        Try
            ' The cast succeeds only while a GcTextBoxEditingControl is active. Any exception
            ' here, such as no MDI child or a different control type, is swallowed and leaves bFlg
            ' False, so the user gets the "cannot use" message instead of an error.
            Xss = CType(ActiveMdiChild.ActiveControl, GcTextBoxEditingControl).Parent
            Call aXss_CelNow(Xss, nClmA, nRow)
            Select Case Xss.Name
                Case "XssAab1"
                    ' In XssAab1 the cursor moves to column 6 but HandleMasterCell receives column
                    ' 2. For example, a cursor at column 9, row 4 moves to (6,4), is handled as
                    ' (2,4) and then returns to (9,4).
                    Call aXss_CelMve(Xss, 6, nRow, True, False, False)
                    Call HandleMasterCell(Xss, nPrc, 2, nRow)
                    Call aXss_CelMve(Xss, nClmA, nRow, True, False, False)
                    bFlg = True
                Case "XssAah1"
                    ' In XssAah1 the cursor moves to column 2 but HandleMasterCell receives the
                    ' original column, so the handler knows which cell was being edited.
                    Call aXss_CelMve(Xss, 2, nRow, True, False, False)
                    Call HandleMasterCell(Xss, nPrc, nClmA, nRow)
                    Call aXss_CelMve(Xss, nClmA, nRow, True, False, False)
                    bFlg = True
            End Select
        Catch ex As Exception
        End Try

        If bFlg = False Then
            q0Msg = "ここではマスター機能を使用できません。" & vbCrLf & vbCrLf _
                  & "マスター機能を利用したいデータに カーソルを移動させてください。"
            q0Ttl = "■ マスター ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
        End If

    End Sub

#End Region

#Region "aXxx_New():  「」新規作成処理"
    ''' <summary>
    ''' Acts only on the list screen. If a condition search or a notice filter is active, the user
    ''' must agree to clear both before a new file is created; otherwise the method exits without
    ''' creating anything.
    ''' </summary>
    Private Sub CreateNewRecord()
        '-----------------
        '新規作成処理
        '-----------------

        Dim bSchNow As Boolean = False

        Select Case AaaKind
            Case "aas"          '基本入力

                If SearchState.SqlText <> "" Then                        '条件検索
                    bSchNow = True
                End If
                If ScheduleState.SqlText <> "" Then                        'お知らせ
                    bSchNow = True
                End If
                If bSchNow = True Then
                    q0Msg = "絞り込み（「条件検索」／「事前事後お知らせ」）が実行されています。" & vbCrLf & vbCrLf _
                          & "絞り込みを解除して、新規作成してよろしいですか？"
                    q0Ttl = "■ 新規作成 ■"
                    If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then
                        Call InitSearchData()
                        Call InitScheduleData()
                        ' Resets the filter status label and disables its clear button so the list
                        ' screen no longer shows a filter after the filters are cleared.
                        With CachedAas1Dialog
                            With .FilterStatusLabel
                                .Text = "未実行"
                                .BackColor = Color.Transparent
                            End With
                            .FilterClearButton.Enabled = False
                        End With
                    Else
                        Exit Sub
                    End If
                End If

                ' The list sheet is reloaded with -2 only when the file is created. A failed
                ' reload aborts the flow like the other reload failures.
                If bZzc_FilNew() = True Then                    'ファイル新規作成
                    If LoadAasSheet(-2, 0, 0, True) = False Then '  ファイル読込（基本入力シート）
                        FlowState = "abt"
                        CachedAaa1Dialog.Close()
                    End If
                End If

        End Select

    End Sub

#End Region

#Region "aXxx_Prn(): 「印刷」顧客印刷"
    ''' <summary>
    ''' Prints from the list sheet. The first printed position is the active row plus one, so a
    ''' cursor on the first row (index 0) gives StartIndex 1. The run then goes to
    ''' DispatchByCode("pra1").
    ''' </summary>
    Private Sub PrintRecords(ByVal nKndFlw As Integer)
        '-----------------
        '一括印刷処理
        '-----------------

        If LoadAaxSheet(False) = True Then               'ファイル読込（一覧シート呼出）
            ' When PrintStandby is set, the list sheet is also reloaded through LoadAasSheet with
            ' False as the last argument, unlike the True used elsewhere. A failure aborts before
            ' any print data is initialised.
            If LocalSettings.PrintStandby = True Then                        '前回が一覧選択の場合
                If LoadAasSheet(0, 0, 0, False) = False Then
                    FlowState = "abt"
                    CachedAaa1Dialog.Close()
                    Exit Sub
                End If
            End If
            Call InitPrintData()
            With CurrentRange
                .FlowKind = nKndFlw                              '印刷中フラグ -> 印刷中
                .StartIndex = CachedAas1Dialog.ResultSpread.ActiveSheet.ActiveRowIndex + 1
                Call DispatchByCode("pra1")
            End With
        End If

    End Sub
#End Region

#Region "aXxx_Prp(); 「」フォーム固有プロパティ設定"
    ''' <summary>
    ''' Shows status pictures for the license and product kind and sets form-wide input and size
    ''' settings. Alternative pictures reuse the Left of the first picture, so they take the same
    ''' spot.
    ''' </summary>
    Private Sub RefreshStatusPictures()
        '-----------------------
        'フォーム固有プロパティ設定
        '-----------------------

        Call aZzc_ClrBakPaint()
        LblNav1.Text = "-/-"

        '無料・ＯＦＦライン・イベントドリブンのみ表示
        With o0App
            ' A nKndPaid of 0 shows only FreePicture. Any other value shows OfflinePicture, at
            ' FreePicture's position, and only in offline mode.
            Select Case .nKndPaid
                Case 0
                    FreePicture.Visible = True
                Case Else
                    If .bOfflin = True Then
                        With OfflinePicture           'ＯＦＦライン
                            .Left = FreePicture.Left
                            .Visible = True
                        End With
                    End If
            End Select

            ' nKndPrd 1 shows EventPicture, and 2 shows SkyPictureBox at EventPicture's position.
            ' Other values show neither.
            Select Case .nKndPrd
                Case 1
                    EventPicture.Visible = True             'イベントドリブン
                Case 2
                    With SkyPictureBox
                        .Left = EventPicture.Left
                        .Visible = True                'クラウド
                    End With
            End Select

            '   ステータス・バーをクリア
            StatusLabel.Text = ""
            ' KeyPreview lets the form see key presses before the focused control does.
            Me.KeyPreview = True                        'キーの受取を優先
            MinimumSize = New System.Drawing.Size(840, 800)

        End With

    End Sub
#End Region

#Region "aXxx_SetDat() フォーム位置・サイズ保存"
    ''' <summary>
    ''' When the window is maximized, only nMdiWin = 2 is stored, so the last saved normal bounds
    ''' are kept for restoring. In any other state, nMdiWin = 1 and the current left, top, width and
    ''' height are saved.
    ''' </summary>
    Private Sub aAaa_SetDat()
        '-----------------
        '   フォーム位置・サイズ・最大化状態の保存
        '-----------------

        With o0App
            Select Case Me.WindowState
                Case FormWindowState.Maximized
                    .nMdiWin = 2
                Case Else
                    .nMdiWin = 1                                    'Ｗindow設定
                    .nMdiLft = Me.Left
                    .nMdiTop = Me.Top
                    .nMdiWid = Me.Width
                    .nMdiHei = Me.Height
            End Select
        End With
    End Sub

#End Region

#Region "aXxx_Skd()  「」お知らせプロパティ設定処理"
    ''' <summary>
    ''' Filters the list sheet to records whose linked schedule date falls inside a window around
    ''' today, before or after depending on nKnd. The filter replaces any condition search, and the
    ''' list sheet is then reloaded.
    ''' </summary>
    Private Sub RunScheduledNotice(ByVal nKnd As Integer)
        '-----------------------------
        'お知らせプロパティ設定処理
        '-----------------------------
        ' nKnd      1:事前お知らせ,2:事後お知らせ
        '-------------------------------------------------------------------------------

        Dim nDte02 As Integer = 0
        Dim cSql00 = ""
        Dim cSql01 = ""
        Dim cSkd As String = ""
        Dim nDate As Integer = n_Dte("now")

        '   お知らせ連絡日付が設定されていなければ、お知らせは実行できない
        If CurrentHeader.HeaderSchedule = 0 Then
            q0Msg = "お知らせの項目が設定されていません。" & vbCrLf & vbCrLf _
                  & "先に、「基本入力」画面の（日付部）項目紐付けで、お知らせと紐付けしてください。"
            q0Ttl = "■ お知らせと紐付け ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            Exit Sub
        End If

        Select Case nKnd
            Case 1 : cSkd = "事前"               '事前お知らせ名称
            Case 2 : cSkd = "事後"               '事後お知らせ名称
        End Select

        '（条件検索）が実行されていたら、一度解除してからでないとお知らせは実行できない
        If SearchState.SqlText <> "" Then
            cSql00 = "「条件検索」が実行されています。" & vbCrLf & vbCrLf _
                      & "「条件検索」を解除して、"
        End If
        q0Msg = cSql00 _
                & "「" & cSkd & "お知らせ」を実行してよろしいですか？"
        q0Ttl = "■ " & cSkd & "お知らせ" & " ■"
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then
            Exit Sub
        End If

        '   条件検索とお知らせのＳＱＬを取得
        Call InitSearchData()
        Call InitScheduleData()

        ' The list screen's status label and clear button show the notice filter as active, so it
        ' can be cleared later.
        With CachedAas1Dialog
            '   基本入力：前面のデータ結果文字と色を設定
            With .FilterStatusLabel
                .Text = cSkd & "お知らせ実行中"
                .BackColor = Color.LightGreen
            End With
            .FilterClearButton.Enabled = True
        End With

        With ScheduleState
            .ScheduleKind = nKnd            '事前／事後お知らせ区分保持

            ' HeaderSchedule 2 to 12 picks the matching nDteNN column. 1 and any other value fall
            ' back to [nDte01].
            Select Case CurrentHeader.HeaderSchedule
                Case 2
                    cSql01 = "[nDte02]"
                Case 3
                    cSql01 = "[nDte03]"
                Case 4
                    cSql01 = "[nDte04]"
                Case 5
                    cSql01 = "[nDte05]"
                Case 6
                    cSql01 = "[nDte06]"
                Case 7
                    cSql01 = "[nDte07]"
                Case 8
                    cSql01 = "[nDte08]"
                Case 9
                    cSql01 = "[nDte09]"
                Case 10
                    cSql01 = "[nDte10]"
                Case 11
                    cSql01 = "[nDte11]"
                Case 12
                    cSql01 = "[nDte12]"
                Case Else
                    cSql01 = "[nDte01]"
            End Select
            '   ＳＱＬ文の作成
            Select Case nKnd
                ' Dates are compared as integers from n_Dte. With nSkdDayS = 7, the before-notice
                ' range runs from today to today+7 and the after-notice range from today-7 to
                ' today, both inclusive through BETWEEN.
                Case 1      '事前お知らせ
                    nDte02 = n_Dte(DateAdd("d", IniData.nSkdDayS, Now).ToString)
                    .SqlText = " WHERE " & cSql01 & " BETWEEN " & nDate.ToString & " AND " & nDte02.ToString
                Case 2      '事後お知らせ
                    nDte02 = n_Dte(DateAdd("d", IniData.nSkdDayS * -1, Now).ToString)
                    .SqlText = " WHERE " & cSql01 & " BETWEEN " & nDte02.ToString & " AND " & nDate.ToString
            End Select
        End With

        If LoadAasSheet(-1, 0, 0, True) = False Then 'ファイル読込（基本入力シート）
            FlowState = "abt"
            CachedAaa1Dialog.Close()
        End If

    End Sub

#End Region

#Region "aXxx_Sve(): 「」上書き保存処理"
    ''' <summary>
    ''' Saves the whole document sheet. Nothing is saved on the list screen. On other screens the
    ''' save runs only if bZzf_Not passes its checks, all under a busy message.
    ''' </summary>
    Private Sub SaveRecords()
        '-----------------
        '上書き保存処理
        '-----------------
        Select Case AaaKind
            Case "aas"              '基本入力
                Exit Sub
            Case Else               '明細入力／履歴入力
        End Select

        Call aZzc_Msg(True, "　しばらくお待ちください・・・")
        If bZzf_Not() = True Then               'check:条件チェック
            If RunSaveOperation("aax", Nothing, Nothing) = True Then      '書類シート全体
                ' IsChanged is cleared only when RunSaveOperation reports success, so a failed
                ' save keeps the document marked as changed.
                IsChanged = False
                ' The saved dates are the new baseline of the 履歴入力 date check (SpreadsheetForm LostFocus).
                ClipAahDateChanged = qXss_GetClp(DialogRouter.CachedAah1Dialog.MainSpread, 2, 1, 2, o1Max.nAahRowS, False)
            End If
        End If
        Call aZzc_Msg(False, "　しばらくお待ちください・・・")


    End Sub

#End Region
#Region "aXxx_Tpl(): 「」テンプレート処理"
    ''' <summary>
    ''' "new" creates a file from a template after checking the list-sheet row limit. "sve"
    ''' overwrites the template file with the current document after confirmation. Any other code
    ''' does nothing.
    ''' </summary>
    Private Sub RunTemplateCommand(ByVal qKnd As String)
        '-----------------
        '   新規テンプレート作成／既存テンプレート上書き保存処理
        '-----------------
        '-------------------------------------------------------------------------------

        Select Case qKnd
            Case "new"              'テンプレート新規作成
                '   基本入力コントロール一覧の最大行数をチェック
                If CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount >= o1Max.nAasRowS Then
                    q0Msg = "1グループ保存数（" & Format(o1Max.nAasRowS, "###,###,##0") & "）をこえるため、これ以上新規作成できません。"
                    q0Ttl = "■ 1グループ保存数オーバー ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                    Exit Sub
                End If
                If bZzf_New("tpl") = False Then Exit Sub
                ' The completion message appears only when DialogFinished is set. The list sheet
                ' is reloaded with -2 whether or not the message was shown.
                If LocalSettings.DialogFinished Then
                    q0Msg = "テンプレート新規作成いたしました。"
                    q0Ttl = "■ テンプレート新規 ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
                End If
                '   ファイル読込（基本入力シート）
                If LoadAasSheet(-2, 0, 0, True) = False Then
                    FlowState = "abt"
                    CachedAaa1Dialog.Close()
                End If
                Exit Sub
            Case "sve"              'テンプレート上書き保存
                q0Msg = "現在の書類を、テンプレートファイルに保存します。" & vbCrLf _
                      & "（既存テンプレートファイルに上書き保存します）" & vbCrLf & vbCrLf _
                      & "保存してよろしいですか？"
                q0Ttl = "■ テンプレート保存 ■"
                If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub
                Call aZzc_Msg(True, "　しばらくお待ちください・・・")
                ' The success message appears only when RunSaveOperation("tpl") returns True. The
                ' busy message is cleared after either outcome.
                If RunSaveOperation("tpl", Nothing, Nothing) = True Then                 'テンプレート上書き保存
                    q0Msg = "現在の書類を、テンプレートファイルに保存しました。" & vbCrLf & vbCrLf _
                          & "必要に応じて、テンプレート新規作成してください。"
                    q0Ttl = "■ テンプレート保存 ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)
                End If
                Call aZzc_Msg(False, "　しばらくお待ちください・・・")
        End Select

    End Sub

#End Region

#End Region


#End Region

End Class
