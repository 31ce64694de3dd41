' Shows a small dialog where the user sets one search condition for a single column and writes it
' into the shared SearchState. On Load, the column number in SearchState.nTmpHed picks a kind
' (text, date, number, check, bulk text or bulk date), GetHeaderInfo supplies the heading and
' format options, and aSch_Prp chooses the one spread that matches that kind and lays it out. On
' Shown, aSch_SetCon turns the stored condition code back into cell text and combo choices, and
' the cursor is placed in the spread. The OK button runs aSch_Ent, which reads the cells, turns
' the choice into a numbered code (1xx text, 2xx date, 3xx number, 4xx check) plus a display
' string, and closes the form. Cancel only closes, so SearchState keeps its earlier values. The
' kind must be set before aSch_Prp and aSch_SetCon run, because both branch on it.
Imports Microsoft.VisualBasic.ControlChars      'ｺﾝﾄﾛｰﾙ文字使用可
Imports FarPoint.Win.Spread                     'Spread操作
Imports FarPoint.Win.Spread.CellType            'Spreadセルタイプ操作

''' <summary>
''' A dialog form whose fields hold the condition kind and the format options for the column being
''' searched. Load fills them once, and the layout, restore and store methods all read them, so they
''' must agree on the same cell positions for each kind.
''' </summary>
Public Class ConditionSearchForm
    Inherits System.Windows.Forms.Form

    'ｼｽﾃﾑ共通=========================================================================================================================================================================
    'ﾌﾟﾗｲﾍﾞｰﾄ定数宣言=================================================================================================
    '条件検索指定時に使用する定数
    Private Const c_Sch2_FrmTtl As String = "条件検索指定"      'ｻﾌﾞﾌｫｰﾑｽﾃｰﾀｽ用タイトル
    Private Const c_Sch2_FrmMsg As String = "　条件検索で検索したい内容を入力してください。"  'ｻﾌﾞﾌｫｰﾑｽﾃｰﾀｽ用ﾒｯｾｰｼﾞ
    ''' <summary>
    ''' Column given to aXss_CelMve in Shown, so the cursor starts on row 1, column 1 of whichever
    ''' spread o2Xss points to, which is the first input cell for every kind.
    ''' </summary>
    Private Const c_Sch2_Adj As Integer = 1             '表示時にカーソルを置く列
    '条件指定検索選定名称
    Private Const c_Sch2_ChkOff = "チェックなしを検索"
    ''' <summary>
    ''' These texts are both the label the check buttons write into CheckSpread cell (3,1) and the
    ''' values aSch_Ent matches that cell against. Changing either text changes the display and the
    ''' match together, because both sides use the constants.
    ''' </summary>
    Private Const c_Sch2_ChkOnn = "チェックありを検索"
    'ﾌﾟﾗｲﾍﾞｰﾄ変数宣言=================================================================================================
    '固定スプレッド用変数
    Private b2Cma As Boolean = False    '桁区切り表示有無
    ''' <summary>
    ''' Together with n2Kta, b2Cma and q2Hed, this is passed to GetHeaderInfo in Load and later read
    ''' by aSch_PrpXss. b2Ime controls IME use on the text cells, n2Kta sets the decimal places and
    ''' b2Cma the digit grouping on the number cells, and q2Hed becomes the heading row.
    ''' </summary>
    Private b2Ime As Boolean = False    'IME使用可否
    ''' <summary>
    ''' Chosen once in Load from SearchState.nTmpHed. aSch_Prp, aSch_PrpXss, aSch_SetCon and
    ''' aSch_Ent each branch on it, and any value not listed in their Select blocks falls to the
    ''' plain text branch (kind 1).
    ''' </summary>
    Private n2Knd As Integer = 0        '条件検索種類 (1:文字，2:日付，3:数値，4:チェック)
                                        '              (11:文字一括，12:日付一括)
    Private n2Kta As Integer = 0        '数値の小数点以下桁数(0/1/2)
    ''' <summary>
    ''' Heading text written into the spread's header row by aSch_PrpXss.
    ''' </summary>
    Private q2Hed As String = ""        '項目見出し名称
    'ﾌﾟﾗｲﾍﾞｰﾄｵﾌﾞｼﾞｪｸﾄ変数宣言=========================================================================================
    Private o2Xss As FpSpread = Nothing   '条件項目で表示する専用スプレッドオブジェクト
    ''' <summary>
    ''' Together with oDataModel2, this is taken in Load from the active sheets of XssStr1 and
    ''' XssStrX, which hooks their Changed events through WithEvents.
    ''' </summary>
    Private WithEvents oDataModel1 As Model.DefaultSheetDataModel
    Private WithEvents oDataModel2 As Model.DefaultSheetDataModel
    'SPREAD========================================================================================================================================================================
    '******************************************************************************************
    '*　[処理２]
    '*　　【処理説明】  フォームロード時に初期処理を行う
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*     Sub   sch2_Load()          フォームロード
    '*     Sub   BtnEnt1_Click()      決定ボタンクリック
    '*     Sub   BtnEsc1_Click()      取消ボタンクリック
    '*     Sub   HelpButton_Click()   ヘルプボタンクリック
    '*     Sub   CheckSpread_ButtonClicked()   ボタンが押された時に発生するイベント
    '******************************************************************************************
    Private Sub sch2_Load(sender As Object, e As EventArgs) Handles Me.Load

        '████████████████████████████████████████
        '　最初にフォームを不可視モードにする
        '████████████████████████████████████████

        'クリアー
        b0Evt = False

        '########################################################
        oDataModel1 = CType(XssStr1.ActiveSheet.Models.Data, Model.DefaultSheetDataModel)      '通常用スプレッド
        ' Both models are captured on every load, whichever kind is later chosen.
        oDataModel2 = CType(XssStrX.ActiveSheet.Models.Data, Model.DefaultSheetDataModel)      '一括用スプレッド
        '########################################################

        'フォームの不可視化
        a_FrmHid(Me, True)

        '項目タイプの取得

        Select Case AppHelpers.SearchState.nTmpHed
            '日付
            Case 37 To 48, 75, 77
                ' Column numbers 37–48, 75 and 77 are date columns. For example, nTmpHed 40 gives
                ' kind 2, so DateSpread is used.
                n2Knd = 2
                '数値
            Case 49 To 60, 73, 74, 76
                ' Columns 49–60, 73, 74 and 76 are numeric and use XssNum1.
                n2Knd = 3
                'チェック
            Case 61 To 72
                ' Columns 61–72 are check columns and use CheckSpread.
                n2Knd = 4
            ' These bulk text columns (78–80 and 83–87) use XssStrX. The listed ranges do not
            ' overlap, so each column number reaches exactly one kind.
            Case 78, 79, 80, 83 To 86, 87
                '文字一括
                n2Knd = 11
                '日付一括
            Case 81, 82
                ' Columns 81 and 82 are bulk date columns and use BulkDateSpread.
                n2Knd = 12
                '文字
            Case Else
                ' Any other column, including every number below 37, is treated as plain text and
                ' uses XssStr1.
                n2Knd = 1
        End Select

        '不可視中に条件検索指定指定時の条件検索文字の大きさを決定する
        q0Dmy = GetHeaderInfo(AppHelpers.SearchState.nTmpHed, q2Hed, b2Ime, n2Kta, b2Cma)

        '専用スプレッドのプロパティを設定する
        aSch_Prp()
    End Sub

    '******************************************************************************************
    '*　[処理３]
    '*　　【処理説明】  表示されたらスプレッドアクティブにする
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*     Sub   sch2_Shown()          フォーム表示
    '*     Sub   aSch_SetCon()         現在の検索条件を設定する
    '******************************************************************************************
    Private Sub sch2_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        '████████████████████████████████████████
        '　表示された時の処理
        '████████████████████████████████████████

        '現在の検索条件を設定する
        aSch_SetCon()

        'フォームサイズを再設定する()
        a_FrmCtr(Me, False)

        'スプレッドシート上にカーソルを設定する
        aXss_CelMve(o2Xss, c_Sch2_Adj, 1, True, False, False)

        'カーソルの設定
        Me.Cursor = Cursors.Default

        ' b0Evt is cleared at the start of Load and set again only here, after the stored
        ' condition has been written back into the cells and the cursor placed.
        b0Evt = True

    End Sub

    '******************************************************************************************
    '*　[処理３]
    '*　　【処理説明】  決定ボタンがクリックされた時の処理
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*     Sub   BtnEnt1_Click()   決定ボタンクリック
    '******************************************************************************************
    Private Sub BtnEnt1_Click(sender As Object, evnt As EventArgs) Handles BtnEnt1.Click
        '████████████████████████████████████████
        '　決定ボタンクリックされた時の処理
        '████████████████████████████████████████
        '入力されたデータをセットする
        aSch_Ent()

    End Sub

    '******************************************************************************************
    '*　[処理４]
    '*　　【処理説明】  取消ボタンがクリックされた時の処理
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*     Sub   BtnEsc1_Click()   取消ボタンクリック
    '******************************************************************************************
    Private Sub BtnEsc1_Click(sender As Object, evnt As EventArgs) Handles BtnEsc1.Click

        '████████████████████████████████████████
        '　取消ボタンクリックされた時の処理
        '████████████████████████████████████████
        'フォームをクローズする
        Me.Close()

    End Sub

    '******************************************************************************************
    '*　[処理５]
    '*　　【処理説明】  ヘルプボタンがクリックされた時の処理
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*     Sub   HelpButton_Click()   ヘルプボタンクリック
    '******************************************************************************************
    Private Sub HelpButton_Click(sender As Object, evnt As EventArgs) Handles HelpButton.Click
        '████████████████████████████████████████
        '　ヘルプボタンクリックされた時の処理
        '████████████████████████████████████████
        'ヘルプ表示
        ShowHelp(Me, "sch2")

    End Sub

    '******************************************************************************************
    '*　[処理６]
    '*　　【処理説明】  クリックしたボタンが押された時に発生するイベント
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*     Sub   CheckSpread_ButtonClicked()   チェックボタンがクリックされた時の動作
    '******************************************************************************************
    '条件検索指定 CheckSpread(スプレッドのチェックボタンのクリック)のクリック
    Private Sub CheckSpread_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles CheckSpread.ButtonClicked

        ' The event's column is zero-based, and adding 1 gives the one-based numbering that the
        ' aXss helpers use. For example, a click on the first button (Column 0) becomes case 1 and
        ' writes the "check on" label.
        Select Case e.Column + 1
            Case 1      'チェックありボタン
                ' The label in cell (3,1) is the only record of the user's choice, and aSch_Ent
                ' reads it back when OK is pressed.
                aXss_SetTxt(CheckSpread, 3, 1, c_Sch2_ChkOnn)

            Case 2      'チェックなしボタン
                aXss_SetTxt(CheckSpread, 3, 1, c_Sch2_ChkOff)

        End Select

    End Sub

    '条件検索指定 DateSpread(スプレッドの日付)の編集キー処理
    Private Sub DateSpread_EditModeOff(sender As System.Object, e As System.EventArgs) Handles DateSpread.EditModeOff
        ' The key handler is attached on EditModeOn and detached here, so aXss_EdtKeyDwn runs only
        ' while a cell is being edited and is never stacked twice on a reused editing control.
        ' Every input spread below repeats this pairing.
        RemoveHandler DateSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    Private Sub DateSpread_EditModeOn(sender As System.Object, e As System.EventArgs) Handles DateSpread.EditModeOn
        ' This pairs with the RemoveHandler in EditModeOff. Without the removal, each edit would
        ' add one more subscription.
        AddHandler DateSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    ''' <summary>
    ''' Stops the popup sub-editor for plain text and GcTextBox cells. Other cell types, such as
    ''' date, number and combo cells, still open theirs. The same check is repeated for each spread.
    ''' </summary>
    Private Sub DateSpread_SubEditorOpening(sender As System.Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles DateSpread.SubEditorOpening

        With DateSpread.ActiveSheet
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is CellType.TextCellType _
                Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                ' Cancelling here applies only to the current open attempt, and the cell can still
                ' be typed into.
                e.Cancel = True
            End If
        End With

    End Sub
    ''' <summary>
    ''' Key handler pairing for the bulk date spread, matching DateSpread.
    ''' </summary>
    Private Sub BulkDateSpread_EditModeOff(sender As System.Object, e As System.EventArgs) Handles BulkDateSpread.EditModeOff
        RemoveHandler BulkDateSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    Private Sub BulkDateSpread_EditModeOn(sender As System.Object, e As System.EventArgs) Handles BulkDateSpread.EditModeOn
        AddHandler BulkDateSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    ''' <summary>
    ''' Suppresses the sub-editor on text-type cells of BulkDateSpread, using the same rule as
    ''' DateSpread.
    ''' </summary>
    Private Sub BulkDateSpread_SubEditorOpening(sender As System.Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles BulkDateSpread.SubEditorOpening

        With BulkDateSpread.ActiveSheet
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is CellType.TextCellType _
                Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                e.Cancel = True
            End If
        End With

    End Sub
    '条件検索指定 XssNum1(スプレッドの数値)の編集キー処理
    Private Sub XssNum1_EditModeOff(sender As System.Object, e As System.EventArgs) Handles XssNum1.EditModeOff
        ' Key handler pairing for the number spread.
        RemoveHandler XssNum1.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    Private Sub XssNum1_EditModeOn(sender As System.Object, e As System.EventArgs) Handles XssNum1.EditModeOn
        AddHandler XssNum1.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    ''' <summary>
    ''' Suppresses the sub-editor on text-type cells of XssNum1.
    ''' </summary>
    Private Sub XssNum1_SubEditorOpening(sender As System.Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles XssNum1.SubEditorOpening

        With XssNum1.ActiveSheet
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is CellType.TextCellType _
                Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                e.Cancel = True
            End If
        End With

    End Sub

    '条件検索指定 XssStr1(スプレッドの文字)のクリック
    Private Sub XssStr1_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles XssStr1.ButtonClicked
        With e
            ' Converts the zero-based column and row to one-based before calling aSch_BtnMas,
            ' which checks for column 2, row 1.
            aSch_BtnMas(.Column + 1, .Row + 1)
        End With
    End Sub

    '条件検索指定 XssStr1(スプレッドの文字)の編集キー処理
    Private Sub XssStr1_EditModeOff(sender As System.Object, e As System.EventArgs) Handles XssStr1.EditModeOff
        ' Key handler pairing for the plain text spread.
        RemoveHandler XssStr1.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    Private Sub XssStr1_EditModeOn(sender As System.Object, e As System.EventArgs) Handles XssStr1.EditModeOn
        AddHandler XssStr1.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    ''' <summary>
    ''' Suppresses the sub-editor on text-type cells of XssStr1.
    ''' </summary>
    Private Sub XssStr1_SubEditorOpening(sender As System.Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles XssStr1.SubEditorOpening

        With XssStr1.ActiveSheet
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is CellType.TextCellType _
                Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                e.Cancel = True
            End If
        End With

    End Sub
    ''' <summary>
    ''' Key handler pairing for the bulk text spread.
    ''' </summary>
    Private Sub XssStrX_EditModeOff(sender As System.Object, e As System.EventArgs) Handles XssStrX.EditModeOff
        RemoveHandler XssStrX.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    Private Sub XssStrX_EditModeOn(sender As System.Object, e As System.EventArgs) Handles XssStrX.EditModeOn
        AddHandler XssStrX.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    ''' <summary>
    ''' Suppresses the sub-editor on text-type cells of XssStrX.
    ''' </summary>
    Private Sub XssStrX_SubEditorOpening(sender As System.Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles XssStrX.SubEditorOpening

        With XssStrX.ActiveSheet
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is CellType.TextCellType _
                Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                e.Cancel = True
            End If
        End With

    End Sub
    'ユーザー関数==============================================================================================================================================================
    '******************************************************************************************
    '*　[処理A-1]
    '*　　【処理説明】  マスター呼出しボタンが押されたら該当マスターファイルの検索を行う
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*    Sub aSch_BtnMas(ByVal nCol As Integer, ByVal nRow As Integer) マスター呼出し押下時処理
    '****************************************************************************************** 
    Private Sub aSch_BtnMas(ByVal nCol As Integer, ByVal nRow As Integer)
        '████████████████████████████████████████
        '　条件検索指定画面において、マスター呼出し
        '　ボタンが押された時の処理を行う
        '████████████████████████████████████████

        If nCol = 2 AndAlso nRow = 1 Then
            ' Only the button in column 2, row 1 of the text spread reacts. HandleMasterCell
            ' receives the input cell (1,1) next to the button and the current column number from
            ' SearchState, and clicks elsewhere do nothing.
            HandleMasterCell(XssStr1, 1, 1, SearchState.nTmpHed)
        End If

    End Sub

    '******************************************************************************************
    '*　[処理A-2]
    '*　　【処理説明】  決定ボタン押下時の処理
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*      Sub aSch_Ent() 入力された条件を条件検索構造体に格納する
    '******************************************************************************************
    Private Sub aSch_Ent()

        '████████████████████████████████████████
        '　決定ボタンクリックされた時の処理
        '████████████████████████████████████████
        Dim n2Sel As Integer = 0            '条件指定番号
        Dim m1Str As Decimal = 0            '数値変換１
        Dim m2Str As Decimal = 0            '数値変換２
        Dim q1Str As String = ""            '開始文字列
        Dim q2Str As String = ""            '終了文字列
        Dim bFix As Boolean = False         '格納確定
        ' Snapshot of SearchState taken before any field is reset. The Finally block assigns it
        ' back whenever storing does not finish.
        Dim oOld As SchStr = SearchState    '元の条件検索構造体

        '入力された文字列を条件検索構造体に格納し、処理区分を確定する
        With SearchState
            ' The Finally block also runs when a helper throws. In that case SearchState is put
            ' back and the exception continues to the caller without closing the form.
            Try
            ' These resets run before any check. When a branch below exits on missing input,
            ' the values saved above are put back, while the form stays open.
            .bTmpEnt = True     '処理決定
            .qTmpCon1 = ""      '検索条件１
            .qTmpCon2 = ""      '検索条件２
            .nTmpNbr = 0        '処理区分
            .qTmpConDsp = ""    '処理表示
            ' If the combo is left on its first item ("－", n2Sel 0), no branch writes anything.
            ' The result is then bTmpEnt True with empty conditions and nTmpNbr 0, which stores an
            ' empty condition.
            Select Case n2Knd
                '日付指定
                Case 2
                    ' The combo helper returns a one-based index, so subtracting 1 makes the first
                    ' item 0. For example, the default index 2 set in aSch_PrpXss gives n2Sel 1,
                    ' which is the range search.
                    n2Sel = nXss_GetCboIdx(DateSpread, 4, 1) - 1

                    Select Case n2Sel
                        Case 0          '－
                            'キャンセル
                        Case 1, 2       '日付指定
                            q1Str = qXss_GetTxt(DateSpread, 1, 1)  '文字列開始
                            q2Str = qXss_GetTxt(DateSpread, 3, 1)  '文字列終了
                            ' Both range ends are required for "inside range" and "outside range".
                            ' The message is followed by a cursor move to the first empty cell,
                            ' and the method returns before bFix is set.
                            If q1Str = "" Or q2Str = "" Then
                                q0Msg = "日付データの範囲を入力してください。"
                                q0Ttl = "■ 条件検索日付 ■"
                                n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

                                '日付欄1 空の場合
                                If q1Str = "" Then
                                    aXss_CelMve(DateSpread, 1, 1, True, False, False)    '開始へ
                                    Exit Sub
                                ElseIf q2Str = "" Then
                                    aXss_CelMve(DateSpread, 3, 1, True, False, False)    '日付欄2にフォーカス
                                    Exit Sub
                                End If
                            End If
                            ' The pair goes through a_SwapStr before being stored, so the stored
                            ' start and end are whatever this helper leaves in q1Str and q2Str.
                            Call a_SwapStr(True, q1Str, q2Str)
                            .qTmpCon1 = q1Str     '検索条件１
                            .qTmpCon2 = q2Str     '検索条件２
                            ' For example, n2Sel 1 gives 201 (between the two dates) and n2Sel 2
                            ' gives 202 (before the first or after the second). aSch_SetCon
                            ' reverses this with nTmpNbr − 200 + 1.
                            .nTmpNbr = 200 + n2Sel  '処理区分(201)-(202)
                            Select Case n2Sel
                                Case 1
                                    .qTmpConDsp = "「" + q1Str + "」～「" + q2Str + "」"
                                Case 2
                                    .qTmpConDsp = "「" + q1Str + "」以前及び「" + q2Str + "」以降"
                            End Select

                        ' The blank and not-blank choices ignore the date cells entirely and store
                        ' only the code, 203 or 204.
                        Case 3, 4      '空欄
                            .nTmpNbr = 200 + n2Sel  '処理区分(203)－(204)
                            Select Case n2Sel
                                Case 3
                                    .qTmpConDsp = "空欄"
                                Case 4
                                    .qTmpConDsp = "空欄以外"
                            End Select

                        ' Combo items from n2Sel 5 onward stand for single months. For example,
                        ' n2Sel 5 gives code 211 and "1月", and n2Sel 16 gives 222 and "12月". Codes
                        ' 205–210 are never produced here.
                        Case Else        '1月ｰ12月のみ検索
                            .nTmpNbr = 206 + n2Sel  '処理区分(211)-(222)
                            ' n2Sel minus 4 gives the month number, from 1 to 12.
                            .qTmpConDsp = (n2Sel - 4).ToString() & "月のみ検索"
                    End Select

                Case 3
                    ' The number spread keeps its condition combo in column 5, with the two values
                    ' in columns 1 and 3.
                    n2Sel = nXss_GetCboIdx(XssNum1, 5, 1) - 1   '検索条件種類一覧

                    Select Case n2Sel
                        Case 0          '－
                            'キャンセル

                        Case 1, 2       '数値指定
                            q1Str = qXss_GetTxt(XssNum1, 1, 1)  '文字列開始
                            q2Str = qXss_GetTxt(XssNum1, 3, 1)  '文字列終了
                            ' As with dates, both ends are required for the two range choices, and
                            ' the cursor moves to whichever cell is empty.
                            If q1Str = "" Or q2Str = "" Then
                                q0Msg = "数値データの範囲を入力してください。"
                                q0Ttl = "■ 条件検索数値 ■"
                                n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

                                If q1Str = "" Then
                                    aXss_CelMve(XssNum1, 1, 1, True, False, False)    '数値欄1にフォーカス
                                    Exit Sub
                                ElseIf q2Str = "" Then
                                    aXss_CelMve(XssNum1, 3, 1, True, False, False)    '数値欄2にフォーカス
                                    Exit Sub
                                End If
                            End If

                            ' Both texts are converted to Decimal so they can be ordered as
                            ' numbers rather than as text before being stored.
                            m1Str = j_Cchg(q1Str)                   '数値化
                            m2Str = j_Cchg(q2Str)                   '数値化

                            Call a_SwapDml(True, m1Str, m2Str)    '大小スワップ
                            ' The stored text comes from Decimal.ToString and not from the cell
                            ' text, so it carries no digit separators even when b2Cma shows them
                            ' in the cell.
                            .qTmpCon1 = m1Str.ToString()   '検索条件１(文字列変換)
                            .qTmpCon2 = m2Str.ToString()   '検索条件２(文字列変換)
                            ' n2Sel 1 gives 301 (from the first value up to the second, inclusive)
                            ' and n2Sel 2 gives 302 (below the first or above the second).
                            ' aSch_SetCon restores with nTmpNbr − 300 + 1.
                            .nTmpNbr = 300 + n2Sel              '検索表示(301)－(302)
                            Select Case n2Sel
                                Case 1
                                    .qTmpConDsp = "「" + .qTmpCon1 + "」以上「" + .qTmpCon2 + "」以下"
                                Case 2
                                    .qTmpConDsp = "「" + .qTmpCon1 + "」未満及び「" + .qTmpCon2 + "」より大きい数値"
                            End Select

                        ' Codes 303 and 304 match zero-or-blank and its opposite, and the value
                        ' cells are ignored.
                        Case 3, 4      'ゼロ／空欄
                            .nTmpNbr = 300 + n2Sel  '処理区分(303)－(304)
                            Select Case n2Sel
                                Case 3
                                    .qTmpConDsp = "ゼロ／空欄"
                                Case 4
                                    .qTmpConDsp = "ゼロ／空欄以外"
                            End Select
                    End Select

                Case 4
                    ' The choice is read from the label the buttons write into cell (3,1). When
                    ' the dialog opens with an earlier 401 or 402, aSch_SetCon has already written
                    ' the matching label.
                    Select Case qXss_GetTxt(CheckSpread, 3, 1)    '指定項目名称
                        Case c_Sch2_ChkOnn
                            .nTmpNbr = 401        '処理区分(401)
                            .qTmpConDsp = "チェックあり"
                        Case c_Sch2_ChkOff
                            .nTmpNbr = 402        '処理区分(402)
                            .qTmpConDsp = "チェックなし"
                        ' Nothing clicked, and no restored label, leaves the cell matching neither
                        ' constant. The user is asked to click a button and the earlier
                        ' SearchState is put back.
                        Case Else
                            q0Msg = "いずれかのボタンをクリックしてください。"
                            q0Ttl = "■ 条件検索チェック ■"
                            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                            Exit Sub
                    End Select

                    '文字指定(一括)
                Case 11
                    ' The bulk text spread has its combo in column 2 and the text in column 1.
                    n2Sel = nXss_GetCboIdx(XssStrX, 2, 1) - 1
                    Select Case n2Sel
                        Case 0          '－
                            'キャンセル
                        Case 1, 2       '文字含む/含まない
                            q1Str = qXss_GetTxt(XssStrX, 1, 1)  '文字列開始
                            If q1Str = "" Then
                                q0Msg = "条件検索文字を入力してください。"
                                q0Ttl = "■ 条件検索文字一括 ■"
                                n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                                aXss_CelMve(XssStrX, 1, 1, True, False, False)
                                Exit Sub
                            End If
                            .qTmpCon1 = q1Str     '検索条件１
                            ' Bulk text shares codes 101–104 with plain text, so the code alone
                            ' does not tell the two kinds apart. The kind comes from the column
                            ' number.
                            .nTmpNbr = 100 + n2Sel              '検索表示(101)-(102)
                            Select Case n2Sel
                                Case 1
                                    .qTmpConDsp = "「" + q1Str + "」を含む文字"
                                Case 2
                                    .qTmpConDsp = "「" + q1Str + "」を含まない文字"
                            End Select

                        Case 3, 4      '空欄
                            .nTmpNbr = 100 + n2Sel  '処理区分(103)-(104)
                            Select Case n2Sel
                                Case 3
                                    .qTmpConDsp = "空欄"
                                Case 4
                                    .qTmpConDsp = "空欄以外"
                            End Select
                    End Select

                    '日付指定(一括)
                Case 12
                    ' Bulk date also uses a combo in column 2. Only the first three items (n2Sel
                    ' 0–2) store anything, so any later item leaves nTmpNbr at 0.
                    n2Sel = nXss_GetCboIdx(BulkDateSpread, 2, 1) - 1
                    Select Case n2Sel
                        Case 0          '－
                            'キャンセル
                        Case 1, 2       '日付含む/含まない
                            q1Str = qXss_GetTxt(BulkDateSpread, 1, 1)  '文字列開始
                            If q1Str = "" Then
                                q0Msg = "日付データを入力してください。"
                                q0Ttl = "■ 条件検索日付一括 ■"
                                n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

                                aXss_CelMve(BulkDateSpread, 1, 1, True, False, False)
                                Exit Sub
                            End If
                            .qTmpCon1 = q1Str     '検索条件１
                            ' Bulk date stores the text codes 101 and 102, not a 2xx code.
                            ' aSch_SetCon's kind-12 branch restores only these two.
                            .nTmpNbr = 100 + n2Sel              '検索表示(101)－(102)
                            Select Case n2Sel
                                Case 1
                                    .qTmpConDsp = "「" + q1Str + "」を含む日付"
                                Case 2
                                    .qTmpConDsp = "「" + q1Str + "」を含まない日付"
                            End Select
                    End Select

                Case Else
                    ' The plain text spread has its combo in column 3. Column 2 holds the lookup
                    ' button handled by aSch_BtnMas.
                    n2Sel = nXss_GetCboIdx(XssStr1, 3, 1) - 1
                    Select Case n2Sel
                        Case 0          '－
                            'キャンセル
                        Case 1, 2       '文字含む/含まない
                            q1Str = qXss_GetTxt(XssStr1, 1, 1)  '文字列開始
                            If q1Str = "" Then
                                q0Msg = "条件検索文字を入力してください。"
                                q0Ttl = "■ 条件検索文字 ■"
                                n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                                aXss_CelMve(XssStr1, 1, 1, True, False, False)
                                Exit Sub
                            End If
                            .qTmpCon1 = q1Str     '検索条件１
                            ' n2Sel 1 gives 101 (contains) and n2Sel 2 gives 102 (does not
                            ' contain). Blank and not-blank below give 103 and 104.
                            .nTmpNbr = 100 + n2Sel              '検索表示(101)-(102)
                            Select Case n2Sel
                                Case 1
                                    .qTmpConDsp = "「" + q1Str + "」を含む文字"
                                Case 2
                                    .qTmpConDsp = "「" + q1Str + "」を含まない文字"
                            End Select

                        Case 3, 4      '空欄
                            .nTmpNbr = 100 + n2Sel  '処理区分(103)-(104)
                            Select Case n2Sel
                                Case 3
                                    .qTmpConDsp = "空欄"
                                Case 4
                                    .qTmpConDsp = "空欄以外"
                            End Select
                    End Select

            End Select
            ' Reached only when the chosen branch finishes without an Exit Sub, which is what
            ' marks the reset fields as final.
            bFix = True
            Finally
                ' Every early return for missing input leaves bFix False, so the snapshot replaces
                ' the half-reset SearchState. Me.Close below is skipped on those paths.
                If Not bFix Then SearchState = oOld
            End Try
        End With
        '████████████████████████████████████████
        'フォーム処理
        '████████████████████████████████████████
        'フォームをクローズする
        Me.Close()

    End Sub
    '******************************************************************************************
    '*　[処理A－3－0]
    '*　　【処理説明】  条件検索指定条件検索文字の大きさによって検索項目を表示する
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*      Sub aSch_Prp()                             専用スプレッドのプロパティを設定する
    '*      Sub aSch_PrpXss()                          スプレッドのプロパティ設定
    '******************************************************************************************
    Private Sub aSch_Prp()

        '████████████████████████████████████████
        '　ヘッダー初期処理
        '████████████████████████████████████████
        'フォームの移設、リサイズ、タイトル表題日付の設定
        ApplyFormStyle(Me, StatusLabel, c_Sch2_FrmTtl, c_Sch2_FrmMsg)

        '簡易説明ツールチップ設定
        a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        '████████████████████████████████████████
        'メイン処理
        '████████████████████████████████████████
        '処理対象項目の設定
        Select Case n2Knd
            ' Each kind maps to exactly one spread and one prompt line. The Case Else text spread
            ' also covers kind 1.
            Case 2      '日付
                o2Xss = DateSpread

                PromptLabel.Text = "検索したい日付の範囲と、条件を指定してください。"

            Case 3      '数値
                o2Xss = XssNum1

                PromptLabel.Text = "検索したい数値の範囲と、条件を指定してください。"

            Case 4      'チェック
                o2Xss = CheckSpread

                PromptLabel.Text = "チェックありか チェックなしの いずれかを指定してください。"

            Case 11     '文字一括
                o2Xss = XssStrX

                PromptLabel.Text = "検索したい文字を入力し、条件を指定してください。"

            Case 12     '日付一括
                o2Xss = BulkDateSpread

                PromptLabel.Text = "検索したい日付と、条件を指定してください。"

            Case Else
                o2Xss = XssStr1

                PromptLabel.Text = "検索したい文字を入力し、条件を指定してください。"

        End Select

        ' Must run after o2Xss is assigned, because every call inside uses it.
        aSch_PrpXss()

        'フォームの高さ設定
        Me.Height = 195

    End Sub
    '******************************************************************************************
    '*　[処理A－3－2]
    '*　　【処理説明】  条件検索専用プロパティ設定 
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*      Sub aSch_PrpXss()  スプレッドのプロパティ設定
    '******************************************************************************************
    Private Sub aSch_PrpXss()

        '████████████████████████████████████████
        '　スプレッド初期処理
        '████████████████████████████████████████
        '初期設定
        Call aXss_Ini(o2Xss, 1,
                      True, True, True,
                       False, False, False, False, True, True)

        'クリアー
        Call ApplySpreadColors(o2Xss, 1, 1)

        '見出し書き込み
        Call aXss_SetHedRow(o2Xss, 1, q2Hed)

        '縮小位置
        Select Case n2Knd
            ' Any kind other than plain text moves its spread up to XssStr1's Top, so whichever
            ' spread is shown sits in the same place.
            Case Is <> 1      '文字以外
                '初期表示用条件検索文字欄と同じ高さ位置にする
                o2Xss.Top = XssStr1.Top
        End Select

        'フィールド毎の型の設定
        Select Case n2Knd
            ' The date layout has the start date in column 1, a label in column 2, the end date in
            ' column 3 and the condition combo in column 4. aSch_Ent and aSch_SetCon use these
            ' same cells.
            Case 2      '日付
                'データフォーマット
                Call aXss_FmtDte(o2Xss, 1, 1, True, True)
                Call aXss_FmtDte(o2Xss, 3, 1, True, True)
                'キャプション設定
                Call aXss_FmtLbl(o2Xss, 2, 1, True, False, Nothing)
                '条件選択
                Call aXss_SetCboIdx(o2Xss, 4, 1, 2)

            Case 3   '数値
                'データフォーマット
                Call aXss_FmtNum(o2Xss, 1, 1, b2Cma, True, True, False, n2Kta, True, 0, 0, True)
                Call aXss_FmtNum(o2Xss, 3, 1, b2Cma, True, True, False, n2Kta, True, 0, 0, True)
                'キャプション設定
                Call aXss_FmtLbl(o2Xss, 2, 1, True, False, Nothing)
                Call aXss_FmtLbl(o2Xss, 4, 1, True, False, Nothing)
                '条件選択
                Call aXss_SetCboIdx(o2Xss, 5, 1, 2)

            ' Only the label cell (3,1) is formatted here. It is where the check buttons write
            ' their text.
            Case 4     'チェック
                'キャプション設定
                Call aXss_FmtLbl(o2Xss, 3, 1, True, False, Nothing)

            Case 11      '文字一括
                'データフォーマット
                Call aXss_FmtTxt(o2Xss, 1, 1, b2Ime, 60, False, "", False, False)
                '条件選択
                Call aXss_SetCboIdx(o2Xss, 2, 1, 2)

            Case 12      '日付一括
                'データフォーマット
                Call aXss_FmtDte(o2Xss, 1, 1, True, True)
                '条件選択
                Call aXss_SetCboIdx(o2Xss, 2, 1, 2)

            ' The plain text layout has text in column 1 and the combo in column 3, with the
            ' lookup button column between them.
            Case Else                   '文字

                'データフォーマット
                Call aXss_FmtTxt(o2Xss, 1, 1, b2Ime, 60, False, "", False, False)
                '条件選択
                Call aXss_SetCboIdx(o2Xss, 3, 1, 2)

        End Select

        '表示
        o2Xss.Visible = True

    End Sub

    '******************************************************************************************
    '*　[処理C]
    '*　　【処理説明】  格納してある設定値の再セット（検索指定変更時利用）
    '*
    '*  　【関数一覧】  
    '*　　戻り値 なし
    '*    Sub aSch_SetCon() 現在の検索条件を設定する
    '******************************************************************************************
    Private Sub aSch_SetCon()
        ' Reverses aSch_Ent for the current kind. Cell texts are always copied from qTmpCon1 and
        ' qTmpCon2, even when they are empty. A code outside the kind's range leaves the combo at
        ' the default set in aSch_PrpXss.
        With SearchState
            Select Case n2Knd
                Case 2 '日付
                    '条件セット
                    Call aXss_SetTxt(DateSpread, 1, 1, .qTmpCon1)
                    Call aXss_SetTxt(DateSpread, 3, 1, .qTmpCon2)

                    '選択条件現在の選択条件をセットする
                    Select Case .nTmpNbr
                        Case 201 To 204 '範囲内範囲外空白空白以外
                            ' For example, 203 (blank) gives 203 − 200 + 1 = 4, which aSch_Ent
                            ' reads back as n2Sel 3.
                            Call aXss_SetCboIdx(DateSpread, 4, 1, .nTmpNbr - 200 + 1)
                        Case 211 To 222 '1月ｰ12月の検索
                            ' The month codes shift by 5. For example, 211 gives 211 − 205 = 6,
                            ' which aSch_Ent reads as n2Sel 5, meaning January.
                            Call aXss_SetCboIdx(DateSpread, 4, 1, .nTmpNbr - 200 - 5)
                    End Select

                Case 3 '数値
                    '条件セット
                    Call aXss_SetTxt(XssNum1, 1, 1, .qTmpCon1)
                    Call aXss_SetTxt(XssNum1, 3, 1, .qTmpCon2)

                    '選択条件現在の選択条件をセットする
                    Select Case .nTmpNbr
                        Case 301 To 304 '以上以下 未満より大きい数値 0/空白0/空白以外
                            ' For example, 302 gives index 3, which aSch_Ent reads as n2Sel 2.
                            Call aXss_SetCboIdx(XssNum1, 5, 1, .nTmpNbr - 300 + 1)
                    End Select
                Case 4     'チェック
                    '現在の選択条件をセットする
                    Select Case .nTmpNbr
                        Case 401     'チェックあり
                            ' Writing the label restores the earlier choice, so pressing OK
                            ' without clicking keeps 401.
                            Call aXss_SetTxt(CheckSpread, 3, 1, c_Sch2_ChkOnn)

                        Case 402     'チェックなし
                            Call aXss_SetTxt(CheckSpread, 3, 1, c_Sch2_ChkOff)
                    End Select

                Case 11       '文字一括
                    Call aXss_SetTxt(XssStrX, 1, 1, .qTmpCon1)

                    '現在の選択条件をセットする
                    Select Case .nTmpNbr
                        Case 101 To 104 '文字を含む含まない/空白空白以外
                            ' For example, 101 gives index 2 (contains) and 104 gives index 5 (not
                            ' blank).
                            Call aXss_SetCboIdx(XssStrX, 2, 1, .nTmpNbr - 100 + 1)

                    End Select

                Case 12 '日付一括
                    Call aXss_SetTxt(BulkDateSpread, 1, 1, .qTmpCon1)

                    '現在の選択条件をセットする
                    Select Case .nTmpNbr      '日付
                        Case 101 To 102 '含む含まない
                            ' Only codes 101 and 102 are restored, matching the two choices
                            ' aSch_Ent stores for bulk dates.
                            Call aXss_SetCboIdx(BulkDateSpread, 2, 1, .nTmpNbr - 100 + 1)

                    End Select

                Case Else       '文字（条件検索文字）

                    '条件セット
                    Call aXss_SetTxt(XssStr1, 1, 1, .qTmpCon1)

                    '選択するコンボから現在の選択条件をセットする
                    Select Case .nTmpNbr
                        Case 101 To 104   '文字を含む含まない/空白空白以外
                            ' Same mapping as for bulk text. Codes from other kinds, such as 2xx,
                            ' leave the default combo choice in place.
                            Call aXss_SetCboIdx(XssStr1, 3, 1, .nTmpNbr - 100 + 1)

                    End Select

            End Select
        End With

    End Sub

    Private Sub oDataModel1_Changed(sender As Object, e As Model.SheetDataModelEventArgs) Handles oDataModel1.Changed

    End Sub

    Private Sub oDataModel2_Changed(sender As Object, e As Model.SheetDataModelEventArgs) Handles oDataModel2.Changed

    End Sub

End Class
