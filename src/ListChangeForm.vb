' Lets the user edit all rows of the base input grid at once in a spreadsheet-style list and saves
' the edits in one operation. Load hides the form and lays out the grid with events disabled.
' Shown sizes the form and shows a processing label, and a one-shot timer then copies in the base
' grid's data and column widths, formats each column block, and re-enables events. After that, a
' user edit sets b2Chg and ticks the change column of the active row. Saving goes through
' bChg_Ent, which is reached from the confirm button or from the close prompt.
Option Strict On
Option Explicit On
Imports FarPoint.Win.Spread.Model 'SheetDataModelEventArgs等

Public Class ListChangeForm
    Private Const z2FrmTtl As String = "一覧変更"
    Private Const z2FrmMsg As String = "　一覧表形式で、「基本入力」データを変更できます。"
    Private Const z2FrmMinHei As Integer = 600  'フォーム最小高さ
    Private Const z2FrmMinWid As Integer = 840  'フォーム最小幅
    ''' <summary>
    ''' This is the 1-based number of the column that marks a row as edited. The code subtracts 1 to
    ''' get the zero-based index 85 that the grid API uses.
    ''' </summary>
    Private Const z2ColChg As Integer = 86      '変更列

    ''' <summary>
    ''' User edits set this flag, and a successful save or a completed close clears it. FormClosing
    ''' passes it to the unload prompt.
    ''' </summary>
    Private b2Chg As Boolean = False            '変更
    ''' <summary>
    ''' Declared WithEvents so that oDataModel1_Changed fires for data changes in the grid once Load
    ''' assigns the sheet's model to it.
    ''' </summary>
    Private WithEvents oDataModel1 As DefaultSheetDataModel    'ﾃﾞｰﾀﾓﾃﾞﾙ
    ''' <summary>
    ''' Holds the row count of the base input dialog's grid. It is used both as this grid's row
    ''' count and as the row extent of the copy and paste, so rows match one-to-one.
    ''' </summary>
    Private n2RowS As Integer = 0               '全体行数

    '================================================================================
    '　機能：イベント(FORM CLOSING)
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　呼び元画面にて変更時に変更タイトルを表示する。
    '================================================================================
    Private Sub ListChangeForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim n1Ans As Integer

        Me.Focus()
        ' The prompt result leads to three outcomes. -1 saves through bChg_Ent and keeps the form
        ' open if saving fails, 0 cancels the close, and any other value closes without saving.
        n1Ans = My.Forms.MessageBoxHelper.n_UnloadCnf(b2Chg, "［決定］")
        If n1Ans = -1 Then
            If Not bChg_Ent() Then                  '「一覧変更」登録処理
                e.Cancel = True
                Exit Sub
            End If
        ElseIf n1Ans = 0 Then                       'キャンセル
            e.Cancel = True
            Exit Sub
        End If
        ' Cleared so that a close which goes ahead leaves no pending-change state.
        b2Chg = False
    End Sub

    '================================================================================
    '　機能：イベント(FORM LOAD)
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　設定を行う。
    '================================================================================
    Private Sub ListChangeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Events stay disabled through Load and the timer setup, so oDataModel1_Changed ignores
        ' data filled in by code. StartupTimer_Tick enables them again at its end.
        AppState.b0Evt = False                      'イベント禁止
        ' This must be assigned before any data is pasted, so that the WithEvents field is already
        ' hooked to the sheet's model.
        Me.oDataModel1 = CType(Me.SpreadGrid.ActiveSheet.Models.Data, DefaultSheetDataModel)

        AppState.a_FrmHid(Me, True)                 'フォーム非表示 
        aChg_Prp()                                  'プロパティ設定処理
        AppHelpers.aZzc_AasFixCol(Me.SpreadGrid)    '列固定
    End Sub

    '================================================================================
    '　機能：イベント(FORM SHOWN)
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　設定を行う。
    '================================================================================
    Private Sub ListChangeForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        AppState.a_FrmMag(Me, 0.95, 0)              'フォーム大きさ設定
        aChg_LblMsg(True)                           '「データ処理中」表示
        ' The heavy loading is deferred to the timer so that the resized form and the processing
        ' label are painted before the copy starts.
        Me.StartupTimer.Enabled = True              '初回時タイマーイベント処理有効
    End Sub

    '================================================================================
    '　機能：イベント(TIMER1 TICK)
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　設定を行う。
    '================================================================================
    Private Sub StartupTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartupTimer.Tick
        ' The timer is disabled first so the loading runs only once.
        Me.StartupTimer.Enabled = False             'タイマー停止
        aChg_SetCon()                               '一覧設定
        GridUtilities.aXss_CelMve(Me.SpreadGrid, 2, Me.n2RowS, True, False, False) 'セル移動

        aChg_LblMsg(False)                          '「データ処理中」クリア
        Me.Cursor = Cursors.Default
        ' Events are enabled only after all filling by code, so from here on only user edits mark
        ' rows as changed.
        AppState.b0Evt = True                       'イベント許可
    End Sub

    '================================================================================
    '　機能：イベント(決定) CLICK
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　入力データチェック後、DB更新処理を行いフォームをクローズする。
    '================================================================================
    Private Sub BtnEnt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEnt1.Click
        ' The result goes into a shared dummy field and is not used, because bChg_Ent closes the
        ' form itself on success.
        AppState.b0Dmy = bChg_Ent()
    End Sub

    '================================================================================
    '　機能：イベント(終了) CLICK
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　フォームをクローズする。
    '================================================================================
    Private Sub BtnEsc1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEsc1.Click
        Me.Close()
    End Sub

    '================================================================================
    '　機能：イベント(ヘルプ) CLICK
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　ヘルプを表示する。
    '================================================================================
    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        AppHelpers.ShowHelp(Me, "chg1")
    End Sub

    '================================================================================
    '　機能：イベント(マス目 CHANGE)
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　チェック列を設定する。
    '================================================================================
    Private Sub SpreadGrid_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles SpreadGrid.Change
        ' Records that there are unsaved changes, then flags the active row so it is picked up by
        ' the save.
        Me.b2Chg = True
        aChg_ChkRow()
    End Sub

    '================================================================================
    '　機能：イベント(SpreadGrid ColumnWidthChanged)
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　列幅再設定
    '================================================================================
    Private Sub SpreadGrid_ColumnWidthChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles SpreadGrid.ColumnWidthChanged
        '列幅再設定
        GridUtilities.aXss_ColWidAdj(Me.SpreadGrid)
    End Sub

    '================================================================================
    '　機能：イベント(SpreadGrid EditModeOff)
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　編集テクストボックスに入力文字数制限を設定する。
    '================================================================================
    Private Sub SpreadGrid_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpreadGrid.EditModeOff
        '入力禁止文字を設定する
        RemoveHandler SpreadGrid.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    '================================================================================
    '　機能：イベント(SpreadGrid EditModeOn)
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　編集テクストボックスに入力文字数制限を設定する。
    '================================================================================
    Private Sub SpreadGrid_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpreadGrid.EditModeOn
        '入力禁止文字を設定する
        AddHandler SpreadGrid.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    '================================================================================
    '　機能：イベント(SpreadGrid SubEditorOpening)
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　変更
    '================================================================================
    Private Sub SpreadGrid_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles SpreadGrid.SubEditorOpening
        With Me.SpreadGrid.ActiveSheet
            '入力域セルはキーボード入力とする
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType _
                    Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                ' Cancelling the sub-editor for plain text cells and InputMan text cells means
                ' those cells are edited by typing in place instead of through a popup editor.
                e.Cancel = True
            End If
        End With
    End Sub

    '================================================================================
    '　機能：行チェック処理
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　アクティブ行のチェック項目を設定する。
    '================================================================================
    Private Sub aChg_ChkRow()
        With Me.SpreadGrid.ActiveSheet
            ' Writes True into zero-based column 85 (z2ColChg 86 minus 1) of the active row, which
            ' marks that row as edited.
            .SetValue(.ActiveRowIndex, z2ColChg - 1, True)
        End With
    End Sub

    '================================================================================
    '　機能：「データ処理中」ラベル表示/非表示
    '　引数：bDsp       : True/表示、FALSE/非表示
    '　戻値：なし
    '
    '　機能説明
    '　　「データ処理中」ラベル表示/非表示を行う。
    '================================================================================
    Private Sub aChg_LblMsg(ByVal bDsp As Boolean)
        With Me.LblMsg1
            Select Case bDsp
                Case True
                    ' Centers the label in the form. For example, a form width of 840 and a label
                    ' width of 200 give Left = 320. The checks that follow clamp the position to 0
                    ' when the label is larger than the form.
                    .Left = (Me.Width - .Width) \ 2
                    .Top = (Me.Height - .Height) \ 2
                    If .Left < 0 Then .Left = 0
                    If .Top < 0 Then .Top = 0
                    .Visible = True
                Case Else
                    .Visible = False
            End Select
            ' Refresh repaints the label at once, because the work that follows runs on the UI
            ' thread before the message loop gets a chance to paint.
            .Refresh()
        End With
    End Sub

    '================================================================================
    '　機能：プロパティ設定処理
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　コントロール、フォームプロパティ等を設定する。
    '================================================================================
    Private Sub aChg_Prp()
        Dim nCnt As Integer

        AppHelpers.ApplyFormStyle(Me, Me.StatusLabel, z2FrmTtl, z2FrmMsg)
        AppState.a_TolTip(Me.HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        '-----一覧の設定
        '一覧表の初期設定
        GridUtilities.aXss_Ini(Me.SpreadGrid, 1, True, True, True, False, True, False, False, True, True)

        '一覧クリア　１行
        AppHelpers.ApplySpreadColors(Me.SpreadGrid, 1, 1)

        '全件行数設定
        Me.n2RowS = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount

        With Me.SpreadGrid
            .Dock = DockStyle.Fill                      '一覧をウインドウいっぱいに表示

            With .ActiveSheet
                '固定列
                .FrozenColumnCount = SqlRowBuilder.IniData.nAasFixColS

                '行数
                .RowCount = Me.n2RowS

                '非表示項目を制御
                For nCnt = 74 To 85
                    ' The loop runs over 1-based numbers 74 to 85, which hides zero-based columns
                    ' 73 to 84. These are the twelve columns that follow the check block.
                    .Columns(nCnt - 1).Visible = False
                Next
            End With

            '行強調色設定
            GridUtilities.aXss_RowAlternation(Me.SpreadGrid, StartupModule.EditColor1, StartupModule.EditColor2)

            'ＰＧデバック時変更列表示
            If AppState.b_Dev() Then
                ' Index 85 is the change column (z2ColChg 86). It is given a width and shown only
                ' when AppState.b_Dev returns True.
                With .ActiveSheet.Columns(85)
                    .Width = 60
                    .Visible = True
                End With
            End If
        End With

        '最小フォームサイズ
        Me.MinimumSize = New System.Drawing.Size(z2FrmMinWid, z2FrmMinHei)
    End Sub

    '================================================================================
    '　機能：一覧設定
    '　引数：なし
    '　戻値：なし
    '
    '　機能説明
    '　　一覧の設定を行う。
    '================================================================================
    Private Sub aChg_SetCon()
        Dim nCol As Integer
        Dim nDsp As Integer
        Dim s1Cpy As String = ""                        'コピークリップボード
        Dim s1Wid As String = ""                        '列幅
        ' Each array is declared with one element, and LoadHeaderArrays fills it. The loops below
        ' read indexes 1 to 36 or 1 to 12, so the filled arrays must be at least that long.
        Dim bFmtEdi(0) As Boolean : Dim s1Hed(0) As String : Dim bVsb(0) As Boolean : Dim nDgt(0) As Integer : Dim bFmtCsv(0) As Boolean

        '基本入力設定のコピーデータを取得
        With DialogRouter.CachedAas1Dialog
            ' Reads rows 1 to n2RowS and columns 1 to 85 of the base grid as one clipboard-format
            ' string. aXss_SetClp later pastes that string into this grid.
            s1Cpy = GridUtilities.qXss_GetClp(.ResultSpread, 1, 1, z2ColChg - 1, Me.n2RowS, False)
            ' Collects the base grid's widths for columns 2 to 85 into s1Wid, which is later
            ' applied to this grid.
            GridUtilities.aXss_ColWidFil(.ResultSpread, 2, z2ColChg - 1, s1Wid)

        End With

        With Me.SpreadGrid.ActiveSheet
            'ヘッダー情報取得
            '文字ヘッダー情報取得
            AppHelpers.LoadHeaderArrays(1, 123, bVsb, s1Hed, bFmtEdi, AppState.n0DmyA, AppState.b0DmyA)
            ' nCol is incremented before it is used, so the 36 text headers go to 1-based columns
            ' 2 to 37. Column 1 is left unchanged.
            nCol = 1

            '文字（36列）
            nDsp = 1
            Do
                nCol = nCol + 1
                .Columns(nCol - 1).Visible = bVsb(nDsp)
                .ColumnHeader.Cells(0, nCol - 1).Text = s1Hed(nDsp) & " "

                GridUtilities.aXss_FmtTxt(Me.SpreadGrid, nCol, -1, bFmtEdi(nDsp), 60, False, "", False, False)

                '次項目ヘッダーインデクスセット
                nDsp = nDsp + 1
            Loop While (nDsp <= 36)

            '日付ヘッダー情報取得
            AppHelpers.LoadHeaderArrays(2, 12, bVsb, s1Hed, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
            ' For the date block, starting at 37 and incrementing first gives columns 38 to 49.
            nCol = 37

            '日付（12列）
            nDsp = 1
            Do
                nCol = nCol + 1
                .Columns(nCol - 1).Visible = bVsb(nDsp)
                .ColumnHeader.Cells(0, nCol - 1).Text = s1Hed(nDsp) & " "

                GridUtilities.aXss_FmtDte(Me.SpreadGrid, nCol, -1, True, False)

                '次項目ヘッダーインデクスセット
                nDsp = nDsp + 1
            Loop While (nDsp <= 12)

            '数値ヘッダー情報取得
            AppHelpers.LoadHeaderArrays(3, 1245, bVsb, s1Hed, AppState.b0DmyA, nDgt, bFmtCsv)
            ' The numeric block covers columns 50 to 61. Each column takes its digit count from
            ' nDgt and its comma-format setting from bFmtCsv.
            nCol = 49

            '数値（12列）
            nDsp = 1
            Do
                nCol = nCol + 1
                .Columns(nCol - 1).Visible = bVsb(nDsp)
                .ColumnHeader.Cells(0, nCol - 1).Text = s1Hed(nDsp) & " "

                GridUtilities.aXss_FmtNum(Me.SpreadGrid, nCol, -1, bFmtCsv(nDsp), True, True, True, nDgt(nDsp), False, 0, 0, True)

                '次項目ヘッダーインデクスセット
                nDsp = nDsp + 1
            Loop While (nDsp <= 12)

            'チェック（12列）
            'チェックヘッダー情報取得
            AppHelpers.LoadHeaderArrays(4, 12, bVsb, s1Hed, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
            ' The check block covers columns 62 to 73, just before the hidden columns 74 to 85.
            nCol = 61
            nDsp = 1
            Do
                nCol = nCol + 1
                .Columns(nCol - 1).Visible = bVsb(nDsp)
                .ColumnHeader.Cells(0, nCol - 1).Text = s1Hed(nDsp) & " "

                GridUtilities.aXss_FmtChkSet(Me.SpreadGrid, nCol, -1, "", True)

                '次項目ヘッダーインデクスセット
                nDsp = nDsp + 1
            Loop While (nDsp <= 12)
        End With

        '貼付処理(コピークリップボードより貼付)
        AppState.b0Evt = False
        ' Events are off around the paste so that oDataModel1_Changed does not treat the copied
        ' data as user edits and tick every row.
        GridUtilities.aXss_SetClp(Me.SpreadGrid, 1, 1, z2ColChg - 1, Me.n2RowS, s1Cpy, False, True)
        AppState.b0Evt = True

        '列幅
        GridUtilities.aXss_ColWidFil(Me.SpreadGrid, 1, z2ColChg - 1, s1Wid)

        ' The grid is shown only after the data and the widths are in place.
        Me.SpreadGrid.Visible = True                    '一覧表示
    End Sub

    '================================================================================
    '　機能：チェック処理
    '　引数：なし
    '　戻り値：True  : 正常
    '　　　　　　False : エラーあり
    '
    '　機能説明
    '　　更新ＳＱＬを生成し、ＤＢに登録する。
    '================================================================================
    Private Function bChg_Ent() As Boolean
        ' Defaults to False, so any early exit reports failure.
        bChg_Ent = False

        ' If the save fails, the function returns False. When it is called from FormClosing, this
        ' cancels the close.
        If Not SqlRowBuilder.RunSaveOperation("chg", Nothing, Me.SpreadGrid) Then
            '終了
            Exit Function
        End If

        ' Cleared before Me.Close so that the FormClosing triggered by that close hands an
        ' unchanged state to the unload prompt.
        Me.b2Chg = False

        'メニューに戻ろうとする時は前の画面を再表示
        If Not AppHelpers.LoadAasSheet(-1, 0, AppState.o0App.nGrpNow, True) Then
            ' If the base sheet cannot be reloaded, FlowState is set to "abt", this form and the
            ' cached Aaa1 dialog are both closed, and the function returns False.
            StartupModule.FlowState = "abt"
            '終了
            Me.Close()
            DialogRouter.CachedAaa1Dialog.Close()
            Exit Function
        End If

        ' On success, a message box confirms the save, then the form closes and the function
        ' returns True.
        AppState.q0Msg = "「一覧変更」保存しました。"
        AppState.q0Ttl = "■ 一覧変更 ■"
        AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)

        '-----終了メニュー-----
        '終了
        Me.Close()
        bChg_Ent = True
    End Function

    '================================================================================
    '　機能：イベント(TABLEMODEL CHANGED)
    '　引数：なし
    '　戻り値：なし
    '
    '　機能説明
    '　　データ変更時 行チェックをONに設定する
    '================================================================================
    Private Sub oDataModel1_Changed(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.Model.SheetDataModelEventArgs) Handles oDataModel1.Changed
        ' Acts only when events are enabled, so changes made during Load, during the timer setup
        ' and during the paste are ignored.
        If AppState.b0Evt Then                      'イベント許可時
            If AppState.b0Evt Then                      '貼付処理中以外
                Me.b2Chg = True
                GridUtilities.aXss_DelCpyPst(Me.SpreadGrid) '一覧CUT時クリア
            End If
            ' Whenever events are enabled, the active row is ticked in the change column so that
            ' the save includes it.
            aChg_ChkRow()
        End If
    End Sub

End Class
