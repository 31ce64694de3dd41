''' <summary>
''' The main menu form lets the user start the main flow or run maintenance jobs: backup, restore,
''' database compaction, data fill, lock clearing, licence removal, password change and group
''' choice. Load styles the form and restores a checkbox for one customer code, Shown fills the
''' controls, and a one-shot startup timer then offers a quick PC permit before starting a repeating
''' maintenance check. Most jobs copy data files between the data folder (or, when nKndPrd is 2, a
''' server folder) and the temp folder o0App.qFolTmp, then clear that temp folder at EndSub. The
''' shared FlowState value tells the caller how the form was closed: it is "nxt" only when aFst_Stt
''' closes it, and "end" otherwise.
''' </summary>
Public Class MainMenuForm

    ''' <summary>
    ''' Window title handed to ApplyFormStyle in aFst_Prp.
    ''' </summary>
    Private Const z2FrmTtl As String = "初期メニュー"
    ''' <summary>
    ''' Default status-bar text; every long job puts it back at its end so that the progress text it
    ''' set does not stay on screen.
    ''' </summary>
    Private Const z2FrmMsg As String = "　処理を選択してください。"


    Private Sub fst2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Only customer code "x31" shows NoCloudBackupCheckBox, so only that code saves its state
        ' to IsX31Backup, which fst2_Load reads back the next time the form opens.
        Select Case o0App.qCst
            Case "x31" : IsX31Backup = NoCloudBackupCheckBox.Checked
        End Select

    End Sub


    Private Sub fst2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Sets "end" as the default result; only aFst_Stt changes it to "nxt" before closing, so
        ' any other way of closing reports "end".
        FlowState = "end"
        a_FrmHid(Me, True)

        Call aFst_Prp()

        Select Case o0App.qCst
            Case "x31" : NorlaFenGroup.Visible = True : NoCloudBackupCheckBox.Checked = IsX31Backup
        End Select

    End Sub


    Private Sub fst2_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Filling the controls and starting the timer happen in Shown rather than Load, so the
        ' form is already on screen when the quick-permit prompt can appear.
        Call aFst_SetCon()
        a_FrmCtr(Me, False)

        BtnStt1.Focus()
        Cursor = Cursors.Default

        ' Starts a one-shot timer so that aFst_XpmEasy runs after Shown returns rather than inside
        ' it.
        StartupTimer.Enabled = True

    End Sub


    Private Sub TmrFst1_Tick(sender As Object, e As EventArgs) Handles StartupTimer.Tick

        ' Turning the timer off first makes the tick run only once, even if aFst_XpmEasy shows
        ' dialogs that take a long time.
        StartupTimer.Enabled = False
        Call aFst_XpmEasy()

        ' The maintenance check starts only after the quick-permit step is done, and then runs on
        ' each tick of MaintenanceTimer.
        MaintenanceTimer.Enabled = True

    End Sub


    Private Sub TmrMnt1_Tick(sender As Object, e As EventArgs) Handles MaintenanceTimer.Tick
        Call CheckMaintenance(MaintenanceNoticeLabel, MaintenanceTimer)
    End Sub


    Private Sub BtnBak1_Click(sender As Object, e As EventArgs) Handles BtnBak1.Click
        Call aFst_Bak()
    End Sub


    Private Sub BtnCnv1_Click(sender As Object, e As EventArgs) Handles ConversionButton.Click

        ' The dispatched screen may set FlowState; if it is still "end" afterwards, this menu
        ' closes as well.
        Call DispatchByCode("cnv1")
        If FlowState = "end" Then Close()

        ' Resets FlowState to "end" so that a value left by the dispatched screen does not affect
        ' the next close of this form.
        FlowState = "end"

    End Sub


    Private Sub BtnDat1_Click(sender As Object, e As EventArgs) Handles BtnDat1.Click
        ' Closes the menu only when bZzc_FolSet returns True; on False the menu stays open.
        If bZzc_FolSet(True) Then Close()
    End Sub


    Private Sub BtnDatF_Click(sender As Object, e As EventArgs) Handles BtnDatF.Click
        Call aFst_DatFill()
    End Sub


    Private Sub BtnEnd1_Click(sender As Object, e As EventArgs) Handles BtnEnd1.Click
        Close()
    End Sub


    Private Sub BtnExc1_Click(sender As Object, e As EventArgs) Handles BtnExc1.Click
        Call aFst_Exc()
    End Sub


    Private Sub BtnGrp1_Click(sender As Object, e As EventArgs) Handles BtnGrp1.Click
        Call aFst_GrpSel()
    End Sub


    Private Sub BtnGrx1_Click(sender As Object, e As EventArgs) Handles BtnGrx1.Click
        Call DispatchByCode("grp1")
    End Sub


    Private Sub BtnHlp1_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
        Call ShowHelp(Me, "fst2")
    End Sub


    Private Sub BtnInf1_Click(sender As Object, e As EventArgs) Handles BtnInf1.Click

        ' Shows the licence text in o0App.qLicInf as it stands, with a zero timeout argument
        ' unlike most other dialogs here.
        q0Msg = o0App.qLicInf
        q0Ttl = "■ ライセンス情報 ■"

        n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 0, True)

    End Sub


    Private Sub BtnLix1_Click(sender As Object, e As EventArgs) Handles BtnLix1.Click
        Call aFst_Lix()
    End Sub

    Private Sub BtnMes1_Click(sender As Object, e As EventArgs) Handles BtnMes1.Click
        Call aFst_Mes()
    End Sub


    Private Sub BtnPak1_Click(sender As Object, e As EventArgs) Handles BtnPak1.Click
        Call aFst_Pak()
    End Sub


    Private Sub BtnPwd1_Click(sender As Object, e As EventArgs) Handles ChangePasswordButton.Click
        Call aFst_Pwd()
    End Sub


    Private Sub BtnRes1_Click(sender As Object, e As EventArgs) Handles BtnRes1.Click
        Call aFst_Res()
    End Sub


    Private Sub BtnSpd1_Click(sender As Object, e As EventArgs) Handles BtnSpd1.Click
        Call aSky_Spd("kob8")
    End Sub


    Private Sub BtnStt1_Click(sender As Object, e As EventArgs) Handles BtnStt1.Click
        Call aFst_Stt()
    End Sub


    Private Sub BtnVer1_Click(sender As Object, e As EventArgs) Handles BtnVer1.Click
        Call DispatchByCode("ver1")
    End Sub


    Private Sub BtnXpm1_Click(sender As Object, e As EventArgs) Handles PermitButton.Click
        Call aSky_Xpm()
    End Sub


    Private Sub aFst_Bak()

        Dim bCmpUmu As Boolean = False
        Dim n1Siz0 As Long = 0, n2Siz0 As Long = 0
        Dim nCopCun As Integer = 0, nBakGrp As Integer = 0
        Dim nErrNbr As Integer = 0
        Dim qFilNme As String = "", q2FilNme As String = "", q2FolGrp As String = ""
        ' One slot for each group index from -22 to GroupLimit, so the count is GroupLimit + 23;
        ' for example, a GroupLimit of 10 gives 33 slots.
        Dim nCpyMax As Integer = o1Max.GroupLimit + 23
        Dim qErrMsg = "", q1BakDir As String = "c:\"
        Dim qZipFil(2) As String
        ' qCpyFil is filled from index 1, because nCopCun is incremented before each store, so the
        ' highest index used is nCpyMax and index 0 stays empty.
        Dim qCpyFil(nCpyMax + 1) As String

        q0Msg = "バックアップを実行します。" & vbCrLf &
                "（バックアップ先メディアとして、（空き容量の多い）USBメモリー等をご用意ください）" & vbCrLf & vbCrLf &
                "まず バックアップ先を指定します。" & vbCrLf & "よろしいですか？"
        q0Ttl = "■ バックアップ ■"

        ' Nothing happens, not even temp-folder cleanup, unless the first dialog returns 1; an
        ' empty folder choice also falls through to EndSub without any work.
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then

            q0Msg = "USBメモリー等の バックアップ先を指定してください。" & vbCrLf & "指定後、バックアップを実行いたします。"
            ' q_FolRef starts from "c:\"; an empty result means no folder was chosen and the
            ' backup is skipped.
            q1BakDir = q_FolRef(q0Msg, q1BakDir, False)

            If q1BakDir <> "" Then

                q1BakDir = q_AddYen(q1BakDir)

                Cursor = Cursors.WaitCursor

                Select Case o0App.nKndPrd
                    Case 2 : StatusLabel.Text = "　バックアップを実行中です（スカイ製品ですので、長時間を要します）・・・"
                    Case Else : StatusLabel.Text = "　バックアップを実行中です・・・"
                End Select

                StaStr1.Refresh()

                ' Empties the temp folder so that files left by an earlier job are not zipped into
                ' this backup.
                Call a_FolDelMak(o0App.qFolTmp)

                ' Product kind 2 downloads each group's file from the server folder one at a time,
                ' with a retry prompt for each file; other kinds copy all kob8x*.* files from the
                ' local data folder in one step.
                Select Case o0App.nKndPrd
                    Case 2
                        q2FolGrp = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                        ' GetFileName returns "" for group indexes that have no file, and those
                        ' indexes are skipped.
                        For nBakGrp = -22 To o1Max.GroupLimit
                            q2FilNme = GetFileName("bas", nBakGrp)
                            If q2FilNme <> "" Then
                                Do
                                    Cursor = Cursors.WaitCursor
                                    If Not bSky_DwlFilEch(o0App.nSvrNbr, q2FolGrp, o0App.qFolTmp, q2FilNme, nErrNbr, qErrMsg) Then
                                        If MessageBoxHelper.b_ErrRetry(nErrNbr, "ファイルエラー", qErrMsg) Then Continue Do
                                        GoTo EndSub
                                    End If
                                    Exit Do
                                Loop
                            End If
                        Next
                    Case Else
                        Do
                            If Not b_FilCpyWil(True, GetDataFolder(), "kob8x*.*", o0App.qFolTmp, nErrNbr, qErrMsg) Then
                                q0Msg = "ファイル処理でエラーがありました。" & vbCrLf & vbCrLf & "エラー内容(" & nErrNbr.ToString & ")： " & qErrMsg & vbCrLf & vbCrLf & "再試行しますか？"
                                q0Ttl = "■ バックアップ ■"
                                If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then Continue Do
                                GoTo EndSub
                            End If
                            Exit Do
                        Loop
                End Select

                ' Zips only the files that actually reached the temp folder; b_Dir1 sets bCmpUmu
                ' to report whether the file exists.
                For nBakGrp = -22 To o1Max.GroupLimit

                    qFilNme = GetFileName("bas", nBakGrp)

                    If qFilNme <> "" Then

                        qZipFil(1) = o0App.qFolTmp & qFilNme

                        If b_Dir1(qZipFil(1), bCmpUmu, 0, "") Then

                            If bCmpUmu Then

                                nCopCun += 1
                                ' Records the name of the zip that bXc1_ZipFilPak is about to
                                ' create, so that mZzc_DatCapacity can total the size of exactly
                                ' these archives.
                                qCpyFil(nCopCun) = qZipFil(1) & ".zip"

                                Do

                                    If Not bXc1_ZipFilPak(1, qZipFil, o0App.qFolTmp, "<ZIP_PASSWORD>", qFilNme, "", nErrNbr, qErrMsg) Then
                                        If MessageBoxHelper.b_ErrRetry(nErrNbr, "ファイルエラー", qErrMsg) Then Continue Do
                                        GoTo EndSub
                                    End If

                                    Exit Do

                                Loop

                            End If

                        End If

                    End If

                Next

                ' A result of -1 marks an error; any other value is the byte total that is
                ' compared with the target drive's free space.
                n1Siz0 = mZzc_DatCapacity(nCpyMax, qCpyFil, nErrNbr, qErrMsg)

                If n1Siz0 = -1 Then

                    q0Msg = "データ処理でエラーがありました。" & vbCrLf & vbCrLf & "エラー内容(" & nErrNbr.ToString & ")： " & qErrMsg & vbCrLf & vbCrLf _
                          & "エラーを確認し、ご対応の程お願い申しあげます。"
                    q0Ttl = "■ バックアップ ■"

                    n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)

                Else

                    Dim oDrv As New System.IO.DriveInfo(q1BakDir)

                    ' The free-space check runs only when the drive reports ready; otherwise the
                    ' copy is still attempted.
                    If oDrv.IsReady Then

                        n2Siz0 = oDrv.TotalFreeSpace

                        ' Stops before creating any folder when the zips are larger than the free
                        ' space, for example 5,000,000 bytes needed against 4,000,000 free.
                        If n2Siz0 < n1Siz0 Then

                            q0Msg = "バックアップ先の空き容量が、不足しています。" & vbCrLf & vbCrLf &
                                    "●ソフトデータ容量： " & Format(n1Siz0, "#,###,###,###,###,##0") & "バイト" & vbCrLf &
                                    "◯バックアップ先空き容量： " & Format(n2Siz0, "#,###,###,###,###,##0") & "バイト" & vbCrLf & vbCrLf &
                                    "別の空き容量の多い USBメモリー等を用意し、処理をやり直してください。"
                            q0Ttl = "■ バックアップ ■"

                            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

                            GoTo EndSub

                        End If

                    End If
                    oDrv = Nothing

                    ' Each backup goes into a new subfolder named from the date followed by the
                    ' time. The time is offset by 1000000 before q_StrRit, so any time below
                    ' 1000000 gives a seven-digit string: 93015 becomes "1093015", and the
                    ' six-character result keeps its leading zero.
                    q2FilNme = q1BakDir & n_Dte("now").ToString & q_StrRit((n_Tme("now") + 1000000).ToString, 6, 0) & "\"

                    ' The result of creating the folder is not checked; a failure shows up in the
                    ' copy loop that follows.
                    b0Dmy = b_FolMak(q2FilNme, 0, "")

                    Do
                        ' Copies only the .zip archives made above, not the unzipped files that
                        ' are also in the temp folder.
                        If Not b_FilCpyWil(True, o0App.qFolTmp, "kob8x*.*.zip", q2FilNme, nErrNbr, qErrMsg) Then
                            q0Msg = "ファイル処理でエラーがありました。" & vbCrLf & vbCrLf & "エラー内容(" & nErrNbr.ToString & ")： " & qErrMsg & vbCrLf & vbCrLf & "再試行しますか？"
                            q0Ttl = "■ バックアップ ■"
                            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then Continue Do
                            GoTo EndSub
                        End If
                        Exit Do
                    Loop

                    q0Msg = "バックアップを完了いたしました。" & vbCrLf & vbCrLf & "バックアップ先：" & q2FilNme
                    q0Ttl = "■ バックアップ ■"

                    n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)

                End If

            End If

        End If

' All exits, whether by success, cancel or abandoned retry, come here, so the temp folder is
' emptied and the cursor and status bar are always restored.
EndSub:
        Call a_FolDelMak(o0App.qFolTmp)
        StatusLabel.Text = z2FrmMsg
        Cursor = Cursors.Default

    End Sub


    Private Sub aFst_DatFill()

        q0Msg = "次のデータフォルダーに データ補充します。" & vbCrLf & vbCrLf _
              & GetDataFolder() & vbCrLf & vbCrLf & vbCrLf &
                "よろしいですか？" & vbCrLf & "（既存データに上書きしませんので、安心して実行してください）" & vbCrLf &
                vbCrLf & vbCrLf & "※データ補充後、整合性保持のため、『顧客番８』を終了します。"

        q0Ttl = "■ データ補充 ■"

        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then

            ' The form closes only when bZzc_DatFill reports success; on failure the menu stays
            ' open and shows no message from this method.
            If bZzc_DatFill(GetDataFolder()) Then

                q0Msg = "データ補充を完了しました。" & vbCrLf & vbCrLf & "整合性保持のため、『顧客番８』を終了します。"
                q0Ttl = "■ データ補充 ■"

                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

                ' Closes the menu after the data fill, as the message just shown announces.
                Close()

            End If

        End If

    End Sub


    Private Sub aFst_Exc()

        Dim nExcErr As Integer = 0
        Dim qExcMsg As String = ""

        q0Msg = "排他管理情報を、すべてクリアします。" & vbCrLf & vbCrLf _
              & "マルチ（複数）インストールの場合、" &
                "他のユーザーが『顧客番８』を使用していないことを確認の上、実行してください。" & vbCrLf & vbCrLf &
                "他のユーザーが使用中の場合、データ矛盾やデータ破損等" &
                " 重大なトラブルが発生します。" & vbCrLf & vbCrLf & vbCrLf &
                "以上、リスキーな処理ということを理解の上、クリアしますか？" & vbCrLf & vbCrLf & "（※処理後、登録メールアドレスにメール送信いたします）"

        q0Ttl = "■ 排他クリア ■"

        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 _
            Then

            Cursor = Cursors.WaitCursor
            StatusLabel.Text = "　クラウド処理中です。しばらくお待ちください・・・"

            StaStr1.Refresh()

            With o0App

                ' Retries the lock clear for as long as the user answers 1 to the error dialog;
                ' any other answer jumps to EndSub and skips both the mail and the success
                ' message.
                Do
                    If Not bSky_UseCls(.qNbx, .qClpXpm, nExcErr, qExcMsg) Then

                        q0Msg = "排他クリアで、エラーが発生しました。" & vbCrLf & vbCrLf &
                                "エラー内容(" & nExcErr.ToString & ")： " & qExcMsg & vbCrLf & vbCrLf &
                                "再試行しますか？"

                        q0Ttl = "■ 排他クリア ■"

                        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then Continue Do

                        GoTo EndSub

                    End If

                    Exit Do

                Loop

                q0Msg = .qApp & "製品で、ユーザー様のPC ≪" & .qMyPc & "≫ により 排他管理クリアされました。"
                ' Sends a notice naming this PC; the mail result goes to b0Dmy and does not change
                ' the success message that follows.
                b0Dmy = bSky_MalSnd(q0Msg, 0, "")

            End With

            q0Msg = "排他管理情報を、全クリアしました。"
            q0Ttl = "■ 排他クリア ■"

            n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)

        End If

EndSub:
        StatusLabel.Text = z2FrmMsg
        Cursor = Cursors.Default

    End Sub


    Private Sub aFst_GrpSel()

        Call InitSelectData()

        With SelectionState

            ' Seeds the selection dialog with the current group, so that it opens on that group.
            .SelectedCount = o0App.nGrpNow
            Call DispatchByCode("selg")

            ' The group and its label change only when the dialog reports Entered; a cancel keeps
            ' the previous group.
            If .Entered Then

                o0App.nGrpNow = .SelectedCount
                PreviousGroupLabel.Text = .SelectedValue

            End If

        End With

    End Sub


    Private Sub aFst_Lix()

        Dim nLixErr As Integer = 0
        Dim qLixMsg As String = ""

        q0Msg = "現在 登録しているライセンスを 削除します。" & vbCrLf & vbCrLf _
              & "一度ライセンスを削除しますと、再度ライセンス登録が必要となります。" & vbCrLf & vbCrLf &
                "ライセンスを削除しますか？"

        q0Ttl = "■ ライセンス削除 ■"

        ' On a confirmed removal the form closes only after success; after a failure Exit Sub
        ' leaves the menu open.
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, False) = 1 Then

            If bZza_RegLix(nLixErr, qLixMsg) Then

                q0Msg = "ライセンスを 削除しました。" & vbCrLf & vbCrLf & "ライセンスがないので、『顧客番８』を終了します。"
                q0Ttl = "■ ライセンス削除 ■"

                n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)

            Else

                q0Msg = "ライセンス削除処理でエラーがありました。" & vbCrLf & vbCrLf & "エラー内容(" & nLixErr.ToString & ")： " & qLixMsg

                q0Ttl = "■ ライセンス削除 ■"

                n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)

                Exit Sub

            End If

            ' Closing here is reached only after a successful removal.
            Close()

        End If

    End Sub


    Private Sub aFst_Mes()

        Dim nErrNbr As Integer = 0
        Dim qNewMes As String = ""
        Dim qErrMsg As String = ""

        Call DispatchByCode("mes1")

        ' Runs after the "mes1" screen returns and reads the message text using the group -22
        ' file. o0App.qMesDtx is updated and saved through aZza_RegSet only when bSky_MesDtx
        ' succeeds; on failure the error outputs are ignored.
        If bSky_MesDtx(GetFileName("bas", -22), o0App.qNbx, qNewMes, nErrNbr, qErrMsg) Then

            o0App.qMesDtx = qNewMes
            Call aZza_RegSet()

        End If

    End Sub


    Private Sub aFst_Pak()

        Dim bMakSts As Boolean = False
        Dim nErrNbr As Integer = 0, nBakGrp As Integer = 0
        Dim qCmdStr As String = "", q1CmdLin As String = "", qErrMsg As String = "", q2FilNme As String = "", q2FolGrp As String = ""

        q0Msg = "『顧客番８』データベースのファイルを、最適化します。" & vbCrLf & vbCrLf _
              & "マルチ（複数）インストールの場合、" &
                "他のユーザーが『顧客番８』を使用していないことを確認の上、実行してください。" & vbCrLf & vbCrLf &
                "最適化してよろしいですか？"

        q0Ttl = "■ データベース最適化 ■"

        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then

            Cursor = Cursors.WaitCursor
            StatusLabel.Text = "　データベース最適化実行中です。時間を要しますが、お待ちください・・・"
            StaStr1.Refresh()

            ' The temp folder is emptied at the start and again after a successful run; an early
            ' exit through EndSub does not empty it here.
            Call a_FolDelMak(o0App.qFolTmp)

            Select Case o0App.nKndPrd
                Case 2
                    q2FolGrp = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                    ' Unlike backup and restore, compaction covers group indexes from -1 upward
                    ' only, so files for indexes -22 to -2 are neither downloaded nor uploaded.
                    For nBakGrp = -1 To o1Max.GroupLimit
                        q2FilNme = GetFileName("bas", nBakGrp)
                        If q2FilNme <> "" Then
                            Do
                                Cursor = Cursors.WaitCursor
                                If Not bSky_DwlFilEch(o0App.nSvrNbr, q2FolGrp, o0App.qFolTmp, q2FilNme, nErrNbr, qErrMsg) Then
                                    If MessageBoxHelper.b_ErrRetry(nErrNbr, "ファイルエラー", qErrMsg) Then Continue Do
                                    GoTo EndSub
                                End If
                                Exit Do
                            Loop

                        End If
                    Next
                Case Else
                    Do
                        If Not b_FilCpyWil(True, GetDataFolder(), "kob8x*.*", o0App.qFolTmp, nErrNbr, qErrMsg) Then
                            If MessageBoxHelper.b_ErrRetry(nErrNbr, "ファイルエラー", qErrMsg) Then Continue Do
                            GoTo EndSub
                        End If
                        Exit Do
                    Loop
            End Select

            ' dbx1.exe receives the temp folder and the archive password as one argument string,
            ' and it works on the copies in that folder.
            qCmdStr = o0App.qFolTmp & " <ZIP_PASSWORD>"
            ' Mono's argument parser takes "\" as an escape, which would swallow the separators.
            If IO.Path.DirectorySeparatorChar = "/"c Then qCmdStr = qCmdStr.Replace("\", "/")

            ' WaitForExit blocks the UI thread until the external tool finishes, so the files are
            ' not copied back while it may still be writing them.
            With Process.Start(q_AppPth(True) & "dbx1.exe", qCmdStr)

                .WaitForExit()
                .Dispose()

            End With

            ' Writes the compacted files back the same way they were fetched: upload for product
            ' kind 2, or a wildcard copy into the data folder for other kinds.
            Select Case o0App.nKndPrd
                Case 2
                    q2FolGrp = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"

                    For nBakGrp = -1 To o1Max.GroupLimit
                        q2FilNme = GetFileName("bas", nBakGrp)
                        If q2FilNme <> "" Then

                            q1CmdLin = o0App.qFolTmp & q2FilNme

                            ' Uploads only the files that exist in the temp folder, so groups with
                            ' no downloaded file are skipped.
                            If b_Dir1(q1CmdLin, bMakSts, 0, "") Then

                                If bMakSts Then

                                    Do
                                        Cursor = Cursors.WaitCursor
                                        If Not bSky_UplFilEch(o0App.nSvrNbr, q2FolGrp, o0App.qFolTmp, q2FilNme, nErrNbr, qErrMsg) Then
                                            If MessageBoxHelper.b_ErrRetry(nErrNbr, "ファイルエラー", qErrMsg) Then Continue Do
                                            GoTo EndSub
                                        End If
                                        Exit Do
                                    Loop

                                End If

                            End If

                        End If
                    Next
                Case Else

                    Do
                        If Not b_FilCpyWil(True, o0App.qFolTmp, "kob8x*.*", GetDataFolder(), nErrNbr, qErrMsg) Then
                            If MessageBoxHelper.b_ErrRetry(nErrNbr, "ファイルエラー", qErrMsg) Then Continue Do
                            GoTo EndSub
                        End If
                        Exit Do
                    Loop

            End Select

            Call a_FolDelMak(o0App.qFolTmp)

            q0Msg = "データベース最適化を終了しました。"
            q0Ttl = "■ データベース最適化 ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

        End If

' Reached by success, cancel or an abandoned retry; it resets only the status text and the cursor.
EndSub:
        StatusLabel.Text = z2FrmMsg
        Cursor = Cursors.Default

    End Sub

    Private Sub aFst_Prp()

        Call ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        Call a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)
        LblTtl1.Text = "自由自在に業務管理／顧客管理できる、業務管理／顧客管理ソフト"

        Select Case o0App.nKndPrd
            ' Product kind 2 shows one picture and every other kind shows the other, so exactly
            ' one of the two is made visible.
            Case 2 : SkyPicture.Visible = True
            Case Else : EverPicture.Visible = True
        End Select

        With o0App

            ' The data-folder button works only for product kind 1 with an nIstS value above 1,
            ' and data fill only for kind 1; both buttons stay disabled for other kinds.
            BtnDat1.Enabled = .nKndPrd = 1 And .nIstS > 1

            BtnDatF.Enabled = .nKndPrd = 1

        End With

    End Sub


    Private Sub aFst_Pwd()

        q0Msg = "現在のパスワードを入力してください。"
        q0Ttl = "■ パスワード入力 ■"

        Dim q1Pwd As String = PasswordDialog.q_Pwd(q0Msg, q0Ttl, "", False)

        ' An empty result from the password dialog is treated as a cancel and does nothing.
        If q1Pwd <> "" Then

            If q1Pwd <> o0App.qPwd Then

                q0Msg = "パスワードが異なります。"
                q0Ttl = "■ パスワード不合致 ■"

                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

                ' A wrong password costs a further three-unit a_Sleep after the message, which
                ' slows down repeated guessing from this screen.
                a_Sleep(3)

            Else

                ' aSky_Xpw is reached only after the entered password equals o0App.qPwd.
                Call aSky_Xpw()

            End If

        End If

    End Sub


    Private Sub aFst_Res()

        Dim bCmpUmu As Boolean = False, bEndUmu As Boolean = False
        Dim n1FilCun As Integer = 0, nBakGrp As Integer = 0
        Dim nErrNbr As Integer = 0
        Dim qFilNme As String = "", qErrMsg = "", qFolGrp As String = "", q1BakDir As String = "c:\"
        Dim qZipFil = New String(2) {}

        q0Msg = "リストア（復元）を実行します。" & vbCrLf & vbCrLf _
              & "リストアは、既存ファイルをバックアップ元ファイルで上書きします。" & vbCrLf _
              & "（一度上書きされたファイルを元に戻すことはできませんので、慎重に実行してください）" & vbCrLf & vbCrLf _
              & "※マルチ（複数）インストール使用の場合、" & "他のユーザーが『顧客番８』を使用していないことを確認の上、実行してください。" & vbCrLf & vbCrLf _
              & "まず バックアップ元を指定します。" & vbCrLf & "よろしいですか？"
        q0Ttl = "■ リストア ■"

        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then

' Jump target for choosing the source folder again when the chosen folder holds no kob8x*.* files.
StartBak:
            q0Msg = "USBメモリー等の バックアップ元を指定してください。" & vbCrLf & "指定後、リストアを実行いたします。"
            q1BakDir = q_FolRef(q0Msg, q1BakDir, False)

            If q1BakDir = "" Then
                GoTo EndSub
            End If

            q1BakDir = q_AddYen(q1BakDir)

            ' b_Dir2 counts the files that match kob8x*.* in n1FilCun; an error here ends the
            ' restore before the temp folder is touched.
            If Not b_Dir2(q1BakDir & "kob8x*.*", n1FilCun, nErrNbr, qErrMsg) Then
                q0Msg = "データ処理でエラーがありました。" & vbCrLf & vbCrLf & "エラー内容(" & nErrNbr.ToString & ")： " & qErrMsg & vbCrLf & vbCrLf & "エラーを確認し、ご対応の程お願い申しあげます。"
                q0Ttl = "■ リストア ■"

                n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)

                GoTo EndSub
            End If

            ' A count of zero or less offers a new folder choice; declining goes to EndSub without
            ' changing any data.
            If n1FilCun <= 0 Then

                q0Msg = "バックアップ元に 必要なファイルがないようです。" & vbCrLf & "バックアップ元：" & q1BakDir & vbCrLf & vbCrLf & "バックアップ元を再指定しますか？"
                q0Ttl = "■ リストア ■"
                If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then
                    GoTo StartBak
                End If

                GoTo EndSub
            End If

            Cursor = Cursors.WaitCursor

            Select Case o0App.nKndPrd
                Case 2 : StatusLabel.Text = "　リストアを実行中です（スカイ製品ですので、時間を要します）・・・"
                Case Else : StatusLabel.Text = "　リストアを実行中です・・・"
            End Select

            StaStr1.Refresh()

            ' Empties the temp folder so that only files unzipped from this backup are written
            ' back.
            Call a_FolDelMak(o0App.qFolTmp)

            ' Uses the same index range, -22 to GroupLimit, and the same file names as aFst_Bak,
            ' so it finds each "<name>.zip" that the backup created.
            For nBakGrp = -22 To o1Max.GroupLimit
                qFilNme = GetFileName("bas", nBakGrp)
                If qFilNme <> "" Then

                    qZipFil(1) = q1BakDir & qFilNme & ".zip"

                    If b_Dir1(qZipFil(1), bCmpUmu, 0, "") Then

                        If bCmpUmu Then

                            Do
                                If Not bXc1_ZipFilExp(1, qZipFil, o0App.qFolTmp, "<ZIP_PASSWORD>", nErrNbr, qErrMsg) Then
                                    If MessageBoxHelper.b_ErrRetry(nErrNbr, "ファイルエラー", qErrMsg) Then Continue Do
                                    GoTo EndSub
                                End If

                                Exit Do
                            Loop

                        End If

                    End If
                End If
            Next


            Select Case o0App.nKndPrd
                Case 2
                    qFolGrp = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"

                    ' Uploads each unzipped file that exists in the temp folder; a group whose zip
                    ' was missing from the backup keeps its current server copy.
                    For nBakGrp = -22 To o1Max.GroupLimit
                        qFilNme = GetFileName("bas", nBakGrp)
                        If qFilNme <> "" Then
                            If b_Dir1(o0App.qFolTmp & qFilNme, bCmpUmu, 0, "") Then
                                If bCmpUmu Then
                                    Do
                                        Cursor = Cursors.WaitCursor


                                        If Not bSky_UplFilEch(o0App.nSvrNbr, qFolGrp, o0App.qFolTmp, qFilNme, nErrNbr, qErrMsg) Then

                                            If MessageBoxHelper.b_ErrRetry(nErrNbr, "ファイルエラー", qErrMsg) Then Continue Do


                                            GoTo EndSub
                                        End If
                                        Exit Do
                                    Loop

                                End If
                            End If

                        End If
                    Next

                ' For local kinds one wildcard copy writes every extracted file over the data
                ' folder.
                Case Else
                    Do
                        If Not b_FilCpyWil(True, o0App.qFolTmp, "kob8x*.*", GetDataFolder(), nErrNbr, qErrMsg) Then
                            q0Msg = "ファイル処理でエラーがありました。" & vbCrLf & vbCrLf & "エラー内容(" & nErrNbr.ToString & ")： " & qErrMsg & vbCrLf & vbCrLf & "再試行しますか？"

                            q0Ttl = "■ リストア ■"

                            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then Continue Do
                            GoTo EndSub
                        End If
                        Exit Do
                    Loop
            End Select

            q0Msg = "リストアを完了いたしました。" & vbCrLf & vbCrLf & "整合性保持のため、『顧客番８』を終了します。"
            q0Ttl = "■ リストア ■"

            n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)

            ' bEndUmu is set only on full success, so the form closes after the cleanup at EndSub
            ' and never after an error or a cancel.
            bEndUmu = True

        End If

EndSub:
        Call a_FolDelMak(o0App.qFolTmp)
        StatusLabel.Text = z2FrmMsg
        Cursor = Cursors.Default

        If bEndUmu Then Close()

    End Sub

    Private Sub aFst_SetCon()
        PermitPcTextBox.Text = o0App.qMyPc
    End Sub


    Private Sub aFst_Stt()

        ' The start is refused unless bSky_Adm confirms this PC; focus then moves to the permit
        ' button so the user can fix it.
        If bSky_Adm(o0App.qClpXpm, o0App.nAdmRow) = False Then

            q0Msg = "現在ご使用のPCは、使用許可PCでありません。" & vbCrLf & vbCrLf & "ウインドウの使用許可枠で、使用許可PCに設定してください。"
            q0Ttl = "■ 使用未許可PC ■"

            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

            PermitButton.Focus()
            Exit Sub

        End If

        ' The menu closes only when CheckGroupExclusive returns True for the current group;
        ' otherwise the form stays open.
        If CheckGroupExclusive(o0App.nGrpNow) Then

            ' An empty qUsrReg marks the first start, which brings up the registration offer once
            ' before the main flow begins.
            If o0App.qUsrReg = "" Then Call aFst_UsrReg()

            ' "nxt" is set before Close so that the caller sees a normal start rather than the
            ' default "end".
            FlowState = "nxt"

            Close()

        End If

    End Sub

    Private Sub aFst_UsrReg()

        q0Msg = "最初の起動ですので、「製品ユーザー登録」ページを表示するため ブラウザーを起動します。" & vbCrLf & vbCrLf _
                & "（すでに 『顧客番８』製品のユーザー登録済みの場合は、登録をスキップしてください）" & vbCrLf & vbCrLf _
                & "ブラウザーを起動してよろしいですか？"

        q0Ttl = "■ ブラウザー起動 ■"

        ' The browser opens only on a return of 1, but the timestamp below is saved in both cases,
        ' so the offer does not appear again even when it is declined.
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then
            b0Dmy = OpenSiteInBrowser(False, "https://www.vendor.example/qfrm/SslReg.html")
            a_Sleep(3)
        End If

        With o0App

            ' Stores the current date and time as the registration mark and saves it through
            ' aZza_RegSet.
            .qUsrReg = q_Dte(-1, False, 11) & " " & q_Tme(-1)

            Call aZza_RegSet()

        End With

    End Sub


    Private Sub aFst_XpmEasy()

        Dim bSndUmu As Boolean = False, bEndUmu As Boolean = False
        Dim nMsgCun As Integer = 0, nAddErr As Integer = 0, nMalNtc As Integer = 0
        Dim qAddMsg As String = "", qOldSts As String = ""

        ' A PC that bSky_Adm already accepts needs no quick permit, so this method does nothing
        ' for it.
        If bSky_Adm(o0App.qClpXpm, o0App.nAdmRow) Then Exit Sub

        ' bSky_XpmOk also fills nMalNtc, which is passed to bSky_XpmAdd and on success becomes
        ' o0App.nAdmRow.
        If Not bSky_XpmOk(o0App.qClpXpm, nMalNtc) Then

            q0Msg = "現在ご使用のPCは、使用許可PCでありません。" & vbCrLf & vbCrLf & "ウインドウの使用許可枠で、使用許可PCに設定してください。"
            q0Ttl = "■ 使用未許可PC ■"

            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

            PermitButton.Focus()
            Exit Sub

        End If

        q0Msg = "現在ご使用のPCは、使用許可PCでありません。" & vbCrLf & vbCrLf _
                & "ここでは、簡易的に使用許可することができます。" & vbCrLf & "（通常は、使用許可で 使用許可PCに設定します）" & vbCrLf & vbCrLf & "簡易的に使用許可を実行しますか？" & vbCrLf & "（［はい］を推奨）" & vbCrLf & vbCrLf _
                & "※同処理には 数十秒程度の処理時間を要します。"

        q0Ttl = "■ 使用許可PC ■"

        ' This prompt uses a timeout argument of 180 instead of 30; any answer other than 1 leaves
        ' the permit unchanged.
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 180, True) <> 1 Then Exit Sub

        Cursor = Cursors.WaitCursor

        ' Saves the status text so that both the failure path and the success path can put it
        ' back.
        qOldSts = StatusLabel.Text
        StatusLabel.Text = "　使用許可処理中です・・・"

        StaStr1.Refresh()

        ' Nine a_Sleep(1) calls run before the permit change and nine more after it, which makes
        ' up part of the wait the prompt warns about.
        For nMsgCun = 1 To 9
            a_Sleep(1)
        Next

        With o0App

            If bSky_XpmAdd(
                             .nIstS,
                             .qClpXpm,
                             nMalNtc,
                             bSndUmu,
                             nAddErr,
                             qAddMsg
                       ) Then

                ' After a successful add, the nMalNtc value updated by bSky_XpmAdd becomes the
                ' admin row that later bSky_Adm calls use.
                .nAdmRow = nMalNtc

                q0Msg = .qApp & "製品の使用許可内容が、ユーザー様のPC ≪" & .qMyPc & "≫ により変更されました。" & vbCrLf & vbCrLf _
                      & "※もし おかしいと感じた場合は、" & .qApp & "製品の「使用許可」でご確認ください。"

                ' bSndUmu takes the mail result, which decides whether the closing text mentions
                ' the mail.
                bSndUmu = bSky_MalSnd(q0Msg, 0, "")

            Else

                q0Msg = "エラーのため、簡易的な使用許可ができませんでした。" & vbCrLf & vbCrLf _
                      & "お手数ですが、ウインドウの使用許可枠で、使用許可PCに設定してください。" & vbCrLf & vbCrLf & vbCrLf _
                      & "エラー内容(" & nAddErr.ToString & ")： " & qAddMsg

                q0Ttl = "■ 使用許可失敗 ■"

                n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)

                ' On failure the status and cursor are restored here, because this path leaves
                ' through Exit Sub and skips the restore at the end.
                StatusLabel.Text = qOldSts
                Cursor = Cursors.Default

                Exit Sub

            End If

        End With

        For nMsgCun = 1 To 9
            a_Sleep(1)
        Next

        q0Msg = "使用許可処理できました。"

        ' The shutdown notice is added only when the mail was sent, yet the form closes in either
        ' case.
        If bSndUmu Then q0Msg = q0Msg & vbCrLf & vbCrLf & "使用許可変更確認用に、ご登録のメールアドレスにメール送信いたしました。" & vbCrLf & vbCrLf & vbCrLf & "整合性保持のため、『顧客番８』を一度終了します。"

        q0Ttl = "■ 使用許可 ■"

        n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 0, True)

        ' bEndUmu is always True at this point, so every successful quick permit closes the menu.
        bEndUmu = True

        StatusLabel.Text = qOldSts
        Cursor = Cursors.Default

        If bEndUmu Then Close()

    End Sub


End Class
