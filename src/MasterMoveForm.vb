' Lets the user reorder 36 master text entries on a two-sided spread grid and save the new order.
' When the form loads, the grid's columns are styled. When the form is shown, each of the 36 rows
' gets its number and default master text on both the left (original) and right (current) side.
' Clicking a row's up or down button swaps the right-side number and text with the neighbouring
' row, then recolours the right-side master cells whose carried number no longer matches their
' row. Confirming sends those carried numbers, in row order, to RunDataOperation, may upload the
' settings file, and closes the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread

Public Class MasterMoveForm

    Const z2FrmTtl = "マスター移動"                                     ' フォーム・タイトル    [  文字列  ]
    Const z2FrmMsg = "　マスター（文字）の順序を変更できます。"         ' フォーム・メッセージ  [  文字列  ]
    Const z2FrmMinHei = 600                                             ' フォーム・高さ最小値  [    数値  ]
    Const z2FrmMinWid = 640                                             ' フォーム・幅  最小値  [    数値  ]

    ''' <summary>
    ''' Background for a right-side master cell whose carried original number differs from its row,
    ''' meaning the entry has been moved; unmoved cells use HeaderColors(1) instead.
    ''' </summary>
    Dim o2ClrChg As Color = Color.SlateGray                             ' マスター変更色        [Color.Color]

    '+-------------------------------------------------------------------------------+
    '|  [機能]  マスター移動フォームのロードを行う
    '+-------------------------------------------------------------------------------+
    Private Sub MasterMoveForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load only styles the form and grid; the grid is filled later in the Shown handler.
        a_FrmHid(Me, True)                                              ' フォーム非表示

        aMvm_Prp()                                                      ' プロパティの設定

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  マスター移動フォームの表示を行う
    '+-------------------------------------------------------------------------------+
    Private Sub MasterMoveForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Filling runs after aMvm_Prp has formatted the columns during Load, so the text lands in
        ' already-formatted columns.
        aMvm_SetCon()                                                   ' マスター移動画面を初期化
        a_FrmCtr(Me, False)                                             ' フォームの中央表示
        aXss_CelMve(SpreadView, 3, 2, True, False, False)               ' セル選択の移動
        Me.Cursor = Cursors.Default                                     ' カーソルを設定

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  （決定）ボタン押下時の処理 
    '+-------------------------------------------------------------------------------+
    Private Sub BtnEnt1_Click(sender As Object, e As EventArgs) Handles BtnEnt1.Click

        aMvm_Ent()                                                      ' マスター移動の実行

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  （取消）ボタン押下時の処理
    '+-------------------------------------------------------------------------------+
    Private Sub BtnEsc1_Click(sender As Object, e As EventArgs) Handles BtnEsc1.Click

        Me.Close()                                                      ' フォームを閉じる

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  ヘルプボタン押下時の処理 
    '+-------------------------------------------------------------------------------+
    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles HelpButton.Click

        ShowHelp(Me, "mvm1")                                            ' ヘルプの表示

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  ボタンがクリックされたか調べる
    '+-------------------------------------------------------------------------------+
    Private Sub SpreadView_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles SpreadView.ButtonClicked

        With e
            ' The event gives a zero-based column and row; adding 1 gives the one-based numbering
            ' used by aMvm_Btn and the Xss helpers here. Example: clicking the down button on the
            ' third row gives Column 3, Row 2, so aMvm_Btn(4, 3) is called.
            aMvm_Btn(.Column + 1, .Row + 1)                             ' 移動ボタンのクリック時処理
        End With

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  上下ボタンがクリックされた時の処理
    '+-------------------------------------------------------------------------------+
    '|  <引数>
    '|      nCol          : (I) クリックされた列のインデックス
    '|      nRow          : (I) クリックされた行のインデックス
    '+-------------------------------------------------------------------------------+
    Private Sub aMvm_Btn(nCol As Integer, nRow As Integer)

        Dim nIdx As Integer = 0
        Dim qClp As String = ""
        Dim qClp1 As String = ""

        ' Columns 5 and 6 (one-based) are the right-side number and master text, copied as a pair
        ' so the original number travels with its text; the left-side columns 1–2 are never
        ' changed and keep showing the original order.
        qClp = qXss_GetClp(SpreadView, 5, nRow, 6, nRow, False)                    ' 対象のマスター情報を保持

        ' Column 3 holds the up button and column 4 the down button, so the neighbour is the row
        ' above or below.
        Select Case nCol
            Case 3                                                                  ' 移動ボタン＜上移動＞（↑上移動）
                nIdx = nRow - 1
            Case 4                                                                  ' 移動ボタン＜下移動＞（↓下移動）
                nIdx = nRow + 1
        End Select

        qClp1 = qXss_GetClp(SpreadView, 5, nIdx, 6, nIdx, False)                   ' マスター情報を一時的な変数に保存

        ' These two calls perform the swap: the clicked row's pair goes to the neighbour, and the
        ' neighbour's pair, saved first in qClp1, goes to the clicked row. Example: pressing up on
        ' row 3 puts row 3's pair in row 2 and row 2's pair in row 3.
        aXss_SetClp(SpreadView, 5, nIdx, 6, nIdx, qClp, False, True)               ' 対象のマスター情報を指定行に設定
        aXss_SetClp(SpreadView, 5, nRow, 6, nRow, qClp1, False, True)              ' 一時的な変数のマスター情報を元に戻す

        ' Every row is recoloured after each swap, not only the two rows involved.
        aMvm_ChgClr()                                                              ' 変更セルの色を設定

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  マスターが変更された時の色を設定
    '+-------------------------------------------------------------------------------+
    Private Sub aMvm_ChgClr()

        Dim nRow As Integer = 0
        Dim nBfr As Integer = 5
        Dim nAfr As Integer = 4

        With SpreadView.ActiveSheet
            ' Column index 4 holds the number carried with the text; when it equals the row, the
            ' entry is in its original place. Example: after swapping rows 2 and 3, row 2 carries
            ' 3 and row 3 carries 2, so both master cells turn SlateGray; swapping them back
            ' restores HeaderColors(1).
            For nRow = 1 To .RowCount
                If nRow = n_Cchg(.GetValue(nRow - 1, nAfr)) Then
                    .Cells(nRow - 1, nBfr).BackColor = HeaderColors(1)
                Else
                    .Cells(nRow - 1, nBfr).BackColor = o2ClrChg
                End If
            Next
        End With

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  マスター移動の実行
    '+-------------------------------------------------------------------------------+
    Private Sub aMvm_Ent()

        Dim nErr As Integer = 0
        Dim qErr As String = ""
        Dim qFcp As String = ""
        ' Indexes 1 to 36 are filled, one per grid row; indexes 0 and 37 stay 0.
        Dim nMvm(37) As Integer

        q0Msg = "マスター移動を実行します。" + vbCrLf + vbCrLf + _
                "よろしいですか？"                                                          ' メッセージ
        q0Ttl = "■ " + z2FrmTtl + " ■"                                                      ' タイトル
        ' Nothing is saved unless the confirmation returns 1.
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 _
        Then

            With SpreadView.ActiveSheet
                For nLin As Integer = 1 To 36
                    ' nMvm(n) receives the original number of the entry now shown in row n.
                    ' Example: if the entry first at row 5 has been moved to row 1, nMvm(1) is 5.
                    nMvm(nLin) = .GetValue(nLin - 1, 4)
                Next
            End With

            ' On a False result the form stays open with the edited order, and no message is shown
            ' here.
            If RunDataOperation("mvm", 0, nMvm, 0, "") = True Then

                ' The upload prompt appears only when nKndPrd is 2 and the move has succeeded.
                If AppState.o0App.nKndPrd = 2 Then
                    q0Msg = "マスター移動した設定ファイルを、（今すぐ）クラウドサーバーにアップロードしますか？"
                    q0Ttl = "■ スカイ製品 ■"
                    If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 _
                    Then
                        With AppState.o0App
                            ' The remote folder is the server entry's qFtpSkyDat path plus qNbx
                            ' and a trailing slash; the file sent is GetFileName("bas", 0) from
                            ' GetDataFolder().
                            qFcp = o0SksA(.nSvrNbr).qFtpSkyDat & .qNbx & "/"
                            If bSky_UplFilEch(.nSvrNbr, qFcp, GetDataFolder(), GetFileName("bas", 0), nErr, qErr) = False Then
                                q0Msg = "クラウドエラーのため、設定ファイルをクラウドサーバーにアップロードできませんでした。"
                                q0Ttl = "■ クラウドエラー ■"
                                ' An upload failure only shows a message; the move is already
                                ' done, and the completion message and close still follow.
                                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
                            End If
                        End With
                    End If
                End If

                q0Msg = "マスター移動を実行しました。"                                                               ' メッセージ
                q0Ttl = "■ " + z2FrmTtl + " ■"                                                                      ' タイトル
                n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)

                Me.Close()

            End If

        End If

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  プロパティの設定 
    '+-------------------------------------------------------------------------------+
    Private Sub aMvm_Prp()

        Dim nLin As Integer = 0
        Dim nHgt As Integer = 0
        Dim nWid As Integer = 0

        ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)                                          ' フォーム・スタイルの取得
        Call a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)             ' ヒントの設定

        aXss_Ini(SpreadView, 1, True, True, True, False, False, False, False, True, True)
        ApplySpreadColors(SpreadView, 1, 1)                                                         ' 色の設定
        With SpreadView
            .Dock = DockStyle.Fill
            With .ActiveSheet
                ' Columns 1 and 5 (row numbers) become silver and unfocusable, and columns 2 and 6
                ' (master text) take the header colour with white text; columns 3 and 4 keep the
                ' formatting set by aXss_Ini.
                For nLin = 1 To 6
                    Select Case nLin
                        Case 1, 5                                                                   ' 変更前・変更後
                            aXss_FmtTxt(SpreadView, nLin, -1, False, 0, False, "", False, False)
                            With .Columns(nLin - 1)
                                .BackColor = Color.Silver
                                .CanFocus = False
                            End With
                        Case 2, 6                                                                   ' マスター
                            aXss_FmtTxt(SpreadView, nLin, -1, False, 0, False, "", False, False)
                            With .Columns(nLin - 1)
                                .BackColor = HeaderColors(1)                                        ' ヘッダーの色
                                .ForeColor = Color.White
                                .CanFocus = False
                            End With
                    End Select
                Next
                ' The first row's up-button cell and the last row's (index 35) down-button cell
                ' are greyed and made unfocusable, because those rows have no neighbour in that
                ' direction.
                With .Cells(0, 2)                                                                   ' マスター移動(セル結合内の表示）
                    .BackColor = Color.Silver
                    .CanFocus = False
                End With
                With .Cells(35, 3)
                    .BackColor = Color.Silver
                    .CanFocus = False
                End With
            End With
            aXss_Align(SpreadView, 1, -1, 5)                                                        ' クリック時の水平位置設定 
            aXss_Align(SpreadView, 5, -1, 5)
        End With

        Call a_ScreenSiz(1, nWid, nHgt)
        MinimumSize = New System.Drawing.Size(z2FrmMinWid, z2FrmMinHei)                             ' フォームの最小値
        ' Height is 95% of nHgt from a_ScreenSiz; with Option Strict Off the Double result is
        ' converted implicitly, so 1080 gives 1026.
        Me.Height = nHgt * 0.95

    End Sub

    '+-------------------------------------------------------------------------------+
    '|  [機能]  マスター移動画面を初期化
    '+-------------------------------------------------------------------------------+
    Private Sub aMvm_SetCon()

        Dim nRow As Integer = 0
        Dim nCol As Integer = 0
        Dim qSet(0) As String

        ' Only qSet is used here; the other outputs go into dummy arrays. qSet(n) is read for n =
        ' 1 to 36.
        Call AppHelpers.LoadHeaderArrays(1, 12, b0DmyA, qSet, b0DmyA, n0DmyA, b0DmyA)      ' デフォルトのヘッダー配列を取得
        With SpreadView
            ' Layout is suspended during the 144 SetText calls (36 rows, two sides, two cells
            ' each).
            .SuspendLayout()
            With .ActiveSheet
                For nRow = 1 To 36
                    ' Step 4 makes nCol take the values 1 and 5, writing the row number and master
                    ' text to the left pair (columns 1–2) and the right pair (columns 5–6) alike,
                    ' so every row starts unmoved and uncoloured as changed.
                    For nCol = 1 To 5 Step 4
                        .SetText(nRow - 1, nCol - 1, nRow.ToString())                       ' 行
                        .SetText(nRow - 1, nCol + 1 - 1, qSet(nRow))                        ' マスター
                    Next
                Next
            End With
            .ResumeLayout()
        End With

    End Sub

End Class
