' Implements the copy, delete and move commands for selected data-file rows, a wrap-around text
' search over the active spreadsheet, opening the data or application folder in Explorer, form
' title styling, switching the current group, and loading header settings into per-column arrays.
' The three file commands share one path: a "flx1" dispatch fills ActionStateValue, a target group
' is picked when GroupLimit is not 1, capacity is checked, the user confirms, and RunFileOperation
' does the work. For nKndPrd 2 the target group's "bas" file is downloaded before and uploaded
' after. Module-wide q0Msg, q0Ttl, n0Dmy and b0Dmy serve as scratch for message boxes and ignored
' results.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Partial Module AppHelpers

#Region "flx"
    '#####################
    '#
    '#   CopyDataFiles コピー
    '#
    '#####################
    Public Sub CopyDataFiles()

        ' bWilRow receives from bZzc_AasRowPls whether the selected rows fit in the target group;
        ' nKey and qMsg carry the error key and text from the server transfer helpers to
        ' b_ErrRetry.
        Dim bWilRow As Boolean = False, nKey As Integer = 0
        Dim nGrpNew As Integer = 0, qGrpNew As String = "", qGrpPls As String = ""
        Dim qMsg As String = "", qFolSky As String = ""
        ' qIdzA starts with one element and is filled by FillIdzArray from the selection just
        ' before RunFileOperation.
        Dim qIdzA() As String = New String(0) {}

        InitSlaData()
        With ActionStateValue
            .ItemKind = "cpy"
            ' ItemKind is set before the shared "flx1" dispatch; delete and move use the same
            ' dispatch with "del" and "mve", and afterwards Entered, SourceCount and
            ' SelectedIndexes are read back.
            Call DispatchByCode("flx1")

            If .Entered Then
                If .SourceCount <> 0 Then
                    ' With a GroupLimit of 1 the copy stays in the current group, so no group
                    ' picker is shown and nGrpNew is simply nGrpNow; any other limit goes through
                    ' the "selg" group selection.
                    Select Case o1Max.GroupLimit
                        Case 1
                            ' A False result from the capacity helper aborts without a message,
                            ' while a True result with bWilRow False shows the overflow warning
                            ' below.
                            If Not bZzc_AasRowPls(o0App.nGrpNow, .SourceCount, bWilRow) Then GoTo L_EXT
                            If Not bWilRow Then
                                ' Format "###,###,##0" groups thousands, so 12345 rows shows as
                                ' 12,345 and a zero count still prints 0.
                                q0Msg = "データファイルを " & "選択分（" & Format(.SourceCount, "###,###,##0") & "行）コピーすると、" & _
                                        "最大1グループ保存数（" & Format(o1Max.nAasRowS, "###,###,##0") & "）をこえるため、" & _
                                        "データファイルをコピーできません。" & vbCrLf & vbCrLf & "最大1グループ保存数までの範囲で、再度選択しなおしてください。"
                                q0Ttl = "■ 最大1グループ保存数オーバー ■"
                                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                                GoTo L_EXT
                            End If

                            q0Msg = "データファイル選択分（" & Format(.SourceCount, "###,###,##0") & "行）コピーします。" & vbCrLf & "（画像ファイル等ローカル保存分は反映されません）" & vbCrLf & vbCrLf & _
                                    "データファイルをコピーしてよろしいですか？"
                            q0Ttl = "■ データファイルコピー ■"
                            ' Any return other than 1 from the confirmation box cancels and jumps
                            ' to the common exit.
                            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then GoTo L_EXT

                            nGrpNew = o0App.nGrpNow
                        Case Else
                            InitSelectData()
                            With SelectionState
                                ' SelectedCount is preloaded with the current group number so the
                                ' picker starts there; after the dispatch it holds the chosen
                                ' group's number, not a count.
                                .SelectedCount = o0App.nGrpNow
                            End With
                            Call DispatchByCode("selg")
                            If Not SelectionState.Entered Then GoTo L_EXT
                            nGrpNew = SelectionState.SelectedCount

                            aZzc_Msg(True, "　しばらくお待ちください・・・")
                            ' CheckGroupExclusive is called before any usage registration or
                            ' download, so a refused group ends the command with nothing changed.
                            If Not CheckGroupExclusive(nGrpNew) Then GoTo L_EXT

                            If nGrpNew <> o0App.nGrpNow Then
                                ' Only when the target differs is group usage registered with mode
                                ' 1 (result ignored), and for nKndPrd 2 the target's "bas" file is
                                ' downloaded into the local data folder so the capacity check and
                                ' copy work on the server's copy.
                                b0Dmy = bSky_UseSttEnd2(1, o0App.qNbx, o0App.nGrpNow, nGrpNew, "", 0, "")
                                Select Case o0App.nKndPrd
                                    Case 2
                                        qFolSky = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                                        If Not bSky_DwlFilEch(o0App.nSvrNbr, qFolSky, GetDataFolder(), GetFileName("bas", nGrpNew), nKey, qMsg) Then GoTo L_EXT
                                End Select
                            End If

                            ' Capacity is checked against the chosen target group, not the current
                            ' one.
                            If Not bZzc_AasRowPls(nGrpNew, .SourceCount, bWilRow) Then GoTo L_EXT

                            aZzc_Msg(False, "　しばらくお待ちください・・・")

                            ' The same group yields the label "同一グループ" with no prefix; another
                            ' group yields its quoted name from q0GrpA and a prefix ending in に
                            ' for the overflow message.
                            If nGrpNew = o0App.nGrpNow Then qGrpNew = "同一グループ" : qGrpPls = "" Else qGrpNew = "「" & q0GrpA(nGrpNew) & "」グループ" : qGrpPls = qGrpNew & "に"
                            If Not bWilRow Then
                                q0Msg = qGrpPls & "データファイルをコピーすると、" & _
                                        "最大1グループ保存数（" & Format(o1Max.nAasRowS, "###,###,##0") & "）をこえるため、" & _
                                        "データファイルをコピーできません。"
                                q0Ttl = "■ 最大1グループ保存数オーバー ■"
                                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                                GoTo L_EXT
                            End If

                            q0Msg = "データファイルを" & "選択分（" & Format(.SourceCount, "###,###,##0") & "行）、" & qGrpNew & "にコピーします。" & vbCrLf & vbCrLf & _
                                    "データファイルをコピーしてよろしいですか？"
                            q0Ttl = "■ データファイルコピー ■"
                            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then GoTo L_EXT
                    End Select

                    aZzc_Msg(True, "　しばらくお待ちください・・・")
                    ' SourceCount and SelectedIndexes are turned into qIdzA; RunFileOperation
                    ' receives the current group as source and nGrpNew as target.
                    FillIdzArray(.SourceCount, .SelectedIndexes, qIdzA)

                    If RunFileOperation("cpy", o0App.nGrpNow, nGrpNew, .SourceCount, qIdzA, .SelectedIndexes) Then

                        If nGrpNew <> o0App.nGrpNow Then
                            Select Case o0App.nKndPrd
                                Case 2
                                    qFolSky = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                                    ' The upload happens only after the local copy succeeded. If
                                    ' it fails and the user declines a retry, the copy remains
                                    ' local, and the navigation refresh and completion message are
                                    ' skipped.
                                    Do
                                        ' The loop ends only on a successful upload or a declined
                                        ' retry; each retry repeats the same upload with fresh
                                        ' nKey and qMsg.
                                        If Not bSky_UplFilEch(o0App.nSvrNbr, qFolSky, GetDataFolder(), GetFileName("bas", nGrpNew), nKey, qMsg) Then
                                            If Not MessageBoxHelper.b_ErrRetry(nKey, "ファイルエラー", qMsg) Then GoTo L_EXT
                                        Else
                                            Exit Do
                                        End If
                                    Loop
                            End Select
                        End If

                        ' The completion message appears only when LocalSettings.DialogFinished is
                        ' True, and passes 10 where the confirmations pass 30.
                        aZzc_NavDsp()
                        If LocalSettings.DialogFinished Then
                            q0Msg = "データファイルを コピーしました。"
                            q0Ttl = "■ データファイルコピー ■"
                            n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
                        End If
                    End If
                End If
            End If
        End With

