''' <summary>
''' Manages a set of per-record image slots shown as columns of the XssImg1 grid, with a preview
''' pane and printing. Load styles the form and sizes the grid to o1Max.nImgS columns. Shown then
''' restores the preview mode, reloads the row-2 text from a TSV file and fills row 1 with temporary
''' copies of the stored PNGs. Buttons in rows 3 to 5 of each column replace, delete or preview that
''' slot's stored file. Closing writes row 2 back to the same TSV. Every file name comes from the
''' row currently active in CachedAas1Dialog.ResultSpread.
''' </summary>
Public Class ImageForm

  Private WithEvents oDataModel1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel

  Private Const z2FrmTtl As String = "画像管理"
  Private Const z2FrmMsg As String = "　画像を複数管理できます。"
  Private Const z2FrmMinHei As Integer = 800
  Private Const z2FrmMinWid As Integer = 920

  Private Sub ImageForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    Me.Focus()
    aImg_SetDat()
  End Sub

  Private Sub ImageForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    ' b0Evt stays False from here until the end of the Shown setup, so it is False while the grid
    ' and combo are being filled.
    b0Evt = False
    ' Binding the data model here is what attaches the WithEvents Changed handler declared below.
    oDataModel1 = XssImg1.ActiveSheet.Models.Data
    a_FrmHid(Me, True)
    aImg_Prp()
  End Sub

  Private Sub ImageForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    aImg_SetCon()
    aImg_GetImg()
    aImg_PicMod()
    a_FrmMag(Me, 0.95, 0)
    aXss_CelMve(XssImg1, 1, 2, True, False, False)
    Me.Cursor = Cursors.Default
    b0Evt = True
  End Sub

  Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click
    Me.Close()
  End Sub

  Private Sub BtnCls1_Click(sender As Object, e As EventArgs) Handles BtnCls1.Click
    PicImg1.ImageLocation = Nothing
    PicImg1.Image = Nothing
    BtnPrn1.Enabled = False
  End Sub

  Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
    ShowHelp(Me, "img1")
  End Sub

  Private Sub BtnPrn1_Click(sender As Object, e As EventArgs) Handles BtnPrn1.Click
    aImg_Prn()
  End Sub

  Private Sub CboImg1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboImg1.SelectedIndexChanged
    aImg_PicMod()
  End Sub

  Private Sub XssImg1_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles XssImg1.ButtonClicked
    With e
      ' The event gives zero-based indexes; adding 1 makes them one-based, which is the numbering
      ' aImg_Btn's row cases and the slot routines use.
      aImg_Btn(.Column + 1, .Row + 1)
    End With
  End Sub

  Private Sub XssImg1_ColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles XssImg1.ColumnWidthChanged
    aXss_ColWidAdj(XssImg1)
  End Sub

  Private Sub XssImg1_EditModeOff(sender As Object, e As EventArgs) Handles XssImg1.EditModeOff
    ' Removing the handler on exit pairs with the AddHandler on entry, so the editing control has
    ' only one KeyDown subscription per edit session.
    RemoveHandler XssImg1.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
  End Sub

  Private Sub XssImg1_EditModeOn(sender As Object, e As EventArgs) Handles XssImg1.EditModeOn
    AddHandler XssImg1.EditingControl.KeyDown, AddressOf aXss_EdtKeyDwn
  End Sub

  Private Sub XssImg1_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles XssImg1.SubEditorOpening
    With XssImg1.ActiveSheet
      If TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is FarPoint.Win.Spread.CellType.TextCellType _
        Or TypeOf .GetCellType(.ActiveRowIndex, .ActiveColumnIndex) Is GrapeCity.Win.Spread.InputMan.CellType.GcTextBoxCellType Then
        ' Cancelling the sub-editor for both text cell types means plain text cells are edited in
        ' place only.
        e.Cancel = True
      End If
    End With
  End Sub

  Private Sub aImg_GetImg()
    Dim bChk As Boolean = False
    Dim qFil1 As String = ""
    ' Timestamp prefix for temporary copies; each slot appends its index, e.g. slot 3 gives the
    ' prefix plus "3.png".
    Dim qFil2 As String = o0App.qFolTmp & n_Dte("now") & n_Tme("now")
    Dim qFil3(o1Max.nImgS + 1) As String
    Dim i As Integer

    For i = 1 To o1Max.nImgS
      qFil1 = qImg_FilNmeImg(i)

      If b_Dir1(qFil1, bChk, 0, "") Then
        If bChk Then
          qFil3(i) = qFil2 + i.ToString + ".png"

          ' The grid is given the temporary copy, not the stored file; slots whose file is missing
          ' or fails to copy stay empty.
          If b_FilCpy(True, qFil1, qFil3(i), 0, "") Then
            aXss_SetImgFil(XssImg1, i, 1, qFil3(i), 2)
          End If
        End If
      End If
    Next
  End Sub

  Private Sub aImg_Btn(ByVal nCol As Integer, ByVal nRow As Integer)
    ' Only rows 3, 4 and 5 hold action buttons; a click in any other row does nothing.
    Select Case nRow
      Case 3
        aImg_ImgSet(nCol)
      Case 4
        aImg_ImgCls(nCol)
      Case 5
        aImg_ImgDsp(nCol)
    End Select
  End Sub

  Private Sub aImg_ImgCls(ByVal nCol As Integer)
    Dim nErr As Integer = 0
    Dim qMsg2 As String = ""

    q0Msg = nCol.ToString & "列目の画像を消去します。" & vbCrLf & vbCrLf & "消去してよろしいですか？"
    q0Ttl = "■ 画像消去 ■"

    ' Anything other than result 1 from the confirmation leaves the file and the cell untouched.
    If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub
    If Not b_FilDel(qImg_FilNmeImg(nCol), nErr, qMsg2) Then
      q0Msg = "ファイルエラーです。" & vbCrLf & vbCrLf & "　＜ご不便をおかけして申し訳ございません＞" _
            & vbCrLf & vbCrLf & "エラー内容(" & nErr.ToString & ")： " & qMsg2
      q0Ttl = "■ ファイルエラー ■"
      n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
      Exit Sub
    End If

    ' The image cell is cleared only after the delete succeeds; nCol - 1 turns the one-based slot
    ' back into a grid column index.
    XssImg1.ActiveSheet.SetValue(0, nCol - 1, Nothing)
  End Sub

  Private Sub aImg_ImgDsp(ByVal nCol As Integer)
    Dim bChk As Boolean = False
    Dim qFil1 As String = ""

    qFil1 = qImg_FilNmeImg(nCol)

    If b_Dir1(qFil1, bChk, 0, "") Then
      If bChk Then
        PicImg1.ImageLocation = qFil1
        BtnPrn1.Enabled = True
      End If
    End If
  End Sub

  Private Sub aImg_ImgSet(ByVal nCol As Integer)
    ' Static, so the dialog's start folder is read from LocalSettings once and then carries over
    ' between calls for the life of the process.
    Static qFolDio As String = LocalSettings.FolderDio
    Dim qFilImg As String = ""
    Dim qFil1 As String = ""
    Dim qFol2 As String = ""
    Dim qFil2 As String = o0App.qFolTmp & n_Dte("now") & n_Tme("now") & ".png"

    If Not b_DiaFilOpn(21, qFolDio, "", qFil1, False, "") Then Exit Sub
    qFilImg = qImg_FilNmeImg(nCol)

    Dim nErr As Integer = 0
    Dim qMsg2 As String = ""

    Do
      ' The picked image is written to a new temporary PNG; the loop repeats while b_ErrRetry
      ' returns True, and any other failure exits with nothing changed.
      If Not b_ImgChgSiz(7, qFil1, qFil2, nErr, qMsg2) Then
        If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qMsg2) Then
          Continue Do
        End If

        Exit Sub
      End If

      Exit Do
    Loop

    aXss_SetImgFil(XssImg1, nCol, 1, qFil2, 2)

    ' The resized temporary file, not the original pick, becomes the stored slot file.
    If Not b_FilCpy(True, qFil2, qFilImg, nErr, qMsg2) Then
      q0Msg = "ファイルエラーです。" & vbCrLf & vbCrLf & "　＜ご不便をおかけして申し訳ございません＞" _
            & vbCrLf & vbCrLf & "エラー内容(" & nErr.ToString & ")： " & qMsg2
      q0Ttl = "■ ファイルエラー ■"
      n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
      Exit Sub
    End If

    ' b_FilDiv puts the picked file's folder in qFol2, so the next dialog opens there.
    b0Dmy = b_FilDiv(qFil1, qFol2, "", "", "", 0, "")
    qFolDio = qFol2
  End Sub

  Private Sub aImg_PicMod()
    With PicImg1
      ' SelectedIndex + 1 maps items 0 to 2 to Normal, Center and Stretch; item 3 and a missing
      ' selection (-1) both fall to Zoom.
      Select Case CboImg1.SelectedIndex + 1
        Case 1
          .SizeMode = PictureBoxSizeMode.Normal
        Case 2
          .SizeMode = PictureBoxSizeMode.CenterImage
        Case 3
          .SizeMode = PictureBoxSizeMode.StretchImage
        Case Else
          .SizeMode = PictureBoxSizeMode.Zoom
      End Select
    End With
  End Sub

  Private Sub aImg_Prn()
    q0Msg = "表示している画像を、用紙サイズ以内で印刷します。" & vbCrLf & vbCrLf & "印刷してよろしいですか？"
    q0Ttl = "■ 画像印刷 ■"

    If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> DialogResult.OK Then Exit Sub

    PrnDoc1.Print()
  End Sub

  Private Sub aImg_PrnExe(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    Dim nImgHei As Single = 0
    Dim nImgWid As Single = 0
    Dim nPrnScl As Single = 0.0
    Dim nDspWid As Single = 0
    Dim nDspHei As Single = 0
    Dim nWdhScl As Single = 1
    Dim nHigScl As Single = 1
    Dim oArea As Drawing.RectangleF = PrnDoc1.DefaultPageSettings.PrintableArea
    ' The page bounds are used when the printer reports no printable area.
    If oArea.IsEmpty Then oArea = e.PageBounds

    nDspWid = oArea.Width
    nDspHei = oArea.Height

    With PicImg1.Image
      nImgWid = .Width
      nImgHei = .Height
    End With

    ' Each scale drops below 1 only when the image is larger than that side of the area, so a
    ' small image prints at full size and is never enlarged.
    If nImgWid > nDspWid Then
      nWdhScl = nDspWid / nImgWid
    End If

    If nImgHei > nDspHei Then
      nHigScl = nDspHei / nImgHei
    End If

    ' The smaller scale wins, keeping the aspect ratio: a 1600x1200 image on an 800x1000 area
    ' gives width 0.5 and height 0.833, so it prints at 800x600.
    If nHigScl < nWdhScl Then
      nPrnScl = nHigScl
    Else
      nPrnScl = nWdhScl
    End If

    e.Graphics.DrawImage(PicImg1.Image, 0, 0, nImgWid * nPrnScl, nImgHei * nPrnScl)
  End Sub

  Private Sub aImg_Prp()
    ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)
    a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)
    PicImg1.Dock = DockStyle.Fill
    aXss_Ini(XssImg1, 1, True, True, True, False, True, False, False, True, True)
    ApplySpreadColors(XssImg1, 1, 1)
    XssImg1.Dock = DockStyle.Fill
    XssImg1.ActiveSheet.ColumnCount = o1Max.nImgS
    aXss_FmtTxt(XssImg1, -1, 2, True, 60, False, "", False, False)
    aXss_ColHedNum(XssImg1)
    Me.MinimumSize = New System.Drawing.Size(z2FrmMinWid, z2FrmMinHei)
  End Sub

  Private Sub aImg_SetCon()
    Dim qFil1 As String = ""

    With IniData
      ' Stored modes 1 to 4 select items 0 to 3; any other value, including 0, selects item 3
      ' (Zoom).
      Select Case .nCboImgMod
        Case 1 To 4
          CboImg1.SelectedIndex = (IniData.nCboImgMod - 1)
        Case Else
          CboImg1.SelectedIndex = 3
      End Select
    End With

    If b_FilDioI(qImg_FilNmeTsv(), qFil1, 0, "") Then
      ' Loads the saved text into row 2 across columns 1 to nImgS; it is the same range
      ' aImg_SetDat writes back on close.
      aXss_SetClp(XssImg1, 1, 2, o1Max.nImgS, 2, qFil1, False, True)
    End If
  End Sub

  Private Sub aImg_SetDat()
    Dim nErr As Integer = 0
    Dim qMsg2 As String = ""
    If Not b_FilDioO(qImg_FilNmeTsv(), qXss_GetClp(XssImg1, 1, 2, o1Max.nImgS, 2, False), nErr, qMsg2) Then
      q0Msg = "ファイルエラーです。" & vbCrLf & vbCrLf & "　＜ご不便をおかけして申し訳ございません＞" _
            & vbCrLf & vbCrLf & "エラー内容(" & nErr.ToString & ")： " & qMsg2
      q0Ttl = "■ ファイルエラー ■"
      n0Dmy = MessageBoxHelper.n_MsgBox(4, q0Msg, q0Ttl, 30, True)
    End If
  End Sub

  Private Function qImg_FilNmeImg(ByVal nCol As Integer) As String
    Dim qIdz As String = ""
    Dim qNme As String = ""

    ' Adding 100 gives a three-digit string for columns up to 899 (column 3 becomes "103") before
    ' q_StrRit is applied.
    qNme = q_StrRit((nCol + 100).ToString, 2, 0)

    With CachedAas1Dialog
      ' The prefix comes from the row currently active in ResultSpread, so the path changes if
      ' that row changes while the form is open.
      qIdz = qXss_Idz(.ResultSpread, 85, .ResultSpread.ActiveSheet.ActiveRowIndex + 1)
    End With

    Return q1FolImg + qIdz + "_" + qNme + ".png"
  End Function

  Private Function qImg_FilNmeTsv() As String
    Dim qIdz As String = ""

    With CachedAas1Dialog
      qIdz = qXss_Idz(.ResultSpread, 85, .ResultSpread.ActiveSheet.ActiveRowIndex + 1)
    End With

    ' Shares the same prefix as the slot images, so a record's TSV and PNGs sit together in
    ' q1FolImg.
    Return q1FolImg + qIdz + "_i.tsv"
  End Function

  Private Sub oDataModel1_Changed(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.Model.SheetDataModelEventArgs) Handles oDataModel1.Changed

  End Sub

  Private Sub PrnDoc1_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrnDoc1.PrintPage
    aImg_PrnExe(e)
  End Sub

End Class
