' A modal grid dialog edits supplementary rows (text, date, number and flag columns) and exchanges
' them with text boxes on DialogRouter.CachedAab1Dialog. Load switches AppState.b0Evt off, hides
' the form and styles the grid. Shown fills the grid from those boxes and switches events back on,
' so only later user edits set the dirty flag. The Enter button or a confirmed close writes the
' used rows back through aXpd_SetDat. Closing also stores the column widths that aXpd_Prp
' restored.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Public Class ExtendedInputForm
    ''' <summary>
    ''' Title and description text passed to ApplyFormStyle in aXpd_Prp.
    ''' </summary>
    Const z2FrmTtl As String = "拡張入力"                                       'タイトル文字
    Const z2FrmMsg As String = "　補助的なデータを入力できます。" '説明文字
    '--------------------------------------------------------------------------------------------------------
    Dim WithEvents oDataModel As DefaultSheetDataModel
    ''' <summary>
    ''' Dirty flag. It is set by grid edits only while AppState.b0Evt is True, cleared after data is
    ''' written back, and passed to the unload confirmation on close.
    ''' </summary>
    Dim b2Chg As Boolean = False
    '--------------------------------------------------------------------------------------------------------
    Private Sub ExtendedInputForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        '１．終了処理
        Focus()                                                                     'フォーカス移動（すべてのテキスト管理のため）
        ' A return of -1 saves before closing. A return of 0 keeps the form open, and the Exit Sub
        ' then also skips the width save. Any other value closes without saving.
        Dim nRtn As Integer = My.Forms.MessageBoxHelper.n_UnloadCnf(b2Chg, "［決定］") '登録確認
        If nRtn = -1 Then aXpd_SetDat()                                             '登録
        If nRtn = 0 Then e.Cancel = True : Exit Sub Else b2Chg = False              '登録確認(処理中断)／フラグ降ろす
        '２．カラム幅保存
        aXss_ColWidFil(InputSpread, 2, 8, SqlRowBuilder.LocalSettings.ClipboardExpandWidth)
    End Sub

    Private Sub ExtendedInputForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '１．変数宣言
        AppState.b0Evt = False                                                      'イベントの禁止
        ' Assigning the WithEvents field connects oDataModel_Changed to this sheet's data model.
        oDataModel = InputSpread.ActiveSheet.Models.Data
        '２．初期設定
        AppState.a_FrmHid(Me, True)                                                 'フォームを隠す
        aXpd_Prp()                                                                  'フォームプロパティ設定
        FormatHeaders(11, InputSpread)
    End Sub

    Private Sub ExtendedInputForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '１．初期値配置
        aXpd_SetCon()                                                               '初期値配置
        '２．画面の整形
        AppState.a_FrmMag(Me, 0.95, 0)                                              'フォームの倍率再設定
        aXss_CelMve(InputSpread, 2, 1, True, False, False)
        Cursor = Cursors.Default                                                    'デフォルト
        AppState.b0Evt = True                                                       'イベントを許可
    End Sub

    Private Sub BtnEnt1_Click(sender As Object, e As EventArgs) Handles BtnEnt1.Click
        '１．値取得
        aXpd_SetDat()                                                               'データを戻し
        Close()                                                                     '終了
    End Sub

    Private Sub BtnEsc1_Click(sender As Object, e As EventArgs) Handles BtnEsc1.Click
        '１．閉じる
        Close()                                                                     'フォームを閉じる
    End Sub

    Private Sub InputSpread_Change(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles InputSpread.Change
        ' Programmatic fills run with b0Evt False, so only user edits mark the form changed.
        If AppState.b0Evt Then b2Chg = True
    End Sub

    Private Sub InputSpread_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles InputSpread.ColumnWidthChanged
        aXss_ColWidAdj(InputSpread)
    End Sub

    Private Sub InputSpread_EditModeOff(sender As Object, e As EventArgs) Handles InputSpread.EditModeOff
        ' Detaching when edit mode ends pairs with the AddHandler below, so repeated edits never
        ' stack more than one KeyDown handler on the editing control.
        RemoveHandler InputSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    Private Sub InputSpread_EditModeOn(sender As Object, e As EventArgs) Handles InputSpread.EditModeOn
        AddHandler InputSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    ''' <summary>
    ''' The sub-editor is cancelled for plain text cells of either Spread text type, so it still
    ''' opens for other cell types such as the date column.
    ''' </summary>
    Private Sub InputSpread_SubEditorOpening(sender As Object, e As SubEditorOpeningEventArgs) Handles InputSpread.SubEditorOpening
        With InputSpread.ActiveSheet
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType _
            Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then _
            e.Cancel = True
        End With
    End Sub

    Private Sub aXpd_Prp()
        '１．
        ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        aXss_Ini(InputSpread, 1, True, True, True, False, True, False, False, True, True)
        ApplySpreadColors(InputSpread, 1, 1)
        With InputSpread
            .Dock = DockStyle.Fill
            ' The row count is fixed to o1Max.XpdLimit, and nXpd_RowS starts its bottom-up scan
            ' from this count.
            .ActiveSheet.RowCount = o1Max.XpdLimit
            aXss_Clr(InputSpread, 1, -1, Color.White, Color.FromArgb(32, 48, 32))
            ' Column 6 gets date formatting and column 8 gets check boxes, matching the date and
            ' flag strings moved in aXpd_SetCon and aXpd_SetDat.
            aXss_FmtDte(InputSpread, 6, -1, True, True)
            aXss_FmtChk(InputSpread, 8, -1, True)
            aXss_RowAlternation(InputSpread, EditColor1, EditColor2)                '縞々
            aXss_ColWidFil(InputSpread, 1, 8, SqlRowBuilder.LocalSettings.ClipboardExpandWidth) 'カラム幅復元
        End With
    End Sub

    Private Sub aXpd_SetCon()
        '１．変数宣言
        AppState.b0Evt = False                                                      'イベントの禁止
        Dim nXpdRowS As Integer = 0
        Dim qXpdClpS As String = ""
        Dim qXpdClpD As String = ""
        Dim qXpdClpN As String = ""
        Dim qXpdClpC As String = ""
        '２．呼び出し元から値を受け取る
        With DialogRouter.CachedAab1Dialog
            ' The row count stored by aXpd_SetDat limits how many rows each column string is
            ' spread over.
            nXpdRowS = AppState.n_Cchg(.XpdRowS.Text)
            qXpdClpS = .ExtTextBox.Text
            qXpdClpD = .ExtDateBox.Text
            qXpdClpN = .ExtNumberBox.Text
            qXpdClpC = .ExtCheckBox.Text
        End With
        '３．表示欄へ転送
        aXss_SetClp(InputSpread, 2, 1, 2, nXpdRowS, qXpdClpS, False, True)
        ' Each column travels as one string in its own caller text box. aXpd_SetDat reads it back
        ' with qXss_GetClp using the same column and row arguments.
        aXss_SetClp(InputSpread, 6, 1, 6, nXpdRowS, qXpdClpD, False, True)
        aXss_SetClp(InputSpread, 7, 1, 7, nXpdRowS, qXpdClpN, False, True)
        aXss_SetClp(InputSpread, 8, 1, 8, nXpdRowS, qXpdClpC, False, True)
        '４．後始末
        AppState.b0Evt = True                                                       'イベントを許可
    End Sub

    Private Sub aXpd_SetDat()
        '１．変数宣言
        Dim nXpdRowS As Integer = 0 :  nXpdRowS = nXpd_RowS()                       '行数
        '２．呼び出し元へ転送
        With DialogRouter.CachedAab1Dialog
            ' Only rows up to the last non-empty one are written, so trailing blank rows are not
            ' stored.
            .XpdRowS.Text = nXpdRowS.ToString                                       '転送
            .ExtTextBox.Text = qXss_GetClp(InputSpread, 2, 1, 2, nXpdRowS, False)   '文字
            .ExtDateBox.Text = qXss_GetClp(InputSpread, 6, 1, 6, nXpdRowS, False)   '日付
            .ExtNumberBox.Text = qXss_GetClp(InputSpread, 7, 1, 7, nXpdRowS, False) '数値
            .ExtCheckBox.Text = qXss_GetClp(InputSpread, 8, 1, 8, nXpdRowS, False)  'フラグ
        End With
        '３．変更フラグを降ろす
        b2Chg = False                                                               '変更フラグを降ろす
        ' This marks the whole application as changed on every write-back, including when the
        ' Enter button is pressed with no edits.
        StartupModule.IsChanged = True                                              '更新
    End Sub

    Private Function nXpd_RowS() As Integer
        '戻り値：行番号 ------------------------------------------------------------------------------------------
        '　　　　（返される値は、最後に入力された行の次の番号、行数制限時は「最大値＋１」が返されます）
        '機能　：行数取得 ----------------------------------------------------------------------------------------

        Dim nRtn As Integer = 0                                                     '関数値
        Dim n As Integer = 0                                                        '行番号
        Dim d8Tmp As Date = Nothing                                                 'データチェック用

        ' Rows are scanned from the bottom. A row counts as used if zero-based column 1 has text,
        ' column 5 holds a date other than z0DteNon, column 6 is non-zero, or column 7 is true.
        ' For example, if the lowest such row is sheet row index 4, the loop exits with n = 5 and
        ' returns 5.
        With InputSpread.ActiveSheet
            nRtn = .RowCount
            For n = .RowCount To 1 Step -1
                Try
                    If .GetValue(n - 1, 1) <> "" Then nRtn = n : Exit For
                    Try
                        ' A value that cannot convert to Date throws and is caught inside this
                        ' block, so only the date test is skipped and the later columns are still
                        ' checked.
                        d8Tmp = .GetValue(n - 1, 5)
                        If d8Tmp.ToShortDateString <> z0DteNon Then nRtn = n : Exit For
                    Catch oEx As Exception
                    End Try
                    If .GetValue(n - 1, 6) <> 0 Then nRtn = n : Exit For
                    Try
                        ' This test has its own Try, so a value that cannot be read as a Boolean
                        ' does not end the check of this row.
                        If .GetValue(n - 1, 7) Then nRtn = n : Exit For
                    Catch oEx As Exception
                    End Try
                Catch oEx As Exception
                End Try
            Next n
        End With
        ' If no row matches, the loop runs past 1 and leaves n at 0, so nRtn falls from RowCount
        ' to 0. With RowCount 0 the loop never runs and n is also 0.
        If n = 0 Then nRtn = 0
        Return nRtn
    End Function

    ''' <summary>
    ''' Data-model changes caught here also cover pastes and other changes that do not raise the
    ''' grid's Change event. The same b0Evt guard keeps programmatic loads from setting the flag.
    ''' </summary>
    Private Sub oDataModel_Changed(ByVal sender As Object, ByVal e As SheetDataModelEventArgs) Handles oDataModel.Changed
        'コピーデータを削除する // ColumnHeader機能のSpreadは、Enterでコピーする //
        If AppState.b0Evt Then b2Chg = True : aXss_DelCpyPst(InputSpread)
    End Sub

End Class
