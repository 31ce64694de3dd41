' Implements a plain-text mail composer whose fields live in one column of a spread grid, with the
' message body in a separate text box. Rows 1–3 hold To, Cc and Bcc, rows 4–6 hold attachment
' paths, and rows 7–9 hold sender address, sender name and subject. Rows 11–14 hold SMTP settings
' and row 15 is the sender-Bcc checkbox. Load formats the grid while AppState.b0Evt is False.
' Shown fills it from ini settings and the cached address-book dialog, then turns events back on.
' The send buttons validate, confirm, gather fields and call AppState.b_MailSend in a retry loop.
' b2Chg is the unsaved-change flag: change handlers set it, and the closing confirmation reads it.
Option Explicit On
Option Strict On
Option Compare Binary

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Imports System.ComponentModel

''' <summary>
''' The grid column argument passed to GridUtilities is always 1 for the value column. Row numbers
''' are 1-based, so they match the row layout directly.
''' </summary>
Public Class MailForm

    '===============================================================================
    '   定数宣言
    '===============================================================================

    Private Const z2FrmTtl As String = "独自メーラー"                       'フォームタイトル
    ''' <summary>
    ''' Used both as the initial status-bar text and as the text restored after every send attempt.
    ''' </summary>
    Private Const z2FrmMsg As String = _
                    "　テキスト形式でメール送信します。（送信履歴は残りませんので、差出人Bcc設定をおすすめします）"

    '===============================================================================
    '   変数宣言
    '===============================================================================

    'スプレッド関連
    Private WithEvents oDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel

    'フォーム内 モジュールスコープ
    Private b2Chg As Boolean = False

    '===========================================================================
    '   標準処理（フォーム関連）
    '===========================================================================

    Private Sub MailForm_FormClosing(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                 Handles Me.FormClosing

        ' Gives the form focus before the exit confirmation is shown.
        Me.Focus()

        '終了確認ダイアログ
        If My.Forms.MessageBoxHelper.b_UnloadCnf(b2Chg, "終了してよろしいですか？") <> True Then

            ' Cancelling the event keeps the form open when the user declines the exit
            ' confirmation.
            e.Cancel = True
            Exit Sub

        End If

        ' Cleared only after the close has been accepted, so an unsaved state is never reported
        ' twice.
        b2Chg = False

    End Sub

    Private Sub MailForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'イベント処理を行わないよう設定
        AppState.b0Evt = False

        ' The data model is captured in a WithEvents field so that its Changed event reaches
        ' oDataModel_Changed. DirectCast throws if the sheet uses a different model type.
        oDataModel = DirectCast(MailSpread.ActiveSheet.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)

        'フォーム非表示
        AppState.a_FrmHid(Me, True)

        '初期処理
        aMlx_Prp()

    End Sub

    ''' <summary>
    ''' Fields are filled here, before b0Evt is set back to True. This keeps handlers that check
    ''' b0Evt, such as the body TextChanged, from treating the prefill as a user edit.
    ''' </summary>
    Private Sub MailForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        'フォームコントロール
        aMlx_SetCon()

        'フォーム中央表示
        AppState.a_FrmCtr(Me, False)

        ' Places the active cell on row 1 (To), so the user starts typing at the recipient.
        Call GridUtilities.aXss_CelMve(MailSpread, 1, 1, True, False, False)

        '通常カーソル
        Me.Cursor = Cursors.Default

        'イベント処理を行うよう設定
        AppState.b0Evt = True

    End Sub

    '===========================================================================
    '   標準処理（コントロール関連）
    '===========================================================================

    Private Sub BtnClo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                              Handles BtnClo1.Click

        'フォームアンロード
        Me.Close()

    End Sub

    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                 Handles HelpButton.Click

        ' The string argument selects which help topic opens for this form.
        AppHelpers.ShowHelp(Me, "mlx1")

    End Sub

    Private Sub BtnPay1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                              Handles BtnPay1.Click

        ' The browser-open result is stored in a shared placeholder and is not used by this form.
        AppState.b0Dmy = AppHelpers.OpenSiteInBrowser(True, "https://www.vendor.example/qfrm/SslUsr.html")

    End Sub

    Private Sub BtnSnd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                              Handles BtnSnd1.Click

        ' The form closes only when bMlx_Snd reports a completed send. Validation failure, a
        ' declined confirmation or an abandoned retry all leave it open with its contents intact.
        If bMlx_Snd(False) = True Then

            'フォームアンロード
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Same flow as BtnSnd1, except bSrv=True. This replaces the grid's SMTP rows with fixed
    ''' service settings and adds the 20 MB attachment limit. The button is enabled only when
    ''' Features.Sx0Enabled is set.
    ''' </summary>
    Private Sub ServiceSendButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles ServiceSendButton.Click

        If bMlx_Snd(True) = True Then

            'フォームアンロード
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' The body is assigned programmatically during the Shown event. The b0Evt check stops that
    ''' assignment from marking the form as changed.
    ''' </summary>
    Private Sub BodyTextBox_TextChanged(sender As Object, e As EventArgs) Handles BodyTextBox.TextChanged

        'イベントチェック
        If AppState.b0Evt = False Then Exit Sub

        '変更あり
        b2Chg = True

    End Sub

    ''' <summary>
    ''' The event's row and column are 0-based, so one is added to each to match the 1-based
    ''' numbering used by aMlx_Btn.
    ''' </summary>
    Private Sub MailSpread_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles MailSpread.ButtonClicked

        With e
            ' For example, a button at sheet column index 2, row index 4 becomes aMlx_Btn(3, 5),
            ' which displays the attachment in row 5.
            aMlx_Btn(.Column + 1, .Row + 1)
        End With

    End Sub

    Private Sub MailSpread_Change(sender As Object, e As ChangeEventArgs) Handles MailSpread.Change

        '変更あり
        b2Chg = True

    End Sub

    ''' <summary>
    ''' Paired with EditModeOn. The handler is detached each time editing ends so that repeated
    ''' edits do not stack duplicate KeyDown handlers.
    ''' </summary>
    Private Sub MailSpread_EditModeOff(sender As Object, e As System.EventArgs) Handles MailSpread.EditModeOff

        '編集中エディターキーダウンイベント解除
        RemoveHandler MailSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn

    End Sub

    ''' <summary>
    ''' The editing control exists only while a cell is in edit mode, so the handler is attached
    ''' here rather than once at load.
    ''' </summary>
    Private Sub MailSpread_EditModeOn(sender As Object, e As System.EventArgs) Handles MailSpread.EditModeOn

        '編集中エディターキーダウンイベント追加
        AddHandler MailSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn

    End Sub

    ''' <summary>
    ''' Suppresses the pop-up sub-editor for plain text cells of either cell-type family, so those
    ''' cells are edited inline only.
    ''' </summary>
    Private Sub MailSpread_SubEditorOpening(sender As Object, e As SubEditorOpeningEventArgs) Handles MailSpread.SubEditorOpening

        With MailSpread.ActiveSheet
            ' Or evaluates both GetCellType calls; either type match cancels the sub-editor.
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType Or
               TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then

                'サブエディットオープニングキャンセル
                e.Cancel = True

            End If
        End With

    End Sub

    '===========================================================================
    '   自作関数（フォーム関連）
    '===========================================================================

    '   機能：スプレッドのボタンクリック処理
    '   引数：
    '   戻値：
    Private Sub aMlx_Btn(nCol As Integer, nRow As Integer)

        ' Only the attachment rows 4–6 carry buttons with actions. Column 2 browses for a file and
        ' column 3 opens the file; clicks anywhere else are ignored.
        Select Case nRow
            Case 4 To 6
                Select Case nCol
                    Case 2
                        Call aMlx_Ref(nRow)        '参照
                    Case 3
                        Call aMlx_Dsp(nRow)        '表示
                End Select
        End Select
    End Sub

    '   機能：添付ファイル表示
    '   引数：
    '   戻値：
    Private Sub aMlx_Dsp(nRow As Integer)

        ' Any failure reading the cell leaves the path empty, and an empty path means nothing is
        ' opened.
        Dim q2Fil As String

        q2Fil = ""
        Try
            q2Fil = GridUtilities.qXss_GetTxt(MailSpread, 1, nRow).Trim
        Catch ex As Exception
        End Try

        If q2Fil <> "" Then

            'ファイル表示
            Try
                ' The stored path is handed to aUrl_Opn, which opens it as a file or URL.
                ' Exceptions from that call are reported below instead of propagating.
                MessageBoxHelper.aUrl_Opn(q2Fil)
            Catch ex As Exception
                ' Inside the Catch, the VB Err object reflects the caught exception. Its Number
                ' and Description go into the message text.
                With Err()
                    AppState.q0Msg = "ファイル表示エラーです。" & vbCrLf & vbCrLf & _
                                     "　＜ご不便をおかけして申し訳ございません＞" & vbCrLf & vbCrLf & _
                                     "エラー内容(" & .Number.ToString & ")： " & .Description & vbCrLf & vbCrLf & _
                                     "エラー内容をご確認ください。"
                    AppState.q0Ttl = "■ ファイル表示エラー ■"
                    AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
                End With
            End Try

        End If

    End Sub

    '   機能：フォームの初期処理
    '   引数：
    '   戻値：
    Private Sub aMlx_Prp()

        ' n2i is filled by a_ScreenSiz at the end of this method and then sets the form height.
        ' n2j walks the grid rows being formatted.
        Dim n2i As Integer = 0
        Dim n2j As Integer = 0

        'タイトルバー・ステータスバー
        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)

        'ツールチップ
        AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        'ボタン使用可制御
        ServiceSendButton.Enabled = AppHelpers.Features.Sx0Enabled

        '初期化
        Call GridUtilities.aXss_Ini(MailSpread, 1, True, True, True, False, False, False, False, True, True)
        ' Colors are applied before the per-row formatting, so the row-specific background colors
        ' set below take precedence.
        Call AppHelpers.ApplySpreadColors(MailSpread, 1, 1)

        '宛先・Cc・Bcc
        For n2j = 1 To 3
            ' Rows 1–3 are the To, Cc and Bcc text rows.
            Call GridUtilities.aXss_FmtTxt(MailSpread, 1, n2j, False, 240, False, "", False, False)
        Next n2j

        '添付ファイル
        For n2j = 4 To 6
            ' Rows 4–6 are attachment-path rows, filled by aMlx_Ref and read by aMlx_Dsp and
            ' bMlx_Snd.
            Call GridUtilities.aXss_FmtTxt(MailSpread, 1, n2j, False, 240, False, "", False, False)
        Next

        '差出人
        Call GridUtilities.aXss_FmtTxt(MailSpread, 1, 7, False, 240, False, "", False, False)

        '差出人 背景色
        Call GridUtilities.aXss_Clr(MailSpread, 1, 7, Color.Black, Color.AliceBlue)
        ' Rows 8–9 (sender name and subject) share the sender address's background so the sender
        ' block reads as one group.
        For n2j = 8 To 9

            ' Unlike the other text rows, these pass True as the fourth formatting argument.
            Call GridUtilities.aXss_FmtTxt(MailSpread, 1, n2j, True, 240, False, "", False, False)
            Call GridUtilities.aXss_Clr(MailSpread, 1, n2j, Color.Black, Color.AliceBlue)

        Next n2j

        'SMTP情報
        For n2j = 11 To 13
            ' Rows 11–13 (server, port, user) get a separate background color that marks the SMTP
            ' block. Row 14 follows with its own options.
            Call GridUtilities.aXss_FmtTxt(MailSpread, 1, n2j, False, 60, False, "", False, False)
            Call GridUtilities.aXss_Clr(MailSpread, 1, n2j, Color.Black, Color.Thistle)
        Next n2j
        '認証用パスワード
        Call GridUtilities.aXss_FmtTxt(MailSpread, 1, 14, False, 60, True, "", False, False)
        ' The password row keeps the SMTP block's color.
        Call GridUtilities.aXss_Clr(MailSpread, 1, 14, Color.Black, Color.Thistle)

        'チェックボックス
        Call GridUtilities.aXss_FmtChk(MailSpread, 1, 15, True)

        '画面表示サイズ
        Call AppState.a_ScreenSiz(1, 0, n2i)
        ' For example, a value of 1000 from a_ScreenSiz gives a form height of 950. CInt rounds
        ' any fractional result.
        Me.Height = CInt(n2i * 0.95)

    End Sub

    '   機能：添付ファイル参照
    '   引数：
    '   戻値：
    Private Sub aMlx_Ref(nRow As Integer)

        ' Starts empty. It is written to the grid only when the dialog reports a chosen file.
        Dim q2Fil As String

        q2Fil = ""

        ' The dialog opens in LocalSettings.FolderDio. If it is cancelled, the attachment row
        ' keeps its previous value.
        If AppState.b_DiaFilOpn(0, SqlRowBuilder.LocalSettings.FolderDio, "", q2Fil, False, "") = True Then

            ' Writes the chosen path into the same row whose browse button was clicked.
            Call GridUtilities.aXss_SetTxt(MailSpread, 1, nRow, q2Fil)

        End If

    End Sub

    '   機能：フォームの表示処理
    '   引数：
    '   戻値：
    Private Sub aMlx_SetCon()

        ' Only indexes 1–3 of q2Arr are used, one per name. q2Bdy accumulates the optional
        ' greeting lines.
        Dim n2i As Integer = 0
        Dim q2Mal As String = ""
        Dim q2Bdy As String = ""

        ' Index 0 is left unused so that the array index matches name number 1–3.
        Dim q2Arr(4) As String

        'メールアドレス、名前1～3を取得
        q2Mal = GridUtilities.qXss_GetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, SqlRowBuilder.CurrentHeader.HeaderMail)      'メールアドレス
        ' Values come from column 2 of the cached address-book dialog's spread, at the positions
        ' given by CurrentHeader. That dialog must already exist when this form is shown.
        q2Arr(1) = GridUtilities.qXss_GetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, SqlRowBuilder.CurrentHeader.HeaderName1)   '名前1
        q2Arr(2) = GridUtilities.qXss_GetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, SqlRowBuilder.CurrentHeader.HeaderName2)   '名前2
        q2Arr(3) = GridUtilities.qXss_GetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, SqlRowBuilder.CurrentHeader.HeaderName3)   '名前3

        With MailSpread

            ' Layout is suspended while the cells are filled one by one, then resumed once.
            .SuspendLayout()

            '宛先
            Call GridUtilities.aXss_SetClp(MailSpread, 1, 1, 1, 1, q2Mal, False, True)

            '差出人
            Call GridUtilities.aXss_SetTxt(MailSpread, 1, 7, SqlRowBuilder.IniData.MailAddress)
            '差出人名
            Call GridUtilities.aXss_SetTxt(MailSpread, 1, 8, SqlRowBuilder.IniData.MailName)
            '件名
            Call GridUtilities.aXss_SetTxt(MailSpread, 1, 9, SqlRowBuilder.IniData.MailTitle)

            '============================================================================
            'SMTPサーバー
            Call GridUtilities.aXss_SetTxt(MailSpread, 1, 11, SqlRowBuilder.IniData.MailSmtp)
            'SMTP-PORT番号
            Call GridUtilities.aXss_SetTxt(MailSpread, 1, 12, SqlRowBuilder.IniData.qMlxPort)
            '認証用ユーザー名（アカウント名）
            Call GridUtilities.aXss_SetTxt(MailSpread, 1, 13, SqlRowBuilder.IniData.MailUser)
            '認証用パスワード
            Call GridUtilities.aXss_SetTxt(MailSpread, 1, 14, SqlRowBuilder.IniData.MailPassword)
            '============================================================================
            '差出人Bcc
            Call GridUtilities.aXss_SetChk(MailSpread, 1, 15, SqlRowBuilder.IniData.CheckMailBcc)

            ' Must pair with SuspendLayout above, or the grid stays in suspended layout.
            .ResumeLayout()

        End With

        '本文：名前適用
        If SqlRowBuilder.IniData.CheckMailName = True Then

            ' Greeting lines are built only when both the ini option and the feature flag are on.
            ' Otherwise q2Bdy stays empty and the body is just MailBody.
            If AppHelpers.Features.SirEnabled = True Then

                ' ReportCopy chooses between two suffix sets: ReportCopy1–3 in this branch and
                ' ReportPeriod1–3 in the other.
                If SqlRowBuilder.LocalSettings.ReportCopy = True Then

                    '法人（親展）
                    For n2i = 1 To 3

                        ' Empty names are skipped, so no blank greeting line is produced. For
                        ' example, names "A", "" and "C" give "A"+ReportCopy1, CRLF,
                        ' "C"+ReportCopy3, CRLF.
                        If q2Arr(n2i) <> "" Then

                            ' Each name position has its own suffix setting, so name 2 always gets
                            ' suffix 2 even when name 1 is empty.
                            Select Case n2i
                                Case 1
                                    q2Bdy &= q2Arr(n2i) & SqlRowBuilder.IniData.ReportCopy1 & vbCrLf
                                Case 2
                                    q2Bdy &= q2Arr(n2i) & SqlRowBuilder.IniData.ReportCopy2 & vbCrLf
                                Case 3
                                    q2Bdy &= q2Arr(n2i) & SqlRowBuilder.IniData.ReportCopy3 & vbCrLf
                            End Select

                        End If

                    Next n2i

                Else

                    '個人（貴殿）
                    For n2i = 1 To 3

                        ' Same skipping rule as the other branch, using the ReportPeriod suffixes.
                        If q2Arr(n2i) <> "" Then

                            Select Case n2i
                                Case 1
                                    q2Bdy &= q2Arr(n2i) & SqlRowBuilder.IniData.ReportPeriod1 & vbCrLf
                                Case 2
                                    q2Bdy &= q2Arr(n2i) & SqlRowBuilder.IniData.ReportPeriod2 & vbCrLf
                                Case 3
                                    q2Bdy &= q2Arr(n2i) & SqlRowBuilder.IniData.ReportPeriod3 & vbCrLf
                            End Select

                        End If

                    Next n2i

                End If

            End If

            ' The extra blank line separating greeting from body is added only when at least one
            ' greeting line was built.
            If q2Bdy <> "" Then q2Bdy &= vbCrLf
            ' Because b0Evt is still False here, this assignment does not set b2Chg.
            BodyTextBox.Text = q2Bdy & SqlRowBuilder.IniData.MailBody

        Else

            '本文
            BodyTextBox.Text = SqlRowBuilder.IniData.MailBody

        End If

    End Sub

    '   機能：メール送信
    '   引数：
    '   戻値：
    Private Function bMlx_Snd(bSrv As Boolean) As Boolean

        ' b2Rtn stays False unless the send completes. Every early exit jumps to Jump1 and returns
        ' it unchanged.
        Dim b2Rtn As Boolean = False
        ' l2Len is the total byte size of all attachments, checked against the service limit.
        Dim l2Len As Long = 0
        ' n2Cnt counts attachments. n2Num receives the error number from b_MailSend.
        Dim n2Cnt As Integer = 0, n2Num As Integer = 0
        Dim n2i As Integer = 0
        Dim q2To As String = "", q2Cc As String = "", q2Bcc As String = ""
        Dim q2Tnm As String = ""
        Dim q2Add As String = "", q2Sdy As String = ""
        ' q2Err receives the error text from b_MailSend and is passed on to the retry prompt.
        Dim q2Nme As String = "", q2Err As String = ""
        Dim q2Smtp As String = "", q2UsrNme As String = "", q2Pwd As String = ""
        Dim q2Port As String = ""
        ' Attachment paths are packed into indexes 1..n2Cnt, with no gaps.
        Dim q2Arr(4) As String

        '入力チェック
        If bMlx_SndChk(bSrv) = False Then GoTo Jump1

        ' Only an OK answer proceeds. Any other answer skips straight to Jump1 and returns False.
        AppState.q0Msg = "現在の内容で、メール送信しますか？" & vbCrLf & vbCrLf & _
                         "（送信履歴は残りませんので、差出人Bcc設定をおすすめします）"
        AppState.q0Ttl = "■ 独自メーラー ■"
        If My.Forms.MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) = vbOK Then

            'メール送信
            Me.Cursor = Cursors.WaitCursor

            ' The status text is refreshed immediately because the send below blocks the UI
            ' thread.
            StatusLabel.Text = "　メール送信中です・・・"
            StaStr1.Refresh()

            '宛先,Cc,Bcc,差出人アドレス,差出人名,件名
            q2To = GridUtilities.qXss_GetTxt(MailSpread, 1, 1)
            ' Cc and Bcc may be empty; validation requires only To among the recipient rows.
            q2Cc = GridUtilities.qXss_GetTxt(MailSpread, 1, 2)
            q2Bcc = GridUtilities.qXss_GetTxt(MailSpread, 1, 3)

            ' The sender address is needed both as the From value and, when the row-15 checkbox is
            ' checked, as an extra Bcc.
            q2Sdy = GridUtilities.qXss_GetTxt(MailSpread, 1, 7)
            q2Nme = GridUtilities.qXss_GetTxt(MailSpread, 1, 8)
            q2Tnm = GridUtilities.qXss_GetTxt(MailSpread, 1, 9)

            '============================================================================
            If bSrv = True Then

                'SMTPサーバー
                q2Smtp = "mail.vendor.example"
                'SMTP-PORT番号
                q2Port = "587"
                '認証用ユーザー名（アカウント名）
                q2UsrNme = "send@vendor.example"
                '認証用パスワード
                q2Pwd = "YOUR_SMTP_PASSWORD"

            Else

                'SMTPサーバー
                q2Smtp = GridUtilities.qXss_GetTxt(MailSpread, 1, 11)
                'SMTP-PORT番号
                q2Port = GridUtilities.qXss_GetTxt(MailSpread, 1, 12)
                '認証用ユーザー名（アカウント名）
                q2UsrNme = GridUtilities.qXss_GetTxt(MailSpread, 1, 13)
                '認証用パスワード
                q2Pwd = GridUtilities.qXss_GetTxt(MailSpread, 1, 14)

            End If
            '============================================================================

            If GridUtilities.bXss_GetChk(MailSpread, 1, 15) = True Then '差出人Bcc
                '差出人メールアドレスを、Bccに設定する
                If q2Bcc = "" Then

                    ' When Bcc was empty, the sender address becomes the whole Bcc list.
                    q2Bcc = q2Sdy

                Else

                    ' Otherwise the sender is appended after a comma to the existing Bcc list.
                    q2Bcc = q2Bcc & "," & q2Sdy

                End If
            End If

            '添付ファイル
            For n2i = 4 To 6
                ' Empty attachment rows are skipped. For example, if only rows 5 and 6 are filled,
                ' q2Arr(1)=row 5, q2Arr(2)=row 6 and n2Cnt=2.
                q2Add = GridUtilities.qXss_GetTxt(MailSpread, 1, n2i)
                If q2Add <> "" Then
                    n2Cnt += 1
                    ' The path is stored before the size check. A failed check exits the method,
                    ' so the partly filled array is never sent.
                    q2Arr(n2Cnt) = q2Add
                    Try
                        With New System.IO.FileInfo(q2Add)
                            ' FileInfo.Length throws when the file does not exist. That aborts the
                            ' whole send with a message naming the path.
                            l2Len += .Length
                        End With
                    Catch ex As Exception
                        AppState.q0Msg = "添付ファイルを読み込めません。" & vbCrLf & vbCrLf & q2Add
                        AppState.q0Ttl = "■ 独自メーラー ■"
                        AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
                        GoTo Jump1
                    End Try
                End If
            Next n2i

            '添付ファイル:MAX20MBまで
            If bSrv = True Then
                ' The limit is on the sum of all attachments, in decimal bytes. Three files of
                ' 7,000,000 bytes (21,000,000 total) are rejected, and the same files pass when
                ' sent through the grid's own SMTP settings.
                If l2Len > 20000000 Then
                    AppState.q0Msg = "添付ファイルサイズが大きすぎます。（" & 20L & "MBまで）"
                    AppState.q0Ttl = "■ 独自メーラー ■"
                    AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
                    GoTo Jump1

                End If
            End If

