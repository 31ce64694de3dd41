''' <summary>
''' A modal dialog that collects export settings: a folder, a file name, whether to add a heading
''' row, and a start and end row. It exchanges these with the caller only through the shared
''' DialogTransfer object. Load hides the form and formats the grid. Shown picks a title from
''' DialogTransfer.Kind and copies the caller's values into the grid. The Enter button checks the
''' folder and file name, writes the values back with Entered set to True, and closes. Cancel closes
''' without touching DialogTransfer, so the caller must tell the two outcomes apart by Entered.
''' </summary>
Public Class DataExportForm

#Region "ローカル定数宣言"
    '================================================================================
    '　ローカル定数宣言
    '================================================================================
    Private Const z2FrmTtl As String = "データエクスポート"
    ''' <summary>
    ''' Status-bar prompt applied in aDio_Prp together with the title constant above.
    ''' </summary>
    Private Const z2FrmMsg As String = "　ファイル名を入力し、出力範囲を指定してください。"
#End Region

#Region "フォームロード"
    '================================================================================
    'フォームロード
    '================================================================================
    Private Sub dio1_Load(ByVal sender As Object,
                          ByVal e As System.EventArgs) Handles MyBase.Load

        'フォーム非表示
        a_FrmHid(Me, True)

        '初期設定
        aDio_Prp()

    End Sub
#End Region

#Region "フォーム表示後処理"
    '================================================================================
    'フォーム表示後処理
    '================================================================================
    Private Sub dio1_Shown(ByVal sender As Object,
                           ByVal e As System.EventArgs) Handles MyBase.Shown

        'コンディション設定
        aDio_SetCon()

        '初期フォーカス
        a_FrmCtr(Me, False)
        ' Focus starts on column 1, row 2, the file-name cell, since the folder is usually already
        ' filled from DialogTransfer.
        GridUtilities.aXss_CelMve(ExportGrid, 1, 2, True, False, False)

        'カーソルをデフォルトに戻す
        Me.Cursor = Cursors.Default

    End Sub
#End Region

#Region "決定　クリック時処理"
    '================================================================================
    '決定　クリック時処理
    '================================================================================
    Private Sub BtnEnt1_Click(ByVal sender As Object,
                              ByVal e As System.EventArgs) Handles BtnEnt1.Click

        ' Validation and the write-back both happen in aDio_SetDat, which closes the form only if
        ' both text checks pass.
        aDio_SetDat()

    End Sub
#End Region

#Region "取消　クリック時処理"
    '================================================================================
    '取消　クリック時処理
    '================================================================================
    Private Sub BtnEsc1_Click(ByVal sender As Object,
                              ByVal e As System.EventArgs) Handles BtnEsc1.Click

        ' Leaves DialogTransfer as it is, including Entered, so the caller sees no confirmation.
        Me.Close()

    End Sub
#End Region

#Region "ヘルプ　クリック時処理"
    '================================================================================
    'ヘルプ　クリック時処理
    '================================================================================
    Private Sub HelpButton_Click(ByVal sender As Object,
                                 ByVal e As System.EventArgs) Handles HelpButton.Click
        ShowHelp(Me, "dio1")
    End Sub
#End Region

#Region "スプレッド：ボタンをクリックしたときに発生"
    '================================================================================
    'スプレッド：ボタンをクリックしたときに発生
    '================================================================================
    Private Sub ExportGrid_ButtonClicked(ByVal sender As Object,
                                         ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles ExportGrid.ButtonClicked

        ' The grid reports zero-based indexes, while aDio_Btn and the aXss/qXss helpers take
        ' one-based column and row numbers. For example, a button in row index 0 becomes row 1,
        ' the folder picker.
        aDio_Btn(e.Column + 1, e.Row + 1)

    End Sub
#End Region

#Region "スプレッド：編集モードを終了した際に発生"
    '================================================================================
    'スプレッド：編集モードを終了した際に発生
    '================================================================================
    Private Sub ExportGrid_EditModeOff(ByVal sender As Object,
                                       ByVal e As EventArgs) Handles ExportGrid.EditModeOff

        ' Removes the handler attached in EditModeOn. .NET event handlers accumulate, so without
        ' this pairing each new edit would attach one more copy of aXss_EdtKeyDwn to the editing
        ' control.
        RemoveHandler ExportGrid.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn

    End Sub
#End Region

#Region "スプレッド：編集モードを開始した際に発生"
    '================================================================================
    'スプレッド：編集モードを開始した際に発生
    '================================================================================
    Private Sub ExportGrid_EditModeOn(ByVal sender As Object,
                                      ByVal e As EventArgs) Handles ExportGrid.EditModeOn

        ' EditingControl exists only while a cell is being edited, so the key handler is attached
        ' here rather than once at load.
        AddHandler ExportGrid.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn

    End Sub
#End Region

#Region "スプレッド：編集モードへ移行する直前に発生"
    '================================================================================
    'スプレッド：編集モードへ移行する直前に発生
    '================================================================================
    Private Sub ExportGrid_SubEditorOpening(ByVal sender As Object,
                                            ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles ExportGrid.SubEditorOpening
        With ExportGrid.ActiveSheet
            ' Both the plain FarPoint text type and the InputMan text box type are checked,
            ' because the file-name cell may be either depending on how aXss_FmtTxt builds it.
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType _
            Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                ' Cancelling suppresses the sub-editor pop-up, so text cells are edited only
                ' inline.
                e.Cancel = True
            End If
        End With

    End Sub
#End Region

#Region "ボタン処理"
    '================================================================================
    'ボタン処理
    '================================================================================
    Private Sub aDio_Btn(ByVal nCol As Integer, ByVal nRow As Integer)

        'ローカル変数宣言
        Dim qFileFullPath As String = ""
        Dim qDiaFol As String = ""
        Dim qDiaFil As String = ""

        ' Only rows 1 and 2 carry buttons that act; a click in any other row does nothing.
        Select Case nRow
            Case 1 'フォルダー
                q0Msg = "フォルダーを指定してください。"
                ' The picker opens at the folder currently in the cell, and only a non-empty
                ' result is written back, so an empty return leaves the cell unchanged.
                qDiaFol = q_FolRef(q0Msg, qXss_GetTxt(ExportGrid, 1, nRow), True)
                If qDiaFol <> "" Then
                    qDiaFol = q_AddYen(qDiaFol)
                    aXss_SetTxt(ExportGrid, 1, nRow, qDiaFol)
                End If

            Case 2 'ファイル名
                ' Both cells seed the file dialog, so it opens on the folder and name already
                ' shown.
                qDiaFol = qXss_GetTxt(ExportGrid, 1, 1) 'フォルダー
                qDiaFil = qXss_GetTxt(ExportGrid, 1, 2) 'ファイル名
                ' Both the folder cell and the file-name cell are written back from the split path.
                If b_DiaFilOpn(11, qDiaFol, qDiaFil, qFileFullPath, False, "") = True Then
                    b0Dmy = b_FilDiv(qFileFullPath, qDiaFol, qDiaFil, "", "", 0, "")
                    aXss_SetTxt(ExportGrid, 1, 1, q_AddYen(qDiaFol))
                    aXss_SetTxt(ExportGrid, 1, nRow, qDiaFil)
                End If
        End Select

    End Sub
#End Region

#Region "初期設定"
    '================================================================================
    '初期設定
    '================================================================================
    Private Sub aDio_Prp()

        ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg) 'フォームヘッダ設定
        a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)
        ' The grid must be initialised and coloured before the per-row cell formats below are
        ' applied.
        aXss_Ini(ExportGrid, 1, True, True, True, False, True, False, False, True, True)
        ApplySpreadColors(ExportGrid, 1, 1)
        aXss_FmtLbl(ExportGrid, 1, 1, True, False, Nothing)                              'フォルダー
        aXss_FmtTxt(ExportGrid, 1, 2, False, 60, False, "", False, False)                'ファイル名
        aXss_FmtChk(ExportGrid, 1, 3, True)                                              '見出し付加
        ' The start and end row cells get 1 and the caller's nRowEnd as their two bounds. The
        ' caller's end row, read at load time, therefore caps both cells.
        aXss_FmtNum(ExportGrid, 1, 4, True, True, True, True, 0, True, 1, DialogTransfer.nRowEnd, True)    '出力開始行
        aXss_FmtNum(ExportGrid, 1, 5, True, True, True, True, 0, True, 1, DialogTransfer.nRowEnd, True)    '出力終了行
        ' Column 2 of row 4 shows the range as text. For example, nRowStt = 1 and nRowEnd = 250
        ' show "（1～250）".
        aXss_SetTxt(ExportGrid, 2, 4, "（" & DialogTransfer.nRowStt.ToString & "～" & DialogTransfer.nRowEnd.ToString & "）") '出力範囲（最大行数）

    End Sub
#End Region

#Region "コンディション設定"
    '================================================================================
    'コンディション設定
    '================================================================================
    Private Sub aDio_SetCon()

        'ローカル変数宣言
        Dim qTtl As String = ""

        ' The Kind codes 12, 22 and 62 are set by the caller before the dialog is shown.
        Select Case DialogTransfer.Kind
            Case 12 '顧客一覧「一覧選択」
                qTtl = "「一覧選択」エクスポート"

            Case 22 '履歴入力「一覧選択」
                qTtl = "「履歴入力」エクスポート"

            Case 62 'マスターの一覧
                qTtl = "「マスター」エクスポート"

            ' For any other Kind, the dialog closes.
            Case Else
                Me.Close()
        End Select

        TitleLabel.Text = qTtl
        ' The values are copied in during Shown, after aDio_Prp has given each row its cell type
        ' in Load.
        With DialogTransfer
            aXss_SetTxt(ExportGrid, 1, 1, .FolderPath)    'フォルダー
            aXss_SetTxt(ExportGrid, 1, 2, .FileName)      'ファイル名
            aXss_SetChk(ExportGrid, 1, 3, .bAddHed)       '見出し付加
            aXss_SetTxt(ExportGrid, 1, 4, .nRowStt.ToString) '開始行
            aXss_SetTxt(ExportGrid, 1, 5, .nRowEnd.ToString) '終了行
        End With

    End Sub
#End Region

#Region "選択した項目を設定"
    '================================================================================
    '選択した項目を設定
    '================================================================================
    Private Sub aDio_SetDat()

        'ローカル変数宣言
        Dim qDiaFil As String = ""
        Dim qDiaFol As String = ""

        qDiaFol = qXss_GetTxt(ExportGrid, 1, 1)
        qDiaFil = qXss_GetTxt(ExportGrid, 1, 2)

        ' The folder check comes first, so when both cells are empty only the folder warning
        ' appears.
        Select Case qDiaFol
            Case ""
                q0Msg = "フォルダーが指定されていません。"
                q0Ttl = "■ フォルダー警告 ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(MessageBoxHelper.MsgType.Warn, q0Msg, q0Ttl, 10, True)
                GridUtilities.aXss_CelMve(ExportGrid, 2, 1, True, False, False)
                Exit Sub
        End Select
        Select Case qDiaFil
            Case ""
                q0Msg = "ファイル名が入力されていません。"
                q0Ttl = "■ ファイル名警告 ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(MessageBoxHelper.MsgType.Warn, q0Msg, q0Ttl, 10, True)
                GridUtilities.aXss_CelMve(ExportGrid, 1, 2, True, False, False)
                Exit Sub
        End Select

        'データセット
        With DialogTransfer
            ' The folder goes through q_AddYen both here and when picked in aDio_Btn, so a typed
            ' folder is stored the same way as a picked one.
            .FolderPath = q_AddYen(qDiaFol)
            .FileName = qDiaFil
            .bAddHed = GridUtilities.bXss_GetChk(ExportGrid, 1, 3)    '見出し付加
            ' Entered is set only on this path, so the caller can treat a True value as
            ' confirmation.
            .Entered = True
            .nRowStt = nXss_GetNum(ExportGrid, 1, 4) '開始行
            .nRowEnd = nXss_GetNum(ExportGrid, 1, 5) '終了行
            ' Both row numbers go to a_SwapInt after they are read, so the caller receives them
            ' only after that step has run on the pair.
            a_SwapInt(True, .nRowStt, .nRowEnd)
        End With

        Me.Close()

    End Sub
#End Region

End Class
