''' <summary>
''' Collects print settings for a run, such as row range, copy count, start position and check
''' options, and hands them to the shared PostcardPrinter.CurrentRange and
''' SqlRowBuilder.LocalSettings objects. On load, aPra_Prp sizes and formats the grids from the row
''' count of the cached list dialog. On Shown, aPra_SetCon fills the grids from the values left in
''' those shared objects and resets FlowKind to 0. Each output button calls aPra_Out with a flow
''' code, which reads the grids back into the same objects and closes the form, so the caller sees
''' the chosen flow in FlowKind. Closing without a button leaves FlowKind at 0.
''' </summary>
Public Class PrintPreviewForm
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Const z2FrmTtl As String = "印刷前"                                             'フォームタイトル
    ''' <summary>
    ''' Shown in the status label through ApplyFormStyle in aPra_Prp, together with the title above.
    ''' </summary>
    Private Const z2FrmMsg As String = "　書式種類を選択し、印刷範囲を指定して、実行してください。"    'フォームメッセージ
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    ' (1) 組み込み関数
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub PrintPreviewForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form stays hidden while the grids are set up; Shown centers and displays it.
        Call AppState.a_FrmHid(Me, True)                                                    '初期非表示
        ' Runs before Shown resets FlowKind, so aPra_Prp still sees the flow code from the last
        ' time aPra_Out closed this form.
        Call aPra_Prp()                                                                     'プロパティ設定
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub PrintPreviewForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Fills the format rows first, so the cell move that follows can select the row saved in
        ' PrefectureKind (active row index + 1).
        Call aPra_SetCon()                                                                  '表示項目設定
        ' Centering here, after loading, uses the final layout.
        Call AppState.a_FrmCtr(Me, False)                                                   'フォームセンタリング
        'Ｘｓｓ
        Call GridUtilities.aXss_CelMve(FormatSpread, 1, SqlRowBuilder.LocalSettings.PrefectureKind, True, True, False)   '明細移動
        'その他
        PostcardPrinter.CurrentRange.FlowKind = 0
        ' Restores the cursor once setup ends; the FlowKind reset just above marks "no output
        ' chosen" until a button sets it.
        Me.Cursor = Cursors.Default
    End Sub
    '🔶印刷共通処理　　　　　　　　　　　　　　番号：        　　☆印刷前
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    ' (2) 一覧
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub BasicInfoPreviewButton_Click(sender As Object, e As EventArgs) Handles BasicInfoPreviewButton.Click       '基本情報プレビュー
        ' Negative flow codes (-1 to -3) skip the history log step in aPra_Out.
        Call aPra_Out(-2)
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub HistoryPreviewButton_Click(sender As Object, e As EventArgs) Handles HistoryPreviewButton.Click       '履歴プレビュー
        ' Flow -3 falls inside the -3..-1 band, so no clipboard text is written.
        Call aPra_Out(-3)
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub BtnAasI_Click(sender As Object, e As EventArgs) Handles BtnAasI.Click       '一覧プレビュー
        ' Flow -1 is the upper edge of the band that skips the log step.
        Call aPra_Out(-1)
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    ' (3) 共通ボタン
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click       '終了
        ' Closes without calling aPra_Out, so FlowKind keeps the 0 set in Shown and no settings
        ' are read back.
        Call Me.Close()
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles HelpButton.Click       'ヘルプ表示
        ' "pra1" is the help key for this form.
        Call AppHelpers.ShowHelp(Me, "pra1")                                                'ヘルプ表示
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub PdfButton_Click(sender As Object, e As EventArgs) Handles PdfButton.Click       'PDF出力
        ' Flow 13 is outside -3..-1, so the history log text is written before closing.
        Call aPra_Out(13)
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub BtnPrn1_Click(sender As Object, e As EventArgs) Handles BtnPrn1.Click       '印刷出力
        ' Flow 11 also makes aPra_Prp show PrinterBackLabel the next time the form loads.
        Call aPra_Out(11)
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub PreviewButton_Click(sender As Object, e As EventArgs) Handles PreviewButton.Click       'プレビュー
        ' Flow 12 makes aPra_Prp show PreviewBackLabel the next time the form loads.
        Call aPra_Out(12)
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    ' (4) Xss
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub SettingsSpread_EditModeOff(sender As Object, e As EventArgs) Handles SettingsSpread.EditModeOff
        'セル編集終了時
        RemoveHandler SettingsSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn        '入力キー情報取得終了
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub SettingsSpread_EditModeOn(sender As Object, e As EventArgs) Handles SettingsSpread.EditModeOn
        'セル編集開始時
        AddHandler SettingsSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn          '入力キー情報取得
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    ' (5) 印刷前　－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub aPra_Out(ByVal nKndFlw As Integer)
        '機能　：　印刷前
        '引数　：　nKndFlw　印刷フロー(プレビュー、印刷、PDF、一覧、履歴、基本)
        '備考　：　
        '------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim nDum As Integer
        ' Stays empty when the flow skips the log step; it is only used inside that branch.
        Dim qClp As String = ""
        '選択取得　→　印刷範囲　→　印刷制御
        '------------------------------------------------------------------------------------------------------------------------------------------------------
        '保持
        SqlRowBuilder.LocalSettings.PrefectureKind = FormatSpread.ActiveSheet.ActiveRowIndex + 1
        ' The current ClipboardValues are put in PendingParseTable before InitPrintData runs, so
        ' they are held across the initialization.
        SqlRowBuilder.PendingParseTable = SqlRowBuilder.ClipboardValues                     '印刷制御　→　一次保存
        '印刷制御　初期化　※取得しないと反映しない
        Call AppHelpers.InitPrintData()
        '　印刷制御 → 印刷範囲
        '------------------------------------------------------------------------------------------------------------------------------------------------------
        'インスタンス
        With PostcardPrinter.CurrentRange
            '行制御
            .FlowKind = nKndFlw
            ' Row 1, columns 1 to 4 of the settings grid hold start row, end row, copies and start
            ' position, the same cells aPra_SetCon fills. If start exceeds end they are swapped
            ' just after, so 50 and 10 become 10 to 50.
            .StartIndex = GridUtilities.nXss_GetNum(SettingsSpread, 1, 1)
            ' May be below StartIndex here; the swap below puts the range in order.
            .nEnd = GridUtilities.nXss_GetNum(SettingsSpread, 1, 2)
            ' The grid format set in aPra_Prp limits this cell to 1 to 999.
            .CopyCount = GridUtilities.nXss_GetNum(SettingsSpread, 1, 3)
            ' Also limited to 1 to 999 by the format in aPra_Prp.
            .nPos = GridUtilities.nXss_GetNum(SettingsSpread, 1, 4)
            '　行指定
            If .StartIndex > .nEnd Then nDum = .StartIndex : .StartIndex = .nEnd : .nEnd = nDum
        End With
        'インスタンス
        With SqlRowBuilder.LocalSettings
            'チェック取得
            .PrintChange = GridUtilities.bXss_GetChk(SettingsSpread, 1, 5)
            ' Columns 5 to 7 are check cells, mirrored by aXss_SetChk in aPra_SetCon.
            .bPrnMono = GridUtilities.bXss_GetChk(SettingsSpread, 1, 6)
            .bPrvCustom = GridUtilities.bXss_GetChk(SettingsSpread, 1, 7)
            ' The two preview options come from form checkboxes, not from the grid.
            .PreviewSmooth = SmartSizeCheck.Checked
            .bPrvMono = MonoPreviewCheck.Checked
        End With
        '履歴ログセット
        If PostcardPrinter.CurrentRange.FlowKind < -3 OrElse PostcardPrinter.CurrentRange.FlowKind > -1 Then
            ' Only flows outside -3..-1 reach here. The selected format row picks the text: row
            ' index 4 gives PrefectureKind 5 and ClipboardText05.
            Select Case SqlRowBuilder.LocalSettings.PrefectureKind
                Case 2
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText02
                Case 3
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText03
                Case 4
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText04
                Case 5
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText05
                Case 6
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText06
                Case 7
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText07
                Case 8
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText08
                Case 9
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText09
                Case 10
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText10
                Case 11
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText11
                Case 12
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText12
                Case 13
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText13
                Case 14
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText14
                Case 15
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText15
                Case 16
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText16
                Case 17
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText17
                Case 18
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText18
                Case 19
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText19
                Case 20
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText20
                ' Kind 1, and any value outside 2 to 20, falls back to ClipboardText01.
                Case Else
                    qClp = SqlRowBuilder.ClipboardValues.ClipboardText01
            End Select
            ' Writes the chosen text into the spreadsheet of the cached Aaa1 dialog; this form
            ' does not read it back.
            Call GridUtilities.aXss_SetClp(DialogRouter.CachedAaa1Dialog.Spreadsheet, 1, 1, 14, 97, qClp, False, True)
        End If
        'フォームクローズ
        Call Me.Close()
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    ' (6) Ｐｒｐ

    Private Sub aPra_Prp()
        ' Reused below as the loop counter for the start and end row cells.
        Dim nDum As Integer = 0                                                             'ダミー
        ' Upper bound for the copy count and start position cells and their hint text.
        Dim nDum999 As Double = 999                                                         'ダミー
        ' Row count of the list grid in the cached Aas1 dialog; it bounds the start and end rows.
        Dim nCntRow As Double = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount  '一覧Ｘｓｓの行数
        ' The end row defaults to the last list row on every load, before aPra_SetCon shows it.
        PostcardPrinter.CurrentRange.nEnd = nCntRow                                         '印刷範囲終行
        'スタイル
        Call AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)                 '画面スタイル
        ' Tooltip appears after 500 ms and stays for 5000 ms.
        Call AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)
        'Ｘｓｓ初期化
        Call GridUtilities.aXss_Ini(FormatSpread, 3, True, True, True, False, False, False, True, True, True)
        ' The settings grid has one sheet, matching the sheet 1 used by every read and write in
        ' this form.
        Call GridUtilities.aXss_Ini(SettingsSpread, 1, True, False, True, False, False, False, False, True, True)
        '  クリア
        Call AppHelpers.ApplySpreadColors(FormatSpread, 1, 1)
        ' Colors are applied before the format grid background is set just below.
        Call AppHelpers.ApplySpreadColors(SettingsSpread, 1, 1)
        'セル背景
        Call GridUtilities.aXss_Clr(FormatSpread, 1, -1, Color.Black, Color.FloralWhite)
        '印刷開始行・終了行
        For nDum = 1 To 2
            ' Start row (column 1) and end row (column 2) get the same numeric format from 0 to
            ' the list row count.
            Call GridUtilities.aXss_FmtNum(SettingsSpread, 1, nDum, True, True, True, True, 0, True, 0, nCntRow, True)
        Next
        ' Hint text beside the row cells, e.g. "（0～120）" for a list of 120 rows.
        Call GridUtilities.aXss_SetTxt(SettingsSpread, 2, 1, "（0～" & nCntRow.ToString() & "）")
        '印刷部数
        Call GridUtilities.aXss_FmtNum(SettingsSpread, 1, 3, True, True, True, True, 0, True, 1, nDum999, True)
        ' Start position shares the 1 to 999 range of the copy count, so one hint serves both.
        Call GridUtilities.aXss_FmtNum(SettingsSpread, 1, 4, True, True, True, True, 0, True, 1, nDum999, True)            '開始ポジション
        ' Shows "（1～999）" in the hint cell at row 2, column 3.
        Call GridUtilities.aXss_SetTxt(SettingsSpread, 2, 3, "（1～" & nDum999.ToString() & "）")
        'バック表示
        Select Case PostcardPrinter.CurrentRange.FlowKind
            ' Reads the flow code as it stands at load time, which is the one from the previous
            ' aPra_Out call.
            Case 11                                                                         '印刷出力
                PrinterBackLabel.Visible = True
            ' Flows 11 and 12 each show one label; other flows leave both labels as designed.
            Case 12                                                                         'プレビュー
                PreviewBackLabel.Visible = True
        End Select
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub aPra_SetCon()
        '項目名セット
        Dim nDum1 As Integer
        ' Works on the active sheet of the format grid, whose selected row later becomes
        ' PrefectureKind.
        Dim Spd1 As FarPoint.Win.Spread.SheetView : Spd1 = FormatSpread.ActiveSheet
        ' One row per profile entry, sized from ProfileLimit.
        Spd1.RowCount = AppHelpers.o1Max.ProfileLimit
        ' ProfileNames is read from index 1, so name 1 goes to row 0 of the sheet.
        For nDum1 = 1 To AppHelpers.o1Max.ProfileLimit
            Spd1.SetValue(nDum1 - 1, 0, StartupModule.ProfileNames(nDum1))                  '項目名
        Next
        ' Only drops this local reference; the sheet stays with the grid.
        Spd1 = Nothing
        'セッティング
        With PostcardPrinter.CurrentRange
            ' Writes the values back into the same cells aPra_Out reads, so a run keeps its
            ' settings for the next opening, except the end row, which aPra_Prp resets on load.
            Call GridUtilities.aXss_SetTxt(SettingsSpread, 1, 1, .StartIndex.ToString())         '印刷開始行
            Call GridUtilities.aXss_SetTxt(SettingsSpread, 1, 2, .nEnd.ToString())               '印刷終了行
            Call GridUtilities.aXss_SetTxt(SettingsSpread, 1, 3, .CopyCount.ToString())          '印刷部数
            Call GridUtilities.aXss_SetTxt(SettingsSpread, 1, 4, .nPos.ToString())               '印刷開始位置
            With SqlRowBuilder.LocalSettings
                ' Check cells 5 to 7 mirror the flags read by bXss_GetChk in aPra_Out.
                Call GridUtilities.aXss_SetChk(SettingsSpread, 1, 5, .PrintChange)               'チェック設定
                Call GridUtilities.aXss_SetChk(SettingsSpread, 1, 6, .bPrnMono)
                Call GridUtilities.aXss_SetChk(SettingsSpread, 1, 7, .bPrvCustom)
                ' Restores the two preview checkboxes that aPra_Out reads directly from the form.
                SmartSizeCheck.Checked = .PreviewSmooth
                MonoPreviewCheck.Checked = .bPrvMono
            End With
        End With
    End Sub

End Class
