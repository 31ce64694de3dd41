''' <summary>
''' Runs the startup sign-in window: on load it prefills the customer number and license details,
''' and a one-shot timer fetches notices and runs the maintenance check. A second timer repeats the
''' notice fetch without overwriting the notice box on failure. Signing in downloads the customer's
''' .sku and then .skv files from a cloud URL, checks the password, stores settings and checks the
''' expiry date. On success the form sets FlowState to "nxt" and closes; choosing offline mode sets
''' "ofl"; any other way of closing leaves the "end" set on load. A form-level counter limits wrong
''' passwords, and the fourth mismatch forces the window shut.
''' </summary>
Public Class InitialConnectionForm
    Const z2FrmTtl = "初期接続"
    ''' <summary>
    ''' Counts wrong passwords for as long as the form stays open, so failed attempts add up across
    ''' repeated sign-in clicks; it is never reset.
    ''' </summary>
    Dim n2InpS As Integer = 0           'n2InpS:入力ミスカウント

    Private Sub fst1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Default hand-off value: if the user closes the window without a successful sign-in or
        ' offline choice, FlowState is still "end".
        FlowState = "end"                           'FlowState:フロー制御（引き渡し）[end=このまま稼働（DEF）, nxt=継続処理あり, ofl=オフライン稼働]
        Call a_FrmHid(Me, True)
        Call aFst_Prp()
    End Sub

    Private Sub fst1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Call a_FrmCtr(Me, False)
        CustomerNumberTextBox.Focus()
        Cursor = Cursors.Default
        ' Fetching is deferred to a timer started after Shown so the window is painted and focused
        ' before any network work begins.
        InitialTimer.Enabled = True
    End Sub

    Private Sub TmrFst1_Tick(sender As Object, e As EventArgs) Handles InitialTimer.Tick
        ' Disabled first so this tick runs once; later refreshes come only from MaintenanceTimer.
        InitialTimer.Enabled = False
        StatusLabel.Text = ""
        ' True means a failed fetch replaces the notice box with a warning; the maintenance tick
        ' passes False so an earlier notice stays visible.
        Call aFst_Inf(True)
        Call CheckMaintenance(MaintenanceLabel, MaintenanceTimer)
    End Sub

    Private Sub TmrMnt1_Tick(sender As Object, e As EventArgs) Handles MaintenanceTimer.Tick
        Call aFst_Inf(False)
        Call CheckMaintenance(MaintenanceLabel, MaintenanceTimer)
    End Sub

    Private Sub BtnAtt1_Click(sender As Object, e As EventArgs) Handles BtnAtt1.Click
        Call aFst_Att()
    End Sub

    Private Sub BtnEnd1_Click(sender As Object, e As EventArgs) Handles BtnEnd1.Click
        Call Me.Close()
    End Sub

    Private Sub BtnFol1_Click(sender As Object, e As EventArgs) Handles BtnFol1.Click
        Call OpenFolder(Me, 1)
    End Sub

    Private Sub BtnHlp1_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
        Call ShowHelp(Me, "fst1")
    End Sub

    Private Sub BtnOfl1_Click(sender As Object, e As EventArgs) Handles BtnOfl1.Click
        Call aFst_Ofl()
    End Sub


    Private Sub BtnSitL_Click(sender As Object, e As EventArgs) Handles BtnSitL.Click
        b0Dmy = OpenSiteInBrowser(True, "https://www.vendor.example/kob8/KobBuy.html")
    End Sub

    Private Sub BtnSitK_Click(sender As Object, e As EventArgs) Handles BtnSitK.Click
        b0Dmy = OpenSiteInBrowser(True, "https://www.vendor.example/kob8/")
    End Sub

    Private Sub BtnSitQ_Click(sender As Object, e As EventArgs) Handles BtnSitQ.Click
        b0Dmy = OpenSiteInBrowser(True, "https://www.vendor.example/qfrm/SslUsr.html")
    End Sub

    Private Sub BtnSitW_Click(sender As Object, e As EventArgs) Handles BtnSitW.Click
        b0Dmy = OpenSiteInBrowser(True, "https://www.vendor.example/")
    End Sub

    Private Sub BtnSitZ_Click(sender As Object, e As EventArgs) Handles BtnSitZ.Click
        b0Dmy = OpenSiteInBrowser(True, "https://www.vendor.example/bas/BasSec.html")
    End Sub

    Private Sub BtnSky1_Click(sender As Object, e As EventArgs) Handles BtnSky1.Click
        Call aFst_SkyDsp()
    End Sub

    Private Sub BtnUpd1_Click(sender As Object, e As EventArgs) Handles BtnUpd1.Click
        Call ForceUpdate(Me)
    End Sub

    '***************************************************************************************************************
    '   クラウド接続（アタッチ）
    '***************************************************************************************************************
    Private Sub aFst_Att()

        Dim z1OERR As Integer = 0                   'z1OERR:エラー発生時の画面表示（共通）
        Dim z2OERR As String = ""                   'z2OERR:エラー発生時の画面表示（共通）
        Dim z3URLC As String = ""                   'z3URLC:クラウドURL（共通）
        Dim z4NUM As String = ""                    'z4NUM:お客様番号
        Dim z5KND As Integer = 0                    'z5KND:製品種別（2=スカイ製品）
        Dim z6URLC_SKU As String = ""               'z6URLC_SKU:*.sku_URL

        '********************
        '   SKU取得
        '********************
        '***** 接続先URLセット
        z5KND = o0App.nKndPrd
        ' Product kind 2 takes its account URL from qUrlSkyAco; every other kind uses qUrlEvrAco.
        ' Both downloads below use this base.
        If z5KND = 2 Then                                                           '2:スカイ製品
            z3URLC = o0Sky.qUrlSkyAco
        Else
            z3URLC = o0Sky.qUrlEvrAco
        End If
        '***** お客様番号セット
        z4NUM = CustomerNumberTextBox.Text.Trim
        '***** sku_URLセット
        z6URLC_SKU = z3URLC & z4NUM & ".sku"
        '***** SKU読込
        Dim z101wrk As String = ""
        ' The .sku download must succeed before the .skv is attempted; either failure shows the
        ' error code from z1OERR and stops without touching FlowState.
        If Not bSky_GetXus3(z6URLC_SKU, z101wrk, z1OERR, z2OERR) Then             'z101wrk:クラウドSKUファイル上書き時保存Wrk
            q0Msg = "クラウド接続で、エラー（" & z1OERR.ToString & "）がありました" & vbNewLine &
                    vbNewLine &
                    "お客様番号を確認し、もし問題なければ 弊社にご連絡ください。"
            q0Ttl = "■ クラウドエラー ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 120, True)
            Exit Sub
        End If

        '********************
        '   SKV取得
        '********************
        '***** SKV読込
        If Not bSky_GetSkv(z3URLC & z4NUM & ".skv", z1OERR, z2OERR) Then                    'z3URLC:クラウドURL（共通）, z4NUM:お客様番号
            q0Msg = "クラウド接続で、エラー（" & z1OERR.ToString & "）がありました" & vbNewLine &
                    vbNewLine &
                    "お客様番号を確認し、もし問題なければ 弊社にご連絡ください。"
            q0Ttl = "■ クラウドエラー ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 120, True)
            Exit Sub
        End If

        '********************
        '   パスワード
        '********************
        If Not bFst_Pwd() Then Exit Sub


        '********************
        '   レジストリセット（各レジストリ共通処理）
        '********************
        o0App.qPwdMry = If(RememberPasswordCheckBox.Checked, o0App.qPwd, "")
        o0App.qAppNme = qZzc_AppNme(True, o0App.qEdi, o0App.nIstS)
        o0App.qLicInf = "◆製品名：" & o0App.qAppNme & vbNewLine &
                        "◇有効期限：" & q_Dte(o0App.nLmt, False, 11)
        '***** AppStrサブ項目セット
        Call aZza_RegSet()

        '********************
        '   有効期限チェック
        '********************
        Call a_LmtDsp(o0App.nLmt, 7)
        If Not bSky_Lmt(o0App.nLmt) Then
            q0Msg = "有効期限が過ぎています。" & vbNewLine &
                    vbNewLine &
                    "有効期限：" & q_Dte(o0App.nLmt, False, 11) & vbNewLine &
                    vbNewLine &
                    "お手数をおかけいたしますが、弊社までご連絡いただけますでしょうか。"
            q0Ttl = "■ 有効期限 ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 120, True)
            Exit Sub
        End If

        '********************
        '   継続処理
        '********************
        FlowState = "nxt"               'FlowState:フロー制御（引き渡し）[end=このまま稼働（DEF）, nxt=継続処理あり, ofl=オフライン]

        ' Closing with FlowState "nxt" hands control on; every early Exit Sub above leaves it as
        ' "end".
        Call Me.Close()                 'フォーム終了

    End Sub

    '***************************************************************************************************************
    '   お知らせ メン
    '***************************************************************************************************************
    Private Sub aFst_Inf(bFst As Boolean)

        Dim z1Inf As String = ""
        Dim z101wrk As String = ""

        With TxtInf1
            ' bZzc_GetInf fills z1Inf only on success; the warning text appears only on the first
            ' call, so a later failed refresh keeps the old notice.
            Select Case bZzc_GetInf(z1Inf)
                Case True
                    .ForeColor = Color.Black
                    .Text = z1Inf
                Case Else
                    If bFst Then
                        .ForeColor = Color.Sienna
                        .Text = vbNewLine & "※取得できませんでした。"
                    End If
            End Select
        End With

        ' On a first run, with no stored marker, a baseline is recorded and the "new" label is not
        ' shown.
        If o0App.qInfNew = "" Then
            o0App.qInfNew = q_Dte(-1, False, 11)
        Else
            If bZzc_GetNew(z101wrk) Then
                ' The fetched marker and the stored one are compared as strings; only a greater
                ' value is stored and lights LblNew1, so an equal or older value changes nothing.
                If z101wrk > o0App.qInfNew Then
                    o0App.qInfNew = z101wrk
                    LblNew1.Visible = True
                End If
            End If
        End If
        ' Clears the "fetching" status text set by aFst_Prp.
        StatusLabel.Text = ""

    End Sub

    '***************************************************************************************************************
    '   オフライン稼働
    '***************************************************************************************************************
    Private Sub aFst_Ofl()

        q0Msg = "★ 注意 ★" & vbNewLine &
                vbNewLine &
                "オフライン稼働は 暫定の稼働で、種々の厳しい制限があります。" & vbNewLine &
                "（稼働メニューは、前回使用した内容だけの処理です）" & vbNewLine &
                vbNewLine &
                "※この処理は、（今だけ）クラウド接続できない等、特殊な事情時のみご使用ください。" & vbNewLine &
                vbNewLine &
                "オフライン稼働しますか？"
        q0Ttl = "■ オフライン稼働 ■"
        ' Offline mode is only entered after the user confirms with OK; cancelling leaves the form
        ' open and the state unchanged.
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 120, False) = vbOK Then
            ' The offline flag on o0App and FlowState "ofl" are set together before closing.
            o0App.bOfflin = True                    'o0App.bOfflin:オフライン稼働
            FlowState = "ofl"                       'FlowState:フロー制御（引き渡し）[end=このまま稼働（DEF）, nxt=継続処理あり, ofl=オフライン]
            Call Me.Close()                         'フォーム終了
        End If
    End Sub

    '***************************************************************************************************************
    '   プロパティセット
    '***************************************************************************************************************
    Private Sub aFst_Prp()

        Call ApplyFormStyle(Me, StatusLabel, z2FrmTtl, "　最新情報取得中です・・・")
        Call a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        '**********   app


        LblTtl1.Text = "自由自在に業務管理／顧客管理できる、業務管理／顧客管理ソフト"
        ' The detail version shown is passed through q_StrLen with 8 rather than displayed as
        ' written.
        VersionLabel.Text = "詳細バージョン番号：" & q_StrLen("8.0.1.02.b", 8)
        CustomerNumberTextBox.Text = o0App.qNbx
        ' The checkbox is ticked exactly when a remembered password exists, mirroring how aFst_Att
        ' stores or blanks qPwdMry.
        RememberPasswordCheckBox.Checked = If(o0App.qPwdMry = "", False, True)
        LblApp1.Text = "◆製品名：" & o0App.qAppNme & vbNewLine &
                       "◇有効期限：" & q_Dte(o0App.nLmt, False, 11)
        ' For product kind 2 the cloud-backup date is greyed out and the notes button is shown;
        ' other kinds show the stored backup date and hide the button.
        Select Case o0App.nKndPrd
            Case 2                  'スカイ製品
                With CloudBackupLabel
                    .Text = "前回クラウドバックアップ日付： －"
                    .BackColor = Color.SlateGray
                    .Enabled = False
                End With
                BtnSky1.Visible = True
            Case Else
                CloudBackupLabel.Text = "前回クラウドバックアップ日付： " & o0App.qCldBak
                BtnSky1.Visible = False
        End Select

    End Sub

    '******************************************************************************************************************************************************
    ' スカイ製品使用に関する注意点
    '******************************************************************************************************************************************************
    Private Sub aFst_SkyDsp()

        '***** メッセージセット
        q0Msg = "　スカイ製品は、高速な通信速度が必須となります。" & vbNewLine &
                vbNewLine &
                "　常に高速な通信速度であれば問題ないのですが、そうでない場合やその可能性がある場合（外部持ち出し等）は、" &
                "スカイ製品使用前に（「初期メニュー」ウインドウにあります）［通信速度確認］を毎回確認してください。" & vbNewLine &
                vbNewLine &
                "　［通信速度確認］では、できる限りＳランクでの使用を心がけてください。" & vbNewLine &
                "　Ｓランクが無理な場合でも、最低限Ａランクは必要です。" & vbNewLine &
                vbNewLine &
                "　Ｂランクの場合は、スカイ製品使用は控えてください。" & vbNewLine &
                "　どうしても使用しないといけない場合は、（あまりおすすめできませんが）必要最低限の使用ですぐに終了させてください。" & vbNewLine &
                vbNewLine &
                "　Ｃランク以下の場合は、常にエラーリスクがあり、エラーが起きるとファイル破損でその後使用できなくなりますので、" &
                "Ｃランク以下では絶対使用しないでください。" & vbNewLine &
                vbNewLine &
                "　以上をまとめますと、常にＳランクが出ている環境以外の場合は、スカイ製品使用時は毎回［通信速度確認］を実行し、" &
                "Ｂランク以下の場合は使用を控えてください。"
        q0Ttl = "■ スカイ製品使用に関する注意点 ■"
        ' Same helper as the error dialogs, but with 180 instead of 120, given to the long text.
        n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 180, True)

    End Sub

    '***************************************************************************************************************
    '   パスワード入力
    '***************************************************************************************************************
    Private Function bFst_Pwd() As Boolean

        ' Starts false so every exit path except a matching password reports failure to aFst_Att.
        bFst_Pwd = False

        '********************
        '   パスワード入力 か 一致したらレジストリセット
        '********************
        q0Msg = "パスワードを入力してください。"
        q0Ttl = "■ パスワード入力 ■"

        Dim q2Inp As String = ""
        ' The dialog is prefilled with the remembered password, which is empty when the user did
        ' not tick the checkbox.
        q2Inp = PasswordDialog.q_Pwd(q0Msg, q0Ttl, o0App.qPwdMry, False)              'o0App.qPwdMry:非暗号化パスワード
        ' Empty input is treated as cancel: it returns False without counting as a mistake.
        If q2Inp = "" Then Exit Function

        If q2Inp <> o0App.qPwd Then
            '***** 入力ミスカウント
            n2InpS += 1
            ' Mismatches 1 to 3 only warn; the fourth and any later one take the Else branch, e.g.
            ' the counter going from 3 to 4 triggers the forced close.
            Select Case n2InpS
                Case 1 To 3
                    q0Msg = "パスワードが異なります。"
                    q0Ttl = "■ パスワード不合致 ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                Case Else
                    q0Msg = "パスワード不合致が3回をこえましたので、" &
                            "『顧客番８』を一度終了します。" & vbNewLine &
                            vbNewLine &
                            "問題ない場合は、" &
                            "『顧客番８』を再起動して 再試行してください。"
                    q0Ttl = "■ パスワード不合致 ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
                    Cursor = Cursors.WaitCursor
                    StatusLabel.Text = "　強制終了中です・・・"
                    ' Repainted explicitly because a_Sleep follows and the status text must show
                    ' before the form waits and closes.
                    StaStr1.Refresh()
                    Call a_Sleep(5.0)
                    Cursor = Cursors.Default
                    ' Closes with FlowState still "end"; the function then returns False, so
                    ' aFst_Att stops as well.
                    Call Me.Close()
            End Select
        Else
            bFst_Pwd = True
        End If

    End Function

End Class
