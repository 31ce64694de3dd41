Imports FarPoint.Win.Spread

''' <summary>
''' Fills ItemGrid from SqlRowBuilder.CurrentHeader, tracks edits in b2Chg and writes the grid back
''' through bHed_Ent, either from the decide button or from the save answer while closing.
''' </summary>
Public Class ItemSettingsForm

    '*******************************************************************************
    '*　項目設定　［ ItemSettingsForm ］
    '*　列: 1,6 区分 / 2,7 番号 / 3,8 一覧選択項目表示 / 4,9 見出し / 5 漢字入力 / 10 小数桁 / 11 コンマ
    '*　行: 1～36 文字、列6～11 は 1～12 日付、13～24 数値、25～36 チェック
    '*******************************************************************************

    Const z2FrmTtl As String = "項目設定"
    Const z2FrmMsg As String = "　項目の見出し・表示・漢字入力・小数桁を設定できます。"
    Const z2FrmMinHei As Integer = 600
    Const z2FrmMinWid As Integer = 900

    ''' <summary>
    ''' Set only by grid events while AppState.b0Evt is True, and cleared after a successful save or
    ''' once closing is allowed to go ahead.
    ''' </summary>
    Dim b2Chg As Boolean = False


    '-- フォームを閉じる前 ---------------------------------------------------------------------------------
    Private Sub hed1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim n1Rtn As Integer

        Me.Focus()
        ' -1 saves first, 0 keeps the form open, any other answer closes without saving.
        n1Rtn = My.Forms.MessageBoxHelper.n_UnloadCnf(b2Chg, "［決定］")
        Select Case n1Rtn
            Case -1
                ' A failed save cancels the close, so the edits stay on screen.
                If bHed_Ent() = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            Case 0
                e.Cancel = True
                Exit Sub
        End Select
        b2Chg = False
    End Sub


    '-- フォームロード時 --------------------------------------------------------------------------------
    Private Sub hed1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Events are off during load so that the setup in aHed_Prp and aHed_SetCon does not set
        ' b2Chg.
        AppState.b0Evt = False
        AppState.a_FrmHid(Me, True)
        aHed_Prp()
    End Sub


    '-- フォーム表示時 -----------------------------------------------------------------------------------
    Private Sub hed1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Runs after aHed_Prp has formatted the grid in Load, so the values go into cells that are
        ' already set up.
        aHed_SetCon()
        AppState.a_FrmCtr(Me, False)
        ' Puts the cursor on the first heading cell, column 4 of row 1.
        GridUtilities.aXss_CelMve(ItemGrid, 4, 1, True, False, False)
        Cursor = Cursors.Default
        ' Changes count only after the grid holds the stored settings.
        AppState.b0Evt = True
    End Sub


    '-- 決定 / 取消 / ヘルプ ----------------------------------------------------------------------------
    Private Sub BtnEnt1_Click(sender As Object, e As EventArgs) Handles BtnEnt1.Click
        If bHed_Ent() = True Then
            ' b2Chg is cleared before Close so that FormClosing runs its check with no pending
            ' change and does not ask to save again.
            b2Chg = False
            Me.Close()
        End If
    End Sub
    Private Sub BtnEsc1_Click(sender As Object, e As EventArgs) Handles BtnEsc1.Click
        ' Closing goes through FormClosing, which asks about unsaved changes.
        Me.Close()
    End Sub
    Private Sub BtnHlp1_Click(sender As Object, e As EventArgs) Handles BtnHlp1.Click
        AppHelpers.ShowHelp(Me, "hed1")
    End Sub


    '-- スプレッド -----------------------------------------------------------------------------------------
    Private Sub ItemGrid_Change(sender As Object, e As EventArgs) Handles ItemGrid.Change, ItemGrid.ButtonClicked
        ' Also handles ButtonClicked, so clicks on button or check cells count as edits as well.
        If AppState.b0Evt = True Then b2Chg = True
    End Sub
    Private Sub ItemGrid_EditModeOn(sender As Object, e As EventArgs) Handles ItemGrid.EditModeOn
        ' This add is paired with the remove in EditModeOff, so only one KeyDown handler is
        ' attached per editing session.
        AddHandler ItemGrid.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub
    Private Sub ItemGrid_EditModeOff(sender As Object, e As EventArgs) Handles ItemGrid.EditModeOff
        RemoveHandler ItemGrid.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub


    '-- 初期処理 -----------------------------------------------------------------------------------------
    Private Sub aHed_Prp()

        Dim nHei As Integer = 0

        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        AppState.a_TolTip(BtnHlp1, "表示しているウインドウのヘルプを表示します", 500, 5000)

        GridUtilities.aXss_Ini(ItemGrid, 1, True, True, True, False, True, False, False, True, True)
        AppHelpers.ApplySpreadColors(ItemGrid, 1, 1)
        ItemGrid.Dock = DockStyle.Fill

        '-- 見出し（漢字入力） --
        GridUtilities.aXss_FmtTxt(ItemGrid, 4, -1, True, 60, False, "", False, False)
        GridUtilities.aXss_FmtTxt(ItemGrid, 9, -1, True, 60, False, "", False, False)

        '-- 区分の色 --
        GridUtilities.aXss_Clr(ItemGrid, 1, 1, Color.White, StartupModule.HeaderColors(1))
        GridUtilities.aXss_Clr(ItemGrid, 6, 1, Color.White, StartupModule.HeaderColors(2))
        GridUtilities.aXss_Clr(ItemGrid, 6, 13, Color.White, StartupModule.HeaderColors(3))
        GridUtilities.aXss_Clr(ItemGrid, 6, 25, Color.White, StartupModule.HeaderColors(4))

        AppState.a_ScreenSiz(1, 0, nHei)
        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)
        ' The height is 95% of the value a_ScreenSiz leaves in nHei; for example, 1040 gives 988,
        ' and MinimumSize, set first, keeps the form at least 900 by 600.
        Me.Height = CInt(nHei * 0.95)

    End Sub


    '-- データセット（SyncHeaderSheet と同じ位置） -------------------------------------------------------
    Private Sub aHed_SetCon()

        Dim nRow As Integer = 0
        ' Indexes 1 to 12 are read below, so LoadHeaderArrays must leave the array with at least
        ' 13 elements.
        Dim nKta(0) As Integer

        With ItemGrid
            .SuspendLayout()
            For nRow = 1 To 36
                GridUtilities.aXss_SetTxt(ItemGrid, 2, nRow, nRow.ToString)
                ' Column 2 numbers the rows 1 to 36, while column 7 restarts at 1 in each block of
                ' 12: row 13 gives ((13 - 1) Mod 12) + 1 = 1, and row 24 gives 12.
                GridUtilities.aXss_SetTxt(ItemGrid, 7, nRow, (((nRow - 1) Mod 12) + 1).ToString)
            Next
            With SqlRowBuilder.CurrentHeader
                ' Each stored string spans one column over a row range; columns 8 and 9 are split
                ' into the date rows 1-12, number rows 13-24 and check rows 25-36.
                GridUtilities.aXss_SetClp(ItemGrid, 3, 1, 3, 36, .qClpStrUse, False, True)
                GridUtilities.aXss_SetClp(ItemGrid, 4, 1, 4, 36, .qClpStrNme, False, True)
                GridUtilities.aXss_SetClp(ItemGrid, 5, 1, 5, 36, .qClpStrIme, False, True)
                GridUtilities.aXss_SetClp(ItemGrid, 8, 1, 8, 12, .qClpDteUse, False, True)
                GridUtilities.aXss_SetClp(ItemGrid, 9, 1, 9, 12, .ClipboardDateName, False, True)
                GridUtilities.aXss_SetClp(ItemGrid, 8, 13, 8, 24, .qClpNumUse, False, True)
                GridUtilities.aXss_SetClp(ItemGrid, 9, 13, 9, 24, .ClipboardAmountName, False, True)
                GridUtilities.aXss_SetClp(ItemGrid, 11, 13, 11, 24, .ClipboardAmountComma, False, True)
                GridUtilities.aXss_SetClp(ItemGrid, 8, 25, 8, 36, .qClpChkUse, False, True)
                GridUtilities.aXss_SetClp(ItemGrid, 9, 25, 9, 36, .ClipboardCheckName, False, True)
            End With
            ' The digits combo holds "小数桁0"-"小数桁4"; the stored value is the digit count.
            AppHelpers.LoadHeaderArrays(3, 45, AppState.b0DmyA, AppState.q0DmyA, AppState.b0DmyA, nKta, AppState.b0DmyA)
            For nRow = 1 To 12
                ' The combo index is the stored digit count plus 1, so a stored 2 selects index 3,
                ' and bHed_Ent turns that back into 2.
                GridUtilities.aXss_SetCboIdx(ItemGrid, 10, 12 + nRow, nKta(nRow) + 1)
            Next
            .ResumeLayout()
        End With

    End Sub


    '-- 登録：ヘッダー(TblHed)に保存し、3画面の見出しを再表示する ------------------------------------------
    Private Function bHed_Ent() As Boolean

        Dim oHed As SqlRowBuilder.HedStr = SqlRowBuilder.CurrentHeader
        Dim nRow As Integer = 0
        Dim qKta As String = ""

        ' The result stays False unless the save below succeeds.
        bHed_Ent = False

        For nRow = 13 To 24
            If (nRow > 13) Then qKta &= vbCrLf
            ' Builds one line per number row 13 to 24, joined by CrLf; index 3 saves "2", and
            ' index 0 or less saves "0" through Math.Max.
            qKta &= Math.Max(0, GridUtilities.nXss_GetCboIdx(ItemGrid, 10, nRow) - 1).ToString
        Next

        With oHed
            ' Reads each column range back in the same layout aHed_SetCon wrote it, so the stored
            ' strings round-trip.
            .qClpStrUse = GridUtilities.qXss_GetClp(ItemGrid, 3, 1, 3, 36, False)
            .qClpStrNme = GridUtilities.qXss_GetClp(ItemGrid, 4, 1, 4, 36, False)
            .qClpStrIme = GridUtilities.qXss_GetClp(ItemGrid, 5, 1, 5, 36, False)
            .qClpDteUse = GridUtilities.qXss_GetClp(ItemGrid, 8, 1, 8, 12, False)
            .ClipboardDateName = GridUtilities.qXss_GetClp(ItemGrid, 9, 1, 9, 12, False)
            .qClpNumUse = GridUtilities.qXss_GetClp(ItemGrid, 8, 13, 8, 24, False)
            .ClipboardAmountName = GridUtilities.qXss_GetClp(ItemGrid, 9, 13, 9, 24, False)
            .ClipboardAmountKeta = qKta
            .ClipboardAmountComma = GridUtilities.qXss_GetClp(ItemGrid, 11, 13, 11, 24, False)
            .qClpChkUse = GridUtilities.qXss_GetClp(ItemGrid, 8, 25, 8, 36, False)
            .ClipboardCheckName = GridUtilities.qXss_GetClp(ItemGrid, 9, 25, 9, 36, False)
        End With

        ' The wait cursor covers the save and the refresh, and it is reset whether or not the save
        ' succeeds.
        Cursor = Cursors.WaitCursor
        ' CurrentHeader changes only once the record is stored, so a failed save keeps the old one.
        If SqlRowBuilder.RunSaveOperation("hed", oHed, Nothing) = True Then
            SqlRowBuilder.CurrentHeader = oHed
            ' After the record is stored, the headings and the quick-search item elsewhere are
            ' redrawn from the new header.
            AppHelpers.FormatHeaders(0, Nothing)
            AppHelpers.ShowQuickSearchItem(False)
            bHed_Ent = True
        End If
        Cursor = Cursors.Default

    End Function

End Class
