''' <summary>
''' Shows a guide to shortcut keys in a form with a Spread grid, a close button and a help button.
''' On Load it calls AppState.a_FrmHid and then aGrj_Prp, which sets the title, status text, help
''' tooltip and grid. On Shown it calls AppState.a_FrmCtr, focuses the close button and restores the
''' default cursor.
''' </summary>
Public Class ShortcutGuideForm
    ' ==========================================================================================
    '   説明      : フォームヘルプ
    ' ==========================================================================================

    ' ==========================================================================================
    '   データ項目定義
    ' ==========================================================================================

    Const z2FrmTtl As String = "ショートカットキーガイド"                   '画面ﾀｲﾄﾙ
    ''' <summary>
    ''' Both constants are used only by aGrj_Prp, which passes them to ApplyFormStyle as the title
    ''' and the status bar text.
    ''' </summary>
    Const z2FrmMsg As String = "　ショートカットキーガイドを表示しています。" 'ｽﾃｰﾀｽﾊﾞｰ表示文

    ' ==========================================================================================
    '   フォームイベント
    ' ==========================================================================================

    Private Sub ShortcutGuideForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ' 機能 : フォームロード前処理
    ' 説明 : Form.Load
    '-------------------------------------------------------------------------------------------
    Private Sub ShortcutGuideForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This runs with True before aGrj_Prp, while Shown later calls its counterpart a_FrmCtr
        ' with False.
        Call AppState.a_FrmHid(Me, True)

        '初期処理

        Call aGrj_Prp()

    End Sub

    ' 機能 : フォーム表示後処理
    ' 説明 : Form.Shown
    '-------------------------------------------------------------------------------------------
    Private Sub ShortcutGuideForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Shown fires after Load has finished, so this runs only once the grid and styles from
        ' aGrj_Prp are in place.
        Call AppState.a_FrmCtr(Me, False)

        ' Focus is set here rather than in Load because a control cannot take focus until the form
        ' is visible.
        Call BtnClo1.Focus()

        ' Resets the form's cursor once the form is shown, whatever cursor it had before.
        Cursor = Cursors.Default

    End Sub

    ' ==========================================================================================
    '   コントロールイベント
    ' ==========================================================================================

    ' 機能 : フォーム終了
    ' 説明 : ボタンClick時処理
    ' ----------------------------------------------------------------------------------------------------
    Private Sub BtnClo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClo1.Click

        '終了

        Me.Close()

    End Sub

    ' 機能 : ヘルプ表示
    ' 説明 : ボタンClick時処理
    ' ----------------------------------------------------------------------------------------------------
    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click

        ' The key "sht1" picks this form's topic, and Me is passed as the form that owns the help.
        Call AppHelpers.ShowHelp(Me, "sht1")

    End Sub

    ' ==========================================================================================
    '   内部処理
    ' ==========================================================================================

    ' 機能 : 画面項目設定
    ' 説明 : 形式を設定する
    ' -----------------------------------------------------------------------------------------
    Private Sub aGrj_Prp()

        Call AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)

        Call AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        ' The grid is set up first, and only after that does ApplySpreadColors run on it.
        Call GridUtilities.aXss_Ini(Spread, 2, True, True, True, False, False, False, False, True, True)
        Call AppHelpers.ApplySpreadColors(Spread, 1, 1)

    End Sub

End Class