' Every GoTo and the normal path arrive here; with GroupLimit above 1 usage is ended with mode 2
' even when the user cancelled before mode 1 was ever called, then the wait message shown by
' aZzc_Msg True is cleared.
L_EXT:
        If o1Max.GroupLimit > 1 Then
            b0Dmy = bSky_UseSttEnd2(2, o0App.qNbx, o0App.nGrpNow, 0, "", 0, "")
        End If
        aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub

    '#####################
    '#
    '#   aZzc_FlxDel 削除
    '#
    '#####################
    Public Sub aZzc_FlxDel()

        Dim qIdzA() As String = New String(0) {}

        ' Delete has no group choice, capacity check or server transfer: source and target passed
        ' to RunFileOperation are both nGrpNow.
        InitSlaData()
        With ActionStateValue
            .ItemKind = "del"
            Call DispatchByCode("flx1")

            If .Entered Then
                If .SourceCount <> 0 Then
                    q0Msg = "データファイルを選択分（" & Format(.SourceCount, "###,###,##0") & "行）" & "、削除します。" & vbCrLf & vbCrLf & _
                            "データファイルを削除してよろしいですか？"
                    q0Ttl = "■ データファイル削除 ■"
                    ' Unlike copy and move, a declined confirmation simply falls through to the
                    ' end rather than jumping to a label.
                    If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then

                        aZzc_Msg(True, "　しばらくお待ちください・・・")
                        FillIdzArray(.SourceCount, .SelectedIndexes, qIdzA)
                        If RunFileOperation("del", o0App.nGrpNow, o0App.nGrpNow, .SourceCount, qIdzA, .SelectedIndexes) Then
                            aZzc_NavDsp()
                            If LocalSettings.DialogFinished Then
                                q0Msg = "データファイルを 削除しました。"
                                q0Ttl = "■ データファイル削除 ■"
                                n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
                            End If
                        End If
                    End If
                End If
            End If
        End With

        ' The wait message is cleared on every path, including a cancelled dialog where it was
        ' never shown.
        aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub

    '#####################
    '#
    '#   MoveDataFiles 移動
    '#
    '#####################
    Public Sub MoveDataFiles()

        Dim bWilRow As Boolean = False, nKey As Integer = 0
        Dim nGrpNew As Integer = 0, qGrpNew As String = "", qGrpPls As String = ""
        Dim qMsg As String = "", qFolSky As String = ""
        Dim qIdzA() As String = New String(0) {}

        InitSlaData()
        With ActionStateValue
            .ItemKind = "mve"
            Call DispatchByCode("flx1")

            If .Entered Then
                If .SourceCount <> 0 Then
                    Select Case o1Max.GroupLimit
                        ' Unlike copy, the single-group case makes no bZzc_AasRowPls check and
                        ' goes straight to confirmation.
                        Case 1
                            q0Msg = "データファイル選択分（" & Format(.SourceCount, "###,###,##0") & "行）移動します。" & vbCrLf & "（画像ファイル等ローカル保存分は反映されません）" & vbCrLf & vbCrLf & _
                                    "データファイルを移動してよろしいですか？"
                            q0Ttl = "■ データファイル移動 ■"
                            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then GoTo L_EXT

                            nGrpNew = o0App.nGrpNow
                        Case Else
                            InitSelectData()
                            With SelectionState
                                .SelectedCount = o0App.nGrpNow
                            End With
                            Call DispatchByCode("selg")
                            If Not SelectionState.Entered Then GoTo L_EXT

                            nGrpNew = SelectionState.SelectedCount

                            aZzc_Msg(True, "　しばらくお待ちください・・・")

                            If Not CheckGroupExclusive(nGrpNew) Then GoTo L_EXT

                            If nGrpNew <> o0App.nGrpNow Then
                                b0Dmy = bSky_UseSttEnd2(1, o0App.qNbx, o0App.nGrpNow, nGrpNew, "", 0, "")
                                Select Case o0App.nKndPrd
                                    Case 2
                                        qFolSky = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                                        If Not bSky_DwlFilEch(o0App.nSvrNbr, qFolSky, GetDataFolder(), GetFileName("bas", nGrpNew), nKey, qMsg) Then GoTo L_EXT
                                End Select
                            End If

                            ' Capacity is computed for the target, but the result only blocks the
                            ' move below when the target differs; within the same group the move
                            ' goes ahead whatever bWilRow says.
                            If Not bZzc_AasRowPls(nGrpNew, .SourceCount, bWilRow) Then GoTo L_EXT


                            aZzc_Msg(False, "　しばらくお待ちください・・・")

                            If nGrpNew = o0App.nGrpNow Then qGrpNew = "同一グループ" : qGrpPls = "" Else qGrpNew = "「" & q0GrpA(nGrpNew) & "」グループ" : qGrpPls = qGrpNew & "に"
                            If nGrpNew <> o0App.nGrpNow Then
                                If Not bWilRow Then
                                    q0Msg = qGrpPls & "データファイルを移動すると、" & _
                                            "最大1グループ保存数（" & Format(o1Max.nAasRowS, "###,###,##0") & "）をこえるため、" & _
                                            "データファイルを移動できません。"
                                    q0Ttl = "■ 最大1グループ保存数オーバー ■"
                                    n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                                    GoTo L_EXT
                                End If
                            End If

                            q0Msg = "データファイルを" & "選択分（" & Format(.SourceCount, "###,###,##0") & "行）、" & qGrpNew & "に移動します。" & vbCrLf & vbCrLf & _
                                    "データファイルを移動してよろしいですか？"
                            q0Ttl = "■ データファイル移動 ■"
                            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then GoTo L_EXT
                    End Select

                    aZzc_Msg(True, "　しばらくお待ちください・・・")
                    FillIdzArray(.SourceCount, .SelectedIndexes, qIdzA)

                    If RunFileOperation("mve", o0App.nGrpNow, nGrpNew, .SourceCount, qIdzA, .SelectedIndexes) Then

                        If nGrpNew <> o0App.nGrpNow Then
                            Select Case o0App.nKndPrd
                                Case 2
                                    qFolSky = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                                    ' The same upload-and-retry loop as copy; a declined retry
                                    ' leaves the moved rows local and skips the refresh and
                                    ' completion message.
                                    Do
                                        If Not bSky_UplFilEch(o0App.nSvrNbr, qFolSky, GetDataFolder(), GetFileName("bas", nGrpNew), nKey, qMsg) Then
                                            If Not MessageBoxHelper.b_ErrRetry(nKey, "ファイルエラー", qMsg) Then GoTo L_EXT
                                        Else
                                            Exit Do
                                        End If
                                    Loop
                            End Select
                        End If

                        aZzc_NavDsp()
                        If LocalSettings.DialogFinished Then
                            q0Msg = "データファイルを 移動しました。"
                            q0Ttl = "■ データファイル移動 ■"
                            n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
                        End If
                    End If
                End If
            End If
        End With

