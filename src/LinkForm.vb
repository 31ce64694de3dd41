' Lets the user pick a row in one of two spreads, chosen by AppHelpers.CurrentLink.Kind (1 or 2).
' Load styles and shows the right spread, then Shown trims the layout and focuses the row named by
' LinkId. Clicking a button cell writes Entered and the 1-based row back into CurrentLink and
' closes, so CurrentLink is both input and result.
Option Strict On
Option Explicit On
Option Infer Off

Public Class LinkForm

#Region "Const"
    Private Const z2FrmTtl As String = "項目紐付け"
    Private Const z2FrmMsg As String = "　紐付け内容を選択してください。"

#End Region

    Private Sub LinkForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'フォーム
        AppState.a_FrmHid(Me, True)

        'プロパティー
        aLnk_Prp()

    End Sub
    Private Sub LinkForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        'フォーム
        AppState.a_FrmCtr(Me, False)

        'スプレッド
        aLnk_Edi()

        ' LinkId is handed back to aXss_CelMve in the same 1-based form that aLnk_Ent stores, and
        ' for a Kind other than 1 or 2 neither spread gets focus.
        With AppHelpers.CurrentLink
            Select Case .Kind
                Case 1
                    LinkSpreadFirst.Focus()
                    GridUtilities.aXss_CelMve(LinkSpreadFirst, 1, .LinkId, True, False, False)
                Case 2
                    LinkSpreadSecond.Focus()
                    GridUtilities.aXss_CelMve(LinkSpreadSecond, 1, .LinkId, True, False, False)
            End Select

        End With

        Cursor = Cursors.Default

    End Sub

    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click
        Close()
    End Sub
    Private Sub LinkSpreadFirst_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles LinkSpreadFirst.ButtonClicked
        ' e.Row is zero-based, so clicking the third row stores LinkId 3.
        aLnk_Ent(e.Row + 1)
    End Sub
    Private Sub LinkSpreadSecond_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles LinkSpreadSecond.ButtonClicked
        aLnk_Ent(e.Row + 1)
    End Sub

    Private Sub aLnk_Edi()

        ' Hiding rows 12 and 13 takes this many pixels off both the spread and the form, so the
        ' form shrinks with it.
        Dim nVal As Integer = 50

        With AppHelpers.CurrentLink
            Select Case .Kind
                Case 1
                    ' Only Kind 1 without ProEnabled loses these rows, and Kind 2 keeps its layout
                    ' here.
                    If AppHelpers.Features.ProEnabled = False Then
                        With LinkSpreadFirst.ActiveSheet
                            .Rows(12).Visible = False
                            .Rows(13).Visible = False
                        End With
                        LinkSpreadFirst.Height -= nVal
                        Height -= nVal
                    End If
            End Select

        End With

    End Sub
    Private Sub aLnk_Ent(ByVal nRow As Integer)

        With AppHelpers.CurrentLink
            ' BtnClo1 closes without touching Entered, so the caller can tell a pick from a
            ' cancel.
            .Entered = True
            Select Case .Kind
                Case 1
                    ' For a Kind outside 1 and 2, Entered is still set but LinkId is left
                    ' unchanged.
                    .LinkId = nRow
                Case 2
                    .LinkId = nRow
            End Select
        End With
        Close()

    End Sub
    Private Sub aLnk_Prp()

        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)

        Select Case AppHelpers.CurrentLink.Kind
            Case 1
                GridUtilities.aXss_Ini(LinkSpreadFirst, 1, True, True, True, False, True, False, False, True, True)
                AppHelpers.ApplySpreadColors(LinkSpreadFirst, 1, 1)
                LinkSpreadFirst.Visible = True
            ' Kind 2 takes the first spread's position and hides BottomPanel, so the form is
            ' shortened by 366.
            Case 2
                GridUtilities.aXss_Ini(LinkSpreadSecond, 1, True, True, True, False, True, False, False, True, True)
                AppHelpers.ApplySpreadColors(LinkSpreadSecond, 1, 1)
                With LinkSpreadSecond
                    .Left = LinkSpreadFirst.Left
                    .Top = LinkSpreadFirst.Top
                    .Visible = True
                End With
                BottomPanel.Visible = False
                Height -= 366
        End Select

    End Sub

End Class
