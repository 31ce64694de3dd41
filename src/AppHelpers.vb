Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Module AppHelpers

    ''' <summary>
    ''' Shared state lives in module-level fields. o1Row is the one-row clipboard that the history
    ''' copy, cut and paste routines share: nClpRowS is its row count and ClipRowText is the copied
    ''' cell text. o1Max.nAahRowS is the row limit that the history insert, paste and move routines
    ''' check against.
    ''' </summary>
    Public Features As FncStr
    Public FindState As FndStr
    Public o1Max As MaxStr
    Public o1Row As RowStr
    Public SearchState As SchStr
    Public ScheduleState As SkdStr
    Public DialogTransfer As DioStr
    Public CurrentLink As LnkStr
    Public SelectionState As SelStr
    Public ActionStateValue As SlaStr

    'チェックボックス件数表示
    Public Sub ClearAabChecksAndCount(ByRef nRetChkS As Integer)

        ' Column 9 in sheet rows 24 to 35 (0-based), the 25th to 36th visible rows, is read as a
        ' checkbox, and nRetChkS is incremented once per checked row. The counter is ByRef and
        ' never reset here, so the caller's starting value is included. For example, passing 0
        ' with 3 boxes ticked shows "チェック数：3". A cell whose value CBool cannot convert throws, and
        ' the empty Catch simply skips that row.
        Dim i As Integer = 0

        With DialogRouter.CachedAab1Dialog.MainSpread.ActiveSheet

            For i = 25 To 36
                Try
                    If CBool(.GetValue(i - 1, 9)) Then
                        .SetValue(i - 1, 9, True)
                        nRetChkS += 1
                    End If
                Catch ex As Exception
                End Try
            Next

        End With

        ' The total is written as text into row 1, column 21 of LeftSpread.
        aXss_SetTxt(DialogRouter.CachedAab1Dialog.LeftSpread, 1, 21, "チェック数：" & nRetChkS.ToString)

    End Sub

    'アクティブセル移動
    Public Sub MoveCursorToFirstColumn()

        ' The cursor jumps back to column index 1 only when the active cell is in the 10th column
        ' (index 9) and within the first 12 rows. Any other position is left unchanged, and any
        ' exception is swallowed.
        Dim nDtl As Integer = 0

        Try

            With DialogRouter.CachedAab1Dialog.MainSpread.ActiveSheet

                If .ActiveColumnIndex + 1 = 10 Then
                    nDtl = .ActiveRowIndex + 1
                    If nDtl >= 1 AndAlso nDtl <= 12 Then
                        .ActiveColumnIndex = 1
                    End If
                End If

            End With

        Catch ex As Exception
        End Try

    End Sub

    '画像 消去
    Public Sub aZzc_AabImgCls()

        ' The user must confirm first, and the routine continues only when n_MsgBox returns 1.
        Dim nRet As Integer = 0
        Dim qRet As String = ""
        Dim qImg As String = ""

        q0Msg = "画像を消去します。" & vbCrLf & vbCrLf & "消去してよろしいですか？"
        q0Ttl = "■ 画像消去 ■"

        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub

        With DialogRouter.CachedAas1Dialog
            ' The image key is read from column 85 of the active row of the result grid. The row
            ' index is converted to 1-based before qXss_Idz is called.
            qImg = qXss_Idz(.ResultSpread, 85, .ResultSpread.ActiveSheet.ActiveRowIndex + 1)
        End With

        ' Deleting the file and clearing the picture cell (0,0) of LeftSpread happen together. On
        ' failure, the code and text returned by b_FilDel are shown instead.
        If b_FilDel(q1FolImg & qImg & "_00.png", nRet, qRet) = True Then
            DialogRouter.CachedAab1Dialog.LeftSpread.ActiveSheet.SetValue(0, 0, Nothing)
            Exit Sub
        End If

        q0Msg =
            "ファイルエラーです。" & vbCrLf & vbCrLf &
            "　＜ご不便をおかけして申し訳ございません＞" & vbCrLf & vbCrLf &
            "エラー内容(" & nRet.ToString & ")： " & qRet
        q0Ttl = "■ ファイルエラー ■"
        n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)

        Exit Sub

    End Sub

    '画像 表示
    Public Sub aZzc_AabImgDsp()

        ' The image file name is built the same way as in the clear and set routines: q1FolImg,
        ' then the key from column 85, then "_00.png".
        Dim bRet As Boolean = False
        Dim qRet As String = ""
        Dim qImg As String = ""

        With DialogRouter.CachedAas1Dialog
            qImg = qXss_Idz(.ResultSpread, 85, .ResultSpread.ActiveSheet.ActiveRowIndex + 1)
        End With

        qRet = q1FolImg & qImg & "_00.png"

        ' Both checks must pass to go on. b_Dir1 must itself succeed, and bRet must report that
        ' the file exists. Otherwise the routine returns silently.
        If b_Dir1(qRet, bRet, 0, "") = False Then Exit Sub

        If bRet = False Then Exit Sub

        Try

            ' Passing a file path opens it in the viewer associated with .png.
            MessageBoxHelper.aUrl_Opn(qRet)

        Catch ex As Exception

            ' The message uses the legacy Err object's Number and Description rather than the
            ' caught exception.
            With Err()
                q0Msg =
                    "画像表示エラーです。" & vbCrLf & vbCrLf &
                    "　＜ご不便をおかけして申し訳ございません＞" & vbCrLf & vbCrLf &
                    "エラー内容(" & .Number.ToString & ")： " & .Description & vbCrLf & vbCrLf &
                    "エラー内容をご確認ください。"
                q0Ttl = "■ 画像表示エラー ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
            End With

            Exit Sub

        End Try

    End Sub

    '画像 設定
    Public Sub aZzc_AabImgSet()

        ' The selected picture is resized into a temporary PNG, shown in LeftSpread, and copied to
        ' the image folder under the key of the active result row.
        Dim nRet As Integer = 0
        Dim qRet As String = ""
        Dim qDst As String = ""
        Dim qPth As String = ""
        Dim qImg As String = ""
        Dim qFil As String = ""
        Dim qTmp As String = "" '一時フォルダ＆ファイル（リサイズ後のイメージファイル）
        ' Because it is Static, CurrentPath starts as LocalSettings.FolderDio on the first call
        ' and then keeps the last used folder between calls. It changes only after a successful
        ' copy, at the end of the routine.
        Static CurrentPath As String = LocalSettings.FolderDio

        ' The temporary file is named from the numeric current date and time, which gives each
        ' call its own file name.
        qTmp = o0App.qFolTmp & CStr(n_Dte("now")) & CStr(n_Tme("now")) & ".png"

        If b_DiaFilOpn(21, CurrentPath, "", qFil, False, "") = False Then Exit Sub

        With DialogRouter.CachedAas1Dialog
            qImg = qXss_Idz(.ResultSpread, 85, .ResultSpread.ActiveSheet.ActiveRowIndex + 1)
        End With

        qDst = q1FolImg & qImg & "_00.png"

        'リサイズ画像のイメージファイル作成（一時）
        Do While b_ImgChgSiz(7, qFil, qTmp, nRet, qRet) = False

            ' The resize is retried for as long as the user chooses to retry. Declining abandons
            ' the routine before the grid or the image folder is touched.
            If MessageBoxHelper.b_ErrRetry(nRet, "ファイルエラー", qRet) = True Then Continue Do
            Exit Sub

        Loop

        '画像パスの設定（SpeadJ）
        aXss_SetImgFil(DialogRouter.CachedAab1Dialog.LeftSpread, 1, 1, qTmp, 2)

        '作業フォルダのイメージファイル作成（一時から）
        If b_FilCpy(True, qTmp, qDst, nRet, qRet) = False Then
            ' If the copy fails, the preview cell already shows the temporary image, but the
            ' destination file and CurrentPath are not updated.
            q0Msg =
                "ファイルエラーです。" & vbCrLf & vbCrLf &
                "　＜ご不便をおかけして申し訳ございません＞" & vbCrLf & vbCrLf &
                "エラー内容(" & nRet.ToString & ")： " & qRet
            q0Ttl = "■ ファイルエラー ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
            Exit Sub
        End If

        'パス名とファイル情報取得と作業フォルダの設定
        b0Dmy = b_FilDiv(qFil, qPth, "", "", "", 0, "")
        ' qPth is the folder that b_FilDiv split out of the chosen file path, so the next file
        ' dialog opens there.
        CurrentPath = qPth

    End Sub

    '履歴行
    'チェックボックス件数表示
    Public Sub UpdateHeaderCheckCount(ByRef nRetChkS As Integer)

        ' Every row's column 0 checkbox is counted, and the total is appended to the column 1
        ' header under CurrentHeader.AahCheck. Callers pass the literal 0, so the ByRef count
        ' starts from zero.
        Dim i As Integer = 0
        Dim qRet As String = ""

        With DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet

            For i = 1 To .RowCount
                Try
                    If CBool(.GetValue(i - 1, 0)) Then
                        .SetValue(i - 1, 0, True)
                        nRetChkS += 1
                    End If
                Catch ex As Exception
                End Try
            Next

        End With

        qRet = CurrentHeader.AahCheck & vbCrLf & "（計：" & nRetChkS.ToString & "）"
        aXss_SetHedCol(DialogRouter.CachedAah1Dialog.MainSpread, 1, qRet)

    End Sub

    '履歴行
    Public Sub GetHistoryInfo(ByRef nRetRowS As Integer,
                              ByRef nRetChkS As Integer,
                              ByRef nRetDteLast As Integer,
                              ByRef qRetDteLast As String,
                              ByRef dRetSum As Double)

        ' All outputs are ByRef and are assigned only when a match is found. nRetChkS is added to,
        ' not reset. Each scan runs from the bottom row upward, so "last" means the lowest row
        ' that qualifies.
        Dim i As Integer = 0
        Dim dDte As Date = Nothing

        With DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet

            ' The number of occupied rows comes from nZzc_AahExiRowS, not from RowCount, because
            ' the sheet keeps a fixed number of rows.
            nRetRowS = nZzc_AahExiRowS()

            For i = .RowCount To 1 Step -1
                Try
                    If CBool(.GetValue(i - 1, 0)) Then
                        nRetChkS += 1
                    End If
                Catch ex As Exception
                End Try
            Next

            For i = .RowCount To 1 Step -1
                Try
                    ' Column 1 holds the date. Cells that are empty or cannot convert to Date
                    ' throw and are skipped. A date equal to z0DteNon counts as no date.
                    dDte = .GetValue(i - 1, 1)
                    If dDte.ToShortDateString <> z0DteNon Then
                        nRetDteLast = n_Dte(dDte.ToShortDateString)
                        ' The date is returned two ways: as the numeric n_Dte form and as text
                        ' formatted by q_Dte with style 11.
                        qRetDteLast = q_Dte(nRetDteLast, False, 11)
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next

            For i = .RowCount To 1 Step -1
                Try
                    ' Column 7 holds the running total that aZzc_AahSum writes, so the lowest
                    ' nonzero value found here is the latest cumulative sum.
                    If .GetValue(i - 1, 7) <> 0 Then
                        dRetSum = CDbl(.GetValue(i - 1, 7))
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next

        End With

    End Sub

    ''' <summary>
    ''' Columns 1 to 7 of the active row are captured as clipboard text into o1Row, replacing any
    ''' earlier copy. The notice appears only when bCnfDel is set.
    ''' </summary>
    Public Sub CopyHistoryRow()

        Dim nActRow As Integer = 0

        nActRow = DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet.ActiveRowIndex + 1

        With o1Row
            .nClpRowS = 1
            .ClipRowText = qXss_GetClp(DialogRouter.CachedAah1Dialog.MainSpread,
                                       1, nActRow,
                                       7, nActRow, False)
        End With

        If LocalSettings.bCnfDel = True Then
            q0Msg = "現在の履歴行（" & nActRow.ToString & "行目）を行コピーしました。"
            q0Ttl = "■ 履歴行コピー ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)
        End If

    End Sub

    '行切り取り
    Public Sub aZzc_AahRowCut()

        ' aXss_CelNow returns a 1-based column and row. Those values are reused after the delete
        ' to put the cursor back at the same position.
        Dim nActRow As Integer = 0
        Dim nActCol As Integer = 0

        aXss_CelNow(DialogRouter.CachedAah1Dialog.MainSpread, nActCol, nActRow)

        q0Msg = "現在の履歴行（" & nActRow.ToString & "行目）を切り取り、" &
                       "行クリップボードにコピーします。" & vbCrLf & vbCrLf &
                       "行切り取りを実行してよろしいですか？"
        q0Ttl = "■ 行切り取り ■"

        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub

        With DialogRouter.CachedAah1Dialog

            ' Layout is suspended while several grid edits run and resumed after the totals are
            ' recalculated.
            .MainSpread.SuspendLayout()

            '履歴行選択
            aXss_CelMve(.MainSpread, 8, nActRow,
                               False, False, False)

            '履歴行クリップボードにコピー
            With o1Row
                ' The row is copied into o1Row before it is deleted, so it can be pasted later by
                ' aZzc_AahRowPst.
                .nClpRowS = 1
                .ClipRowText = qXss_GetClp(DialogRouter.CachedAah1Dialog.MainSpread,
                                           1, nActRow,
                                           7, nActRow, False)
            End With

            '選択行を削除
            aXss_RowEdt(.MainSpread, "del", nActRow, 1, Nothing)

            '行追加
            .MainSpread.ActiveSheet.RowCount += 1

            '元の行のアクティブセルに移動
            aXss_CelMve(.MainSpread, nActCol, nActRow, True, False, False)

            ' After the row is removed, one row is appended so RowCount stays constant. The
            ' checkbox header and the column 7 running totals are then rebuilt, and IsChanged
            ' marks the data as modified.
            UpdateHeaderCheckCount(0) '一覧の列見出し作成（チェックボックス）
            aZzc_AahSum(False) '累積計算
            .MainSpread.ResumeLayout()
            IsChanged = True

        End With

    End Sub

    '行削除
    Public Sub aZzc_AahRowDel()

        ' This follows the same steps as the cut routine but leaves o1Row untouched, so an earlier
        ' row copy stays available for pasting.
        Dim nActRow As Integer = 0
        Dim nActCol As Integer = 0

        aXss_CelNow(DialogRouter.CachedAah1Dialog.MainSpread, nActCol, nActRow)

        q0Msg = "現在の履歴行（" & nActRow.ToString & "行目）を削除します。" & vbCrLf & vbCrLf &
               "行削除を実行してよろしいですか？"
        q0Ttl = "■ 行削除 ■"

        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub

        With DialogRouter.CachedAah1Dialog

            .MainSpread.SuspendLayout()

            '履歴行選択
            aXss_CelMve(.MainSpread, 8, nActRow,
                               False, False, False)

            '選択行を削除
            aXss_RowEdt(.MainSpread, "del", nActRow, 1, Nothing)

            '行追加
            .MainSpread.ActiveSheet.RowCount += 1

            '元の行のアクティブセルに移動
            aXss_CelMve(.MainSpread, nActCol, nActRow, True, False, False)

            UpdateHeaderCheckCount(0) '一覧の列見出し作成（チェックボックス）
            aZzc_AahSum(False) '累積計算
            .MainSpread.ResumeLayout()
            IsChanged = True

        End With

    End Sub

    '行挿入
    Public Sub aZzc_AahRowIns()

        ' A confirmation is needed only when the occupied rows have reached o1Max.nAahRowS. For
        ' example, with a limit of 100 and 100 rows used, inserting at row 5 pushes row 100 off
        ' the sheet.
        Dim nActRow As Integer = 0
        Dim nActCol As Integer = 0

        If nZzc_AahExiRowS() >= o1Max.nAahRowS Then
            q0Msg = "履歴行が最大数（" & Format(o1Max.nAahRowS, "###,###,##0") & "）に達していますので、" &
                           "行挿入すると最後の行が消失します。" & vbCrLf & vbCrLf &
                           "行挿入を実行してよろしいですか？"
            q0Ttl = "■ 行挿入 ■"
            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub
        End If

        With DialogRouter.CachedAah1Dialog

            .MainSpread.SuspendLayout()

            '行選択
            aXss_CelNow(.MainSpread, nActCol, nActRow)
            ' Column 8 of the row is selected before the row edit.
            aXss_CelMve(.MainSpread, 8, nActRow, False, False, False)

            '選択行の上に行挿入（選択行が上にシフト）
            aXss_RowEdt(.MainSpread, "ins", nActRow, 1, Nothing)

            '末行を上に移動し、末行削除
            .MainSpread.ActiveSheet.RowCount -= 1

            '数値フォーマット設定
            aXss_FmtNum(.MainSpread, 8, nActRow,
                              SqlRowBuilder.CurrentHeader.CommaAahTotal, True, True, True,
                              SqlRowBuilder.CurrentHeader.KetaAahTotal, False, 0, 0, True)

            ' The inserted row shifts down existing content, and RowCount is then reduced by one
            ' to drop the last row. Column 8 of the new row is given the comma and digit settings
            ' from CurrentHeader and locked.
            aXss_CelLok(.MainSpread, 8, nActRow, Nothing)
            aXss_CelMve(.MainSpread, nActCol, nActRow, True, False, False)
            UpdateHeaderCheckCount(0) '一覧の列見出し作成（チェックボックス）
            aZzc_AahSum(False) '累積計算
            .MainSpread.ResumeLayout()
            IsChanged = True

        End With

    End Sub

    '行移動
    Public Sub aZzc_AahRowMve(ByVal nKnd As Integer)

        ' nKnd 1 moves the row up and 2 moves it down. Any other value returns without changes.
        Dim nActCol As Integer = 0
        Dim nOldRow As Integer = 0
        Dim nNewRow As Integer = 0
        Dim qRow As String = ""

        aXss_CelNow(DialogRouter.CachedAah1Dialog.MainSpread, nActCol, nOldRow)

        Select Case nKnd
            Case 1 '上に移動

                If nOldRow = 1 Then
                    q0Msg = "最上行のため、行上移動できません。"
                    q0Ttl = "■ 行移動 ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
                    Exit Sub
                End If

                nNewRow = nOldRow - 1

            Case 2 '下に移動

                If nOldRow = o1Max.nAahRowS Then
                    q0Msg = "最下行のため、行下移動できません。"
                    q0Ttl = "■ 行移動 ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
                    Exit Sub
                End If

                nNewRow = nOldRow + 1

            Case Else

                Exit Sub

        End Select

        With DialogRouter.CachedAah1Dialog

            .MainSpread.SuspendLayout()

            'クリップボードの格納行は1行
            aXss_CelMve(.MainSpread, 8, nOldRow, False, False, False)
            ' The row text is held in the local qRow, not in o1Row, so a move leaves the user's
            ' row clipboard intact.
            qRow = qXss_GetClp(DialogRouter.CachedAah1Dialog.MainSpread,
                               1, nOldRow,
                               7, nOldRow, False)
            ' A move is a delete followed by an insert at the target index. For example, moving
            ' row 5 down deletes it, which lifts row 6 to row 5, then inserts a blank row at 6 and
            ' pastes the saved text there.
            aXss_RowEdt(.MainSpread, "del", nOldRow, 1, Nothing)
            aXss_RowEdt(.MainSpread, "ins", nNewRow, 1, Nothing)
            aXss_SetClp(.MainSpread, 1, nNewRow,
                        7, nNewRow, qRow, False, True)

            '数値フォーマット設定
            aXss_FmtNum(.MainSpread, 8, nNewRow,
                              SqlRowBuilder.CurrentHeader.CommaAahTotal, True, True, True,
                              SqlRowBuilder.CurrentHeader.KetaAahTotal, False, 0, 0, True)

            aXss_CelLok(.MainSpread, 8, nNewRow, Nothing)
            aXss_CelMve(.MainSpread, nActCol, nNewRow, True, False, False)
            UpdateHeaderCheckCount(0) '一覧の列見出し作成（チェックボックス）
            ' The move recalculates totals with bClsRest set to True, which blanks column 7 below
            ' the last nonzero amount.
            aZzc_AahSum(True) '累積計算
            .MainSpread.ResumeLayout()
            IsChanged = True

        End With

    End Sub

    '行貼り付け
    Public Sub aZzc_AahRowPst()

        ' Nothing happens unless something was copied or cut first, which is what sets nClpRowS to
        ' a nonzero value.
        Dim nActCol As Integer = 0
        Dim nActRow As Integer = 0

        If o1Row.nClpRowS = 0 Then
            q0Msg = "行クリップボードに 行データがありません。" & vbCrLf & vbCrLf &
                "行コピーや行切り取りを実行後、行貼り付けを実行してください。"
            q0Ttl = "■ 行貼り付け ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
            Exit Sub
        End If

        If nZzc_AahExiRowS() >= o1Max.nAahRowS Then
            q0Msg = "履歴行が最大数（" & Format(o1Max.nAahRowS, "###,###,##0") & "）に達していますので、" &
                           "行貼り付けを実行すると最後の行が消失します。" & vbCrLf & vbCrLf &
                           "行貼り付けを実行してよろしいですか？"
            q0Ttl = "■ 行貼り付け ■"
            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub
        End If

        With DialogRouter.CachedAah1Dialog

            .MainSpread.SuspendLayout()

            '行選択
            aXss_CelNow(.MainSpread, nActCol, nActRow)
            aXss_CelMve(.MainSpread, 8, nActRow, False, False, False)

            '選択行の上に行挿入（選択行が上にシフト）
            aXss_RowEdt(.MainSpread, "ins", nActRow, 1, Nothing)

            '末行を上に移動し、末行削除
            .MainSpread.ActiveSheet.RowCount -= 1

            ' After the insert and the RowCount reduction, the saved text is pasted into the new
            ' row starting at column 1.
            aXss_SetClp(.MainSpread,
                        1, nActRow, 8, nActRow, o1Row.ClipRowText, False, True)

            '数値フォーマット設定
            aXss_FmtNum(.MainSpread, 8, nActRow,
                              SqlRowBuilder.CurrentHeader.CommaAahTotal, True, True, True,
                              SqlRowBuilder.CurrentHeader.KetaAahTotal, False, 0, 0, True)

            aXss_CelLok(.MainSpread, 8, nActRow, Nothing)
            aXss_CelMve(.MainSpread, nActCol, nActRow, True, False, False)
            UpdateHeaderCheckCount(0) '一覧の列見出し作成（チェックボックス）
            aZzc_AahSum(False) '累積計算
            .MainSpread.ResumeLayout()
            IsChanged = True

        End With

    End Sub

    'アクティブセル移動：最終有効行ドロップ時
    Public Sub MoveToNextHistoryRow()

        ' The cursor goes to column 1 of the first empty row. When the sheet is full, it goes to
        ' the last allowed row instead.
        Dim nRow As Integer = 0

        nRow = nZzc_AahExiRowS()

        If nRow < o1Max.nAahRowS Then
            With DialogRouter.CachedAah1Dialog
                aXss_CelMve(.MainSpread, 1, nRow + 1, True, False, False)
            End With
        Else
            With DialogRouter.CachedAah1Dialog
                aXss_CelMve(.MainSpread, 1, o1Max.nAahRowS, True, False, False)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Column 7 is rebuilt as a running sum of the column 6 amounts, down to the lowest row with a
    ''' nonzero amount. For example, amounts of 100, 0 and 50 give totals of 100, 100 and 150. b0Evt
    ''' is held False while the cells are written and set back to True at the end.
    ''' </summary>
    Public Sub aZzc_AahSum(Optional ByVal bClsRest As Boolean = False)

        Dim nRow As Integer = 0
        Dim nRowFrs As Integer = 0
        Dim dSum As Decimal = 0

        b0Evt = False

        With DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet

            For nRow = .RowCount To 1 Step -1

                Try

                    ' Cells that cannot be compared with 0 throw and are skipped. If no nonzero
                    ' amount exists, nRowFrs stays 0 and no sums are written.
                    If .GetValue(nRow - 1, 6) <> 0 Then
                        nRowFrs = nRow
                        Exit For
                    End If

                Catch ex As Exception

                End Try

            Next

            For nRow = 1 To nRowFrs

                dSum += .GetValue(nRow - 1, 6)
                .SetValue(nRow - 1, 7, dSum)

            Next

            '残りを空白クリア
            If bClsRest = True Then
                ' With bClsRest set, column 7 below that row is blanked. When no amounts exist,
                ' the whole column is blanked.
                For nRow = nRowFrs + 1 To .RowCount
                    .SetValue(nRow - 1, 7, "")
                Next
            End If

        End With

        b0Evt = True

    End Sub

    ''' <summary>
    ''' Column 1 is always frozen, and IniData.nAasFixColS adds further frozen columns after it. For
    ''' example, a value of 3 freezes 4 columns, and the headers of columns 2 to 4 turn maroon bold
    ''' while those of columns 5 to 12 stay black regular.
    ''' </summary>
    Public Sub aZzc_AasFixCol(ByRef oXss As FpSpread)

        Dim nCol As Integer = 0

        With oXss.ActiveSheet

            If IniData.nAasFixColS = 0 Then
                .FrozenColumnCount = 1
            Else
                .FrozenColumnCount = IniData.nAasFixColS + 1
            End If

            For nCol = 2 To 12

                If nCol <= .FrozenColumnCount Then
                    With .ColumnHeader.Cells(0, nCol - 1)
                        .ForeColor = Color.Maroon
                        .Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
                    End With
                Else
                    With .ColumnHeader.Cells(0, nCol - 1)
                        .ForeColor = Color.Black
                        .Font = New Font("MS UI Gothic", 10, FontStyle.Regular)
                    End With
                End If

            Next

        End With

    End Sub

End Module