' As in copy, usage is ended with mode 2 whenever GroupLimit exceeds 1, regardless of how far the
' command got.
L_EXT:
        If o1Max.GroupLimit > 1 Then
            b0Dmy = bSky_UseSttEnd2(2, o0App.qNbx, o0App.nGrpNow, 0, "", 0, "")
        End If
        aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub
#End Region

#Region "fnd"
    '#####################
    '# FindText 入力時、検索
    '#####################
    Public Sub FindText(ByVal bDia As Boolean)

        Dim bOne As Boolean = False

        Dim bNoFzy As Boolean = False
        Dim nClmTmp As Integer = 0, nClmAct As Integer = 0
        Dim nRowTmp As Integer = 0, nRowAct As Integer = 0, nRowMax As Integer = 0
        Dim rFnd As String = ""

        With FindState
            .Entered = False
            ' An empty FindTerm1 forces the search dialog even when bDia was False, so there is
            ' always a term to search for.
            If .FindTerm1 = "" Then bDia = True

            If bDia Then
                Call DispatchByCode("fnd1")
                ' A cancelled dialog exits silently with no "not found" message.
                If Not .Entered Then Exit Sub
            End If

            rFnd = FindState.FindTerm1

            ' IniData.CheckFindFuzzy is passed to n_Instr as bNoFzy, so the setting controls how
            ' matches are compared.
            bNoFzy = IniData.CheckFindFuzzy
            Select Case AaaKind
                Case "aas"
                    Dim sheet1 As SheetView = CachedAas1Dialog.ResultSpread.ActiveSheet
                    nRowMax = sheet1.RowCount

                    ' Row and column counters are 1-based and converted with -1 for GetValue.
                    nRowAct = sheet1.ActiveRowIndex + 1
                    nRowTmp = nRowAct
                    While True
                        ' The scan starts one row below the active row and wraps from the last row
                        ' back to row 1; columns 2 to 37 are checked, so sheet column index 0 is
                        ' never searched.
                        nRowTmp = nRowTmp + 1

                        If nRowTmp > nRowMax Then
                            nRowTmp = 1
                        End If

                        For nClmTmp = 2 To 37
                            Dim rTmp As String = sheet1.GetValue(nRowTmp - 1, nClmTmp - 1)

                            If n_Instr(rTmp, rFnd, bNoFzy, 1) > 0 Then
                                ' The first match ends the scan; its 1-based column and row are
                                ' passed to aXss_SelFoc.
                                Call aXss_SelFoc(CachedAas1Dialog.ResultSpread, nClmTmp, nRowTmp)

                                bOne = True
                                Exit While
                            End If
                        Next nClmTmp

                        ' The active row is scanned last and then the loop stops. Example: 5 rows
                        ' with active index 2 gives nRowAct 3, scanning rows 4, 5, 1, 2, 3.
                        If nRowTmp = nRowAct Then
                            Exit While
                        End If
                    End While

                    sheet1 = Nothing

                    ' Only the "aas" branch calls aZzc_NavDsp after searching.
                    Call aZzc_NavDsp()
                Case "aah"
                    Dim sheet1 As SheetView = CachedAah1Dialog.MainSpread.ActiveSheet

                    ' In the "aah" sheet only columns 3 to 6 of rows 1 to o1Max.nAahRowS are
                    ' searched, stepping cell by cell across each row.
                    nClmAct = sheet1.ActiveColumnIndex + 1

                    nRowAct = sheet1.ActiveRowIndex + 1

                    ' When the active column is left of 3, the start is moved to column 6 of the
                    ' previous row, so the first cell checked is column 3 of the active row.
                    ' Example: active row 1, column 1 becomes row nAahRowS, column 6; the next
                    ' step gives column 3, row nAahRowS+1, which wraps to 1.
                    If nClmAct < 3 Then
                        nRowAct = nRowAct - 1
                        If nRowAct = 0 Then nRowAct = o1Max.nAahRowS
                        nClmAct = 6
                    End If

                    nClmTmp = nClmAct
                    nRowTmp = nRowAct
                    While True
                        ' Passing column 6 wraps to column 3 of the next row, and passing the last
                        ' row wraps to row 1.
                        nClmTmp = nClmTmp + 1
                        If nClmTmp > 6 Then
                            nClmTmp = 3
                            nRowTmp = nRowTmp + 1
                        End If

                        If nRowTmp > o1Max.nAahRowS Then
                            nRowTmp = 1
                        End If

                        Dim rTmp As String = sheet1.GetValue(nRowTmp - 1, nClmTmp - 1)
                        If n_Instr(rTmp, rFnd, bNoFzy, 1) > 0 Then
                            Call aXss_CelMve(CachedAah1Dialog.MainSpread, nClmTmp, nRowTmp, True, False, False)

                            bOne = True
                            Exit While
                        End If
                        ' The starting cell itself is checked last before the loop stops, so every
                        ' cell in the range is tried once.
                        If nRowTmp = nRowAct And nClmTmp = nClmAct Then
                            Exit While
                        End If
                    End While

                    sheet1 = Nothing
            End Select

            ' bOne stays False also when AaaKind is neither "aas" nor "aah", which shows the
            ' not-found message.
            If Not bOne Then
                q0Msg = "検索文字列が見つかりません。"
                q0Ttl = "■ 検索不合致 ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            End If
        End With
    End Sub

    '#######################################################################################
    '#
    '#   フォルダーを開く（Windows ファイル管理）
    '#  --------------------------------------------
    '#   機能：
    '#   MDI 子フォームメニュー「顧客番」（frmAaa） サブメニュー「フォルダーを開く」
    '#   を押したら、Windows ファイル管理できるようにフォルダーを開く。
    '#
    '#   引数：  nKnd：データ or ソフト
    '#
    '#######################################################################################
    Public Sub OpenFolder(ByVal oFrm As System.Windows.Forms.Form, ByVal nKnd As Integer)

        Dim qFolPth As String = ""
        Dim qKndHdg As String = ""

        ' nKnd 2 selects the data folder; any other value selects the application folder from
        ' q_AppPth(False).
        Select Case nKnd
            Case 2
                qKndHdg = "データ"
            Case Else
                qKndHdg = "ソフト"
        End Select

        q0Msg = "Windows ファイル管理できるよう、（『顧客番８』を終了して）『顧客番８』" & qKndHdg & "フォルダーを開きます。" & vbCrLf & vbCrLf & _
                "実行してよろしいですか？"
        q0Ttl = "■ 『顧客番８』" & qKndHdg & "フォルダーを開く ■"
        ' Nothing is opened or closed unless the confirmation returns 1.
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then

            Select Case nKnd
                Case 2
                    qFolPth = GetDataFolder()
                Case Else
                    qFolPth = q_AppPth(False)
            End Select

            'Windows ファイル管理できるよう、「顧客番８」終了
            Call Process.Start("EXPLORER.EXE", "/e, " & AppState.q9Pth(qFolPth))

            ' The given form is closed after Explorer is started; if Process.Start throws, Close
            ' is not reached.
            oFrm.Close()
        End If

    End Sub

