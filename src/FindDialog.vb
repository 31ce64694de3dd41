''' <summary>
''' Collects a search term, keeps a most-recent-first history of eight terms in the shared
''' AppHelpers.FindState and stores the fuzzy-match choice in SqlRowBuilder.IniData. Load styles the
''' form and sets the help tooltip; Shown then fills the combo box from that history, restores the
''' IME and fuzzy settings, centres the form and focuses the entry. A successful find updates the
''' shared state and closes, so the results live in that state, not in the dialog.
''' </summary>
Public Class FindDialog
#Region "定数宣言"
    Private Const z2FrmTtl As String = "検索"
    Private Const z2FrmMsg As String = "　検索する文字を入力し、検索開始してください。"
#End Region

#Region "フォーム　イベント"
    Private Sub FindDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call AppState.a_FrmHid(Me, True)

        Call aFnd_Prp()
    End Sub

    Private Sub FindDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The combo box is filled here in Shown, after Load has styled the form, so the history
        ' reflects the shared state at the moment the dialog appears.
        Call aFnd_SetCon()
        Call AppState.a_FrmCtr(Me, False)

        SearchComboBox.Focus()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnEsc1_Click(sender As Object, e As EventArgs) Handles BtnEsc1.Click
        Me.Close()
    End Sub

    Private Sub BtnFnd1_Click(sender As Object, e As EventArgs) Handles BtnFnd1.Click
        Call aFnd_Fnd()
    End Sub

    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
        Call AppHelpers.ShowHelp(Me, "fnd1")
    End Sub
#End Region

#Region "プライベート メソッド"
    Private Sub aFnd_Fnd()
        '***************************************************************
        '//Chk    検索する文字入力チェック
        '***************************************************************
        Dim sFnd As String = SearchComboBox.Text
        ' An empty entry only shows a message and keeps the dialog open; Entered, the history and
        ' the fuzzy setting stay unchanged.
        If sFnd = "" Then
            AppState.q0Msg = "検索する文字が入力されていません。"
            AppState.q0Ttl = "■ 検索 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
            SearchComboBox.Focus()

        Else
            '***************************************************
            '//検索ワード 文字列
            '***************************************************
            With AppHelpers.FindState
                .Entered = True
                ' Only the newest slot is compared, so with history A, B entering B shifts to B,
                ' A, B and keeps an older copy.
                If sFnd <> .FindTerm1 Then
                    ' Copying runs from the oldest slot downward so each value is read before it
                    ' is overwritten; the old eighth term is dropped.
                    .FindTerm8 = .FindTerm7
                    .FindTerm7 = .FindTerm6
                    .FindTerm6 = .FindTerm5
                    .FindTerm5 = .FindTerm4
                    .FindTerm4 = .FindTerm3
                    .FindTerm3 = .FindTerm2
                    .FindTerm2 = .FindTerm1
                    .FindTerm1 = sFnd
                End If
            End With
            ' The fuzzy choice is saved only when a non-empty search is accepted.
            SqlRowBuilder.IniData.CheckFindFuzzy = FuzzyCheckBox.Checked

            '***************************************************
            '//終了
            '***************************************************
            Me.Close()
        End If
    End Sub

    Private Sub aFnd_Prp()
        Call AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        Call AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)
    End Sub

    Private Sub aFnd_SetCon()
        With SearchComboBox
            With .Items
                ' Blank slots are skipped, so the list shows only stored terms, newest first, with
                ' any duplicates as they are.
                If AppHelpers.FindState.FindTerm1 <> "" Then .Add(AppHelpers.FindState.FindTerm1)
                If AppHelpers.FindState.FindTerm2 <> "" Then .Add(AppHelpers.FindState.FindTerm2)
                If AppHelpers.FindState.FindTerm3 <> "" Then .Add(AppHelpers.FindState.FindTerm3)
                If AppHelpers.FindState.FindTerm4 <> "" Then .Add(AppHelpers.FindState.FindTerm4)
                If AppHelpers.FindState.FindTerm5 <> "" Then .Add(AppHelpers.FindState.FindTerm5)
                If AppHelpers.FindState.FindTerm6 <> "" Then .Add(AppHelpers.FindState.FindTerm6)
                If AppHelpers.FindState.FindTerm7 <> "" Then .Add(AppHelpers.FindState.FindTerm7)
                If AppHelpers.FindState.FindTerm8 <> "" Then .Add(AppHelpers.FindState.FindTerm8)
            End With
            .Text = AppHelpers.FindState.FindTerm1
            ' The IME state follows the saved setting: True turns it on, anything else off.
            Select Case SqlRowBuilder.IniData.CheckFindIme
                Case True : .ImeMode = ImeMode.On
                Case Else : .ImeMode = ImeMode.Off
            End Select
        End With

        FuzzyCheckBox.Checked = SqlRowBuilder.IniData.CheckFindFuzzy
    End Sub
#End Region
End Class
