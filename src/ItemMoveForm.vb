' Lets the user reorder customer master items within four sections: 36 text items, then 12 date,
' 12 numeric and 12 check items. Load builds the grid layout and Shown fills in the item names.
' Each row holds the original number and name in columns 1–2 and the current number and name in
' columns 5–6. The up/down buttons in columns 3–4 swap the current pair between neighbouring rows,
' and moved names are recolored. The decide button reads the new order into an array, checks that
' no group is in use on another PC, runs the "mvh", "mvi" and optionally "mvj" data operations,
' then sets the flow state and closes the form.
Imports FarPoint.Win.Spread


Public Class ItemMoveForm

    '*******************************************************************************
    '*　顧客マスター一括処理  項目移動　［ ItemMoveForm ］
    '*
    '*　Ver.8.0.0 2010.05.06
    '*******************************************************************************

    '-- 定数定義 -----------------------------------------------------------------------------------------
    Const z2FrmTtl As String = "項目移動"
    ''' <summary>
    ''' Footer text set at startup and written back to StatusLabel at L_End after every decide
    ''' attempt.
    ''' </summary>
    Const z2FrmMsg As String = "　項目の順序を変更できます。"       '-- フッター表示 --
    ''' <summary>
    ''' Used with z2FrmMinWid only as the form's MinimumSize; the starting height comes from the
    ''' screen size in aMvh_Prp.
    ''' </summary>
    Const z2FrmMinHei As Integer = 600      '-- 画面高さ [ピクセル] --
    Const z2FrmMinWid As Integer = 640      '-- 画面幅   [ピクセル] --


    '-- 変数定義 -----------------------------------------------------------------------------------------
    Dim o2ClrChg As Color = Color.SlateGray     '-- 変更項目色 --


    '-- フォームロード時 --------------------------------------------------------------------------------
    Private Sub mvh1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        AppState.a_FrmHid(Me, True)
        ' Builds the empty grid layout here, so that the Shown handler can fill in names before
        ' focus is set.
        aMvh_Prp()

    End Sub


    '-- フォーム表示時 -----------------------------------------------------------------------------------
    Private Sub mvh1_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown

        ' Names must be loaded before the initial cell move below, because the move lands on an
        ' already populated row.
        aMvh_SetCon()
        AppState.a_FrmCtr(Me, False)

        ' Puts the cursor on column 4, row 1 in the 1-based numbering, which aMvh_Btn treats as
        ' "move down". The first row's column-3 cell is a section label instead.
        GridUtilities.aXss_CelMve(ItemSheet, 4, 1, True, False, False)

        Cursor = Cursors.Default

    End Sub


    '-- 決定　ボタンクリック時 ---------------------------------------------------------------------------
    '      引数： e           : イベント
    '      返値： なし
    Private Sub BtnEnt1_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles BtnEnt1.Click

        aMvh_Ent()

    End Sub


    '-- 取消　ボタンクリック時 ---------------------------------------------------------------------------
    '      引数： e           : イベント
    '      返値： なし
    Private Sub BtnEsc1_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles BtnEsc1.Click
        ' Closes without writing anything, because swaps only change the grid until aMvh_Ent runs.
        Me.Close()
    End Sub


    '-- ヘルプ　ボタンクリック時 ------------------------------------------------------------------------
    '      引数： e           : イベント
    '      返値： なし
    Private Sub BtnHlp1_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles HelpButton.Click

        AppHelpers.ShowHelp(Me, "mvh1")

    End Sub


    '-- スプレッドのボタンをクリックしたとき ------------------------------------------------------------
    '      引数： e           : イベント
    '      返値： なし
    Private Sub XssMvh1_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles ItemSheet.ButtonClicked
        ' The event gives 0-based column and row values, and adding 1 converts them to the 1-based
        ' numbering that aMvh_Btn and the GridUtilities calls use.
        Me.aMvh_Btn(e.Column + 1, e.Row + 1)
    End Sub


    '-- 項目ボタン処理 -----------------------------------------------------------------------------------
    '      引数： nCol/nRow : 列/行No
    '      返値： なし
    Private Sub aMvh_Btn(ByVal nCol As Integer, ByVal nRow As Integer)

        ' The 1-based columns 5–6 hold the current number and current name, and the swap moves
        ' both together.
        Const z3Clm_vCnfNme As Integer = 5      '-- 列 --
        Const z3Clm_vCnfNoB As Integer = 6      '-- 列 --

        Dim nCnfNoB As Integer = 0      '-- 行 --
        Dim q2CnfNmeA As String = ""
        Dim q2CnfNmeB As String = ""


        '-- 入れ替え項目 --
        q2CnfNmeA = GridUtilities.qXss_GetClp(ItemSheet, z3Clm_vCnfNme, nRow, z3Clm_vCnfNoB, nRow, False)

        ' Column 3 targets the row above and column 4 the row below. For example, "down" on row 2
        ' swaps the number/name pairs of rows 2 and 3.
        Select Case nCol
        Case 3  '-- 上へ移動 --
            nCnfNoB = nRow - 1
        Case 4  '-- 下へ移動 --
            nCnfNoB = nRow + 1
        End Select

        ' Both pairs are read before either write, so the second write does not copy back a value
        ' the first write already replaced.
        q2CnfNmeB = GridUtilities.qXss_GetClp(ItemSheet, z3Clm_vCnfNme, nCnfNoB, z3Clm_vCnfNoB, nCnfNoB, False)

        GridUtilities.aXss_SetClp(ItemSheet, z3Clm_vCnfNme, nCnfNoB, z3Clm_vCnfNoB, nCnfNoB, q2CnfNmeA, False, True)
        GridUtilities.aXss_SetClp(ItemSheet, z3Clm_vCnfNme, nRow, z3Clm_vCnfNoB, nRow, q2CnfNmeB, False, True)

        ' Recolors the whole sheet rather than only the two rows, so a swap that is undone also
        ' restores the original color.
        aMvm_ChgClr()


    End Sub


    '-- 項目移動して、色付けする -------------------------------------------------------------------------
    '      引数： なし
    '      返値： なし
    Private Sub aMvm_ChgClr()

        ' nOrgRowNow stays 0 and is used as a column index, so each comparison reads the original
        ' number in column index 0 against the current number in column index 4.
        Dim nSpdRowNow As Integer = 0   '-- 行　　--
        Dim nOrgRowNow As Integer = 0   '-- 行　　--
        Dim nOrgCol As Integer = 5  '-- 列　　--
        Dim nNowCol As Integer = 4  '-- 列　　--

        With ItemSheet.ActiveSheet
            For nSpdRowNow = 1 To .RowCount

                ' For example, after rows 2 and 3 are swapped, column 4 holds 3 and 2 while column
                ' 0 holds 2 and 3. Both name cells then get o2ClrChg, and swapping back makes them
                ' equal again.
                If AppState.n_Cchg(CStr(.GetValue(nSpdRowNow - 1, nOrgRowNow))) = AppState.n_Cchg(CStr(.GetValue(nSpdRowNow - 1, nNowCol))) Then

                    '-- 移動なしセル --
                    Select Case nSpdRowNow
                    ' These row ranges match the section colors assigned in aMvh_Prp, so an
                    ' unmoved cell returns to its section color.
                    Case 37 To 48
                        .Cells(nSpdRowNow - 1, nOrgCol).BackColor = StartupModule.HeaderColors(2)
                    Case 49 To 60
                        .Cells(nSpdRowNow - 1, nOrgCol).BackColor = StartupModule.HeaderColors(3)
                    Case 61 To 72
                        .Cells(nSpdRowNow - 1, nOrgCol).BackColor = StartupModule.HeaderColors(4)
                    Case Else
                        .Cells(nSpdRowNow - 1, nOrgCol).BackColor = StartupModule.HeaderColors(1)
                    End Select

                Else

                    '-- 移動　変更セル --
                    .Cells(nSpdRowNow - 1, nOrgCol).BackColor = o2ClrChg

                End If

            Next
        End With

    End Sub


    '-- 設定　項目移動 -----------------------------------------------------------------------------------
    '      引数： なし
    '      返値： なし
    Private Sub aMvh_Ent()

        ' Written to StartupModule.FlowState after a successful run, just before the form closes.
        Const z3Flw_vOdr As String = "mvh"

        Dim nErrFlg As Integer = 0
        Dim q2ErrCod As String = ""
        Dim q2UsePcNme As String = ""      '-- 使用中PC --
        ' Indices 0 to 73. bMvh_EntMov fills one entry per sheet row, starting at index 1.
        Dim n3OdrA(73) As Integer


        ' Stops here without any dialog or data work when no row's order changed. bMvh_EntMov has
        ' already shown its own message in that case.
        If bMvh_EntMov(n3OdrA) = False Then
            GoTo L_End
        End If


        '-- 他のパソコンが使用中の際は　処理メッセージを出力し、元の画面に戻る --
        AppState.q0Msg = "項目移動を実行します。" & vbCrLf _
                    & vbCrLf _
                    & "マルチインストール製品の場合、他のユーザーが『顧客番８』を使用していないことをご確認ください。" & vbCrLf _
                    & vbCrLf _
                    & "また、複数のDB処理を実行する過程でエラーが発生すると DB破損の可能性も考えられますので、実行前にバックアップをとられることをおすすめいたします。" & vbCrLf _
                    & vbCrLf _
                    & "項目移動を実行してよろしいですか？"
        AppState.q0Ttl = "■ 項目移動 ■"

        ' The move goes ahead only when n_MsgBox returns 1. Any other answer jumps to L_End.
        If MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) <> 1 Then
            GoTo L_End
        End If


        Dim nCnfNoNow As Integer = 0        '-- 行 --

        Cursor = Cursors.WaitCursor
        StatusLabel.Text = "　項目移動中です。時間を要しますが、お待ちください・・・"
        StaStr1.Refresh()


        '-- 使用中チェック --
        For nCnfNoNow = 1 To AppHelpers.o1Max.GroupLimit

            Cursor = Cursors.WaitCursor

            ' A return of -1 or -2 means in use by another PC, and q2UsePcNme is shown in the
            ' message. A return of 1 continues. Any other value is reported with nErrFlg and
            ' q2ErrCod.
            Select Case RemoteMessageClient.nSky_UseCnf(AppState.o0App.qNbx, nCnfNoNow, q2UsePcNme, nErrFlg, q2ErrCod)
            Case -1, -2
                AppState.q0Msg = "グループ（" & nCnfNoNow.ToString & "）「" & AppState.q0GrpA(nCnfNoNow) & "」が、他のPC（" & q2UsePcNme & "）で使用されているため、項目移動できません。"
                AppState.q0Ttl = "■ 項目移動 ■"
                AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
                GoTo L_End

            Case 1

            Case Else
                AppState.q0Msg = "項目移動過程で エラーが発生したため、項目移動できません。" & vbCrLf _
                            & vbCrLf _
                            & "エラー内容(" & nErrFlg.ToString & ")： " & q2ErrCod
                AppState.q0Ttl = "■ 項目移動 ■"
                AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
                GoTo L_End

            End Select

        Next


        ' a_FolDelMak is applied to the temp folder here before the work, after success, and again
        ' at L_End.
        AppState.a_FolDelMak(AppState.o0App.qFolTmp)
        If AppHelpers.bZzc_FolTmp1(Me, nErrFlg, q2ErrCod) = False Then '-- 待避先作成  --
            GoTo L_End
        End If

        ' For nKndPrd 2, three "bas" files (indices -1, 0 and the current group) are copied into
        ' the temp folder before the data operations and copied back after bZzc_FolTmp2. The copy
        ' results go to b0Dmy and are not checked.
        If AppState.o0App.nKndPrd = 2 Then
            '-- ◆修正　限定品番 --
            AppState.b0Dmy = AppState.b_FilCpy(True, AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", -1), AppState.o0App.qFolTmp & AppHelpers.GetFileName("bas", -1), 0, "")
            AppState.b0Dmy = AppState.b_FilCpy(True, AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", 0), AppState.o0App.qFolTmp & AppHelpers.GetFileName("bas", 0), 0, "")
            AppState.b0Dmy = AppState.b_FilCpy(True, AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", AppState.o0App.nGrpNow), AppState.o0App.qFolTmp & AppHelpers.GetFileName("bas", AppState.o0App.nGrpNow), 0, "")
        End If

        ' The operations run in order "mvh", "mvi", then "mvj" only when MasterCheckBox is ticked.
        ' Any False skips every later step, including the copy-back below.
        If SqlRowBuilder.RunDataOperation("mvh", 0, n3OdrA, 0, "") = False Then
            GoTo L_End
        End If
        If SqlRowBuilder.RunDataOperation("mvi", 0, n3OdrA, 0, "") = False Then
            GoTo L_End
        End If
        If MasterCheckBox.Checked = True Then
            If SqlRowBuilder.RunDataOperation("mvj", 0, n3OdrA, 0, "") = False Then
                GoTo L_End
            End If
        End If


        If AppHelpers.bZzc_FolTmp2(Me, nErrFlg, q2ErrCod) = False Then
            GoTo L_End
        End If

        If AppState.o0App.nKndPrd = 2 Then
            '-- ◆修正　限定品番 --
            AppState.b0Dmy = AppState.b_FilCpy(True, AppState.o0App.qFolTmp & AppHelpers.GetFileName("bas", -1), AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", -1), 0, "")
            AppState.b0Dmy = AppState.b_FilCpy(True, AppState.o0App.qFolTmp & AppHelpers.GetFileName("bas", 0), AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", 0), 0, "")
            AppState.b0Dmy = AppState.b_FilCpy(True, AppState.o0App.qFolTmp & AppHelpers.GetFileName("bas", AppState.o0App.nGrpNow), AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", AppState.o0App.nGrpNow), 0, "")
        End If

        AppState.q0Msg = "項目移動いたしました。" & vbCrLf _
                    & vbCrLf _
                    & "整合性保持のため、『顧客番８』を終了します。"
        AppState.q0Ttl = "■ 項目移動 ■"
        ' Shown before the closing temp-folder call and FlowState change, so the user reads it
        ' while the form is still open.
        AppState.n0Dmy = MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 30, True)

        AppState.a_FolDelMak(AppState.o0App.qFolTmp)

        StartupModule.FlowState = z3Flw_vOdr
        Me.Close()

' Reached on every abort, and also after Close on success, because nothing exits before the label.
' The temp folder call, footer reset and cursor reset therefore run on every path.
L_End:
        AppState.a_FolDelMak(AppState.o0App.qFolTmp)
        StatusLabel.Text = z2FrmMsg
        Cursor = Cursors.Default

    End Sub


    '-- 初期処理 -----------------------------------------------------------------------------------------
    '      引数： なし
    '      返値： なし
    Private Sub aMvh_Prp()

        Dim nRow As Integer = 0
        Dim nColNow As Integer = 0

        Dim nHei, nWid As Integer


        '-- フォームスタイル初期設定 --
        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)

        '-- ツールチップ設定 --
        AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)


        '-- ItemSheet初期設定 --
        GridUtilities.aXss_Ini(ItemSheet, 1, True, True, True, False, False, False, False, True, True)
        ' Each section's rows are colored with white and that section's HeaderColors entry: 1 for
        ' rows 1–36, 2 for 37–48, 3 for 49–60 and 4 for 61–72.
        AppHelpers.ApplySpreadColors(ItemSheet, 1, 1)

        With ItemSheet
            .Dock = DockStyle.Fill
            With .ActiveSheet

                For nRow = 1 To 36
                    GridUtilities.aXss_Clr(ItemSheet, -1, nRow, Color.White, StartupModule.HeaderColors(1))       '-- 移動前項目 --
                Next

                ' Labels the up-button cell (column index 2) of each section's first row and the
                ' down-button cell (column index 3) of its last row. These are the cells where a
                ' move would leave the section.
                With .Cells(0, 2)
                    .CanFocus = False
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .Text = "【文字】"
                End With
                With .Cells(35, 3)
                    .BackColor = StartupModule.HeaderColors(1)
                    .CanFocus = False
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .Text = "【文字】"
                End With
                For nRow = 37 To 48
                    GridUtilities.aXss_Clr(ItemSheet, -1, nRow, Color.White, StartupModule.HeaderColors(2))       '-- 移動前項目 --
                Next
                With .Cells(36, 2)
                    .CanFocus = False
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .Text = "【日付】"
                End With
                With .Cells(47, 3)
                    .BackColor = StartupModule.HeaderColors(2)
                    .CanFocus = False
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .Text = "【日付】"
                End With
                For nRow = 49 To 60
                    GridUtilities.aXss_Clr(ItemSheet, -1, nRow, Color.White, StartupModule.HeaderColors(3))       '-- 移動前項目 --
                Next
                With .Cells(48, 2)
                    .CanFocus = False
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .Text = "【数値】"
                End With
                With .Cells(59, 3)
                    .BackColor = StartupModule.HeaderColors(3)
                    .CanFocus = False
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .Text = "【数値】"
                End With
                For nRow = 61 To 72
                    GridUtilities.aXss_Clr(ItemSheet, -1, nRow, Color.White, StartupModule.HeaderColors(4))       '-- 移動前項目 --
                Next
                With .Cells(60, 2)
                    .CanFocus = False
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .Text = "【チェック】"
                End With
                With .Cells(71, 3)
                    .BackColor = StartupModule.HeaderColors(4)
                    .CanFocus = False
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .Text = "【チェック】"
                End With

                ' Columns 1, 2, 5 and 6 become unfocusable text, so only the button columns 3 and
                ' 4 take focus.
                For nColNow = 1 To 6
                    Select Case nColNow
                    Case 1, 2, 5, 6
                        GridUtilities.aXss_FmtTxt(ItemSheet, nColNow, -1, False, 0, False, "", False, False)
                        .Columns(nColNow - 1).CanFocus = False
                    End Select
                Next
            End With

            GridUtilities.aXss_Align(ItemSheet, 1, -1, 5)
            GridUtilities.aXss_Align(ItemSheet, 5, -1, 5)

        End With


        '-- フォームサイズ設定 --
        AppState.a_ScreenSiz(1, nWid, nHei)

        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)
        ' The starting height is 95% of the height reported by a_ScreenSiz, while MinimumSize
        ' keeps it no smaller than z2FrmMinHei.
        Me.Height = CInt(nHei * 0.95)

    End Sub


    '-- データセット -------------------------------------------------------------------------------------
    '      引数： なし
    '      返値： なし
    Private Sub aMvh_SetCon()

        Dim nRow, nRowBase, nCol As Integer

        Dim b2TitA(0) As String
        Dim b2SalA(0) As String
        Dim b2PurA(0) As String
        Dim b2StkA(0) As String


        '-- 項目名 --
        AppHelpers.LoadHeaderArrays(1, 2, AppState.b0DmyA, b2TitA, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
        AppHelpers.LoadHeaderArrays(2, 2, AppState.b0DmyA, b2SalA, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
        AppHelpers.LoadHeaderArrays(3, 2, AppState.b0DmyA, b2PurA, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)
        AppHelpers.LoadHeaderArrays(4, 2, AppState.b0DmyA, b2StkA, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)

        With ItemSheet
            ' Layout is suspended during the 144 SetText pairs and resumed once at the end.
            .SuspendLayout()
            With .ActiveSheet

                '-- 文字 --
                For nRow = 1 To 36
                    ' Step 4 visits only nCol 1 and 5, so the same number and name go into both
                    ' the original pair (indices 0–1) and the current pair (indices 4–5). Both
                    ' start out equal, which aMvm_ChgClr and bMvh_EntMov rely on.
                    For nCol = 1 To 6 Step 4
                        .SetText(nRow - 1, nCol - 1, nRow.ToString)
                        .SetText(nRow - 1, nCol + 1 - 1, b2TitA(nRow))
                    Next
                Next

                ' The row offset grows by 12 for each later section. For example, date item 3
                ' lands on sheet row index 38 with the number "3".
                nRowBase = 36
                '-- 日付 --
                For nRow = 1 To 12
                    For nCol = 1 To 6 Step 4
                        .SetText(nRowBase + nRow - 1, nCol - 1, nRow.ToString)
                        .SetText(nRowBase + nRow - 1, nCol + 1 - 1, b2SalA(nRow))
                    Next
                Next

                nRowBase += 12
                '-- 数値 --
                For nRow = 1 To 12
                    For nCol = 1 To 6 Step 4
                        .SetText(nRowBase + nRow - 1, nCol - 1, nRow.ToString)
                        .SetText(nRowBase + nRow - 1, nCol + 1 - 1, b2PurA(nRow))
                    Next
                Next

                nRowBase += 12
                '-- チェック --
                For nRow = 1 To 12
                    For nCol = 1 To 6 Step 4
                        .SetText(nRowBase + nRow - 1, nCol - 1, nRow.ToString)
                        .SetText(nRowBase + nRow - 1, nCol + 1 - 1, b2StkA(nRow))
                    Next
                Next

            End With
            .ResumeLayout()
        End With

        ' Ticked by default, so aMvh_Ent also runs "mvj" unless the user clears it.
        MasterCheckBox.Checked = True

    End Sub


    '-- 設定　項目移動 -----------------------------------------------------------------------------------
    '      引数： なし
    '      返値： なし
    Private Function bMvh_EntMov(ByRef nRetOdrA() As Integer) As Boolean

        ' Used as a 0-based index in GetValue, so it reads column index 4, the current number that
        ' aMvh_Btn swaps.
        Const z3Clm_vNowOdr As Integer = 4      '-- 列 --

        Dim bFlg As Boolean = False
        Dim bRet As Boolean = False
        Dim nOdr As Integer = 0
        Dim nRow As Integer = 0

        With ItemSheet.ActiveSheet
            For nRow = 1 To .RowCount

                '-- 入力されていた際の現在順序 移動後順序列で計算 --
                Select Case nRow
                ' The counter restarts at each section's first row, so the expected order is 1–36,
                ' then 1–12 three times.
                Case 37
                    nOdr = 0
                Case 49
                    nOdr = 0
                Case 61
                    nOdr = 0
                End Select
                ' For example, row 38 expects 2. If its column index 4 holds 5, bFlg is set.
                nOdr += 1
                ' Every row is copied into the array, whether moved or not, so the caller receives
                ' the full new order for all sections.
                nRetOdrA(nRow) = CInt(.GetValue(nRow - 1, z3Clm_vNowOdr))

                '-- 順序　入力比較に相違がある場合 --
                If nOdr <> nRetOdrA(nRow) Then
                    bFlg = True
                End If

            Next
        End With


        ' When no row differs, the function exits before bRet is set, so it returns False after
        ' telling the user nothing was moved.
        If bFlg = False Then
            AppState.q0Msg = "項目移動していません。"
            AppState.q0Ttl = "■ 項目移動 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
            Exit Function
        End If

        bRet = True

        Return bRet

    End Function

End Class
