''' <summary>
''' Lets the user pick several rows from a file list that another dialog's result grid already
''' holds, and records that choice in shared action state. On Load, aFlx_Prp styles the form and
''' sets up FileSpread. On Shown, aFlx_SetCon copies rows, filter settings, column visibility and
''' header text from DialogRouter.CachedAas1Dialog.ResultSpread into FileSpread. The caption follows
''' ActionStateValue.ItemKind. The enter button writes the selected indexes, their count and Entered
''' into AppHelpers.ActionStateValue before closing, while cancel closes without touching that
''' state.
''' </summary>
Public Class MultiFileDialog
    Private Const z2FrmTtl As String = "複数データファイル"
    Private Const z2FrmMsg As String = "　処理する複数のデータファイルを選択してください。（拡張複数選択対応）"
    Private Const z2FrmMinHei As Integer = 600 '最小の高さ
    Private Const z2FrmMinWid As Integer = 100 * 10 '最小の幅

    '*****************************************************************************************
    'プロシージャー名：フォームロード
    '機能　　　　　　：フォームロード処理を行う
    '備考　　　　　　：
    '*****************************************************************************************
    Private Sub flx1_Load(sender As Object, e As EventArgs) Handles Me.Load
        AppState.a_FrmHid(Me, True)
        ' Grid setup runs here so that FileSpread is already initialised when the Shown handler
        ' fills it.
        aFlx_Prp() 'プロパティーセット
    End Sub

    '*****************************************************************************************
    'プロシージャー名：フォーム表示
    '機能　　　　　　：フレックスの編集画面を表示する
    '備考　　　　　　：フレックス
    '*****************************************************************************************
    Private Sub flx1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Copying happens only after Load has finished aFlx_Prp.
        aFlx_SetCon()
        AppState.a_FrmMag(Me, 0.95, 0)
        ' Puts back the normal cursor once the copy and resize are done.
        Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    '*****************************************************************************************
    'プロシージャー名：クリックイベント
    '機能　　　　　　：ボタンがクリックされた時の処理
    '備考　　　　　　：
    '*****************************************************************************************
    '全選択
    Private Sub BtnAll1_Click(sender As Object, e As EventArgs) Handles BtnAll1.Click
        aFlx_All(1)
    End Sub
    '全解除
    Private Sub BtnAll2_Click(sender As Object, e As EventArgs) Handles BtnAll2.Click
        aFlx_All(2)
    End Sub
    '決定
    Private Sub BtnEnt1_Click(sender As Object, e As EventArgs) Handles BtnEnt1.Click
        aFlx_Ent()
    End Sub
    '取消
    Private Sub BtnEsc1_Click(sender As Object, e As EventArgs) Handles BtnEsc1.Click
        Me.Close()
    End Sub

    'ヘルプファイルの起動をする
    Private Sub BtnHlp1_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
        AppHelpers.ShowHelp(Me, "flx1")
    End Sub

    ''' <summary>
    ''' Readjusts FileSpread's column widths after any column width change.
    ''' </summary>
    Private Sub XssAas1_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs)
        Call GridUtilities.aXss_ColWidAdj(FileSpread)
    End Sub


    '*****************************************************************************************
    'プロシージャー名：表示ボタン全選択・全解除処理
    '機能　　　　　　：全選択・全解除ボタンの処理
    '備考　　　　　　：
    '*****************************************************************************************
    Private Sub aFlx_All(nKnd As Integer)
        With FileSpread.ActiveSheet
            ' Kind 1 selects the whole sheet and kind 2 clears the selection. Any other value does
            ' nothing.
            Select Case nKnd
                Case 1 '選択
                    ' The range starts at row 0, column 0 and spans RowCount rows by ColumnCount
                    ' columns, covering every cell. On an empty sheet the range has no size.
                    .AddSelection(0, 0, .RowCount, .ColumnCount)
                Case 2 '解除
                    .ClearSelection()
            End Select
        End With
    End Sub

    '*****************************************************************************************
    'プロシージャー名：表示ボタン決定処理
    '機能　　　　　　：決定ボタンの処理
    '備考　　　　　　：
    '*****************************************************************************************
    Private Sub aFlx_Ent()
        With AppHelpers.ActionStateValue
            ' nXss_SelS receives SelectedIndexes and returns the number of selected rows, which is
            ' kept as SourceCount.
            .SourceCount = GridUtilities.nXss_SelS(FileSpread, .SelectedIndexes)
            ' Entered marks the form as confirmed, because the cancel button closes the form
            ' without setting it.
            .Entered = True
        End With
        Me.Close()
    End Sub
    '*****************************************************************************************
    'プロシージャー名：プロパティーセット
    '機能　　　　　　：必要にプロパティーを設定する
    '備考　　　　　　：フレックスのプロパティー
    '*****************************************************************************************
    Private Sub aFlx_Prp()
        Call AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)

        'ツールチップの設定
        AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)


        'フレックスの初期設定
        Call GridUtilities.aXss_Ini(FileSpread, 4, True, False, True, False, True, False, True, True, True) '複数枝列選択可

        'クリア
        Call AppHelpers.ApplySpreadColors(FileSpread, 1, 1)

        'フレックスサイズ
        FileSpread.Dock = DockStyle.Fill

        'セルの色変え
        Call GridUtilities.aXss_RowAlternation(FileSpread, Color.WhiteSmoke, Color.MintCream)

        ' An ItemKind other than these three leaves DisplayLabel's text as it is.
        Select Case AppHelpers.ActionStateValue.ItemKind
            Case "cpy"
                DisplayLabel.Text = "複数ファイルコピー"
            Case "mve"
                DisplayLabel.Text = "複数ファイル移動"
            Case "del"
                DisplayLabel.Text = "複数ファイル削除"
        End Select
        ' The form can't be made smaller than 1000 wide by 600 high.
        Me.MinimumSize = New System.Drawing.Size(z2FrmMinWid, z2FrmMinHei)  '最小フォームサイズ
    End Sub
    '*****************************************************************************************
    'プロシージャー名：フレックスに条件検索のデータをコピーする
    '機能　　　　　　：フレックスに条件検索のデータをコピーする
    '備考　　　　　　：
    '*****************************************************************************************
    Private Sub aFlx_SetCon()

        Dim nIdx As Integer = 0
        Dim nRowCnt As Integer = 0
        Dim qClp As String = ""
        Dim qFltIdx As String = ""

        ' These arrays are used from index 1. Slot n holds the state of column n-1.
        Dim bHid(0) As Boolean       '非表示
        Dim qHeader(0) As String     '列ヘッダー名

        With DialogRouter.CachedAas1Dialog
            nRowCnt = .ResultSpread.ActiveSheet.RowCount
            ' Grabs rows 1 to nRowCnt across columns 1 to 85 of the source grid as clipboard text,
            ' to be pasted into FileSpread.
            qClp = GridUtilities.qXss_GetClp(.ResultSpread, 1, 1, 85, nRowCnt, False)
            Call GridUtilities.aXss_ColWidFil(.ResultSpread, 2, 85, qFltIdx)    'フィルターのコピー

            'フレックスの設定を取得して保存
            With .ResultSpread.ActiveSheet
                ' ReDim(ColumnCount + 1) gives indexes 0 to ColumnCount+1. With 3 columns that is
                ' 0 to 4, of which 1 to 3 are filled.
                ReDim bHid(.ColumnCount + 1)        '非表示
                ReDim qHeader(.ColumnCount + 1)     '列ヘッダー名

                For nIdx = 1 To .ColumnCount
                    bHid(nIdx) = .Columns(nIdx - 1).Visible
                    qHeader(nIdx) = .ColumnHeader.Cells(0, nIdx - 1).Text
                Next nIdx

            End With
        End With

        'フレックスの設定を戻す
        With FileSpread.ActiveSheet
            ' The row count is set before the paste so the target rows exist to receive it.
            .RowCount = nRowCnt

            'ファイル一覧情報
            GridUtilities.aXss_SetClp(FileSpread, 1, 1, 85, nRowCnt, qClp, False, True)
            Call GridUtilities.aXss_ColWidFil(FileSpread, 1, 85, qFltIdx)    'フィルターの戻し

            ' Puts back each column's visibility and header text from the 1-based arrays captured
            ' above.
            For nIdx = 1 To .ColumnCount
                .Columns(nIdx - 1).Visible = bHid(nIdx)
                .ColumnHeader.Cells(0, nIdx - 1).Text = qHeader(nIdx)
            Next nIdx
        End With

    End Sub

End Class
