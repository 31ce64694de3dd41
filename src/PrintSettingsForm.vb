' Lets the user edit several numbered print formats in one 14-column, 97-row grid. Only one format
' is shown at a time, while each format's grid contents are kept as text in q2ClpPrfA, indexed by
' the 1-based format number held in n2Prf. Switching formats through aPrs_SetPrf writes the shown
' grid back into its slot before pasting the next one in, and aPrs_SetDat pushes all slots and
' names into a shared structure for saving or previewing. Copy and paste, reset and file import
' all replace the current slot and redisplay it, while export writes the grid as it stands. The
' shared AppState.b0Evt flag is switched off around programmatic grid and combo changes so the
' change handlers ignore them, and b2Chg drives the save prompt on closing.
Option Strict On
Option Explicit On

Imports GrapeCity.Win.Spread.InputMan.CellType
Imports FarPoint.Win.Spread.CellType

Public Class PrintSettingsForm
    '///*** General (宣言) ***///

    '///*** Private Const ***///
    Const z2FrmTtl As String = "印刷値設定"                                 '／フォームタイトル
    Const z2FrmMsg As String = "　印刷に関する種々の値を設定できます。"     '／ステータスバー表示
    ''' <summary>
    ''' Both minimum-size constants are applied, width first, through MinimumSize at the end of
    ''' aPrs_Prp.
    ''' </summary>
    Const z2FrmMinHei As Integer = 800                                      '／フォーム最小化　高さ  
    Const z2FrmMinWid As Integer = 950                                      '／フォーム最小化　幅  

    '///*** Private Static ***///
    Private b2Chg As Boolean = False                    '／データ変更フラグ
    ''' <summary>
    ''' Stays 0 until the first aPrs_SetPrf in the Shown handler; that first call does not write
    ''' back, so no switch ever stores the grid into slot 0.
    ''' </summary>
    Private n2Prf As Integer = 0                        '／現在の書式選択Ｎｏ  
    ''' <summary>
    ''' Copy buffer shared by aPrs_FmtCpy and aPrs_FmtPst; an empty string means nothing has been
    ''' copied yet, and as an instance field it lasts only while this form is open.
    ''' </summary>
    Private q2FmtClp As String = ""                     '／印刷書式コピーデータ
    ''' <summary>
    ''' Kept only to show the source format's name in the paste confirmation.
    ''' </summary>
    Private q2FmtNme As String = ""                     '／印刷書式コピー元の登録名

    ''' <summary>
    ''' One grid-text snapshot per format; aPrs_SetCon sizes it 0..21, and aPrs_Ary fills slots 1 to
    ''' 20 from the structure.
    ''' </summary>
    Private q2ClpPrfA() As String                       '／クリップ値配列  
    ''' <summary>
    ''' Format names by the same 1-based index; the name cell is copied in here on each stored
    ''' switch and written back to StartupModule.ProfileNames by aPrs_SetDat.
    ''' </summary>
    Public FormatNames() As String                      '／書式名配列  

    '///*** Property ***///
    Private WithEvents oDataModel1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel

    '------------------------------------------------------------------------------------------------------------------------------
    '   Form　ルーチン
    '------------------------------------------------------------------------------------------------------------------------------  
    Private Sub PrintSettingsForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing      '／※閉じる前

        Me.Focus()                                                                                      '／強制フォーカス

        Select Case My.Forms.MessageBoxHelper.n_UnloadCnf(b2Chg, "保存")                               '／確認メッセージ
            Case -1                                                                                     '／“保存”選択
                ' A failed save cancels the close, so the unsaved edits stay on screen instead of
                ' being lost.
                If bPrs_Sve() = False Then e.Cancel = True : Exit Sub                                   '／保存終了：キャンセル
            Case 0                                                                                      '／“キャンセル”選択
                e.Cancel = True : Exit Sub                                                              '／キャンセル
            Case 1                                                                                      '／“破棄”選択
                '///***　個別処理　***///

        End Select

        ' Reached only when the close goes ahead after a save or a discard, so the dirty flag is
        ' cleared along with it.
        b2Chg = False

    End Sub

    Private Sub PrintSettingsForm_Load(sender As Object, e As EventArgs) Handles Me.Load               '／※ロード

        ' Handlers stay off from here until the end of the Shown handler, so formatting and the
        ' first fill of the grid do not mark the form dirty.
        AppState.b0Evt = False

        ' Holding the sheet's data model in a WithEvents field is what makes oDataModel1_Changed
        ' fire for cell value changes.
        Me.oDataModel1 = CType(Me.FormatSpread.ActiveSheet.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        AppState.a_FrmHid(Me, True)                                                                     '／フォーム消去
        ' aPrs_Prp sets every cell type before any data arrives; aPrs_Edi then applies the feature
        ' switches to the barcode row and the file and copy buttons.
        aPrs_Prp()
        aPrs_Edi()

    End Sub

    Private Sub PrintSettingsForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown             '／※表示済

        ' Order matters: aPrs_SetCon must size and load q2ClpPrfA and FormatNames before
        ' aPrs_SetCbo reads the names and aPrs_SetPrf pastes slot 1.
        aPrs_Hed()
        aPrs_SetCon()                                       '／基本設定  
        aPrs_SetCbo(1, True)                                '／書式選択コンボボックス
        ' bSet is False because nothing is shown yet and n2Prf is still 0, so there is no outgoing
        ' format to store.
        aPrs_SetPrf(False, 1)                               '／書式設定

        AppState.a_FrmMag(Me, 0.95, 0)                      '／見た目位置
        ' The grid helpers take a 1-based column and then a row, so (1, 2) is the cell read
        ' elsewhere as the format name.
        GridUtilities.aXss_CelMve(Me.FormatSpread, 1, 2, True, False, False)

        Me.Cursor = Cursors.Default
        ' Only from here on do the combo and data-model handlers react to changes.
        AppState.b0Evt = True

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------  
    '   ボタン（ユーザー処理）
    '------------------------------------------------------------------------------------------------------------------------------  
    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click                   '／閉じる
        Me.Close()
    End Sub

    Private Sub CopyButton_Click(sender As Object, e As EventArgs) Handles CopyButton.Click             '／印刷書式コピー
        aPrs_FmtCpy()
    End Sub

    Private Sub BtnDioI_Click(sender As Object, e As EventArgs) Handles BtnDioI.Click                   '／外部設定値ファイルからの入力
        aPrs_DioI()
    End Sub

    Private Sub BtnDioO_Click(sender As Object, e As EventArgs) Handles BtnDioO.Click                   '／設定値ファイル出力
        aPrs_DilO()
    End Sub

    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles HelpButton.Click             '／ヘルプ
        AppHelpers.ShowHelp(Me, "prs1")
    End Sub

    Private Sub PreviewButton_Click(sender As Object, e As EventArgs) Handles PreviewButton.Click       '／プレビュー
        aPrs_Prv()
    End Sub

    Private Sub BtnPst1_Click(sender As Object, e As EventArgs) Handles BtnPst1.Click                   '／印刷書式貼り付け
        aPrs_FmtPst()
    End Sub

    Private Sub BtnRst1_Click(sender As Object, e As EventArgs) Handles BtnRst1.Click                   '／リセット
        aPrs_Reset()
    End Sub

    Private Sub BtnSve1_Click(sender As Object, e As EventArgs) Handles BtnSve1.Click                   '／保存（共通ファイル出力）
        ' The save result goes into a dummy; on failure b2Chg stays set, so the closing prompt
        ' still offers to save.
        AppState.b0Dmy = bPrs_Sve()

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------  
    '   コンボ（ユーザー処理）
    '------------------------------------------------------------------------------------------------------------------------------  
    Private Sub FormatComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FormatComboBox.SelectedIndexChanged     '／書式コンボ変更
        ' Selection changes made while aPrs_SetCbo rebuilds the list happen with b0Evt off and
        ' stop here, so a rebuild never re-enters the switch.
        If AppState.b0Evt = False Then Exit Sub
        ' SelectedIndex is 0-based and format numbers are 1-based; bSet True stores the outgoing
        ' format's grid before the new one is pasted.
        aPrs_SetPrf(True, FormatComboBox.SelectedIndex + 1)                                             '／書式未設定

        Me.FormatSpread.Focus()                                                                         '／強制フォーカス

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------  
    '   タイマー（ユーザー処理）
    '------------------------------------------------------------------------------------------------------------------------------  
    Private Sub EditExitTimer_Tick(sender As Object, e As EventArgs) Handles EditExitTimer.Tick         '／編集解除
        ' Enabled after a dialog opened by a cell click closes; it fires once after the 100 ms
        ' interval set in aPrs_Prp, disables itself and takes the clicked cell out of edit mode.
        Me.EditExitTimer.Enabled = False
        Me.FormatSpread.EditMode = False
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------  
    '   スプレッド（ユーザー処理）
    '------------------------------------------------------------------------------------------------------------------------------  
    Private Sub FormatSpread_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles FormatSpread.CellClick      '／ボタンクリック
        With e
            ' Spread event indices are 0-based; adding 1 gives the 1-based column and row that
            ' aPrs_DrpDwn switches on.
            aPrs_DrpDwn(.Column + 1, .Row + 1)                                                           '／ドロップダウン
        End With
    End Sub
    Private Sub FormatSpread_Change(sender As Object, e As FarPoint.Win.Spread.ChangeEventArgs) Handles FormatSpread.Change    '／変更
        ' Any Change event on the grid marks the form dirty, whatever the state of b0Evt.
        b2Chg = True
    End Sub
    Private Sub FormatSpread_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles FormatSpread.ColumnWidthChanged  '／カラム幅
        GridUtilities.aXss_ColWidAdj(Me.FormatSpread)
    End Sub

    Private Sub FormatSpread_EditModeOn(sender As Object, e As EventArgs) Handles FormatSpread.EditModeOn                   '／セル編集開始時
        ' Paired with the RemoveHandler in EditModeOff, so the key handler is attached only while
        ' a cell is being edited and is not stacked across edits.
        AddHandler Me.FormatSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn     '／キー制御
    End Sub
    Private Sub FormatSpread_EditModeOff(sender As Object, e As EventArgs) Handles FormatSpread.EditModeOff                 '／セル編集終了時
        RemoveHandler Me.FormatSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn  '／キー制御
    End Sub

    Private Sub FormatSpread_SubEditorOpening(sender As Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles FormatSpread.SubEditorOpening    '／エディタ開始時
        With FormatSpread.ActiveSheet
            ' Cancels the pop-up sub-editor for plain and InputMan text cells, so they are edited
            ' only in place; other cell types keep their sub-editors.
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is TextCellType _
            Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GcTextBoxCellType _
            Then e.Cancel = True
        End With
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------  
    '   範囲スプレッド（ユーザー処理）
    '------------------------------------------------------------------------------------------------------------------------------  
    Private Sub RangeSpread_EditModeOn(sender As Object, e As EventArgs) _
        Handles RangeSpread.EditModeOn                  '／セル編集開始時
            ' Uses the same add and remove pairing as the format grid, here for the range cells.
            AddHandler Me.RangeSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn        '／キー制御
    End Sub

    Private Sub RangeSpread_EditModeOff(sender As Object, e As EventArgs) _
        Handles RangeSpread.EditModeOff                 '／セル編集終了時
            RemoveHandler Me.RangeSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn     '／キー制御
    End Sub

    '------------------------------------------------------------------------------------------------------------------------------  
    '   配列処理
    '------------------------------------------------------------------------------------------------------------------------------  
    '---------------------------------------------------------------------
    '       配列処理○ 
    '           nKnd    <= 種別（Indx 1 to：呼出元依存）
    '           oRetPrs　<=> 戻り値用構造体
    '---------------------------------------------------------------------
    Private Sub aPrs_Ary(ByVal nKnd As Integer, ByRef oRetPrs As SqlRowBuilder.PrsStr)    '／配列処理
        ' Kind 1 copies the structure's twenty text fields into slots 1 to 20, and kind 2 copies
        ' them back. Slots 0 and 21 are never touched, and any other kind does nothing. oRetPrs is
        ' ByRef, so the writes in kind 2 reach the caller's variable.
        Select Case nKnd
            Case 1      '／構造体　→　局所配列
                Me.q2ClpPrfA(01) = oRetPrs.ClipboardText01
                Me.q2ClpPrfA(02) = oRetPrs.ClipboardText02
                Me.q2ClpPrfA(03) = oRetPrs.ClipboardText03
                Me.q2ClpPrfA(04) = oRetPrs.ClipboardText04
                Me.q2ClpPrfA(05) = oRetPrs.ClipboardText05
                Me.q2ClpPrfA(06) = oRetPrs.ClipboardText06
                Me.q2ClpPrfA(07) = oRetPrs.ClipboardText07
                Me.q2ClpPrfA(08) = oRetPrs.ClipboardText08
                Me.q2ClpPrfA(09) = oRetPrs.ClipboardText09
                Me.q2ClpPrfA(10) = oRetPrs.ClipboardText10
                Me.q2ClpPrfA(11) = oRetPrs.ClipboardText11
                Me.q2ClpPrfA(12) = oRetPrs.ClipboardText12
                Me.q2ClpPrfA(13) = oRetPrs.ClipboardText13
                Me.q2ClpPrfA(14) = oRetPrs.ClipboardText14
                Me.q2ClpPrfA(15) = oRetPrs.ClipboardText15
                Me.q2ClpPrfA(16) = oRetPrs.ClipboardText16
                Me.q2ClpPrfA(17) = oRetPrs.ClipboardText17
                Me.q2ClpPrfA(18) = oRetPrs.ClipboardText18
                Me.q2ClpPrfA(19) = oRetPrs.ClipboardText19
                Me.q2ClpPrfA(20) = oRetPrs.ClipboardText20

            Case 2      '／局所配列　→　構造体
                oRetPrs.ClipboardText01 = Me.q2ClpPrfA(01)
                oRetPrs.ClipboardText02 = Me.q2ClpPrfA(02)
                oRetPrs.ClipboardText03 = Me.q2ClpPrfA(03)
                oRetPrs.ClipboardText04 = Me.q2ClpPrfA(04)
                oRetPrs.ClipboardText05 = Me.q2ClpPrfA(05)
                oRetPrs.ClipboardText06 = Me.q2ClpPrfA(06)
                oRetPrs.ClipboardText07 = Me.q2ClpPrfA(07)
                oRetPrs.ClipboardText08 = Me.q2ClpPrfA(08)
                oRetPrs.ClipboardText09 = Me.q2ClpPrfA(09)
                oRetPrs.ClipboardText10 = Me.q2ClpPrfA(10)
                oRetPrs.ClipboardText11 = Me.q2ClpPrfA(11)
                oRetPrs.ClipboardText12 = Me.q2ClpPrfA(12)
                oRetPrs.ClipboardText13 = Me.q2ClpPrfA(13)
                oRetPrs.ClipboardText14 = Me.q2ClpPrfA(14)
                oRetPrs.ClipboardText15 = Me.q2ClpPrfA(15)
                oRetPrs.ClipboardText16 = Me.q2ClpPrfA(16)
                oRetPrs.ClipboardText17 = Me.q2ClpPrfA(17)
                oRetPrs.ClipboardText18 = Me.q2ClpPrfA(18)
                oRetPrs.ClipboardText19 = Me.q2ClpPrfA(19)
                oRetPrs.ClipboardText20 = Me.q2ClpPrfA(20)
        End Select

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------  
    '   着色処理
    '------------------------------------------------------------------------------------------------------------------------------ 
    '---------------------------------------------------------------------
    '       着色処理○ 
    '           nRowPrc     <= 対象開始行Ｎｏ（-1：全体）
    '---------------------------------------------------------------------
    Private Sub aPrs_ClrPaint(ByVal nRowPrc As Integer)                         '／着色処理

        Dim i As Integer = 0, nRs As Integer = 0, nRe As Integer = 0
        Dim qClr As String = ""
        ' 0-based column 8 is grid column 9, the colour column filled by aPrs_DrpDwnClr; each of
        ' its cells holds nine digits, three for each of red, green and blue.
        Dim nClm As Integer = 8
        Dim nRGB(4) As Integer
        Dim Clr As New Color
        Dim oXss As FarPoint.Win.Spread.FpSpread, oSht As FarPoint.Win.Spread.SheetView

        oXss = Me.FormatSpread
        ' Layout is suspended for the whole loop and resumed at the end, so the sheet is laid out
        ' once rather than per cell.
        oXss.SuspendLayout()
        oSht = oXss.ActiveSheet

        '///***　対象範囲　***///
        Select Case nRowPrc
            ' With -1 every row from 1 to the sheet's RowCount is painted; any other value paints
            ' only that single 1-based row.
            Case -1         '／全体
                nRs = 1
                nRe = oSht.RowCount

            Case Else       '／指定開始から、指定行のみ
                nRs = nRowPrc
                nRe = nRowPrc

        End Select

        '///***　対象範囲　***///
        For i = nRs To nRe
            ' Any exception on a row is swallowed, so one bad cell leaves only that row unpainted
            ' and the loop goes on.
            Try
                ' i - 1 turns the 1-based loop counter into the sheet's 0-based row; an empty cell
                ' keeps its existing colours.
                qClr = CType(oSht.GetValue(i - 1, nClm), String)
                If qClr <> "" Then

                    ' Example: "005128255" is split at positions 1, 4 and 7 into 005, 128 and 255.
                    ' RGB packs these as red + green×256 + blue×65536, which
                    ' ColorTranslator.FromOle turns back into a Color.
                    nRGB(1) = AppState.n_Cchg(AppState.q_MidB(qClr, 1, 3))
                    nRGB(2) = AppState.n_Cchg(AppState.q_MidB(qClr, 4, 3))
                    nRGB(3) = AppState.n_Cchg(AppState.q_MidB(qClr, 7, 3))
                    Clr = ColorTranslator.FromOle(RGB(nRGB(1), nRGB(2), nRGB(3)))
                    With oSht.Cells(i - 1, nClm)
                        ' Foreground and background get the same colour, so the digits are hidden
                        ' and the cell shows as a plain colour swatch.
                        .ForeColor = Clr
                        .BackColor = Clr
                    End With
                End If
            Catch ex As Exception
            End Try
        Next

        oSht = Nothing
        oXss.ResumeLayout()
        oXss = Nothing

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------  
    '   データ処理
    '------------------------------------------------------------------------------------------------------------------------------  
    '---------------------------------------------------------------------
    '       外部ファイル読込○ 
    '       ＜メモ＞
    '           １．「印刷値設定」を行う複数のパソコン間での、設定値案の複数化による検討を想定したもの
    '             ・複数人で、それぞれ「案」となる設定値ファイルを作成し
    '             ・最終的に「正しい」と判断した設定内容を、「共通設定ファイル」に入力する
    '               ⇒その際、既存値は破棄となるので、注意が必要
    '           ２．「入力処理」なので、現在値に外部の設定値を入力するにすぎない
    '             ・「現在表示の書式に対して」なので、全体が入れ代わるわけではない
    '           ３．現在の書式選択に関わらず「単独の書式」に対して入力する
    '             ・別の書式に対して入力確認したりを繰り返して、入力設定値ファイルを作り上げていくことも可
    '---------------------------------------------------------------------
    Private Sub aPrs_DioI()                                             '／共通ファイル読込  

        Dim nErr As Integer = 0, qMsg As String = "", qClp As String = ""
        Dim qFleNme As String = "", qFleSpc As String = ""

        ' This is only the file name proposed in the dialog; the user may choose another file.
        qFleNme = "form.tsv"
        AppState.q0Msg = "現在表示の印刷書式設定値に対して、外部の設定値ファイルから設定値を入力します。" & vbNewLine & vbNewLine _
                 & "（既存印刷書式設定値は上書きされますので、ご注意ください）" & vbNewLine & vbNewLine _
                 & "よろしいですか？"
        AppState.q0Ttl = "■ 入力処理 ■"
        ' Nothing happens unless the user confirms with OK.
        If My.Forms.MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) = DialogResult.OK Then
            ' On success the chosen path comes back in qFleSpc, which the read loop uses.
            If AppState.b_DiaFilOpn(11, SqlRowBuilder.LocalSettings.FolderDio, qFleNme, qFleSpc, False, "") = True Then            '／ファイル選択時

                ' The read is repeated for as long as it fails and the user agrees to retry;
                ' declining exits with the form unchanged.
                Do While AppState.b_FilDioI(qFleSpc, qClp, nErr, qMsg) = False                          '／入力時
                    If My.Forms.MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qMsg) = False Then Exit Sub
                Loop

                ' Only text of exactly 97 rows is accepted, the number of grid rows that one
                ' format occupies.
                If bPrs_InnOk(qClp) = True Then                                                         '／入力内容確認

                    Me.q2ClpPrfA(Me.n2Prf) = qClp                                                       '／局所配列へセット
                    ' bSet False means the grid's current contents are not written back first, so
                    ' the imported text replaces them, including the name cell at column 1, row 2.
                    aPrs_SetPrf(False, Me.n2Prf)                                                        '／書式設定
                    aPrs_ClrPaint(-1)                                                                   '／着色処理  
                    b2Chg = True

                    If SqlRowBuilder.LocalSettings.DialogFinished = True Then                                  '／終了ダイアログ表示  
                        AppState.q0Msg = "現在表示の印刷書式設定値に対して、外部設定値を入力・反映しました。"
                        AppState.q0Ttl = "■ 入力処理 ■"
                        AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
                    End If
                End If
            End If
        End If

    End Sub

    '---------------------------------------------------------------------
    '       共通定数ファイル出力（旧　定数Bk作り）           
    '---------------------------------------------------------------------
    Private Sub aPrs_DilO()                                             '／共通ファイル出力   

        Dim nErr As Integer = 0, qMsg As String = "", qClp As String = ""
        Dim qFleNme As String = "", qFleSpc As String = ""

        qFleNme = "form.tsv"
        ' The grid is captured before the confirmation; columns 1 to 14 and rows 1 to 97 form the
        ' same block that import expects back as 97 rows.
        qClp = GridUtilities.qXss_GetClp(Me.FormatSpread, 1, 1, 14, 97, False)
        AppState.q0Msg = "現在表示の印刷書式設定値を、設定値ファイルとして出力します。" & vbNewLine & vbNewLine _
            & "よろしいですか？"
        AppState.q0Ttl = "■ 出力処理 ■"
        If My.Forms.MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) = DialogResult.OK Then
            ' Returns True only when a file was chosen; qFleSpc then holds the path that is
            ' written and shown in the completion message.
            If AppState.b_DiaFilSve(11, SqlRowBuilder.LocalSettings.FolderDio, qFleNme, qFleSpc, "") = True Then      '／ファイル選時  

                ' Write failures loop through the retry prompt; declining leaves the file
                ' unwritten and skips the completion message.
                Do While AppState.b_FilDioO(qFleSpc, qClp, nErr, qMsg) = False                          '／出力時
                    If My.Forms.MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qMsg) = False Then Exit Sub
                Loop

                If SqlRowBuilder.LocalSettings.DialogFinished = True Then                                      '／終了ダイアログ表示  
                    AppState.q0Msg = "現在表示の印刷書式設定値を、設定値ファイルとして出力しました。" & vbNewLine & vbNewLine _
                                & "出力ファイル名： 「" & qFleSpc & "」"
                    AppState.q0Ttl = "■ 出力処理 ■"
                    AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
                End If
            End If
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------  
    '   値設定
    '------------------------------------------------------------------------------------------------------------------------------  
    '---------------------------------------------------------------------
    '       ドロップダウン○        ／ボタンクリック
    '---------------------------------------------------------------------
    Private Sub aPrs_DrpDwn(ByVal nCol As Integer, ByVal nRow As Integer)       '／ドロップダウン

        Dim bEdi As Boolean = False

        ' Only three kinds of cell open a dialog: column 1 row 1 for a font name, any row of
        ' column 9 for a colour, and any row of column 10 for a font whose size is kept in column
        ' 11. Every other click does nothing.
        Select Case nCol
            Case 1                                                  '／名称列
                Select Case nRow
                    Case 1                                          '／中身
                        bEdi = True
                        aPrs_DrpDwnFnt(nCol, nRow)
                End Select

            Case 9
                bEdi = True
                aPrs_DrpDwnClr(nCol, nRow)

            Case 10
                bEdi = True
                aPrs_DrpDwnFnt(nCol, nRow)

        End Select

        ' The exit timer is started only for clicks that actually opened a dialog.
        If bEdi = True Then
            Me.EditExitTimer.Enabled = True
        End If

    End Sub
    '---------------------------------------------------------------------
    '       ドロップダウン色変更○    '／ボタンクリック
    '---------------------------------------------------------------------
    Private Sub aPrs_DrpDwnClr(ByVal nCol As Integer, ByVal nRow As Integer)    '／色パレット

        Dim qClrNew As String = ""
        Dim nRGB(4) As Integer
        Dim Clr As New Color
        Dim oDia As ColorDialog

        oDia = Me.ColorPicker

        '///*** 初期色 ***///
        oDia.Color = Me.FormatSpread.ActiveSheet.Cells(nRow - 1, nCol - 1).BackColor

        oDia.AllowFullOpen = True       '／ユーザー定義可能
        oDia.FullOpen = True            '／ユーザー定義を開いた状態  
        oDia.AnyColor = True            '／フルカラー使用可
        oDia.SolidColorOnly = False     '／Webカラー限定ではない  

        If oDia.ShowDialog = DialogResult.OK Then
            Clr = oDia.Color
            ' The swatch is painted at once, the same way aPrs_ClrPaint does it, so it updates
            ' before the digits are stored.
            With Me.FormatSpread.ActiveSheet.Cells(nRow - 1, nCol - 1)
                .ForeColor = Clr
                .BackColor = Clr
            End With

            AppState.a_DivRGB(Clr, nRGB(1), nRGB(2), nRGB(3))
            ' Adding 1000 gives each 0–255 channel four digits, and three are kept from position
            ' 2. For example, red 5 becomes "1005" and then "005"; red 5, green 128 and blue 255
            ' give "005128255", the layout that aPrs_ClrPaint splits.
            qClrNew = AppState.q_Mid((nRGB(1) + 1000).ToString, 2, 3) & AppState.q_Mid((nRGB(2) + 1000).ToString, 2, 3) & AppState.q_Mid((nRGB(3) + 1000).ToString, 2, 3)

            ' The stored digits are what aPrs_ClrPaint reads back to repaint the swatch after a
            ' format switch or reload.
            GridUtilities.aXss_SetTxt(Me.FormatSpread, nCol, nRow, qClrNew)
            oDia = Nothing
            b2Chg = True

        End If

    End Sub
    '---------------------------------------------------------------------
    '       ドロップダウンフォント変更（ビジュアル名称列）○    '／ボタンクリック
    '           参考）文字数は、8.5～9.0を表示
    '---------------------------------------------------------------------
    Private Sub aPrs_DrpDwnFnt(ByVal nCol As Integer, ByVal nRow As Integer)    '／フォントダイアログ（ビジュアル名称上段）

        Dim nSiz As Integer = 0, qFnt As String = ""
        Dim fnt As Font = Nothing

        Dim oDia As FontDialog
        oDia = Me.FontPicker

        '///*** 初期設定 ***///
        oDia.AllowVerticalFonts = False        '／縦表示
        oDia.FontMustExist = True              '／入力されたフォント名がないとエラー
        oDia.ShowEffects = False               '／不可効果
        oDia.ShowHelp = False                  '／ヘルプボタン

        '///*** 現在選択フォント ***///
        qFnt = GridUtilities.qXss_GetTxt(Me.FormatSpread, nCol, nRow)
        ' An empty name cell falls back to a fixed default font name, so the dialog always opens
        ' with a font.
        If qFnt = "" Then qFnt = "ＭＳ Ｐゴシック"
        ' Column 1 holds only a font name, so its size is fixed at 10. For column 10 the size is
        ' read from column 11, and any value below 8 or above 72 becomes 10; for example 12 stays
        ' 12 and 100 becomes 10.
        Select Case nCol
            Case 1
                nSiz = 10
            Case Else
                nSiz = GridUtilities.nXss_GetNum(Me.FormatSpread, nCol + 1, nRow)
                Select Case nSiz
                    Case Is < 8, Is > 72
                        nSiz = 10
                End Select
        End Select

        ' This Font is only the dialog's starting value; it is disposed after the dialog closes,
        ' whatever the result.
        fnt = New Font(qFnt, nSiz)
        oDia.Font = fnt
        If oDia.ShowDialog() = DialogResult.OK Then
            Select Case nCol
                Case 1
                    ' Column 1 receives just the chosen name; other columns also get the size
                    ' written to the next column, passed through AppState.n_Cchg.
                    GridUtilities.aXss_SetTxt(Me.FormatSpread, nCol, nRow, oDia.Font.Name)
                Case Else
                    GridUtilities.aXss_SetTxt(Me.FormatSpread, nCol, nRow, oDia.Font.Name)
                    GridUtilities.aXss_SetTxt(Me.FormatSpread, nCol + 1, nRow, AppState.n_Cchg(CStr(oDia.Font.Size)).ToString)
            End Select

            oDia = Nothing
            b2Chg = True
        End If
        fnt.Dispose()

    End Sub
    '--------------------------------------------------------------------- 
    '       編集           
    '---------------------------------------------------------------------
    Private Sub aPrs_Edi()                                              '／画面編集
        '///*** ＦＣＰ用印刷書式（旧定数ファイル　→　印刷設定） ***///
        Me.FormatSpread.ActiveSheet.Rows(90).Visible = AppHelpers.Features.Barcode        '／バーコード印刷
        ' The Rows(90) index above is 0-based, so grid row 91 shows only with the barcode feature.
        ' Without the parse utility feature, all four file and copy buttons stay disabled for the
        ' life of the form.
        If AppHelpers.Features.ParseUtility = False Then
            Me.BtnDioI.Enabled = False                                  '／入力       
            Me.BtnDioO.Enabled = False                                  '／出力       
            Me.CopyButton.Enabled = False                               '／コピー  
            Me.BtnPst1.Enabled = False                                  '／貼り付け 
        End If

    End Sub
    '--------------------------------------------------------------------- 
    '       印刷書式コピー○           
    '---------------------------------------------------------------------
    Private Sub aPrs_FmtCpy()                                           '／印刷書式コピー

        ' The copy takes the grid as shown, unsaved edits included, and it is kept outside
        ' q2ClpPrfA, so it survives switching to another format.
        Me.q2FmtClp = GridUtilities.qXss_GetClp(Me.FormatSpread, 1, 1, 14, 97, False)   '／クリップボード値
        Me.q2FmtNme = GridUtilities.qXss_GetTxt(Me.FormatSpread, 1, 2)                  '／書式名              
        AppState.q0Msg = "現在表示の印刷書式を コピーしました。" & vbNewLine & vbNewLine _
                    & "他の印刷書式で、その印刷書式を［貼付］できます。" & vbNewLine & vbNewLine _
                    & "（この「印刷値設定」ウインドウを閉じるまで、コピー内容は有効です）"
        AppState.q0Ttl = "■ 印刷書式コピー ■"
        AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)

    End Sub

    '---------------------------------------------------------------------   
    '       印刷書式貼り付け           
    '---------------------------------------------------------------------
    Private Sub aPrs_FmtPst()                                           '／印刷書式貼り付け

        ' An empty buffer means no copy has been made since the form opened.
        If Me.q2FmtClp = "" Then
            AppState.q0Msg = "貼り付ける印刷書式がありません。" & vbNewLine & vbNewLine _
                & "（まず、貼り付けたい印刷書式を［コピー］してください）"
            AppState.q0Ttl = "■ 印刷書式貼付 ■"
            AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
        Else
            AppState.q0Msg = "コピー済みの印刷書式を、現在表示の印刷書式に貼り付けます。" & vbNewLine & vbNewLine _
                        & "（その登録名： " & Me.q2FmtNme & "）" & vbNewLine & vbNewLine _
                        & "よろしいですか？"
            AppState.q0Ttl = "■ 印刷書式貼付 ■"
            If My.Forms.MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) = DialogResult.OK Then
                ' The copied block includes the name cell, so the target format also takes the
                ' source's name once the grid is stored by the next switch or save.
                Me.q2ClpPrfA(Me.n2Prf) = Me.q2FmtClp
                ' bSet False discards whatever was on screen for this format in favour of the
                ' pasted text.
                aPrs_SetPrf(False, Me.n2Prf)
                b2Chg = True
            End If
        End If
    End Sub
    '---------------------------------------------------------------------
    '       行ヘッダー           
    '---------------------------------------------------------------------
    Private Sub aPrs_Hed()                                              '／行ヘッダー

        Dim nOfs As Integer = 0, i As Integer = 0
        Dim qHed4(0) As String, qHed2(0) As String, qHed3(0) As String, qHed1(0) As String
        Dim oXss As FarPoint.Win.Spread.FpSpread

        ' Each call fills one header array ByRef, for groups 1 to 4; the remaining arguments are
        ' shared AppState arrays whose contents this form does not use.
        AppHelpers.LoadHeaderArrays(1, 2, AppState.b0DmyA, qHed1, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
        AppHelpers.LoadHeaderArrays(2, 2, AppState.b0DmyA, qHed2, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
        AppHelpers.LoadHeaderArrays(3, 2, AppState.b0DmyA, qHed3, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
        AppHelpers.LoadHeaderArrays(4, 2, AppState.b0DmyA, qHed4, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)

        oXss = Me.FormatSpread
        oXss.SuspendLayout()
        With oXss.ActiveSheet.RowHeader
            .Columns.Get(0).Width = 140                                 '／行名（印刷処理が引く名前、項目行は下で上書き）
            ' First, each of the 97 data rows gets its default label, with i - 1 as the 0-based
            ' row.
            For i = 1 To 97
                .Cells(i - 1, 0).Text = GridUtilities.qPrfHedA()(i)
            Next i
            ' Then four blocks overwrite labels. Offsets 17, 53, 65 and 77 give 0-based rows
            ' 18–53, 54–65, 66–77 and 78–89, which are grid rows 19–54, 55–66, 67–78 and 79–90 and
            ' match the number-cell ranges set in aPrs_Prp.
            nOfs = 17
            For i = 1 To 36
                ' An empty entry still overwrites the default label, with a single space.
                If qHed1(i) = "" Then
                    .Cells(nOfs + i, 0).Text = " "
                Else
                    .Cells(nOfs + i, 0).Text = qHed1(i)
                End If
            Next i
            nOfs += 36
            For i = 1 To 12
                If qHed2(i) = "" Then
                    .Cells(nOfs + i, 0).Text = " "
                Else
                    .Cells(nOfs + i, 0).Text = qHed2(i)
                End If
            Next i
            nOfs += 12
            For i = 1 To 12
                If qHed3(i) = "" Then
                    .Cells(nOfs + i, 0).Text = " "
                Else
                    .Cells(nOfs + i, 0).Text = qHed3(i)
                End If
            Next i
            nOfs += 12
            For i = 1 To 12
                If qHed4(i) = "" Then
                    .Cells(nOfs + i, 0).Text = " "
                Else
                    .Cells(nOfs + i, 0).Text = qHed4(i)
                End If
            Next i
        End With
        oXss.ResumeLayout()
        oXss = Nothing

    End Sub
    '---------------------------------------------------------------------
    '       プロパティ           
    '---------------------------------------------------------------------
    Private Sub aPrs_Prp()                                              '／プロパティ
        Dim i As Integer = 0, j As Integer = 0, nRow As Integer = 0

        ' The result sheet's row count becomes the upper limit of the start and end cells in
        ' RangeSpread.
        nRow = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount

        AppHelpers.ApplyFormStyle(Me, Me.StatusLabel, z2FrmTtl, z2FrmMsg)              '／フォームデザイン

        AppState.a_TolTip(Me.HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        '///*** メインフィールド ***///
        GridUtilities.aXss_Ini(Me.FormatSpread, 1, True, True, True, False, True, False, False, True, True)
        GridUtilities.aXss_Ini(Me.RangeSpread, 1, True, True, True, False, True, False, False, True, True)
        AppHelpers.ApplySpreadColors(Me.FormatSpread, 1, 1)
        AppHelpers.ApplySpreadColors(Me.RangeSpread, 1, 1)
        Me.FormatSpread.Dock = DockStyle.Fill                                   '／全体ドック

        ' Row 2 of column 1 is the cell read as the format name by the switch, copy and save code.
        For i = 2 To 3
            GridUtilities.aXss_FmtTxt(Me.FormatSpread, 1, i, True, 60, False, "", False, False)     '／名称（ビジュアル）
        Next i
        ' Splitting on spaces gives an empty first element, from the leading space, followed by
        ' the twelve paper sizes.
        GridUtilities.aXss_FmtCboSet(Me.FormatSpread, 1, 4, 12, Split(" A4縦 A4横 A5縦 A5横 A3縦 A3横 B5縦 B5横 B4縦 B4横 葉書縦 葉書横"), 12, False, True, False)   '／用紙コンボ（項目は設計時リソースにあったもの）

        ' Number cells come in two kinds throughout: a 0 argument with a 0 to 99 range, and a 1
        ' argument with a 0.0 to 999.9 range.
        For i = 5 To 6
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 1, i, True, True, True, True, 0, True, 0.00, 99.00, True)      '／Ｆ・Ｒ・Ａ
        Next i
        For i = 7 To 10
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 1, i, True, True, True, True, 1, True, 0.0, 999.9, True)      '／Ｔ・Ｌ・Ｂ
        Next i

        For i = 12 To 15                                                        '／文書具　⇒　チェック
            GridUtilities.aXss_FmtChk(Me.FormatSpread, 1, i, True)
        Next i
        For i = 18 To 97                                                        '／文書名　⇒　チェック
            GridUtilities.aXss_FmtChk(Me.FormatSpread, 1, i, True)
        Next i
        '///*** 個別設定 ***///
        For i = 4 To 5                                                          '／行・列用紙枚数      
            GridUtilities.aXss_FmtNum(Me.FormatSpread, i, 11, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i
        For i = 16 To 17                                                        '／括弧左
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 4, i, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i
        For i = 19 To 66                                                        '／データ(1-0.0)
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 4, i, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i
        For i = 79 To 91                                                        '／データ(2-0.0)
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 4, i, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i
        GridUtilities.aXss_FmtNum(Me.FormatSpread, 4, 95, True, True, True, True, 1, True, 0.0, 999.9, True)      '／文書印刷Ｆ
        GridUtilities.aXss_FmtNum(Me.FormatSpread, 4, 97, True, True, True, True, 1, True, 0.0, 999.9, True)      '／実行ダイアログFon/Siz

        For i = 16 To 97
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 5, i, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i

        For i = 16 To 18                                                        '／左：括弧内　⇒　外
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 6, i, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i
        For i = 67 To 78                                                        '／2段目：括弧内　⇒　外     
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 6, i, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i
        For i = 91 To 94                                                        '／実行ダイアログ       
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 6, i, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i
        GridUtilities.aXss_FmtNum(Me.FormatSpread, 6, 96, True, True, True, True, 1, True, 0.0, 999.9, True)      '／作業欄

        For i = 16 To 17                                                        '／枠幅　⇒　外
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 7, i, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i
        GridUtilities.aXss_FmtNum(Me.FormatSpread, 7, 91, True, True, True, True, 1, True, 0.0, 999.9, True)     '／実行ダイアログFon/Siz
        For i = 16 To 17                                                        '／行・列用紙枚数（プレビュー表示）
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 8, i, True, True, True, True, 1, True, 0.0, 999.9, True)
        Next i

        ' Rows 18–90 and 93–97 share one option layout, an integer in column 11 and checkboxes in
        ' columns 12 to 14; rows 91 and 92 are left out.
        For i = 18 To 90                                                        '／印刷有無　⇒　オプション
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 11, i, True, True, True, True, 0, True, 0.00, 99.00, True)
            For j = 12 To 14
                GridUtilities.aXss_FmtChk(Me.FormatSpread, j, i, True)
            Next j
        Next i

        For i = 93 To 97                                                        '／印刷有無　⇒　オプション
            GridUtilities.aXss_FmtNum(Me.FormatSpread, 11, i, True, True, True, True, 0, True, 0.00, 99.00, True)
            For j = 12 To 14
                GridUtilities.aXss_FmtChk(Me.FormatSpread, j, i, True)
            Next j
        Next i

        '///*** 書式名称 ***///
        With Me.RangeSpread
            ' Columns 1 and 3 take the start and end rows of the preview range, limited to 1 up to
            ' the result sheet's row count; column 2 is a label between them.
            GridUtilities.aXss_FmtNum(Me.RangeSpread, 1, 1, True, True, True, True, 0, True, 1, nRow, True)
            GridUtilities.aXss_FmtLbl(Me.RangeSpread, 2, 1, True, False, Nothing)
            GridUtilities.aXss_FmtNum(Me.RangeSpread, 3, 1, True, True, True, True, 0, True, 1, nRow, True)

        End With
        With Me.EditExitTimer
            ' This interval is the delay before EditExitTimer_Tick ends editing after a dialog
            ' closes.
            .Interval = 100
            .Enabled = False
        End With

        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)                      '／最小フォーム設定
    End Sub
    '--------------------------------------------------------------------- 
    '       プレビュー           
    '---------------------------------------------------------------------
    Private Sub aPrs_Prv()                                              '／プレビュー
        Dim nRow As Integer = 0

        nRow = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.ActiveRowIndex + 1

        ' bSet True with the current number stores the grid into its slot and redisplays the same
        ' format, so the preview uses what is on screen.
        aPrs_SetPrf(True, Me.n2Prf)                                         '／現在設定値セット

        ' The preview fills PendingParseTable rather than ClipboardValues, so the structure used
        ' for saving is untouched, although ProfileNames is still updated by aPrs_SetDat.
        aPrs_SetDat(SqlRowBuilder.PendingParseTable)
        ' For the "aas" kind the sheet must load first; otherwise the preview is abandoned.
        If StartupModule.AaaKind = "aas" Then
            If AppHelpers.LoadAaxSheet(False) = False Then Exit Sub
        End If

        '///***  印刷内容　***///
        AppHelpers.InitPrintData()
        ' Start and end come from RangeSpread, and a 0 in either becomes 1, so 0 and 0 preview row
        ' 1 only; both are then passed to a_SwapInt.
        With PostcardPrinter.CurrentRange
            .FlowKind = 21
            .StartIndex = GridUtilities.nXss_GetNum(Me.RangeSpread, 1, 1)
            .nEnd = GridUtilities.nXss_GetNum(Me.RangeSpread, 3, 1)
            If .StartIndex = 0 Then .StartIndex = 1
            If .nEnd = 0 Then .nEnd = 1
            AppState.a_SwapInt(True, .StartIndex, .nEnd)
        End With

        '///***  一旦、仮印刷書式設定　→　印刷書式整理番号２で対応  ***///
        With DialogRouter.CachedAaa1Dialog                                  '／保管領域へ
            ' The 14 × 97 block of the current slot is placed in that dialog's spreadsheet before
            ' "prv1" is dispatched.
            GridUtilities.aXss_SetClp(.Spreadsheet, 1, 1, 14, 97, q2ClpPrfA(Me.n2Prf), False, True)
        End With

        DialogRouter.DispatchByCode("prv1")                                 '／対象フォームへ渡して呼出

    End Sub

    '--------------------------------------------------------------------- 
    '       リセット           
    '---------------------------------------------------------------------
    Private Sub aPrs_Reset()                                            '／リセット         

        Dim qClp As String = ""

        AppState.q0Msg = "現在表示の印刷書式設定値を破棄し、既定の印刷書式設定値にリセットします。" & vbNewLine _
                    & "（他の印刷書式はそのままで、現在表示の印刷書式のみ対象です）" & vbNewLine & vbNewLine _
                    & "リセットしてよろしいですか？"
        AppState.q0Ttl = "■ リセット処理 ■"
        If My.Forms.MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) = DialogResult.OK Then
            ' BuildPrintSettings fills qClp with the default text for this format number; only
            ' this slot is replaced.
            AppHelpers.BuildPrintSettings(Me.n2Prf, qClp)                                   '／パラメーター初期設定（印刷書式）
            Me.q2ClpPrfA(Me.n2Prf) = qClp
            ' The combo index + 1 equals n2Prf here because aPrs_SetPrf keeps them in step; bSet
            ' False discards the values on screen.
            aPrs_SetPrf(False, Me.FormatComboBox.SelectedIndex + 1)
            b2Chg = True

            If SqlRowBuilder.LocalSettings.DialogFinished = True Then                                  '／終了ダイアログ表示  
                AppState.q0Msg = "現在表示の印刷書式設定値を、既定の印刷書式設定値にリセットしました。"
                AppState.q0Ttl = "■ リセット処理 ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
            End If
        End If
    End Sub
    '--------------------------------------------------------------------- 
    '       コンボセット           
    '---------------------------------------------------------------------
    Private Sub aPrs_SetCbo(ByVal nSelIdx As Integer, _
        ByVal bEvtCtl As Boolean)                                       '/ コンボセット

        ' With bEvtCtl True the flag is switched off and back on around the rebuild; with False,
        ' as from aPrs_SetPrf, the caller has already switched it off and turns it back on itself.
        If bEvtCtl = True Then AppState.b0Evt = False
        Dim i As Integer = 0
        With Me.FormatComboBox
            .Items.Clear()
            ' Entries read FormatNames(1 to ProfileLimit), so ProfileLimit must not exceed 21, the
            ' upper bound set in aPrs_SetCon.
            For i = 1 To AppHelpers.o1Max.ProfileLimit
                .Items.Add("書式" & i.ToString & " ： " & Me.FormatNames(i))
            Next
            ' nSelIdx is a 1-based format number; for example, 3 selects index 2.
            .SelectedIndex = nSelIdx - 1
        End With
        If bEvtCtl = True Then AppState.b0Evt = True
    End Sub
    '---------------------------------------------------------------------
    '       基本設定           
    '---------------------------------------------------------------------
    Private Sub aPrs_SetCon()                                           '／基本設定 

        Dim i As Integer = 0

        ' Both arrays are sized 0 to 21 and used from index 1; this must run before any switch,
        ' paste, preview or save touches them.
        ReDim Me.q2ClpPrfA(21)
        ReDim Me.FormatNames(21)

        '///***  印刷書式配列構造体　→　局所配列  ***///
        aPrs_Ary(1, SqlRowBuilder.ClipboardValues)              '／印刷書式値
        For i = 1 To AppHelpers.o1Max.ProfileLimit                     '／書式名（現在値）
            Me.FormatNames(i) = StartupModule.ProfileNames(i)
        Next i
        With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
            ' The preview range starts as the result sheet's current row (0-based index + 1)
            ' through its last row; for example, active index 4 of 30 rows gives 5 to 30.
            GridUtilities.aXss_SetTxt(Me.RangeSpread, 1, 1, (.ActiveRowIndex + 1).ToString)        '／現在行
            GridUtilities.aXss_SetTxt(Me.RangeSpread, 3, 1, .RowCount.ToString)                    '／最大行
        End With

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------  
    '   データセット／取得                             ／※Dat⇒構造体　・局所配列
    '------------------------------------------------------------------------------------------------------------------------------  
    '---------------------------------------------------------------------
    '       当フォームデータ取得○ 
    '---------------------------------------------------------------------
    Private Sub aPrs_SetDat(ByRef oRetPrs As SqlRowBuilder.PrsStr)              '／当フォームデータ
        Dim i As Integer = 0

        ' The grid is stored first so the format on screen is included; then every slot goes into
        ' the given structure and every name back to StartupModule.ProfileNames.
        Me.q2ClpPrfA(Me.n2Prf) = GridUtilities.qXss_GetClp(Me.FormatSpread, 1, 1, 14, 97, False)   '／書式値
        Me.FormatNames(Me.n2Prf) = GridUtilities.qXss_GetTxt(Me.FormatSpread, 1, 2)                '／書式名
        aPrs_Ary(2, oRetPrs)                                                '／局所配列 → 構造体
        For i = 1 To AppHelpers.o1Max.ProfileLimit                                 '／書式名
            StartupModule.ProfileNames(i) = Me.FormatNames(i)
        Next i
    End Sub

    '--------------------------------------------------------------------- 
    '       書式セット（書式番号によるセット）           
    '---------------------------------------------------------------------
    Private Sub aPrs_SetPrf(ByVal bSet As Boolean, _
                            ByVal nPrf As Integer)                      '／書式選択

        ' Handlers are off for the whole switch, so clearing and pasting do not reach
        ' oDataModel1_Changed's dirty marking, and the combo rebuild does not re-enter the switch.
        AppState.b0Evt = False
        If bSet = True Then
            '///*** 書式値を内部配列へ ***///
            Me.FormatNames(Me.n2Prf) = GridUtilities.qXss_GetTxt(Me.FormatSpread, 1, 2)                        '／書式名変換
            Me.q2ClpPrfA(Me.n2Prf) = GridUtilities.qXss_GetClp(Me.FormatSpread, 1, 1, 14, 97, False)           '／書式値
            ' The combo is rebuilt so an edited name shows, with nPrf selected. For example,
            ' showing format 3 and choosing index 4 stores the grid in slot 3, selects index 4,
            ' pastes slot 5 and sets n2Prf to 5.
            aPrs_SetCbo(nPrf, False)
        End If
        '///*** 書式値を表示≒クリア ***///
        GridUtilities.aXss_Cls(Me.FormatSpread, 1, 1, 14, 97, True)
        ' Clearing the block first means cells the pasted text leaves out do not keep values from
        ' the previous format.
        GridUtilities.aXss_SetClp(Me.FormatSpread, 1, 1, 14, 97, Me.q2ClpPrfA(nPrf), False, True)
        ' Swatches in column 9 are repainted from the pasted digits.
        aPrs_ClrPaint(-1)                                                                           '／着色
        Me.n2Prf = nPrf
        AppState.b0Evt = True
    End Sub

    '------------------------------------------------------------------------------------------------------------------------------  
    '   チェック               ／判定だけ True or False  
    '------------------------------------------------------------------------------------------------------------------------------  
    '---------------------------------------------------------------------
    '       外部入力内容確認○ 
    '       ＜メモ＞
    '           １．全体の行Ｎｏで、設定ファイルの内容チェック
    '---------------------------------------------------------------------
    Private Function bPrs_InnOk(ByVal qClp As String) As Boolean            '／ファイル行チェック
        Dim bRet As Boolean = False, nRow As Integer = 0

        ' 97 is the number of rows in every copied or exported block; only the row count is
        ' checked, not what the rows contain.
        nRow = 97
        If AppState.n_TxtRowS(qClp) = nRow Then                  '／判定：全体行Ｎｏと一致するか？
            bRet = True
        Else
            AppState.q0Msg = "入力ファイルが正しくありません。" & vbNewLine & vbNewLine _
                        & "正しい印刷書式設定の設定値ファイルを指定してください。"
            AppState.q0Ttl = "■ 入力不正 ■"
            ' On rejection a warning is shown and False is returned, so aPrs_DioI changes nothing.
            AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
        End If
        Return bRet
    End Function

    '------------------------------------------------------------------------------------------------------------------------------  
    '   ファイル            ／※配列・構造体
    '------------------------------------------------------------------------------------------------------------------------------  
    '---------------------------------------------------------------------
    '       フォームデータ保存： 
    '---------------------------------------------------------------------
    Private Function bPrs_Sve() As Boolean                                  '／保存（印刷書式値設定値ファイル）

        Dim bRet As Boolean = False
        Dim oXss As FarPoint.Win.Spread.FpSpread = Nothing, oHed As New SqlRowBuilder.HedStr

        ' The current grid, all slots and all names go into ClipboardValues before the shared save
        ' routine runs.
        aPrs_SetDat(SqlRowBuilder.ClipboardValues)
        '///***  共通で書式ファイル作り  ***///
        If SqlRowBuilder.RunSaveOperation("prs", oHed, oXss) = True Then
            ' Only on success are the names reloaded and the dirty flag cleared; on failure both
            ' stay as they were, and the False result lets FormClosing cancel.
            AppHelpers.LoadPrefectureNames()                                    '／書式リスト構造体の見直し
            b2Chg = False

            If SqlRowBuilder.LocalSettings.DialogFinished = True Then                                  '／終了ダイアログ表示  
                AppState.q0Msg = "保存しました。"
                AppState.q0Ttl = "■ ファイル保存 ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
            End If
            bRet = True
        End If

        Return bRet

    End Function
    '------------------------------------------------------------------------------------------------------------------------------  
    '   Prpティ変更時           
    '------------------------------------------------------------------------------------------------------------------------------ 
    Private Sub oDataModel1_Changed(sender As Object, e As FarPoint.Win.Spread.Model.SheetDataModelEventArgs) _
        Handles oDataModel1.Changed                     '／プロパティ変更時

        ' Only changes made while handlers are on count as edits; such a change also passes the
        ' grid to aXss_DelCpyPst.
        If AppState.b0Evt = True Then
            Me.b2Chg = True
            GridUtilities.aXss_DelCpyPst(Me.FormatSpread)
        End If
    End Sub

End Class
