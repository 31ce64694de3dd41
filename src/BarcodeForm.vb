''' <summary>
''' Shows barcode images for the current record and lets the user print them as a list. On Load the
''' form is styled, the spread is set up and the window is sized. On Shown, bBcd_SetCon copies the
''' barcode field text and a postal barcode string from row 2 of the cached dialog's MainSpread into
''' cells (1,1) and (1,2). Only if that returns True does aBcd_Dsp read those two cells back and
''' place images in rows below them. Because aBcd_Dsp depends on those cells, the copy must run
''' before the display.
''' </summary>
Public Class BarcodeForm

    Const z2FrmTtl = "バーコード表示"
    Const z2FrmMsg = "　バーコードの表示で、一覧印刷できます。"

    '--- ウィンドウ最低サイズ
    Const z2FrmMinHei = 600
    ''' <summary>
    ''' Applied as MinimumSize in aBcd_Prp, so the computed height can never shrink the window below
    ''' 600 by 490.
    ''' </summary>
    Const z2FrmMinWid = 490

    ' ****************************************************************************************************
    '   【　処理概要　】
    '       フォームを読み込んだ時の処理
    ' ****************************************************************************************************
    Private Sub BarcodeForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        a_FrmHid(Me, True)  '一度フォームを描画

        aBcd_Prp()

    End Sub

    Private Sub BarcodeForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' bBcd_SetCon returns False when no barcode field is set and the form has already closed,
        ' so drawing, cell focus and centring are skipped.
        If bBcd_SetCon() = True Then

            aBcd_Dsp()

            aXss_CelMve(BarcodeSpread, 1, 1, False, False, False)

            a_FrmCtr(Me, False)

        End If

        ' Runs whether or not the display happened.
        Me.Cursor = Cursors.Default

    End Sub

    ' ****************************************************************************************************
    '   【　処理概要　】
    '       「閉じる」ボタンが押された時の処理
    ' ****************************************************************************************************

    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) Handles BtnClo1.Click

        Me.Close()

    End Sub

    ' **************************************************************************************************** 
    '   【　処理概要　】
    '       「ヘルプ」ボタンを押された時の処理
    ' ****************************************************************************************************

    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles HelpButton.Click

        ShowHelp(Me, "bcd1")

    End Sub

    ' ****************************************************************************************************
    '   【　処理概要　】
    '       「印刷」ボタンを押された時の処理
    ' ****************************************************************************************************
    Private Sub BtnPrn1_Click(sender As Object, e As EventArgs) Handles BtnPrn1.Click

        aYos_Prn()

    End Sub

    ' ****************************************************************************************************
    '   【　処理概要　】
    '       バーコード画像を一覧に表示する
    '  【パラメータ】
    '       
    '  【戻り値】
    '       
    '  【備　考】
    '
    ' ****************************************************************************************************

    Private Sub aBcd_Dsp()

        Dim Chk As Boolean = False
        Dim iFld As Integer = 0
        Dim wVal As String = ""
        Dim wBcdImg As Image = Nothing
        ' The base row for images: field number iFld goes to row inyRow + iFld - 1, so field 1
        ' lands on row 5 and field 8 on row 12 of column 0.
        Dim inyRow As Integer = 5
        Dim Bcd1 As String
        Dim Bcd2 As String

        Bcd1 = qXss_GetTxt(BarcodeSpread, 1, 1)
        Bcd2 = qXss_GetTxt(BarcodeSpread, 1, 2)

        ' Fields 1 to 7 all render the same barcode text, while field 8 renders the postal string.
        ' oZzc_BcdImg receives the field number to decide how to draw each one.
        For iFld = 1 To 8

            If iFld = 8 Then  '郵便バーコード
                wVal = Bcd2
            Else
                wVal = Bcd1
            End If

            ' An empty source cell leaves that image row untouched.
            If wVal <> "" Then

                wBcdImg = oZzc_BcdImg(iFld, wVal, Chk)  'iFld:項目番号

                ' The image is stored only when oZzc_BcdImg reports success through Chk.
                If Chk = True Then
                    BarcodeSpread.ActiveSheet.SetValue(inyRow + iFld - 1, 0, wBcdImg)
                End If

            End If

        Next iFld

    End Sub

    ' ****************************************************************************************************
    '   【　処理概要　】
    '       ”印刷”
    '  【パラメータ】
    '       
    '  【戻り値】
    '       
    '  【備　考】
    '
    ' ****************************************************************************************************
    Private Sub aYos_Prn()

        q0Msg = "バーコード表示の印刷を実行します。" & vbCrLf & vbCrLf & "印刷してよろしいですか？"
        q0Ttl = "■ 印刷 ■"
        ' Printing proceeds only when the dialog returns OK; any other answer leaves the form
        ' unchanged.
        If My.Forms.MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = vbOK Then

            Me.Cursor = Cursors.WaitCursor

            StatusLabel.Text = "　バーコード表示を印刷中です・・・"

            ' Repaints the status strip so the in-progress text is visible before PrintSheet holds
            ' the UI thread.
            StaStr1.Refresh()

            BarcodeSpread.PrintSheet(0)

            ' Restores the form's standing status message once printing returns.
            StatusLabel.Text = z2FrmMsg
            Me.Cursor = Cursors.Default

        End If

    End Sub

    ' ****************************************************************************************************
    '   【　処理概要　】
    '       ”フォーム表示プロパティ設定”
    '  【パラメータ】
    '  【戻り値】
    '  【備　考】
    '
    ' ****************************************************************************************************
    Private Sub aBcd_Prp()

        Dim lngHeiCal As Integer = 0
        Dim lngWidCal As Integer = 0

        Call ApplyFormStyle(Me, StatusLabel, z2FrmTtl, z2FrmMsg)

        a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)  'ヘルプボタンにツールチップヘルプを設定

        aXss_Ini(BarcodeSpread, 2, True, True, True, False, True, False, False, True, True)
        ApplySpreadColors(BarcodeSpread, 1, 1)

        BarcodeSpread.Dock = DockStyle.Fill

        ' Cells (1,1) and (1,2) are the ones bBcd_SetCon fills and aBcd_Dsp reads back.
        aXss_FmtLbl(BarcodeSpread, 1, 1, True, False, Nothing)
        aXss_FmtLbl(BarcodeSpread, 1, 2, True, False, Nothing)

        ' Fills lngWidCal and lngHeiCal from the screen; only the height is used here.
        a_ScreenSiz(1, lngWidCal, lngHeiCal)

        MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)

        ' Takes 95% of the screen height, capped at 950. For example, 1040 becomes 988 and is then
        ' capped to 950, while 900 becomes 855.
        Me.Height = CInt(lngHeiCal * 0.95)
        If Me.Height > 950 Then   '最大サイズ
            Me.Height = 950
        End If

    End Sub

    ' ****************************************************************************************************
    '   【　処理概要　】
    '       設定されているバーコード位置から取る
    '  【パラメータ】
    '  【戻り値】
    '  【備　考】
    '
    ' ****************************************************************************************************
    Private Function bBcd_SetCon() As Boolean

        Dim lngFldNo As Integer = 0
        Dim wAdr As String = ""
        Dim wZip As String = ""
        Dim wBcdZip As String = ""


        ' HeaderBarcode is a column number in MainSpread; 0 means no barcode field has been
        ' linked.
        lngFldNo = CurrentHeader.HeaderBarcode

        If lngFldNo = 0 Then

            q0Msg = "バーコード項目が設定されていません。" & vbCrLf & vbCrLf &
                         "先に、「基本入力」画面の（文字部）項目紐付けで、バーコードと紐付けしてください。"

            q0Ttl = "■ バーコード項目 ■"
            n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)

            ' The function returns without assigning a result, so it yields False.
            Me.Close()

        Else

            Try

                With CachedAab1Dialog
                    aXss_SetTxt(BarcodeSpread, 1, 1, qXss_GetTxt(.MainSpread, 2, lngFldNo))   'バーコードのデータ
                    wZip = qXss_GetTxt(.MainSpread, 2, CurrentHeader.HeaderZip1)

                    ' Address parts are gathered only when a postal code exists. Each part whose
                    ' column number is nonzero is appended after a space, so if AddressZ1 is 0 the
                    ' address starts with a space.
                    If wZip <> "" Then  '郵便番号が設定されている場合

                        If CurrentHeader.HeaderAddressZ1 <> 0 Then
                            wAdr = qXss_GetTxt(.MainSpread, 2, CurrentHeader.HeaderAddressZ1)
                        End If

                        If CurrentHeader.HeaderAddress2 <> 0 Then
                            wAdr = wAdr & " " & qXss_GetTxt(.MainSpread, 2, CurrentHeader.HeaderAddress2)
                        End If

                        If CurrentHeader.HeaderAddress3 <> 0 Then
                            wAdr = wAdr & " " & qXss_GetTxt(.MainSpread, 2, CurrentHeader.HeaderAddress3)
                        End If

                    End If

                    ' q_PostBcd is called even when wZip is empty, and its result always goes into
                    ' cell (1,2).
                    wBcdZip = q_PostBcd(wZip, wAdr)
                    aXss_SetTxt(BarcodeSpread, 1, 2, wBcdZip)  '郵便バーコード
                End With

            Catch ex As Exception

            End Try

            ' True is returned even if an exception was caught above, so Shown still draws
            ' whatever text the cells hold.
            bBcd_SetCon = True

        End If

    End Function


End Class
