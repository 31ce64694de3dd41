' Edits the group names in a one-column grid, with one row per group up to
' AppHelpers.o1Max.GroupLimit. Load sets up the grid and form size. Shown then copies
' AppState.q0GrpA into the grid and only afterwards sets AppState.b0Evt to True, so the initial
' fill is not counted as a user edit. Grid edits set b2Chg. Saving copies the grid back into
' q0GrpA and runs the "grp" save operation. Closing checks b2Chg and can save first or stay open.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Public Class GroupNameForm
    'Title & Message
    Private Const z2FrmTtl As String = "グループ名編集"
    Private Const z2FrmMsg As String = "　変更したいグループ名を 編集してください。"

    Private Const z2FrmMinHei As Integer = 390
    Private Const z2FrmMinWid As Integer = 500
    'Spread
    Dim WithEvents oDataModel As DefaultSheetDataModel

    ''' <summary>
    ''' Unsaved-edit flag: grid changes set it, and only a successful save or a completed close
    ''' clears it.
    ''' </summary>
    Dim b2Chg As Boolean = False

    '   Formを閉じる前 ※ FormClosed will not be raised if the application terminates due to an InvalidOperationException being thrown.
    Private Sub GroupNameForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim n1Rtn As Integer

        Me.Focus()
        ' As handled here, -1 saves first and closes only if the save succeeds, 0 keeps the form
        ' open, and any other value closes without saving.
        n1Rtn = My.Forms.MessageBoxHelper.n_UnloadCnf(b2Chg, "保存")
        Select Case n1Rtn
            Case -1 '   保存
                If bGrp_Sve() = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            Case 0
                e.Cancel = True
                Exit Sub
        End Select
        b2Chg = False       '   UnDirty
    End Sub
    '   Form Load
    Private Sub GroupNameForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Turned off while the form loads so the grid fill in Shown does not mark the form dirty
        ' through oDataModel_Changed.
        AppState.b0Evt = False
        ' Assigning the WithEvents field connects oDataModel_Changed to this sheet's data model.
        oDataModel = Me.GroupSpread.ActiveSheet.Models.Data
        AppState.a_FrmHid(Me, True)
        aGrp_Prp()
    End Sub
    '   Form Shown
    Private Sub GroupNameForm_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        aGrp_SetCon()
        AppState.a_FrmCtr(Me, False)
        GridUtilities.aXss_CelMve(GroupSpread, 1, 1, True, False, False)
        Me.Cursor = Cursors.Default
        ' Set last, after the grid holds the stored names, so that only later changes count as
        ' edits.
        AppState.b0Evt = True
    End Sub
    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click
        Me.Close()
    End Sub
    Private Sub BtnSve1_Click(sender As Object, e As EventArgs) Handles BtnSve1.Click
        AppState.b0Dmy = bGrp_Sve()
    End Sub
    Private Sub GroupSpread_Change(sender As Object, e As ChangeEventArgs) Handles GroupSpread.Change
        b2Chg = True
    End Sub
    Private Sub GroupSpread_ColumnWidthChanged(sender As Object, e As ColumnWidthChangedEventArgs) Handles GroupSpread.ColumnWidthChanged
        GridUtilities.aXss_ColWidAdj(GroupSpread)
    End Sub
    Private Sub GroupSpread_EditModeOff(sender As Object, e As EventArgs) Handles GroupSpread.EditModeOff
        ' Removing the handler on EditModeOff keeps it to one attachment per edit session, because
        ' AddHandler would otherwise add the same handler again each time editing starts.
        RemoveHandler GroupSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub
    Private Sub GroupSpread_EditModeOn(sender As Object, e As EventArgs) Handles GroupSpread.EditModeOn
        AddHandler GroupSpread.EditingControl.KeyDown, AddressOf GridUtilities.aXss_EdtKeyDwn
    End Sub
    Private Sub GroupSpread_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles GroupSpread.SubEditorOpening
        With Me.GroupSpread.ActiveSheet
            ' For plain text and GcTextBox cells, the sub-editor is cancelled and never opens.
            If (TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType) Or
                (TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType) Then
                e.Cancel = True
            End If
        End With
    End Sub

    '////////////////////////////////////////////////////////////////////
    'Name:aGrp_Prp
    'Arg :nothing
    '////////////////////////////////////////////////////////////////////
    Private Sub aGrp_Prp()
        Dim n1Scr As Integer = 0

        AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        GridUtilities.aXss_Ini(GroupSpread, 1, True, True, True, False, True, False, False, True, True)
        AppHelpers.ApplySpreadColors(GroupSpread, 1, 1)
        With Me.GroupSpread
            .Dock = DockStyle.Fill
            ' One row per group, so group i always maps to row i-1.
            Me.GroupSpread.ActiveSheet.RowCount = AppHelpers.o1Max.GroupLimit
        End With
        GridUtilities.aXss_FmtTxt(GroupSpread, 1, -1, True, 60, False, "", False, False)
        GridUtilities.aXss_RowAlternation(GroupSpread, StartupModule.EditColor1, StartupModule.EditColor2)

        AppState.a_ScreenSiz(1, 0, n1Scr)
        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)
        ' With more than 10 groups, the height becomes 95% of n1Scr after a_ScreenSiz has run; for
        ' example, 1000 gives 950. The minimum size set above still applies.
        If AppHelpers.o1Max.GroupLimit > 10 Then
            Me.Height = n1Scr * 0.95
        End If
    End Sub
    '////////////////////////////////////////////////////////////////////
    'Name:aGrp_SetCon
    'Arg :nothing
    'Rmk :グループ名を表示
    '////////////////////////////////////////////////////////////////////
    Private Sub aGrp_SetCon()
        Dim i As Integer = 0

        With Me.GroupSpread
            .SuspendLayout()
            With .ActiveSheet
                For i = 1 To AppHelpers.o1Max.GroupLimit
                    ' q0GrpA is indexed from 1 and the rows from 0, so group 1 goes to row 0,
                    ' column 0.
                    .SetText(i - 1, 0, AppState.q0GrpA(i))
                Next
            End With
            .ResumeLayout()
        End With
    End Sub
    '////////////////////////////////////////////////////////////////////
    'Name:aGrp_SetDat
    'Arg :nothing
    'Rmk :グループ名を取得
    '////////////////////////////////////////////////////////////////////
    Private Sub aGrp_SetDat()
        Dim i As Integer = 0

        With Me.GroupSpread
            .SuspendLayout()
            With .ActiveSheet
                For i = 1 To AppHelpers.o1Max.GroupLimit
                    ' The reverse of aGrp_SetCon, using the same mapping: row i-1 is written back
                    ' to group i.
                    AppState.q0GrpA(i) = CStr(.GetValue(i - 1, 0))
                Next
            End With
            .ResumeLayout()
        End With
    End Sub
    '////////////////////////////////////////////////////////////////////
    'Name:bGrp_Sve
    'Arg :nothing
    'Rmk :LCLデータの登録
    '////////////////////////////////////////////////////////////////////
    Private Function bGrp_Sve() As Boolean
        ' Returns False unless the save operation succeeds, and FormClosing then cancels the
        ' close. The grid is copied into q0GrpA before the save call.
        bGrp_Sve = False
        aGrp_SetDat()
        If SqlRowBuilder.RunSaveOperation("grp", Nothing, Nothing) Then
            With AppState.o0App
                If .nKndPrd = 2 Then
                    ' Only when nKndPrd is 2, a file is also uploaded to the server numbered
                    ' nSvrNbr. Its result goes into b0Dmy and does not affect the return value.
                    AppState.b0Dmy = RemoteMessageClient.bSky_UplFilEch(.nSvrNbr, RemoteMessageClient.o0SksA(.nSvrNbr).qFtpSkyDat & .qNbx & "/", .qFolDatS, AppHelpers.GetFileName("bas", -21), 0, "")
                End If
            End With
            b2Chg = False
            ' The "saved" message box appears only when LocalSettings.DialogFinished is True; the
            ' save still returns True either way.
            If SqlRowBuilder.LocalSettings.DialogFinished Then
                AppState.q0Msg = "保存しました。" : AppState.q0Ttl = "■ グループ名編集保存 ■"
                AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
            End If
            Return True
        End If
    End Function
    Private Sub oDataModel_Changed(sender As Object, e As SheetDataModelEventArgs) Handles oDataModel.Changed
        ' Changes made while b0Evt is False, as during loading, are ignored. Otherwise each data
        ' change marks the form dirty and calls aXss_DelCpyPst.
        If AppState.b0Evt Then
            b2Chg = True
            GridUtilities.aXss_DelCpyPst(GroupSpread)
        End If
    End Sub
End Class
