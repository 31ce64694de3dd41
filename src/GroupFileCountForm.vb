' Shows how many data records each group holds, one spread row per group, with a grand total below
' it. On load the form is hidden and styled. Once it is shown, a waiting label appears and a
' one-shot timer runs bGrj_SetCon, which reads the grx group information and fills the spread. For
' the ePrd2 product kind that information is first downloaded by FTP into o0App.qFolTmp; otherwise
' it is read from the data folder. The detail button runs a slower strict survey that stages files
' in the same temporary folder, fills a per-group count array through the "grg" and "grs"
' operations, pushes the grx results back, and redraws the counts with aGrj_DtlSet.
Imports FarPoint.Win.Spread.Model
Public Class GroupFileCountForm
    ''' <summary>
    ''' The status text in z2FrmMsg is shown at setup and is put back after the startup load and
    ''' after every detail run.
    ''' </summary>
    Const z2FrmTtl As String = "グループ情報表示"
    Const z2FrmMsg As String = "　グループのデータファイル数を表示しています。"
    Const z2FrmMinHei As Integer = 300   '最小高さ(dot)
    Const z2FrmMinWid As Integer = 570   '最小幅(dot)

    Private Sub GroupFileCountForm_Load(sender As Object,
            e As EventArgs) Handles MyBase.Load
        a_FrmHid(Me, True)    'フォームを表示しない(ロードを目視しない)
        aGrj_Prp()      'フォームのプロパティを設定
    End Sub

    Private Sub GroupFileCountForm_Shown(sender As Object,
            e As EventArgs) Handles MyBase.Shown
        ' The spread stays hidden until bGrj_SetCon has filled it and sets Visible to True.
        GroupSpread.Visible = False
        aGrj_LblMsg(True)
        a_FrmCtr(Me, False)
        ' The load is handed to the timer so that Shown returns first and the centred waiting
        ' label can paint before the slow work starts.
        StartupTimer.Enabled = True
    End Sub

    Private Sub StartupTimer_Tick(sender As Object,
            e As EventArgs) Handles StartupTimer.Tick
        ' The timer is turned off before anything else so the load runs only once.
        StartupTimer.Enabled = False
        ' If the load fails the form closes without showing the spread.
        If bGrj_SetCon() = False Then
            Me.Close()
        Else
            aGrj_LblMsg(False)
            StatusLabel.Text = z2FrmMsg
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnClo1_Click(sender As Object,
            e As EventArgs) Handles BtnClo1.Click
        Me.Close()
    End Sub

    Private Sub BtnDtl1_Click(sender As Object,
            e As EventArgs) Handles BtnDtl1.Click
        aGrj_Dtl()
    End Sub

    Private Sub HelpButton_Click(sender As Object,
            e As EventArgs) Handles HelpButton.Click
        ShowHelp(Me, "grj1")
    End Sub

    Private Sub GroupSpread_ColumnWidthChanged(sender As Object,
                                    e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles GroupSpread.ColumnWidthChanged
        aXss_ColWidAdj(GroupSpread)
    End Sub

    Private Sub aGrj_Dtl()
        Dim n1Grp As Integer = 0
        Dim qDat As String = ""
        ' Index 0 is not used; slots 1 to GroupLimit match the group numbers used by the loops.
        Dim nFilA(o1Max.GroupLimit + 1) As Integer

        '----------------------------------------------
        '　厳密に調べるかどうか？問い合わせる
        '----------------------------------------------
        q0Msg = "グループ情報のファイル数を、厳密に調査します。" & vbCrLf & "" & vbCrLf
        q0Msg = q0Msg & "時間を要しますが、実行してよろしいですか？" & vbCrLf
        q0Msg = q0Msg & "（スカイ製品の場合、特に時間を要します）"
        q0Ttl = "■ 厳密調査 ■"
        ' Only OK continues. Any other answer jumps to L_END, which still runs the temp-folder
        ' call and restores the status text and cursor.
        If MessageBoxHelper.n_MsgBox(2, q0Msg,
                q0Ttl, 30, True) <> vbOK Then GoTo L_END

        '-------------------------------
        '　処理開始を知らせる
        '-------------------------------
        Me.Cursor = Cursors.WaitCursor
        StatusLabel.Text = "　ファイル処理中です。しばらくお待ちください・・・"
        StaStr1.Refresh()
        ' a_FolDelMak is called on o0App.qFolTmp here and again at L_END, so it brackets the
        ' staging, survey and upload steps that all work in that folder.
        a_FolDelMak(o0App.qFolTmp)

        '-------------------------------
        '　このPCのオリジナルダウンロード
        '-------------------------------
        Select Case o0App.nKndPrd
            Case AppState.eKndPrd.ePrd2   'スカイ製品の場合
                ' n1Grp and qDat are reused here as the ByRef error number and error text for the
                ' retry dialogs.
                If bGrj_Dtl1Sky(n1Grp, qDat) = False Then GoTo L_END
            Case Else
                If bGrj_Dtl1Evr(n1Grp, qDat) = False Then GoTo L_END
        End Select

        '-------------------------------
        '　オリジナルファイルの厳密調査
        '-------------------------------
        b0Dmy = RunDataArrayOperation("grg", nFilA)
        b0Dmy = RunDataArrayOperation("grs", nFilA)
        Select Case o0App.nKndPrd
            Case AppState.eKndPrd.ePrd2   'スカイ製品の場合
                ' This step moves the surveyed grx files out of the temporary folder: it uploads
                ' them for ePrd2 and copies them to the data folder otherwise.
                If bGrj_Dtl2Sky(nFilA, n1Grp, qDat) = False Then GoTo L_END
            Case Else
                If bGrj_Dtl2Evr(nFilA, n1Grp, qDat) = False Then GoTo L_END
        End Select
        '-------------------------------
        '　フォームへの反映
        '-------------------------------
        aGrj_DtlSet(nFilA)

        '-------------------------
        '　メッセージ
        '-------------------------
        If LocalSettings.DialogFinished = True Then
            q0Msg = "厳密調査いたしました。"
            q0Ttl = "■ 厳密調査 ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg,
                q0Ttl, 30, True)
        End If
