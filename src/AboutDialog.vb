Option Strict Off
Option Explicit On

Public Class AboutDialog

    '*************************************************************************************************
    '　処理概要：　バージョン情報
    '*************************************************************************************************

    Private Const z2FrmTtl As String = "バージョン情報"

    '-------------------------------------------------------------------------------------------------
    '   起動時　イベント
    '-------------------------------------------------------------------------------------------------
    Private Sub AboutDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'フォーム隠し
        AppState.a_FrmHid(Me, True)

        'プロパティセット
        aVer_Prp()

    End Sub

    Private Sub AboutDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        '*** 表示条件
        aVer_SetCon()

        'フォーム中央＆表示（隠した状態を戻す）
        AppState.a_FrmCtr(Me, False)

        'マウスカーソル
        Cursor = Cursors.Default

    End Sub

    '-------------------------------------------------------------------------------------------------
    '   閉じる　ボタン
    '-------------------------------------------------------------------------------------------------
    Private Sub BtnClo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClo1.Click

        Me.Close()

    End Sub

    '-------------------------------------------------------------------------------------------------
    '   イメージ　クリック　イベント
    '-------------------------------------------------------------------------------------------------
    Private Sub PicImg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicImg1.Click

        AppState.a_HidVer("『顧客番８』", "8.0.1.02.b")

    End Sub

    '*************************************************************************************************
    '　処理概要：フォームのプロパティをセット
    '*************************************************************************************************
    Private Sub aVer_Prp()

        ProductNameLabel.Text = AppState.o0App.qAppNme

        OsLabel.Text = StartupModule.q1WinOsx

        CopyrightLabel.Text = "Copyright(C) 1998-2025 Example Corp."

        ' The picture is visible only when nKndPaid is 0; any other value hides it.
        FreePicture.Visible = (AppState.o0App.nKndPaid = 0)

        ' The detailed version string goes through q_StrLft with 8 and 0 before it is appended.
        ' The message is kept in the shared AppState.q0Msg and handed to ApplyFormStyle along with
        ' the form title.
        AppState.q0Msg = "　詳細バージョン番号： " & AppState.q_StrLft("8.0.1.02.b", 8, 0)
        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, AppState.q0Msg)

        ' Grid layout, colors and font are applied here at load time, so aVer_SetCon only has to
        ' write values when the form is shown.
        GridUtilities.aXss_Ini(VersionSpread, 2, True, True, True, False, False, False, False, True, True)
        AppHelpers.ApplySpreadColors(VersionSpread, 1, 1)
        GridUtilities.aXss_Fnt(VersionSpread, 1, -1, 0, 11.0F, "MS UI Gothic")

    End Sub

    '*************************************************************************************************
    '　処理概要：表示条件
    '*************************************************************************************************
    Private Sub aVer_SetCon()

        Dim i1 As Integer = 0
        Dim q1 As String = ""
        ' k1 is the same third argument in all ten q_NumFmt calls, so every row is formatted
        ' alike.
        Dim k1 As Integer = 10

        '*** お客様番号
        CustomerNoValueLabel.Text = AppState.o0App.qNbx

        With VersionSpread.ActiveSheet

            ' Rows are counted from 1 for the Select Case but written at index i1 - 1, so case 1
            ' lands in sheet row 0, column 0. A sheet with more than 10 rows matches no Case, so
            ' q1 keeps its last value and those rows repeat the row 10 text.
            For i1 = 1 To .RowCount
                Select Case i1
                    Case 1
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.GroupLimit)
                    Case 2
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.nAasRowS)
                    Case 3
                        ' Row 3 shows a derived value, the product of GroupLimit and nAasRowS. For
                        ' example, 100 and 50 give 5000, and that product is formatted like the
                        ' other rows.
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.GroupLimit * AppHelpers.o1Max.nAasRowS)
                    Case 4
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.nAahRowS)
                    Case 5
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.XpdLimit)
                    Case 6
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.nImgS)
                    Case 7
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.nPdfS)
                    Case 8
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.MasterLimit)
                    Case 9
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.ProfileLimit)
                    Case 10
                        q1 = AppState.q_NumFmt(True, True, k1, 0, AppHelpers.o1Max.SearchPatternLimit)
                End Select
                .SetValue(i1 - 1, 0, q1)
            Next

        End With

    End Sub

End Class
