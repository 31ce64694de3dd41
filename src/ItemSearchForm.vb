''' <summary>
''' Handles events for a search-result grid form. Load sets up the grid, headers, fixed columns and
''' control states, and Shown reapplies the filter and focuses the grid. Buttons hand quick search,
''' barcode lookup, group change and filter clearing to AppHelpers. Double-click or Enter on the
''' grid calls SwitchMode("") on the cached dialog. Column widths are applied from a local settings
''' value at startup and written back on dispose, using the same 85 columns both times.
''' </summary>
Public Class ItemSearchForm

#Region "フォーム事象"

    Private Sub ItemSearchForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        '■■■画面の終了
        GridUtilities.aXss_ColWidFil(ResultSpread, 2, 85, SqlRowBuilder.LocalSettings.ClipboardAasWidth) '列幅の保存
    End Sub

    ''' <summary>
    ''' Order matters: the grid is configured before headers and fixed columns are applied, and
    ''' UpdateControlStates runs last, so its enabled rule for GroupChangeButton replaces the one
    ''' set in InitializeScreen.
    ''' </summary>
    Private Sub ItemSearchForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '■■■画面の初期化
        InitializeScreen() '初期化
        AppHelpers.FormatHeaders(-1, Nothing) '見出し
        AppHelpers.aZzc_AasFixCol(ResultSpread) '固定列と色
        UpdateControlStates() '編集
    End Sub

    ''' <summary>
    ''' Shown fires after Load, so the grid already exists here; the filter call passes False and an
    ''' empty message, whereas FilterClearButton passes True with a message.
    ''' </summary>
    Private Sub ItemSearchForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        '■■■一覧(通常)に戻る直前に発生
        AppHelpers.ClearFilter(False, "", False) '抽出I/Fにフィルター条件格納(存在している時)
        AppHelpers.ShowQuickSearchItem(False) '一発検索の見出しを設定
        ResultSpread.Focus() '一覧(X)
    End Sub
#End Region

#Region "一発検索G"
    Private Sub QuickSearchItemButton_Click(sender As Object, e As EventArgs) Handles QuickSearchItemButton.Click
        AppHelpers.ShowQuickSearchItem(True)
    End Sub

    Private Sub QuickSearchButton_Click(sender As Object, e As EventArgs) Handles QuickSearchButton.Click
        AppHelpers.FindQuickSearch()
    End Sub

    Private Sub QuickSearchClearButton_Click(sender As Object, e As EventArgs) Handles QuickSearchClearButton.Click
        With QuickSearchTextBox
            .Text = ""
            .Focus()
        End With
    End Sub
#End Region

#Region "バーコードG"
    Private Sub BarcodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles BarcodeTextBox.TextChanged
        ' Lookup fires automatically only when the length exactly equals the configured length;
        ' with a length of 13, the 13th character triggers it, and longer input does not, so
        ' BarcodeCheckButton is then needed.
        If BarcodeTextBox.Text.Length = SqlRowBuilder.IniData.nBcfLen Then '長さがマスターと同一なら
            AppHelpers.FindBarcodeRow()
        End If
    End Sub

    Private Sub BarcodeCheckButton_Click(sender As Object, e As EventArgs) Handles BarcodeCheckButton.Click
        ' Runs the lookup whatever the current text length is.
        AppHelpers.FindBarcodeRow()
    End Sub

    Private Sub BarcodeClearButton_Click(sender As Object, e As EventArgs) Handles BarcodeClearButton.Click
        With BarcodeTextBox
            .Text = ""
            .Focus()
        End With
    End Sub
#End Region

#Region "他グループへの変更G"
    Private Sub GroupChangeButton_Click(sender As Object, e As EventArgs) Handles GroupChangeButton.Click
        AppHelpers.ChangeGroup()
    End Sub
#End Region

#Region "各絞り込み"
    Private Sub FilterClearButton_Click(sender As Object, e As EventArgs) Handles FilterClearButton.Click
        '各絞り込みを解除
        AppHelpers.ClearFilter(True, "絞り込みを解除します。", True)
    End Sub
#End Region

    ''' <summary>
    ''' Double-click and Enter on the grid both make the same SwitchMode("") call.
    ''' </summary>
    Private Sub ResultSpread_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles ResultSpread.CellDoubleClick
        DialogRouter.CachedAaa1Dialog.SwitchMode("")
    End Sub

    ''' <summary>
    ''' Runs after each user resize, before the widths are saved on dispose.
    ''' </summary>
    Private Sub ResultSpread_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles ResultSpread.ColumnWidthChanged
        GridUtilities.aXss_ColWidAdj(ResultSpread)
    End Sub

    Private Sub ResultSpread_KeyDown(sender As Object, e As KeyEventArgs) Handles ResultSpread.KeyDown
        If e.KeyCode = Keys.Enter Then
            DialogRouter.CachedAaa1Dialog.SwitchMode("") 'A1業務へ
        End If
    End Sub

    Private Sub ResultSpread_PrintPreviewShowing(sender As Object, e As FarPoint.Win.Spread.PrintPreviewShowingEventArgs) Handles ResultSpread.PrintPreviewShowing
        '印刷プレビュー(フォーム)の変更 20130206
        Dim o_PrintPreview As PrintPreviewDialog = e.PreviewDialog
        ' The preview window takes the cached dialog's icon instead of this form's.
        o_PrintPreview.Icon = DialogRouter.CachedAaa1Dialog.Icon
        o_PrintPreview.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub ResultSpread_SelectionChanged(sender As Object, e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles ResultSpread.SelectionChanged
        '一覧(X)のカーソル移動
        AppHelpers.aZzc_NavDsp()
    End Sub

#Region "初期化"

    Private Sub UpdateControlStates()
        '■■■画面の編集
        GroupChangeButton.Enabled = AppHelpers.o1Max.GroupLimit > 1 And AppState.o0App.bOfflin = False 'グループの変更(ClickEventへ)
        QuickSearchGroup.Visible = AppHelpers.Features.IpfEnabled '一発検索(TextChangedEventへ)
        BarcodeGroup.Visible = AppHelpers.Features.Barcode 'BarCode(TextChangedEventへ)
    End Sub

    Private Sub InitializeScreen()
        '■■■画面の初期化
        If AppState.b_Dev = True Then
            ' This widens a column on the cached dialog's grid, not on this form's ResultSpread.
            DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.Columns(84).Width = 120
        End If
        GridUtilities.aXss_Ini(ResultSpread, 3, True, True, True, False, True, False, True, True, True)
        AppHelpers.ApplySpreadColors(ResultSpread, 1, 1)
        ResultSpread.Dock = DockStyle.Fill
        GridUtilities.aXss_RowAlternation(ResultSpread, Color.WhiteSmoke, Color.MintCream)
        ' This is a provisional value; UpdateControlStates later adds the offline check during
        ' Load.
        GroupChangeButton.Enabled = AppHelpers.o1Max.GroupLimit > 1 '一覧(G)初期項目のグループ(ClickEventへ)
        ' This passes mode 1 where Dispose passes mode 2, with the same 85 columns and the same
        ' settings value, so widths round-trip between sessions.
        GridUtilities.aXss_ColWidFil(ResultSpread, 1, 85, SqlRowBuilder.LocalSettings.ClipboardAasWidth) '列幅の設定
    End Sub
#End Region

End Class
