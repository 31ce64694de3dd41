''' <summary>
''' Asks for a password in a modal form created afresh on each call: q_Pwd fills in the caption,
''' message and initial text, and can turn off masking. The typed text is returned only when the
''' dialog ends with OK, which the Enter button sets; any other close returns "". When shown, the
''' initial text is selected so typing replaces it.
''' </summary>
Public Class PasswordDialog

    '******************************************************************************
    'q_Pwd : パスワード入力
    '　　qDef (I) : 初期値
    '　　bShw (I) : True=入力文字を表示する
    '　　戻り値   : 入力したパスワード（取消は ""）
    '******************************************************************************
    Public Function q_Pwd(ByVal qMsg As String, ByVal qTtl As String, ByVal qDef As String, ByVal bShw As Boolean) As String
        Using oFrm As New PasswordDialog
            oFrm.Text = qTtl
            oFrm.MessageLabel.Text = qMsg
            oFrm.PasswordBox.Text = qDef
            If bShw Then oFrm.PasswordBox.PasswordChar = Nothing
            If oFrm.ShowDialog() <> DialogResult.OK Then Return ""
            Return oFrm.PasswordBox.Text
        End Using
    End Function

    Private Sub PasswordDialog_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        PasswordBox.SelectAll()
        PasswordBox.Focus()
    End Sub

    Private Sub BtnEnt1_Click(sender As Object, e As EventArgs) Handles BtnEnt1.Click
        DialogResult = DialogResult.OK
    End Sub

End Class
