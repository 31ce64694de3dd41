''' <summary>
''' Lets the user choose sort columns and directions. The layout depends on StartupModule.AaaKind:
''' "aah" gives one field/order row built from the history grid's headers, and any other value gives
''' three rows built from the result grid's headers. Load styles the form and the grid. Shown fills
''' the combo lists and preselects the indexes saved in SqlRowBuilder.LocalSettings. OK writes the
''' chosen indexes back to those settings and then acts on them. For "aah" it sorts the history grid
''' in place; otherwise it calls AppHelpers.LoadAasSheet and, on False, sets FlowState to "abt" and
''' closes the cached list dialog.
''' </summary>
Public Class SortForm
    Private Const z2FrmTtl As String = "並べ替え"  '2016/10/25
    Private Const z2FrmMsg As String = "　並べ替える項目と順序を 指定してください。"  '2016/10/25

    Private Sub SortForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        AppState.a_FrmHid(Me, True)
        aSrt_Prp()
    End Sub

    Private Sub SortForm_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        aSrt_SetCon()
        AppState.a_FrmCtr(Me, False)         '外観用画面中央位置変更
        Me.Cursor = Cursors.Default  'マウスカーソル変更
    End Sub

    Private Sub BtnEnt1_Click(sender As System.Object, e As System.EventArgs) Handles BtnEnt1.Click
        aSrt_Ent()
    End Sub

    Private Sub BtnEsc1_Click(sender As System.Object, e As System.EventArgs) Handles BtnEsc1.Click
        Me.Close
    End Sub

    Private Sub HelpButton_Click(sender As System.Object, e As System.EventArgs) Handles HelpButton.Click
        AppHelpers.ShowHelp(Me, "srt1")
    End Sub

    Private Sub SortSpread_EditModeOff(sender As Object, e As System.EventArgs) Handles SortSpread.EditModeOff
        ' Paired with EditModeOn. Removing the handler on each exit means each edit session holds
        ' a single subscription, so repeated edits do not stack KeyDown handlers.
        RemoveHandler SortSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    Private Sub SortSpread_EditModeOn(sender As Object, e As System.EventArgs) Handles SortSpread.EditModeOn
        AddHandler SortSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub

    Private Sub aSrt_Ent()

        ' Settings are stored first, so both branches below act on the user's current choice taken
        ' from LocalSettings rather than from the grid.
        aSrt_SetDat()

        Select Case StartupModule.AaaKind
            Case "aah"
                aSrt_EntAah()
            Case Else
                ' Only a False result changes FlowState and closes the cached list dialog; on True
                ' the form simply closes.
                If AppHelpers.LoadAasSheet(-1, 0, 0, True) Then
                Else
                    StartupModule.FlowState = "abt"
                    DialogRouter.CachedAaa1Dialog.Close
                End If
        End Select

        Me.Close
    End Sub

    Private Sub aSrt_EntAah()
        Dim i1 As Integer = 0
        Dim cTotalS As Decimal = 0

        With SqlRowBuilder.LocalSettings
            ' Index 8 is the ＜指定なし＞ slot placed at c1MaxClm in aSrt_SetConAah, so choosing it
            ' leaves the grid and IsChanged untouched.
            If .SortFieldHistory <> 8 Then
                ' Order index 1 is passed as True and any other index as False.
                GridUtilities.aXss_Srt(DialogRouter.CachedAah1Dialog.MainSpread, .SortFieldHistory, .SortOrderHistory = 1)

                With DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet
                    ' Column 7 is rebuilt as a running sum of column 6 in the new row order, e.g.
                    ' 10, 5, 20 become 10, 15, 35. When the row count is zero, nothing is written.
                    For i1 = 1 To AppHelpers.nZzc_AahExiRowS()
                        cTotalS += .GetValue(i1 - 1, 6)
                        .SetValue(i1 - 1, 7, cTotalS)
                    Next
                End With
                StartupModule.IsChanged = True
            End If
        End With
    End Sub

    Private Sub aSrt_Prp()

        'フォーム設定   '2016/10/25
        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)

        'ツールチップ設定
        AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        '表示行数
        GridUtilities.aXss_Ini(SortSpread, 1, True, False, True, False, False, False, False, True, True)
        AppHelpers.ApplySpreadColors(SortSpread, 1, 1)

        Select Case StartupModule.AaaKind
            Case "aah"
                DisplayLabel.Text = "「履歴入力」表示順序"
            Case Else
                DisplayLabel.Text = "「一覧選択」表示順序"
        End Select
    End Sub

    Private Sub aSrt_SetCon()

        Select Case StartupModule.AaaKind
            Case "aah"
                aSrt_SetConAah()
            Case Else
                aSrt_SetConAas()
        End Select

    End Sub

    Private Sub aSrt_SetConAah()
        Dim i1 As Integer = 0

        ' The row count drops to 1, and the grid and the form both shrink by this same height so
        ' their layout stays in step.
        Const c1CbxVtiDel As Integer = 36  '削除対象予定縦幅
        Const c1MaxClm As Integer = 8

        '並べ替える項目用
        Dim ziBodHed(0 To c1MaxClm + 1) As String

        '取得項目名称をセット
        With DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet.ColumnHeader

            ' Header cells 0 to 6 go into slots 1 to 7. Slot 0 stays unset and slot 8 holds
            ' ＜指定なし＞, so each combo index equals its array slot.
            For i1 = 1 To 7
                ziBodHed(i1) = .Cells(0, i1 - 1).Text
            Next

            ziBodHed(c1MaxClm) = "＜指定なし＞"   '2013/11/24
        End With

        With SortSpread
            .SuspendLayout()
            .ActiveSheet.RowCount = 1
            .Height -= c1CbxVtiDel
            GridUtilities.aXss_SetHedRow(SortSpread, 1, "履歴入力列")
            ' In both layouts the fourth argument is the index of the ＜指定なし＞ slot: 8 here, 79 in
            ' aSrt_SetConAas.
            GridUtilities.aXss_FmtCboSet(SortSpread, 1, -1, c1MaxClm, ziBodHed, 16, True, True, False)
            With SqlRowBuilder.LocalSettings
                GridUtilities.aXss_SetCboIdx(SortSpread, 1, 1, .SortFieldHistory)
                GridUtilities.aXss_SetCboIdx(SortSpread, 2, 1, .SortOrderHistory)
            End With
            .ResumeLayout()
        End With

        Me.Height -= c1CbxVtiDel
    End Sub

    Private Sub aSrt_SetConAas()
        ' Evaluates to 79, the ＜指定なし＞ slot. It is used both as a height and as the last list
        ' index.
        Const c1CbxVtiDel As Integer = 79 - 2 + 1 + 1

        Dim i1 As Integer = 0

        '取得項目名称をセット
        Dim s11Shh As FarPoint.Win.Spread.ColumnHeader
        Dim z11Nam As String = ""
        Dim i11Nam As Integer = 0
        Dim ziBodHed(0 To 80) As String

        ' Slot 1 means creation order; slot 0 is never filled.
        ziBodHed(1) = "＜新規作成順＞"

        s11Shh = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.ColumnHeader

        ' Slot i1 takes the header of column i1 - 1. Prefixes number each group from 1, e.g. slot
        ' 40 reads column 39 and becomes ＜日付3＞ plus its header. Slots 74 to 77 keep the plain
        ' header.
        For i1 = 2 To 77
            z11Nam = s11Shh.Cells(0, i1 - 1).Text

            Select Case i1
                Case 2 To 37
                    i11Nam = i1 - 2 + 1
                    z11Nam = "＜文字" & i11Nam.ToString & "＞" & z11Nam
                Case 38 To 49
                    i11Nam = i1 - 38 + 1
                    z11Nam = "＜日付" & i11Nam.ToString & "＞" & z11Nam
                Case 50 To 61
                    i11Nam = i1 - 50 + 1
                    z11Nam = "＜数値" & i11Nam.ToString & "＞" & z11Nam
                Case 62 To 73
                    i11Nam = i1 - 62 + 1
                    z11Nam = "＜チェック" & i11Nam.ToString & "＞" & z11Nam
            End Select

            ziBodHed(i1) = z11Nam
        Next

        ' Slot 78 takes column 80's header, so columns 77 to 79 are not offered.
        ziBodHed(78) = s11Shh.Cells(0, 80).Text
        ziBodHed(79) = "＜指定なし＞"  '2013/11/24

        GridUtilities.aXss_FmtCboSet(SortSpread, 1, -1, c1CbxVtiDel, ziBodHed, 16, True, True, False)

        With SqlRowBuilder.LocalSettings
            ' Rows 1 to 3 each pair a field combo in column 1 with an order combo in column 2.
            GridUtilities.aXss_SetCboIdx(SortSpread, 1, 1, .SortField1)
            GridUtilities.aXss_SetCboIdx(SortSpread, 2, 1, .SortOrder1)
            GridUtilities.aXss_SetCboIdx(SortSpread, 1, 2, .SortField2)
            GridUtilities.aXss_SetCboIdx(SortSpread, 2, 2, .SortOrder2)
            GridUtilities.aXss_SetCboIdx(SortSpread, 1, 3, .SortField3)
            GridUtilities.aXss_SetCboIdx(SortSpread, 2, 3, .SortOrder3)
        End With

    End Sub

    Private Sub aSrt_SetDat()

        With SqlRowBuilder.LocalSettings
            Select Case StartupModule.AaaKind
                Case "aah"
                    ' Mirrors aSrt_SetCon cell for cell, so the same combo index round-trips
                    ' through LocalSettings.
                    .SortFieldHistory = GridUtilities.nXss_GetCboIdx(SortSpread, 1, 1)
                    .SortOrderHistory = GridUtilities.nXss_GetCboIdx(SortSpread, 2, 1)
                Case Else
                    .SortField1 = GridUtilities.nXss_GetCboIdx(SortSpread, 1, 1)
                    .SortOrder1 = GridUtilities.nXss_GetCboIdx(SortSpread, 2, 1)
                    .SortField2 = GridUtilities.nXss_GetCboIdx(SortSpread, 1, 2)
                    .SortOrder2 = GridUtilities.nXss_GetCboIdx(SortSpread, 2, 2)
                    .SortField3 = GridUtilities.nXss_GetCboIdx(SortSpread, 1, 3)
                    .SortOrder3 = GridUtilities.nXss_GetCboIdx(SortSpread, 2, 3)
            End Select
        End With
    End Sub

End Class
