''' <summary>
''' A pick-list dialog that shows either numbered header items, each named through GetHeaderInfo, or
''' the lines of ClipText, and writes the chosen row back into AppHelpers.SelectionState. Load reads
''' ItemKind, SourceCount and ClipText to decide the row count and the source of the rows, and Shown
''' then fills the grid and moves to the row given by the SelectionState's SelectedCount. Enter and
''' double-click both store the choice and close the form. 取消 only closes.
''' </summary>
Public Class SelectionForm

#Region "定数設定"
    Const z2FrmMsg As String = "　一覧から選択してください。"

    Const z2FrmMinHei As Integer = 300,
    z2FrmMinWid As Integer = 500

    ' 見出し番号の一覧(hedS:条件検索の項目 1～86、ipf:一発検索の項目 1～60)
    Const z2HedS As Integer = 86

    ''' <summary>
    ''' Row count set in aSel_Prp and used by aSel_SetCon to size and fill the sheet.
    ''' </summary>
    Dim n2RowS As Integer = 0
    ''' <summary>
    ''' Stays Nothing for header kinds, and aSel_SetCon takes Nothing to mean that row names come
    ''' from GetHeaderInfo.
    ''' </summary>
    Dim q2LinA() As String = Nothing
#End Region

#Region "フォームのロード"
    Private Sub sel1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'フォームを非表示にする
        AppState.a_FrmHid(Me, True)

        'コントロールのプロパティを設定
        aSel_Prp()

    End Sub
#End Region

#Region "フォームのシェイン　イベント"
    Private Sub sel1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        aSel_SetCon()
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
        Me.Close()
    End Sub
#End Region

#Region "ダブルクリック"
    Private Sub SelectGrid_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles SelectGrid.CellDoubleClick
        aSel_Ent()
    End Sub
#End Region

#Region "列幅変更時にスクロールバー制御"
    Private Sub SelectGrid_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles SelectGrid.ColumnWidthChanged
        GridUtilities.aXss_ColWidAdj(SelectGrid)
    End Sub
#End Region

#Region "メイン処理"

#Region "選択"
    Private Sub aSel_Ent()
        ' Entered is set only here; 取消 leaves InitSelectData's False. Row index + 1 is the
        ' 1-based entry (zip: candidate line, ipf/hedS: item number as GetHeaderInfo counts it).
        With AppHelpers.SelectionState
            .Entered = True
            .SelectedCount = SelectGrid.ActiveSheet.ActiveRowIndex + 1
            .SelectedValue = GridUtilities.qXss_GetTxt(SelectGrid, 1, .SelectedCount)
        End With
        Me.Close()
    End Sub
#End Region

#Region "プロパティ設定"
    Private Sub aSel_Prp()

        'フォームのタイトル
        AppHelpers.ApplyFormStyle(Me, StatusLabel, AppHelpers.SelectionState.DisplayText, z2FrmMsg)

        '初期設定
        GridUtilities.aXss_Ini(SelectGrid, 3, True, True, True, False, True, False, False, True, True)
        AppHelpers.ApplySpreadColors(SelectGrid, 1, 1)

        'プロパティ設定
        SelectGrid.Dock = DockStyle.Fill

        '1行ごと背景色の変更
        GridUtilities.aXss_RowAlternation(SelectGrid, Nothing, Nothing)

        '最小の大きさを定義する
        MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)

        '一覧の内容
        With AppHelpers.SelectionState
            n2RowS = .SourceCount
            Select Case .ItemKind
                ' For these kinds a SourceCount of 0 means the full list of z2HedS items, so 86
                ' rows.
                Case "hedS", "ipf"
                    ' Header items are listed by number so the row matches GetHeaderInfo, whatever
                    ' line breaks the stored name clips carry.
                    If (n2RowS = 0) Then n2RowS = z2HedS
                Case Else
                    ' One entry per line; SourceCount drops the empty line after the last break.
                    q2LinA = Split(.ClipText, vbCrLf)
            End Select
        End With

        '項目が多過ぎないように
        If n2RowS > 10 Then
            ' For example, 11 rows gives a height of 780, while 10 or fewer keeps the designer
            ' height.
            Me.Height = 780
        End If

    End Sub
#End Region

#Region "スプレッドに設定"
    Private Sub aSel_SetCon()

        Dim nL1 As Integer = 0
        Dim qNme As String = ""

        With SelectGrid
            '再描画を停止
            .SuspendLayout()

            ' Any failure while filling or moving the cursor is swallowed. ResumeLayout sits after
            ' the Try, so layout is resumed either way.
            Try

                With .ActiveSheet
                    .RowCount = n2RowS
                    ' Item numbers are 1-based and sheet rows are 0-based, so item 1 goes to row
                    ' 0. If q2LinA is shorter than n2RowS, the extra rows stay blank.
                    For nL1 = 1 To n2RowS
                        If (q2LinA Is Nothing) Then
                            qNme = ""
                            ' qNme is reset before each call, so the row shows only what this call
                            ' puts in it. The function's own return value is discarded.
                            AppState.q0Dmy = AppHelpers.GetHeaderInfo(nL1, qNme, False, 0, False)
                            .SetValue(nL1 - 1, 0, qNme)
                        ElseIf (nL1 <= q2LinA.Length) Then
                            .SetValue(nL1 - 1, 0, q2LinA(nL1 - 1))
                        End If
                    Next
                End With

                '指定された範囲のセルを選択する
                GridUtilities.aXss_CelMve(SelectGrid, 1, AppHelpers.SelectionState.SelectedCount, True, True, False)

            Catch ex As Exception

            End Try

            .ResumeLayout()
        End With

    End Sub
#End Region

#End Region

End Class
