''' <summary>
''' Startup form for the free edition. On load it sets the flow state to "end" and only starting the
''' free edition changes it, so closing the form any other way leaves it at "end". After the form is
''' shown, a one-shot timer fetches the latest information and checks maintenance, and
''' MaintenanceTimer repeats that. Starting free writes free-edition settings to AppState.o0App and
''' closes. Converting to paid passes two cloud checks on the customer number and a password prompt,
''' then writes paid settings and the registry and closes; wrong passwords are counted in a
''' form-level field.
''' </summary>
Public Class FreeEditionForm

    Private Const z2FrmTtl As String = "無料版初期"   ' フォームタイトル

    ''' <summary>
    ''' Counts wrong passwords for this form instance and is never reset, so mismatches add up
    ''' across repeated paid-conversion attempts until the fourth one closes the form.
    ''' </summary>
    Private n2InpS As Integer = 0                   ' パスワード入力回数


#Region " イベント処理 "

    ' ロード
    Private Sub FreeEditionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set first so that every close path except aFre_Stt, including the End button, the paid
        ' conversion and the password lockout, leaves FlowState at "end".
        StartupModule.FlowState = "end"             ' フロー制御
        AppState.a_FrmHid(Me, True)                 ' 非表示
        aFre_Prp()                                  ' プロパティー

    End Sub

    ' 表示完了
    Private Sub FreeEditionForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        AppState.a_FrmCtr(Me, False)    ' 位置・大きさ設定（画面中央）
        Me.BtnStt1.Focus()              ' フォーカスセット
        Me.Cursor = Cursors.Default     ' マウスカーソルを通常にする

        ' The first fetch is deferred to the timer so the Shown handler finishes, with the form
        ' centred and focused, before aFre_Inf and CheckMaintenance run.
        Me.StartupTimer.Enabled = True  ' タイマー起動

    End Sub

    ' タイマー（起動後）
    Private Sub StartupTimer_Tick(sender As Object, e As EventArgs) Handles StartupTimer.Tick

        ' Disabled first so this handler runs only once; later refreshes come from
        ' MaintenanceTimer, which is passed to CheckMaintenance.
        Me.StartupTimer.Enabled = False                                 ' タイマー停止
        aFre_Inf(True)                                                  ' 最新情報取得
        AppHelpers.CheckMaintenance(MaintenanceNotice, Me.MaintenanceTimer)   ' サーバーメンテナンス中

    End Sub

    ' タイマー（繰り返し）
    Private Sub MaintenanceTimer_Tick(sender As Object, e As EventArgs) Handles MaintenanceTimer.Tick

        ' Passes False, so a failed refresh keeps the text from the last successful fetch instead
        ' of replacing it with the failure note.
        aFre_Inf(False)                                                 ' 最新情報取得
        AppHelpers.CheckMaintenance(MaintenanceNotice, Me.MaintenanceTimer)   ' サーバーメンテナンス中

    End Sub

    ' 有料版購入
    Private Sub BtnBuy1_Click(sender As Object, e As EventArgs) Handles BtnBuy1.Click

        AppState.b0Dmy = AppHelpers.OpenSiteInBrowser(True, "https://www.vendor.example/kob8/KobBuy.html")       ' 「有料版購入」画面表示
    End Sub

    ' 終了
    Private Sub BtnEnd1_Click(sender As Object, e As EventArgs) Handles BtnEnd1.Click

        Me.Close()

    End Sub

    ' ファイルフォルダー
    Private Sub BtnFol1_Click(sender As Object, e As EventArgs) Handles BtnFol1.Click

        AppHelpers.OpenFolder(Me, 1)

    End Sub

    ' ヘルプ
    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles HelpButton.Click

        AppHelpers.ShowHelp(Me, "fre1")

    End Sub

    ' 有料版変更（エバー）
    Private Sub BtnPayE_Click(sender As Object, e As EventArgs) Handles BtnPayE.Click

        ' aFre_Pay takes only 2 as the second edition; 1 and any other value go to its first
        ' branch.
        aFre_Pay(1)

    End Sub

    ' 有料版変更（スカイ）
    Private Sub BtnPayS_Click(sender As Object, e As EventArgs) Handles BtnPayS.Click

        aFre_Pay(2)

    End Sub

    ' 顧客番８サイト
    Private Sub BtnSitK_Click(sender As Object, e As EventArgs) Handles BtnSitK.Click

        AppState.b0Dmy = AppHelpers.OpenSiteInBrowser(True, "https://www.vendor.example/kob8/")       ' 顧客番８サイト
    End Sub

    ' お問い合わせ
    Private Sub BtnSitQ_Click(sender As Object, e As EventArgs) Handles BtnSitQ.Click

        AppState.b0Dmy = AppHelpers.OpenSiteInBrowser(True, "https://www.vendor.example/qfrm/SslBfr.html")       ' お問い合わせ
    End Sub

    ' 弊社サイト
    Private Sub BtnSitW_Click(sender As Object, e As EventArgs) Handles BtnSitW.Click

        AppState.b0Dmy = AppHelpers.OpenSiteInBrowser(True, "https://www.vendor.example/")       ' 弊社サイト
    End Sub

    ' 弊社サイト（セキュリティー対策）
    Private Sub BtnSitZ_Click(sender As Object, e As EventArgs) Handles BtnSitZ.Click

        AppState.b0Dmy = AppHelpers.OpenSiteInBrowser(True, "https://www.vendor.example/bas/BasSec.html")       ' 弊社サイト（セキュリティー対策)
    End Sub

    ' 通信速度
    Private Sub BtnSpd1_Click(sender As Object, e As EventArgs) Handles BtnSpd1.Click

        RemoteMessageClient.aSky_Spd("kob8")

    End Sub

    ' 稼働
    Private Sub BtnStt1_Click(sender As Object, e As EventArgs) Handles BtnStt1.Click

        aFre_Stt()                      ' 無料版稼働

    End Sub

    ' 強制更新
    Private Sub BtnUpd1_Click(sender As Object, e As EventArgs) Handles BtnUpd1.Click

        AppHelpers.ForceUpdate(Me)

    End Sub

#End Region

#Region " メソッド "

    ' 最新情報取得
    '    bFst : 初回取得   True:初回取得  False:複数回取得
    Private Sub aFre_Inf(bFst As Boolean)

        Dim qInf As String = ""
        Dim qNew As String = ""

        With Me.TxtInf1
            ' On success the fetched text is shown in black. On failure the failure note is
            ' written only on the first call (bFst True); later failures leave the box unchanged.
            If AppHelpers.bZzc_GetInf(qInf) Then      ' 取得
                .ForeColor = Color.Black
                .Text = qInf
            ElseIf bFst = True Then ' 失敗
                .ForeColor = Color.Sienna
                .Text = vbCrLf & "※取得できませんでした。"
            End If
        End With

        ' 最新情報ありの表示制御
        If AppState.o0App.qInfNew = "" Then
            AppState.o0App.qInfNew = AppState.q_Dte(-1, False, 11)
        Else
            If AppHelpers.bZzc_GetNew(qNew) = True Then
                If qNew > AppState.o0App.qInfNew Then
                    AppState.o0App.qInfNew = qNew
                    Me.LblNew1.Visible = True
                End If
            End If
        End If

        ' 【ステータスラベル】

        Me.StatusLabel.Text = ""

    End Sub

    ' 有料版変更
    Private Sub aFre_Pay(nKndEdi As Integer)

        Dim nErr As Integer = 0
        Dim qPwd As String = ""
        Dim qKey As String = ""
        Dim qUrl As String = ""

        ' The edition number picks both the cloud base URL and which customer-number box is read.
        ' The customer number is trimmed and appended to that URL with a file suffix.
        Select Case nKndEdi
            Case 2 ' スカイ
                qUrl = RemoteMessageClient.o0Sky.qUrlSkyAco     ' 自社先＝スカイ
                qKey = TxtBuyS.Text.Trim                        ' お客様番号
            Case Else
                qUrl = RemoteMessageClient.o0Sky.qUrlEvrAco     ' 自社先＝エバー
                qKey = TxtBuyE.Text.Trim                        ' お客様番号
        End Select

        ' 【お客様確認】

        If RemoteMessageClient.bSky_GetXus3(qUrl & qKey & ".sku", "", nErr, qPwd) = False Then
            ' An nErr of -1 is reported as a customer-number mismatch; any other code is shown in
            ' the cloud-error message.
            If nErr = -1 Then
                AppState.q0Msg = "お客様番号相違がありました" _
                         & vbCrLf & vbCrLf & "再度 お客様番号を確認し、もし問題なければ 弊社にご連絡ください。"
            Else
                AppState.q0Msg = "クラウド接続で、エラー（" & nErr.ToString & "）がありました" _
                         & vbCrLf & vbCrLf & "お客様番号を確認し、もし問題なければ 弊社にご連絡ください。"
            End If
            AppState.q0Ttl = "■ クラウドエラー ■"
            AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 120, True)
            ' Leaving here means no setting in o0App has been changed yet.
            Exit Sub
        End If

        ' 【ハードロック制御】

        If RemoteMessageClient.bSky_GetSkv(qUrl & qKey & ".skv", nErr, qPwd) = False Then
            ' Second cloud check on the same customer number with the ".skv" suffix, using the
            ' same error handling as the first.
            If nErr = -1 Then
                AppState.q0Msg = "お客様番号相違がありました" _
                         & vbCrLf & vbCrLf & "再度 お客様番号を確認し、もし問題なければ 弊社にご連絡ください。"
            Else
                AppState.q0Msg = "クラウド接続で、エラー（" & nErr.ToString & "）がありました" _
                         & vbCrLf & vbCrLf & "お客様番号を確認し、もし問題なければ 弊社にご連絡ください。"
            End If
            AppState.q0Ttl = "■ クラウドエラー ■"
            AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 120, True)
            Exit Sub
        End If

        ' 【パスワード】

        If bFre_Pwd() = False Then
            ' A cancelled or wrong password stops the conversion before any setting is written.
            Exit Sub
        End If

        ' Written only after both cloud checks and the password pass. qEdi, nIstS and nLmt are not
        ' set here, so the app name and the expiry in qLicInf use whatever o0App already holds.
        With AppState.o0App
            .nKndPaid = 1                  ' 種別＝有料版
            .nKndPrd = nKndEdi             ' 製品区分
            .qNbx = qKey                   ' お客様番号区分
            .bOfflin = False               ' ｵﾌﾗｲﾝGr(True:ｵﾌﾗｲﾝ ほかは、クラウドにて原本確認を実施。
            .qAppNme = AppHelpers.qZzc_AppNme(True, .qEdi, .nIstS) ' アプリケーション名
            .qLicInf = "◆製品名：" & .qAppNme _
                         & vbCrLf & "◇有効期限：" & AppState.q_Dte(.nLmt, False, 11)
        End With
        ' Called after every field above is set, so the registry receives the paid settings.
        Call StartupModule.aZza_RegSet()    ' レジストリー設定

        ' 『顧客番８』を一度終了
        ' 環境等整合性のため

        AppState.q0Msg = "『顧客番８』を有料版に変更いたしました。" _
                 & vbCrLf & vbCrLf & "環境等整合性のため、『顧客番８』を一度終了します。" _
                 & vbCrLf & vbCrLf & "お手数ですが、終了後『顧客番８』を起動していただけますでしょうか。"
        AppState.q0Ttl = "■ 有料版変更 ■"
        AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 30, True)

        ' FlowState is still "end" here, unlike in aFre_Stt.
        Me.Close()

    End Sub

    ' プロパティー
    Private Sub aFre_Prp()

        ' フォーム関連
        Call AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, "　最新情報取得中です・・・")

        ' ツールチップヘルプ
        AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        ' タイトル
        LblTtl1.Text = "自由自在に業務管理／顧客管理できる、業務管理／顧客管理ソフト"

        ' 詳細バージョン番号
        VersionLabel.Text = "詳細バージョン番号：" & AppState.q_StrLen("8.0.1.02.b", 8)

    End Sub

    ' 無料版稼働
    Private Sub aFre_Stt()

        With AppState.o0App
            .nKndPaid = 0                    ' 種別＝無料専用
            .nKndPrd = 1                     ' 製品区分
            .qEdi = "hyp"                    ' 版
            .bOfflin = False                 ' ｵﾌﾗｲﾝGr(True:ｵﾌﾗｲﾝ ほかは、クラウドにて原本確認を実施。
            .qAppNme = AppHelpers.qZzc_AppNme(False, .qEdi, 0)
        End With
        ' The only place FlowState becomes "nxt", set just before closing so the change is in
        ' place when the form closes.
        StartupModule.FlowState = "nxt"      ' フロー制御
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns True only when the entered text equals o0App.qPwd. An empty entry returns False and
    ''' is not counted; each other entry increments n2InpS.
    ''' </summary>
    Private Function bFre_Pwd() As Boolean
        bFre_Pwd = False

        ' 【パスワード（自社先）】

        AppState.q0Msg = "パスワードを入力してください。"
        AppState.q0Ttl = "■ パスワード入力 ■"
        Select Case My.Forms.PasswordDialog.q_Pwd(AppState.q0Msg, AppState.q0Ttl, "", False)
            Case ""
                ' パス
            Case AppState.o0App.qPwd
                ' 正解
                bFre_Pwd = True
            Case Else
                ' 不一致

                ' パスワード不一致回数による制御　4回以上は終了
                n2InpS += 1
                Select Case n2InpS
                    ' Counts 1 through 3 show a mismatch message and return False. For example,
                    ' the fourth wrong entry makes n2InpS 4, which falls to Case Else.
                    Case 1 To 3
                        AppState.q0Msg = "パスワードが異なります。"
                        AppState.q0Ttl = "■ パスワード不合致 ■"
                        AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
                    Case Else
                        AppState.q0Msg = "パスワード不合致が3回をこえましたので、『顧客番８』を一度終了します。" _
                                               & vbCrLf & vbCrLf & "問題ない場合は、『顧客番８』を再起動して 再試行してください。"
                        AppState.q0Ttl = "■ パスワード不合致 ■"
                        AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)

                        ' The wait cursor and the refresh of StaStr1 make the status text visible
                        ' during the five-second sleep. The form then closes and the function
                        ' returns False, so aFre_Pay exits without writing settings.
                        Me.Cursor = Cursors.WaitCursor
                        StatusLabel.Text = "　強制終了中です・・・"
                        StaStr1.Refresh()
                        AppState.a_Sleep(5.0)
                        Me.Cursor = Cursors.Default
                        Me.Close()
                End Select

        End Select

    End Function

#End Region

End Class
