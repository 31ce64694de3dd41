''' <summary>
''' Shows a modal message dialog: each public call creates a fresh form in nMsg_Dsp, aMsg_Set
''' chooses the visible buttons and their return codes, and n2Ret is read back after ShowDialog
''' returns. Each visible button's Tag holds the integer that Btn_Click copies into n2Ret. n2Ret is
''' also preset to the result for closing the window without a button, and the timer forces 0 when a
''' timeout was requested. Load sizes the label, buttons and window from their text after automatic
''' scaling, and Shown starts the countdown and focuses the default button. URLs and the mail client
''' are opened through the platform's default handler.
''' </summary>
Public Class MessageBoxHelper

#Region "定数設定"
    ' n_MsgBox の種類（nKnd）
    Public Enum MsgType
        AskCancel = -2      'はい／いいえ／取消
        ''' <summary>
        ''' Info, Warn and Err fall to the single-OK branch of aMsg_Set, so they look alike apart
        ''' from the caption and text; only Ask and AskCancel change the buttons.
        ''' </summary>
        Info = 1            '情報（ＯＫ）
        Ask = 2             'はい／いいえ
        Warn = 3            '警告（ＯＫ）
        Err = 4             'エラー（ＯＫ）
    End Enum

    ''' <summary>
    ''' Private kinds outside MsgType, reached only through b_ErrRetry and n_UnloadCnf; nMsg_Dsp
    ''' takes a plain Integer so they can share the Select in aMsg_Set.
    ''' </summary>
    Const z2KndRty As Integer = 9,                  '再試行／取消
    z2KndCnf As Integer = 8                         '終了確認（保存して終了／破棄して終了／取消）

    ''' <summary>
    ''' z2MaxWid is the wrap width used to measure the message in Load; z2MinWid is the smallest
    ''' client width, so a short message with one button still gets a usable window.
    ''' </summary>
    Const z2MaxWid As Integer = 560,
    z2MinWid As Integer = 300
#End Region

    ''' <summary>
    ''' Preset in aMsg_Set to the result for closing the window without a button, then overwritten
    ''' by Btn_Click, or set to 0 on timeout; nMsg_Dsp returns it.
    ''' </summary>
    Private n2Ret As Integer = 0
    ''' <summary>
    ''' Seconds until auto-close, copied during setup and acted on only in Shown; 0 or less never
    ''' starts the timer.
    ''' </summary>
    Private n2Sec As Integer = 0
    ''' <summary>
    ''' Buttons made visible by aMsg_Btn; Load walks them to widen each one and to total the width
    ''' of the button row.
    ''' </summary>
    Private o2BtnA() As Button = {}

#Region "公開処理"
    '******************************************************************************
    'n_MsgBox : メッセージ表示
    '　　nKnd (I) : 種類（MsgType）
    '　　nSec (I) : 自動で閉じるまでの秒数（0=閉じない）
    '　　bDef (I) : True=［はい］が既定、False=［いいえ］が既定
    '　　戻り値   : ＯＫ・はい=1、いいえ=2、取消・時間切れ=0
    '******************************************************************************
    Public Function n_MsgBox(ByVal nKnd As Integer, ByVal qMsg As String, ByVal qTtl As String,
                             ByVal nSec As Integer, ByVal bDef As Boolean) As Integer
        ' qYes is empty because only the exit-confirm kind relabels the Yes button.
        Return nMsg_Dsp(nKnd, qMsg, qTtl, nSec, bDef, "")
    End Function

    '******************************************************************************
    'b_ErrRetry : エラー表示と再試行の確認（True=再試行）
    '******************************************************************************
    Public Function b_ErrRetry(ByVal nErr As Integer, ByVal qTtl As String, ByVal qMsg As String) As Boolean
        ' For example, qTtl "読込エラー" and nErr 5 give "読込エラーがありました。" followed by "エラー内容(5)： " and
        ' the message; the caption wraps the same title in ■ marks.
        Dim q1Msg As String = qTtl & "がありました。" & vbCrLf & vbCrLf &
                              "エラー内容(" & nErr.ToString & ")： " & qMsg & vbCrLf & vbCrLf &
                              "再試行しますか？"
        ' The retry kind shows Retry (tag 1) and Cancel (tag 0) with no timeout, so only Retry
        ' yields True; closing the window also gives 0.
        Return nMsg_Dsp(z2KndRty, q1Msg, "■ " & qTtl & " ■", 0, True, "") = 1
    End Function

    '******************************************************************************
    'n_UnloadCnf : 終了時の保存確認
    '　　bChg (I) : 変更あり
    '　　qVrb (I) : 保存の呼び名（"保存"、"［決定］" など）
    '　　戻り値   : -1=保存して終了、1=破棄して終了（変更なしも同じ）、0=取消（MessageBoxHost.eMsgDlg）
    '******************************************************************************
    Public Function n_UnloadCnf(ByVal bChg As Boolean, ByVal qVrb As String) As Integer
        ' When nothing changed, no dialog is shown and eNo (1) is returned, the same as "discard
        ' and exit", so the caller just closes.
        If Not bChg Then Return MessageBoxHost.eMsgDlg.eNo
        Dim q1Msg As String = "変更内容が" & qVrb & "されていません。" & vbCrLf & vbCrLf &
                              "終了する前に" & qVrb & "しますか？"
        ' qVrb is used in both the text and the Yes caption, e.g. "保存" gives "保存して終了"; the result
        ' is -1 or 1 from the button tags, and 0 for Cancel or closing the window.
        Return nMsg_Dsp(z2KndCnf, q1Msg, "■ 終了確認 ■", 0, True, qVrb & "して終了")
    End Function

    '******************************************************************************
    'b_UnloadCnf : 終了確認（True=終了する）
    '******************************************************************************
    Public Function b_UnloadCnf(ByVal bChg As Boolean, ByVal qMsg As String) As Boolean
        ' With no changes, exiting is allowed without asking.
        If Not bChg Then Return True
        Dim q1Msg As String = "変更内容が保存されていません。" & vbCrLf & vbCrLf & qMsg
        ' With the Ask kind, Yes returns 1 and No or closing the window returns 2, so only Yes
        ' means exit.
        Return nMsg_Dsp(MsgType.Ask, q1Msg, "■ 終了確認 ■", 0, True, "") = 1
    End Function

    '******************************************************************************
    'b_UrlExe : ＵＲＬをブラウザーで開く
    '　　qExe (I) : 起動するプログラム（""=既定のブラウザー）
    '******************************************************************************
    Public Function b_UrlExe(ByVal qUrl As String, ByVal qExe As String,
                             ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' Cleared first, so on success the caller sees 0 and "".
        nRetErr = 0 : qRetErr = ""
        Try
            ' An empty qExe hands the URL to the platform default through aUrl_Opn; otherwise the
            ' named program gets the URL as its only argument.
            If qExe = "" Then
                aUrl_Opn(qUrl)
            Else
                Process.Start(qExe, qUrl)
            End If
        Catch ex As Exception
            ' Err.Number is the Visual Basic error number set for the caught exception; the text
            ' comes from the exception itself.
            nRetErr = Err.Number : qRetErr = ex.Message
            Return False
        End Try
        Return True
    End Function

    '******************************************************************************
    'a_MailExe : 既定のメーラーを mailto: で起動
    '******************************************************************************
    Public Sub a_MailExe(ByVal qTo As String, ByVal qCc As String, ByVal qBcc As String,
                         ByVal qSub As String, ByVal qBdy As String, ByVal qAtt As String)
        ' Each non-empty field is appended as "&name=value" with percent-encoding, and the leading
        ' "&" later becomes "?"; e.g. only the subject "A B" gives "?subject=A%20B". qTo is
        ' appended unescaped.
        Dim q1Prm As String = ""
        If qCc <> "" Then q1Prm &= "&cc=" & Uri.EscapeDataString(qCc)
        If qBcc <> "" Then q1Prm &= "&bcc=" & Uri.EscapeDataString(qBcc)
        If qSub <> "" Then q1Prm &= "&subject=" & Uri.EscapeDataString(qSub)
        If qBdy <> "" Then q1Prm &= "&body=" & Uri.EscapeDataString(qBdy)
        If qAtt <> "" Then q1Prm &= "&attach=" & Uri.EscapeDataString(qAtt)
        ' With no optional fields, q1Prm stays empty and the URL is just "mailto:" plus the
        ' recipient.
        If q1Prm <> "" Then q1Prm = "?" & q1Prm.Substring(1)
        Try
            aUrl_Opn("mailto:" & qTo & q1Prm)
        Catch ex As Exception
            ' A launch failure is reported to the user as a warning that closes after 30 seconds;
            ' the caller is not told.
            nMsg_Dsp(MsgType.Warn, "メールソフト（メーラー）を起動できませんでした。" & vbCrLf & vbCrLf &
                     "エラー内容(" & Err.Number.ToString & ")： " & ex.Message, "■ メーラー起動エラー ■", 30, True, "")
        End Try
    End Sub
#End Region

#Region "メイン処理"
    'ＵＲＬやファイルを既定のアプリで開く（Mono のシェル実行は URL もファイルも開けないので、Unix では xdg-open に渡す）
    Friend Shared Sub aUrl_Opn(ByVal qUrl As String)
        ' On Unix, xdg-open is run directly with shell execute off, and AppState.q9Pth is applied
        ' to the argument only on this branch; other platforms pass the bare string to
        ' Process.Start.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The quotes keep a path with spaces as one argument.
            Process.Start(New ProcessStartInfo("xdg-open", """" & AppState.q9Pth(qUrl) & """") With {.UseShellExecute = False})
        Else
            Process.Start(qUrl)
        End If
    End Sub

    '呼出ごとに新しいフォームで表示する（既定インスタンスは表示しない）
    Private Shared Function nMsg_Dsp(ByVal nKnd As Integer, ByVal qMsg As String, ByVal qTtl As String,
                                     ByVal nSec As Integer, ByVal bDef As Boolean, ByVal qYes As String) As Integer
        ' n2Ret is read before Using disposes the form, so each call's result belongs to its own
        ' instance.
        Using oFrm As New MessageBoxHelper
            oFrm.aMsg_Set(nKnd, qMsg, qTtl, nSec, bDef, qYes)
            oFrm.ShowDialog()
            Return oFrm.n2Ret
        End Using
    End Function

    Private Sub aMsg_Set(ByVal nKnd As Integer, ByVal qMsg As String, ByVal qTtl As String,
                         ByVal nSec As Integer, ByVal bDef As Boolean, ByVal qYes As String)
        Dim oDef As Button
        Text = qTtl
        MessageLabel.Text = qMsg
        ' Cancel's tag is 0 in every kind that shows it, so Cancel always returns 0.
        BtnEsc1.Tag = 0
        Select Case nKnd
            Case MsgType.Ask, MsgType.AskCancel, z2KndCnf
                If nKnd = MsgType.Ask Then
                    aMsg_Btn(BtnYes1, BtnNo1)
                    BtnYes1.Tag = 1 : BtnNo1.Tag = 2
                    ' For the plain Yes/No kind, Esc and closing the window both count as No (2).
                    CancelButton = BtnNo1 : n2Ret = 2
                Else
                    aMsg_Btn(BtnYes1, BtnNo1, BtnEsc1)
                    ' For AskCancel and the exit confirm, Esc and closing the window return 0.
                    CancelButton = BtnEsc1 : n2Ret = 0
                    If nKnd = z2KndCnf Then
                        BtnYes1.Text = qYes : BtnNo1.Text = "破棄して終了"
                        ' The exit confirm returns the eMsgDlg values (-1 and 1) instead of the 1
                        ' and 2 used by the other Yes/No kinds.
                        BtnYes1.Tag = CInt(MessageBoxHost.eMsgDlg.eYes) : BtnNo1.Tag = CInt(MessageBoxHost.eMsgDlg.eNo)
                    Else
                        BtnYes1.Tag = 1 : BtnNo1.Tag = 2
                    End If
                End If
                ' bDef only affects the Yes/No kinds; the retry and OK kinds ignore it.
                oDef = If(bDef, BtnYes1, BtnNo1)
            Case z2KndRty
                aMsg_Btn(BtnRty1, BtnEsc1)
                BtnRty1.Tag = 1
                CancelButton = BtnEsc1 : n2Ret = 0
                oDef = BtnRty1
            ' Any other number, including unknown ones, gets a single OK that is both the accept
            ' and the cancel button, so every way of closing returns 1 except the timeout, which
            ' returns 0.
            Case Else
                aMsg_Btn(BtnEnt1)
                BtnEnt1.Tag = 1
                CancelButton = BtnEnt1 : n2Ret = 1
                oDef = BtnEnt1
        End Select
        ' Enter presses oDef; ActiveControl gives it the initial focus before the form is shown.
        AcceptButton = oDef
        ActiveControl = oDef

        ' Only stored here; the timer starts in Shown, so the countdown begins once the dialog is
        ' visible.
        n2Sec = nSec
    End Sub

    '表示するボタン（ほかは隠す）
    Private Sub aMsg_Btn(ByVal ParamArray oBtnA() As Button)
        o2BtnA = oBtnA
        ' Visibility is set by matching each control in the panel against the given array, so
        ' buttons not passed in are hidden.
        For Each oBtn As Button In PnlBtn1.Controls
            oBtn.Visible = Array.IndexOf(oBtnA, oBtn) >= 0
        Next
    End Sub
#End Region

#Region "イベント"
    '大きさ（自動スケーリングの後で合わせる）
    Private Sub MessageBoxHelper_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Row width starts from the panel's horizontal padding and adds each visible button's
        ' width and margins.
        Dim nBtnWid As Integer = PnlBtn1.Padding.Horizontal
        For Each oBtn As Button In o2BtnA
            ' Each button grows to its text width plus 24 pixels and never shrinks below its
            ' designed width.
            oBtn.Width = Math.Max(oBtn.Width, TextRenderer.MeasureText(oBtn.Text, oBtn.Font).Width + 24)
            nBtnWid += oBtn.Width + oBtn.Margin.Horizontal
        Next
        ' Measured with word wrap at 560 pixels and height 0, so height grows with the text; the
        ' label gets 8 and 4 pixels of slack.
        Dim oSiz As Size = TextRenderer.MeasureText(MessageLabel.Text, MessageLabel.Font, New Size(z2MaxWid, 0), TextFormatFlags.WordBreak)
        MessageLabel.Size = New Size(oSiz.Width + 8, oSiz.Height + 4)
        PnlBtn1.Height = BtnEnt1.Height + BtnEnt1.Margin.Vertical + PnlBtn1.Padding.Vertical
        ' Width is the largest of 300, the label's right edge plus 20, and the button row; e.g. a
        ' label right edge of 400 with a 250-pixel row gives 420.
        ClientSize = New Size(Math.Max(z2MinWid, Math.Max(MessageLabel.Right + 20, nBtnWid)),
                              MessageLabel.Bottom + 20 + PnlBtn1.Height)
    End Sub

    Private Sub MessageBoxHelper_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Seconds become milliseconds, e.g. 30 gives 30000.
        If n2Sec > 0 Then TmrCls1.Interval = n2Sec * 1000 : TmrCls1.Start()
        If AcceptButton IsNot Nothing Then CType(AcceptButton, Button).Focus()
    End Sub

    Private Sub Btn_Click(sender As Object, e As EventArgs) Handles BtnEnt1.Click, BtnYes1.Click, BtnNo1.Click, BtnRty1.Click, BtnEsc1.Click
        ' Every button made visible in aMsg_Set has been given an integer Tag, which becomes the
        ' result.
        n2Ret = CInt(CType(sender, Button).Tag)
        Close()
    End Sub

    '時間切れ
    Private Sub TmrCls1_Tick(sender As Object, e As EventArgs) Handles TmrCls1.Tick
        ' The timer is stopped before closing so it cannot fire again; a timeout returns 0, like
        ' Cancel.
        TmrCls1.Stop()
        n2Ret = 0
        Close()
    End Sub
#End Region

End Class