#End Region '"fnd"

#Region "fzy"
    ''' <summary>
    ''' Sets the status label text, builds the form title from qFrmTtl inside fixed brackets, and
    ''' applies StartupModule.BackColor.
    ''' </summary>
    Public Sub ApplyFormStyle(ByRef oFrm As System.Windows.Forms.Form, ByRef oStaLbl As System.Windows.Forms.ToolStripStatusLabel, ByVal qFrmTtl As String, ByVal qStaMsg As String)

        oStaLbl.Text = qStaMsg
        With oFrm
            .Text = "『顧客番８』－「" & qFrmTtl & "」"
            .BackColor = StartupModule.BackColor
        End With
    End Sub

#End Region

#Region "grp"
    ''' <summary>
    ''' Switches the current group: the "grx" data operation runs on the old group, the user picks a
    ''' group, and the server side is synced according to nKndPrd before nGrpNow changes and the
    ''' sheet reloads. A declined retry after a failed transfer sets bFin, which sets FlowState to
    ''' "abt" and closes the main dialog.
    ''' </summary>
    Public Sub ChangeGroup()

        Dim bFin As Boolean = False
        Dim nKey As Integer = 0
        Dim qMsg As String = ""
        Dim nGrpOld As Integer = 0, nGrpNew As Integer = 0
        Dim qGrpNew As String = ""
        Dim qFilNam As String = ""
        Dim b0Dmy As Boolean = False, qFolSky As String = ""

        nGrpOld = o0App.nGrpNow
        ' The "grx" operation runs with the current result sheet's row count before the picker, so
        ' it happens even when the user cancels the selection.
        b0Dmy = RunDataOperation("grx", o0App.nGrpNow, n0DmyA, CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount, "")

        Call InitSelectData()
        With SelectionState
            .SelectedCount = o0App.nGrpNow
            Call DispatchByCode("selg")

            If .Entered Then
                nGrpNew = .SelectedCount
                ' SelectedValue is kept as the text later shown in the group label.
                qGrpNew = .SelectedValue

                aZzc_Msg(True, "　しばらくお待ちください・・・")

                If CheckGroupExclusive(nGrpNew) Then

                    ' nKndPrd 2 uploads the old group's "bas" and "grx" files, 1 downloads the new
                    ' group's "bas" file, and any other value ends usage with mode 2 and starts it
                    ' for the new group with mode 1.
                    Select Case o0App.nKndPrd
                        Case 2
                            ' バックアップ用zipファイルをアップロード
                            qFilNam = GetFileName("bas", o0App.nGrpNow)
                            Do
                                If Not bSky_UseUpl(qFilNam, nKey, qMsg) Then
                                    If Not MessageBoxHelper.b_ErrRetry(nKey, "ファイルエラー", qMsg) Then
                                        bFin = True
                                        GoTo L_EXT
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop

                            ' グループで開いていたタイトルデータを上書き保存する更新データファイルをアップロード
                            qFilNam = GetFileName("grx", o0App.nGrpNow)

                            With o0App
                                qFolSky = o0SksA(.nSvrNbr).qFtpSkyDat & .qNbx & "/"
                                Do
                                    If Not bSky_UplFilEch(.nSvrNbr, qFolSky, .qFolDatS, qFilNam, nKey, qMsg) Then

                                        If Not MessageBoxHelper.b_ErrRetry(nKey, "ファイルエラー", qMsg) Then
                                            bFin = True
                                            GoTo L_EXT
                                        End If
                                    Else
                                        Exit Do
                                    End If
                                Loop
                            End With


                        Case 1
                            qFilNam = GetFileName("bas", nGrpNew)
                            Do
                                If bSky_UseDwl(qFilNam, nGrpNew, nKey, qMsg) Then
                                    Exit Do
                                Else
                                    If Not MessageBoxHelper.b_ErrRetry(nKey, "ファイルエラー", qMsg) Then
                                        bFin = True
                                        GoTo L_EXT
                                    End If
                                End If
                            Loop

                        Case Else
                            With o0App
                                qFolSky = o0SksA(.nSvrNbr).qFtpEvrDat & .qNbx & "/"
                                ' A failure here jumps to the exit without setting bFin, so the
                                ' dialog stays open and nGrpNow keeps the old group.
                                If Not bSky_UseSttEnd2(2, .qNbx, 0, 0, .qClpXpm, nKey, qMsg) Then
                                    GoTo L_EXT
                                End If

                                If Not bSky_UseSttEnd2(1, .qNbx, nGrpNew, 0, .qClpXpm, nKey, qMsg) Then
                                    GoTo L_EXT
                                End If

                            End With
                    End Select

                    ' nGrpNow is set before LoadAasSheet so the reload sees the new group; if the
                    ' load fails, nGrpNow still holds the new group.
                    o0App.nGrpNow = nGrpNew
                    CachedAaa1Dialog.GroupLabel.Text = qGrpNew

                    If Not LoadAasSheet(-1, nGrpOld, o0App.nGrpNow, False) Then GoTo L_EXT

                End If
            End If
