' Runs a form that hosts a grid, MainSpread, under a title grid, XssTop1, and tracks whether the
' user changed its contents. Load disables the AppState.b0Evt flag, builds both grids, and takes a
' baseline reading of MainSpread through GridUtilities.qXss_GetClp before re-enabling the flag.
' After that, cell edits, button clicks and data model changes set StartupModule.IsChanged, and
' LostFocus compares a fresh reading against the baseline. An editor key handler is attached while
' a cell is in edit mode and detached when editing ends.
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread

Public Class SpreadsheetForm

    ''' <summary>
    ''' Runs on disposal with the same stored width setting that aAah_Prp passes at load, but with 2
    ''' instead of 1 as the second argument.
    ''' </summary>
    Private Sub SpreadsheetForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        '****************************************************************************************************
        'フォームを閉じる時の処理
        '****************************************************************************************************
        Call GridUtilities.aXss_ColWidFil(MainSpread, 2, 8, SqlRowBuilder.LocalSettings.ClipboardAahWidth)
    End Sub

    Private Sub SpreadsheetForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '▼コンボボックスがフォーカスを持ったままフォームを閉じると落ちるため
        Me.Focus()
    End Sub

    Private Sub SpreadsheetForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' While b0Evt is False, oDataModel1_Changed ignores model changes, so the data written
        ' during setup does not mark the form as changed.
        AppState.b0Evt = False

        '****************************************************************************************************
        'フォームの読み込み時の処理
        'プロパティの設定
        'ヘッダー処理
        '****************************************************************************************************
        oDataModel1 = CType(MainSpread.ActiveSheet.Models.Data, DefaultSheetDataModel)
        ' oDataModel1 is assigned first, so its Changed handler is already bound while aAah_Prp
        ' fills the sheet; the False flag is what keeps those changes silent.
        Call aAah_Prp()

        Call AppHelpers.FormatHeaders(3, Nothing)
        ' The empty sheet is the baseline until a record loads (Mono raises LostFocus as the view first shows).
        StartupModule.ClipAahDateChanged = GridUtilities.qXss_GetClp(MainSpread, 2, 1, 2, AppHelpers.o1Max.nAahRowS, False)
        ' The flag is turned back on only after the baseline is stored, so only changes made after
        ' that point can set IsChanged.
        AppState.b0Evt = True
    End Sub

    '****************************************************************************************************
    'フォームがLostFocusしたとき、クリップボードに変化があるなら
    '****************************************************************************************************
    Private Sub SpreadsheetForm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' This reads with the same arguments as the baseline taken in Load, so any difference
        ' means the content changed. The flag is only ever set here and never cleared.
        If StartupModule.ClipAahDateChanged <> GridUtilities.qXss_GetClp(MainSpread, 2, 1, 2, AppHelpers.o1Max.nAahRowS, False) Then StartupModule.IsChanged = True
    End Sub

    Private Sub MainSpread_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles MainSpread.ButtonClicked
        '****************************************************************************************************
        'チェックがボタン型でクリックされたときチェックボタンのタイトルに件数を表示する
        '****************************************************************************************************
        Me.Focus()

        Call MainSpread.Focus()
        ' IsChanged is set after every button click, whether or not the checked count actually
        ' changed.
        Call AppHelpers.UpdateHeaderCheckCount(0)
        StartupModule.IsChanged = True
    End Sub

    Private Sub MainSpread_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles MainSpread.Change
        '****************************************************************************************************
        'セルの値が変わったとき計（累積）を再計算する
        '****************************************************************************************************
        Select Case MainSpread.ActiveSheet.ActiveColumnIndex + 1
            ' Columns 1 and 2 carry the same numbers aAah_Prp passes to aXss_FmtChk and
            ' aXss_FmtDte. Edits there neither recompute the sum nor set IsChanged.
            Case 1, 2
            Case Else
                Call AppHelpers.aZzc_AahSum(False)
                StartupModule.IsChanged = True
        End Select
    End Sub

    Private Sub MainSpread_ColumnWidthChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles MainSpread.ColumnWidthChanged
        '****************************************************************************************************
        'ユーザーが列幅を変えたときの処理
        '****************************************************************************************************
        Call GridUtilities.aXss_ColWidAdj(MainSpread)
    End Sub

    Private Sub MainSpread_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainSpread.EditModeOff
        ' This removal pairs with the AddHandler in EditModeOn. Without it, each new edit would
        ' add the handler again, and a single key press would run it several times.
        RemoveHandler MainSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    Private Sub MainSpread_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainSpread.EditModeOn
        AddHandler MainSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    Private Sub MainSpread_PrintPreviewShowing(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.PrintPreviewShowingEventArgs) Handles MainSpread.PrintPreviewShowing
        '****************************************************************************************************
        '印刷プレビューダイアログの表示設定
        '****************************************************************************************************
        '▼この一連のコードはスプレッドから実行を求められる
        Dim Frm As System.Windows.Forms.PrintPreviewDialog = e.PreviewDialog

        ' The icon is read from DialogRouter.CachedAaa1Dialog, so that object must exist before a
        ' preview is shown.
        Frm.Icon = DialogRouter.CachedAaa1Dialog.Icon
        Frm.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub MainSpread_SubEditorOpening(ByVal sender As Object, ByVal e As SubEditorOpeningEventArgs) Handles MainSpread.SubEditorOpening
        '****************************************************************************************************
        'サブエディタが開かれるときに呼ばれ、テキスト型のセルでは無効にする
        '****************************************************************************************************
        With MainSpread.ActiveSheet
            ' Because Or is not short-circuiting, both GetCellType calls always run. Only plain
            ' text and GcTextBox cells cancel the sub editor, and every other cell type opens it
            ' normally.
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType _
             Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then e.Cancel = True
        End With
    End Sub

    Private Sub aAah_Prp()
        '****************************************************************************************************
        '日を選択するダミーのタイトルを初期化する
        '****************************************************************************************************
        Call GridUtilities.aXss_Ini(XssTop1, 2, False, True, True, False, True, False, False, True, True)
        Call GridUtilities.aXss_Ini(MainSpread, 1, True, True, True, False, True, False, False, True, True)
        Call AppHelpers.ApplySpreadColors(MainSpread, 1, 1)

        With XssTop1
            .Dock = DockStyle.Fill
            ' This makes the empty area outside the cells match the application background colour.
            .ActiveSheet.GrayAreaBackColor = StartupModule.BackColor
        End With
        ' XssTop1 is coloured explicitly, while MainSpread gets its colours from ApplySpreadColors
        ' and the row alternation below.
        Call GridUtilities.aXss_Clr(XssTop1, -1, 1, Color.MintCream, Color.DarkSlateGray)

        MainSpread.Dock = DockStyle.Fill
        Call GridUtilities.aXss_FmtChk(MainSpread, 1, -1, True)
        Call GridUtilities.aXss_FmtDte(MainSpread, 2, -1, True, True)
        Call GridUtilities.aXss_RowAlternation(MainSpread, StartupModule.EditColor1, StartupModule.EditColor2)

        ' This uses the same stored width setting that the Disposed handler writes back with 2 as
        ' its second argument.
        Call GridUtilities.aXss_ColWidFil(MainSpread, 1, 8, SqlRowBuilder.LocalSettings.ClipboardAahWidth)
    End Sub

    ''' <summary>
    ''' With WithEvents, the Changed handler binds when Load assigns the sheet's data model. If the
    ''' field is assigned again, the handler moves to the new model.
    ''' </summary>
    Private WithEvents oDataModel1 As DefaultSheetDataModel

    Private Sub oDataModel1_Changed(ByVal sender As Object, ByVal e As SheetDataModelEventArgs) Handles oDataModel1.Changed
        '****************************************************************************************************
        'オリジナルモデルに変化があったときの処理
        '****************************************************************************************************
        Select Case MainSpread.ActiveSheet.ActiveColumnIndex + 1
            Case 1, 2
            Case Else
                ' Only changes made after Load finishes mark the form as changed and call
                ' aXss_DelCpyPst.
                If AppState.b0Evt Then
                    StartupModule.IsChanged = True
                    Call GridUtilities.aXss_DelCpyPst(MainSpread)
                End If
        End Select
    End Sub
End Class