' Every exit path, including cancel and a declined retry, passes through here.
L_END:
        a_FolDelMak(o0App.qFolTmp)
        StatusLabel.Text = z2FrmMsg
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub aGrj_DtlSet(nFilA() As Integer)
        Dim n1Grp As Integer = 0
        Dim qDat As String = ""

        Dim n1Dat As Integer = 0        '全てのデータ数
        Dim q1To_n1 As String           '(1:Max)
        Dim q1To_n2 As String           '(1/Max)
        ' The per-row denominator is nAasRowS, and the total uses a full-width slash with nAasRowS
        ' times GroupLimit; for example 1000 and 10 give limits of 1000 and 10000.
        q1To_n1 = "/" & q_NumFmt(True, True, 10, 0, o1Max.nAasRowS)
        q1To_n2 = "／" & q_NumFmt(True, True, 10, 0, o1Max.nAasRowS * o1Max.GroupLimit)

        '-------------------------------------
        '　スプレッドへの設定
        '-------------------------------------
        '画面のちらつき防止のため
        With GroupSpread
            .SuspendLayout()

            With .ActiveSheet
                ' Groups are numbered from 1 and sheet rows from 0, so group n goes in row n-1.
                For n1Grp = 1 To o1Max.GroupLimit
                    qDat = q_NumFmt(True, True, 10, 0, nFilA(n1Grp)) & q1To_n1 & "　"
                    .SetValue(n1Grp - 1, 1, qDat)
                    ' A value of -1 turns the row red and replaces the count with "未取得". A value
                    ' of 0 turns it grey. Any other value turns it black and adds it to the total,
                    ' so counts of 5, 0 and -1 give a total of 5.
                    Select Case nFilA(n1Grp)
                        Case -1   'ファイルの調査に失敗
                            .Rows(n1Grp - 1).ForeColor = Color.Red
                            .SetValue(n1Grp - 1, 1, "未取得　")
                        Case 0
                            .Rows(n1Grp - 1).ForeColor = Color.Gray
                        Case Else
                            ' Black is set explicitly because a row may still carry red or grey
                            ' from the startup load.
                            .Rows(n1Grp - 1).ForeColor = Color.Black
                            n1Dat = n1Dat + nFilA(n1Grp)
                    End Select
                Next
            End With
            .ResumeLayout()
        End With

        '-------------------------------------
        '　全データ数の表示
        '-------------------------------------
        LblAllD.Text = q_NumFmt(True, True, 10, 0, n1Dat) & q1To_n2
    End Sub

    Private Sub aGrj_LblMsg(bDsp As Boolean)
        If bDsp = True Then
            With LblMsg1
                ' The label is centred on the form; a width of 570 with a label width of 200 gives
                ' a Left of 185. A label larger than the form is clamped to 0.
                .Left = (Me.Width - .Width) \ 2
                .Top = (Me.Height - .Height) \ 2
                If .Left < 0 Then .Left = 0
                If .Top < 0 Then .Top = 0
                .Visible = True
            End With
        Else    'False
            LblMsg1.Visible = False
        End If
        ' Refresh paints the label at once, before the timer work takes over the thread.
        LblMsg1.Refresh()
    End Sub

    Private Sub aGrj_Prp()
        Dim n1Scr_Ctr As Integer = 0
        Dim n1Scr_Rgt As Integer = 0

        ' q0Msg is a shared field that the message dialogs also use.
        q0Msg = "グループのデータファイル数 取得中です・・・"
        ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        a_TolTip(HelpButton,
                 "表示しているウインドウのヘルプを表示します", 500, 5000)

        LblAllD.Text = ""

        aXss_Ini(GroupSpread, 2, True, True, True, False, True, False, False, True, True)
        ApplySpreadColors(GroupSpread, 1, 1)
        With GroupSpread
            .Visible = False
            .Dock = DockStyle.Fill  'ドッキングしているコントロールがその親コントロールの全体を占めるように表示されます。 
        End With
        aXss_RowAlternation(GroupSpread, Nothing, Nothing)

        '-------------------------
        '　フォームプロパティ
        '-------------------------
        a_ScreenSiz(1, n1Scr_Rgt, n1Scr_Ctr)    'プライマリスクリーンの表示可能範囲(タスクバーを除く)
        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)
        ' With more than ten groups the form is made taller so that more rows fit.
        If o1Max.GroupLimit > 10 Then
            Me.Height = 780
        End If
    End Sub

    Private Function bGrj_Dtl1Evr(ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bRet As Boolean = False

        ' The copy is repeated until it succeeds. If the user declines a retry, the function
        ' returns False with the error number and text left in the ByRef arguments.
        While b_FilCpyWil(True, GetDataFolder(), "*.mdb", o0App.qFolTmp,
                          nRetErr, qRetErr) = False
            If MessageBoxHelper.b_ErrRetry(nRetErr, "ファイルエラー", qRetErr) = False Then Return bRet
        End While

        bRet = True
        Return bRet
    End Function

    Private Function bGrj_Dtl1Sky(ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bRet As Boolean = False
        Dim n1Grp As Integer = 0
        Dim q1Fil As String = ""
        Dim qFtpDir As String = ""

        ' The FTP folder is the server's data path plus qNbx, ending in a slash so that file names
        ' can be appended to it.
        qFtpDir = o0SksA(o0App.nSvrNbr).qFtpSkyDat &
            o0App.qNbx & "/"
        For n1Grp = 1 To o1Max.GroupLimit
            q1Fil = GetFileName("bas", n1Grp)
            ' A group whose file name comes back empty is skipped.
            If q1Fil = "" Then Continue For

            ' Each file is retried until its download succeeds; a declined retry ends the whole
            ' function with False.
            Do
                Me.Cursor = Cursors.WaitCursor
                If bSky_DwlFilEch(o0App.nSvrNbr, qFtpDir, o0App.qFolTmp, q1Fil,
                        nRetErr, qRetErr) = False Then
                    If MessageBoxHelper.b_ErrRetry(nRetErr, "ファイルエラー", qRetErr) = False Then Return bRet
                Else
                    Exit Do
                End If
            Loop
        Next

        bRet = True
        Return bRet
    End Function

    Private Function bGrj_Dtl2Evr(nFilA() As Integer,
            ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bRet As Boolean = False

        ' This is the reverse of bGrj_Dtl1Evr: grx files go from the temporary folder back to the
        ' data folder, with the same retry handling.
        While b_FilCpyWil(True, o0App.qFolTmp, "*.grx", GetDataFolder(),
                nRetErr, qRetErr) = False
            If MessageBoxHelper.b_ErrRetry(nRetErr, "ファイルエラー", qRetErr) = False Then Return bRet
        End While

        bRet = True
        Return bRet
    End Function

    Private Function bGrj_Dtl2Sky(nFilA() As Integer,
            ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        Dim bRet As Boolean = False
        Dim bImgExist As Boolean = False
        Dim n1Grp As Integer = 0
        Dim q1Fil As String = ""
        Dim qFtpDir As String = ""

        qFtpDir = o0SksA(o0App.nSvrNbr).qFtpSkyDat &
            o0App.qNbx & "/"
        For n1Grp = 1 To o1Max.GroupLimit
            q1Fil = GetFileName("grx", n1Grp)
            If q1Fil = "" Then Continue For

            ' Only grx files that exist in the temporary folder are uploaded. A failed existence
            ' check also skips the group.
            If b_Dir1(o0App.qFolTmp & q1Fil, bImgExist, 0, "") = False Then Continue For
            If bImgExist = False Then Continue For

            Do
                If bSky_UplFilEch(o0App.nSvrNbr, qFtpDir, o0App.qFolTmp, q1Fil,
                        nRetErr, qRetErr) = False Then
                    If MessageBoxHelper.b_ErrRetry(nRetErr, "ファイルエラー", qRetErr) = False Then Return bRet
                Else
                    Exit Do
                End If
            Loop
        Next
        bRet = True
        Return bRet
    End Function

    Private Function bGrj_SetCon() As Boolean
        Dim bRet As Boolean = False
        Dim n1Rec As Integer = 0
        Dim n1Grp As Integer = 0
        Dim n1Dat As Integer = 0        '全てのデータ数　
        Dim q1Rec As String = ""          '(1:Max1) + _ + (2:Max2)
        Dim qAasFil As String = ""

        Dim q1To_n1 As String           '(1:Max)
        Dim q1To_n2 As String           '(1/Max)
        q1To_n1 = "/" & q_NumFmt(True, True, 10, 0, o1Max.nAasRowS)
        q1To_n2 = "／" & q_NumFmt(True, True, 10, 0, o1Max.nAasRowS * o1Max.GroupLimit)

        Dim nGrxRec(o1Max.nAasRowS + 1) As Integer

        '-------------------------------
        '　グループファイル情報の取得(grx)
        '-------------------------------
        Select Case o0App.nKndPrd
            Case AppState.eKndPrd.ePrd2   'スカイ製品の場合
                If bGrj_SkyGrx() = False Then GoTo L_END
                ' For ePrd2 the grx files are read from the temporary folder that bGrj_SkyGrx just
                ' filled.
                qAasFil = o0App.qFolTmp
            Case Else
                qAasFil = GetDataFolder()
        End Select
        aZzf_GrxGet(qAasFil, nGrxRec)

        '-------------------------------------
        '　スプレッドへの設定
        '-------------------------------------
        '画面のちらつき防止のため
        With GroupSpread
            .SuspendLayout()

            With .ActiveSheet
                .RowCount = o1Max.GroupLimit

                For n1Grp = 1 To o1Max.GroupLimit
                    .SetValue(n1Grp - 1, 0, q0GrpA(n1Grp))  'グループ名
                    If n1Grp = o0App.nGrpNow Then    'データ数
                        '------------------------------------
                        'カレントグループの場合ファイル内容を
                        'すべて調査するのは時間がかかるため
                        'すでに開いている工程の表示データ数を
                        'データ数とする
                        '------------------------------------
                        n1Rec = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount
                    Else    '普通のグループ
                        n1Rec = nGrxRec(n1Grp)
                    End If
                    q1Rec = q_NumFmt(True, True, 10, 0, n1Rec) & q1To_n1 & "　"
                    .SetValue(n1Grp - 1, 1, q1Rec)
                    ' The colour and total rules are the same as in aGrj_DtlSet, so -1 shows "未取得"
                    ' in red and 0 shows grey.
                    Select Case n1Rec
                        Case -1   'ファイルの調査に失敗
                            .Rows(n1Grp - 1).ForeColor = Color.Red
                            .SetValue(n1Grp - 1, 1, "未取得　")
                        Case 0
                            .Rows(n1Grp - 1).ForeColor = Color.Gray
                        Case Else
                            n1Dat = n1Dat + n1Rec
                    End Select
                Next

            End With

            .ResumeLayout()
            .Visible = True

        End With

        LblAllD.Text = q_NumFmt(True, True, 10, 0, n1Dat) & q1To_n2

        bRet = True
L_END:
        ' The temporary folder is handled on success and on failure alike, because the failure
        ' jump lands on L_END above this call.
        a_FolDelMak(o0App.qFolTmp)
        Return bRet
    End Function

    Private Function bGrj_SkyGrx() As Boolean
        Dim nRetErr As Integer = 0
        Dim n1Grp As Integer = 0
        Dim qRetErr As String = ""
        Dim qFil As String = ""
        Dim qFtpDir As String = ""

        a_FolDelMak(o0App.qFolTmp)

        qFtpDir = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
        '----------------------------------------------
        'ダウンロード (grx)
        '----------------------------------------------
        For n1Grp = 1 To o1Max.GroupLimit
            qFil = GetFileName("grx", n1Grp)

            With o0SksA(o0App.nSvrNbr)
                ' The download result is discarded into b0Dmy and the function returns True in
                ' every case, so a failed download does not stop bGrj_SetCon.
                b0Dmy = b_WebFtpDwl(qFtpDir,
                      .qFtpLgi, .qFtpPwd,
                      o0App.qFolTmp, qFil,
                      nRetErr, qRetErr)
            End With
        Next

        Return True

    End Function

End Class
