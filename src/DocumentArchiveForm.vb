' Manages a folder of electronically stored book documents: the user sets filters in
' CriteriaSpread, aEle_Fnd lists the matching files into FileSpread, and row buttons either open a
' file or move it in and out of a "del" subfolder instead of physically deleting it. Filtering
' reads tokens from the file name split on underscores: an eight-digit date, an amount ending in
' 円, a document type and free text. Deleted files carry an 18-character prefix built by
' qEle_DelDtx, which aEle_Fnd, aEle_DelDteTme and aEle_BtnRev cut at fixed positions, so those
' four must stay in step. The fields n2KndFil, q2FolEle and q2FolDel are set by each search and
' read later by the row buttons and sorting. The shared flag b0Evt keeps criteria-model change
' handling off from Load until the end of Shown.
Option Explicit On

Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

''' <summary>
''' Both grids are addressed through helpers as (column, row) with 1-based numbers, while Spread's
''' own event arguments and SetText calls are zero-based, hence the +1 and -1 adjustments throughout
''' the class.
''' </summary>
Public Class DocumentArchiveForm
    '*************************************************************************************************
    '　処理概要：電子帳簿保存管理
    '　戻　り値：
    '*************************************************************************************************

    '
    ' 定数宣言
    '
    Const z2FrmTtl As String = "電子帳簿保存管理"
    ''' <summary>
    ''' Appears in StatusLabel through ApplyFormStyle at startup and is put back at the end of every
    ''' aEle_Fnd, replacing the wait message shown during a search.
    ''' </summary>
    Const z2FrmMsg As String = "　電子帳簿保存処理してください。"
    ''' <summary>
    ''' Both minimums go into MinimumSize in aEle_Prp, so the form, which starts at 95 percent of
    ''' the screen height, cannot be resized below these values.
    ''' </summary>
    Const z2FrmMinHei As Integer = 640
    Const z2FrmMinWid As Integer = 740
    ''' <summary>
    ''' FileSpread column numbers, 1-based for the qXss_GetTxt and aXss_Srt helpers; direct SetText
    ''' calls subtract 1, so column 1 becomes Spread index 0.
    ''' </summary>
    Const z2ColNme As Integer = 1      '名前
    Const z2ColDtx As Integer = 2      '日時
    Const z2ColPxF As Integer = 3      'パスファイル
    ''' <summary>
    ''' The button caption in this column is set on each search, 削除 for normal files and 復帰 for
    ''' deleted ones, but aEle_Btn2 decides the action from n2KndFil, not from the caption.
    ''' </summary>
    Const z2ColBtn1 As Integer = 4     '削除ボタン（復帰ボタン）
    Const z2ColBtn2 As Integer = 5     '表示ボタン

    ''' <summary>
    ''' Set by aEle_Fnd from criteria row 7, where only the exact text 削除ファイル gives 2 and anything
    ''' else gives 1. It stays 0 until the first search, and aEle_Btn2 and aEle_Srt treat 0 like 1
    ''' through their Case Else branches.
    ''' </summary>
    Dim n2KndFil As Integer = 0        '1:通常ファイル, 2:削除ファイル
    ''' <summary>
    ''' Rebuilt on each search as q2FolEle plus "del\"; aEle_BtnDel moves files into it and aEle_Fnd
    ''' lists it when n2KndFil is 2.
    ''' </summary>
    Dim q2FolDel As String = ""        '削除ファイル用delフォルダー
    ''' <summary>
    ''' Holds the folder from criteria row 1 as it stood at the last search, passed through
    ''' q_AddYen; aEle_BtnRev restores into it, so editing row 1 afterwards does not change where
    ''' restores go until the next search.
    ''' </summary>
    Dim q2FolEle As String = ""        '電子帳簿保存フォルダー

    '
    ' フォーム定義領域
    '
    Private WithEvents oDataModel1 As DefaultSheetDataModel   'モデル（キー操作検知用）


    ''' <summary>
    ''' Runs before the form is shown: clears b0Evt so that data-model changes made during setup are
    ''' ignored by oDataModel1_Changed, binds oDataModel1 to CriteriaSpread's data model, and
    ''' applies layout and cell formats through aEle_Prp. Values are filled in later, by ele1_Shown.
    ''' </summary>
    Private Sub ele1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '****************************************************
        '　処理概要：フォームのロード処理
        '　戻　り値：
        '****************************************************

        b0Evt = False

        'モデル
        oDataModel1 = CType(CriteriaSpread.ActiveSheet.Models.Data, DefaultSheetDataModel)    'モデル  

        '非表示
        Call a_FrmHid(Me, True)

        'プロパティー設定
        Call aEle_Prp()
        Return
    End Sub

    ''' <summary>
    ''' Fills the criteria through aEle_SetCon, which may also run a search, then focuses the search
    ''' button, centers the form and resets the cursor.
    ''' </summary>
    Private Sub ele1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '****************************************************
        '　処理概要：フォームの表示時処理
        '　戻　り値：
        '****************************************************

        'コントロール値設定
        Call aEle_SetCon()

        BtnFnd1.Focus()

        'フォーム・コントロールセンタリング
        Call a_FrmCtr(Me, False)

        Me.Cursor = Cursors.Default

        ' Enabled only now, after aEle_SetCon has written its defaults, so those writes do not
        ' reach aXss_DelCpyPst through oDataModel1_Changed.
        b0Evt = True
        Return
    End Sub


    Private Sub BtnClo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClo1.Click
        '****************************************************
        '　処理概要：閉じるボタン押下時
        '　戻　り値：
        '****************************************************
        Me.Close()
        Return
    End Sub

    Private Sub BtnCls1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCls1.Click
        '****************************************************
        '　処理概要：クリアボタン押下時
        '　戻　り値：
        '****************************************************
        Call aEle_Cls()
        Return
    End Sub

    Private Sub BtnFnd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnd1.Click
        '****************************************************
        '　処理概要：検索押下時
        '　戻　り値：
        '****************************************************
        Call aEle_Fnd()
        Return
    End Sub

    Private Sub BtnHlp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        '****************************************************
        '　処理概要：ヘルプボタン押下時
        '　戻　り値：
        '****************************************************
        Call ShowHelp(Me, "ele1")
        Return
    End Sub

    ''' <summary>
    ''' The four sort buttons map to aEle_Srt kinds 1 to 4: name ascending, name descending, date
    ''' ascending, date descending.
    ''' </summary>
    Private Sub BtnSrt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSrt1.Click
        '****************************************************
        '　処理概要：ファイル名昇順ボタン押下時
        '　戻　り値：
        '****************************************************
        Call aEle_Srt(1)
        Return
    End Sub

    Private Sub BtnSrt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSrt2.Click
        '****************************************************
        '　処理概要：ファイル名降順ボタン押下時
        '　戻　り値：
        '****************************************************
        Call aEle_Srt(2)
        Return
    End Sub

    Private Sub BtnSrt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSrt3.Click
        '****************************************************
        '　処理概要：日時昇順ボタン押下時
        '　戻　り値：
        '****************************************************
        Call aEle_Srt(3)
        Return
    End Sub

    Private Sub BtnSrt4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSrt4.Click
        '****************************************************
        '　処理概要：日時降順ボタン押下時
        '　戻　り値：
        '****************************************************
        Call aEle_Srt(4)
        Return
    End Sub


    ''' <summary>
    ''' Spread reports a zero-based column and row; adding 1 gives the 1-based numbers that
    ''' aEle_Btn1 expects, so a click on column index 3 of the first row arrives as column 4, row 1.
    ''' </summary>
    Private Sub XssEle0_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles CriteriaSpread.ButtonClicked
        '****************************************************
        '　処理概要：ボタン押下時
        '　戻　り値：
        '****************************************************
        With e
            Call aEle_Btn1(.Column + 1, .Row + 1)
        End With
        Return
    End Sub

    Private Sub XssEle0_ColumnWidthChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles CriteriaSpread.ColumnWidthChanged
        '****************************************************
        '　処理概要：列幅調整
        '　戻り値　：
        '****************************************************
        Call aXss_ColWidAdj(CriteriaSpread)
        Return
    End Sub

    ''' <summary>
    ''' Detaches the KeyDown handler added in XssEle0_EditModeOn, keeping each AddHandler paired
    ''' with one RemoveHandler so subscriptions do not pile up on a reused editing control.
    ''' </summary>
    Private Sub XssEle0_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles CriteriaSpread.EditModeOff
        '****************************************************
        '　処理概要：【CriteriaSpread】編集モードOFF時
        '　戻　り値：
        '****************************************************
        RemoveHandler CriteriaSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
        Return
    End Sub

    ''' <summary>
    ''' Routes keys typed in the in-cell editor to aXss_EdtKeyDwn for as long as the cell stays in
    ''' edit mode.
    ''' </summary>
    Private Sub XssEle0_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles CriteriaSpread.EditModeOn
        '****************************************************
        '　処理概要：【CriteriaSpread】編集モードON時
        '　戻　り値：
        '****************************************************
        AddHandler CriteriaSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
        Return
    End Sub

    ''' <summary>
    ''' Cancels the sub-editor when the active cell is a TextCellType or a GcTextBoxCellType; cells
    ''' of any other type open theirs normally.
    ''' </summary>
    Private Sub XssEle0_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles CriteriaSpread.SubEditorOpening
        '****************************************************
        '　処理概要：【CriteriaSpread】編集コントロールOPEN前
        '　戻　り値：
        '****************************************************

        With CriteriaSpread.ActiveSheet

            '文字列系の場合
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is TextCellType Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                'OPENキャンセル
                e.Cancel = True
            End If

        End With
        Return
    End Sub


    ''' <summary>
    ''' Same zero-to-one-based conversion as for CriteriaSpread, handing the clicked FileSpread cell
    ''' to aEle_Btn2.
    ''' </summary>
    Private Sub XssEle1_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FileSpread.ButtonClicked
        '****************************************************
        '　処理概要：ボタン押下時
        '　戻　り値：
        '****************************************************
        With e
            Call aEle_Btn2(.Column + 1, .Row + 1)
        End With
        Return
    End Sub

    Private Sub XssEle1_ColumnWidthChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles FileSpread.ColumnWidthChanged
        '****************************************************
        '　処理概要：列幅調整
        '　戻り値　：
        '****************************************************
        Call aXss_ColWidAdj(FileSpread)
        Return
    End Sub

    ''' <summary>
    ''' Same pairing as for CriteriaSpread: the handler added in XssEle1_EditModeOn is removed here
    ''' when editing ends.
    ''' </summary>
    Private Sub XssEle1_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileSpread.EditModeOff
        '****************************************************
        '　処理概要：【FileSpread】編集モードOFF時
        '　戻　り値：
        '****************************************************
        RemoveHandler FileSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
        Return
    End Sub

    Private Sub XssEle1_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileSpread.EditModeOn
        '****************************************************
        '　処理概要：【FileSpread】編集モードON時
        '　戻　り値：
        '****************************************************
        AddHandler FileSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
        Return
    End Sub

    ''' <summary>
    ''' Gives the preview window the icon of CachedAaa1Dialog and opens it maximized; Spread itself
    ''' produces the preview content.
    ''' </summary>
    Private Sub XssEle1_PrintPreviewShowing(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.PrintPreviewShowingEventArgs) Handles FileSpread.PrintPreviewShowing
        '****************************************************
        '　処理概要：印刷プレビュー表示前
        '　戻　り値：
        '****************************************************

        With e.PreviewDialog

            'アイコン
            .Icon = CachedAaa1Dialog.Icon

            '最大化
            .WindowState = FormWindowState.Maximized

        End With
        Return
    End Sub


    ''' <summary>
    ''' Handles buttons in CriteriaSpread and acts only on row 1, the folder row. Column 4 asks for
    ''' a folder, starting from the current text in column 1, and writes the choice back to column
    ''' 1; column 6 opens the folder now in column 1 in Explorer. Other rows and columns do nothing.
    ''' </summary>
    Private Sub aEle_Btn1(ByVal nCol As Integer, ByVal nRow As Integer)
        '****************************************************
        '　処理概要：ボタンクリック処理
        '　戻り値　：
        '****************************************************

        ''
        '' 変数宣言
        ''
        Dim q_PthFol As String = ""        'パスフォルダ


        '
        With CriteriaSpread

            '検索対象フォルダー確認
            If nRow = 1 Then

                Select Case nCol
                    Case 4                                  'フォルダー
                        q0Msg = "電子帳簿保存フォルダーを指定してください。"
                        'フォルダー指定
                        q_PthFol = q_FolRef(q0Msg, qXss_GetTxt(CriteriaSpread, 1, nRow), False)
                        ' A blank or all-space result from q_FolRef leaves the folder text in
                        ' column 1 unchanged.
                        If q_PthFol.TrimEnd = "" Then
                            Exit Sub
                        End If
                        Call aXss_SetTxt(CriteriaSpread, 1, nRow, q_PthFol)
                        Exit Sub
                    ' Reads whatever column 1 holds now, which may differ from q2FolEle if the
                    ' text was edited after the last search.
                    Case 6                                  'フォルダーを開く
                        q_PthFol = qXss_GetTxt(CriteriaSpread, 1, nRow)
                        System.Diagnostics.Process.Start("EXPLORER.EXE", "/e, " & AppState.q9Pth(q_PthFol))    'フォルダー開き
                End Select

            End If


        End With
        Return
    End Sub

    ''' <summary>
    ''' Handles FileSpread row buttons. It reads the full path from column 3 of the clicked row and
    ''' checks it with b_Dir1 first; column 4 then moves the file to or from the del folder
    ''' depending on n2KndFil, and column 5 opens it through MessageBoxHelper.aUrl_Opn. After a
    ''' successful check, clicks in other columns do nothing.
    ''' </summary>
    Private Sub aEle_Btn2(ByVal nCol As Integer, ByVal nRow As Integer)
        '****************************************************
        '　処理概要：ボタンクリック処理
        '　戻り値　：
        '****************************************************

        ''
        '' 変数宣言
        ''
        Dim b_TypDir As Boolean = False        'True:ファイル存在, False:なし
        Dim q_PthFil As String = ""            'パスファイル

        '
        With FileSpread
            q_PthFil = qXss_GetTxt(FileSpread, z2ColPxF, nRow)

            ' b_TypDir starts False, and the not-found message below appears whenever it is still
            ' False after this check, so a missing file is reported instead of acted on.
            If b_Dir1(q_PthFil, b_TypDir, 0, "") Then
                If b_TypDir Then
                    '対象有り
                    Select Case nCol
                        Case 4                         '削除／復帰ボタン
                            ' Uses the kind listed by the last search: 2 means the rows come from
                            ' the del folder, so the button restores; 1, or 0 before any search,
                            ' deletes.
                            Select Case n2KndFil
                                Case 2
                                    Call aEle_BtnRev(nRow, q_PthFil)
                                Case Else
                                    Call aEle_BtnDel(nRow, q_PthFil)
                            End Select
                        Case 5                         '表示ボタン
                            Try
                                MessageBoxHelper.aUrl_Opn(q_PthFil)
                            Catch ex As Exception
                                ' The number and description are read from Err, which Visual Basic
                                ' fills in when the Catch block is entered, and are shown to the
                                ' user.
                                With Err()
                                    q0Msg = "ファイル表示エラーです。" & vbCrLf & vbCrLf _
                                    & "　＜ご不便をおかけして申し訳ございません＞" & vbCrLf & vbCrLf _
                                    & "エラー内容(" & .Number.ToString & ")： " & .Description & vbCrLf & vbCrLf _
                                    & "エラー内容をご確認ください。"
                                    q0Ttl = "■ ファイル表示エラー ■"
                                    n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
                                End With
                            End Try
                    End Select
                End If
            End If

            ' Checked for every click on the row, so a click in any column on a row whose file is
            ' gone reports the missing file.
            If b_TypDir = False Then
                q0Msg = "ファイルが存在しません。"
                q0Ttl = "■ ファイル非存在 ■"
                n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
            End If

        End With
        Return
    End Sub

    ''' <summary>
    ''' Soft delete: after confirmation, the file is moved into q2FolDel under a name that starts
    ''' with the deletion timestamp, and its row is removed from FileSpread. A failure to split or
    ''' move the path jumps to Err_Prc with the helper's code and message. If the user declines,
    ''' nothing is done and e_Exe stays False.
    ''' </summary>
    Private Sub aEle_BtnDel(ByVal nRow As Integer, ByVal qPthFil As String)
        '****************************************************
        '　処理概要：ボタンクリック処理
        '　戻り値　：
        '****************************************************

        ''
        '' 変数宣言
        ''
        Dim e_Exe As Boolean = False      'エラー有無
        Dim n_Rcd As Integer = 0          'エラーコード
        Dim q_DtxDel As String = ""       '削除ファイルのタイムスタンプ。
        Dim q_PthFilNex As String = ""    '移動後のファイル
        Dim q_Nme As String = ""          'ファイル名
        Dim q_Fil As String = ""          'ファイル部
        Dim q_Msg As String = ""          'エラーメッセージ


        q0Msg = "ファイル「" & qXss_GetTxt(FileSpread, z2ColNme, nRow) _
        & "」を削除します。" & vbCrLf _
        & "（電帳法を考慮し、物理的に削除しません）" & vbCrLf & vbCrLf _
        & "削除してよろしいですか？"
        q0Ttl = "■ ファイル削除 ■"

        ' Only a reply of 1 from n_MsgBox goes on; any other value leaves both the file and the
        ' grid untouched.
        If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then

            'ファイル分解
            If b_FilDiv(qPthFil, q_Nme, q_Fil, "", "", n_Rcd, q_Msg) = False Then
                ' Nothing has been moved yet at this point, so the error report is the only effect
                ' of a failed split.
                e_Exe = True
                GoTo Err_Prc
            End If

            '移動後のファイル名生成
            q_DtxDel = qEle_DelDtx()
            ' The new path is q2FolDel, then the 18-character prefix, then the third output of
            ' b_FilDiv. For a move at 07:05:09 the prefix is @, 削除, the eight-digit date, 070509
            ' and a closing @.
            q_PthFilNex = q2FolDel & q_DtxDel & q_Fil


            'ファイル移動
            If b_FilMve(qPthFil, q_PthFilNex, n_Rcd, q_Msg) = False Then
                ' The row removal below only runs after a successful move, so after a failed move
                ' the grid still shows the file where it was.
                e_Exe = True
                GoTo Err_Prc
            End If

            'スプレットシート更新（行削除）
            Call aXss_RowEdt(FileSpread, "del", nRow, 1, Nothing)
        End If

' Reached by falling through after success or cancellation and by GoTo on failure; e_Exe alone
' decides whether the error box appears.
Err_Prc:
        If e_Exe Then
            q0Msg = "ファイル削除エラーです。" & vbCrLf & vbCrLf _
            & "　＜ご不便をおかけして申し訳ございません＞" & vbCrLf & vbCrLf _
            & "エラー内容(" & n_Rcd.ToString & ")： " & q_Msg & vbCrLf & vbCrLf _
            & "エラー内容をご確認ください。"
            q0Ttl = "■ ファイル削除エラー ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
        End If

        Return
    End Sub

    ''' <summary>
    ''' Reverse of aEle_BtnDel. After confirmation, it moves a file from the del folder back to
    ''' q2FolEle, dropping the first 18 characters of its name (the deletion prefix), and removes
    ''' its row. Here b_FilDiv's second and third outputs go into q_Fil and q_Nme, the opposite
    ''' order from aEle_BtnDel, and q_Nme, the third output, is the name that gets trimmed. Example:
    ''' a 28-character name keeps characters 19 to 28, which is 28 - 18 = 10 characters.
    ''' </summary>
    Private Sub aEle_BtnRev(ByVal nRow As Integer, ByVal qPthFil As String)
        '****************************************************
        '　処理概要：ボタンクリック処理
        '　戻り値　：
        '****************************************************

        ''
        '' 変数宣言
        ''
        Dim e_Exe As Boolean = False      'エラー有無
        Dim n_Rcd As Integer = 0          'エラーコード
        Dim q_Msg As String = ""          'エラーメッセージ
        Dim q_Nme As String = ""          'ファイル名
        Dim q_Fil As String = ""          'ファイル部
        Dim q_PthFilNex As String = ""    '更新後ファイル名


        q0Msg = "ファイル「" & qXss_GetTxt(FileSpread, z2ColNme, nRow) _
        & "」を復帰（削除から回帰）します。" & vbCrLf _
        & "復帰してよろしいですか？"
        q0Ttl = "■ ファイル復帰 ■"

        ' As in aEle_BtnDel, only a reply of 1 goes on; otherwise control falls through to Err_Prc
        ' with nothing done.
        If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then
            'ファイル分解
            If b_FilDiv(qPthFil, q_Fil, q_Nme, "", "", n_Rcd, q_Msg) = False Then
                e_Exe = True
                GoTo Err_Prc
            End If

            '削除タイムスタンプを除いて復帰後のファイル名生成
            q_PthFilNex = q2FolEle & q_StrMid(q_Nme, 19, q_Nme.Length - 18, 0)

            'ファイル移動
            If b_FilMve(qPthFil, q_PthFilNex, n_Rcd, q_Msg) = False Then
                ' A failed move leaves the file in the del folder and its row in the grid.
                e_Exe = True
                GoTo Err_Prc
            End If

            'スプレットシート更新（行削除）
            Call aXss_RowEdt(FileSpread, "del", nRow, 1, Nothing)
        End If

