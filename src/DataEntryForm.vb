''' <summary>
''' A data entry form built on two Spread grids: MainSpread holds the editable items, and LeftSpread
''' is a column of command buttons. Load styles both grids with aAab_Prp, then sets row and column
''' visibility with aAab_Edi, and only at the end sets b0Evt to True, so data-model change events
''' are ignored while the form builds itself. Button clicks in either grid are sent to aAab_Btn with
''' a grid key ("aab1" or "aab2") and one-based column and row numbers. Edits in either path set the
''' shared IsChanged flag.
''' </summary>
Public Class DataEntryForm
    '******************************************************************************
    '＜変更記録＞
    'Ver.08.00.00 08-01-01 New Version.
    '******************************************************************************
    Private WithEvents oDataModel1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel

    Private Sub DataEntryForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Makes the same aXss_ColWidFil call as the setup in aAab_Prp, but with 2 in place of 1 as
        ' the second argument.
        aXss_ColWidFil(MainSpread, 2, 13, SqlRowBuilder.LocalSettings.ClipboardAabWidth)
    End Sub

    Private Sub DataEntryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Takes focus back to the form itself, so that focus leaves any grid cell still being
        ' edited before the form closes.
        Me.Focus()
    End Sub

    Private Sub DataEntryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        b0Evt = False
        ' The data model is captured here, before any styling or editing, so that the WithEvents
        ' handler oDataModel1_Changed sees every later change; b0Evt decides whether that handler
        ' acts on a change.
        oDataModel1 = CType(MainSpread.ActiveSheet.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        'fpSpread1 Properties
        aAab_Prp()
        'Top ボタン　ヘッダー　フォーマット変換（月表示時は、入力速度を優先し、ボタン以外は、色だけ変換）
        FormatHeaders(2, Nothing)
        '起動時も、項目編集時も表示
        b0Evt = False
        'fpSpread1編集実行
        aAab_Edi()
        ' aAab_Edi runs after aAab_Prp, so under qEdi "lit" it hides columns 2 and 10 again even
        ' when the development-mode branch in aAab_Prp has just shown them.
        aZzc_LnkSet()
        aXss_CelMve(MainSpread, 2, 1, True, False, False)
        aXss_CelMve(LeftSpread, 1, 2, False, False, False)
        ' From here on, data-model changes count as user edits in oDataModel1_Changed.
        b0Evt = True
    End Sub

    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        TxtZ011.Text = ""
        TxtZ012.Text = ""
    End Sub

    Private Sub DatePlusYearButton_Click(sender As Object, e As EventArgs) Handles DatePlusYearButton.Click
        Dim qTmp As String
        qTmp = qXss_GetTxt(MainSpread, 10, 12) '日付12
        q0Msg = "日付12項目の年数（" & qTmp & "）を、１年プラスします。" & vbCrLf
        q0Msg &= "よろしいですか？"
        q0Ttl = "■ 日付12＋１年 ■"
        ' The year change goes ahead only when n_MsgBox returns 1; any other result leaves the
        ' cell untouched.
        If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then
            ' The +10000 raises the year of an eight-digit yyyymmdd number by one, e.g. 20230415
            ' becomes 20240415; the last argument also asks for the era name in the result.
            ' A 29 February moves to 28 February when the next year is not a leap year.
            Dim nDte As Integer = n_Dte(qTmp)
            ' Mod 10000 isolates the month and day, and \ 10000 isolates the year; for example,
            ' 20240229 gives 229 and 2024, 2025 is not a leap year, so the value becomes 20240228
            ' and then 20250228 after the +10000.
            If nDte Mod 10000 = 229 AndAlso Not Date.IsLeapYear(nDte \ 10000 + 1) Then nDte -= 1
            qTmp = q_Dte(nDte + 10000, False, 11) '年号も
            aXss_SetTxt(MainSpread, 10, 12, qTmp) '日付12
        End If
    End Sub

    Private Sub MainSpread_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles MainSpread.ButtonClicked
        With e
            ' Spread reports zero-based indexes; adding 1 gives the one-based numbers that
            ' aAab_Btn matches, so Case 4 there is sheet column index 3.
            aAab_Btn("aab1", .Column + 1, .Row + 1) 'aab1,col,row
        End With
    End Sub

    Private Sub MainSpread_Change(sender As Object, e As FarPoint.Win.Spread.ChangeEventArgs) Handles MainSpread.Change
        Dim nCol As Integer
        Dim nRow As Integer
        ' Any cell change marks the form as modified, whatever the column.
        IsChanged = True
        With e
            nCol = .Column + 1
            Select Case nCol
                '日付項目
                Case 10
                    nRow = .Row + 1 '項目No
                    ' Only column 10, rows 1 to 12, triggers aZzc_AgeYearS; these are the same
                    ' twelve date cells that aAab_Prp formats with aXss_FmtDte.
                    If nRow >= 1 AndAlso nRow <= 12 Then
                        aZzc_AgeYearS() '年齢　年数
                    End If
            End Select
        End With
        ' Runs for every change, not only for date cells.
        ClearAabChecksAndCount(0)
    End Sub

    Private Sub MainSpread_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles MainSpread.ColumnWidthChanged
        aXss_ColWidAdj(MainSpread)
    End Sub

    Private Sub MainSpread_EditModeOff(sender As Object, e As EventArgs) Handles MainSpread.EditModeOff
        ' Pairs with EditModeOn, so each edit session attaches the key handler to the editing
        ' control once and detaches it when editing ends; without the removal, repeated edits
        ' would stack handlers.
        RemoveHandler MainSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    Private Sub MainSpread_EditModeOn(sender As Object, e As EventArgs) Handles MainSpread.EditModeOn
        AddHandler MainSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub

    Private Sub MainSpread_PrintPreviewShowing(sender As Object, e As FarPoint.Win.Spread.PrintPreviewShowingEventArgs) Handles MainSpread.PrintPreviewShowing
        With e.PreviewDialog
            ' The preview dialog borrows its icon from CachedAaa1Dialog.
            .Icon = CachedAaa1Dialog.Icon
            .WindowState = FormWindowState.Maximized
        End With
    End Sub

    Private Sub MainSpread_SubEditorOpening(sender As Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles MainSpread.SubEditorOpening
        With MainSpread.ActiveSheet
            ' Uses the active cell, not the cell in e; the sub-editor is cancelled only for the
            ' two plain text cell types, and any other cell type still opens its own sub-editor.
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                e.Cancel = True
            End If
        End With
    End Sub

    Private Sub LeftSpread_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles LeftSpread.ButtonClicked
        With e
            ' Same conversion to one-based column and row as for MainSpread, with the "aab2" key.
            aAab_Btn("aab2", .Column + 1, .Row + 1) 'aab2,col,row
        End With
    End Sub

    Private Sub aAab_Btn(ByVal qXss As String, ByVal nCol As Integer, ByVal nRow As Integer)
        Dim nCol1 As Integer
        '共通
        Select Case qXss
            '初回画面      '３番目のキー
            Case "aab1"
                ' Columns 4 and 12 are a mirrored pair for groups 1 and 2; they read the number in
                ' column 3 or 11 of the same row. Columns 5 and 13 read that same number, plus the
                ' caption of the button in column 4 or 12. A column not listed does nothing.
                Select Case nCol
                    '紐付け解除
                    Case 4
                        SetLinkHeader(1, nXss_GetNum(MainSpread, 3, nRow), nRow)
                    Case 5
                        ClearLink(1, nXss_GetNum(MainSpread, 3, nRow), qXss_BtnCap(MainSpread, 4, nRow))
                    Case 6 To 8
                        Select Case nCol
                            Case 6
                                nCol1 = 1
                            Case 7
                                nCol1 = 2
                            Case 8
                                nCol1 = 3
                        End Select
                        ' nCol1 is the column minus 5, so columns 6, 7 and 8 pass 1, 2 and 3.
                        HandleMasterCell(MainSpread, nCol1, 2, nRow)
                    Case 12
                        SetLinkHeader(2, nXss_GetNum(MainSpread, 11, nRow), nRow)
                    Case 13
                        ClearLink(2, nXss_GetNum(MainSpread, 11, nRow), qXss_BtnCap(MainSpread, 12, nRow))
                End Select
            '起動時（左側）
            Case "aab2"
                ' Row numbers here are one-based, while aAab_Edi sets visibility with zero-based
                ' Rows(index), so row 7 here is Rows(6) there. A row not listed, such as 1, 5, 6
                ' or 14, does nothing.
                Select Case nRow
                    Case 2
                        aZzc_AabImgSet()
                    Case 3
                        aZzc_AabImgCls()
                    Case 4
                        aZzc_AabImgDsp()
                    Case 7
                        aZzc_ZipAdr(1, 1)
                    Case 8
                        aZzc_ZipAdr(1, 2)
                    Case 9
                        aZzc_ZipAdr(2, 1)
                    Case 10
                        aZzc_ZipAdr(2, 2)
                    Case 11
                        OpenMailer()
                    Case 12
                        OpenCustomMailer()
                    Case 13
                        OpenUrlInBrowser()
                    Case 15
                        DispatchByCode("obo1")
                    Case 16
                        DispatchByCode("xpd1")
                    Case 17
                        DispatchByCode("img1")
                    Case 18
                        DispatchByCode("pdf1")
                    Case 19
                        aZzc_Map()
                    Case 20
                        DispatchByCode("bcd1")
                End Select
        End Select
    End Sub

    Private Sub aAab_Edi()
        'aab1
        '------------------------------------------------------------------------------
        Dim i As Integer = 0
        With MainSpread.ActiveSheet
            ' In "lit" mode this hides zero-based columns 2 to 4 and 10 to 12, which are one-based
            ' columns 3 to 5 and 11 to 13: the number columns and link buttons that aAab_Btn
            ' handles.
            If o0App.qEdi = "lit" Then
                .Columns(2).Visible = False
                .Columns(3).Visible = False
                .Columns(4).Visible = False
                .Columns(10).Visible = False
                .Columns(11).Visible = False
                .Columns(12).Visible = False
            End If
        End With
        'aab2
        '------------------------------------------------------------------------------
        With LeftSpread.ActiveSheet
            '年齢　年数
            .Rows(4).Visible = Features.bAgeYearS
            .Rows(5).Visible = Features.bAgeYearS
            '住所
            For i = 7 To 10
                ' i - 1 converts one-based rows 7 to 10, the four aZzc_ZipAdr buttons, into
                ' zero-based indexes 6 to 9.
                .Rows(i - 1).Visible = Features.bZipAdr
            Next
            'メールラー
            .Rows(10).Visible = Features.MailEnabled
            ' Rows(10) to Rows(12) are one-based rows 11 to 13, the mailer, custom mailer and
            ' browser buttons.
            .Rows(11).Visible = Features.MlxEnabled
            .Rows(12).Visible = Features.Browse
            'その他
            .Rows(16).Visible = o1Max.nImgS >= 1
            ' Rows(16) to Rows(19) are one-based rows 17 to 20: img1 and pdf1 show only when at
            ' least one image or PDF is counted in o1Max, and the map and barcode rows follow
            ' their feature flags.
            .Rows(17).Visible = o1Max.nPdfS >= 1
            .Rows(18).Visible = Features.bMap
            .Rows(19).Visible = Features.Barcode
        End With
    End Sub

    Private Sub aAab_Prp()
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        'aab1
        '------------------------------------------------------------------------------
        aXss_Ini(MainSpread, 1, True, True, True, False, True, False, False, True, True)
        'aab2
        '------------------------------------------------------------------------------
        aXss_Ini(LeftSpread, 1, True, True, True, False, False, False, False, True, True)
        'Spread Clear
        ApplySpreadColors(MainSpread, 1, 1)
        ApplySpreadColors(LeftSpread, 1, 1)
        'aab1
        '------------------------------------------------------------------------------
        With MainSpread
            .Dock = DockStyle.Fill
            '水色
            aXss_Clr(MainSpread, 1, -1, Color.White, HeaderColors(1))
            aXss_Clr(MainSpread, 3, -1, Color.White, Color.DimGray)
            aXss_Clr(MainSpread, 4, -1, Color.LightGray, Color.Black)
            '区分０（背景　白）
            j = 8 : k = 9
            ' Cells(row1, col1, row2, col2) picks a range; rows 0 to 11, 12 to 23 and 24 to 35
            ' form three blocks of 12 rows in column indexes 8 (j) and 9 (k). The middle block
            ' gets no separate colour in column 9.
            .ActiveSheet.Cells(0, j, 11, j).ForeColor = Color.White '区分
            .ActiveSheet.Cells(0, j, 11, j).BackColor = HeaderColors(2) '区分
            .ActiveSheet.Cells(0, k, 11, k).BackColor = Color.FromArgb(&HF0, &HFF, &HE8)
            '区分１（背景　水色）
            .ActiveSheet.Cells(12, j, 23, j).ForeColor = Color.White '区分
            .ActiveSheet.Cells(12, j, 23, j).BackColor = HeaderColors(3) '区分
            '区分２（背景　桃色)
            .ActiveSheet.Cells(24, j, 35, j).ForeColor = Color.White '区分
            .ActiveSheet.Cells(24, j, 35, j).BackColor = HeaderColors(4) '区分
            .ActiveSheet.Cells(24, k, 35, k).BackColor = Color.FromArgb(&HF0, &HF0, &HF8)
            '日付以外チェック（右）
            aXss_Clr(MainSpread, 11, -1, Color.White, Color.DimGray)
            aXss_Clr(MainSpread, 12, -1, Color.LightGray, Color.Black)
            ' For rows 12 to 35, this overrides the colours the aXss_Clr call above gave column
            ' index 11, using the form's background.
            .ActiveSheet.Cells(12, 11, 35, 11).BackColor = BackColor
            '日付フォーマット
            For i = 1 To 12
                ' Sets the date format on one-based column 10, rows 1 to 12, the cells that
                ' MainSpread_Change and DatePlusYearButton work with.
                aXss_FmtDte(MainSpread, 10, i, True, False)
            Next
            '１行飛ばし色
            aXss_RowAlternation(MainSpread, EditColor1, EditColor2)
        End With
        'aab2
        '------------------------------------------------------------------------------
        With LeftSpread
            .Dock = DockStyle.Fill
            aXss_Clr(LeftSpread, 1, 1, Color.Black, Color.MintCream)
            aXss_Clr(LeftSpread, 1, 5, Color.Ivory, Color.Green)
            aXss_Clr(LeftSpread, 1, 6, Color.Ivory, Color.DarkGreen)
            aXss_Clr(LeftSpread, 1, 14, Color.Ivory, Color.OliveDrab)
            aXss_Clr(LeftSpread, 1, 21, Color.Ivory, Color.MidnightBlue)
        End With
        'fpSpread1 Handler
        aXss_ColWidFil(MainSpread, 1, 13, SqlRowBuilder.LocalSettings.ClipboardAabWidth)
        ' In development mode, hidden columns 2 and 10 are shown here.
        If b_Dev() Then
            With MainSpread.ActiveSheet
                .Columns(2).Visible = True
                .Columns(10).Visible = True
            End With
        End If
        ' DatePanel is shown, with width 480 and the form's background, only for customer code
        ' "x21".
        Select Case o0App.qCst
            Case "x21"
                With DatePanel
                    .BackColor = BackColor
                    .Width = 480
                    .Visible = True
                End With
        End Select
    End Sub

    Private Sub oDataModel1_Changed(sender As Object, e As FarPoint.Win.Spread.Model.SheetDataModelEventArgs) Handles oDataModel1.Changed
        ' Spread raises this for changes made by code as well, so the b0Evt check keeps the setup
        ' in Load from marking the form as modified.
        If b0Evt Then
            IsChanged = True
            aXss_DelCpyPst(MainSpread)
        End If
    End Sub
End Class
