' Handles commands from the basic-input and list-selection screens. These cover the age and years
' labels, barcode lookup, opening a browser, background reset, import and export, copy, move and
' delete of a data file, and clearing the filter. The handlers read column positions from
' SqlRowBuilder.CurrentHeader and options from SqlRowBuilder.IniData and LocalSettings, reach the
' forms only through the cached dialogs on DialogRouter, and share the module-wide q0Msg, q0Ttl
' and n0Dmy for message boxes. The longer commands follow one order: validate, confirm with
' n_MsgBox kind 2 (a result of 1 is Yes), show the wait message, run, then redraw and notify only
' when LocalSettings.DialogFinished is True. Their ExitProc label undoes the wait state on every
' path. Copy and move into another group are bracketed by bSky_UseSttEnd2 calls with mode 1 and
' mode 2 whenever more than one group exists.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Ribbon
Imports FarPoint.Win.Spread
Imports System.Windows.Forms
Imports C1.C1Zip
Imports System.Drawing.Printing


Partial Module AppHelpers
    '************************************************************
    '　関数名：機能入力
    '　処理内容：処理詳細入力作成に使用する関数をまとめたもの
    '************************************************************
    
    '------------------------------------------------------------------------------------------
    '   グローバル定数定義
    '------------------------------------------------------------------------------------------

#Region "グローバル定数定義"
#End Region
    '------------------------------------------------------------------------------------------
    '   グローバル変数定義
    '------------------------------------------------------------------------------------------

#Region "グローバル変数定義"

    Private CommandKind As String

