' Runs a dialog for viewing and editing a two-column master list held in a spreadsheet grid. A
' second, smaller grid holds the controls: sort and filter field pickers, filter text, check boxes
' and command buttons. The data arrives through MasterBuffer's row count and tab-separated
' clipboard text, and goes back the same way on save or selection. When MasterBuffer.Precision is
' 3 the form is an editor with Save and Close; otherwise it is a picker with Enter and Cancel. Row
' edits, sorting, filtering, tidying and import raise the shared b2Chg flag, which closing and
' saving consult or clear.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Public Class MasterForm
    Private Const z2FrmTtl As String = "マスター"
    Private Const z2FrmMsg As String = "　マスター処理してください。"
    Private Const z2FrmMinHei As Integer = 800
    Private Const z2FrmMinWid As Integer = 700
    Private Const z2ColDat As Integer = 1

    ''' <summary>
    ''' Unsaved-changes flag. Edits, row operations, import and tidying set it; a successful save
    ''' and closing the form clear it.
    ''' </summary>
    Private b2Chg As Boolean = False
    ''' <summary>
    ''' Raised by the first filter run and never lowered here; while it is set, aMas_SetDat skips
    ''' moving the chosen row to the top.
    ''' </summary>
    Private b2Flt As Boolean = False
    ''' <summary>
    ''' Row count and clipboard text of the full grid, captured just before the first filter. The
    ''' filter-clear action restores the grid from them.
    ''' </summary>
    Private n2ClpS As Integer = 0
    Private q2Clp As String = ""

    ' ◇【Frm】フォームクローズする時
    Private Sub mas1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        Dim nRes As Integer

        Me.Focus()
        ' Only editor mode asks about unsaved changes. A result of -1 saves silently and 0 cancels
        ' the close; any other result closes without saving.
        If MasterBuffer.Precision = 3 Then
            nRes = My.Forms.MessageBoxHelper.n_UnloadCnf(b2Chg, "保存")
            If nRes = -1 Then
                Call aMas_Sve(False)
            ElseIf nRes = 0 Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        Call GridUtilities.aXss_ColWidFil(MasterSpread, 2, MasterSpread.ActiveSheet.ColumnCount, LocalSettings.ClipboardMasterWidth)
        b2Chg = False

    End Sub

    ' ◇【Frm】フォームロードする時
    Private Sub mas1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Event handling stays off until Shown has loaded the data, so filling the grid does not
        ' mark it as changed.
        b0Evt = False
        ' Binding the WithEvents field here attaches oDataModel1_Changed to the master grid's data
        ' model.
        oDataModel1 = CType(MasterSpread.ActiveSheet.Models.Data, DefaultSheetDataModel)
        Call AppState.a_FrmHid(Me, True)
        Call aMas_Prp()

    End Sub

    ' ◇【Frm】フォーム表示される時
    Private Sub mas1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Call aMas_SetCon()
        Call AppState.a_FrmMag(Me, 0.95, 0)
        ' Picker mode starts on the first row. Editor mode starts on the last row, which is the
        ' blank row that aMas_SetCon appends.
        Select Case MasterBuffer.Precision
            Case 1
                Call GridUtilities.aXss_CelMve(MasterSpread, 1, 1, True, True, False)
            Case Else
                Call GridUtilities.aXss_CelMve(MasterSpread, 1, MasterSpread.ActiveSheet.RowCount, True, False, True)
        End Select

        Me.Cursor = Cursors.Default
        b0Evt = True

    End Sub

    ' ◇【Btn】閉じる
    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click

        Me.Close()

    End Sub

    ' ◇【Btn】決定
    Private Sub BtnEnt1_Click(sender As Object, e As EventArgs) Handles BtnEnt1.Click

        Call aMas_SetDat()
        Me.Close()

    End Sub

    ' ◇【Btn】取消
    Private Sub BtnEsc1_Click(sender As Object, e As EventArgs) Handles BtnEsc1.Click

        Me.Close()

    End Sub

    ' ◇【Btn】ヘルプ
    Private Sub BtnHlp1_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
        Call ShowHelp(Me, "mas1")
    End Sub

    ' ◇【Btn】保存
    Private Sub BtnSve1_Click(sender As Object, e As EventArgs) Handles BtnSve1.Click
        Call aMas_Sve(True)
    End Sub

    ' ◇【Xss】ボタンが押された時
    Private Sub XssMas0_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles InputSpread.ButtonClicked
        ' The grid event gives 0-based indices, but the GridUtilities helpers take 1-based column
        ' and row, so both are shifted by one.
        With e
            Call aMas_Btn(.Column + 1, .Row + 1)
        End With
    End Sub

    ' ◇【Xss】セル編集モードから外れた時
    Private Sub XssMas0_EditModeOff(sender As Object, e As EventArgs) Handles InputSpread.EditModeOff
        ' The key handler is attached only while a cell is being edited. Removing it here pairs
        ' with the AddHandler in EditModeOn, so the same editing control never gets it twice.
        RemoveHandler InputSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    ' ◇【Xss】セル編集モードになった時
    Private Sub XssMas0_EditModeOn(sender As Object, e As EventArgs) Handles InputSpread.EditModeOn
        AddHandler InputSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    ' ◇【Xss】サブセル（編集モード）作成直前
    Private Sub XssMas0_SubEditorOpening(sender As Object, e As SubEditorOpeningEventArgs) Handles InputSpread.SubEditorOpening
        With InputSpread.ActiveSheet
            ' For plain text cells the sub-editor is cancelled, so those cells open only their
            ' ordinary inline editor.
            If TypeOf (.GetCellType(.ActiveRowIndex, .ActiveColumnIndex)) Is FarPoint.Win.Spread.CellType.TextCellType _
            Or TypeOf (.GetCellType(.ActiveRowIndex, .ActiveColumnIndex)) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                e.Cancel = True
            End If
        End With
    End Sub

    ' ◇【Xss】セルダブルクリック
    Private Sub XssMas1_CellDoubleClick(sender As Object, e As CellClickEventArgs) Handles MasterSpread.CellDoubleClick

        ' In picker mode a double-click works like the Enter button: it takes the active row and
        ' closes the form.
        If MasterBuffer.Precision = 1 Then
            Call aMas_SetDat()
            Me.Close()
        End If

    End Sub

    ' ◇【Xss】セルデータ変更された時
    Private Sub XssMas1_Change(sender As Object, e As ChangeEventArgs) Handles MasterSpread.Change

        b2Chg = True

    End Sub

    ' ◇【Xss】列幅が変わった時
    Private Sub XssMas1_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles MasterSpread.ColumnWidthChanged

        Call GridUtilities.aXss_ColWidAdj(MasterSpread)

    End Sub

    ' ◇【Xss】セル編集モードから外れた時
    Private Sub XssMas1_EditModeOff(sender As Object, e As EventArgs) Handles MasterSpread.EditModeOff
        RemoveHandler MasterSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    ' ◇【Xss】セル編集モードになった時
    Private Sub XssMas1_EditModeOn(sender As Object, e As EventArgs) Handles MasterSpread.EditModeOn
        AddHandler MasterSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    ' ◇【Xss】サブセル（編集モード）作成直前
    Private Sub XssMas1_SubEditorOpening(sender As Object, e As SubEditorOpeningEventArgs) Handles MasterSpread.SubEditorOpening
        With MasterSpread.ActiveSheet
            If TypeOf (.GetCellType(.ActiveRowIndex, .ActiveColumnIndex)) Is FarPoint.Win.Spread.CellType.TextCellType _
            Or TypeOf (.GetCellType(.ActiveRowIndex, .ActiveColumnIndex)) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                e.Cancel = True
            End If
        End With
    End Sub

    ' ・【Sub】ボタン処理
    Private Sub aMas_Btn(nCol As Integer, nRow As Integer)

        Dim qCap As String = ""

        ' The command is chosen by the caption of the clicked button cell, not by its position, so
        ' the captions here must match the ones shown in the grid exactly.
        qCap = GridUtilities.qXss_BtnCap(InputSpread, nCol, nRow)
        Select Case qCap
            Case "昇順"
                Call aMas_Srt(1)
            Case "降順"
                Call aMas_Srt(2)
            Case "抽出実行"
                Call aMas_FltExe()
            Case "抽出クリア"
                Call aMas_FltCls()
            Case "整理", "インポート", "エクスポート"
                Call aMas_Utl(qCap)
            Case "行挿入", "行削除", "行追加", "上移動", "下移動", "全行削除"
                Call aMas_Row(qCap)
        End Select

    End Sub

    ' ・【Sub】抽出クリア
    Private Sub aMas_FltCls()

        ' Restoring needs a snapshot, and only aMas_FltExe creates one. Until a filter has run,
        ' the user only gets an informational message.
        If q2Clp = "" Then
            q0Msg = "抽出クリアは、抽出実行時のマスターデータを保持します。" + vbCrLf _
            + vbCrLf _
            + "抽出実行がまだ実行されていませんので、そのデータがありません。"
            q0Ttl = "■ 抽出クリア ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
        Else
            q0Msg = "現在表示のマスターデータをクリアし、抽出実行直前のマスターデータを再表示します。" + vbCrLf _
            + vbCrLf _
            + "実行してよろしいですか？"
            q0Ttl = "■ 抽出クリア ■"
            If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then
                With MasterSpread
                    .SuspendLayout()
                    With .ActiveSheet
                        ' Setting RowCount to 0 first discards every current row, so resizing to
                        ' the snapshot size starts from empty rows before the saved text is pasted
                        ' back.
                        .RowCount = 0
                        .RowCount = n2ClpS
                        Call GridUtilities.aXss_SetClp(MasterSpread, 1, 1, .ColumnCount, n2ClpS, q2Clp, False, True)
                    End With
                    .ResumeLayout()
                End With
            End If
        End If

    End Sub

    ' ・【Sub】抽出実行
    Private Sub aMas_FltExe()

        Dim bFzy As Boolean = False
        Dim nRetRow As Integer = 0
        Dim nClm As Integer = 0
        Dim nFld As Integer = 0
        Dim qRetClp As String = ""
        Dim qFld As String = ""
        Dim qFlt As String = ""

        ' Fixed control-grid cells: (1,2) is the filter field picker, (3,2) the filter text and
        ' (7,2) the fuzzy-match check box.
        qFld = GridUtilities.qXss_GetTxt(InputSpread, 1, 2)
        qFlt = GridUtilities.qXss_GetTxt(InputSpread, 3, 2)
        bFzy = GridUtilities.bXss_GetChk(InputSpread, 7, 2)
        Try
            ' A blank or whitespace-only filter does nothing, and so does any failure while
            ' reading it.
            If qFlt.TrimEnd = "" Then Exit Sub
        Catch
            Exit Sub
        End Try

        ' ●抽出
        nFld = nMas_Fld(MasterSpread, qFld)
        If nFld = 0 Then Exit Sub

        With MasterSpread
            .SuspendLayout()
            With .ActiveSheet
                nClm = .ColumnCount
                ' The snapshot is taken only once. Later filters therefore run on already-filtered
                ' rows, while clearing still returns to the grid as it was before the first
                ' filter.
                If q2Clp = "" Then
                    n2ClpS = .RowCount
                    q2Clp = GridUtilities.qXss_GetClp(MasterSpread, 1, 1, nClm, n2ClpS, False)
                End If
                ' The match count sets the new grid size. With zero matches the grid is left
                ' untouched and a message is shown.
                nRetRow = nMas_FltExe(MasterSpread, nFld, qFlt, bFzy, qRetClp)
                If nRetRow = 0 Then
                    q0Msg = "抽出データがありません。"
                    q0Ttl = "■ 抽出データなし ■"
                    n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                Else
                    .RowCount = 0
                    .RowCount = nRetRow
                    Call GridUtilities.aXss_SetClp(MasterSpread, 1, 1, nClm, nRetRow, qRetClp, False, True)
                End If
            End With
            .ResumeLayout()
        End With

    End Sub

    ' ・【Sub】プロパティ設定
    Private Sub aMas_Prp()

        Dim nRow As Integer = 0

        Call ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        Call AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        ' Shrinks the middle panel by 30 pixels before the grids are laid out.
        PnlMid1.Height = PnlMid1.Height - 30
        Call GridUtilities.aXss_Ini(InputSpread, 1, True, True, True, False, True, False, False, True, True)
        Call AppHelpers.ApplySpreadColors(InputSpread, 1, 1)
        ' Formats the filter text cell and the three check boxes, the same cells that aMas_FltExe,
        ' aMas_SetDat and the row-delete routines read.
        Call GridUtilities.aXss_FmtTxt(InputSpread, 3, 2, True, 60, False, "", False, False)
        Call GridUtilities.aXss_FmtChk(InputSpread, 7, 2, True)
        Call GridUtilities.aXss_FmtChk(InputSpread, 1, 3, True)
        Call GridUtilities.aXss_FmtChk(InputSpread, 3, 5, True)
        Select Case MasterBuffer.Precision
            Case 3
                ' In editor mode, Save and Close take over the screen positions of Enter and
                ' Cancel. Rows(1) and Rows(2) are 0-based, so the second and third control rows,
                ' which hold the filter controls, are hidden.
                With BtnSve1
                    .Left = BtnEnt1.Left
                    .Visible = True
                End With
                With BtnClo1
                    .Left = BtnEsc1.Left
                    .Visible = True
                End With
                Me.CancelButton = BtnClo1
                With InputSpread.ActiveSheet
                    .Rows(1).Visible = False
                    .Rows(2).Visible = False
                End With
                nRow = 1
                Call GridUtilities.aXss_RowAlternation(MasterSpread, StartupModule.EditColor1, StartupModule.EditColor2)
            Case Else
                BtnEnt1.Visible = True
                BtnEsc1.Visible = True
                Me.AcceptButton = BtnEnt1
                Me.CancelButton = BtnEsc1
                ' Picker mode shows only the first three control rows.
                InputSpread.ActiveSheet.RowCount = 3
                nRow = 3
                Call GridUtilities.aXss_RowAlternation(MasterSpread, Nothing, Nothing)
        End Select
        Call GridUtilities.aXss_Ini(MasterSpread, nRow, True, True, True, False, True, False, True, True, True)
        Call AppHelpers.ApplySpreadColors(MasterSpread, 1, 1)
        Call GridUtilities.aXss_ColWidFil(MasterSpread, 1, MasterSpread.ActiveSheet.ColumnCount, LocalSettings.ClipboardMasterWidth)

        ' Column 1 uses MasterBuffer.Ime for its text format; columns 2 and 3 always pass True.
        Call GridUtilities.aXss_FmtTxt(MasterSpread, 1, -1, MasterBuffer.Ime, 60, False, "", False, False)
        Call GridUtilities.aXss_FmtTxt(MasterSpread, 2, -1, True, 60, False, "", False, False)
        Call GridUtilities.aXss_FmtTxt(MasterSpread, 3, -1, True, 60, False, "", False, False)

        ' The title depends on the numeric range of MasterBuffer.Kind: 2001–2004, 3001–3999, or
        ' any other value.
        Select Case MasterBuffer.Kind
            Case 2001 To 2004
                TitleLabel.Text = "「履歴入力」マスター"
            Case 3001 To 3999
                TitleLabel.Text = "「拡張入力」マスター"
            Case Else
                TitleLabel.Text = "「基本入力」マスター"
        End Select
        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)

    End Sub

    ' ・【Sub】行編集
    Private Sub aMas_Row(qKnd As String)

        Select Case qKnd
            Case "行挿入"
                Call aMas_RowIns()
            Case "行削除"
                Call aMas_RowDelOne()
            Case "行追加"
                Call aMas_RowAdd()
            Case "上移動"
                Call aMas_RowMve(-1)
            Case "下移動"
                Call aMas_RowMve(1)
            Case "全行削除"
                Call aMas_RowDelAll()
        End Select

        ' The change flag is raised after every row command, even one refused at the row limit or
        ' at the grid edge.
        b2Chg = True

    End Sub

    ' ・【Sub】行追加
    Private Sub aMas_RowAdd()

        Dim bOvr As Boolean = False
        Dim nClm As Integer = 0
        Dim nRow As Integer = 0

        With MasterSpread
            .SuspendLayout()
            ' Adding is refused once RowCount reaches o1Max.MasterLimit. The cursor is first saved
            ' and afterwards returned to the cell it was on.
            If .ActiveSheet.RowCount < o1Max.MasterLimit Then
                Call GridUtilities.aXss_CelNow(MasterSpread, nClm, nRow)
                Call GridUtilities.aXss_RowEdt(MasterSpread, "add", 0, 1, Nothing)
                Call GridUtilities.aXss_CelMve(MasterSpread, nClm, nRow, True, False, False)
            Else
                bOvr = True
            End If
            .ResumeLayout()
        End With

        If bOvr Then
            q0Msg = "すでに最大マスター登録数（" + Format(o1Max.MasterLimit, "###,###,##0") + "）に達していますので、行追加できません。"
            q0Ttl = "■ 行編集 ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
        End If

    End Sub

    ' ・【Sub】行削除（全）
    Private Sub aMas_RowDelAll()

        ' The delete-confirmation check box at (3,5) decides whether a prompt appears. When it is
        ' unchecked, deletion happens at once.
        If GridUtilities.bXss_GetChk(InputSpread, 3, 5) Then
            q0Msg = "マスター全行（表示している全部のデータ）を削除します。" + vbCrLf _
            + vbCrLf _
            + "マスター全行を削除してよろしいですか？"
            q0Ttl = "■ 行編集 ■"
            If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub
        End If
        With MasterSpread
            .SuspendLayout()
            With .ActiveSheet
                ' Clearing to zero rows and then setting one leaves a single empty row for new
                ' input.
                .RowCount = 0
                .RowCount = 1
                Call GridUtilities.aXss_CelMve(MasterSpread, 1, 1, True, False, False)
            End With
            .ResumeLayout()
        End With

    End Sub

    ' ・【Sub】行削除
    Private Sub aMas_RowDelOne()

        Dim nClm As Integer = 0
        Dim nRow As Integer = 0

        If GridUtilities.bXss_GetChk(InputSpread, 3, 5) Then
            q0Msg = "現在のマスター行を削除します。" + vbCrLf _
            + vbCrLf _
            + "マスター行を削除してよろしいですか？"
            q0Ttl = "■ 行編集 ■"
            If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub
        End If
        With MasterSpread
            .SuspendLayout()
            Call GridUtilities.aXss_CelNow(MasterSpread, nClm, nRow)
            Call GridUtilities.aXss_RowEdt(MasterSpread, "del", nRow, 1, Nothing)
            ' Deleting the only row would leave an empty grid, so one blank row is put back.
            If .ActiveSheet.RowCount = 0 Then .ActiveSheet.RowCount = 1
            Call GridUtilities.aXss_CelMve(MasterSpread, nClm, nRow, True, False, False)
            .ResumeLayout()
        End With

    End Sub

    ' ・【Sub】行挿入
    Private Sub aMas_RowIns()

        Dim bOvr As Boolean = False
        Dim nClm As Integer = 0
        Dim nRow As Integer = 0

        With MasterSpread
            .SuspendLayout()
            If .ActiveSheet.RowCount < o1Max.MasterLimit Then
                Call GridUtilities.aXss_CelNow(MasterSpread, nClm, nRow)
                Call GridUtilities.aXss_RowEdt(MasterSpread, "ins", nRow, 1, Nothing)
                Call GridUtilities.aXss_CelMve(MasterSpread, nClm, nRow, True, False, False)
            Else
                bOvr = True
            End If
            .ResumeLayout()
        End With

        If bOvr Then
            q0Msg = "すでに最大マスター登録数（" + Format(o1Max.MasterLimit, "###,###,##0") + "）に達していますので、行挿入できません。"
            q0Ttl = "■ 行編集 ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
        End If

    End Sub

    ' ・【Sub】行移動
    Private Sub aMas_RowMve(nKnd As Integer)

        Dim bOvr As Boolean = False
        Dim nClm As Integer = 0
        Dim nRow As Integer = 0
        Dim nMve As Integer = 0
        Dim nNow As Integer = 0
        Dim qNow As String = ""
        Dim qMve As String = ""

        With MasterSpread
            .SuspendLayout()
            ' The current row number comes back through nNow, and the target is one row above or
            ' below it. For example, at row 1 moving up gives 0, which is below 1, so the top-row
            ' message is shown and nothing moves.
            Call GridUtilities.aXss_CelNow(MasterSpread, nClm, nNow)
            nMve = nNow + nKnd
            With .ActiveSheet
                ' Despite its name, nRow here holds the column count; it is the right-hand edge of
                ' the range copied for each row.
                nRow = .ColumnCount
                If nMve < 1 Or nMve > .RowCount Then
                    bOvr = True
                Else
                    ' The two rows swap through their clipboard text. Each row is copied before
                    ' either is written, so neither value is lost.
                    qMve = GridUtilities.qXss_GetClp(MasterSpread, 1, nNow, nRow, nNow, False)
                    qNow = GridUtilities.qXss_GetClp(MasterSpread, 1, nMve, nRow, nMve, False)
                    Call GridUtilities.aXss_SetClp(MasterSpread, 1, nNow, nRow, nNow, qNow, False, True)
                    Call GridUtilities.aXss_SetClp(MasterSpread, 1, nMve, nRow, nMve, qMve, False, True)
                    Call GridUtilities.aXss_CelMve(MasterSpread, nClm, nMve, True, False, False)
                End If
            End With
            .ResumeLayout()
        End With

        If bOvr Then
            Select Case nKnd
                Case -1
                    q0Msg = "最上行"
                Case Else
                    q0Msg = "最下行"
            End Select
            q0Msg = "現在行が" + q0Msg + "ですので、行移動できません。"
            q0Ttl = "■ 行編集 ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
        End If

    End Sub

    ' ・【Sub】コントロール設定
    Private Sub aMas_SetCon()

        Dim nF As Integer = 0
        Dim nC As Integer = 2
        Dim qF(0) As String

        With MasterSpread
            .Dock = DockStyle.Fill
            With .ActiveSheet
                ' Puts MasterBuffer.KindText in the first column header, then pastes
                ' MasterBuffer.nRowS rows of its clipboard text into the two data columns.
                .ColumnHeader.Cells(0, 0).Text = MasterBuffer.KindText
                .RowCount = MasterBuffer.nRowS
                Call GridUtilities.aXss_SetClp(MasterSpread, 1, 1, nC, MasterBuffer.nRowS, MasterBuffer.Clipboard, False, True)
                ' qF(1) and qF(2) take the two header texts and become the choices of both field
                ' pickers; index 0 stays unused. Both pickers default to the first column.
                ReDim qF(nC + 1)
                For nF = 1 To nC
                    qF(nF) = .ColumnHeader.Cells(0, nF - 1).Text
                Next
            End With
            ' In editor mode one blank row is appended for new entries while there is room below
            ' MasterLimit. MasterBuffer.nRowS is raised to match.
            If MasterBuffer.Precision = 3 Then
                If MasterBuffer.nRowS < o1Max.MasterLimit Then
                    MasterBuffer.nRowS += 1
                    .ActiveSheet.RowCount = MasterBuffer.nRowS
                End If
            End If
        End With
        ' The field pickers are filled from the header texts, and the three check boxes are
        ' restored from LocalSettings; aMas_SetDat writes the check boxes back.
        Call GridUtilities.aXss_FmtCboSet(InputSpread, 1, 1, nC, qF, nC, False, True, False)
        Call GridUtilities.aXss_FmtCboSet(InputSpread, 1, 2, nC, qF, nC, False, True, False)
        Call GridUtilities.aXss_SetCboStr(InputSpread, 1, 1, qF(1))
        Call GridUtilities.aXss_SetCboStr(InputSpread, 1, 2, qF(1))
        With LocalSettings
            Call GridUtilities.aXss_SetChk(InputSpread, 7, 2, .MasterFuzzy)
            Call GridUtilities.aXss_SetChk(InputSpread, 1, 3, .MasterLearn)
            Call GridUtilities.aXss_SetChk(InputSpread, 3, 5, .bMasDel)
        End With

    End Sub

    ' ・【Sub】データセット
    Private Sub aMas_SetDat()

        Dim nRow As Integer = 0
        Dim qRow As String = ""
        Dim qSel As String = ""
        Dim bLrn As Boolean = GridUtilities.bXss_GetChk(InputSpread, 1, 3)

        With MasterSpread
            .SuspendLayout()
            ' The selection is the column-1 text of the active row, read before the row can move.
            nRow = .ActiveSheet.ActiveRowIndex + 1
            qSel = GridUtilities.qXss_GetTxt(MasterSpread, 1, nRow)
            ' With the learning check box at (1,3) on and no filter run yet, the chosen row is
            ' moved to the top and the list is saved silently. For example, picking row 5 removes
            ' it and pastes its text into a new first row.
            If bLrn Then
                If Not b2Flt Then
                    With .ActiveSheet
                        qRow = GridUtilities.qXss_GetClp(MasterSpread, 1, nRow, .ColumnCount, nRow, False)
                        .RemoveRows(nRow - 1, 1)
                        .AddRows(0, 1)
                        Call GridUtilities.aXss_SetClp(MasterSpread, 1, 1, .ColumnCount, 1, qRow, False, True)
                    End With
                    Call aMas_Sve(False)
                End If
            End If
            .ResumeLayout()
        End With

        ' Tells the caller that Enter was used and what was picked, then stores the current
        ' check-box states for the next time the form opens.
        With MasterBuffer
            .Enter = True
            .Selection = qSel
        End With
        With LocalSettings
            .MasterFuzzy = GridUtilities.bXss_GetChk(InputSpread, 7, 2)
            .MasterLearn = GridUtilities.bXss_GetChk(InputSpread, 1, 3)
            .bMasDel = GridUtilities.bXss_GetChk(InputSpread, 3, 5)
        End With

    End Sub

    ' ・【Sub】並べ替え
    Private Sub aMas_Srt(nOdr As Integer)

        Dim bSrt As Boolean = False
        Dim nFld As Integer = 0
        Dim qFld As String = ""

        qFld = GridUtilities.qXss_GetTxt(InputSpread, 1, 1)
        ' An nOdr of 2 sorts descending and any other value ascending. SortRows takes the 0-based
        ' column, hence nFld - 1.
        Select Case nOdr
            Case 2
                bSrt = False
            Case Else
                bSrt = True
        End Select
        nFld = nMas_Fld(MasterSpread, qFld)
        If nFld = 0 Then Exit Sub
        MasterSpread.ActiveSheet.SortRows(nFld - 1, bSrt, False)
        ' Sorting counts as an unsaved change only in editor mode; the picker's order is not
        ' saved.
        If MasterBuffer.Precision = 3 Then b2Chg = True

    End Sub

    ' ・【Sub】保存
    Private Sub aMas_Sve(bMsg As Boolean)

        Dim nC As Integer = 0
        Dim nR As Integer = 0
        Dim hHed As HedStr

        Me.StatusLabel.Text = "　保存（マスター学習）中です・・・"
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        With MasterBuffer
            With MasterSpread.ActiveSheet
                nC = .ColumnCount
                nR = .RowCount
            End With
            ' In editor mode, trailing empty rows (such as the appended blank row) are trimmed
            ' from the count. An all-empty grid saves zero rows and no clipboard text.
            If .Precision = 3 Then nR = nMas_RowS(nR)
            .nRowS = nR
            If nR = 0 Then
                .Clipboard = ""
            Else
                .Clipboard = GridUtilities.qXss_GetClp(MasterSpread, 1, 1, nC, nR, False)
            End If
        End With
        ' MasterBuffer is filled before RunSaveOperation runs. The change flag is cleared only
        ' when that call reports success, so a failed save keeps the form dirty.
        If RunSaveOperation("mas", hHed, Nothing) Then
            b2Chg = False
            If bMsg Then
                If LocalSettings.DialogFinished Then
                    q0Msg = "マスター保存いたしました。"
                    q0Ttl = "■ マスター保存 ■"
                    n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
                End If
            End If
        End If

        Me.StatusLabel.Text = z2FrmMsg
        Me.Cursor = Cursors.Default

    End Sub

    ' ・【Sub】ユーティリティー
    Private Sub aMas_Utl(qKnd As String)

        Select Case qKnd
            Case "整理"
                Call aMas_UtlArg()
            Case "インポート"
                Call aMas_UtlImp()
            Case "エクスポート"
                Call aMas_UtlExp()
        End Select

    End Sub

    ' ・【Sub】整理
    Private Sub aMas_UtlArg()

        Dim nCus As Integer = 0
        Dim nSpc As Integer = 0
        Dim nClm As Integer = 0
        Dim nRow As Integer = 0
        Dim nF As Integer = 0
        Dim bDel() As Boolean
        Dim qMov As String = ""
        Dim qNow As String = ""
        Dim qLst As String = ""

        q0Msg = "現在の表示順で、連続する同一データを一つに整理し、空白データを削除します。" + vbCrLf _
                + vbCrLf _
                + "整理を実行してよろしいですか？"
        q0Ttl = "■ 整理 ■"
        If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub

        Me.StatusLabel.Text = "　現在、整理処理中です・・・"
        StaStr1.Refresh()
        Me.Cursor = Cursors.WaitCursor
        With MasterSpread
            .SuspendLayout()
            With .ActiveSheet
                nClm = .ColumnCount
                nRow = .RowCount
                ' bDel is indexed by 1-based row number. An extra row is added and then deleted
                ' only to capture the clipboard text of a completely blank row, which each row is
                ' then compared with.
                ReDim bDel(nRow + 1)
                Call GridUtilities.aXss_RowEdt(MasterSpread, "add", 0, 1, Nothing)
                qLst = GridUtilities.qXss_GetClp(MasterSpread, 1, nRow + 1, nClm, nRow + 1, False)
                Call GridUtilities.aXss_RowEdt(MasterSpread, "del", nRow + 1, 1, Nothing)
                For nF = 1 To nRow
                    qNow = GridUtilities.qXss_GetClp(MasterSpread, 1, nF, nClm, nF, False)
                    ' Blank rows are tested first and never become the comparison row. So in a run
                    ' like A, blank, A, the blank is counted as empty and the second A as a repeat
                    ' of the first. qMov always holds the last kept, non-blank row.
                    Select Case qNow
                        Case qLst
                            nSpc += 1
                            bDel(nF) = True
                        Case qMov
                            nCus += 1
                            bDel(nF) = True
                        Case Else
                            qMov = qNow
                    End Select
                Next
                ' Rows are deleted from the bottom up, so removing a row never shifts the numbers
                ' of flagged rows still to be deleted.
                For nF = nRow To 1 Step -1
                    If bDel(nF) Then Call GridUtilities.aXss_RowEdt(MasterSpread, "del", nF, 1, Nothing)
                Next
                If .RowCount = 0 Then .RowCount = 1
            End With
            .ResumeLayout()
        End With

        Me.StatusLabel.Text = z2FrmMsg
        Me.Cursor = Cursors.Default

        q0Msg = "整理処理を完了しました。" + vbCrLf _
            + vbCrLf _
            + "●連続同一データ数： " + nCus.ToString + vbCrLf _
            + "●空白データ数： " + nSpc.ToString
        q0Ttl = "■ 整理 ■"
        n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 30, True)
        b2Chg = True

    End Sub

    ' ・【Sub】エクスポート
    Private Sub aMas_UtlExp()

        Dim nRowEnd As Integer = 0
        Dim qHed As String = ""
        Dim qDat As String = ""

        ' ●初期化
        Call InitDioData()
        ' The default export range ends at the last non-empty row, so trailing blank rows are left
        ' out.
        nRowEnd = nMas_RowS(MasterSpread.ActiveSheet.RowCount)

        ' ●ダイアログ
        With DialogTransfer
            .Kind = 62
            .nRowEnd = nRowEnd
        End With
        ' The dialog returns, through DialogTransfer, the start and end rows, whether to add a
        ' header, and the target path. Leaving it without Entered skips straight to restoring the
        ' status text.
        Call DispatchByCode("dioe")
        If Not DialogTransfer.Entered Then GoTo sExit

        ' ●エクスポート
        Me.StatusLabel.Text = "　エクスポート処理中です・・・"
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        ' The optional header line joins the two column captions with a tab, matching the
        ' tab-separated row text that follows. Only columns 1 and 2 are exported.
        If DialogTransfer.bAddHed Then
            With MasterSpread.ActiveSheet.ColumnHeader
                qHed = .Cells(0, 0).Text + vbTab + .Cells(0, 1).Text + vbCrLf
            End With
        End If
        qDat = qHed _
            + GridUtilities.qXss_GetClp(MasterSpread, 1, DialogTransfer.nRowStt, 2, DialogTransfer.nRowEnd, False)
        With DialogTransfer
            Dim qTxtDio As String = .FolderPath + .FileName