' Retries resend with exactly the same collected values; nothing is re-read from the grid.
Retry:

            ' On failure, b_MailSend returns False and fills n2Num and q2Err, which drive the
            ' retry prompt.
            If AppState.b_MailSend(q2To, "", q2Cc, q2Bcc, q2Sdy, q2Nme, q2Tnm, BodyTextBox.Text,
                                   q2Smtp, q2Port, q2UsrNme, q2Pwd, n2Cnt, q2Arr, n2Num, q2Err) = False Then
                ' A True answer loops back to Retry for another attempt. Otherwise the send is
                ' abandoned and the form stays open.
                If My.Forms.MessageBoxHelper.b_ErrRetry(n2Num, "メール送信エラー", q2Err) = True Then
                    GoTo Retry
                Else
                    GoTo Jump1
                End If
            End If

            ' Clearing the flag lets the close that follows a successful send skip the
            ' unsaved-changes confirmation.
            b2Chg = False

            ' The success message is optional and controlled by the DialogFinished setting.
            If SqlRowBuilder.LocalSettings.DialogFinished = True Then
                AppState.q0Msg = "メール送信しました。"
                AppState.q0Ttl = "■ 独自メーラー ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
            End If

            ' Reached only after a successful send, whether or not the success message was shown.
            b2Rtn = True

        End If