' The label sits inside the With block, so every GoTo clears the wait message and checks bFin.
L_EXT:
            aZzc_Msg(False, "　しばらくお待ちください・・・")
            If bFin Then
                FlowState = "abt"
                Call CachedAaa1Dialog.Close()
            End If
        End With
    End Sub

    Public Sub aZzc_GrxDel()

        ' The wildcard pattern removes every matching "grx" file in the local data folder; the
        ' result of b_FilDelWil is ignored.
        Dim qFilTgt As String = "kob8x*.grx"

        b0Dmy = b_FilDelWil(o0App.qFolDatS, qFilTgt, 0, "")
    End Sub
#End Region

#Region "hed"
    ''' <summary>
    ''' nKndHed picks the header kind (customer, date, amount or check); nKndGet is a digit code
    ''' choosing which arrays to fill: 1 use flags, 2 names, 3 input flags (customer only), 45 digit
    ''' counts with comma flags. Combined codes such as 12, 123 and 1245 fill several. Each
    ''' requested array is ReDim'd, then filled from index 1 with the split CurrentHeader string, up
    ''' to 36 entries for customers and 12 otherwise; index 0 and entries past nClp keep default
    ''' values. Arrays not requested are left unchanged.
    ''' </summary>
    Public Sub LoadHeaderArrays(ByVal nKndHed As Integer, ByVal nKndGet As Integer, _
                           ByRef bRetUseA() As Boolean, ByRef qRetNmeA() As String, _
                           ByRef bRetImeA() As Boolean, _
                           ByRef nRetKtaA() As Integer, ByRef bRetCmaA() As Boolean)

        ' a_ClpAryRow reports the item count in nClp and the items in qClpAry, which are read from
        ' index 1.
        Dim nClp As Integer = 0
        Dim i As Integer = 0
        Dim qClpAry(0) As String

        Select Case nKndHed
            Case 1  '顧客見出し
                Select Case nKndGet
                    Case 1, 12, 123
                        ReDim bRetUseA(37)
                        Call a_ClpAryRow(CurrentHeader.qClpStrUse, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 36 Then Exit For
                            bRetUseA(i) = b_Cchg(qClpAry(i))
                        Next i
                End Select

                Select Case nKndGet
                    Case 2, 12, 123
                        ReDim qRetNmeA(37)
                        Call a_ClpAryRow(CurrentHeader.qClpStrNme, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 36 Then Exit For
                            qRetNmeA(i) = qClpAry(i)
                        Next i
                End Select

                Select Case nKndGet
                    Case 3, 123
                        ReDim bRetImeA(37)
                        Call a_ClpAryRow(CurrentHeader.qClpStrIme, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 36 Then Exit For
                            bRetImeA(i) = b_Cchg(qClpAry(i))
                        Next i
                End Select

            Case 2  '日付見出し
                Select Case nKndGet
                    Case 1, 12
                        ' Use and comma arrays for kinds 2 to 4 are sized 13, enough for indexes 1
                        ' to 12, while name and digit arrays are sized 37 though only 12 entries
                        ' are filled.
                        ReDim bRetUseA(13)
                        Call a_ClpAryRow(CurrentHeader.qClpDteUse, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 12 Then Exit For
                            bRetUseA(i) = b_Cchg(qClpAry(i))
                        Next i
                End Select

                Select Case nKndGet
                    Case 2, 12
                        ReDim qRetNmeA(37)
                        Call a_ClpAryRow(CurrentHeader.ClipboardDateName, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 12 Then Exit For
                            qRetNmeA(i) = qClpAry(i)
                        Next i
                End Select

            Case 3  '数量見出し
                Select Case nKndGet
                    ' Example: nKndGet 1245 fills use flags, names, digit counts and comma flags,
                    ' while 45 fills only the last two.
                    Case 1, 12, 1245
                        ReDim bRetUseA(13)
                        Call a_ClpAryRow(CurrentHeader.qClpNumUse, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 12 Then Exit For
                            bRetUseA(i) = b_Cchg(qClpAry(i))
                        Next i
                End Select

                Select Case nKndGet
                    Case 2, 12, 1245
                        ReDim qRetNmeA(37)
                        Call a_ClpAryRow(CurrentHeader.ClipboardAmountName, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 12 Then Exit For
                            qRetNmeA(i) = qClpAry(i)
                        Next i
                End Select

                Select Case nKndGet
                    Case 45, 1245
                        ReDim nRetKtaA(37)
                        Call a_ClpAryRow(CurrentHeader.ClipboardAmountKeta, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 12 Then Exit For
                            ' Digit counts pass through n_Cchg and flags through b_Cchg, so each
                            ' string item is converted before storage.
                            nRetKtaA(i) = n_Cchg(qClpAry(i))
                        Next i
                        ReDim bRetCmaA(13)
                        Call a_ClpAryRow(CurrentHeader.ClipboardAmountComma, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 12 Then Exit For
                            bRetCmaA(i) = b_Cchg(qClpAry(i))
                        Next i
                End Select
            Case 4  'チェック見出し
                Select Case nKndGet
                    Case 1, 12
                        ReDim bRetUseA(13)
                        Call a_ClpAryRow(CurrentHeader.qClpChkUse, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 12 Then Exit For
                            bRetUseA(i) = b_Cchg(qClpAry(i))
                        Next i
                End Select

                Select Case nKndGet
                    Case 2, 12
                        ReDim qRetNmeA(37)
                        Call a_ClpAryRow(CurrentHeader.ClipboardCheckName, nClp, qClpAry)
                        For i = 1 To nClp
                            If i > 12 Then Exit For
                            qRetNmeA(i) = qClpAry(i)
                        Next i
                End Select
        End Select
    End Sub
#End Region

End Module
