' Shows a shared message that is downloaded on open and uploaded on save, in a text box that stays
' read-only until the Edit button is clicked. Load applies the title, status text, size limit and
' read-only look. Shown then fetches the text, or closes the form if the fetch fails. Edit and a
' successful save switch the buttons, colour and read-only state back and forth, while TextChanged
' keeps the unsaved-change flag. FormClosing reads that flag to confirm, cancel, or save before
' closing.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic
Imports System

Public Class SharedMessageForm
    Const z2FrmTtl As String = "共有伝言"                                                'フォームタイトル
    Const z2FrmMsg As String = "　伝えたい伝言を確認／（［編集］ボタンクリックで）編集してください。"       '伝言
    Const z2FrmMinHei As Integer = 600                                                  '所有する全てのコントロールが見える高さ
    Const z2FrmMinWid As Integer = 750                                                  '所有する全てのコントロールが見える幅

    ''' <summary>
    ''' Set only by TextChanged while AppState.b0Evt is True; cleared after a successful save and at
    ''' the end of FormClosing when the close goes ahead.
    ''' </summary>
    Dim b2Chg As Boolean = False                                                        '変更あり
    ''' <summary>
    ''' Background used while the text box is read-only; aMes_Prp and bMes_Sve both apply it, so
    ''' changing it here changes both states.
    ''' </summary>
    Dim o2ClrDef As Color = Color.Gainsboro                                             'テキスト＿デフォルト背景色
    Dim o2ClrEdt As Color = Color.FloralWhite                                          'テキスト＿編集で背景色

    Private Sub SharedMessageForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '========================================================================================
        '   機能：フォームクロース　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        Select Case My.Forms.MessageBoxHelper.n_UnloadCnf(b2Chg, "保存")                    '終了時確認メッセージ
            ' Setting e.Cancel and leaving early keeps the form open and skips clearing b2Chg, so
            ' the change flag survives for the next close attempt.
            Case 0                                                                          '終了しない
                e.Cancel = True
                Exit Sub
            Case -1                                                                         '保存して終了する
                ' A failed upload cancels the close, so the user's edits are not lost.
                If Not bMes_Sve() Then
                    e.Cancel = True
                    Exit Sub
                End If
            Case Else                                                                       '終了する
        End Select
        ' Reached only when the close proceeds, either without saving or after a successful save.
        b2Chg = False
    End Sub

    Private Sub SharedMessageForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '========================================================================================
        '   機能：ロード時　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        AppState.a_FrmHid(Me, True)                                                         'フォームを隠す
        ' Runs before Shown, so the text box is already read-only with the default colour when
        ' downloaded text is put into it.
        aMes_Prp()                                                                          'プロパティ設定
    End Sub

    Private Sub SharedMessageForm_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        '========================================================================================
        '   機能：表示時　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        If bMes_GetMes() Then                                                               '伝言ダウンロード 成功
            ' The label, centring and focus are only set up when the download succeeded; on
            ' failure bMes_GetMes has already called Close.
            aMes_SetCon()
            AppState.a_FrmCtr(Me, False)
            ' Focus fires TxtMes1_GotFocus, which moves the caret to the end of the loaded text.
            TxtMes1.Focus()                                                                 'フォーカスを移動
        End If
        ' Reset whether or not the download succeeded.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnClo1_Click(sender As System.Object, e As System.EventArgs) Handles BtnClo1.Click
        '========================================================================================
        '   機能：閉じる　クリック時　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        Me.Close()
    End Sub

    Private Sub BtnEdt1_Click(sender As System.Object, e As System.EventArgs) Handles BtnEdt1.Click
        '========================================================================================
        '   機能：編集　クリック時　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        aMes_Edt()                                                                          '編集処理
    End Sub

    ''' <summary>
    ''' The save result is written to AppState.b0Dmy and not otherwise used here; on failure the
    ''' form stays in edit mode.
    ''' </summary>
    Private Sub BtnSve1_Click(sender As System.Object, e As System.EventArgs) Handles BtnSve1.Click
        '========================================================================================
        '   機能：保存　クリック時　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        AppState.b0Dmy = bMes_Sve()                                                         '保存
    End Sub

    Private Sub TxtMes1_GotFocus(sender As Object, e As System.EventArgs) Handles TxtMes1.GotFocus
        '========================================================================================
        '   機能：テキストボックス　フォーカスゲット時　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        With TxtMes1
            ' Only the caret position is set, not SelectionLength, so this runs on every focus,
            ' including those from Shown, aMes_Edt and bMes_Sve.
            .SelectionStart = .TextLength                                                   'カーソルを文末へ
        End With
    End Sub

    Private Sub TxtMes1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtMes1.KeyDown
        '========================================================================================
        '   機能：テキストボックス　キーダウン時　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        AppState.a_TxtF02(TxtMes1, e)
    End Sub

    ''' <summary>
    ''' The AppState.b0Evt guard stops text set by code, such as the download in bMes_GetMes, from
    ''' counting as a user change.
    ''' </summary>
    Private Sub TxtMes1_TextChanged(sender As Object, e As System.EventArgs) Handles TxtMes1.TextChanged
        '========================================================================================
        '   機能：共有伝言テキストボックス　テキストチェンジ時　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        If AppState.b0Evt Then b2Chg = True                                                 '変更あり
    End Sub

    ''' <summary>
    ''' Enters edit mode; bMes_Sve reverses each of these settings after a successful upload, and no
    ''' other path returns to read-only.
    ''' </summary>
    Private Sub aMes_Edt()
        '========================================================================================
        '   機能：編集処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        BtnEdt1.Enabled = False
        BtnSve1.Enabled = True
        With TxtMes1
            .BackColor = o2ClrEdt
            .ReadOnly = False
            .Focus()
        End With
    End Sub

    Private Sub aMes_Prp()
        '========================================================================================
        '   機能：プロパティ設定　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)

        ' MaxLength limits typed or pasted input only, not text assigned in code, so downloaded
        ' text longer than 10000 characters is still shown whole.
        With TxtMes1
            .MaxLength = 10000
            .BackColor = o2ClrDef
            .ReadOnly = True
        End With

        ' Size takes width first, so the width constant comes before the height constant.
        MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)                                   'サイズ最小値
    End Sub

    Private Sub aMes_SetCon()
        '========================================================================================
        '   機能：コントロールセット　処理
        '   引数：なし (v_)
        '   戻値：なし
        '   備考：なし
        '========================================================================================
        InfoLabel.Text = "共有伝言最大文字数：全角" + AppState.q_NumFmt(True, True, 10, 0, 5000) + "文字（半角" + AppState.q_NumFmt(True, True, 10, 0, 10000) + "文字）"
    End Sub

    ''' <summary>
    ''' The optional ByRef parameters receive error details from the download call; the only caller
    ''' here passes neither, so those details are dropped.
    ''' </summary>
    Private Function bMes_GetMes(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean
        '========================================================================================
        '   機能：取得処理
        '   引数：nRetErr    (RetnのERR値)
        '       ：qRetErr   (RetnのERROR値)
        '   戻値：False=取得STPD(or error) / True=取得TRND
        '   備考：なし
        '========================================================================================
        bMes_GetMes = False
        Dim qValu As String = ""
        ' The same file name key and AppState.o0App.qNbx are passed to the upload in bMes_Sve, so
        ' both calls address the same message.
        If RemoteMessageClient.bSky_DwlMes(AppHelpers.GetFileName("etc", -22), AppState.o0App.qNbx, qValu, nRetErr, qRetErr) Then ' 伝言ダウンロード 成功
            ' b0Evt is turned off only around this assignment so TextChanged does not set b2Chg;
            ' it is turned back on before anything else can edit the text.
            AppState.b0Evt = False
            TxtMes1.Text = qValu
            AppState.b0Evt = True
            bMes_GetMes = True
        End If
        ' Closing from Shown runs FormClosing with b2Chg still False.
        If Not bMes_GetMes Then Me.Close()
    End Function

    Private Function bMes_Sve(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean
        '========================================================================================
        '   機能：保存処理
        '   引数：nRetErr    (RetnのERR値)
        '       ：qRetErr   (RetnのERROR値)
        '   戻値：False=保存STPD(or error) / True=保存TRND
        '   備考：なし
        '========================================================================================
        bMes_Sve = False
        ' Leading and trailing spaces are trimmed before upload, but the text box keeps its
        ' untrimmed text.
        Dim qValu As String = TxtMes1.Text.Trim
        If RemoteMessageClient.bSky_UplMes(AppHelpers.GetFileName("etc", -22), AppState.o0App.qNbx, qValu, nRetErr, qRetErr) Then ' 伝言アップロード 成功
            ' Leaves edit mode, mirroring aMes_Edt; none of this runs when the upload fails.
            BtnSve1.Enabled = False
            BtnEdt1.Enabled = True
            With TxtMes1
                .BackColor = o2ClrDef
                .ReadOnly = True
                .Focus()
            End With
            ' Cleared after the UI reset, so a close right after saving sees no pending changes.
            b2Chg = False
            ' The confirmation box appears only when this setting is True; the save still counts
            ' as successful when it is False.
            If SqlRowBuilder.LocalSettings.DialogFinished Then
                AppState.q0Msg = "保存しました。"
                AppState.q0Ttl = "■ 共有伝言 ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
            End If
            bMes_Sve = True
        End If
    End Function
End Class
