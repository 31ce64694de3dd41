''' <summary>
''' Edits two memo texts held by the text boxes of DialogRouter.CachedAab1Dialog. Load applies
''' title, status message, limits and minimum size; Shown copies both texts in with AppState.b0Evt
''' switched off; closing copies them back. While b0Evt is on, any edit sets
''' StartupModule.IsChanged, so only user typing counts as a change.
''' </summary>
Public Class MemoForm

#Region "f_ 定数宣言"
    Private Const z2FrmTtl As String = "覚書入力"                 'タイトル表示
    Private Const z2FrmMsg As String = "　覚書を自由に入力できます。"  '情報
    Private Const z2FrmMinHei As Integer = 480   'フォームの最小高さ
    Private Const z2FrmMinWid As Integer = 640   'フォームの最小幅
#End Region

#Region "f_ フォームイベント"
    '　フォームクローズ
    Private Sub obo1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The close button also ends up here through Close, so both texts are written back on
        ' every close.
        Call aObo_SetDat()  '状態をセット

    End Sub

    '　フォームロード
    Private Sub obo1_Load(sender As Object, e As EventArgs) Handles Me.Load

        Call AppState.a_FrmHid(Me, True)   'フォームを非表示とする

        Call aObo_Prp() 'プロパティをセット

    End Sub

    '　フォーム表示後
    Private Sub obo1_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' The texts are copied in here, after Load, with change tracking paused inside
        ' aObo_SetCon.
        Call aObo_SetCon()  '状態をセット

        Call AppState.a_FrmMag(Me, 0.95, 0) '画面の割合を設定

        TxtObo1.Focus() 'フォーカスをセット
        Me.Cursor = Cursors.Default    'カーソル設定

    End Sub
#End Region

#Region "f_ コントロールイベント"
    '閉じるボタン クリック
    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click

        Call Close()  '画面を閉じる

    End Sub

    '入力文字の反転
    Private Sub TxtObo1_GotFocus(sender As Object, e As EventArgs) Handles TxtObo1.GotFocus

        Call AppState.a_TxtRev(TxtObo1)

    End Sub

    Private Sub TxtObo1_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtObo1.KeyDown

        Call AppState.a_TxtF02(TxtObo1, e)

    End Sub

    Private Sub TxtObo1_TextChanged(sender As Object, e As EventArgs) Handles TxtObo1.TextChanged

        If AppState.b0Evt = True Then
            ' Skipped while aObo_SetCon fills the box, because b0Evt is False then.
            StartupModule.IsChanged = True
        End If

    End Sub

    '入力文字の反転
    Private Sub TxtObo2_GotFocus(sender As Object, e As EventArgs) Handles TxtObo2.GotFocus

        Call AppState.a_TxtRev(TxtObo2)

    End Sub

    Private Sub TxtObo2_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtObo2.KeyDown

        Call AppState.a_TxtF02(TxtObo2, e)

    End Sub

    Private Sub TxtObo2_TextChanged(sender As Object, e As EventArgs) Handles TxtObo2.TextChanged

        If AppState.b0Evt = True Then
            StartupModule.IsChanged = True
        End If

    End Sub


#End Region

#Region "f_ 内部処理　プロパティセット"

    'プロパティセット
    Private Sub aObo_Prp()

        Call AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)    'フォームのタイトル/情報を設定

        ' Integer division of 1000 by 2 gives 500, so the label reads full-width 500 (half-width
        ' 1000).
        CountLabel.Text = "入力文字数：全角" + CStr(CLng(1000.ToString()) \ 2) + "（半角" + 1000.ToString() + "）文字"

        TxtObo1.MaxLength = 1000  '一番項目サイズに合わせる
        TxtObo2.MaxLength = 1000

        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)   'フォームの最小サイズ保持

    End Sub

    '状態をセット
    Private Sub aObo_SetCon()

        AppState.b0Evt = False

        With DialogRouter.CachedAab1Dialog

            TxtObo1.Text = .TxtObo1.Text   '覚書1
            TxtObo2.Text = .TxtObo2.Text   '覚書2

        End With

        AppState.b0Evt = True

    End Sub

    '状態をセット
    Private Sub aObo_SetDat()

        With DialogRouter.CachedAab1Dialog

            ' Copied back without checking IsChanged, so unchanged texts are simply rewritten.
            .TxtObo1.Text = TxtObo1.Text   '覚書1
            .TxtObo2.Text = TxtObo2.Text   '覚書2

        End With


    End Sub


#End Region


End Class
