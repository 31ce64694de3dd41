''' <summary>
''' Lets the user pick one group from a spread grid and records the pick in
''' AppHelpers.SelectionState. Load styles the form and configures the grid, then Shown fills it
''' with q0GrpA entries 1 to GroupLimit and passes the previous SelectedCount to aXss_CelMve. Decide
''' or a double-click stores the pick and closes, while Cancel only closes. Grid rows start at 0 but
''' q0GrpA is read from 1, so each mapping shifts by one.
''' </summary>
Public Class GroupSelectionForm

#Region "定数設定"
    Const z2FrmTtl As String = "グループ選択",
    z2FrmMsg As String = "　グループを選択してください。"

    Const z2FrmMinHei As Integer = 300,
    z2FrmMinWid As Integer = 500
#End Region

#Region "フォームのロード"
    Private Sub selg_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'フォームを非表示にする
        AppState.a_FrmHid(Me, True)

        'コントロールのプロパティを設定
        aSel_Prp()

    End Sub
#End Region

#Region "フォームのシェイン　イベント"
    Private Sub selg_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        aSel_SetCon()
        ' Runs after aSel_SetCon, so the rows are in place first.
        AppState.a_FrmCtr(Me, False)
        Cursor = Cursors.Default
    End Sub

#End Region

#Region "[決定]ボタン"
    Private Sub BtnEnt1_Click(sender As Object, e As EventArgs) Handles BtnEnt1.Click
        aSel_Ent()
    End Sub
#End Region

#Region "[取消]ボタン"
    Private Sub BtnEsc1_Click(sender As Object, e As EventArgs) Handles BtnEsc1.Click
        ' Leaves SelectionState untouched.
        Me.Close()
    End Sub
#End Region

#Region "ダブルクリック"
    Private Sub XssSelG_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles GroupGrid.CellDoubleClick
        aSel_Ent()
    End Sub
#End Region

#Region "列幅変更時にスクロールバー制御"
    Private Sub XssSelG_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles GroupGrid.ColumnWidthChanged
        GridUtilities.aXss_ColWidAdj(GroupGrid)
    End Sub
#End Region

#Region "メイン処理"


#Region "選択"
    Private Sub aSel_Ent()
        With AppHelpers.SelectionState
            .Entered = True
            ' For example, active row 2 gives SelectedCount 3 and SelectedValue q0GrpA(3).
            .SelectedCount = GroupGrid.ActiveSheet.ActiveRowIndex + 1
            .SelectedValue = AppState.q0GrpA(.SelectedCount)
        End With
        Me.Close()
    End Sub
#End Region

#Region "プロパティ設定"
    Private Sub aSel_Prp()

        'フォームのタイトル
        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)

        '初期設定
        GridUtilities.aXss_Ini(GroupGrid, 3, True, True, True, False, True, False, False, True, True)
        AppHelpers.ApplySpreadColors(GroupGrid, 1, 1)

        'プロパティ設定
        GroupGrid.Dock = DockStyle.Fill

        '1行ごと背景色の変更
        GridUtilities.aXss_RowAlternation(GroupGrid, Nothing, Nothing)

        '最小の大きさを定義する
        MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)

        'グループの数が多過ぎないように
        If AppHelpers.o1Max.GroupLimit > 10 Then
            ' With more than 10 groups the form is made taller.
            Me.Height = 780
        End If

    End Sub
#End Region

#Region "スプレッドに設定"
    Private Sub aSel_SetCon()

        'ローカル変数
        Dim nL1 As Integer = Nothing

        With GroupGrid
            '再描画を停止
            .SuspendLayout()

            ' Exceptions are swallowed, and ResumeLayout still runs because it sits after the Try
            ' block.
            Try

                With .ActiveSheet
                    'スプレッドの行数
                    .RowCount = AppHelpers.o1Max.GroupLimit

                    ' Row 0 holds q0GrpA(1) and the last row holds q0GrpA(GroupLimit), and a
                    ' GroupLimit of 0 adds no rows.
                    For nL1 = 1 To AppHelpers.o1Max.GroupLimit
                        .SetValue(nL1 - 1, 0, AppState.q0GrpA(nL1))
                    Next
                End With

                '指定された範囲のセルを選択する
                GridUtilities.aXss_CelMve(GroupGrid, 1, AppHelpers.SelectionState.SelectedCount, True, True, False)

            Catch ex As Exception

            End Try

            .ResumeLayout()
        End With

    End Sub
#End Region

#End Region

End Class
