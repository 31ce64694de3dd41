' Shows and edits the program's initial settings in two grids and a text box, then saves them. On
' load, the grids are formatted and rows are hidden by feature and product flags. When the form is
' shown, each grid cell is filled from SqlRowBuilder.IniData and SqlRowBuilder.LocalSettings.
' Saving copies the cells back into those objects through the same row map before writing them
' out. The shared flag b0Evt stays False while the form fills its cells, so programmatic writes do
' not count as edits. The field b2Chg records unsaved user edits, and the closing handler checks
' it.
Imports FarPoint.Win.Spread

Public Class SettingsForm

    '***************************************************************************
    '*　初期値設定
    '***************************************************************************

    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '//  プロパティー
    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private WithEvents oDataModel1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel
    ''' <summary>
    ''' Both data models are declared WithEvents so their Changed events reach the handlers at the
    ''' end of the class. They are bound during Load, before any cell is formatted or filled.
    ''' </summary>
    Private WithEvents oDataModel2 As FarPoint.Win.Spread.Model.DefaultSheetDataModel

    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '//  定数
    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Const z2FrmTtl As String = "初期値設定"
    Private Const z2FrmMsg As String = "　各種機能の値等を設定できます。"
    ''' <summary>
    ''' The minimum form size of 740 by 600 is applied at the end of aIni_Prp. That method then sets
    ''' the height to 940.
    ''' </summary>
    Private Const z2FrmMinHei As Integer = 600
    Private Const z2FrmMinWid As Integer = 740

    ''' <summary>
    ''' This is the unsaved-changes flag. The Change, TextChanged and model handlers set it, and a
    ''' successful save or an accepted close clears it.
    ''' </summary>
    Private b2Chg As Boolean = False

    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '//  フォームイベント
    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    '---------------------------------------------------------------------------
    '   フォーム クロージングイベント
    '---------------------------------------------------------------------------
    Private Sub SettingsForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The answer from n_UnloadCnf decides the outcome. Yes saves, and the close is cancelled
        ' if the save fails. Cancel always keeps the form open. Any other answer discards the
        ' edits, clears b2Chg and lets the form close.
        Dim n As Integer

        Me.Focus()

        n = My.Forms.MessageBoxHelper.n_UnloadCnf(b2Chg, "保存")
        Select Case n
            Case MessageBoxHost.eMsgDlg.eYes
                If (Not bIni_Sve()) Then
                    e.Cancel = True
                    Exit Sub
                End If
            Case MessageBoxHost.eMsgDlg.eCancel
                e.Cancel = True
                Exit Sub
        End Select
        b2Chg = False
    End Sub

    '---------------------------------------------------------------------------
    '   フォーム ロードイベント
    '---------------------------------------------------------------------------
    Private Sub SettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Change tracking is turned off here and turned back on only at the end of Shown. Without
        ' this, formatting and filling the cells would set b2Chg, and the user would be asked to
        ' save before making any edit.
        b0Evt = False

        ' The models must be captured before aIni_Prp and aIni_SetCon touch the sheets. Otherwise
        ' their Changed events would not be wired yet.
        oDataModel1 = XssStd1.ActiveSheet.Models.Data
        oDataModel2 = XssMal1.ActiveSheet.Models.Data

        a_FrmHid(Me, True)
        aIni_Prp()
        aIni_Edi()

    End Sub

    '---------------------------------------------------------------------------
    '   フォーム 表示イベント
    '---------------------------------------------------------------------------
    Private Sub SettingsForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Values are loaded here while b0Evt is still False. The model Changed handlers therefore
        ' neither flag a change nor call aXss_DelCpyPst during the load.
        aIni_SetCon()

        ' フォームセンタリング
        a_FrmCtr(Me, False)

        ' フォーカス移動（セルポイント)
        aXss_CelMve(XssStd1, 1, 1, True, False, False)

        Me.Cursor = Cursors.Default
        ' From this point, user edits to either grid or to the body text set b2Chg.
        b0Evt = True

    End Sub

    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '//  ボタンイベント
    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    '---------------------------------------------------------------------------
    '   閉じるクリックイベント
    '---------------------------------------------------------------------------
    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click
        Me.Close()
    End Sub

    '---------------------------------------------------------------------------
    '   ヘルプクリックイベント
    '---------------------------------------------------------------------------
    Private Sub BtnHlp1_Click(sender As Object, e As EventArgs) Handles BtnHlp1.Click
        AppHelpers.ShowHelp(Me, "ini1")
    End Sub

    '---------------------------------------------------------------------------
    '   有料サービス クリックイベント
    '---------------------------------------------------------------------------
    Private Sub BtnPay1_Click(sender As Object, e As EventArgs) Handles BtnPay1.Click
        b0Dmy = AppHelpers.OpenSiteInBrowser(True, "https://support.example/qfrm/SslUsr.html")

    End Sub

    '---------------------------------------------------------------------------
    '   保存クリックイベント
    '---------------------------------------------------------------------------
    Private Sub BtnSve1_Click(sender As Object, e As EventArgs) Handles BtnSve1.Click
        ' Any unsaved state is handled inside bIni_Sve, so the Boolean result is not needed here.
        b0Dmy = bIni_Sve()
    End Sub

    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '//  タブコントロールイベント
    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    '---------------------------------------------------------------------------
    '   タブコントロール セレクティングイベント
    '---------------------------------------------------------------------------
    Private Sub TabIni1_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabIni1.Selecting
        ' When the feature is off, selecting the tab at index 1 is cancelled. aIni_Edi also
        ' relabels that tab with a dash, so the page can be seen but not opened.
        If (AppHelpers.Features.MlxEnabled = False) Then
            Select Case e.TabPageIndex
                Case 1
                    e.Cancel = True
            End Select
        End If
    End Sub

    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '//  テキストイベント
    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub TxtBdy1_TextChanged(sender As Object, e As EventArgs) Handles TxtBdy1.TextChanged
        ' Without this gate, setting TxtBdy1.Text in aIni_SetCon would mark the form as changed.
        If b0Evt Then
            b2Chg = True
        End If

    End Sub

    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '//  スプレッドイベント
    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub XssMal1_Change(sender As Object, e As FarPoint.Win.Spread.ChangeEventArgs) Handles XssMal1.Change
        ' Unlike the model and text handlers, this handler does not check b0Evt.
        b2Chg = True
    End Sub

    '------------------------------------------------------------------------------
    '   シート編集終了
    '------------------------------------------------------------------------------
    Private Sub XssMal1_EditModeOff(sender As Object, e As EventArgs) Handles XssMal1.EditModeOff
        ' This removes the key handler that EditModeOn attached. Because VB compares delegates by
        ' target and method, the new delegate here matches the one added earlier. Each edit
        ' session therefore leaves at most one subscription on the editing control.
        RemoveHandler XssMal1.EditingControl.KeyDown, New KeyEventHandler(AddressOf GridUtilities.aXss_EdtKeyDwn)
    End Sub

    '------------------------------------------------------------------------------
    '   シート編集開始
    '------------------------------------------------------------------------------
    Private Sub XssMal1_EditModeOn(sender As Object, e As EventArgs) Handles XssMal1.EditModeOn
        ' The handler is attached when editing starts and detached in EditModeOff, so the two
        ' events must stay paired.
        AddHandler XssMal1.EditingControl.KeyDown, New KeyEventHandler(AddressOf GridUtilities.aXss_EdtKeyDwn)
    End Sub

    '------------------------------------------------------------------------------
    '   サブエディタ オープニング
    '------------------------------------------------------------------------------
    Private Sub XssMal1_SubEditorOpening(sender As Object, e As SubEditorOpeningEventArgs) Handles XssMal1.SubEditorOpening
        With XssMal1.ActiveSheet
            ' The sub-editor is suppressed only when the active cell is one of the two text cell
            ' types. Other cell types still open theirs.
            If (TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType Or
                     TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType) Then
                e.Cancel = True
            End If
        End With
    End Sub

    '---------------------------------------------------------------------------
    '   ボタンクリックイベント
    '---------------------------------------------------------------------------
    Private Sub XssStd1_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles XssStd1.ButtonClicked
        With e
            ' Spread reports zero-based indexes, but aIni_Btn works in the one-based numbers used
            ' throughout this form. A button on sheet row index 35 therefore arrives as row 36.
            aIni_Btn(.Column + 1, .Row + 1)
        End With

    End Sub

    Private Sub XssStd1_Change(sender As Object, e As ChangeEventArgs) Handles XssStd1.Change
        b2Chg = True
    End Sub

    '------------------------------------------------------------------------------
    '   シート編集終了
    '------------------------------------------------------------------------------
    Private Sub XssStd1_EditModeOff(sender As Object, e As EventArgs) Handles XssStd1.EditModeOff
        RemoveHandler XssStd1.EditingControl.KeyDown, New KeyEventHandler(AddressOf GridUtilities.aXss_EdtKeyDwn)
    End Sub

    '------------------------------------------------------------------------------
    '   シート編集開始
    '------------------------------------------------------------------------------
    Private Sub XssStd1_EditModeOn(sender As Object, e As EventArgs) Handles XssStd1.EditModeOn
        AddHandler XssStd1.EditingControl.KeyDown, New KeyEventHandler(AddressOf GridUtilities.aXss_EdtKeyDwn)
    End Sub

    '------------------------------------------------------------------------------
    '   サブエディタ オープニング
    '------------------------------------------------------------------------------
    Private Sub XssStd1_SubEditorOpening(sender As Object, e As SubEditorOpeningEventArgs) Handles XssStd1.SubEditorOpening
        With XssStd1.ActiveSheet
            If (TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType Or
                     TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType) Then
                e.Cancel = True
            End If
        End With
    End Sub

    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '//  標準入力プロシージャー
    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    '---------------------------------------------------------------------------
    '   ボタン処理
    '---------------------------------------------------------------------------
    Private Sub aIni_Btn(nCol As Integer, nRow As Integer)
        Dim q As String = ""

        ' Only rows 36 to 38 have browse buttons. Any other row number falls through and does
        ' nothing.
        Select Case nRow
            Case 36    '入出力処理フォルダー
                q0Msg = "入出力フォルダーを指定してください。"
                ' The cell's current text is passed as the starting point of the folder dialog. If
                ' the dialog returns a blank or whitespace-only result, the method leaves the cell
                ' unchanged.
                q = q_FolRef(q0Msg, qXss_GetTxt(XssStd1, 2, nRow), True)
                If (q.TrimEnd = "") Then
                    Exit Sub
                End If
                ' Only a non-blank result reaches this step. It is passed through q_AddYen and
                ' then written into column 2 of the same row, where aIni_SetDat reads it back.
                q = q_AddYen(q)
                aXss_SetTxt(XssStd1, 2, nRow, q)

            Case 37    '電子帳簿保存フォルダー
                q0Msg = "電子帳簿保存フォルダーを指定してください。"
                q = q_FolRef(q0Msg, qXss_GetTxt(XssStd1, 2, nRow), True)
                If (q.TrimEnd = "") Then
                    Exit Sub
                End If
                q = q_AddYen(q)
                aXss_SetTxt(XssStd1, 2, nRow, q)

            Case 38    '電子帳簿保存フォルダー2
                q0Msg = "電子帳簿保存フォルダー2を指定してください。"
                q = q_FolRef(q0Msg, qXss_GetTxt(XssStd1, 2, nRow), True)
                If (q.TrimEnd = "") Then
                    Exit Sub
                End If
                q = q_AddYen(q)
                aXss_SetTxt(XssStd1, 2, nRow, q)

        End Select
    End Sub

    '---------------------------------------------------------------------------
    '   編集 処理
    '---------------------------------------------------------------------------
    Private Sub aIni_Edi()
        Dim i As Integer = 0

        With XssStd1.ActiveSheet
            ' Rows are zero-based here, so the one-based numbers used elsewhere in the form are
            ' reduced by one. For example, the loop over 7 to 8 hides sheet rows 6 and 7.
            For i = 7 To 8
                .Rows(i - 1).Visible = AppHelpers.Features.IpfEnabled
            Next
            For i = 9 To 13
                .Rows(i - 1).Visible = AppHelpers.Features.Barcode
            Next
            For i = 16 To 17
                .Rows(i - 1).Visible = AppHelpers.Features.bZipAdr
            Next
            .Rows(20 - 1).Visible = AppHelpers.Features.ScheduleEnabled
            For i = 22 To 27
                .Rows(i - 1).Visible = AppHelpers.Features.SirEnabled
            Next
            .Rows(37 - 1).Visible = AppHelpers.Features.ElectronicManage
            .Rows(39 - 1).Visible = AppHelpers.Features.SirEnabled

            ' Row 42 is shown only for ePrd1, and rows 43 to 46 only for ePrd2. A product kind
            ' matching neither hides all five rows.
            .Rows(42 - 1).Visible = (AppState.o0App.nKndPrd = AppState.eKndPrd.ePrd1)
            For i = 43 To 46
                .Rows(i - 1).Visible = (AppState.o0App.nKndPrd = AppState.eKndPrd.ePrd2)
            Next

            ' This block runs after the flag-based settings, so it overrides them. When nKndPaid
            ' is 0, row 37 is hidden even if ElectronicManage is True, and rows 41 to 46 are
            ' hidden whatever the product kind.
            If (AppState.o0App.nKndPaid = 0) Then
                .Rows(37 - 1).Visible = False
                For i = 41 To 46
                    .Rows(i - 1).Visible = False
                Next
            End If
        End With
        If (AppHelpers.Features.MlxEnabled = False) Then
            Me.TabIni1.TabPages(1).Text = "－"
        End If

    End Sub

    '---------------------------------------------------------------------------
    '   プロパティ処理
    '---------------------------------------------------------------------------
    Private Sub aIni_Prp()
        Dim i As Integer = 0

        ' フォームスタイル設定
        AppHelpers.ApplyFormStyle(Me, StaLbl1, z2FrmTtl, z2FrmMsg)

        ' 残りメンバーのフォーム設定
        a_TolTip(BtnHlp1, "表示しているウインドウのヘルプを表示します", 500, 5000)

        ' 自フォームの設定

        ' ページコントロール
        TabIni1.Dock = DockStyle.Fill ':DockStyle.Fillにする（Dock対応）
        TabPageS.BackColor = BackColor
        TabPageM.BackColor = BackColor

        ' スプレッド
        aXss_Ini(XssStd1, 1, True, True, True, False, False, False, False, True, True)
        aXss_Ini(XssMal1, 1, True, True, True, False, False, False, False, True, True)

        AppHelpers.ApplySpreadColors(XssStd1, 1, 1)
        AppHelpers.ApplySpreadColors(XssMal1, 1, 1)
        XssStd1.Dock = DockStyle.Fill ':DockStyle.Fillにする（Dock対応）

        '//
        '//  標準データ指定
        '//
        ' コンボ
        aXss_FmtCbo(XssStd1, 1, 1, True)

        ' 整数
        aXss_FmtNum(XssStd1, 1, 2, True, True, True, True, 0, True, 1, AppHelpers.o1Max.JumpAasLimit, True)
        aXss_FmtNum(XssStd1, 1, 3, True, True, True, True, 0, True, 1, AppHelpers.o1Max.JumpPrevLimit, True)
        ' Column 3 shows the allowed range as a hint next to the cell. The hint is built from the
        ' same limit that is passed to aXss_FmtNum, so the two stay in step.
        aXss_SetTxt(XssStd1, 3, 2, "（1～" & AppHelpers.o1Max.JumpAasLimit.ToString & "）")
        aXss_SetTxt(XssStd1, 3, 3, "（1～" & AppHelpers.o1Max.JumpPrevLimit.ToString & "）")
        aXss_FmtNum(XssStd1, 1, 4, True, True, True, True, 0, True, 1, 12, True)
        aXss_SetTxt(XssStd1, 3, 4, "（1～" & 12.ToString & "）")

        ' チェック
        For i = 5 To 8
            aXss_FmtChk(XssStd1, 1, i, True)
        Next
        ' コンボ
        aXss_FmtCbo(XssStd1, 1, 9, True)
        ' 整数
        aXss_FmtNum(XssStd1, 1, 10, True, True, True, True, 0, True, 1, 999, True)
        aXss_FmtChk(XssStd1, 1, 11, True)
        aXss_FmtCbo(XssStd1, 1, 12, True)

        For i = 13 To 19
            aXss_FmtChk(XssStd1, 1, i, True)
        Next
        ' 整数
        aXss_FmtNum(XssStd1, 1, 20, True, True, True, True, 0, True, 0, 99, True)
        ' コンボ
        aXss_FmtCbo(XssStd1, 1, 21, True)
        ' 文字列
        ' 印刷
        For i = 22 To 27
            ' Rows 22 to 27 hold up to 60 characters. Only rows 25 to 27 also get the Snow
            ' background.
            aXss_FmtTxt(XssStd1, 1, i, True, 60, False, "", False, False)
            If (25 <= i And i <= 27) Then
                aXss_Clr(XssStd1, 1, i, System.Drawing.Color.Black, System.Drawing.Color.Snow)
            End If

        Next

        For i = 34 To 35
            aXss_FmtChk(XssStd1, 1, i, True)
        Next

        ' The folder cells sit in column 2 and allow 160 characters. aIni_Btn, aIni_SetCon and
        ' aIni_SetDat all address these paths in column 2, so the four methods must agree on that
        ' column.
        aXss_FmtTxt(XssStd1, 2, 36, False, 160, False, "", False, False)
        aXss_FmtTxt(XssStd1, 2, 37, False, 160, False, "", False, False)
        aXss_FmtTxt(XssStd1, 2, 38, False, 160, False, "", False, False)

        For i = 39 To 41
            aXss_FmtChk(XssStd1, 1, i, True)
        Next

        aXss_FmtCbo(XssStd1, 1, 42, True)

        For i = 43 To 46
            aXss_FmtChk(XssStd1, 1, i, True)
        Next

        aXss_FmtChk(XssStd1, 1, 47, True)

        '
        '//  メールデータ指定
        '//
        aXss_FmtTxt(XssMal1, 1, 1, False, 60, False, "", False, False)
        aXss_FmtTxt(XssMal1, 1, 2, True, 60, False, "", False, False)
        aXss_FmtTxt(XssMal1, 1, 3, True, 60, False, "", False, False)
        aXss_FmtChk(XssMal1, 1, 4, True)

        For i = 5 To 8
            ' Row 8 is the only mail text cell formatted with True as the sixth argument. Rows 5
            ' to 8 all get the Thistle background.
            If (i = 8) Then
                aXss_FmtTxt(XssMal1, 1, i, False, 60, True, "", False, False)
            Else
                aXss_FmtTxt(XssMal1, 1, i, False, 60, False, "", False, False)
            End If
            aXss_Clr(XssMal1, 1, i, System.Drawing.Color.Black, System.Drawing.Color.Thistle)
        Next

        aXss_FmtChk(XssMal1, 1, 9, True)

        '//
        '//  フォーム
        '//
        ' ボタン表示問題による長さ設定
        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)
        ' The height is set after the minimum size, so the form opens at 940 pixels tall. It can
        ' then shrink only down to 600.
        Me.Height = 940
    End Sub

    '---------------------------------------------------------------------------
    '   コントロール設定
    '---------------------------------------------------------------------------
    Private Sub aIni_SetCon()

        '//
        '//  標準
        '//
        With XssStd1
            ' Layout is suspended around the bulk cell writes and resumed once the last row is
            ' filled.
            .SuspendLayout()
            With SqlRowBuilder.IniData
                aXss_SetCboIdx(XssStd1, 1, 1, .ComboStartAax)
                aXss_SetTxt(XssStd1, 1, 2, .nJumpAas.ToString)
                aXss_SetTxt(XssStd1, 1, 3, .nJumpPrv.ToString)
                aXss_SetTxt(XssStd1, 1, 4, .nAasFixColS.ToString)
                aXss_SetChk(XssStd1, 1, 5, .CheckFindIme)
                aXss_SetChk(XssStd1, 1, 6, .CheckFindFuzzy)
                aXss_SetChk(XssStd1, 1, 7, .CheckInputFuzzy)
                aXss_SetChk(XssStd1, 1, 8, .CheckInputAab)
                aXss_SetCboIdx(XssStd1, 1, 9, .ComboBarcode)
                aXss_SetTxt(XssStd1, 1, 10, .nBcfLen.ToString)
                aXss_SetChk(XssStd1, 1, 11, .CheckBarcodeCd)
                ' ComboBcfEdit is stored one lower than the combo index. A stored 0 selects index
                ' 1, and aIni_SetDat subtracts 1 to reverse this.
                aXss_SetCboIdx(XssStd1, 1, 12, .ComboBcfEdit + 1)
                aXss_SetChk(XssStd1, 1, 13, .CheckBcfAab)
                aXss_SetChk(XssStd1, 1, 14, .CheckAasHistory)
                aXss_SetChk(XssStd1, 1, 15, .CheckAasUpdate)
                aXss_SetChk(XssStd1, 1, 16, .bChkZipPrf)
                aXss_SetChk(XssStd1, 1, 17, .bChkZipWid)
                aXss_SetChk(XssStd1, 1, 18, .bChkMovTab)
                aXss_SetChk(XssStd1, 1, 19, .CheckMoveEnter)
                aXss_SetTxt(XssStd1, 1, 20, .nSkdDayS.ToString)
                aXss_SetCboIdx(XssStd1, 1, 21, .nCboImgMod)
                aXss_SetTxt(XssStd1, 1, 22, .ReportCopy1)
                aXss_SetTxt(XssStd1, 1, 23, .ReportCopy2)
                aXss_SetTxt(XssStd1, 1, 24, .ReportCopy3)
                aXss_SetTxt(XssStd1, 1, 25, .ReportPeriod1)
                aXss_SetTxt(XssStd1, 1, 26, .ReportPeriod2)
                aXss_SetTxt(XssStd1, 1, 27, .ReportPeriod3)
            End With

            ' Rows 34 to 47 come from LocalSettings, while rows 1 to 27 come from IniData. This
            ' split must match aIni_SetDat, which saves each group to a different target.
            With SqlRowBuilder.LocalSettings
                aXss_SetChk(XssStd1, 1, 34, .DialogFinished)
                aXss_SetChk(XssStd1, 1, 35, .bCnfDel)
                aXss_SetTxt(XssStd1, 2, 36, .FolderDio)
                aXss_SetTxt(XssStd1, 2, 37, .FolderElement)
                aXss_SetTxt(XssStd1, 2, 38, .FolderElement2)
                aXss_SetChk(XssStd1, 1, 39, .ReportCopy)
                aXss_SetChk(XssStd1, 1, 40, .bPaper)
                aXss_SetChk(XssStd1, 1, 41, .bPassive)
                aXss_SetCboIdx(XssStd1, 1, 42, .ComboBackup)

                aXss_SetChk(XssStd1, 1, 43, .SkyDatabaseA)
                aXss_SetChk(XssStd1, 1, 44, .SkyDatabaseB)
                aXss_SetChk(XssStd1, 1, 45, .SkyTemplateA)
                aXss_SetChk(XssStd1, 1, 46, .SkyTemplateB)
                aXss_SetChk(XssStd1, 1, 47, .PrintStandby)
            End With
            .ResumeLayout()

        End With
        '//
        '//  メール
        '//
        With XssMal1
            .SuspendLayout()
            ' The mail address cell is the only cell filled through aXss_SetClp rather than
            ' aXss_SetTxt.
            aXss_SetClp(XssMal1, 1, 1, 1, 1, SqlRowBuilder.IniData.MailAddress, False, True)
            aXss_SetTxt(XssMal1, 1, 2, SqlRowBuilder.IniData.MailName)
            aXss_SetTxt(XssMal1, 1, 3, SqlRowBuilder.IniData.MailTitle)
            aXss_SetChk(XssMal1, 1, 4, SqlRowBuilder.IniData.CheckMailName)
            aXss_SetTxt(XssMal1, 1, 5, SqlRowBuilder.IniData.MailSmtp)
            aXss_SetTxt(XssMal1, 1, 6, SqlRowBuilder.IniData.qMlxPort)
            aXss_SetTxt(XssMal1, 1, 7, SqlRowBuilder.IniData.MailUser)
            aXss_SetTxt(XssMal1, 1, 8, SqlRowBuilder.IniData.MailPassword)
            aXss_SetChk(XssMal1, 1, 9, SqlRowBuilder.IniData.CheckMailBcc)
            TxtBdy1.Text = SqlRowBuilder.IniData.MailBody
            .ResumeLayout()
        End With

    End Sub

    '---------------------------------------------------------------------------
    '   データ取得
    '---------------------------------------------------------------------------
    Private Sub aIni_SetDat()

        '//
        '//  標準
        '//
        With SqlRowBuilder.IniData
            ' This method mirrors aIni_SetCon, row for row. A setting added to one method must be
            ' added to the other at the same row and column, or it will load without being saved,
            ' or be saved from the wrong cell.
            .ComboStartAax = nXss_GetCboIdx(XssStd1, 1, 1)
            .nJumpAas = nXss_GetNum(XssStd1, 1, 2)
            .nJumpPrv = nXss_GetNum(XssStd1, 1, 3)
            .nAasFixColS = nXss_GetNum(XssStd1, 1, 4)
            .CheckFindIme = bXss_GetChk(XssStd1, 1, 5)
            .CheckFindFuzzy = bXss_GetChk(XssStd1, 1, 6)
            .CheckInputFuzzy = bXss_GetChk(XssStd1, 1, 7)
            .CheckInputAab = bXss_GetChk(XssStd1, 1, 8)
            .ComboBarcode = nXss_GetCboIdx(XssStd1, 1, 9)
            .nBcfLen = nXss_GetNum(XssStd1, 1, 10)
            .CheckBarcodeCd = bXss_GetChk(XssStd1, 1, 11)
            ' This reverses the +1 applied when loading. Combo index 3 stores 2.
            .ComboBcfEdit = nXss_GetCboIdx(XssStd1, 1, 12) - 1
            .CheckBcfAab = bXss_GetChk(XssStd1, 1, 13)
            .CheckAasHistory = bXss_GetChk(XssStd1, 1, 14)
            .CheckAasUpdate = bXss_GetChk(XssStd1, 1, 15)
            .bChkZipPrf = bXss_GetChk(XssStd1, 1, 16)
            .bChkZipWid = bXss_GetChk(XssStd1, 1, 17)
            .bChkMovTab = bXss_GetChk(XssStd1, 1, 18)
            .CheckMoveEnter = bXss_GetChk(XssStd1, 1, 19)
            .nSkdDayS = nXss_GetNum(XssStd1, 1, 20)
            .nCboImgMod = nXss_GetCboIdx(XssStd1, 1, 21)
            .ReportCopy1 = qXss_GetTxt(XssStd1, 1, 22)
            .ReportCopy2 = qXss_GetTxt(XssStd1, 1, 23)
            .ReportCopy3 = qXss_GetTxt(XssStd1, 1, 24)
            .ReportPeriod1 = qXss_GetTxt(XssStd1, 1, 25)
            .ReportPeriod2 = qXss_GetTxt(XssStd1, 1, 26)
            .ReportPeriod3 = qXss_GetTxt(XssStd1, 1, 27)

            '//
            '//  メールデータ指定
            '//
            .MailAddress = qXss_GetTxt(XssMal1, 1, 1)
            .MailName = qXss_GetTxt(XssMal1, 1, 2)
            .MailTitle = qXss_GetTxt(XssMal1, 1, 3)
            .CheckMailName = bXss_GetChk(XssMal1, 1, 4)
            .MailSmtp = qXss_GetTxt(XssMal1, 1, 5)
            .qMlxPort = qXss_GetTxt(XssMal1, 1, 6)
            .MailUser = qXss_GetTxt(XssMal1, 1, 7)
            .MailPassword = qXss_GetTxt(XssMal1, 1, 8)
            .CheckMailBcc = bXss_GetChk(XssMal1, 1, 9)
            .MailBody = TxtBdy1.Text
        End With

        With SqlRowBuilder.LocalSettings
            .DialogFinished = bXss_GetChk(XssStd1, 1, 34)
            .bCnfDel = bXss_GetChk(XssStd1, 1, 35)
            .FolderDio = qXss_GetTxt(XssStd1, 2, 36)
            .FolderElement = qXss_GetTxt(XssStd1, 2, 37)
            .FolderElement2 = qXss_GetTxt(XssStd1, 2, 38)
            .ReportCopy = bXss_GetChk(XssStd1, 1, 39)
            .bPaper = bXss_GetChk(XssStd1, 1, 40)
            .bPassive = bXss_GetChk(XssStd1, 1, 41)
            .ComboBackup = nXss_GetCboIdx(XssStd1, 1, 42)

            .SkyDatabaseA = bXss_GetChk(XssStd1, 1, 43)
            .SkyDatabaseB = bXss_GetChk(XssStd1, 1, 44)
            .SkyTemplateA = bXss_GetChk(XssStd1, 1, 45)
            .SkyTemplateB = bXss_GetChk(XssStd1, 1, 46)

            .PrintStandby = bXss_GetChk(XssStd1, 1, 47)

        End With
        ' The global b0Passive is refreshed here, so the new passive setting takes effect as soon
        ' as the cells are copied, before the save result is known.
        b0Passive = SqlRowBuilder.LocalSettings.bPassive

        With AppState.o0App
            .qCldBax = "クラウドバックアップ通知スパン："
            ' This builds the backup-span label from the combo index. Values 1 and 3 to 8 map to
            ' their own wording, and every other value, including 0 and 2, yields the daily
            ' wording. For example, index 5 appends the 15-day span.
            Select Case SqlRowBuilder.LocalSettings.ComboBackup
                Case 1
                    .qCldBax &= "毎回"
                Case 3
                    .qCldBax &= "3日ごと"
                Case 4
                    .qCldBax &= "7日ごと"
                Case 5
                    .qCldBax &= "15日ごと"
                Case 6
                    .qCldBax &= "30日ごと"
                Case 7
                    .qCldBax &= "60日ごと"
                Case 8
                    .qCldBax &= "90日ごと"
                Case Else
                    .qCldBax &= "毎日"
            End Select
        End With

    End Sub

    '---------------------------------------------------------------------------
    '   保存
    '---------------------------------------------------------------------------
    Private Function bIni_Sve() As Boolean
        Dim bRet As Boolean = False

        ' The in-memory settings are overwritten before the write is attempted. If the write
        ' fails, those objects keep the edited values, but b2Chg stays True.
        aIni_SetDat()

        ' The local settings are written only when the "ini" write succeeds. Their own result is
        ' discarded and does not affect the return value.
        If (SqlRowBuilder.RunSaveOperation("ini", Nothing, Nothing)) Then
            b0Dmy = SqlRowBuilder.RunSaveOperation("lcl", Nothing, Nothing)

            With DialogRouter.CachedAas1Dialog
                ' The cached dialog's result grid is refreshed so a changed fixed-column setting
                ' shows there without a restart.
                AppHelpers.aZzc_AasFixCol(.ResultSpread)
            End With

            ' The flag is cleared only on success. A failed save therefore still makes the closing
            ' handler cancel the close.
            b2Chg = False
            q0Msg = "保存しました。"
            q0Ttl = "■ ファイル保存 ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(vbOK, q0Msg, q0Ttl, 10, True)
            bRet = True
        End If
        Return bRet

    End Function

    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '//  モデルチェンジプロシージャー
    '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub oDataModel1_Changed(sender As Object, e As FarPoint.Win.Spread.Model.SheetDataModelEventArgs) Handles oDataModel1.Changed
        ' Changes are counted only after Shown has enabled events. aXss_DelCpyPst runs on the same
        ' condition for this grid.
        If (b0Evt) Then
            b2Chg = True
            aXss_DelCpyPst(XssStd1)
        End If
    End Sub

    ''' <summary>
    ''' This handler is the same as the one above, applied to the mail grid and its model.
    ''' </summary>
    Private Sub oDataModel2_Changed(sender As Object, e As FarPoint.Win.Spread.Model.SheetDataModelEventArgs) Handles oDataModel2.Changed
        If (b0Evt) Then
            b2Chg = True
            aXss_DelCpyPst(XssMal1)
        End If
    End Sub

End Class