' Shared exit for success, cancellation and failure; the message box appears only when e_Exe was
' set.
Err_Prc:
        If e_Exe Then
            q0Msg = "ファイル復帰エラーです。" & vbCrLf & vbCrLf _
            & "　＜ご不便をおかけして申し訳ございません＞" & vbCrLf & vbCrLf _
            & "エラー内容(" & n_Rcd.ToString & ")： " & q_Msg & vbCrLf & vbCrLf _
            & "エラー内容をご確認ください。"
            q0Ttl = "■ ファイル復帰エラー ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
        End If

        Return
    End Sub

    ''' <summary>
    ''' After confirmation, resets the filter rows: the start date becomes January 1 of the previous
    ''' year (run in year N, the start date becomes N-1/01/01), the other text rows become blank, 書類
    ''' becomes ＜指定なし＞ and the kind becomes 通常ファイル. Row 1 (the folder) and the result grid are left
    ''' as they are, and no search runs until 検索 is pressed.
    ''' </summary>
    Private Sub aEle_Cls()
        '****************************************************
        '　処理概要：クリア押下時
        '　戻　り値：
        '****************************************************

        ''
        '' 変数宣言
        ''
        Dim q_DteFutD As String = ""    'デフォルト開始日付（前年の1月1日）


        'Set
        q_DteFutD = (Now().Year - 1).ToString & "/01/01"        '前年の1月1日

        q0Msg = "指定条件（日付～検索文字）データをクリアします。" & vbCrLf & vbCrLf _
        & "よろしいですか？"
        q0Ttl = "■ 指定クリア ■"

        If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then

            '画面クリア
            Call aXss_SetTxt(CriteriaSpread, 1, 2, q_DteFutD)    '日付開始
            Call aXss_SetTxt(CriteriaSpread, 3, 2, "")           '日付終了
            Call aXss_SetTxt(CriteriaSpread, 1, 3, "")           '名前
            Call aXss_SetTxt(CriteriaSpread, 1, 4, "")           '金額開始
            Call aXss_SetTxt(CriteriaSpread, 3, 4, "")           '金額終了
            Call aXss_SetTxt(CriteriaSpread, 1, 5, "＜指定なし＞")   '書類
            Call aXss_SetTxt(CriteriaSpread, 1, 6, "")           '検索文字
            Call aXss_SetTxt(CriteriaSpread, 1, 7, "通常ファイル")   '通常／削除ファイル

        End If

        Return
    End Sub

    ''' <summary>
    ''' Turns a deletion prefix back into a display date and time. Characters 4 to 11 are the
    ''' eight-digit date and characters 12 to 17 the six-digit time, matching the layout qEle_DelDtx
    ''' writes (@ at 1, 削除 at 2 to 3, @ at 18). Each slice goes through n_Cchg before q_Dte or q_Tme
    ''' formats it.
    ''' </summary>
    Private Sub aEle_DelDteTme(ByVal qDtxDel As String, ByRef qRetDte As String, ByRef qRetTme As String)
        '****************************************************
        '　処理概要：削除ファイル用
        '　戻　り値：
        '****************************************************
        '
        qRetDte = q_Dte(n_Cchg(q_StrMid(qDtxDel, 4, 8, 0)), False, 11)
        qRetTme = q_Tme(n_Cchg(q_StrMid(qDtxDel, 12, 6, 0)))
        Return
    End Sub

    ''' <summary>
    ''' Runs a search. It reads the criteria rows and fixes q2FolEle, q2FolDel and n2KndFil for the
    ''' later button and sort handlers. It then makes sure the del folder exists, lists the chosen
    ''' folder with n_FolFilA, and writes into FileSpread only the files that pass bEle_Flt1 or
    ''' bEle_Flt2, ending sorted by name ascending. A listing error (-1), an empty folder, or a
    ''' listing in which no file passes all leave the grid empty and show a message.
    ''' </summary>
    Private Sub aEle_Fnd()
        '****************************************************
        '　処理概要：フォルダー・ファイル検索
        '　戻　り値：
        '****************************************************

        ''
        '' 変数宣言
        ''
        'フォルダー・ファイル検索用変数
        Dim n_Rcd As Integer = 0                      'エラーコード
        Dim n_FilCnt As Integer = 0                   '対象ファイルカウント
        'フィルター項目用変数
        Dim n_Dte1 As Integer = 0                     '開始日付
        Dim n_Dte2 As Integer = 0                     '終了日付
        Dim n_RowCntS As Integer = 0                  'ボタン設定行カウント
        Dim n_RowCntD As Integer = 0                  '表示行カウント
        Dim n_Cnt1 As Integer = 0                     'ファイルカウント
        Dim j_Mny1 As Decimal = 0                     '開始金額
        Dim j_Mny2 As Decimal = 0                     '終了金額
        'データ設定用
        Dim q_Dte As String = ""                      '日付
        Dim q_DtxDel As String = ""                   '削除タイムスタンプ
        Dim z_Msg As String = ""                      'エラーメッセージ
        Dim q_FilNme As String = ""                   'ファイル名
        Dim q_Tme As String = ""                      '時刻

        'フィルター項目
        Dim q_Dte1 As String                          '開始日付
        Dim q_Dte2 As String                          '終了日付
        Dim q_Nme As String                           '名前
        Dim q_Mny1 As String                          '開始金額
        Dim q_Mny2 As String                          '終了金額
        Dim q_Doc As String                           '書類
        Dim q_Str As String                           '検索文字
        Dim q_Knd As String                           '通常／削除ファイル
        Dim q_AyaMsg() As String = New String(0) {}   'ファイル配列

        'フィルター項目値取得
        q_Dte1 = qXss_GetTxt(CriteriaSpread, 1, 2)           '開始日付
        q_Dte2 = qXss_GetTxt(CriteriaSpread, 3, 2)           '終了日付
        q_Nme = qXss_GetTxt(CriteriaSpread, 1, 3)            '名前
        q_Mny1 = qXss_GetTxt(CriteriaSpread, 1, 4)           '開始金額
        q_Mny2 = qXss_GetTxt(CriteriaSpread, 3, 4)           '終了金額
        q_Doc = qXss_GetTxt(CriteriaSpread, 1, 5)            '書類
        q_Str = qXss_GetTxt(CriteriaSpread, 1, 6)            '検索文字
        q_Knd = qXss_GetTxt(CriteriaSpread, 1, 7)            '通常／削除ファイル

        ' The loop below reads the listing from index 1 upward, so the array is reset to one slot
        ' here and filled by n_FolFilA.
        ReDim q_AyaMsg(0)
        '電子帳簿保存フォルダー設定
        q2FolEle = q_AddYen(qXss_GetTxt(CriteriaSpread, 1, 1))   '電子帳簿保存フォルダー

        '電子帳簿保存フォルダー内「del」フォルダーパス作成
        q2FolDel = q2FolEle & "del\"

        '電子帳簿保存フォルダー内「del」フォルダーがなければ生成
        StatusLabel.Text = "　しばらくお待ちください・・・"          '簡易ステータス
        ' The wait cursor and Refresh make the wait message visible before folder creation and
        ' listing, which run on the UI thread.
        Me.Cursor = Cursors.WaitCursor
        Call Me.Refresh()
        ' Creates q2FolDel if it is missing; the result goes to b0Dmy and the search continues
        ' either way.
        b0Dmy = b_FolMak(q2FolDel, 0, "")
        'フィルター項目種Type変換
        '開始日付

        n_Dte1 = n_Dte(q_Dte1)
        '終了日付

        n_Dte2 = n_Dte(q_Dte2)
        '開始金額
        j_Mny1 = n_Cchg(q_Mny1)
        '終了金額
        j_Mny2 = n_Cchg(q_Mny2)
        '通常／削除ファイル
        If q_Knd = "削除ファイル" Then
            n2KndFil = 2                               '対象は削除ファイル
        Else
            n2KndFil = 1                               '対象は通常ファイル
        End If
        ' 対象種別による表示設定
        SortStatusLabel.Text = "－"                        '簡易ステータス
        ' The date column header and the sort-group caption switch between deletion time and
        ' creation time. The sort label set above stays "－" unless rows are listed and sorted.
        Select Case n2KndFil
            Case 2
                SortStatusLabel.BackColor = Color.RosyBrown
                DateSortGroup.Text = "削除日時"
                Call aXss_SetHedCol(FileSpread, z2ColDtx, "削除日時（編集不可）")
            Case Else
                SortStatusLabel.BackColor = Color.DarkSeaGreen
                DateSortGroup.Text = "作成日時"
                Call aXss_SetHedCol(FileSpread, z2ColDtx, "作成日時（編集不可）")
        End Select

        ' Normal files are listed from q2FolEle and deleted ones from q2FolDel; n_FolFilA returns
        ' the count, or -1 with a code and message on error.
        Select Case n2KndFil
            Case 2
                n_FilCnt = n_FolFilA(q2FolDel, q_AyaMsg, n_Rcd, z_Msg)
            Case Else
                n_FilCnt = n_FolFilA(q2FolEle, q_AyaMsg, n_Rcd, z_Msg)
        End Select

        If n_FilCnt = -1 Then                           'エラー処理
            q0Msg = "検索で エラーが発生しました。" & vbCrLf & vbCrLf _
            & "エラー内容(" & n_Rcd.ToString & ")： " & z_Msg & vbCrLf & vbCrLf _
            & "エラー内容を確認して、ご対応ください。"
            q0Ttl = "■ 電子帳簿保存管理 ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
            'シートクリア
            FileSpread.ActiveSheet.RowCount = 0                     '行数
        ElseIf n_FilCnt = 0 Then
            q0Msg = "検索で 該当データが見つかりませんでした。"
            q0Ttl = "■ 電子帳簿保存管理 ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            'シートクリア
            FileSpread.ActiveSheet.RowCount = 0                     '行数

        Else

            '' 検索結果をシートに登録
            With FileSpread
                ' Layout is suspended while rows and button cells are written one at a time, and
                ' resumed once after sorting.
                .SuspendLayout()

                With .ActiveSheet
                    'シートリセット
                    .RowCount = n_FilCnt                           '行数

                    ' RowCount was first set to the full file count so every file has room;
                    ' matches are packed from the top with n_RowCntD, and the unused rows are cut
                    ' off after the loop. Example: 10 files with 4 matches fill rows 0 to 3, and
                    ' RowCount then drops to 4.
                    For n_Cnt1 = 1 To n_FilCnt
                        ' Files whose path b_FilDiv cannot split are skipped without a message;
                        ' its fourth output is the name used by the filters and the 名前 column.
                        If b_FilDiv(q_AyaMsg(n_Cnt1), "", "", q_FilNme, "", 0, "") Then
                            Select Case n2KndFil
                                Case 2                         '削除ファイル
                                    'ファイル名から削除日時を取得・比較編集後表示
                                    q_DtxDel = q_StrLft(q_FilNme, 18, 0)                '削除タイムスタンプ
                                    q_FilNme = q_StrMid(q_FilNme, 19, q_FilNme.Length - 18, 0)  '切り出し
                                    If bEle_Flt2(q_DtxDel, q_FilNme, n_Dte1, n_Dte2, q_Nme, j_Mny1, j_Mny2, q_Doc, q_Str) Then
                                        n_RowCntD += 1

                                        .SetText(n_RowCntD - 1, z2ColNme - 1, q_FilNme)             '名前
                                        Call aEle_DelDteTme(q_DtxDel, q_Dte, q_Tme)
                                        .SetText(n_RowCntD - 1, z2ColDtx - 1, q_Dte & " " & q_Tme)    '日時
                                        .SetText(n_RowCntD - 1, z2ColPxF - 1, q_AyaMsg(n_Cnt1))  'パスファイル
                                    End If
                                Case Else
                                    '通常ファイル
                                    If bEle_Flt1(q_FilNme, n_Dte1, n_Dte2, q_Nme, j_Mny1, j_Mny2, q_Doc, q_Str) Then
                                        n_RowCntD += 1

                                        .SetText(n_RowCntD - 1, z2ColNme - 1, q_FilNme)             '名前
                                        ' For normal files the date column comes from a_FilDteTme
                                        ' with mode 2 on the full path, while the date filter
                                        ' reads a date token in the name, so the two can differ.
                                        Call a_FilDteTme(2, q_AyaMsg(n_Cnt1), q_Dte, q_Tme)
                                        .SetText(n_RowCntD - 1, z2ColDtx - 1, q_Dte & " " & q_Tme)    '日時
                                        .SetText(n_RowCntD - 1, z2ColPxF - 1, q_AyaMsg(n_Cnt1)) 'パスファイル
                                    End If
                            End Select
                        End If
                    Next

                    'データのない行を削除
                    .RowCount = n_RowCntD

                    If n_RowCntD = 0 Then
                        q0Msg = "検索で 該当データが見つかりませんでした。"
                        q0Ttl = "■ 電子帳簿保存管理 ■"
                        n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
                    Else
                        With FileSpread.ActiveSheet
                            ' Column index 3 is z2ColBtn1 in zero-based form. A new ButtonCellType
                            ' is created for each row and given its caption and color from
                            ' n2KndFil.
                            For n_RowCntS = 1 To n_RowCntD      '削除／復帰ボタン用
                                With .Cells(n_RowCntS - 1, 3)
                                    Dim oggBtn2 As New ButtonCellType
                                    With oggBtn2
                                        Select Case n2KndFil
                                            Case 2
                                                .Text = "復帰"
                                                .TextColor = Color.MediumSeaGreen
                                            Case Else
                                                .Text = "削除"           'ボタン表示１
                                                .TextColor = Color.IndianRed
                                        End Select
                                    End With
                                    .CellType = oggBtn2
                                End With
                            Next
                        End With

                        'シート書き込み
                        Call aEle_Srt(1)
                    End If

                End With

                ' Layout resumes after both branches; when rows exist, the name-ascending sort has
                ' already run, so the no-data check in aEle_Srt is never reached from a search.
                .ResumeLayout()
            End With


        End If

        ' Restores the normal status text and cursor on every path, including errors and empty
        ' results.
        StatusLabel.Text = z2FrmMsg
        Me.Cursor = Cursors.Default

        Return

    End Sub

    ''' <summary>
    ''' Applies form style, grid setup and colors, then the cell type of each criteria cell: dates
    ''' in row 2 (columns 1 and 3), name text in row 3, amounts in row 4, combo boxes in rows 5 and
    ''' 7, search text in row 6, and labels in columns 2 and 4 between the range pairs.
    ''' </summary>
    Private Sub aEle_Prp()
        '****************************************************
        '　処理概要：プロパティー設定
        '　戻　り値：
        '****************************************************
        ' 変数宣言
        '
        Dim n_Height As Integer = 0
        Dim n_Width As Integer = 0

        ' フォームスタイル設定
        Call ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)


        ' スプレット設定
        Call aXss_Ini(CriteriaSpread, 1, True, True, True, False, True, False, False, True, True)
        Call aXss_Ini(FileSpread, 1, True, True, True, False, True, False, False, True, True)
        Call ApplySpreadColors(CriteriaSpread, 1, 1)
        Call ApplySpreadColors(FileSpread, 1, 1)
        With CriteriaSpread
            Call aXss_FmtLbl(CriteriaSpread, 5, -1, True, False, Nothing)

            Call aXss_FmtDte(CriteriaSpread, 1, 2, True, True)
            Call aXss_FmtDte(CriteriaSpread, 3, 2, True, True)
            Call aXss_FmtLbl(CriteriaSpread, 2, 2, True, False, Nothing)
            Call aXss_FmtLbl(CriteriaSpread, 4, 2, True, False, Nothing)
            Call aXss_FmtTxt(CriteriaSpread, 1, 3, True, 60, False, "", False, False)
            ' Amount cells are limited to 0 through 9999999999999, and bEle_FltMny reads a bound
            ' of 0 as no limit on that side.
            Call aXss_FmtNum(CriteriaSpread, 1, 4, True, True, True, True, 0, True, 0, 9999999999999.0, True)
            Call aXss_FmtNum(CriteriaSpread, 3, 4, True, True, True, True, 0, True, 0, 9999999999999.0, True)
            Call aXss_FmtLbl(CriteriaSpread, 2, 4, True, False, Nothing)
            Call aXss_FmtLbl(CriteriaSpread, 4, 4, True, False, Nothing)
            Call aXss_FmtCbo(CriteriaSpread, 1, 5, True)
            Call aXss_FmtTxt(CriteriaSpread, 1, 6, True, 60, False, "", False, False)
            Call aXss_FmtCbo(CriteriaSpread, 1, 7, True)

        End With
        ' FileSpread fills its container, and its rows get alternating background colors.
        FileSpread.Dock = DockStyle.Fill
        Call aXss_RowAlternation(FileSpread, Nothing, Nothing)   '行の背景色を交互に設定

        ' a_ScreenSiz reports the screen size into n_Width and n_Height, and the form height is
        ' then set to 95 percent of n_Height: for example, 1080 gives CInt(1026.0) = 1026. The
        ' width is not changed here.
        Call a_ScreenSiz(1, n_Width, n_Height)

        '' 最低幅と最低高を設定
        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)

        '' 画面サイズ調整
        ' 高さ設定
        Me.Height = CInt(n_Height * 0.95)

        Return
    End Sub

    ''' <summary>
    ''' Puts startup values into the criteria: the folder from LocalSettings.FolderElement, a start
    ''' date of January 1 of the previous year, and the two combo boxes. The result grid is emptied.
    ''' If StartupModule.ElectronicFindName holds a name, it goes into the name row and a search
    ''' runs at once, still before b0Evt is enabled.
    ''' </summary>
    Private Sub aEle_SetCon()
        '****************************************************
        '　処理概要：コントロール値設定
        '　戻　り値：
        '****************************************************

        ''
        '' 変数宣言
        ''
        Dim q_Dte As String = ""    '前年の1月1日


        ' 初期値設定
        q_Dte = (Now.Year - 1).ToString & "/01/01"        '前年の1月1日

        '電子帳簿保存フォルダー（定数値）
        Call aXss_SetTxt(CriteriaSpread, 1, 1, LocalSettings.FolderElement)
        Call aXss_SetTxt(CriteriaSpread, 1, 2, q_Dte)
        Call aXss_SetCboStr(CriteriaSpread, 1, 5, "＜指定なし＞")
        Call aXss_SetCboStr(CriteriaSpread, 1, 7, "通常ファイル")
        '' リストクリア（表だけ）
        FileSpread.ActiveSheet.RowCount = 0         '行数
        If StartupModule.ElectronicFindName <> "" Then
            Call aXss_SetTxt(CriteriaSpread, 1, 3, StartupModule.ElectronicFindName) '名前
            Call aEle_Fnd()
        End If

        Return
    End Sub

    ''' <summary>
    ''' Sorts FileSpread by name (kinds 1 and 2) or by the date column (kinds 3 and 4) and shows the
    ''' order in SortStatusLabel. With no rows it only shows a message, and any other kind does
    ''' nothing after that check.
    ''' </summary>
    Private Sub aEle_Srt(ByVal nKnd As Integer)
        '****************************************************
        '　処理概要：ファイル名・日時昇順／降順
        '　戻　り値：
        '****************************************************
        If FileSpread.ActiveSheet.RowCount = 0 Then
            q0Msg = "データがありません。"   'データなし
            q0Ttl = "■ データなし ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            Exit Sub
        End If

        Select Case nKnd                     '区分
            Case 1                      'ファイル名昇順
                Call aXss_Srt(FileSpread, z2ColNme, True)    '名前　昇順
                SortStatusLabel.Text = "ファイル名昇順"
            Case 2                      'ファイル名降順
                Call aXss_Srt(FileSpread, z2ColNme, False)    '名前　降順
                SortStatusLabel.Text = "ファイル名降順"
            Case 3                      '日時昇順
                Call aXss_Srt(FileSpread, z2ColDtx, True)    '日時　昇順
                ' The label wording follows the kind listed, because the date column shows the
                ' deletion time for deleted files.
                Select Case n2KndFil
                    Case 2
                        SortStatusLabel.Text = "削除日時昇順"
                    Case Else
                        SortStatusLabel.Text = "作成日時昇順"
                End Select
            Case 4                      '日時降順
                Call aXss_Srt(FileSpread, z2ColDtx, False)    '日時　降順
                Select Case n2KndFil
                    Case 2
                        SortStatusLabel.Text = "削除日時降順"
                    Case Else
                        SortStatusLabel.Text = "作成日時降順"
                End Select
        End Select
        Return
    End Sub


    '抽出
    Private Function bEle_Flt1(ByVal qNme As String, ByVal nFltDte1 As Integer, ByVal nFltDte2 As Integer, ByVal qFltNme As String, ByVal jFltMny1 As Decimal, ByVal jFltMny2 As Decimal, ByVal qFltDoc As String, ByVal qFltStr As String) As Boolean
        '********************************************************************************
        '　処理概要：フィルター処理（通常ファイル用）
        '　戻り値　：
        '********************************************************************************

        ''
        '' 変数宣言
        ''
        bEle_Flt1 = False

        '分割後ファイル名配列
        Dim n_Cnt As Integer = 0
        ' Filter for normal files. The name is split on underscores into q_AyaDiv at indexes 1 to
        ' n_Cnt; slots 0 and n_Cnt+1 are never read. Example: invoice_12000円_X gives parts
        ' invoice, 12000円 and X, with n_Cnt 3. Each test below passes when its criterion is empty,
        ' and the first False ends the check.
        Dim n_CntD As Integer = 0
        Dim q_Del As String = "_"
        Dim q_AyaNme() As String = qNme.Split(q_Del)
        Dim q_AyaDiv(0) As String
        n_Cnt = q_AyaNme.Length
        ReDim q_AyaDiv(n_Cnt + 1)
        For n_CntD = 1 To n_Cnt
            q_AyaDiv(n_CntD) = q_AyaNme(n_CntD - 1)           '1番から格納
        Next

        ' Normal files are dated by an eight-digit token in their name; bEle_Flt2 dates deleted
        ' files by their prefix instead.
        If bEle_FltDte(n_Cnt, q_AyaDiv, nFltDte1, nFltDte2) = False Then Exit Function
        If bEle_FltNme(n_Cnt, q_AyaDiv, qFltNme) = False Then Exit Function
        If bEle_FltMny(n_Cnt, q_AyaDiv, jFltMny1, jFltMny2) = False Then Exit Function
        If bEle_FltDoc(n_Cnt, q_AyaDiv, qFltDoc) = False Then Exit Function
        If bEle_FltStr(n_Cnt, q_AyaDiv, qFltStr) = False Then Exit Function

        bEle_Flt1 = True
        Return bEle_Flt1
    End Function

    ''' <summary>
    ''' Filter for deleted files: the same token tests as bEle_Flt1, run on the name without its
    ''' prefix, but the date test uses characters 4 to 11 of the deletion prefix, so the date range
    ''' selects by when a file was deleted, not by any date in its name.
    ''' </summary>
    Private Function bEle_Flt2(ByVal qDtxDel As String, ByVal qNme As String, ByVal nFltDte1 As Integer, ByVal nFltDte2 As Integer, ByVal qFltNme As String, ByVal jFltMny1 As Decimal, ByVal jFltMny2 As Decimal, ByVal qFltDoc As String, ByVal qFltStr As String) As Boolean
        '********************************************************************************
        '　処理概要：フィルター処理（削除ファイル用）
        '　戻り値　：
        '********************************************************************************

        ''
        '' 変数宣言
        ''
        bEle_Flt2 = False
        '分割後ファイル名配列
        Dim n_DteDel As Integer = 0
        Dim n_Cnt As Integer = 0
        Dim n_CntD As Integer = 0
        Dim q_Del As String = "_"
        Dim q_AyaNme() As String = qNme.Split(q_Del)
        Dim q_AyaDiv(0) As String
        n_Cnt = q_AyaNme.Length
        ReDim q_AyaDiv(n_Cnt + 1)
        For n_CntD = 1 To n_Cnt
            q_AyaDiv(n_CntD) = q_AyaNme(n_CntD - 1)           '1番から格納
        Next

        '削除タイムスタンプより削除日付数値（YYYYMMDD）取得
        n_DteDel = n_Cchg(q_StrMid(qDtxDel, 4, 8, 0))

        If bEle_FltDteDel(n_DteDel, nFltDte1, nFltDte2) = False Then Exit Function
        If bEle_FltNme(n_Cnt, q_AyaDiv, qFltNme) = False Then Exit Function
        If bEle_FltMny(n_Cnt, q_AyaDiv, jFltMny1, jFltMny2) = False Then Exit Function
        If bEle_FltDoc(n_Cnt, q_AyaDiv, qFltDoc) = False Then Exit Function
        If bEle_FltStr(n_Cnt, q_AyaDiv, qFltStr) = False Then Exit Function

        bEle_Flt2 = True
        Return bEle_Flt2
    End Function

    ''' <summary>
    ''' Matches the document type exactly against whole name parts; blank or ＜指定なし＞ lets every file
    ''' through. Example: the filter 請求書 matches the parts 請求書 and 12000円, but not a part 請求書控.
    ''' </summary>
    Private Function bEle_FltDoc(ByVal nDivS As Integer, ByVal qDivA() As String, ByVal qFltDoc As String) As Boolean
        '********************************************************************************
        '　処理概要：フィルター処理（書類）
        '　戻り値　：
        '********************************************************************************

        ''
        '' 変数宣言
        ''
        Dim n_Cnt As Integer = 0

        '' 処理実行
        bEle_FltDoc = False
        If qFltDoc = "" Or qFltDoc = "＜指定なし＞" Then
            bEle_FltDoc = True
        Else
            For n_Cnt = 1 To nDivS
                If qDivA(n_Cnt) = qFltDoc Then
                    bEle_FltDoc = True
                    Exit For
                End If
            Next
        End If

        Return bEle_FltDoc

    End Function

    ''' <summary>
    ''' Date test for normal files. With both bounds 0, every file passes. Otherwise, the first
    ''' eight-character part whose first four characters convert to a year from 1901 to 2200 is
    ''' taken as the date number and compared inclusively, and a bound of 0 is open. A file with no
    ''' such part fails once either bound is set.
    ''' </summary>
    Private Function bEle_FltDte(ByVal nDivS As Integer, ByVal qDivA() As String, ByVal nFltDte1 As Integer, ByVal nFltDte2 As Integer) As Boolean
        '********************************************************************************
        '　処理概要：フィルター処理（日付）
        '　戻り値　：
        '********************************************************************************

        ''
        '' 変数宣言
        ''
        Dim j_Dte As Integer = 0
        Dim n_Cnt As Integer = 0

        '' 処理実行
        bEle_FltDte = False
        If nFltDte1 = 0 And nFltDte2 = 0 Then
            bEle_FltDte = True
        Else
            'ファイル名配列から、８桁の日付を抽出
            For n_Cnt = 1 To nDivS
                ' Example: the part 12345678 has eight characters, but its year 1234 is outside
                ' the range, so the scan moves on to the next part.
                If qDivA(n_Cnt).Length = 8 Then
                    '先頭4桁が年として妥当な場合
                    Dim oYY As Integer = n_Cchg(q_StrLft(qDivA(n_Cnt), 4, 0))
                    If 1901 <= oYY AndAlso oYY <= 2200 Then
                        j_Dte = n_Cchg(qDivA(n_Cnt))
                        Exit For
                    End If
                End If
            Next

            ' j_Dte stays 0 when no date part was found, and 0 is never counted as in range.
            If j_Dte <> 0 Then
                If 0 = nFltDte1 OrElse j_Dte >= nFltDte1 Then
                    If 0 = nFltDte2 OrElse j_Dte <= nFltDte2 Then
                        bEle_FltDte = True
                    End If
                End If
            End If
        End If

        Return bEle_FltDte

    End Function

    ''' <summary>
    ''' Applies the same inclusive range test as bEle_FltDte to the deletion date taken from the
    ''' prefix; a prefix that converts to 0 fails whenever a bound is set.
    ''' </summary>
    Private Function bEle_FltDteDel(ByVal nDteDel As Integer, ByVal nFltDte1 As Integer, ByVal nFltDte2 As Integer) As Boolean
        '********************************************************************************
        '　処理概要：フィルター処理（削除日付）
        '　戻り値　：
        '********************************************************************************

        '' 処理実行
        bEle_FltDteDel = False
        If nFltDte1 = 0 And nFltDte2 = 0 Then
            bEle_FltDteDel = True
        ElseIf nDteDel <> 0 Then
            If 0 = nFltDte1 OrElse nDteDel >= nFltDte1 Then
                If 0 = nFltDte2 OrElse nDteDel <= nFltDte2 Then
                    bEle_FltDteDel = True
                End If
            End If
        End If
        Return bEle_FltDteDel

    End Function

    ''' <summary>
    ''' Amount test. The first part ending in 円 has that character dropped and is converted with
    ''' j_Cchg, then compared inclusively with the bounds, where 0 means open. Example: bounds 10000
    ''' and 0 with the part 12000円 give 12000 &gt;= 10000, so the file passes. A file with no such
    ''' part, or whose amount converts to 0, fails once any bound is set.
    ''' </summary>
    Private Function bEle_FltMny(ByVal nDivS As Integer, ByVal qDivA() As String, ByVal jFltMny1 As Decimal, ByVal jFltMny2 As Decimal) As Boolean
        '********************************************************************************
        '　処理概要：フィルター処理（金額）
        '　戻り値　：
        '********************************************************************************

        ''
        '' 変数宣言
        ''
        Dim n_Cnt As Integer = 0
        Dim j_Mny As Decimal = 0

        '' 処理実行
        bEle_FltMny = False
        If jFltMny1 = 0 And jFltMny2 = 0 Then
            bEle_FltMny = True
        Else

            'ファイル名配列から、円の付く金額を抽出
            For n_Cnt = 1 To nDivS
                If q_StrRit(qDivA(n_Cnt), 1, 0) = "円" Then
                    j_Mny = j_Cchg(q_StrLft(qDivA(n_Cnt), qDivA(n_Cnt).Length - 1, 0))
                    Exit For
                End If
            Next

            If j_Mny <> 0 Then
                If 0 = jFltMny1 OrElse j_Mny >= jFltMny1 Then
                    If 0 = jFltMny2 OrElse j_Mny <= jFltMny2 Then
                        bEle_FltMny = True
                    End If
                End If
            End If
        End If

        Return bEle_FltMny

    End Function

    ''' <summary>
    ''' Name test: passes when any single part contains the filter text, found with InStr. Because
    ''' the parts come from splitting on underscores, filter text that contains an underscore can
    ''' never match.
    ''' </summary>
    Private Function bEle_FltNme(ByVal nDivS As Integer, ByVal qDivA() As String, ByVal qFltNme As String) As Boolean
        '********************************************************************************
        '　処理概要：フィルター処理（名前）
        '　戻り値　：
        '********************************************************************************

        ''
        '' 変数宣言
        ''
        Dim n_Cnt As Integer = 0

        '' 処理実行
        bEle_FltNme = False
        If qFltNme = "" Then
            bEle_FltNme = True
        Else
            For n_Cnt = 1 To nDivS
                If InStr(qDivA(n_Cnt), qFltNme) > 0 Then
                    bEle_FltNme = True
                    Exit For
                End If
            Next
        End If
        Return bEle_FltNme

    End Function

    ''' <summary>
    ''' Free-text test with the same rule as bEle_FltNme, applied to the search-text row: the text
    ''' must appear inside one part and cannot match across an underscore.
    ''' </summary>
    Private Function bEle_FltStr(ByVal nDivS As Integer, ByVal qDivA() As String, ByVal qFltStr As String) As Boolean
        '********************************************************************************
        '　処理概要：フィルター処理（検索文字）
        '　戻り値　：
        '********************************************************************************

        ''
        '' 変数宣言
        ''
        Dim n_Cnt As Integer = 0

        '' 処理実行
        bEle_FltStr = False
        If qFltStr = "" Then
            bEle_FltStr = True
        Else
            For n_Cnt = 1 To nDivS
                If InStr(qDivA(n_Cnt), qFltStr) > 0 Then
                    bEle_FltStr = True
                    Exit For
                End If
            Next

        End If

        Return bEle_FltStr

    End Function

    '追加編集
    Private Function qEle_DelDtx() As String
        '********************************************************************************
        '　処理概要：削除ファイル用
        '　戻り値　：
        '********************************************************************************
        ''
        '' 変数宣言
        ''
        Dim q_Dte As String = ""        '削除日付
        Dim q_Tme As String = ""        '削除時刻

        ' Builds the prefix for a deleted file's name: @, 削除, the eight-digit date from n_Dte, the
        ' six-digit time and @, 18 characters in all, which the other routines cut at fixed
        ' positions.
        q_Dte = n_Dte("now").ToString  '現在の年月日（YYYYMMDD形式）
        ' Pads the time to six digits: a time number of 70509 becomes 00000070509, whose right six
        ' characters are 070509, so the prefix length never changes.
        q_Tme = q_StrRit("000000" & n_Tme("now").ToString, 6, 0) '現在の時刻（HHmmss形式）
        Return "@削除" & q_Dte & q_Tme & "@"
    End Function


    ''' <summary>
    ''' Runs on every change to CriteriaSpread's data model and passes the grid to aXss_DelCpyPst,
    ''' but returns at once while b0Evt is False during Load and Shown setup.
    ''' </summary>
    Private Sub oDataModel1_Changed(ByVal sender As Object, ByVal e As SheetDataModelEventArgs) Handles oDataModel1.Changed
        '****************************************************
        '　処理概要：キー押下時のモデルデータ変更処理
        '　戻　り値：
        '****************************************************

        '初期処理実行中
        If b0Evt = False Then Exit Sub

        'コピー＆ペースト処理
        Call aXss_DelCpyPst(CriteriaSpread)

    End Sub

End Class
