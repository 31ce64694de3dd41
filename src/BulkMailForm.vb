''' <summary>
''' Runs a bulk mail form that sends one plain-text message to every address in the result grid of
''' DialogRouter.CachedAas1Dialog. RecipientGrid holds the settings in column 1, one per row:
''' attachment paths in rows 4–6, sender address, sender name and subject in rows 7–9, and SMTP
''' server, port, user and password in rows 11–14. Load turns event tracking off and styles the
''' grid, Shown fills it and the body from SqlRowBuilder.IniData and then turns tracking back on, so
''' that filling does not count as an edit. The send button checks the required rows, asks for
''' confirmation, and loops over every result row, sending to each valid address. The b2Chg flag
''' records unsaved edits, and FormClosing uses it to decide whether closing needs confirmation.
''' </summary>
Public Class BulkMailForm

    '*******************************************************************************
    '機能：一発メール
    '*******************************************************************************

    '*** 定数 ***
    Private Const z2FrmTtl As String = "一発メール"
    Private Const z2FrmMsg As String = "　テキスト形式でメール送信します。"

    '*** 変数 ***
    Private b2Chg As Boolean = False
    ''' <summary>
    ''' Holds the recipient-count text built in aMly_SetCon, so the label can be restored after the
    ''' send loop overwrites it with progress text.
    ''' </summary>
    Public SentCountText As String = ""
    ''' <summary>
    ''' Declared WithEvents so that oDataModel_Changed receives Changed events from the grid's data
    ''' model, which is assigned in Load.
    ''' </summary>
    Private WithEvents oDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel

    '***************************************************************************************************
    'フォーム　イベント　処理
    '***************************************************************************************************
    '******************************************************************************
    'BulkMailForm_FormClosing : 一発メール 　閉じる
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As System.Windows.Forms.FormClosingEventArgs : イベント
    '******************************************************************************
    Private Sub BulkMailForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        '*** 初期設定 ***
        Dim t_NohUni As Boolean = True

        '*** 処理前処理 ***
        Me.Focus()

        '*** 処理開始 ***
        Do Until My.Forms.MessageBoxHelper.b_UnloadCnf(b2Chg, "終了してよろしいですか？") = t_NohUni  '←終了キャンセル機能
            ' The Do Until acts as a one-shot test. If b_UnloadCnf does not return True, the close
            ' is cancelled and b2Chg keeps its value; otherwise the loop body is skipped and the
            ' flag is cleared.
            e.Cancel = True
            Exit Sub
        Loop

        '*** データ変更解除 ***
        b2Chg = False

    End Sub

    '******************************************************************************
    'BulkMailForm_Load : 一発メール 　起動
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As System.EventArgs : イベント
    '******************************************************************************
    Private Sub BulkMailForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Suppresses change tracking while the form is set up; BodyTextBox_TextChanged and
        ' oDataModel_Changed both test this flag. It is switched back on only at the end of Shown.
        AppState.b0Evt = False

        ' Capturing the data model here is what attaches oDataModel_Changed. It happens while
        ' b0Evt is False, so the formatting in aMly_Prp does not mark the form as changed.
        oDataModel = DirectCast(RecipientGrid.ActiveSheet.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        AppState.a_FrmHid(Me, True)
        ' aMly_Prp only styles the form and grid; values are filled later in Shown.
        Call aMly_Prp()

    End Sub

    '******************************************************************************
    'BulkMailForm_Shown : 一発メール 　表示
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As System.EventArgs : イベント
    '******************************************************************************
    Private Sub BulkMailForm_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown

        ' Fills the grid and body while b0Evt is still False, so these writes leave b2Chg
        ' untouched.
        Call aMly_SetCon()

        AppState.a_FrmCtr(Me, False)
        ' Places the active cell at row 1, column 1 once the form is visible.
        GridUtilities.aXss_CelMve(RecipientGrid, 1, 1, True, False, False)

        Me.Cursor = Cursors.Default

        ' From here on, edits to the body and data model count as changes.
        AppState.b0Evt = True

    End Sub

    '***************************************************************************************************
    'コマンドボタン　イベント　処理
    '***************************************************************************************************
    '******************************************************************************
    'BtnClo1_Click : 閉じる　ボタン
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As System.EventArgs : イベント
    '******************************************************************************
    Private Sub BtnClo1_Click(sender As System.Object, e As System.EventArgs) Handles BtnClo1.Click

        ' Goes through FormClosing, so unsaved edits still trigger the confirmation.
        Me.Close()

    End Sub

    '******************************************************************************
    'HelpButton_Click : ヘルプ　ボタン
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As System.EventArgs : イベント
    '******************************************************************************
    Private Sub HelpButton_Click(sender As System.Object, e As System.EventArgs) Handles HelpButton.Click

        AppHelpers.ShowHelp(Me, "mly1")

    End Sub

    '******************************************************************************
    'BtnSnd1_Click : 一括送信　ボタン
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As System.EventArgs : イベント
    '******************************************************************************
    Private Sub BtnSnd1_Click(sender As System.Object, e As System.EventArgs) Handles BtnSnd1.Click

        ' The form closes only after a completed send. On a validation failure, a declined
        ' confirmation, or an abandoned send error, it stays open with its input. A successful
        ' send has already cleared b2Chg, so FormClosing is passed False.
        If bMly_Snd() = True Then
            Me.Close()
        End If

    End Sub

    '***************************************************************************************************
    'テキストボックス　イベント　処理
    '***************************************************************************************************
    '******************************************************************************
    'BodyTextBox_TextChanged : 本文　変更
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As System.EventArgs : イベント
    '******************************************************************************
    Private Sub BodyTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles BodyTextBox.TextChanged

        ' Keystrokes count as edits only after Shown finishes, so the body text assigned by
        ' aMly_SetCon does not mark the form dirty.
        If AppState.b0Evt = True Then
            b2Chg = True
        End If

    End Sub

    '***************************************************************************************************
    'スプレッド　イベント　処理
    '***************************************************************************************************
    '******************************************************************************
    'RecipientGrid_ButtonClicked : メール　ボタン クリック
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As FarPoint.Win.Spread.EditorNotifyEventArgs : イベント
    '******************************************************************************
    Private Sub RecipientGrid_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles RecipientGrid.ButtonClicked

        With e
            ' The event reports zero-based indexes, and aMly_Btn works in the one-based row and
            ' column numbers used elsewhere. For example, column 1, row 3 becomes aMly_Btn(2, 4).
            Call aMly_Btn(.Column + 1, .Row + 1)
        End With

    End Sub

    '******************************************************************************
    'RecipientGrid_Change : メール　データ変更
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As FarPoint.Win.Spread.ChangeEventArgs : イベント
    '******************************************************************************
    Private Sub RecipientGrid_Change(sender As Object, e As FarPoint.Win.Spread.ChangeEventArgs) Handles RecipientGrid.Change

        ' Unlike the TextChanged and data-model handlers, this handler does not test b0Evt.
        b2Chg = True

    End Sub

    '******************************************************************************
    'RecipientGrid_EditModeOff : メール　編集モード終了
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As System.EventArgs : イベント
    '******************************************************************************
    Private Sub RecipientGrid_EditModeOff(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecipientGrid.EditModeOff

        ' Pairs with the AddHandler in EditModeOn, so each edit session has the key handler
        ' attached exactly once instead of piling up on a reused editing control.
        RemoveHandler RecipientGrid.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn

    End Sub

    '******************************************************************************
    'RecipientGrid_EditModeOn : メール　編集モード
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As System.EventArgs : イベント
    '******************************************************************************
    Private Sub RecipientGrid_EditModeOn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecipientGrid.EditModeOn

        ' Attaches GridUtilities.aXss_EdtKeyDwn to the current editing control for the length of
        ' the edit; EditModeOff detaches it.
        AddHandler RecipientGrid.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn

    End Sub

    '******************************************************************************
    'RecipientGrid_SubEditorOpening : メール　エディター表示前
    '
    '引数　 sender As Object : オブジェクト
    '解説　 e As FarPoint.Win.Spread.SubEditorOpeningEventArgs : イベント
    '******************************************************************************
    Private Sub RecipientGrid_SubEditorOpening(sender As Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles RecipientGrid.SubEditorOpening

        With RecipientGrid.ActiveSheet
            ' Or evaluates both GetCellType calls. The sub-editor is cancelled when the active
            ' cell is either a Spread text cell or an InputMan text box cell.
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType Or _
                    TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then

                e.Cancel = True

            End If
        End With

    End Sub

    '***************************************************************************************************
    'プライベート　処理
    '***************************************************************************************************
    '******************************************************************************
    'aMly_Btn : ボタン　処理
    '
    '引数　 nCol As Integer : 列位置
    '引数　 nRow As Integer : 行位置
    '******************************************************************************
    Private Sub aMly_Btn(ByVal nCol As Integer, ByVal nRow As Integer)

        '*** ダイアログ表示 ***
        Select Case nRow
            ' Only the attachment rows 4–6 respond to buttons: column 2 opens the file picker and
            ' column 3 opens the file. Clicks anywhere else are ignored.
            Case 4 To 6
                Select Case nCol
                    Case 2      '参照
                        aMly_Ref(nRow)
                    Case 3      '表示
                        aMly_Dsp(nRow)
                End Select
        End Select

    End Sub

    '******************************************************************************
    'aMly_Dsp : ダイアログ　表示
    '
    '引数　 nRow As Integer : 行位置
    '******************************************************************************
    Private Sub aMly_Dsp(ByVal nRow As Integer)

        '*** 初期設定 ***
        Dim t_Fil As String = ""

        ' A failed read is swallowed and leaves t_Fil empty, so the If below then does nothing.
        Try

            '*** ファイル取得 ***
            t_Fil = GridUtilities.qXss_GetTxt(RecipientGrid, 1, nRow).Trim()

        Catch ex As Exception

        End Try

        ' An empty attachment cell opens nothing and shows no message.
        If t_Fil <> "" Then

            Try

                '*** ファイル表示 ***
                MessageBoxHelper.aUrl_Opn(t_Fil)

            Catch ex As Exception
                ' Err() supplies the number and description of the exception just caught, and both
                ' are placed in the error text.
                Dim t_Err As ErrObject = Err()
                AppState.q0Msg = "ファイル表示エラーです。" & vbCrLf & _
                            vbCrLf & _
                            "　＜ご不便をおかけして申し訳ございません＞" & vbCrLf & _
                            vbCrLf & _
                            "エラー内容(" & t_Err.Number.ToString() & ")： " & t_Err.Description & vbCrLf & _
                            vbCrLf & _
                            "エラー内容をご確認ください。"
                AppState.q0Ttl = "■ ファイル表示エラー ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
            End Try

        End If

    End Sub

    '******************************************************************************
    'aMly_Prp : 一発メール　基本設定
    '******************************************************************************
    Private Sub aMly_Prp()

        '*** 初期設定 ***
        Dim t_FrmHgt As Integer = 0
        Dim t_PrpHgt As Integer = 0

        '*** 画面設定 ***
        With Me
            ' The title constant and guidance message are applied together with StatusLabel;
            ' bMly_Snd later restores StatusLabel to the same z2FrmMsg.
            AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        End With
        AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        '*** スプレッド設定 ***
        GridUtilities.aXss_Ini(RecipientGrid, 1, True, True, True, False, False, False, False, True, True)
        AppHelpers.ApplySpreadColors(RecipientGrid, 1, 1)

        '*** スプレッド書式設定 ***
        For t_PrpHgt = 4 To 6
            ' t_PrpHgt is only a row counter here. Rows 4–6, the attachment paths, share one
            ' format with default colours.
            GridUtilities.aXss_FmtTxt(RecipientGrid, 1, t_PrpHgt, False, 240, False, "", False, False)
        Next
        ' Row 7, the sender address, uses the same format as rows 4–6 but is coloured AliceBlue
        ' like rows 8–9.
        GridUtilities.aXss_FmtTxt(RecipientGrid, 1, 7, False, 240, False, "", False, False)
        GridUtilities.aXss_Clr(RecipientGrid, 1, 7, Color.Black, Color.AliceBlue)
        For t_PrpHgt = 8 To 9
            ' Rows 8–9, sender name and subject, differ from row 7 in their fourth argument only.
            GridUtilities.aXss_FmtTxt(RecipientGrid, 1, t_PrpHgt, True, 240, False, "", False, False)
            GridUtilities.aXss_Clr(RecipientGrid, 1, t_PrpHgt, Color.Black, Color.AliceBlue)
        Next
        For t_PrpHgt = 11 To 13
            ' Rows 11–13 hold the SMTP server, port and user. They take a width of 60 instead of
            ' 240 and are coloured Thistle.
            GridUtilities.aXss_FmtTxt(RecipientGrid, 1, t_PrpHgt, False, 60, False, "", False, False)
            GridUtilities.aXss_Clr(RecipientGrid, 1, t_PrpHgt, Color.Black, Color.Thistle)
        Next
        ' Row 14, the password, matches rows 11–13 except for its fifth argument.
        GridUtilities.aXss_FmtTxt(RecipientGrid, 1, 14, False, 60, True, "", False, False)
        GridUtilities.aXss_Clr(RecipientGrid, 1, 14, Color.Black, Color.Thistle)

        '*** フォーム再設定 ***
        Call AppState.a_ScreenSiz(1, 0, t_FrmHgt)
        ' The height becomes 95% of t_FrmHgt as it stands after the a_ScreenSiz call. For example,
        ' 800 gives 760, with CInt rounding any fraction.
        Me.Height = CInt(t_FrmHgt * 0.95)

    End Sub

    '******************************************************************************
    'aMly_Ref : ダイアログ　参照
    '
    '引数　 nRow As Integer : 行位置
    '******************************************************************************
    Private Sub aMly_Ref(ByVal nRow As Integer)

        '*** 初期設定 ***
        Dim t_Fil As String = ""

        '*** ダイアログ設定 ***
        If AppState.b_DiaFilOpn(0, SqlRowBuilder.LocalSettings.FolderDio, "", t_Fil, False, "") = True Then

            '*** 値設定 ***
            GridUtilities.aXss_SetTxt(RecipientGrid, 1, nRow, t_Fil)

        End If

    End Sub

    '******************************************************************************
    'aMly_SetCon : 一発メール 　コントロール設定
    '******************************************************************************
    Private Sub aMly_SetCon()

        '*** 配信メール数設定 ***
        Me.SentCountText = "配信メール数： " & DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount.ToString
        ' The count is the number of rows in the result grid, including rows whose address later
        ' fails b_MailChk.
        Me.SentCountLabel.Text = Me.SentCountText

        With RecipientGrid

            ' Layout is suspended around the seven cell writes and resumed after them.
            .SuspendLayout()

            '*** 初期値設定 ***
            With SqlRowBuilder.IniData

                '*** メール設定 ***
                GridUtilities.aXss_SetTxt(RecipientGrid, 1, 7, .MailAddress)      '差出人
                ' The row numbers written here are the same ones bMly_Snd reads back and
                ' bMly_SndChk requires.
                GridUtilities.aXss_SetTxt(RecipientGrid, 1, 8, .MailName)         '差出人名
                GridUtilities.aXss_SetTxt(RecipientGrid, 1, 9, .MailTitle)        'タイトル
                GridUtilities.aXss_SetTxt(RecipientGrid, 1, 11, .MailSmtp)        'SMTPサーバー
                GridUtilities.aXss_SetTxt(RecipientGrid, 1, 12, .qMlxPort)        'SMTPポート番号
                GridUtilities.aXss_SetTxt(RecipientGrid, 1, 13, .MailUser)        '認証用ユーザー名（アカウント名）
                GridUtilities.aXss_SetTxt(RecipientGrid, 1, 14, .MailPassword)    '認証用パスワード

            End With

            ' Pairs with SuspendLayout above; an exception between the two would leave layout
            ' suspended.
            .ResumeLayout()

        End With

        '*** 本文設定 ***
        BodyTextBox.Text = SqlRowBuilder.IniData.MailBody

    End Sub

    '******************************************************************************
    'bMly_Snd : メール　送信
    '
    '戻り値 bMly_Snd As Boolean : True → OK / False → NG
    '******************************************************************************
    Private Function bMly_Snd() As Boolean

        '*** 初期設定 ***
        Dim t_NohUni As Boolean = True
        ' Stays False unless every recipient row has been processed, so every early exit returns
        ' False.
        Dim t_Ret As Boolean = False
        Dim t_ErrNo As Integer = 0
        Dim t_CntAtt As Integer = 0
        Dim t_Prp As Integer = 0
        Dim t_CntSir As Integer = 0
        Dim t_HedAdr As String = ""
        Dim t_HedCcc As String = ""
        Dim t_HedAtt As String = ""
        Dim t_HedFrm As String = ""
        Dim t_HedFrmNme As String = ""
        Dim t_HedSbj As String = ""
        Dim t_Bdy As String = ""
        Dim t_MlxStp As String = ""
        Dim t_MlxPrt As String = ""
        Dim t_MlxUsr As String = ""
        Dim t_MlxPwd As String = ""
        Dim t_ErrMsg As String = ""
        ' Indexes 1–3 hold the attachment paths, packed without gaps; index 0 is not used. For
        ' example, if row 4 is empty and rows 5 and 6 are filled, t_Cur(1) holds row 5, t_Cur(2)
        ' holds row 6, and t_CntAtt is 2.
        Dim t_Cur(4) As String
        ' Suffixes appended after each name in the personalised header. Indexes 1–3 match
        ' HeaderName1–3, and index 0 is not used.
        Dim t_SirCop(4) As String

        '*** メール送信チェック ***
        If bMly_SndChk() = True Then

            '*** メール項目指定チェック ***
            If SqlRowBuilder.CurrentHeader.HeaderMail = 0 Then

                ' A HeaderMail of 0 means no result column is mapped to addresses, so the loop
                ' below would have no column to read.
                AppState.q0Msg = "「項目設定」で、メール項目が指定されていません。" & vbCrLf & _
                            vbCrLf & _
                            "「基本入力」画面で、メール項目を紐付けしてください。"
                AppState.q0Ttl = "■ メール項目未指定 ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)

            Else

                '*** メール送信確認 ***
                AppState.q0Msg = "現在の内容で、一括メール送信しますか？"
                AppState.q0Ttl = "■ 一発メール ■"
                ' Sending continues only when the confirmation returns 1. Any other result falls
                ' through to SndEnd with t_Ret False.
                If My.Forms.MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) = 1 Then

                    '*** 処理状況表示 ***
                    Me.Cursor = Cursors.WaitCursor
                    StatusLabel.Text = "　メール送信中です・・・"
                    ' Repaints the strip so the status text appears before the loop below keeps
                    ' the UI thread busy.
                    StaStr1.Refresh()

                    '*** 初期値取得 ***
                    t_HedFrm = GridUtilities.qXss_GetTxt(RecipientGrid, 1, 7)
                    t_HedFrmNme = GridUtilities.qXss_GetTxt(RecipientGrid, 1, 8)
                    t_HedSbj = GridUtilities.qXss_GetTxt(RecipientGrid, 1, 9)
                    t_MlxStp = GridUtilities.qXss_GetTxt(RecipientGrid, 1, 11)
                    t_MlxPrt = GridUtilities.qXss_GetTxt(RecipientGrid, 1, 12)
                    t_MlxUsr = GridUtilities.qXss_GetTxt(RecipientGrid, 1, 13)
                    t_MlxPwd = GridUtilities.qXss_GetTxt(RecipientGrid, 1, 14)

                    '*** 添付ファイルアドレス設定 ***
                    For t_Prp = 4 To 6
                        t_HedAtt = GridUtilities.qXss_GetTxt(RecipientGrid, 1, t_Prp)
                        ' Cell values are used untrimmed, and empty rows are skipped, so t_CntAtt
                        ' ranges from 0 to 3.
                        If t_HedAtt <> "" Then
                            t_CntAtt = t_CntAtt + 1
                            t_Cur(t_CntAtt) = t_HedAtt
                        End If
                    Next

                    '*** 指定文字設定 ***
                    If AppHelpers.Features.SirEnabled = True Then
                        ' Suffixes are loaded only when the feature is enabled and names are
                        ' switched on. ReportCopy selects ReportCopy1–3; otherwise ReportPeriod1–3
                        ' are used. If none are loaded, the entries stay Nothing, and & treats
                        ' Nothing as an empty string.
                        If SqlRowBuilder.IniData.CheckMailName = t_NohUni Then
                            If SqlRowBuilder.LocalSettings.ReportCopy = t_NohUni Then
                                For t_CntSir = 1 To 3
                                    Select Case t_CntSir
                                        Case 1
                                            t_SirCop(t_CntSir) = SqlRowBuilder.IniData.ReportCopy1
                                        Case 2
                                            t_SirCop(t_CntSir) = SqlRowBuilder.IniData.ReportCopy2
                                        Case 3
                                            t_SirCop(t_CntSir) = SqlRowBuilder.IniData.ReportCopy3
                                    End Select
                                Next
                            Else
                                For t_CntSir = 1 To 3
                                    Select Case t_CntSir
                                        Case 1
                                            t_SirCop(t_CntSir) = SqlRowBuilder.IniData.ReportPeriod1
                                        Case 2
                                            t_SirCop(t_CntSir) = SqlRowBuilder.IniData.ReportPeriod2
                                        Case 3
                                            t_SirCop(t_CntSir) = SqlRowBuilder.IniData.ReportPeriod3
                                    End Select
                                Next
                            End If
                        End If
                    End If

                    '*** メール送信設定 ***
                    With DialogRouter.CachedAas1Dialog
                        ' Result rows are one-based, matching the row argument of qXss_GetTxt.
                        For t_Prp = 1 To .ResultSpread.ActiveSheet.RowCount
                            ' Format inserts group separators, so row 1234 is shown as "1,234".
                            SentCountLabel.Text = Format(t_Prp, "###,###,##0") & "通目のメール送信中・・・"
                            SentCountLabel.Refresh()
                            If t_Prp Mod 10 = 0 Then
                                ' Every tenth row yields to the message loop, so the form can
                                ' repaint during a long send.
                                AppState.a_DoEvents()
                            End If
                            ' The address column is offset by one from HeaderMail; for example, a
                            ' HeaderMail of 3 reads column 4.
                            t_HedAdr = GridUtilities.qXss_GetTxt(.ResultSpread, 1 + SqlRowBuilder.CurrentHeader.HeaderMail, t_Prp)
                            ' Rows whose address fails b_MailChk are skipped silently, with no
                            ' message.
                            If AppState.b_MailChk(t_HedAdr) = True Then
                                t_Bdy = ""
                                If SqlRowBuilder.IniData.CheckMailName = True Then

                                    '*** 指定文字設定 ***
                                    t_Bdy = vbCrLf & ""
                                    ' A HeaderName value of 0 or less means that name column is
                                    ' not mapped, so it is skipped.
                                    If SqlRowBuilder.CurrentHeader.HeaderName1 > 0 Then
                                        t_HedCcc = GridUtilities.qXss_GetTxt(.ResultSpread, 1 + SqlRowBuilder.CurrentHeader.HeaderName1, t_Prp)
                                        If t_HedCcc <> "" Then
                                            t_Bdy = t_Bdy & t_HedCcc & t_SirCop(1) & vbCrLf
                                        End If
                                    End If
                                    If SqlRowBuilder.CurrentHeader.HeaderName2 > 0 Then
                                        t_HedCcc = GridUtilities.qXss_GetTxt(.ResultSpread, 1 + SqlRowBuilder.CurrentHeader.HeaderName2, t_Prp)
                                        If t_HedCcc <> "" Then
                                            t_Bdy = t_Bdy & t_HedCcc & t_SirCop(2) & vbCrLf
                                        End If
                                    End If
                                    If SqlRowBuilder.CurrentHeader.HeaderName3 > 0 Then
                                        t_HedCcc = GridUtilities.qXss_GetTxt(.ResultSpread, 1 + SqlRowBuilder.CurrentHeader.HeaderName3, t_Prp)
                                        If t_HedCcc <> "" Then
                                            t_Bdy = t_Bdy & t_HedCcc & t_SirCop(3) & vbCrLf
                                        End If
                                    End If
                                    t_Bdy = t_Bdy & vbCrLf
                                End If
                                t_Bdy = t_Bdy & Me.BodyTextBox.Text

Again:
                                ' Each mail goes to one address with empty CC-type fields, and the
                                ' same attachments are sent to every recipient. t_ErrNo and
                                ' t_ErrMsg carry the failure details to b_ErrRetry.
                                If AppState.b_MailSend(t_HedAdr, "", "", "", t_HedFrm, t_HedFrmNme, t_HedSbj, t_Bdy, t_MlxStp, t_MlxPrt, t_MlxUsr, t_MlxPwd, t_CntAtt, t_Cur, t_ErrNo, t_ErrMsg) = False Then
                                    If My.Forms.MessageBoxHelper.b_ErrRetry(t_ErrNo, "メール送信エラー", t_ErrMsg) = True Then
                                        ' Retrying resends to the same recipient with the same
                                        ' body; rows already sent are not repeated.
                                        GoTo Again
                                    Else
                                        ' Abandoning the send skips clearing b2Chg and setting
                                        ' t_Ret, so the function returns False and the form stays
                                        ' open. Mails already sent are not undone.
                                        GoTo SndEnd
                                    End If
                                End If

                            End If
                        Next
                    End With

                    '*** データ変更解除 ***
                    b2Chg = False

                    '*** 送信終了表示 ***
                    If SqlRowBuilder.LocalSettings.DialogFinished = True Then
                        AppState.q0Msg = "メール送信しました。"
                        AppState.q0Ttl = "■ 一発メール ■"
                        AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
                    End If

                    '*** 戻り値設定 ***
                    t_Ret = True

                End If
            End If
        End If

' Every path ends here, including validation failure, cancellation and abandoned errors. The count
' label, status text and cursor are restored here.
SndEnd:
        '*** 処理状況表示 ***
        SentCountLabel.Text = Me.SentCountText
        StatusLabel.Text = z2FrmMsg
        Me.Cursor = Cursors.Default

        Return t_Ret

    End Function

    '******************************************************************************
    'bMly_SndChk : メール　送信チェック
    '
    '戻り値 bMly_SndChk As Boolean : True → 入力済 / False → 未入力
    '******************************************************************************
    Private Function bMly_SndChk() As Boolean

        '*** 初期設定 ***
        Dim t_Chk As Boolean = False
        ' Becomes True only if the loop finishes without finding an empty required cell.
        Dim t_Ret As Boolean = False
        Dim t_CntPrp As Integer = 0
        Dim t_Hed As String = ""

        '*** 入力チェック ***
        For t_CntPrp = 1 To RecipientGrid.ActiveSheet.RowCount
            t_Chk = False
            Select Case t_CntPrp
                ' The required rows are sender address, sender name, subject, and the four SMTP
                ' rows. The attachment rows 4–6 and row 10 may be empty.
                Case 7 To 9, 11 To 14
                    t_Chk = True
            End Select
            If t_Chk = True Then
                ' Only the first empty required row is reported. The cursor moves to it and the
                ' loop leaves with t_Ret still False. For example, an empty row 12 names that
                ' row's column-2 header in the message.
                If GridUtilities.qXss_GetTxt(RecipientGrid, 1, t_CntPrp) = "" Then
                    t_Hed = GridUtilities.qXss_GetHedNme(RecipientGrid, 2, t_CntPrp)
                    GridUtilities.aXss_CelMve(RecipientGrid, 1, t_CntPrp, True, False, False)
                    GoTo ChkEnd
                End If
            End If
        Next
        t_Ret = True

ChkEnd:
        If t_Ret = False Then
            AppState.q0Msg = "メール送信に必要な項目（「" & t_Hed & "」）が入力されていません。"
            AppState.q0Ttl = "■ 一発メール ■"
            AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
        End If

        ' The loop runs only up to the grid's RowCount, so required rows beyond it are not
        ' checked.
        Return t_Ret

    End Function

    '******************************************************************************
    'oDataModel_Changed : データ　変更
    '
    'パラメータ　 sender As Object : オブジェクト
    'パラメータ　 e As Spread.Model.SheetDataModelEventArgs : イベント
    '******************************************************************************
    Private Sub oDataModel_Changed(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.Model.SheetDataModelEventArgs) _
            Handles oDataModel.Changed

        ' Changes made before Shown finishes are ignored here, so the setup in Load and
        ' aMly_SetCon neither marks the form dirty nor calls aXss_DelCpyPst.
        If AppState.b0Evt = True Then

            '*** 初期設定 ***
            b2Chg = True

            '*** クリア ***
            GridUtilities.aXss_DelCpyPst(RecipientGrid)

        End If

    End Sub

End Class