#End Region
    '************************************************************
    '  機能：［基本入力］年齢と年数表示処理
    '************************************************************
    Public Sub aZzc_AgeYearS()

        ' Builds two labels on the left spread of the Aab1 dialog: whole years since the date in
        ' the header's age column and since the date in its years column, both read from row 10 of
        ' the main spread. Each result stays "－" when its column index is 0, the cell is blank or
        ' equals z0DteNon, or CDate cannot parse it, since the exception is swallowed and the
        ' default string is kept. nAge is reused for both results.
        Dim nAge As Long = 0 '   年齢
        Dim qTxt As String = ""
        Dim qAgeDte As String = ""
        Dim qYearSDte As String = ""
        Dim qAge As String = ""
        Dim qYearS As String = ""

        ' 年齢、年数表示でなければ以降処理しない
        If Features.bAgeYearS = False Then
            ' When the feature is off nothing is written, so any labels shown earlier stay as they
            ' were.
            Exit Sub
        End If

        With DialogRouter.CachedAab1Dialog

            ' 実行

            ' 入力データより年齢設定
            If SqlRowBuilder.CurrentHeader.nHedAge > 0 Then
                ' A column index of 0 leaves qAgeDte empty, which the Select below treats as not
                ' set.
                qAgeDte = qXss_GetDte(.MainSpread, 10, SqlRowBuilder.CurrentHeader.nHedAge)
            End If

            ' 入力データより年数設定
            If SqlRowBuilder.CurrentHeader.nHedYearS > 0 Then
                qYearSDte = qXss_GetDte(.MainSpread, 10, SqlRowBuilder.CurrentHeader.nHedYearS)
            End If
            ' 年齢計算(1)
            qAge = "－"
            ' A blank value and the z0DteNon placeholder both skip the calculation and leave qAge
            ' at "－".
            Select Case q_Trim(3, qAgeDte)
                Case "", z0DteNon
                    ' 年齢が設定されていない場合、処理しない。
                Case Else
                    Try
                        ' 計算ロジック
                        nAge = DateDiff(DateInterval.Year, CDate(qAgeDte), Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

                        ' 誕生日がまだなら－１とする
                        If q_StrMid(qAgeDte, 6, 5, 0) > q_StrMid(q_Dte(-1, False, 11), 6, 5, 0) Then
                            ' DateDiff with DateInterval.Year counts calendar-year boundaries
                            ' crossed, not completed years, so a date whose day in the year is
                            ' still ahead would be counted one too high. The test above compares,
                            ' as text, the five characters from position 6 of the stored date and
                            ' of today's date string; for a yyyy/MM/dd value that is the MM/dd
                            ' part. For example, a December birthday checked in June fails the
                            ' test and loses one year here.
                            nAge = nAge - 1
                        End If
                        ' Assigned only after parsing and the correction both succeed, so any
                        ' failure inside the Try keeps "－".
                        qAge = nAge.ToString()
                    Catch ex As Exception

                    End Try
            End Select

            ' 年数計算
            qYearS = "－"
            ' Same rules as the age branch, applied to the years column: blank or z0DteNon keeps
            ' "－".
            Select Case q_Trim(3, qYearSDte)
                Case "", z0DteNon
                    ' 年数が設定されていない場合、処理しない。
                Case Else
                    Try
                        ' 計算ロジック
                        nAge = DateDiff(DateInterval.Year, CDate(qYearSDte), Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

                        ' 基準日がまだなら－１とする
                        If q_StrMid(qYearSDte, 6, 5, 0) > q_StrMid(q_Dte(-1, False, 11), 6, 5, 0) Then
                            ' Same month/day correction as for the age, so a reference day not yet
                            ' reached this year is not counted.
                            nAge = nAge - 1
                        End If
                        ' As with the age, this assignment is reached only when CDate succeeded.
                        qYearS = nAge.ToString()
                    Catch ex As Exception

                    End Try
            End Select

            ' 〔年齢：　　　歳〕を表示する
            qTxt = "年齢： " & qAge & "歳"
            ' Both labels are rewritten on every call, at cells (1, 5) and (1, 6), so a cleared
            ' date shows "－" rather than a stale number.
            aXss_SetTxt(.LeftSpread, 1, 5, qTxt)
            ' 〔年数：　　　年〕を表示する
            qTxt = "年数： " & qYearS & "年"
            aXss_SetTxt(.LeftSpread, 1, 6, qTxt)

        End With

    End Sub
    '************************************************************
    '　機能：［基本入力］バーコード照合の処理
    '************************************************************
    Public Sub FindBarcodeRow()

        ' Finds the row of the Aas1 result spread whose barcode column equals the scanned text.
        ' The search starts at the row after the active one and wraps to the top, so the active
        ' row itself is tested last. On a match it focuses that cell and redraws through
        ' aZzc_NavDsp. When IniData.CheckBcfAab is True it also switches the main dialog to mode
        ' "aab". Otherwise it shows a no-match notice.
        Dim bRet As Boolean = True '   リターン値
        Dim bFnd As Boolean = False '   検索見つかったの論理(True:見つかった，False:見つからなかった)
        Dim nInpStt As Integer = 0 '   データ入力開始(列)
        Dim nBcdItm As Integer = 0 '   バーコード項目
        Dim nRowLst As Integer = 0 '   データ行数
        Dim nRowCrt As Integer = 0 '   データカレント行
        Dim nRow As Integer = 0 '   データ行(ループ用)
        Dim qBcdVal As String = "" '   バーコード値

        With DialogRouter.CachedAas1Dialog

            ' バーコードの値を取得する
            qBcdVal = DialogRouter.CachedAas1Dialog.BarcodeTextBox.Text.TrimEnd

            ' 項目設定から、(選択フラグ,iD,件名,単位,ほか）項目数に1を加算した値をチェックする
            nBcdItm = SqlRowBuilder.CurrentHeader.HeaderBarcode
            ' HeaderBarcode 0 means no barcode column is configured; the user is told to set one
            ' and no search runs.
            If nBcdItm = 0 Then
                ' バーコード項目が(0:設定されていない)場合
                q0Msg = "バーコード項目が設定されていません。" & ControlChars.NewLine & ControlChars.NewLine & _
                        "「項目設定」で、バーコード項目を設定してください。"
                q0Ttl = "■ バーコード項目 ■"
                ' The result of the warning box is not used; n0Dmy only receives it.
                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                Exit Sub
            End If

            ' バーコード入力があるかをチェックする
            If qBcdVal = "" Then
                ' TrimEnd was applied when reading the text box, so trailing spaces alone also
                ' count as no input here.
                q0Msg = "バーコード照合データがありません。"
                q0Ttl = "■ バーコード照合 ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
                Exit Sub
            End If

            ' バーコード先頭文字数処理の設定を取得する
            Select Case SqlRowBuilder.IniData.ComboBcfEdit
                Case 1
                    ' 頭から数えて1文字目を取り出す場合
                    If qBcdVal.Length > 1 Then
                        ' Passes start 1 and a length one less than the text; a 6-character scan
                        ' gives start 1, length 5.
                        qBcdVal = q_StrMid(qBcdVal, 1, qBcdVal.Length - 1, 0)
                    End If
                    Exit Select
                Case 2
                    ' 頭から数えて2文字目を取り出す場合
                    If qBcdVal.Length > 2 Then
                        ' Passes start 2 and a length two less than the text; a 6-character scan
                        ' gives start 2, length 4.
                        qBcdVal = q_StrMid(qBcdVal, 2, qBcdVal.Length - 2, 0)
                    End If
                    Exit Select
                Case 3
                    ' 頭から数えて2文字目を取り出す場合
                    If qBcdVal.Length > 3 Then
                        ' Passes start 2 and a length three less than the text; a 6-character scan
                        ' gives start 2, length 3.
                        qBcdVal = q_StrMid(qBcdVal, 2, qBcdVal.Length - 3, 0)
                    End If
                    Exit Select
            End Select

            ' 入力したから数えた文字列調整バーコードをバーコード入力欄に設定する
            DialogRouter.CachedAas1Dialog.BarcodeTextBox.Text = qBcdVal

            ' 項目設定から、バーコード項目の列を取得する
            nInpStt = 1 + nBcdItm - 1
            ' データの繰り返し設定命令文・ 
            With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
                ' データの最大行数とシート上のカレント行を取得する
                nRowLst = .RowCount
                ' ActiveRowIndex is zero-based, so the loop works in 1-based rows and subtracts 1
                ' again for GetValue. nInpStt equals nBcdItm and is used directly as the
                ' zero-based GetValue column.
                nRowCrt = .ActiveRowIndex + 1
                ' Because nRow is incremented before the first test, the starting row is examined
                ' last. Example: 5 rows with active index 2 gives nRowCrt 3, so rows 4, 5, 1, 2
                ' and finally 3 are compared before the loop ends.
                nRow = nRowCrt
                Do
                    ' 処理する行を1行進める
                    nRow = nRow + 1
                    ' 最後の行の次にきた場合
                    If nRow > nRowLst Then
                        ' 最初の行からの処理となる
                        nRow = 1
                    End If
                    '   シートのバーコード列セルが前半と一致するかをチェックする
                    If .GetValue(nRow - 1, nInpStt) = qBcdVal Then
                        ' 一致した場合の処理
                        ' バーコード項目列のセルをカレントとする
                        With DialogRouter.CachedAas1Dialog
                            ' The matched cell is passed as column nInpStt + 1 and row nRow, one
                            ' higher on the column than the zero-based index given to GetValue.
                            aXss_SelFoc(.ResultSpread, nInpStt + 1, nRow)
                            aZzc_NavDsp()
                        End With
                        ' 検索見つかった論理をTrue"見つかった"とし | 処理を終える
                        bFnd = True
                        ' The first match ends the search; later rows with the same barcode are
                        ' not examined in this pass.
                        Exit Do
                    End If
                    ' 処理が起動行に戻ったら、処理を終える
                Loop Until nRow = nRowCrt
            End With
            ' バーコードが見つかった場合、下記を処理する
            If bFnd = True Then
                '   カレントデータをチェックする関数を呼び出す
                If SqlRowBuilder.IniData.CheckBcfAab = True Then
                    '   [aaa]フォーカス設定処理;
                    DialogRouter.CachedAaa1Dialog.SwitchMode("aab")

                End If
            Else
                ' 一致するバーコードが見つかりません。
                q0Msg = "合致するバーコードが見つかりません。"
                ' Reached only after the loop came back to the starting row with no match, the
                ' active row included.
                q0Ttl = "■ バーコード照合不合致 ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            End If

            ' 処理を終える

        End With

    End Sub

    '************************************************************
    '　機能：［基本入力］ブラウザー起動処理
    '************************************************************
    Public Sub OpenUrlInBrowser()

        ' Opens the URL from the header's URL column, read at row 2 of the Aab1 main spread, after
        ' the user confirms. The method stops with a notice when no column is mapped or the cell
        ' is empty. The error number and message that b_UrlExe fills are shown when the launch
        ' fails.
        Dim nRetErr As Integer = 0 ' リターン値エラー番号
        Dim qRetMsg As String = "" ' リターン値エラーメッセージ
        Dim qUrlVal As String = "" ' URL値

        ' url項目が存在するかをチェックする
        DialogRouter.CachedAab1Dialog.Focus()
        ' A column index of 0 means no URL mapping exists, so nothing can be read.
        If SqlRowBuilder.CurrentHeader.nHedUrl = 0 Then
            ' url項目が存在しない場合、下記を処理する
            q0Msg = "URL項目が設定されていません。" & ControlChars.NewLine & ControlChars.NewLine & _
                    "先に、「基本入力」画面の（文字部）項目紐付けで、URLと紐付けしてください。"
            q0Ttl = "■ ブラウザー起動 ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            Exit Sub
        End If

        ' url項目にURLが記入されているかをチェックする
        With DialogRouter.CachedAab1Dialog
            qUrlVal = qXss_GetTxt(.MainSpread, 2, SqlRowBuilder.CurrentHeader.nHedUrl)
        End With
        If qUrlVal = "" Then
            ' URLが記入されていない場合、下記を処理する
            q0Msg = "URL（Webサイトアドレス）が入力されていません。"
            q0Ttl = "■ ブラウザー起動 ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            Exit Sub
        End If

        ' 問合せメッセージを表示するを呼び出し、選択結果を受け取る
        q0Msg = "URL： " & qUrlVal & ControlChars.NewLine & _
                "　を表示するため、ブラウザーを起動します。" & ControlChars.NewLine & ControlChars.NewLine & _
                "よろしいですか？"
        q0Ttl = "■ ブラウザー起動 ■"
        ' Only a result of 1 (Yes) proceeds; any other answer ends the method without launching
        ' anything.
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then
            ' 「はい」の場合、下記を実行する
            ' ブラウザー起動用登録をする
            ' >>>http://対応;
            If q_StrLft(qUrlVal, 4, 0).ToLower <> "http" Then
                qUrlVal = "http://" & qUrlVal
            End If
            ' nRetErr and qRetMsg are used only to build the error notice below.
            If MessageBoxHelper.b_UrlExe(qUrlVal, "", nRetErr, qRetMsg) = False Then
                q0Msg = "ブラウザー起動中にエラーがありました。" & ControlChars.NewLine & ControlChars.NewLine & _
                        "エラー内容(" & nRetErr.ToString & ")： " & qRetMsg & ControlChars.NewLine & ControlChars.NewLine & _
                        "URL入力内容をご確認ください。"
                q0Ttl = "■ ブラウザー起動エラー ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
            End If

        End If

    End Sub

    '************************************************************
    '　機能：背景色をゼロクリアした場合
    '************************************************************
    Public Sub aZzc_ClrBakPaint()

        ' 処理を開始する
        With DialogRouter.CachedAaa1Dialog
            ' Resets the background of the main dialog and its middle and left panels, and of the
            ' Aas1, Aab1 and Aah1 dialogs, to StartupModule.BackColor. For the three spread-based
            ' dialogs the sheet's GrayAreaBackColor is also set, which colors the empty area
            ' outside the cells.
            .BackColor = StartupModule.BackColor
            .PnlMid1.BackColor = StartupModule.BackColor
            .LeftPanel.BackColor = StartupModule.BackColor
        End With
        With DialogRouter.CachedAas1Dialog
            .BackColor = StartupModule.BackColor
            .ResultSpread.ActiveSheet.GrayAreaBackColor = StartupModule.BackColor
        End With
        With DialogRouter.CachedAab1Dialog
            .BackColor = StartupModule.BackColor
            .MainSpread.ActiveSheet.GrayAreaBackColor = StartupModule.BackColor
        End With
        With DialogRouter.CachedAah1Dialog
            .BackColor = StartupModule.BackColor
            .MainSpread.ActiveSheet.GrayAreaBackColor = StartupModule.BackColor
        End With
        ' 処理を終える

    End Sub

    '************************************************************
    '　機能：データ入出力処理
    '************************************************************
    Public Sub RunTransfer(ByVal nKnd As Integer)

        ' Runs the transfer selected by nKnd: 12 exports the list-selection rows, 21 imports a
        ' file into the history input, and 22 exports the history input rows. For exports nRowEnd
        ' is the row count handed over through DialogTransfer. Kind 12 uses every row of the
        ' result sheet; kind 22 counts only rows holding data and stops when there are none.
        Dim nRowEnd As Integer = 0 '    最大行
        Dim qActionNam As String = "" '    処理名
        Dim qFilFul As String = "" '    フルパスのファイル名

        '   一覧選択ファイルに関する処理;
        Select Case nKnd
            Case 12 '   一覧選択のエクスポート;
                nRowEnd = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount
            Case 22 '   明細入力のエクスポート;
                '   在るデータのみをエクスポートする
                nRowEnd = nZzc_AahExiRowS()
                '   ある明細が無ければ以降処理しない
                If nRowEnd = 0 Then
                    q0Msg = "エクスポートする「履歴入力」データがありません。"
                    q0Ttl = "■ 「履歴入力」エクスポート ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                    ' Jumping to ExitProc here also resets the status text and cursor, which were
                    ' not changed yet; that reset has no effect in this case.
                    GoTo ExitProc
                End If
        End Select

        '   入出力変数の初期化処理を呼び出す;
        InitDioData()

        ' Kind and nRowEnd are written after InitDioData, so the transfer receives these values
        ' and not the ones the initialization leaves.
        With DialogTransfer
            .Kind = nKnd
            .nRowEnd = nRowEnd
        End With

        ' 取り込みファイルを特定する
        Select Case nKnd
            Case 21
                ' For an import nRowEnd stays 0. The chosen path arrives in qFilFul and is used by
                ' the confirmation and by ImportMainSheet; a cancelled file dialog (False) ends
                ' the method.
                If b_DiaFilOpn(0, "", "", qFilFul, False, "すべてのファイル(*.*)|*.*") = True Then
                    q0Msg = "現在の「履歴入力」に、指定したファイル「" & qFilFul & "」の行を追加します。" & ControlChars.NewLine & ControlChars.NewLine & _
                            "インポートしてよろしいですか？"
                    q0Ttl = "■ 「明細入力」インポート ■"
                    If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then
                        GoTo ExitProc
                    End If
                Else
                    GoTo ExitProc
                End If
            Case Else
                '   確認を表示するを呼び出す;
                DialogRouter.DispatchByCode("dioe")
                ' For both export kinds the transfer runs only when DialogTransfer.Entered is True
                ' after the "dioe" dialog.
                If DialogTransfer.Entered = False Then
                    GoTo ExitProc
                End If
        End Select

        ' 処理を開始する
        With DialogRouter.CachedAaa1Dialog
            Select Case nKnd
                Case 21
                    .StatusLabel.Text = "　インポート処理中です・・・"
                Case Else
                    .StatusLabel.Text = "　エクスポート処理中です・・・"
            End Select
            ' Refresh makes the status text and wait cursor paint before the work below starts on
            ' the same thread.
            .Cursor = Cursors.WaitCursor
            .Refresh()

        End With
        Select Case nKnd
            Case 12 '   一覧選択のエクスポート;

                qActionNam = "「一覧選択」エクスポート"
                ' Each transfer routine returns False on failure, which skips the completion
                ' notice.
                If bZzc_DioAasExp() = False Then
                    GoTo ExitProc
                End If

            Case 21 '   明細入力のインポート;

                qActionNam = "「履歴入力」インポート"
                If ImportMainSheet(qFilFul) = False Then
                    GoTo ExitProc
                End If

            Case 22 '   明細入力のエクスポート;

                qActionNam = "「履歴入力」エクスポート"
                If bZzc_DioAahExp() = False Then
                    GoTo ExitProc
                End If

        End Select

        ' The completion notice depends on LocalSettings.DialogFinished; with it off, a successful
        ' transfer ends silently.
        If SqlRowBuilder.LocalSettings.DialogFinished = True Then
            q0Msg = qActionNam & "しました。"
            q0Ttl = "■ " & qActionNam & " ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
        End If

' Every path, including the early exits, passes here to clear StatusLabel and restore the default
' cursor.
ExitProc:
        '   処理を終える;
        With DialogRouter.CachedAaa1Dialog
            .StatusLabel.Text = ""
            .Cursor = Cursors.Default
        End With

    End Sub

    '************************************************************
    '　機能：［一覧選択］タブでのデータをコピーする
    '************************************************************
    Public Sub CopyDataFile()

        ' Copies the data file of the active list-selection row. With GroupLimit 1 the target is
        ' the current group; otherwise it is a group picked in the "selg" dialog. bZzc_AasRowPls
        ' reports in bEnt whether one more row fits under o1Max.nAasRowS, and a False return from
        ' it aborts. When the target is another group and nKndPrd is 2, that group's "bas" file is
        ' downloaded before the count check and uploaded again after the copy.
        Dim bEnt As Boolean = False ' 入力可能(True:可能，False:不足につき不可能
        Dim nRetHit As Integer = 0 ' 読込ヒット
        Dim qRetMsg As String = "" ' リターン値メッセージ

        ' 一覧選択のアクティブ行を求める
        Dim nAasRow As Integer = 0 '   一覧選択の行番号
        Dim nSvrNbr As Integer = 0 '   コピー先のサーバー登録番号

        ' GrpSel取得); メッセージ用換算文字列
        Dim qSelGrp As String = "" ' 選択されたグループ名
        Dim qSelTxt As String = "" ' 選択されたグループのメッセージで使用する文字列
        Dim qFilKeys(2) As String '   イニファイル読込キー配列 ) 
        Dim qFilVals(2) As Integer '   イニファイル読込値配列 ) 
        Dim qFtpDat As String = "" ' サーバーダウンロード用データフォルダ

        ' 一覧選択のアクティブ行を求める
        With DialogRouter.CachedAas1Dialog
            ' The 1-based active row is stored, and the ID is read from column 0 of that row. Only
            ' element 1 of each array is filled, matching the count of 1 passed to
            ' RunFileOperation.
            nAasRow = .ResultSpread.ActiveSheet.ActiveRowIndex + 1
            ' ＩＤ取得]
            qFilKeys(1) = qXss_Idz(.ResultSpread, 0, nAasRow)
            qFilVals(1) = nAasRow
        End With

        ' GroupLimit 1 means a single group, so the selection dialog and all server steps are
        ' skipped.
        Select Case o1Max.GroupLimit
            Case 1
                ' [最大グループ数が1の場合
                '   最大1グループの一覧選択数に1追加できるかをチェックする
                '   追加できない場合, 警告メッセージを表示し、処理を終える
                If bZzc_AasRowPls(o0App.nGrpNow, 1, bEnt) = False Then
                    ' A False return means the check itself failed; bEnt False, tested next, means
                    ' the check worked but there is no room.
                    GoTo ExitProc
                End If
                If bEnt = False Then
                    ' The pattern "###,###,##0" groups thousands, so a limit of 12000 is shown as
                    ' 12,000.
                    q0Msg = "データファイルをコピーすると、" & _
                            "最大1グループ保存数（" & Format(o1Max.nAasRowS, "###,###,##0") & "）をこえるため、データファイルをコピーできません。"
                    q0Ttl = "■ 最大1グループ保存数オーバー ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                    GoTo ExitProc
                End If
                q0Msg = "現在のデータファイル（" & nAasRow.ToString & "行目）をコピーします。" & ControlChars.NewLine & _
                        "（画像ファイル等ローカル保存分は反映されません）" & ControlChars.NewLine & ControlChars.NewLine & _
                        "データファイルをコピーしてよろしいですか？"
                q0Ttl = "■ データファイルコピー ■"
                ' Only a result of 1 (Yes) continues to the copy.
                If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then
                    GoTo ExitProc
                End If
                ' (現在のグループをコピー先とする)
                nSvrNbr = o0App.nGrpNow
            Case Else
                ' [最大グループ数が1でない場合
                '   選択フォームに渡す構造体を初期化する
                InitSelectData()
                ' ｸﾞﾙｰﾌﾟ選択;
                With SelectionState
                    '   グループ選択構造体1A.nSel:に現在の選択;
                    .SelectedCount = o0App.nGrpNow
                    '   グループ選択フォーム表示を呼び出す;
                    DialogRouter.DispatchByCode("selg")
                    '   1A.bEntがFalseの場合、以降処理しない;
                    If .Entered = False Then
                        ' SelectedCount is seeded with the current group and holds the chosen
                        ' group after the dialog; Entered False means nothing was chosen.
                        GoTo ExitProc
                    End If
                    '   処理対象のグループ番号を構造体の選択から読み取る―
                    nSvrNbr = .SelectedCount
                End With
                ' 確認メッセージを表示する―
                aZzc_Msg(True, "　しばらくお待ちください・・・")
                ' コピー先のグループが一覧選択最大数を超えない場合）
                '   データをコピーし、コピー先グループの一覧選択レコード数を1増やす―
                If CheckGroupExclusive(nSvrNbr) = False Then
                    ' CheckGroupExclusive must succeed for the target group before the mode-1 call
                    ' or any download is made.
                    GoTo ExitProc
                End If
                ' Only a target different from the current group triggers the mode-1 call and the
                ' download.
                If nSvrNbr <> o0App.nGrpNow Then
                    ' グループカレントがセットされるを選択されたグループで呼び出す
                    b0Dmy = RemoteMessageClient.bSky_UseSttEnd2(1, o0App.qNbx, o0App.nGrpNow, nSvrNbr, "", 0, "")
                    '   管理機能F;
                    '   >>>[端末設定]ローカル保存先[dat:データ]をバックアップレコード;
                    '   >>>に登録;
                    '   >>>データフォルダをダウンロードする―
                    ' ローカル保存対象の場合）
                    If o0App.nKndPrd = 2 Then
                        ' The server folder is qFtpSkyDat of the current server entry followed by
                        ' qNbx and "/". The file is GetFileName("bas", nSvrNbr) for the target
                        ' group, placed in GetDataFolder().
                        qFtpDat = RemoteMessageClient.o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                        ' A failed download aborts before the count check, so no copy is
                        ' attempted.
                        If RemoteMessageClient.bSky_DwlFilEch(o0App.nSvrNbr, qFtpDat, GetDataFolder(), GetFileName("bas", nSvrNbr), nRetHit, qRetMsg) = False Then
                            GoTo ExitProc
                        End If
                    End If
                End If

                ' The count check runs for the target group in every case, the current group
                ' included, since a copy adds one row there.
                If bZzc_AasRowPls(nSvrNbr, 1, bEnt) = False Then
                    GoTo ExitProc
                End If

                ' 確認メッセージを表示する―
                aZzc_Msg(False, "　しばらくお待ちください・・・")
                ' (コピー先が現在のグループ)の場合）
                If nSvrNbr = o0App.nGrpNow Then
                    ' These strings feed the messages: the same group reads "同一グループ" with no
                    ' prefix, and another group shows its quoted name from q0GrpA, plus "に" in the
                    ' over-capacity text.
                    qSelGrp = "同一グループ"
                    qSelTxt = ""
                Else
                    qSelGrp = "「" & q0GrpA(nSvrNbr) & "」グループ"
                    qSelTxt = qSelGrp & "に"
                End If

                ' 最大1グループ保存数チェック; 

                If bEnt = False Then
                    ' Unlike MoveDataFile, the over-capacity stop applies even when the target is
                    ' the current group.
                    q0Msg = qSelTxt & "データファイルをコピーすると、" & _
                            "最大1グループ保存数（" & Format(o1Max.nAasRowS, "###,###,##0") & "）をこえるため、データファイルをコピーできません。"
                    q0Ttl = "■ 最大1グループ保存数オーバー ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                    GoTo ExitProc
                End If

                ' 問合せメッセージを表示するを呼び出し、選択結果を受け取る
                ' データファイルをコピーするを呼び出し、処理を行う―
                q0Msg = "現在のデータファイル（" & nAasRow.ToString & "行目）を、" & _
                        qSelGrp & "にコピーします。" & ControlChars.NewLine & _
                        "（画像ファイル等ローカル保存分は反映されません）" & ControlChars.NewLine & ControlChars.NewLine & _
                        "データファイルをコピーしてよろしいですか？"
                q0Ttl = "■ データファイルコピー ■"
                ' The copy starts only after this second confirmation is answered with 1.
                If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then
                    GoTo ExitProc
                End If
        End Select

        ' 件名データコピー
        ' 確認メッセージを表示する―
        aZzc_Msg(True, "　しばらくお待ちください・・・")
        '       コピーしたことを伝えるメッセージを表示する―
        If SqlRowBuilder.RunFileOperation("cpy", o0App.nGrpNow, nSvrNbr, 1, qFilKeys, qFilVals) = True Then
            ' After a successful copy into another group, its changed file is uploaded back when
            ' nKndPrd is 2. A failed upload that the user does not retry skips the list redraw and the
            ' completion notice.
            If nSvrNbr <> o0App.nGrpNow Then
                ' ローカル保存対象の場合）
                If o0App.nKndPrd = 2 Then
                    ' ローカル保存対象） 
                    '   更新日付を取得しサーバー更新日付に登録；
                    qFtpDat = RemoteMessageClient.o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                    ' The loop repeats the upload until it returns True. Each failure is passed to
                    ' b_ErrRetry with the hit count and message.
                    Do
                        If RemoteMessageClient.bSky_UplFilEch(o0App.nSvrNbr, qFtpDat, GetDataFolder(), GetFileName("bas", nSvrNbr), nRetHit, qRetMsg) = False Then
                            If MessageBoxHelper.b_ErrRetry(nRetHit, "ファイルエラー", qRetMsg) = False Then GoTo ExitProc
                        Else
                            Exit Do
                        End If
                    Loop
                End If
            End If
            ' The list is redrawn only after a successful copy, and after the upload when one was
            ' needed.
            aZzc_NavDsp()
            If SqlRowBuilder.LocalSettings.DialogFinished = True Then
                q0Msg = "データファイルを コピーしました。"
                q0Ttl = "■ データファイルコピー ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
            End If
        End If

' With GroupLimit above 1 the mode-2 call runs on every path, including a cancelled selection and
' a copy within the same group. The wait message is turned off on every path.
ExitProc:
        ' 追加したいグループは同一グループか
        If o1Max.GroupLimit > 1 Then
            '   同一グループでない場合、更新日付を確定する―
            b0Dmy = RemoteMessageClient.bSky_UseSttEnd2(2, o0App.qNbx, o0App.nGrpNow, 0, "", 0, "")
        End If
        ' 確認メッセージを表示する―
        aZzc_Msg(False, "　しばらくお待ちください・・・")

        '   処理を終える

    End Sub

    '************************************************************
    '　機能：［一覧選択］タブでのアクティブ行のデータファイルを削除する
    '************************************************************
    Public Sub aZzc_FilDel()

        ' Deletes the data file of the active list-selection row in the current group. It asks
        ' first only when LocalSettings.bCnfDel is True. After a successful delete the list is
        ' reloaded with LoadAasSheet at the same row number.
        Dim nAasRow As Integer = 0 '   一覧選択の行番号

        ' GrpSel取得);
        Dim qFilKeys(2) As String '   イニファイル読込キー配列 ) 
        Dim qFilVals(2) As Integer '   イニファイル読込値配列 ) 

        ' 一覧選択のアクティブ行を求める
        With DialogRouter.CachedAas1Dialog
            nAasRow = .ResultSpread.ActiveSheet.ActiveRowIndex + 1
            ' ＩＤ取得]
            qFilKeys(1) = qXss_Idz(.ResultSpread, 0, nAasRow)
            ' Same key layout as the copy: the ID and the 1-based row number in element 1, with a
            ' count of 1 passed below.
            qFilVals(1) = nAasRow
        End With

        ' 削除確認をするかをチェック
        If SqlRowBuilder.LocalSettings.bCnfDel = True Then
            ' 問合せメッセージを表示するを呼び出し、選択結果を受け取る
            q0Msg = "現在のデータファイル（" & nAasRow.ToString & "行目）を削除します。" & ControlChars.NewLine & ControlChars.NewLine & _
                    "データファイルを削除してよろしいですか？"
            q0Ttl = "■ データファイル削除 ■"
            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then
                ' A No answer skips the delete, but ExitProc still turns off the wait message.
                GoTo ExitProc
            End If
        End If

        ' データファイルを削除する
        ' しばらくお待ちください）メッセージを表示する(True, )
        aZzc_Msg(True, "　しばらくお待ちください・・・")
        ' (データファイルを削除する)の戻り値が(True)の場合
        If SqlRowBuilder.RunFileOperation("del", o0App.nGrpNow, 0, 1, qFilKeys, qFilVals) = True Then
            '   アクティブ行にカレント行を復元する関数を実行する
            If LoadAasSheet(nAasRow, 0, 0, True) = False Then
                ' 失敗した場合―
                StartupModule.FlowState = "abt"
                ' A failed reload sets FlowState to "abt", which the comments in ClearFilter
                ' describe as stopping processing and forcing an exit, and then closes the main
                ' dialog.
                DialogRouter.CachedAaa1Dialog.Close()
            End If
        End If
' The wait message is turned off whether or not the delete succeeded.
ExitProc:
        ' しばらくお待ちください）メッセージを表示する(False, )
        aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub

    '************************************************************
    '　機能：［一覧選択］タブでのデータを移動する
    '************************************************************
    Public Sub MoveDataFile()

        ' Moves the data file of the active row with operation "mve". The flow otherwise matches
        ' CopyDataFile, including the download, the upload with retry and the bSky_UseSttEnd2
        ' bracketing. With GroupLimit 1 no capacity check is made. With several groups the bEnt
        ' result blocks only a move into a different group.
        Dim bEnt As Boolean = False ' 入力可能(True:可能，False:不足につき不可能
        Dim nRetHit As Integer = 0 ' 読込ヒット
        Dim qRetMsg As String = "" ' リターン値メッセージ


        ' 一覧選択のアクティブ行を求める
        Dim nAasRow As Integer = 0 '   一覧選択の行番号
        Dim nSvrNbr As Integer = 0 '   移動先のサーバー登録番号

        ' GrpSel取得); メッセージ用換算文字列
        Dim qSelGrp As String = "" ' 選択されたグループ名
        Dim qSelTxt As String = "" ' 選択されたグループのメッセージで使用する文字列
        Dim qFilKeys(2) As String '   イニファイル読込キー配列 ) 
        Dim qFilVals(2) As Integer '   イニファイル読込値配列 ) 
        Dim qFtpDat As String = "" ' サーバーダウンロード用データフォルダ

        ' 一覧選択のアクティブ行を求める
        With DialogRouter.CachedAas1Dialog
            nAasRow = .ResultSpread.ActiveSheet.ActiveRowIndex + 1
            ' ＩＤ取得]
            qFilKeys(1) = qXss_Idz(.ResultSpread, 0, nAasRow)
            qFilVals(1) = nAasRow
        End With

        ' In the single-group case the row stays in its group, and no count check is made here.
        Select Case o1Max.GroupLimit
            Case 1
                ' [最大グループ数が1の場合
                ' (最大1グループ保存数チェックは行わない)
                ' 問合せメッセージを移動します―
                q0Msg = "現在のデータファイル（" & nAasRow.ToString & "行目）を移動します。" & ControlChars.NewLine & _
                        "（画像ファイル等ローカル保存分は反映されません）" & ControlChars.NewLine & ControlChars.NewLine & _
                        "データファイルを移動してよろしいですか？"
                q0Ttl = "■ データファイル移動 ■"
                If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then
                    GoTo ExitProc
                End If
                ' (現在のグループを移動先とする)
                nSvrNbr = o0App.nGrpNow
            Case Else
                ' [最大グループ数が1でない場合
                ' 選択フォームに渡す構造体を初期化する
                InitSelectData()
                ' ｸﾞﾙｰﾌﾟ選択;
                With SelectionState
                    '   グループ選択構造体1A.nSel:に現在の選択;
                    .SelectedCount = o0App.nGrpNow
                    '   グループ選択フォーム表示を呼び出す;
                    DialogRouter.DispatchByCode("selg")
                    '   1A.bEntがFalseの場合、以降処理しない;
                    If .Entered = False Then
                        GoTo ExitProc
                    End If
                    '   処理対象のグループ番号を構造体の選択から読み取る―
                    nSvrNbr = .SelectedCount
                End With
                ' 確認メッセージを表示する―
                aZzc_Msg(True, "　しばらくお待ちください・・・")
                ' (移動先のグループが一覧選択最大数を超えない場合）
                '   データを移動し、移動先グループの一覧選択レコード数を1増やす―
                If CheckGroupExclusive(nSvrNbr) = False Then
                    GoTo ExitProc
                End If
                ' As with copying, only a different target triggers the mode-1 call and, when
                ' nKndPrd is 2, the download of its "bas" file.
                If nSvrNbr <> o0App.nGrpNow Then
                    ' グループカレントがセットされるを選択されたグループで呼び出す
                    b0Dmy = RemoteMessageClient.bSky_UseSttEnd2(1, o0App.qNbx, o0App.nGrpNow, nSvrNbr, "", 0, "")
                    '   管理機能F;
                    '   >>>[端末設定]ローカル保存先[dat:データ]をバックアップレコード;
                    '   >>>に登録;
                    '   >>>データフォルダをダウンロードする―
                    ' ローカル保存対象の場合）
                    If o0App.nKndPrd = 2 Then
                        qFtpDat = RemoteMessageClient.o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                        If RemoteMessageClient.bSky_DwlFilEch(o0App.nSvrNbr, qFtpDat, GetDataFolder(), GetFileName("bas", nSvrNbr), nRetHit, qRetMsg) = False Then
                            GoTo ExitProc
                        End If
                    End If
                End If
                ' The count check still runs when the target is the current group, but its bEnt
                ' result is acted on only in the other-group branch below.
                If bZzc_AasRowPls(nSvrNbr, 1, bEnt) = False Then
                    GoTo ExitProc
                End If

                ' 確認メッセージを表示する―
                aZzc_Msg(False, "　しばらくお待ちください・・・")
                '   (移動先が現在のグループ)の場合
                If nSvrNbr = o0App.nGrpNow Then
                    qSelGrp = "同一グループ"
                    qSelTxt = ""
                Else
                    qSelGrp = "「" & q0GrpA(nSvrNbr) & "」グループ"
                    qSelTxt = qSelGrp & "に"
                    ' 最大1グループ保存数チェック; 
                    If bEnt = False Then
                        ' The over-capacity stop sits inside the other-group branch, so a move
                        ' within the current group is never blocked by the limit.
                        q0Msg = qSelTxt & "データファイルを移動すると、" & _
                                "最大1グループ保存数（" & Format(o1Max.nAasRowS, "###,###,##0") & "）をこえるため、データファイルを移動できません。"
                        q0Ttl = "■ 最大1グループ保存数オーバー ■"
                        n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                        GoTo ExitProc
                    End If
                End If

                ' 問合せメッセージを表示するを呼び出し、選択結果を受け取る
                ' データファイルを移動するを呼び出し、処理を行う―
                q0Msg = "現在のデータファイル（" & nAasRow.ToString & "行目）を、" & _
                        qSelGrp & "に移動します。" & ControlChars.NewLine & _
                        "（画像ファイル等ローカル保存分は反映されません）" & ControlChars.NewLine & ControlChars.NewLine & _
                        "データファイルを移動してよろしいですか？"
                q0Ttl = "■ データファイル移動 ■"
                If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then
                    GoTo ExitProc
                End If
        End Select

        ' 確認メッセージを表示する―
        aZzc_Msg(True, "　しばらくお待ちください・・・")
        '       データファイル移動後）
        If SqlRowBuilder.RunFileOperation("mve", o0App.nGrpNow, nSvrNbr, 1, qFilKeys, qFilVals) = True Then
            ' The upload after a move is needed only for a different target group with nKndPrd 2.
            If nSvrNbr <> o0App.nGrpNow Then
                ' ローカル保存対象の場合）
                If o0App.nKndPrd = 2 Then
                    ' ローカル保存対象） 
                    '   更新日付を取得しサーバー更新日付に登録；
                    qFtpDat = RemoteMessageClient.o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
                    ' As with copying, a failed upload that is not retried skips the redraw and the notice.
                    Do
                        If RemoteMessageClient.bSky_UplFilEch(o0App.nSvrNbr, qFtpDat, GetDataFolder(), GetFileName("bas", nSvrNbr), nRetHit, qRetMsg) = False Then
                            If MessageBoxHelper.b_ErrRetry(nRetHit, "ファイルエラー", qRetMsg) = False Then GoTo ExitProc
                        Else
                            Exit Do
                        End If
                    Loop
                End If
            End If
            '   一覧選択画面データをクリアし読み込む
            '   (当月リスト表示を呼び出す―
            '   (明細入力画面データをクリアするを呼び出す―
            aZzc_NavDsp()
            ' As in the copy, the notice depends on LocalSettings.DialogFinished after the redraw.
            If SqlRowBuilder.LocalSettings.DialogFinished = True Then
                q0Msg = "データファイルを 移動しました。"
                q0Ttl = "■ データファイル移動 ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
            End If
        End If

' Same cleanup as in the copy: with GroupLimit above 1 the mode-2 call runs on every path, and the
' wait message is always turned off.
ExitProc:
        ' 追加したいグループは同一グループか
        If o1Max.GroupLimit > 1 Then
            '   同一グループでない場合、更新日付を確定する―
            b0Dmy = RemoteMessageClient.bSky_UseSttEnd2(2, o0App.qNbx, o0App.nGrpNow, 0, "", 0, "")
        End If
        ' 確認メッセージを表示する―
        aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub

    '************************************************************
    '　機能：絞込み解除処理
    '************************************************************
    Public Sub ClearFilter(ByVal bCnf As Boolean, ByVal qMsg As String, ByVal bLod As Boolean)

        ' 実行する
        '   絞込み解除をしてよろしいですか？(True:確認,False:なし)
        If bCnf = True Then
            ' With bCnf True, the caller's qMsg is shown above the question, and only a result of
            ' 1 continues; with bCnf False the filter is cleared without asking. Clearing resets
            ' the search criteria and displayed dates, shows "未実行" on a transparent label and
            ' disables the clear button. With bLod True the list is also reloaded with a row
            ' argument of -1.
            q0Msg = qMsg & ControlChars.NewLine & ControlChars.NewLine & _
                     "絞り込みを解除してよろしいですか？"
            q0Ttl = "■ 絞り込み解除 ■"
            If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then
                Exit Sub
            End If
        End If

        ' 処理を開始する

        ' .qItmF=無しに設定する
        InitSearchData()
        ' 表示日付を無しに設定する
        InitScheduleData()
        ' The label text, transparent color and disabled button together show that no filter is
        ' applied.
        With DialogRouter.CachedAas1Dialog
            With .FilterStatusLabel
                .Text = "未実行"
                .BackColor = Color.Transparent
            End With
            .FilterClearButton.Enabled = False
        End With
        ' With bLod False only the criteria and controls change; the sheet is not reloaded here.
        If bLod = True Then
            '   フォームの設定をする---              :フォームの設定で明細選択グリッドを設定する)
            '   行の内容をフォームに設定する---      :行の内容をフォームに設定する)
            '   フォーム内容を第二表示グリッドに表示する----	:フォーム内容を第二表示グリッドに表示する
            '   フォーム内容を明細入力に表示する-----:フォーム内容を明細入力に表示する)
            '   カレントデータをクリアする---        :カレントデータをクリアする)
            If LoadAasSheet(-1, 0, 0, True) = False Then
                '   起動失敗時の処理をする(durFlw = "abt":処理停止し、強制終了する)
                StartupModule.FlowState = "abt"
                ' As after a failed delete, a failed reload sets FlowState to "abt" and closes the
                ' main dialog before returning.
                DialogRouter.CachedAaa1Dialog.Close()
                Exit Sub
            End If
        End If

        ' 処理を終える

    End Sub


End Module
