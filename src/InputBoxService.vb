''' <summary>
''' Builds a fixed-size modal dialog entirely in code, with a message line, a captioned text box and
''' two buttons, and shows it centred and on top; it returns the typed text, or an empty string when
''' the dialog ends any other way than OK.
''' </summary>
Public Module InputBoxService

    '******************************************************************************
    'q_InpBox : １行入力
    '　　qCap (I) : 入力欄の見出し
    '　　bIme (I) : True=日本語入力（IME）オン
    '　　nMax (I) : 最大文字数
    '　　戻り値   : 入力した文字列（取消は ""）
    '******************************************************************************
    Public Function q_InpBox(ByVal qTtl As String, ByVal qCap As String, ByVal qDef As String, ByVal bIme As Boolean,
                             ByVal qMsg As String, ByVal nMax As Integer) As String
        ' The Using block disposes the form and all five controls on both return paths, and
        ' TxtInp1.Text is read before the block ends, while the box still exists.
        Using oFrm As New Form, LblMsg1 As New Label, LblCap1 As New Label, TxtInp1 As New TextBox,
              BtnEnt1 As New Button, BtnEsc1 As New Button
            oFrm.Font = New Font("MS UI Gothic", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            oFrm.Text = qTtl
            oFrm.FormBorderStyle = FormBorderStyle.FixedDialog
            oFrm.MaximizeBox = False : oFrm.MinimizeBox = False : oFrm.ShowInTaskbar = False
            oFrm.StartPosition = FormStartPosition.CenterScreen : oFrm.TopMost = True
            oFrm.ClientSize = New Size(440, 150)
            LblMsg1.AutoSize = True : LblMsg1.Location = New Point(16, 16) : LblMsg1.Text = qMsg
            LblCap1.AutoSize = True : LblCap1.Location = New Point(16, 52) : LblCap1.Text = qCap
            TxtInp1.Name = "TxtInp1" : TxtInp1.Location = New Point(110, 48) : TxtInp1.Size = New Size(314, 20)
            TxtInp1.MaxLength = nMax : TxtInp1.Text = qDef
            TxtInp1.ImeMode = If(bIme, ImeMode.Hiragana, ImeMode.Off)
            BtnEnt1.Name = "BtnEnt1" : BtnEnt1.Text = "決定" : BtnEnt1.Size = New Size(88, 39) : BtnEnt1.Location = New Point(240, 96)
            ' Setting DialogResult on each button makes a click close the modal dialog with that
            ' result, so the buttons need no click handlers.
            BtnEnt1.DialogResult = DialogResult.OK
            BtnEsc1.Name = "BtnEsc1" : BtnEsc1.Text = "取消" : BtnEsc1.Size = New Size(88, 39) : BtnEsc1.Location = New Point(336, 96)
            BtnEsc1.DialogResult = DialogResult.Cancel
            oFrm.Controls.AddRange(New Control() {LblMsg1, LblCap1, TxtInp1, BtnEnt1, BtnEsc1})
            ' Enter triggers the decide button and Esc the cancel button.
            oFrm.AcceptButton = BtnEnt1 : oFrm.CancelButton = BtnEsc1
            oFrm.ActiveControl = TxtInp1
            ' Closing with the title-bar X also yields Cancel; an empty entry confirmed with OK
            ' gives the same empty string as cancelling.
            If oFrm.ShowDialog() <> DialogResult.OK Then Return ""
            Return TxtInp1.Text
        End Using
    End Function

End Module
