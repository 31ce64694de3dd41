' Holds the shared structures that forms use to pass export/import settings, selection-dialog
' requests and replies, search conditions, feature switches and row limits, plus the data routines
' built on them. The export functions read their file path, header flag and row range from
' DialogTransfer, build tab-separated rows in a StringBuilder and write them as shift_jis. The
' import function reads a shift_jis file, splits it into rows and columns and appends them to the
' grid after its last used row. The postal-code routines read one grid cell, ask for confirmation
' and query the database, then either write a single match directly or fill SelectionState, open
' the "sel1" dialog and write back the chosen value. Every file or database error goes through
' b_ErrRetry, which either repeats the whole step or abandons it.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Module AppHelpers
    '================================================================================
    Public Structure DioStr             '出力用構造体
        'データはCSV形式でなく、列の区切りはtab(ページに挿入するデータはcsv)
        Dim FolderPath As String                'フォルダ（インポート時はフル指定）
        ''' <summary>
        ''' The exports append this directly to FolderPath with no separator in between, so
        ''' FolderPath must already end with one.
        ''' </summary>
        Dim FileName As String                  'ファイル名
        ''' <summary>
        ''' When True, the exports write a first line built from the grid's column header texts
        ''' before the data rows.
        ''' </summary>
        Dim bAddHed As Boolean                  '項目名の有無
        Dim Entered As Boolean                  'エクスポート対象有無
        Dim Kind As Integer                     '入∪出
        ''' <summary>
        ''' nRowStt and nRowEnd are 1-based and inclusive. The exports subtract 1 to reach the
        ''' grid's zero-based rows, and if nRowStt is greater than nRowEnd no data rows are written.
        ''' </summary>
        Dim nRowStt As Integer                  '開始行
        Dim nRowEnd As Integer                  '終了行
    End Structure
    '================================================================================
    Public Structure SkdStr
        'スケジュール実行用の情報セット
        Dim ScheduleKind As Integer             '実行対象種類
        Dim SqlText As String                   'sql
    End Structure
    '================================================================================
    Public Structure MaxStr
        'data数
        Dim nAahRowS As Integer                 '入出庫の行数(不活性表示分、縦に増やされる）
        Dim nAasRowS As Integer                 '記録台帳一覧行数(ページ含む）
        Dim GroupLimit As Integer               '部品帳のグループ数
        Dim nImgS As Integer                    '図面、写真(不活性表示分、縦に増やされる）
        Dim JumpAasLimit As Integer             '車両記録台帳のジャンプ先(不活性表示分、縦に増やされる）
        Dim JumpPrevLimit As Integer            '前回のジャンプ先(不活性表示分、縦に増やされる）
        Dim MasterLimit As Integer              '機器名簿行数
        Dim nPdfS As Integer                    'PDF作成時の表の行数
        Dim ProfileLimit As Integer             '日常点検の項目数
        Dim SearchPatternLimit As Integer       '検索ボタンのパターン数(不活性表示分、縦に増やされる）
        Dim XpdLimit As Integer                 '設定中のフォルダ数
    End Structure
    '================================================================================
    Public Structure FndStr
        'フォーム間で検索ワード共有のための構造体（余裕をみてメンバ数を多めにする）
        Dim Entered As Boolean      '検索可能状態にセットされている（動的判定部によりセットされる）
        ''' <summary>
        ''' There are eight fixed slots, so a caller holding more terms than that has nowhere to put
        ''' the extras.
        ''' </summary>
        Dim FindTerm1 As String     '検索する語(１つのバッグに複数指定可能)
        Dim FindTerm2 As String
        Dim FindTerm3 As String
        Dim FindTerm4 As String
        Dim FindTerm5 As String
        Dim FindTerm6 As String
        Dim FindTerm7 As String
        Dim FindTerm8 As String
    End Structure
    Public Structure RowStr
        Dim nClpRowS As Integer
        Dim ClipRowText As String
    End Structure
    Public Structure SchStr
        '検索用条件入力用構造体
        Dim Searching As Boolean    '検索実行（aaxスキャン時にチェックされる）
        Dim bAnd As Boolean
        Dim ClipHeader As String    'クリップボード,
        Dim ClipCondition As String '条件（見出し,無し,無し,番号,条件,無し,検索語）
        Dim ClipHiddenHeader As String      '隠しクリップボード,
        Dim ClipHiddenCondition1 As String  '条件（１と２で同じ見出しは、１が０の時２が１になる）
        Dim ClipHiddenCondition2 As String  '不活性クリップボード,
        Dim ClipHiddenNumber As String      '番号,条件（見出し番号,条件,選択項目は検索語にテキストがある時変化する）
        Dim bTmpEnt As Boolean      'テンポラリ（スキャン中残したい一時変数）
        Dim nTmpHed As Integer      '見出し番号
        Dim qTmpCon1 As String      '条件１
        Dim qTmpCon2 As String      '条件２
        Dim nTmpNbr As Integer      '同じ見出し(項目)が複数ある時の番号
        Dim qTmpConDsp As String    '表示用(チェック対象のaaxが条件アイコン１３のときアイコン２０をセット）
        '-------------------------------------------------------------------------------------------------------------
        Dim SqlText As String       '検索用ワード
    End Structure
    Public Structure LnkStr
        'リンクの種類と場所
        Dim Entered As Boolean
        Dim Kind As Integer         'リンクの種類(1:同画面, 2:同画面, 3:zooma, 4:zoomr, 10:zooma, 11:zoomr,
        Dim LinkId As Integer
    End Structure
    ''' <summary>
    ''' Used as a request/reply block: callers reset it with InitSelectData, fill ItemKind,
    ''' DisplayText, SelectedCount, SourceCount and ClipText, dispatch "sel1", then read Entered and
    ''' SelectedValue back from the same fields.
    ''' </summary>
    Public Structure SelStr
        'セルの値が変わる時にdropdownbutton(セル中の上下)から値を選べるようにするための構造体
        Dim Entered As Boolean          '戻り値 未選、選択済み、キャンセル
        Dim ItemKind As String          'セットしたい値の種類
        Dim DisplayText As String       'フォームのタイトル
        Dim SelectedCount As Integer    'コンボボックスのデフォルト選択
        Dim SelectedValue As String     'コンボボックス選択内容
        Dim SourceCount As Integer      '選択一覧のデータ数
        ''' <summary>
        ''' The postal-code routines put one candidate per line here, each followed by vbNewLine, in
        ''' the same order as the lookup returned them.
        ''' </summary>
        Dim ClipText As String          '選択一覧データ
    End Structure
    Public Structure SlaStr
        Dim Entered As Boolean
        Dim ItemKind As String
        Dim SourceCount As Integer
        Dim SelectedIndexes() As Integer
    End Structure
    Public Structure FncStr
        '機能の無効設定
        Dim bAgeYearS As Boolean        '開始日入力から定期交換の年を個別の期間から全ての共通項目の設定に固定する アジャスター寸法を固定する
        Dim Barcode As Boolean          'バーコード
        Dim Browse As Boolean           'UserDefined File
        Dim Changed As Boolean          '設定
        Dim ClipboardBackup As Boolean  'カレンダーを退避/復元する
        Dim ElectronicManage As Boolean '機器管理
        Dim IpfEnabled As Boolean       '値を流し込む
        Dim MailEnabled As Boolean      'メール
        Dim bMap As Boolean             '地図
        Dim MlxEnabled As Boolean       'まとめて車検更新
        Dim MlyEnabled As Boolean       'まとめて法定点検更新
        Dim MoveEnabled As Boolean      'フォルダ移動
        Dim bNot As Boolean             '未実施
        Dim ParseUtility As Boolean     'プロファイル
        Dim SearchMagnify As Boolean    '検索マジック
        Dim SirEnabled As Boolean       '見積
        Dim ScheduleEnabled As Boolean  'スケジュール実行
        Dim TelnetEnabled As Boolean    'ラインアドレス
        Dim TemplateEnabled As Boolean  'テンプレート
        Dim bZipAdr As Boolean          '郵便番号住所変換
        Dim ProEnabled As Boolean       'ProcessInitiate
        Dim Sx0Enabled As Boolean       'set exec 0 実行中
    End Structure
    '================================================================================
    Private Sub aZzc_ZipAdr1(ByVal qPthFil As String, ByVal nHedZ As Integer, ByVal nHedA As Integer)
        '記録台帳(aas)　郵便番号住所変換
        '    qPthFil :郵便番号住所変換用DBのフルパス
        Dim n_DB As Integer
        ' Converts a postal code to an address. The code is read from the cell at row 2, column
        ' nHedZ (as GridUtilities numbers them) of the aab dialog's MainSpread, and the result
        ' goes to column nHedA of the same row.
        Dim nCnt As Integer
        Dim nSel As Integer
        Dim q_DB As String
        Dim qDatZ As String
        Dim qDatA(0 To 0) As String

        qDatZ = GridUtilities.qXss_GetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, nHedZ)

        ' With no code to look up, the cursor is moved to the postal-code cell so the user can
        ' type one, and the database is never opened.
        If (qDatZ = "") Then
            AppState.q0Msg = "郵便番号データがありません。"
            AppState.q0Ttl = "■ 郵便番号住所変換機能 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
            Call GridUtilities.aXss_CelMve(DialogRouter.CachedAab1Dialog.MainSpread, 2, nHedZ, True, False, False)
            Exit Sub
        End If

        '----------------------------------------------------------------------------------------------------
        '郵便番号から住所を出す
        AppState.q0Msg = "郵便番号（" & qDatZ & "）より 住所を変換します。" & vbNewLine & vbNewLine & _
                  "よろしいですか？"
        AppState.q0Ttl = "■ 郵便番号住所変換機能 ■"
        ' Any answer other than OK, including a timeout of the 30-second box, cancels without
        ' changing the grid.
        If (MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) <> vbOK) Then
            Exit Sub
        End If

        '----------------------------------------------------------------------------------------------------
        '郵便番号住所変換DBから該当データ検索
        Do
            ' Mode 1 searches by postal code. On success nCnt holds the match count and qDatA is
            ' filled from index 1 up to nCnt. On failure n_DB and q_DB carry the error code and
            ' text.
            If (AccessDbUtil.bMdb_ZipAdr(1, SqlRowBuilder.IniData.bChkZipPrf, SqlRowBuilder.IniData.bChkZipWid, qPthFil, qDatZ, _
                            "：", nCnt, qDatA, n_DB, q_DB) = False) Then
                If (MessageBoxHelper.b_ErrRetry(n_DB, "ファイルエラー", q_DB) = True) Then
                    ' A retry jumps to the label just before Loop, so the Do body runs the whole
                    ' lookup again. Declining leaves the address cell untouched.
                    GoTo L0000
                Else
                    Exit Sub
                End If
            End If
            ' Reached only after a successful lookup; the zero-match case is handled below, not
            ' treated as an error.
            Exit Do
L0000:
        Loop

        '変換結果の表示＆セット
        Select Case (nCnt)
            Case 0
                AppState.q0Msg = "郵便番号に合う 住所が見つかりませんでした。"
                AppState.q0Ttl = "■ 郵便番号住所変換機能 ■"
                AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
            Case 1
                ' A single match is written straight into the address cell without opening the
                ' selection dialog.
                Call GridUtilities.aXss_SetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, nHedA, qDatA(1))
            Case Else
                Dim oSB As New System.Text.StringBuilder
                Call InitSelectData()
                With SelectionState
                    .ItemKind = "zip"                       'セットしたい値の種類
                    .DisplayText = "郵便番号住所変換"       'フォームのタイトル
                    .SelectedCount = 1                      'コンボボックスのデフォルト選択
                    .SourceCount = nCnt                     '選択一覧のデータ数
                    ' For example, nCnt = 3 gives ClipText "a" & vbNewLine & "b" & vbNewLine & "c"
                    ' & vbNewLine with SourceCount 3, and the first entry preselected.
                    For nSel = 1 To nCnt
                        oSB.Append(qDatA(nSel) & vbNewLine) '選択一覧のデータセット
                    Next
                    .ClipText = oSB.ToString
                    Call DialogRouter.DispatchByCode("sel1")
                    ' Entered is False when the user closes the selection dialog without choosing,
                    ' and in that case the cell is left as it was.
                    If (.Entered = False) Then Exit Sub
                    Call GridUtilities.aXss_SetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, nHedA, .SelectedValue)
                End With
        End Select
    End Sub
    '================================================================================
    Private Sub aZzc_ZipAdr2(ByVal qPthFil As String, ByVal nHedZ As Integer, ByVal nHedA As Integer)
        '記録台帳(aas)　郵便番号住所変換
        '    qPthFil :郵便番号住所変換用DBのフルパス
        Dim nCnt As Integer
        Dim n_DB As Integer
        Dim nSel As Integer
        Dim qDatS As String
        Dim q_DB As String
        Dim qDatA(0 To 0) As String

        ' The reverse direction: the address is read from column nHedA and the postal code is
        ' written to column nHedZ, both on row 2.
        qDatS = GridUtilities.qXss_GetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, nHedA)

        If (qDatS = "") Then
            AppState.q0Msg = "住所データがありません。"
            AppState.q0Ttl = "■ 郵便番号住所変換機能 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
            Call GridUtilities.aXss_CelMve(DialogRouter.CachedAab1Dialog.MainSpread, 2, nHedA, True, False, False)
            Exit Sub
        End If

        '----------------------------------------------------------------------------------------------------
        '住所から郵便番号を出す
        AppState.q0Msg = "住所（" & qDatS & "）より 郵便番号を変換します。" & vbNewLine & vbNewLine & _
                  "よろしいですか？"
        AppState.q0Ttl = "■ 郵便番号住所変換機能 ■"
        If (MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) <> vbOK) Then
            Exit Sub
        End If

        '----------------------------------------------------------------------------------------------------
        '郵便番号住所変換DBから該当データ検索
        Do
            ' Mode 2 searches by address. Apart from the mode and the text searched, the call,
            ' retry and result handling match the postal-code-to-address routine.
            If (AccessDbUtil.bMdb_ZipAdr(2, SqlRowBuilder.IniData.bChkZipPrf, SqlRowBuilder.IniData.bChkZipWid, qPthFil, qDatS, _
                            "：", nCnt, qDatA, n_DB, q_DB) = False) Then
                If (MessageBoxHelper.b_ErrRetry(n_DB, "ファイルエラー", q_DB) = True) Then
                    GoTo L0000
                Else
                    Exit Sub
                End If
            End If
            Exit Do
L0000:
        Loop

        '変換結果の表示＆セット
        Select Case (nCnt)
            Case 0
                AppState.q0Msg = "住所に合う 郵便番号が見つかりませんでした。"
                AppState.q0Ttl = "■ 郵便番号住所変換機能 ■"
                AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
            Case 1
                ' q_StrLft with length 8 keeps only the first 8 characters of the match, so any
                ' text after the code in a result line never reaches the postal-code cell.
                Call GridUtilities.aXss_SetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, nHedZ, AppState.q_StrLft(qDatA(1), 8, 0))
            Case Else
                Dim oSB As New System.Text.StringBuilder
                Call InitSelectData()
                With SelectionState
                    .ItemKind = "zip"                       'セットしたい値の種類
                    .DisplayText = "郵便番号住所変換"       'フォームのタイトル
                    .SelectedCount = 1                      'コンボボックスのデフォルト選択
                    .SourceCount = nCnt                     '選択一覧のデータ数
                    For nSel = 1 To nCnt
                        oSB.Append(qDatA(nSel) & vbNewLine) '選択一覧のデータセット
                    Next
                    .ClipText = oSB.ToString
                    Call DialogRouter.DispatchByCode("sel1")
                    If (.Entered = False) Then Exit Sub
                    ' The same 8-character cut is applied to the user's choice, so a selected line
                    ' must begin with the postal code.
                    Call GridUtilities.aXss_SetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, nHedZ, AppState.q_StrLft(.SelectedValue, 8, 0))
                End With
        End Select
    End Sub
    '================================================================================
    Private Function bZzc_DioAahExp() As Boolean
        '入出庫(aah)　データ出力
        '    出力は、入出庫履歴一覧に表示されているデータ、(設定による)ヘッダ無し、Tab区切り
        Dim bDio As Boolean
        ' Exports columns 1 to 8 of the aah grid for rows nRowStt to nRowEnd as one tab-separated
        ' line per row. It returns True only after the file has been written.
        Dim nLopH As Integer
        Dim nLopC As Integer
        Dim nRet As Integer
        Dim qRow As String
        Dim qCel As String
        Dim qFil As String
        Dim qFolFil As String = "____/__/__"
        Dim qCelA(0 To 0) As String
        Dim oSB As New System.Text.StringBuilder

        bDio = False
        With DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet
            ' ヘッダの作成
            If (DialogTransfer.bAddHed = True) Then
                'ヘッダ行の１列目は必ず書く
                qRow = ""
                nLopH = 1
                Do
                    If (nLopH = 1) Then
                        ' The column 1 header may hold several lines. a_ClpAryRow splits it and
                        ' only the first part is written, and if it yields no parts nothing is
                        ' appended for that column.
                        Call AppState.a_ClpAryRow(.ColumnHeader.Cells(0, nLopH - 1).Text, nRet, qCelA)
                        If (nRet >= 1) Then
                            qRow = qRow & qCelA(1) & vbTab
                        End If
                    Else
                        qRow = qRow & .ColumnHeader.Cells(0, nLopH - 1).Text & vbTab
                    End If
                    nLopH = nLopH + 1
                Loop While (nLopH <= 8)
                ' Every field was followed by a tab, so the final tab is replaced with vbNewLine.
                ' For example, eight headers A to H become "A\tB\t…\tH" plus a line break.
                If (AppState.q_StrRit(qRow, 1, 0) = vbTab) Then
                    qRow = AppState.q_StrLft(qRow, qRow.Length - 1, 0) & vbNewLine
                End If
                oSB.Append(qRow)
            End If

            ' データ行の作成
            For nLopH = DialogTransfer.nRowStt To DialogTransfer.nRowEnd
                qRow = ""
                For nLopC = 1 To 8            '1日1セット
                    ' Value is assigned to a String without an explicit conversion, which Option
                    ' Strict Off allows.
                    qCel = .Cells(nLopH - 1, nLopC - 1).Value
                    If (nLopC = 2) Then
                        ' A column 2 cell still holding the "____/__/__" placeholder is exported
                        ' as an empty field. The tab keeps later fields in their positions, for
                        ' example "x\t\tz".
                        If (qCel = qFolFil) Then
                            '_____/__/__はセットしない
                            qRow = qRow & vbTab
                        Else
                            qRow = qRow & qCel & vbTab
                        End If
                    Else
                        qRow = qRow & qCel & vbTab
                    End If
                Next
                If (AppState.q_StrRit(qRow, 1, 0) = vbTab) Then
                    qRow = AppState.q_StrLft(qRow, qRow.Length - 1, 0) & vbNewLine
                End If
                oSB.Append(qRow)
            Next
        End With

        '----------------------------------------------------------------------------------------------------
        '入出庫情報の出力
        qFil = DialogTransfer.FolderPath & DialogTransfer.FileName
        Do
            Try
                ' False means overwrite, so any existing file with this name is replaced rather
                ' than appended to.
                Using oWriter As New System.IO.StreamWriter(qFil, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    oWriter.Write(oSB.ToString)
                End Using
            Catch ex As Exception
                ' Err() gives the number and description of the caught exception. Retry rewrites
                ' the whole text from the start, and cancel jumps to L_Ext with the result still
                ' False.
                With Err()
                    If (MessageBoxHelper.b_ErrRetry(.Number, "ファイルエラー", .Description) = False) Then
                        GoTo L_Ext
                    End If
                End With
                GoTo L0000
            End Try
            Exit Do
L0000:
        Loop

        '----------------------------------------------------------------------------------------------------
        bDio = True
L_Ext:
        bZzc_DioAahExp = bDio
    End Function
    '================================================================================
    Private Function ImportMainSheet(ByVal qPthFil As String) As Boolean
        '入出庫(aah)　データ入力
        '    入力は、ヘッダ無し、Tab区切り
        Dim bDio As Boolean
        ' Imports a headerless tab-separated file into the aah grid, starting at the first free
        ' row. Fields 1 to 6 are stored as text, field 7 is stored as a number and later fields
        ' are ignored. Totals are recalculated after the import and the document is marked as
        ' changed.
        Dim nLopH As Integer
        Dim nLopC As Integer
        Dim nCntC As Integer
        Dim nCntR As Integer
        Dim nRow As Integer
        Dim dCel As Double
        Dim qDatA As String
        Dim qCelA(0 To 0) As String
        Dim qRowA(0 To 0) As String

        bDio = False

        '----------------------------------------------------------------------------------------------------
        '入出庫情報の入力
        Do
            Try
                ' The whole file is read in one call. A failure offers retry, and cancel returns
                ' False before the grid is touched.
                Using oReader As New System.IO.StreamReader(qPthFil, System.Text.Encoding.GetEncoding("shift_jis"))
                    qDatA = oReader.ReadToEnd
                End Using
            Catch ex As Exception
                With Err()
                    If (MessageBoxHelper.b_ErrRetry(.Number, "ファイルエラー", .Description) = False) Then
                        GoTo L_Ext
                    End If
                End With
                GoTo L0000
            End Try
            Exit Do
L0000:
        Loop

        '----------------------------------------------------------------------------------------------------
        '取込行数を求める。データの最終行が空の時は以前のデータは有効
        Call AppState.a_ClpAryRow(qDatA, nCntR, qRowA)
        If (qRowA(nCntR) = "") Then
            nCntR = nCntR - 1
        End If

        '----------------------------------------------------------------------------------------------------
        ''最終行の次の行を求める
        nRow = nZzc_AahExiRowS()                        '次に一覧に追加するrow

        '----------------------------------------------------------------------------------------------------
        '行ループ
        With DialogRouter.CachedAah1Dialog.MainSpread
            ' Layout is suspended during the bulk writes and resumed only after the totals are
            ' recalculated.
            .SuspendLayout()
            With .ActiveSheet
                For nLopH = 1 To nCntR
                    ' For example, with nAahRowS = 100 and nRow = 98, file rows 1 and 2 are
                    ' written and row 3 stops the import (98 + 3 > 100).
                    If (nRow + nLopH > o1Max.nAahRowS) Then
                        Exit For
                    End If
                    ' A row with fewer than 7 fields fills only those columns, and the rest of
                    ' that sheet row keeps its previous values.
                    Call AppState.a_ClpAryCol(qRowA(nLopH), nCntC, qCelA)
                    '列ループ
                    For nLopC = 1 To nCntC
                        ' An exception on one cell is swallowed: that cell keeps its old value and
                        ' the import moves on to the next field.
                        Try
                            Select Case (nLopC)
                                Case 1 To 6
                                    .SetValue(nRow + nLopH - 1, nLopC - 1, qCelA(nLopC))
                                Case 7
                                    ' Column 7 goes through d_Cchg so that a number, not text, is
                                    ' stored in the cell.
                                    dCel = AppState.d_Cchg(qCelA(nLopC))
                                    .SetValue(nRow + nLopH - 1, nLopC - 1, dCel)
                            End Select
                        Catch ex As Exception

                        End Try
                    Next
                Next
            End With
            ' The totals are recalculated once, after every row has been written, rather than once
            ' per row.
            Call aZzc_AahSum(False)
            .ResumeLayout()
        End With

        '----------------------------------------------------------------------------------------------------
        StartupModule.IsChanged = True
        bDio = True
L_Ext:
        ImportMainSheet = bDio
    End Function
    '================================================================================
    Private Function bZzc_DioAasExp() As Boolean
        '記録台帳一覧(aas)　データ出力
        '    出力は、記録台帳一覧の枠外を除く全データ出力、ヘッダ有、Tab区切り
        Dim bDio As Boolean
        ' Exports columns 2 to 81 of the aas ResultSpread for the chosen rows. Columns 2 to 73 are
        ' always written, 74 to 77 only when bExpHst is set, 81 only when bExpUpd is set, and 78
        ' to 80 never.
        Dim nLopH As Integer
        Dim nLopC As Integer
        Dim qRow As String
        Dim qFil As String
        Dim oSB As New System.Text.StringBuilder

        bDio = False
        With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
            ' ヘッダの作成
            If (DialogTransfer.bAddHed = True) Then
                'ヘッダ行の１列目は必ず書く
                qRow = ""
                For nLopH = 2 To 81
                    If (2 <= nLopH And nLopH <= 73) Then
                        '計画・指示・見積・補給
                        qRow = qRow & .ColumnHeader.Cells(0, nLopH - 1).Text & vbTab
                    ElseIf (74 <= nLopH And nLopH <= 77) Then
                        '補充・発注情報
                        If (SqlRowBuilder.LocalSettings.bExpHst = True) Then
                            qRow = qRow & .ColumnHeader.Cells(0, nLopH - 1).Text & vbTab
                        End If
                    ElseIf (nLopH = 81) Then
                        '備考
                        If (SqlRowBuilder.LocalSettings.bExpUpd = True) Then
                            ' Column 81 ends with vbNewLine instead of a tab. When it is included,
                            ' the trailing-tab check below finds nothing to replace and the line
                            ' already ends correctly.
                            qRow = qRow & .ColumnHeader.Cells(0, nLopH - 1).Text & vbNewLine
                        End If
                    End If
                Next
                If (AppState.q_StrRit(qRow, 1, 0) = vbTab) Then
                    qRow = AppState.q_StrLft(qRow, qRow.Length - 1, 0) & vbNewLine
                End If
                oSB.Append(qRow)
            End If

            ' データ行の作成
            For nLopH = DialogTransfer.nRowStt To DialogTransfer.nRowEnd
                qRow = ""
                For nLopC = 2 To 81            '1日1セット
                    ' For example, with bExpHst False and bExpUpd True a row holds 72 fields
                    ' (columns 2 to 73) plus column 81. With both False it holds those 72 fields
                    ' and ends with the tab from column 73, which is then turned into a line
                    ' break.
                    If (2 <= nLopC And nLopC <= 73) Then
                        '計画・指示・見積・補給
                        qRow = qRow & .Cells(nLopH - 1, nLopC - 1).Value & vbTab
                    ElseIf (74 <= nLopC And nLopC <= 77) Then
                        '補充・発注情報
                        If (SqlRowBuilder.LocalSettings.bExpHst = True) Then
                            qRow = qRow & .Cells(nLopH - 1, nLopC - 1).Value & vbTab
                        End If
                    ElseIf (nLopC = 81) Then
                        '備考
                        If (SqlRowBuilder.LocalSettings.bExpUpd = True) Then
                            qRow = qRow & .Cells(nLopH - 1, nLopC - 1).Value & vbNewLine
                        End If
                    End If
                Next
                If (AppState.q_StrRit(qRow, 1, 0) = vbTab) Then
                    qRow = AppState.q_StrLft(qRow, qRow.Length - 1, 0) & vbNewLine
                End If
                oSB.Append(qRow)
            Next
        End With

        '----------------------------------------------------------------------------------------------------
        '記録台帳一覧情報の出力
        qFil = DialogTransfer.FolderPath & DialogTransfer.FileName
        Do
            Try
                ' The write, overwrite and retry handling is the same as in the aah export, and
                ' True is returned only after a successful write.
                Using oWriter As New System.IO.StreamWriter(qFil, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    oWriter.Write(oSB.ToString)
                End Using
            Catch ex As Exception
                With Err()
                    If (MessageBoxHelper.b_ErrRetry(.Number, "ファイルエラー", .Description) = False) Then
                        GoTo L_Ext
                    End If
                End With
                GoTo L0000
            End Try
            Exit Do
L0000:
        Loop

        '----------------------------------------------------------------------------------------------------
        bDio = True
L_Ext:
        bZzc_DioAasExp = bDio
    End Function
    '================================================================================
    Private Function SelectPrinter(ByVal nOdr As Integer) As Boolean
        'プリンタを一時的に変更する。
        '　　　nOdr(1=現在のプリンタを変数にセット、2=変数に指定してあるプリンタへ切り替え)
        Static qPrtSav As String = ""

        ' A Static variable keeps the saved printer name between calls. Mode 1 must run before
        ' mode 2, otherwise mode 2 passes an empty name.
        SelectPrinter = False
        Select Case (nOdr)
            Case 1
                '現在のプリンタを変数にセット
                Dim oPrtDoc As New System.Drawing.Printing.PrintDocument
                ' A new PrintDocument starts out set to the system's default printer, so this
                ' records the default in effect before the change.
                qPrtSav = oPrtDoc.PrinterSettings.PrinterName
                ' Only a failed switch in mode 1 returns False. Mode 2 ignores the result of the
                ' restore, and any other nOdr does nothing and returns True.
                If (PrinterHelpers.bSrt_PrtChgWMI() = False) Then
                    GoTo L_Ext
                End If
            Case 2
                '変数に指定してあるプリンタへ切り替え
                AppState.b0Dmy = PrinterHelpers.bSrt_PrtSetWMI(qPrtSav)
        End Select
        SelectPrinter = True
L_Ext:
        Exit Function
    End Function
    '================================================================================
    Function mZzc_DatCapacity(ByVal nFilS As Integer, ByVal qFilZipA() As String, _
                              ByRef nRetErr As Integer, ByRef qRetErr As String) As Long
        '配列に指定されたファイルのサイズ(容量)をバイトで返す（OSの認識モードによらない)
        '　　　nFilS (I )  :ファイル数
        '　　　qFilZipA (I )  :解凍ファイルがあるフォルダのフルパス
        '　　　nRetErr (O ):戻り値エラーコード
        '　　　qRetErr (O ):戻り値エラーメッセージ
        Dim nLop As Integer
        Dim oFilInf As System.IO.FileInfo

        ' Adds up the byte lengths of entries 1 to nFilS in qFilZipA; index 0 is never read and
        ' empty entries are skipped. For example, files of 1000 and 2500 bytes return 3500, and
        ' nFilS = 0 returns 0. The total is a Long so large sums do not overflow.
        nLop = 0
        mZzc_DatCapacity = 0
        For nLop = 1 To nFilS
            Try
                If (qFilZipA(nLop) <> "") Then
                    oFilInf = New System.IO.FileInfo(qFilZipA(nLop))
                    mZzc_DatCapacity = mZzc_DatCapacity + oFilInf.Length
                End If
            Catch ex As Exception
                With Err()
                    nRetErr = .Number
                    qRetErr = .Description
                End With
                ' The first failure returns -1 and fills nRetErr and qRetErr. On success those
                ' outputs are left unchanged, so callers should test for -1 rather than rely on
                ' them.
                mZzc_DatCapacity = -1
                Exit For
            End Try
        Next
    End Function
    '================================================================================
    Private Function nZzc_RowIdz(qIdz As String) As Integer
        '記録台帳一覧(aas)の行indexセット
        Dim nLopR As Integer
        Dim nCelIdz As Integer

        ' Returns the 1-based row number of the aas result row whose hidden column holds qIdz, or
        ' 0 when there is no match.
        nZzc_RowIdz = 0
        ' 84 is the zero-based index of the hidden ID column passed directly to GetValue.
        nCelIdz = 84                        'ID（隠しカラム）

        ' Only 16-character IDs (the length of the literal) are searched. Any other length returns
        ' 0 without scanning the sheet.
        If (qIdz.Length = "1000000000000000".Length) Then
            With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
                For nLopR = 0 To .RowCount - 1
                    ' With Option Strict Off, the cell value is compared late-bound with the
                    ' string. The first matching row wins, so a match at zero-based row 4 returns
                    ' 5.
                    If (.GetValue(nLopR, nCelIdz) = qIdz) Then
                        nZzc_RowIdz = nLopR + 1
                        Exit For
                    End If
                Next
            End With
        End If
    End Function
    '================================================================================
End Module
