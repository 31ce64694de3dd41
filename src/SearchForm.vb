''' <summary>
''' Lets the user build search conditions row by row in ConditionSheet, save and recall whole
''' condition sets through PatternSheet, and turn the rows into a WHERE clause in
''' SearchState.SqlText before ExecuteSearch runs. Load sets grid and form properties, and Shown
''' refills both sheets from SearchState and the pattern globals, so the last search reappears. Cell
''' buttons in each sheet are routed by 1-based column through aSch_Btn1 and aSch_Btn2. Visible
''' columns hold display text, while hidden columns 6–9 carry the header number, two raw condition
''' values and a condition code that aSch_SetDat reads to build the SQL. b0Evt is False from Load
''' until the end of Shown.
''' </summary>
Public Class SearchForm

    '*******************************************************************************
    '　条件検索ウィンドウ
    '*******************************************************************************

    '<<<< 変数・定数定義 >>>>

    '   ・スプレッド（獲得）列定数定義
    Const z2ColCls As Integer = 1
    ''' <summary>
    ''' Column numbers are 1-based throughout; every use against the Spread's 0-based Columns
    ''' collection subtracts 1, and the ButtonClicked handlers add 1 to the event's indexes. Column
    ''' 1 is the clear button in ConditionSheet but the pattern name in PatternSheet.
    ''' </summary>
    Const z2ColHedN As Integer = 2
    Const z2ColHedS As Integer = 3
    Const z2ColConD As Integer = 4
    Const z2ColConS As Integer = 5

    ''' <summary>
    ''' The hidden columns hold the values aSch_SetDat actually uses: header number, first and
    ''' second condition value, and the condition code. They are made visible only in development
    ''' mode (see aSch_Prp).
    ''' </summary>
    Const z2ColHidHed As Integer = 6
    Const z2ColHidCon1 As Integer = 7
    Const z2ColHidCon2 As Integer = 8
    Const z2ColHidNbr As Integer = 9

    '   ・他
    Const z2FrmTtl As String = "条件検索"                              '（タイトルバー用）
    ''' <summary>
    ''' Passed to ApplyFormStyle as the status-bar guidance text.
    ''' </summary>
    Const z2FrmMsg As String = "　条件検索する項目と その内容を指定し、条件検索実行してください。"

    '*******************************************************************************
    'INI処理
    '*******************************************************************************
    Private Sub SearchForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Focus()
    End Sub

    Private Sub SearchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Stays False through the whole setup in Load and Shown and is set True again only as the
        ' last step of Shown.
        b0Evt = False
        Call a_FrmHid(Me, True)
        Call aSch_Prp()
    End Sub

    Private Sub SearchForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Must run before the cursor moves below, so the active cells land on already-filled
        ' sheets.
        Call aSch_SetCon()

        Call a_FrmCtr(Me, False)

        ' Puts the focus on the item-select button column of the first condition row, and the
        ' first pattern row's name-edit column.
        Call aXss_CelMve(ConditionSheet, 3, 1, True, False, False)
        Call aXss_CelMve(PatternSheet, 2, 1, False, False, False)

        Me.Cursor = Cursors.Default

        b0Evt = True

    End Sub

    '*******************************************************************************
    '　各種ボタンの動作
    '*******************************************************************************
    Private Sub BtnClo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClo1.Click
        Me.Close()
    End Sub

    Private Sub BtnCls1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCls1.Click
        Call aSch_ClsAll()
    End Sub

    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        Call ShowHelp(Me, "sch1")
    End Sub

    Private Sub BtnSch1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSch1.Click
        ' SearchState, including SqlText and the saved clip strings, is filled first, so
        ' ExecuteSearch is called only after the current rows have been captured.
        Call aSch_SetDat()
        Call ExecuteSearch()
        Me.Close()
    End Sub

    Private Sub ConditionSheet_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles ConditionSheet.ButtonClicked
        With e
            ' Spread reports 0-based Column and Row, so +1 maps them onto the z2Col constants; a
            ' click on column index 2 becomes 3, which is z2ColHedS.
            Call aSch_Btn1(.Column + 1, .Row + 1)
        End With
    End Sub

    Private Sub PatternSheet_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles PatternSheet.ButtonClicked
        With e
            Call aSch_Btn2(.Column + 1, .Row + 1)
        End With
    End Sub

    ''' <summary>
    ''' Acts on one condition row by the clicked column: column 1 clears the row, column 3 chooses
    ''' the search item, column 5 opens the condition dialog. Other columns do nothing.
    ''' </summary>
    Private Sub aSch_Btn1(ByVal nCol As Integer,
                          ByVal nRow As Integer)

        Dim nHed As Integer = 0

        Select Case (nCol)

            Case (z2ColCls)
                '   ■ クリア
                q0Msg = "条件の" & nRow.ToString & "行目をクリアします。" &
                      vbCrLf & vbCrLf & "クリアしてよろしいですか？"
                q0Ttl = "■ 条件クリア ■"
                ' Any answer other than 1 cancels and leaves the row unchanged.
                If (MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1) Then
                    Exit Sub
                End If

                Call aXss_Cls(ConditionSheet, z2ColHedN, nRow, z2ColHedN, nRow, True)
                Call aXss_Cls(ConditionSheet, z2ColConD, nRow, z2ColConD, nRow, True)
                ' Clears the visible item and condition text plus all four hidden columns (6 to
                ' 9); the button columns 3 and 5 are left as they are.
                Call aXss_Cls(ConditionSheet, z2ColHidHed, nRow, z2ColHidNbr, nRow, True)

            Case (z2ColHedS)
                '   ■ 検索項目選択
                Call InitSelectData()
                With SelectionState
                    .ItemKind = "hedS"
                    .DisplayText = "項目選択"
                    ' The row's current header number preselects the choice in the dialog; an
                    ' empty row (below 1) starts at item 1.
                    .SelectedCount = nXss_GetNum(ConditionSheet, z2ColHidHed, nRow)
                    If (.SelectedCount < 1) Then .SelectedCount = 1

                    Call DispatchByCode("sel1")
                    ' Entered False means the selection was cancelled, so the row is not touched.
                    If (.Entered = False) Then
                        Exit Sub
                    End If

                    Call aXss_SetTxt(ConditionSheet, z2ColHedN, nRow, .SelectedValue)
                    Call aXss_SetTxt(ConditionSheet, z2ColHidHed, nRow, .SelectedCount.ToString)

                    ' Choosing a new item invalidates any earlier condition, so the condition
                    ' display and hidden columns 7–9 are cleared while column 6 keeps the new
                    ' header number.
                    Call aXss_Cls(ConditionSheet, z2ColConD, nRow, z2ColConD, nRow, True)
                    Call aXss_Cls(ConditionSheet, z2ColHidCon1, nRow, z2ColHidNbr, nRow, True)

                    ' Moves straight to the condition button, the next step for this row.
                    Call aXss_CelMve(ConditionSheet, z2ColConS, nRow, True, False, False)
                End With

            Case (z2ColConS)

                '   ■ 表示内容指定

                nHed = nXss_GetNum(ConditionSheet, z2ColHidHed, nRow)
                ' A header number of 0 means no item has been chosen yet; the condition dialog
                ' needs one, so the focus is sent back to the item button.
                If (nHed = 0) Then
                    '   項目が選択されていない
                    q0Msg = "条件検索の項目が選択されていません。" &
                      vbCrLf & vbCrLf & "まず、条件検索の項目を選択してください。"
                    q0Ttl = "■ 項目未選択 ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                    Call aXss_CelMve(ConditionSheet, z2ColHedS, nRow, True, False, False)
                    Exit Sub
                End If

                With SearchState
                    ' bTmpEnt is reset so that only a confirmed "sch2" dialog writes back; the
                    ' row's current values are handed in through the Tmp fields so the dialog can
                    ' start from them.
                    .bTmpEnt = False
                    .nTmpHed = nHed
                    .qTmpCon1 = qXss_GetTxt(ConditionSheet, z2ColHidCon1, nRow)
                    .qTmpCon2 = qXss_GetTxt(ConditionSheet, z2ColHidCon2, nRow)
                    .nTmpNbr = nXss_GetNum(ConditionSheet, z2ColHidNbr, nRow)
                    .qTmpConDsp = ""

                    Call DispatchByCode("sch2")
                    ' On confirmation the two raw values, the condition code and the display text
                    ' are all written back together, keeping the hidden columns and the visible
                    ' text in step.
                    If (.bTmpEnt = True) Then
                        Call aXss_SetTxt(ConditionSheet, z2ColHidCon1, nRow, .qTmpCon1)
                        Call aXss_SetTxt(ConditionSheet, z2ColHidCon2, nRow, .qTmpCon2)
                        Call aXss_SetTxt(ConditionSheet, z2ColHidNbr, nRow, .nTmpNbr.ToString)
                        Call aXss_SetTxt(ConditionSheet, z2ColConD, nRow, .qTmpConDsp)
                    End If
                End With

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Acts on one pattern slot by the clicked column: column 2 renames it, column 3 stores the
    ''' current conditions in it, column 4 loads it into ConditionSheet. nRow is used as the slot
    ''' index.
    ''' </summary>
    Private Sub aSch_Btn2(ByVal nCol As Integer,
                          ByVal nRow As Integer)

        Select Case (nCol)
            Case (z2ColHedN)
                '   ■ パターン名称編集
                Call aSch_PtnNme(nRow)
            Case (z2ColHedS)
                '   ■ パターン登録
                Call aSch_PtnReg(nRow)
            Case (z2ColConD)
                '   ■ パターン反映
                Call aSch_PtnRef(nRow)
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Same columns as the single-row clear, applied to every row after one confirmation.
    ''' </summary>
    Private Sub aSch_ClsAll()
        '   条件を全クリアする

        Dim nRow As Integer = 0

        '   ■ クリア
        q0Msg = "条件検索の項目、条件検索の内容を、全クリアします。" &
              vbCrLf & vbCrLf & "クリアしてよろしいですか？"
        q0Ttl = "■ 全クリア ■"
        If (MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1) Then
            Exit Sub
        End If

        ' RowCount gives the last 1-based row, so the ranges below cover rows 1 through the end.
        nRow = ConditionSheet.ActiveSheet.RowCount

        Call aXss_Cls(ConditionSheet, z2ColHedN, 1, z2ColHedN, nRow, True)
        Call aXss_Cls(ConditionSheet, z2ColConD, 1, z2ColConD, nRow, True)
        Call aXss_Cls(ConditionSheet, z2ColHidHed, 1, z2ColHidNbr, nRow, True)

    End Sub

    Private Sub aSch_Prp()
        '   各種プロパティ設定時

        Dim i0Rtn As Integer = 0

        '---------------------- デザインウィンドウ用 共通プロパティ設定 ------------------------
        '   フォームデフォルト表示設定（ﾀｲﾄﾙおよび、読込用／ファイル出力用ﾎﾞﾀﾝを非表示）
        Call ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        'ToolTip
        Call a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        '   スプレッド設定
        Call aXss_Ini(ConditionSheet, 1, True, True, True, False, False, False, False, True, True)
        ' Both sheets get identical grid settings; only the row colours and the column treatment
        ' below differ.
        Call aXss_Ini(PatternSheet, 1, True, True, True, False, False, False, False, True, True)

        Call ApplySpreadColors(ConditionSheet, 1, 1)
        Call ApplySpreadColors(PatternSheet, 1, 1)

        Dim cel As New FarPoint.Win.Spread.CellType.TextCellType

        With ConditionSheet

            '   【文字】
            For i0Rtn = z2ColHedN To z2ColConD Step 2
                ' The loop visits columns 2 and 4 (Step 2 skips the button in column 3); they
                ' become plain text cells that cannot take focus, so they only display and are
                ' changed through the buttons.
                With .ActiveSheet.Columns(i0Rtn - 1)
                    .CellType = cel
                    .CanFocus = False
                End With
            Next
            Call aXss_RowAlternation(ConditionSheet, Nothing, Nothing)

            With .ActiveSheet
                ' In development mode the hidden columns 6–9 are shown at double width for
                ' inspection; otherwise only the condition display column is widened.
                If (b_Dev() = True) Then
                    For i0Rtn = z2ColHidHed To z2ColHidNbr
                        With .Columns(i0Rtn - 1)
                            .Width *= 2
                            .Visible = True
                        End With
                    Next
                Else
                    With .Columns(z2ColConD - 1)
                        .Width *= 2
                    End With
                End If
            End With
        End With

        With PatternSheet
            ' Matches the empty area below the pattern rows to the search-mode group's background.
            .ActiveSheet.GrayAreaBackColor = SearchModeGroup.BackColor
        End With

        Call aXss_RowAlternation(PatternSheet, Color.Honeydew, Color.MintCream)

    End Sub

    ''' <summary>
    ''' Renames one pattern slot through an input box and stores the updated list of all names.
    ''' </summary>
    Private Sub aSch_PtnNme(ByVal nRow As Integer)
        '   検索内容のパターン名称を編集する

        Dim q0New As String = ""
        Dim q0Old As String = ""

        q0Old = qXss_GetTxt(PatternSheet, z2ColCls, nRow)

        q0Msg = "パターン名称を編集してください。"
        q0Ttl = "■ パターン名称 ■"

        q0New = InputBoxService.q_InpBox(q0Ttl, "パターン名称", q0Old, True, q0Msg, 60)
        ' An empty result ends the method, so a name can be changed but never set to blank here.
        If (q0New = "") Then
            Exit Sub
        End If

        Call aXss_SetTxt(PatternSheet, z2ColCls, nRow, q0New)
        ' All names, rows 1 through SearchPatternLimit, are read back as one clip string into
        ' SchedulePatternName before aZza_RegSchPtn(2) is called, so the global always holds the
        ' whole list rather than one name.
        SchedulePatternName = qXss_GetClp(PatternSheet, z2ColCls, 1, z2ColCls, AppHelpers.o1Max.SearchPatternLimit, False)
        Call aZza_RegSchPtn(2)

    End Sub

    ''' <summary>
    ''' Loads the condition set stored for this slot into ConditionSheet after confirmation.
    ''' </summary>
    Private Sub aSch_PtnRef(ByVal nRow As Integer)
        '   検索内容のパターンを表に反映する

        Dim q0Ptn As String = ""

        q0Ptn = qXss_GetTxt(PatternSheet, z2ColCls, nRow)

        q0Msg = "登録した条件検索パターン（「" & q0Ptn & "」）を呼び出し、表の項目と内容に反映します。" &
              vbCrLf & vbCrLf & "（AND検索／OR検索は登録対象外ですので、適宜指定してください）" &
              vbCrLf & vbCrLf & "よろしいですか？"
        q0Ttl = "■ 条件検索 ■"
        If (MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1) Then
            Exit Sub
        End If

        With ConditionSheet.ActiveSheet
            ' Pastes from column 1 row 1 across every column and row, so hidden columns 6–9 are
            ' restored along with the display text; the AND/OR choice is not part of the stored
            ' text.
            Call aXss_SetClp(ConditionSheet, z2ColCls, 1,
                             .ColumnCount, .RowCount, SchedulePatterns(nRow), False, True)
        End With

    End Sub

    ''' <summary>
    ''' Stores the entire ConditionSheet, all columns including the hidden ones, as one clip string
    ''' in SchedulePatterns at this slot's row number, the same index aSch_PtnRef reads.
    ''' </summary>
    Private Sub aSch_PtnReg(ByVal nRow As Integer)
        '   検索内容をパターン登録する

        q0Msg = "現在表示している項目と内容を、パターン登録します。" &
              vbCrLf & vbCrLf & "（AND検索／OR検索は登録対象外です）" &
              vbCrLf & vbCrLf & "登録してよろしいですか？"
        q0Ttl = "■ 条件検索 ■"
        If (MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1) Then
            Exit Sub
        End If

        With ConditionSheet.ActiveSheet
            SchedulePatterns(nRow) = qXss_GetClp(ConditionSheet, z2ColCls, 1,
                                          .ColumnCount, .RowCount, False)
        End With

        Call aZza_RegSchPtn(2)

        q0Msg = "条件検索パターンを登録しました。"
        q0Ttl = "■ 条件検索 ■"
        n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)

    End Sub

    ''' <summary>
    ''' Restores each ConditionSheet column separately from the clip strings aSch_SetDat saved, so
    ''' reopening the form shows the previous search; then fills the pattern names and the AND/OR
    ''' choice.
    ''' </summary>
    Private Sub aSch_SetCon()
        '   検索条件をセット

        Const bJot As Boolean = True

        Dim nRow As Integer = 0

        '   【条件】スプレッド
        With ConditionSheet
            ' Layout is suspended while the six columns are pasted and resumed afterward.
            .SuspendLayout()

            nRow = .ActiveSheet.RowCount

            With SearchState
                Call aXss_SetClp(ConditionSheet, z2ColHedN, 1, z2ColHedN, nRow, .ClipHeader, False, True)
                Call aXss_SetClp(ConditionSheet, z2ColConD, 1, z2ColConD, nRow, .ClipCondition, False, True)

                Call aXss_SetClp(ConditionSheet, z2ColHidHed, 1, z2ColHidHed, nRow, .ClipHiddenHeader, False, True)
                Call aXss_SetClp(ConditionSheet, z2ColHidCon1, 1, z2ColHidCon1, nRow, .ClipHiddenCondition1, False, True)
                Call aXss_SetClp(ConditionSheet, z2ColHidCon2, 1, z2ColHidCon2, nRow, .ClipHiddenCondition2, False, True)
                Call aXss_SetClp(ConditionSheet, z2ColHidNbr, 1, z2ColHidNbr, nRow, .ClipHiddenNumber, False, True)
            End With
            .ResumeLayout()
        End With

        With PatternSheet.ActiveSheet
            ' The name column is unlocked only for the paste and locked again afterward.
            .Columns(z2ColCls - 1).Locked = False
            ' One row per pattern slot, so row n of PatternSheet lines up with
            ' SchedulePatterns(n).
            .RowCount = AppHelpers.o1Max.SearchPatternLimit
            Call aXss_SetClp(PatternSheet, z2ColCls, 1, z2ColCls, AppHelpers.o1Max.SearchPatternLimit, SchedulePatternName, False, True)   'グローバル変数の値をセット
            .Columns(z2ColCls - 1).Locked = True
        End With

        '   OR／AND
        Select Case (SearchState.bAnd)
            ' SearchState.bAnd True selects AND; False selects OR.
            Case (bJot)
                RadAnd1.Checked = True
            Case Else
                OrRadio.Checked = True
        End Select

    End Sub

    ''' <summary>
    ''' Saves the sheet into SearchState, then builds one predicate per row with a nonzero header
    ''' number and joins them into " WHERE …" with AND or OR. The header number picks the data type
    ''' and the hidden condition code picks the operator.
    ''' </summary>
    Private Sub aSch_SetDat()
        '   検索条件をSearchStateにセット

        Const bJot As Boolean = True

        Dim nHed As Integer = 0
        Dim nCnt As Integer = 0
        Dim nRow As Integer = 0
        Dim nNbr As Integer = 0
        Dim i0Temp1 As Integer = 0
        Dim n0Date1 As Integer = 0
        Dim n0Date2 As Integer = 0

        Dim q0Hed As String = ""
        Dim q0Con1 As String = ""
        Dim q0Con2 As String = ""

        Dim qSql(0) As String

        With SearchState

            .Searching = True                                  ' 検索する

            .bAnd = RadAnd1.Checked

            nRow = ConditionSheet.ActiveSheet.RowCount

            ' These clip strings are what aSch_SetCon pastes back the next time the form opens.
            .ClipHeader = qXss_GetClp(ConditionSheet, z2ColHedN, 1, z2ColHedN, nRow, False)
            .ClipCondition = qXss_GetClp(ConditionSheet, z2ColConD, 1, z2ColConD, nRow, False)
            .ClipHiddenHeader = qXss_GetClp(ConditionSheet, z2ColHidHed, 1, z2ColHidHed, nRow, False)
            .ClipHiddenCondition1 = qXss_GetClp(ConditionSheet, z2ColHidCon1, 1, z2ColHidCon1, nRow, False)
            .ClipHiddenCondition2 = qXss_GetClp(ConditionSheet, z2ColHidCon2, 1, z2ColHidCon2, nRow, False)
            .ClipHiddenNumber = qXss_GetClp(ConditionSheet, z2ColHidNbr, 1, z2ColHidNbr, nRow, False)

            ' Sized past the row count; only indexes 1..nCnt are filled, because nCnt is
            ' incremented before each store.
            ReDim qSql(nRow + 1)

            ' The upper bound is taken once at loop start, so reusing nRow as the loop variable
            ' still visits every row from 1 to the original count.
            For nRow = 1 To nRow

                nHed = nXss_GetNum(ConditionSheet, z2ColHidHed, nRow)

                If (nHed <> 0) Then

                    nNbr = nXss_GetNum(ConditionSheet, z2ColHidNbr, nRow)

                    ' The header name is wrapped in square brackets and used as the column
                    ' identifier.
                    q0Hed = "[" & GetHeaderInfo(nHed, "", False, 0, False) & "]"

                    ' nCnt counts every row that has an item, even when no predicate is produced;
                    ' such slots stay Nothing and are skipped when joining, since Nothing compares
                    ' equal to "".
                    nCnt += 1

                    '   項目ごとの入力チェックと、条件をセットする

                    Select Case (nHed)

                        ' Header ranges pick the type: 1–36 and 78–86 text; 37–48, 75 and 77 date;
                        ' 49–60, 73, 74 and 76 number; 61–72 boolean. Condition codes use matching
                        ' hundreds, 1xx to 4xx.
                        Case 1 To 36, 78 To 86
                            '   "文字"
                            Select Case nNbr

                                ' 101 means contains and 102 means does not contain; the value
                                ' passes through q_SqlWld before being placed inside the '%…%'
                                ' pattern.
                                Case 101

                                    q0Con1 = qXss_GetTxt(ConditionSheet, z2ColHidCon1, nRow)
                                    qSql(nCnt) = q0Hed & " LIKE'%" & q_SqlWld(q0Con1) & "%'"

                                Case 102

                                    q0Con1 = qXss_GetTxt(ConditionSheet, z2ColHidCon1, nRow)
                                    qSql(nCnt) = q0Hed & " NOT LIKE'%" & q_SqlWld(q0Con1) & "%'"

                                Case 103

                                    ' 103 and 104 test for an empty or a non-empty string.
                                    qSql(nCnt) = q0Hed & "=''"

                                Case 104

                                    qSql(nCnt) = q0Hed & "<>''"

                            End Select

                        Case 37 To 48, 75, 77
                            '   "日付"

                            Select Case nNbr

                                ' Both ends are converted by n_Dte and compared as integers with
                                ' an inclusive BETWEEN.
                                Case 201

                                    n0Date1 = n_Dte(qXss_GetTxt(ConditionSheet, z2ColHidCon1, nRow))
                                    n0Date2 = n_Dte(qXss_GetTxt(ConditionSheet, z2ColHidCon2, nRow))
                                    qSql(nCnt) = q0Hed &
                                               " BETWEEN " & n0Date1.ToString & " AND " & n0Date2.ToString

                                Case 202

                                    n0Date1 = n_Dte(qXss_GetTxt(ConditionSheet, z2ColHidCon1, nRow))
                                    n0Date2 = n_Dte(qXss_GetTxt(ConditionSheet, z2ColHidCon2, nRow))
                                    qSql(nCnt) = q0Hed &
                                               " NOT BETWEEN " & n0Date1.ToString & " AND " & n0Date2.ToString

                                Case 203

                                    qSql(nCnt) = q0Hed & "=0"

                                Case 204

                                    qSql(nCnt) = q0Hed & "<>0"

                                ' Code 0 yields no predicate for the row.
                                Case 0

                                Case Else

                                    ' Any other code is taken as an offset from 210 and tested
                                    ' against the value's last four digits divided by 100. For
                                    ' example, code 215 gives 5, and a stored 120537 gives 537/100
                                    ' = 5.37, which lies in 5 to 5.99.
                                    i0Temp1 = nNbr - 210
                                    qSql(nCnt) = "((" & q0Hed & " MOD 10000) / 100) BETWEEN " & i0Temp1.ToString & " AND " & i0Temp1.ToString & ".99"

                            End Select

                        Case 49 To 60, 73, 74, 76
                            '   "数値"
                            Select Case nNbr

                                Case 301

                                    ' Both values must parse as numbers; if either fails, no
                                    ' predicate is produced for the row.
                                    If (qSch_NumLit(qXss_GetTxt(ConditionSheet, z2ColHidCon1, nRow), q0Con1) AndAlso
                                        qSch_NumLit(qXss_GetTxt(ConditionSheet, z2ColHidCon2, nRow), q0Con2)) Then
                                        qSql(nCnt) = q0Hed &
                                                   " BETWEEN " & q0Con1 & " AND " & q0Con2
                                    End If

                                Case 302

                                    If (qSch_NumLit(qXss_GetTxt(ConditionSheet, z2ColHidCon1, nRow), q0Con1) AndAlso
                                        qSch_NumLit(qXss_GetTxt(ConditionSheet, z2ColHidCon2, nRow), q0Con2)) Then
                                        qSql(nCnt) = q0Hed &
                                                   " NOT BETWEEN " & q0Con1 & " AND " & q0Con2
                                    End If

                                Case 303

                                    ' 303 and 304 test for zero or nonzero.
                                    qSql(nCnt) = q0Hed & "=0"

                                Case 304

                                    qSql(nCnt) = q0Hed & "<>0"

                            End Select

                        Case 61 To 72
                            '   "真偽"

                            Select Case nNbr

                                Case 401

                                    ' 401 and 402 compare against the boolean literals True and
                                    ' False.
                                    qSql(nCnt) = q0Hed & "=True"

                                Case 402

                                    qSql(nCnt) = q0Hed & "=False"

                            End Select

                        Case Else

                    End Select

                End If

            Next

            ' With no item chosen in any row SqlText is left empty, and Searching remains True.
            If (nCnt = 0) Then
                .SqlText = ""
                Exit Sub
            End If

            .SqlText = ""

            ' The first non-empty predicate opens the clause and the rest are joined by the chosen
            ' operator; predicates A, (none), B under OR give " WHERE A OR B".
            For nRow = 1 To nCnt
                If (qSql(nRow) <> "") Then
                    Select Case .SqlText
                        Case ""
                            .SqlText = " WHERE " & qSql(nRow)
                        Case Else
                            If (.bAnd = bJot) Then
                                .SqlText &= " AND "
                            Else
                                .SqlText &= " OR "
                            End If
                            .SqlText &= qSql(nRow)
                    End Select
                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' Returns False with q0Lit empty when the text does not parse; otherwise q0Lit holds the
    ''' number in SQL-ready form.
    ''' </summary>
    Private Function qSch_NumLit(ByVal q0Txt As String, ByRef q0Lit As String) As Boolean
        '   数値文字列をSQL用の数値リテラルに変換する
        Dim d0Val As Decimal = 0
        q0Lit = ""
        ' Parsing uses the user's culture and accepts exponents and thousands separators, so
        ' "1,234.5" parses under an English culture.
        If (Not Decimal.TryParse(q0Txt,
                                 System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands,
                                 System.Globalization.CultureInfo.CurrentCulture, d0Val)) Then
            Return False
        End If
        ' Formatting with the invariant culture gives a '.' decimal point and no grouping, so the
        ' example above becomes 1234.5 whatever the user's locale.
        q0Lit = d0Val.ToString(System.Globalization.CultureInfo.InvariantCulture)
        Return True
    End Function

End Class
