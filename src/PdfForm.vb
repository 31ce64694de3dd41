''' <summary>
''' Keeps a fixed set of PDF slots tied to the active row of the result grid in CachedAas1Dialog,
''' one grid row per slot, with a check in column 1 when the file exists and a note in column 2.
''' Load styles the grid and sizes the window, Shown reads the notes from a TSV and marks which PDFs
''' exist, and closing writes the notes back to that TSV. Buttons in columns 3 to 5 copy a chosen
''' file into a slot, delete it, or open it. Every file path is rebuilt on each call from column 85
''' of the result grid's active row, so all slots follow whatever row is active at that moment.
''' </summary>
Public Class PdfForm
    '
    '   [PdfForm] PDF管理
    '
    Private WithEvents oDataModel1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel
    '
    Private Const z2FrmTtl As String = "PDF管理"                                '0.ﾀｲﾄﾙ
    Private Const z2FrmMsg As String = "　PDFを複数管理できます。"               '0.表示
    '
    '   [PdfForm] フォーム終了
    '
    Private Sub pdf1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '
        '   [PDF] フォーカス設定
        '
        Me.Focus()
        '
        '   [PDF] 日付更新
        '
        aPdf_SetDat()
    End Sub
    '
    '   [PdfForm] フォームロード
    '
    Private Sub pdf1_Load(sender As Object, e As EventArgs) Handles Me.Load
        '
        b0Evt = False
        ' Assigning the WithEvents field is what connects oDataModel1_Changed to this sheet's data
        ' model.
        oDataModel1 = XssPdf1ActiveDataModel()
        '
        '   [PdfForm] フォーム非表示
        '
        a_FrmHid(Me, True)
        '
        '   [PDF] プロパティー
        '
        aPdf_Prp()
        '
        '   [PDF] 編集モード
        '
        aPdf_Edi()
    End Sub
    '
    '   [PdfForm] データモデル取得
    '
    Private Function XssPdf1ActiveDataModel() As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        ' The cast fails if the sheet uses a data model that is not DefaultSheetDataModel.
        Return CType(PdfSpread.ActiveSheet.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
    End Function
    '
    '   [PdfForm] フォーム表示
    '
    Private Sub pdf1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '
        '   [PDF] セット
        '
        aPdf_SetCon()
        '
        '   [PdfForm] フォームセンター
        '
        a_FrmCtr(Me, False)
        '
        '   [PDF] 初期セル
        '
        aXss_CelMve(Me.PdfSpread, 2, 1, True, False, False)
        '
        Me.Cursor = Cursors.Default
        '
        '   [PdfForm] フォーム表示完了
        '
        b0Evt = True
    End Sub
    '
    '   [PdfForm] 閉じる
    '
    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click
        Close()
    End Sub
    '
    '   [PdfForm] ヘルプ
    '
    Private Sub BtnHlp1_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
        ShowHelp(Me, "pdf1")
    End Sub
    '
    '   [PDF] イベント
    '
    Private Sub XssPdf1_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles PdfSpread.ButtonClicked
        '
        '   [PDF] ボタン
        '
        With e
            ' The spread reports zero-based indices, so one is added to match the one-based
            ' columns and rows that aPdf_Btn and the aXss helpers take.
            aPdf_Btn(.Column + 1, .Row + 1)
        End With
    End Sub
    Private Sub XssPdf1_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles PdfSpread.ColumnWidthChanged
        '
        '   [GRD] カラム幅調整
        '
        aXss_ColWidAdj(Me.PdfSpread)
    End Sub
    Private Sub XssPdf1_EditModeOff(sender As Object, e As EventArgs) Handles PdfSpread.EditModeOff
        '
        '   [GRD] 編集モード オフ
        '
        RemoveHandler PdfSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub
    Private Sub XssPdf1_EditModeOn(sender As Object, e As EventArgs) Handles PdfSpread.EditModeOn
        '
        '   [GRD] 編集モード オン
        '
        AddHandler PdfSpread.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
    End Sub
    Private Sub XssPdf1_SubEditorOpening(sender As Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles PdfSpread.SubEditorOpening
        '
        '   [GRD] エディタ抑止
        '
        With PdfSpread.ActiveSheet
            ' Text cells of either cell type never open a sub-editor; other cell types are left
            ' alone.
            If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
                e.Cancel = True
            End If
        End With
    End Sub
    '
    '   [PDF] ボタン
    '
    Private Sub aPdf_Btn(nCol As Integer, nRow As Integer)
        '
        '   [PDF] ボタン
        '
        Select Case nCol
            ' Column numbers here are the one-based values from XssPdf1_ButtonClicked; any other
            ' column does nothing.
            Case 3      '設定
                aPdf_PdfSet(nRow)
            Case 4      '消去
                aPdf_PdfDel(nRow)
            Case 5      '表示
                aPdf_PdfDsp(nRow)
        End Select
    End Sub
    '
    '   [PDF] 編集モード
    '
    Private Sub aPdf_Edi()
        '
        If Features.ProEnabled Then
            Me.Height = Me.Height + 102
        End If
    End Sub
    '
    '   [PDF] ファイル消去
    '
    Private Sub aPdf_PdfDel(nRow As Integer)
        '
        Dim n0Dmy As Integer = 0
        Dim q0Dmy As String = ""
        '
        q0Msg = nRow.ToString & "行目のPDFを消去します。" & vbNewLine & vbNewLine _
            & "消去してよろしいですか？"
        q0Ttl = "■ PDF消去 ■"
        ' Only a reply of 1 from the confirm dialog goes on to delete.
        If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then
            ' On success the row's check and note are both cleared; on failure the grid is left
            ' unchanged and the code and text filled in by b_FilDel are shown.
            If b_FilDel(qPdf_FilNmePdf(nRow), n0Dmy, q0Dmy) Then
                aXss_SetChk(Me.PdfSpread, 1, nRow, False)
                aXss_SetTxt(Me.PdfSpread, 2, nRow, "")
            Else
                q0Msg = "ファイルエラーです。" & vbNewLine & vbNewLine _
                    & "　＜ご不便をおかけして申し訳ございません＞" & vbNewLine & vbNewLine _
                    & "エラー内容(" & n0Dmy.ToString & ")： " & q0Dmy
                q0Ttl = "■ ファイルエラー ■"
                AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
            End If
        End If
    End Sub
    '
    '   [PDF] ファイル表示
    '
    Private Sub aPdf_PdfDsp(nRow As Integer)
        '
        Dim b0Fil As Boolean = False
        Dim q0Fil As String = ""
        '
        q0Fil = qPdf_FilNmePdf(nRow)
        ' When b_Dir1 itself returns False, nothing is opened and no message is shown; only a
        ' confirmed missing file gets the "no PDF" notice.
        If b_Dir1(q0Fil, b0Fil, 0, "") Then
            If b0Fil Then
                '
                '   エラー時の対応を記述
                '
                Try
                    MessageBoxHelper.aUrl_Opn(q0Fil)
                    '
                Catch ex As Exception
                    ' The message reads Err.Number and Err.Description, which VB sets alongside
                    ' the caught exception.
                    q0Msg = "PDF表示エラーです。" & vbNewLine & vbNewLine _
                      & "　＜ご不便をおかけして申し訳ございません＞" & vbNewLine & vbNewLine _
                      & "エラー内容(" & Err.Number.ToString & ")： " & Err.Description _
                      & vbNewLine & vbNewLine & "エラー内容をご確認ください。"
                    q0Ttl = "■ PDF表示エラー ■"
                    n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
                End Try
            Else
                q0Msg = "PDFがありません。"
                q0Ttl = "■ PDF非存在 ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
            End If
        End If
    End Sub
    '
    '   [PDF] ファイル設定
    '
    Private Sub aPdf_PdfSet(nRow As Integer)
        '
        Dim n0Dmy As Integer = 0
        Dim q0Dmy As String = ""
        Dim q0Fiz As String = ""
        Dim q0Gai As String = ""
        Dim q0Fol As String = ""
        ' Static keeps the last browsed folder for this form instance across clicks, starting from
        ' LocalSettings.FolderDio.
        Static q0FolStc As String = LocalSettings.FolderDio
        '
        If b_DiaFilOpn(31, q0FolStc, q0Gai, q0Gai, False, "") Then
            q0Fiz = qPdf_FilNmePdf(nRow)
            '
            If Not (b_FilCpy(True, q0Gai, q0Fiz, n0Dmy, q0Dmy)) Then
                q0Msg = "ファイルエラーです。" & vbNewLine & vbNewLine _
                    & "　＜ご不便をおかけして申し訳ございません＞" & vbNewLine & vbNewLine _
                    & "エラー内容(" & n0Dmy.ToString & ")： " & q0Dmy
                q0Ttl = "■ ファイルエラー ■"
                AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
                Exit Sub
            End If
            '
            aXss_SetChk(Me.PdfSpread, 1, nRow, True)
            ' b_FilDiv takes the folder part of the source path so the next dialog opens where
            ' this file came from.
            b0Dmy = b_FilDiv(q0Gai, q0Fol, "", "", "", 0, "")
            q0FolStc = q0Fol
        End If
    End Sub
    '
    '   [PDF] プロパティー
    '
    Private Sub aPdf_Prp()
        '
        '   [PdfForm] フォームスタイル
        '
        ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
        a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)
        '
        '   [GRD] プロパティー
        '
        aXss_Ini(Me.PdfSpread, 1, True, True, True, False, True, False, False, True, True)
        '
        '   [GRD] スタイルクリア
        '
        ApplySpreadColors(Me.PdfSpread, 1, 1)
        '
        '   [GRD] Style
        '
        With Me.PdfSpread
            '
            .Dock = DockStyle.Fill
            ' The row count sets how many slots exist; aPdf_SetCon and aPdf_SetDat use the same
            ' limit, so the grid and the TSV stay the same size.
            .ActiveSheet.RowCount = o1Max.nPdfS
            With .ActiveSheet.Columns.Item(0)
                .BackColor = Color.LightGray
                ' Column 0 is shaded and cannot take focus, so the cursor only lands on the check,
                ' note and button columns.
                .CanFocus = False
            End With
            '
            aXss_FmtTxt(Me.PdfSpread, 2, -1, True, 60, False, "", False, False)
        End With
        '
        '   [GRD] 縞模様
        '
        aXss_RowAlternation(Me.PdfSpread, EditColor1, EditColor2)
    End Sub
    '
    '   [PDF] セット
    '
    Private Sub aPdf_SetCon()
        '
        Dim q0Dat As String = ""
        Dim q0Dmy As String = ""
        Dim q0Fil As String = ""
        Dim b0Fil As Boolean = False
        Dim n0Dmy As Integer = 0
        '
        '   PDF情報
        '
        q0Fil = qPdf_FilNmeTsv()
        If b_FilDioI(q0Fil, q0Dat, n0Dmy, q0Dmy) Then
            ' The TSV is pasted into column 2 only, rows 1 to nPdfS; if it cannot be read, the
            ' notes stay empty and the existence checks below still run.
            aXss_SetClp(Me.PdfSpread, 2, 1, 2, o1Max.nPdfS, q0Dat, False, True)
        End If
        '
        '   PDF存在 更新
        '
        For n0Dmy = 1 To o1Max.nPdfS
            q0Fil = qPdf_FilNmePdf(n0Dmy)
            If b_Dir1(q0Fil, b0Fil, 0, "") Then
                If b0Fil Then
                    aXss_SetChk(Me.PdfSpread, 1, n0Dmy, True)
                End If
            End If
        Next
    End Sub
    '
    '   [PDF] 日付更新
    '
    Private Sub aPdf_SetDat()
        '
        Dim q0Fil As String = ""
        Dim q0Dat As String = ""
        Dim n0Dmy As Integer = 0
        Dim q0Dmy As String = ""
        '
        '   ファイル操作
        '
        q0Fil = qPdf_FilNmeTsv()
        ' Column 2 is read back in the same block shape that aPdf_SetCon pasted, so the notes
        ' round-trip through the TSV row for row.
        q0Dat = qXss_GetClp(Me.PdfSpread, 2, 1, 2, o1Max.nPdfS, False)
        ' The form goes on closing whatever b_FilDioO returns; a failure is told first.
        b0Dmy = b_FilDioO(q0Fil, q0Dat, n0Dmy, q0Dmy)
        If Not b0Dmy Then
            q0Msg = "ファイルエラーです。" & vbNewLine & vbNewLine _
                & "　＜ご不便をおかけして申し訳ございません＞" & vbNewLine & vbNewLine _
                & "エラー内容(" & n0Dmy.ToString & ")： " & q0Dmy
            q0Ttl = "■ ファイルエラー ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
        End If
    End Sub
    '
    '   [PDF] 名前取得
    '
    Private Function qPdf_FilNmePdf(nRow As Integer) As String
        '
        Dim q0Dat As String = ""
        Dim q0Nms As String = ""
        Dim n0Dmy As Integer = 0
        '
        n0Dmy = nRow + 100
        q0Nms = q_StrRit(n0Dmy.ToString, 2, 0)
        '
        '   軸情報シート
        '
        With CachedAas1Dialog
            ' The key comes from column 85 of the result grid's currently active row, so the same
            ' slot number maps to a different file when another row is active.
            q0Dat = qXss_Idz(.ResultSpread, 85, .ResultSpread.ActiveSheet.ActiveRowIndex + 1)
        End With
        '
        Return q1FolPdf & q0Dat & "_" & q0Nms & ".pdf"
        '
    End Function
    '
    '   [PDF] 名前取得 TSV
    '
    Private Function qPdf_FilNmeTsv() As String
        '
        Dim q0Dat As String = ""
        '
        '   軸情報シート
        '
        With CachedAas1Dialog
            ' Uses the same key as qPdf_FilNmePdf, so each result row has one notes file beside
            ' its PDFs.
            q0Dat = qXss_Idz(.ResultSpread, 85, .ResultSpread.ActiveSheet.ActiveRowIndex + 1)
        End With
        '
        Return q1FolPdf & q0Dat & "_p.tsv"
        '
    End Function
    '
    '   [PdfForm] データモデル更新イベント
    '
    Private Sub oDataModel1_Changed(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.Model.SheetDataModelEventArgs) Handles oDataModel1.Changed
        '
        '   [PdfForm] データモデル 更新
        '
    End Sub
End Class