' Every path ends here, including cancellations and errors, so the status text and cursor are
' always restored.
Jump1:
        StatusLabel.Text = z2FrmMsg
        Me.Cursor = Cursors.Default

        Return b2Rtn

    End Function

    '   機能：入力チェック
    '   引数：
    '   戻値：
    Private Function bMlx_SndChk(bSrv As Boolean) As Boolean

        ' b2Rtn becomes True only when no required row is empty.
        Dim b2Rtn As Boolean = False
        Dim b2Chk As Boolean = False
        Dim n2i As Integer = 0
        Dim q2Nme As String = ""

        '入力チェック
        For n2i = 1 To MailSpread.ActiveSheet.RowCount
            b2Chk = False

            Select Case n2i
                ' Rows 1 and 7–9 (To, sender address, sender name, subject) are required in both
                ' modes.
                Case 1, 7 To 9 '宛先,差出人,差出人名,件名
                    b2Chk = True
                Case 11 To 14 'SMTP情報
                    ' The SMTP rows 11–14 are required only when sending with the grid's own
                    ' settings. In service mode they are ignored.
                    If bSrv = False Then b2Chk = True
            End Select

            If b2Chk = True Then
                ' The first empty required row, in row order, stops the check. Only that one field
                ' is reported.
                If GridUtilities.qXss_GetTxt(MailSpread, 1, n2i) = "" Then
                    ' The row header's name is used in the error message so the user can tell
                    ' which field is missing.
                    q2Nme = GridUtilities.qXss_GetHedNme(MailSpread, 2, n2i)
                    ' Moves the cursor to the missing field so the user can fill it in right away.
                    Call GridUtilities.aXss_CelMve(MailSpread, 1, n2i, True, False, False)
                    GoTo Jump1
                End If
            End If

        Next n2i

        ' Reached only when the loop finds no empty required row.
        b2Rtn = True

Jump1:

        'エラーメッセージ
        If b2Rtn = False Then

            ' The message names only the first missing field found.
            AppState.q0Msg = "メール送信に必要な項目（「" & q2Nme & "」）が入力されていません。"
            AppState.q0Ttl = "■ 独自メーラー ■"
            AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)

        End If

        Return b2Rtn

    End Function

    '===========================================================================
    '   イベント（スプレッド）処理
    '===========================================================================

    Private Sub oDataModel_Changed(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.Model.SheetDataModelEventArgs) _
                                   Handles oDataModel.Changed

        ' Data changes made while b0Evt is False (the load and prefill phase) neither set the
        ' unsaved flag nor clear backgrounds.
        If AppState.b0Evt = True Then

            ' This and MailSpread_Change both set the flag; either one is enough for the close
            ' confirmation.
            b2Chg = True

            '背景色クリア
            Call GridUtilities.aXss_DelCpyPst(MailSpread)

        End If

    End Sub


End Class