Get_Write:
            Try
                ' The file is overwritten, not appended to, and written as Shift_JIS.
                Using oSr As New System.IO.StreamWriter(qTxtDio, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    oSr.Write(qDat)
                End Using
            Catch oExc As Exception
                With Err
                    ' On a write error the user chooses to retry, which jumps back and rewrites
                    ' the whole text, or to give up and go to the common exit.
                    If Not My.Forms.MessageBoxHelper.b_ErrRetry(.Number, "ファイルエラー", .Description) Then
                        GoTo sExit
                    End If
                End With
                GoTo Get_Write
            End Try
        End With

        If LocalSettings.DialogFinished Then
            q0Msg = "エクスポート処理を完了しました。"
            q0Ttl = "■ エクスポート ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
        End If

sExit:
        Me.StatusLabel.Text = z2FrmMsg
        Me.Cursor = Cursors.Default

    End Sub

    ' ・【Sub】インポート
    Private Sub aMas_UtlImp()

        Dim nRowR As Integer = 0
        Dim nRowC As Integer = 0
        Dim qDat As String = ""
        Dim qTxtDio As String = ""

        ' ●参照ファイル選択
        If AppState.b_DiaFilOpn(0, "", "", qTxtDio, False, "すべてのファイル(*.*)|*.*") Then
            ' ●確認
            q0Msg = "現在の「マスター」に、指定したファイル「" + qTxtDio + "」のデータを追加します。" + vbCrLf _
                + "（最大マスター登録数をこえる場合は、最大数まで追加します）" + vbCrLf _
                + vbCrLf _
                + "インポートしてよろしいですか？"
            q0Ttl = "■ インポート ■"
            If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then GoTo sExit
            ' ●インポート
            Me.StatusLabel.Text = "　インポート処理中です・・・"
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
Get_Read:
            Try
                ' The whole file is read as Shift_JIS. A read error offers the same
                ' retry-or-abandon choice as export.
                Using oSr As New System.IO.StreamReader(qTxtDio, System.Text.Encoding.GetEncoding("shift_jis"))
                    qDat = oSr.ReadToEnd()
                End Using
            Catch oExc As Exception
                With Err
                    If Not My.Forms.MessageBoxHelper.b_ErrRetry(.Number, "ファイルエラー", .Description) Then
                        GoTo sExit
                    End If
                End With
                GoTo Get_Read
            End Try
            nRowR = nMas_RowS(MasterSpread.ActiveSheet.RowCount)
            nRowC = AppState.n_TxtRowS(qDat)
            With MasterSpread
                .SuspendLayout()
                With .ActiveSheet
                    ' Imported rows go after every existing row, including trailing blank ones,
                    ' and the grid is then cut to MasterLimit. For example, with a limit of 1000,
                    ' 990 rows and a 20-line file, the grid grows to 1010 and is cut back to 1000.
                    nRowR = .RowCount
                    .RowCount += nRowC
                    Call GridUtilities.aXss_SetClp(MasterSpread, 1, nRowR + 1, .ColumnCount, nRowR + nRowC, qDat, False, True)
                    If .RowCount > o1Max.MasterLimit Then
                        .RowCount = o1Max.MasterLimit
                    End If
                End With
                .ResumeLayout()
            End With
            b2Chg = True

            If LocalSettings.DialogFinished Then
                q0Msg = "インポート処理を完了しました。"
                q0Ttl = "■ インポート ■"
                n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
            End If
        End If

sExit:
        Me.StatusLabel.Text = z2FrmMsg
        Me.Cursor = Cursors.Default

    End Sub

    ' ・【Fnc】フィールドカラム数を返す
    Private Function nMas_Fld(ByRef oXss As FpSpread, ByVal qFld As String) As Integer

        Dim nC As Integer = 0
        Dim nF As Integer = 0

        ' Returns the 1-based number of the first column whose header text equals qFld, or 0 when
        ' none does; callers treat 0 as "do nothing".
        With oXss.ActiveSheet
            nC = .ColumnCount
            For nF = 1 To nC
                If .ColumnHeader.Cells(0, nF - 1).Text = qFld Then
                    nMas_Fld = nF
                    Exit For
                End If
            Next
        End With

    End Function

    ' ・【Fnc】フィルター実行及び返還クリップ作成
    Private Function nMas_FltExe(ByRef oXss As FpSpread, nFld As Integer, qFlt As String, bFzy As Boolean, ByRef qRetClp As String) As Integer

        Dim nC As Integer = 0
        Dim nR As Integer = 0
        Dim nF As Integer = nFld - 1
        Dim oSrc As New System.Text.StringBuilder

        ' Running a filter also hides the third control row, the one with the filter controls, so
        ' only one filter pass is offered.
        b2Flt = True
        InputSpread.ActiveSheet.Rows(2).Visible = False
        With oXss.ActiveSheet
            nC = .ColumnCount
            For nR = 1 To .RowCount
                ' Each row whose value in the chosen column matches through AppState.n_Instr, with
                ' the fuzzy flag passed along, adds one to the count and appends its text and a
                ' line break to the result.
                If AppState.n_Instr(.GetValue(nR - 1, nF), qFlt, bFzy, 1) Then
                    nMas_FltExe += 1
                    oSrc.Append(GridUtilities.qXss_GetClp(oXss, 1, nR, nC, nR, False) + vbCrLf)
                End If
            Next
        End With
        qRetClp = oSrc.ToString

    End Function

    ' ・【Fnc】マスターの行数を返す
    Private Function nMas_RowS(nRowS As Integer) As Integer

        Dim nC As Integer = 0
        Dim nCMx As Integer = 0
        Dim nR As Integer = 0

        ' Scans from row nRowS upward and returns the 1-based number of the first row found with
        ' any non-empty cell. For example, with five rows where rows 4 and 5 are empty, it returns
        ' 3. Cells whose value fails the comparison are skipped, and it returns 0 if every row is
        ' empty.
        Me.Focus()
        With MasterSpread.ActiveSheet
            nCMx = .ColumnCount
            For nR = nRowS To 1 Step -1
                For nC = 1 To nCMx
                    Try
                        If .GetValue(nR - 1, nC - 1) <> "" Then
                            nMas_RowS = nR
                            Exit For
                        End If
                    Catch
                    End Try
                Next
                If nMas_RowS > 0 Then
                    Exit For
                End If
            Next
        End With
        If nMas_RowS < 1 Then nMas_RowS = 0

    End Function

    ' ◇【Sub】データモデル変更時
    Private Sub oDataModel1_Changed(sender As Object, e As SheetDataModelEventArgs) Handles oDataModel1.Changed

        ' After the form is shown, any change to the grid's data model marks the form as changed
        ' and is passed to GridUtilities.aXss_DelCpyPst.
        If b0Evt Then
            b2Chg = True
            Call GridUtilities.aXss_DelCpyPst(MasterSpread)
        End If

    End Sub

    Private WithEvents oDataModel1 As DefaultSheetDataModel

End Class
