' Handles the customer-entry screen's field linking, mail and map launchers, master-cell lookup,
' maintenance notice, busy status, list navigation and print previews. Link state lives in
' CurrentHeader (and o1Add) as one-based grid row numbers, with 0 meaning unlinked. SetLinkHeader
' and ClearLink change one field and then call aZzc_LnkSet, which redraws both link columns from
' every field and saves the header. Messages go through the shared q0Msg and q0Ttl, filled just
' before each MessageBoxHelper.n_MsgBox call, whose answer 1 counts as yes. The mail, map and
' master routines read cell text from the dialog grids through GridUtilities, using the linked
' rows to find the cells.
Option Strict Off
Option Explicit On

Partial Module AppHelpers
	
	'----------------------------------------------------
	'   機能：ローカルPCの暫定クリア
	'       ：ローカルPCフォルダに、アップロードファイルがある場合
	'----------------------------------------------------
	Public Sub ClearLocalData()
		' The deletion runs only when the confirmation returns 1; any other answer leaves the
		' folder untouched.
		q0Msg = "ローカルPCにあります、暫定データをクリアします。" & vbCrLf & vbCrLf & _
				"クリアしてよろしいですか？"
		q0Ttl = "■ ローカルクリア ■"
		If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = 1 Then
			' The temporary folder path is passed to AppState.a_FolDelMak. The completion message
			' below depends on LocalSettings.DialogFinished afterwards, not on a return value from
			' this call.
			Call AppState.a_FolDelMak(o0App.qFolTmp)
			If LocalSettings.DialogFinished Then
				q0Msg = "ローカルPCの暫定データを クリアしました。"
				q0Ttl = "■ ローカルクリア ■"
				n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
			End If
		End If
	End Sub


	'----------------------------------------------------
	'   機能：link formでのクリア処理（スプレッドシートの表示も併せて）
	'----------------------------------------------------
	Public Sub ClearLink(ByVal nKnd As Integer, ByVal nLnk As Integer, ByVal qBtn As String)
        'nKnd ... 1:帳票テキストデータ  2:帳票数式
        'nLnk ... 1:郵便番号  2:住所1  3:住所2  4:住所3　5:郵便番号?　6:住所?　7:名前1  8:名前2  9:名前3 10:メール 11:URL　12:バーコード 13:重複禁止 14:TEL
        Select Case qBtn
			' "－" is the caption aZzc_LnkSet puts on every unlinked button, so pressing it means
			' there is nothing to unlink. The routine warns and returns before asking for
			' confirmation.
			Case "－"
				q0Msg = "項目が紐付けされていません。"
				q0Ttl = "■ 項目紐付け解除 ■"
				n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
				Exit Sub
		End Select
		
		' vbOK is 1, the same yes value the other confirmations in this module compare against.
		q0Msg = qBtn & " 項目の紐付けを解除してよろしいですか？"
		q0Ttl = "■ 項目紐付け解除 ■"
		If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) = vbOK Then
            ' nKnd picks the field group and nLnk the field, and zeroing a field marks it
            ' unlinked. Ids 1 to 14 go to CurrentHeader and 15 to o1Add. An id outside a group's
            ' cases changes nothing, but aZzc_LnkSet still runs and saves.
            Select Case nKnd
                Case 1
                    Select Case nLnk
                        Case 1 : CurrentHeader.HeaderZip1 = 0
                        Case 2 : CurrentHeader.HeaderAddressZ1 = 0
                        Case 3 : CurrentHeader.HeaderAddress2 = 0
                        Case 4 : CurrentHeader.HeaderAddress3 = 0
                        Case 5 : CurrentHeader.HeaderZip2 = 0
                        Case 6 : CurrentHeader.HeaderAddressZ2 = 0
                        Case 7 : CurrentHeader.HeaderName1 = 0
                        Case 8 : CurrentHeader.HeaderName2 = 0
                        Case 9 : CurrentHeader.HeaderName3 = 0
                        Case 10 : CurrentHeader.HeaderMail = 0
                        Case 11 : CurrentHeader.nHedUrl = 0
                        Case 12 : CurrentHeader.HeaderBarcode = 0
                        Case 13 : CurrentHeader.nHedNot = 0
                        Case 14 : CurrentHeader.HeaderTel = 0
                        Case 15 : o1Add.HeaderElement1 = 0
                    End Select
                Case 2
                    Select Case nLnk
                        Case 1 : CurrentHeader.nHedAge = 0
                        Case 2 : CurrentHeader.nHedYearS = 0
                        Case 3 : CurrentHeader.HeaderSchedule = 0
                    End Select
                    ' Age and year-count links feed a derived calculation, so clearing either one
                    ' re-runs aZzc_AgeYearS. aZzc_LnkSet runs it again as well.
                    Select Case nLnk
                        Case 1, 2
                            Call aZzc_AgeYearS()
                    End Select
            End Select
            ' Redraws both link columns from all fields and saves, so the grid and the stored
            ' header stay in step.
            Call aZzc_LnkSet()
		End If
	End Sub
	
	'----------------------------------------------------
	'   機能：link formでのクリック処理
	'----------------------------------------------------
	Public Sub SetLinkHeader(ByVal nKnd As Integer, ByVal nLnk As Integer, ByVal nRow As Integer)
		
		' CurrentLink is reset before Kind and LinkId are set, so nothing from an earlier link
		' dialog carries over.
		Call InitLinkData()
		With CurrentLink
			.Kind = nKnd
			.LinkId = nLnk
			' The dialog works on CurrentLink, and the field is assigned only when the dialog sets
			' Entered.
			Call DialogRouter.DispatchByCode("lnk1") 'link form start
			If .Entered Then
                Select Case nKnd
                    Case 1
                        ' Uses LinkId as it stands after the dialog returns, not the nLnk
                        ' argument, and stores nRow, the clicked grid row. For example, link 10 on
                        ' row 5 sets HeaderMail to 5.
                        Select Case .LinkId
                            Case 1 : CurrentHeader.HeaderZip1 = nRow
                            Case 2 : CurrentHeader.HeaderAddressZ1 = nRow
                            Case 3 : CurrentHeader.HeaderAddress2 = nRow
                            Case 4 : CurrentHeader.HeaderAddress3 = nRow
                            Case 5 : CurrentHeader.HeaderZip2 = nRow
                            Case 6 : CurrentHeader.HeaderAddressZ2 = nRow
                            Case 7 : CurrentHeader.HeaderName1 = nRow
                            Case 8 : CurrentHeader.HeaderName2 = nRow
                            Case 9 : CurrentHeader.HeaderName3 = nRow
                            Case 10 : CurrentHeader.HeaderMail = nRow
                            Case 11 : CurrentHeader.nHedUrl = nRow
                            Case 12 : CurrentHeader.HeaderBarcode = nRow
                            Case 13 : CurrentHeader.nHedNot = nRow
                            Case 14 : CurrentHeader.HeaderTel = nRow
                            Case 15 : o1Add.HeaderElement1 = nRow
                        End Select
                    Case 2
                        Select Case .LinkId
                            Case 1 : CurrentHeader.nHedAge = nRow
                            Case 2 : CurrentHeader.nHedYearS = nRow
                            Case 3 : CurrentHeader.HeaderSchedule = nRow
                        End Select
                End Select
                Call aZzc_LnkSet()
			End If
			
		End With
	End Sub
	
	'----------------------------------------------------
	'   機能：link formでのスプレッド情報表示
	'----------------------------------------------------
	Public Sub aZzc_LnkSet()
		Dim nCnt As Integer
		
		nCnt = 0
		With DialogRouter.CachedAab1Dialog
			' Layout is suspended across the many cell updates and resumed at the end of the With
			' block.
			.SuspendLayout()
			
			' Clears the link-id columns before redrawing, so a field unlinked since the last
			' redraw leaves no stale id behind.
			Call GridUtilities.aXss_Cls(.MainSpread, 3, 1, 3, 36, True)
			Call GridUtilities.aXss_Cls(.MainSpread, 11, 1, 11, 36, True)
			
			'解除ボタンの表示
			For nCnt = 1 To 36
				' Every row first gets the "－" button, and the blocks below overwrite only the
				' rows that are linked.
				Call GridUtilities.aXss_SetBtn(.MainSpread, 4, nCnt, "－")
			Next 
			For nCnt = 1 To 12
				Call GridUtilities.aXss_SetBtn(.MainSpread, 12, nCnt, "－")
			Next 
			
			With .MainSpread.ActiveSheet
				'表示定義が、既に紐付けされている場合のみ１を入れておく
				If CurrentHeader.HeaderZip1 <> 0 Then
					' SetValue takes a zero-based row and column, hence the -1, and the value
					' stored is the link id. For example, HeaderMail = 5 writes 10 at row index 4,
					' column index 2, and labels the row-5 button メール.
					.SetValue(CurrentHeader.HeaderZip1 - 1, 2, 1)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderZip1, "●郵便番号")
				End If
				If CurrentHeader.HeaderAddressZ1 <> 0 Then
					.SetValue(CurrentHeader.HeaderAddressZ1 - 1, 2, 2)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderAddressZ1, "●住所1")
				End If
				If CurrentHeader.HeaderAddress2 <> 0 Then
					.SetValue(CurrentHeader.HeaderAddress2 - 1, 2, 3)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderAddress2, "住所2")
				End If
				If CurrentHeader.HeaderAddress3 <> 0 Then
					.SetValue(CurrentHeader.HeaderAddress3 - 1, 2, 4)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderAddress3, "住所3")
				End If
				If CurrentHeader.HeaderZip2 <> 0 Then
					.SetValue(CurrentHeader.HeaderZip2 - 1, 2, 5)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderZip2, "○郵便番号")
				End If
				If CurrentHeader.HeaderAddressZ2 <> 0 Then
					.SetValue(CurrentHeader.HeaderAddressZ2 - 1, 2, 6)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderAddressZ2, "○住所")
				End If
				If CurrentHeader.HeaderName1 <> 0 Then
					.SetValue(CurrentHeader.HeaderName1 - 1, 2, 7)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderName1, "名前1")
				End If
				If CurrentHeader.HeaderName2 <> 0 Then
					.SetValue(CurrentHeader.HeaderName2 - 1, 2, 8)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderName2, "名前2")
				End If
				If CurrentHeader.HeaderName3 <> 0 Then
					.SetValue(CurrentHeader.HeaderName3 - 1, 2, 9)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderName3, "名前3")
				End If
				If CurrentHeader.HeaderMail <> 0 Then
					.SetValue(CurrentHeader.HeaderMail - 1, 2, 10)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderMail, "メール")
				End If
				If CurrentHeader.nHedUrl <> 0 Then
					.SetValue(CurrentHeader.nHedUrl - 1, 2, 11)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.nHedUrl, "URL")
				End If
				If CurrentHeader.HeaderBarcode <> 0 Then
					.SetValue(CurrentHeader.HeaderBarcode - 1, 2, 12)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderBarcode, "バーコード")
				End If
				If CurrentHeader.nHedNot <> 0 Then
					.SetValue(CurrentHeader.nHedNot - 1, 2, 13)
					Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.nHedNot, "重複禁止")
				End If
                If CurrentHeader.HeaderTel <> 0 Then
                    .SetValue(CurrentHeader.HeaderTel - 1, 2, 14)
                    Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, CurrentHeader.HeaderTel, "電話番号")
                End If
                ' Id 15 is the only link kept in o1Add rather than CurrentHeader. When two fields
                ' point at the same row, the block further down wins because it writes last.
                If o1Add.HeaderElement1 <> 0 Then
                    .SetValue(o1Add.HeaderElement1 - 1, 2, 15)
                    Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 4, o1Add.HeaderElement1, "電子帳簿保存検索名")
                End If

                ' The second group (nKnd 2) uses column index 10 and the column-12 buttons, which
                ' were reset only for rows 1 to 12.
                If CurrentHeader.nHedAge <> 0 Then
                    .SetValue(CurrentHeader.nHedAge - 1, 10, 1)
                    Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 12, CurrentHeader.nHedAge, "年齢")
                End If
                If CurrentHeader.nHedYearS <> 0 Then
                    .SetValue(CurrentHeader.nHedYearS - 1, 10, 2)
                    Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 12, CurrentHeader.nHedYearS, "年数")
                End If
                If CurrentHeader.HeaderSchedule <> 0 Then
                    .SetValue(CurrentHeader.HeaderSchedule - 1, 10, 3)
                    Call GridUtilities.aXss_SetBtn(DialogRouter.CachedAab1Dialog.MainSpread, 12, CurrentHeader.HeaderSchedule, "お知らせ")
                End If
            End With
			'-----------------------------------------------------------------------------
        Call aZzc_AgeYearS() '年齢/年数

		.ResumeLayout()
		End With

        ' Saving happens on every redraw, so a link or unlink is stored at once. "hed" is given
        ' CurrentHeader, then "dt1" runs with no objects.
        b0Dmy = RunSaveOperation("hed", CurrentHeader, Nothing)
        b0Dmy = RunSaveOperation("dt1", Nothing, Nothing) 'NEW：クリア情報をセットしないと・・・
    End Sub

    '----------------------------------------------------
	'   機能：顧客マスター メールアドレスへメーラーをかませる
	'----------------------------------------------------
	Public Sub OpenMailer()
		Dim qMal As String = ""
		
		Call DialogRouter.CachedAab1Dialog.Focus()
		' HeaderMail holds the grid row linked as the mail address, and 0 means no link, so there
		' is no cell to read.
		If CurrentHeader.HeaderMail = 0 Then
            q0Msg = "メールアドレス項目が設定されていません。" & vbCrLf & vbCrLf & _
            "先に、「基本入力」画面の（文字部）項目紐付けで、メールアドレスと紐付けしてください。"
            q0Ttl = "■ メーラー起動 ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            Exit Sub
		End If
		' Reads the address text from column 2 of the linked row.
		qMal = GridUtilities.qXss_GetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, CurrentHeader.HeaderMail)
		If qMal = "" Then
			q0Msg = "メールアドレスが入力されていません。" & vbCrLf & vbCrLf & _
					"宛先空欄で、メールソフト（メーラー）を起動しますか？"
			q0Ttl = "■ メーラー起動 ■"
			' An empty address needs an explicit yes, and this dialog is shown with False rather
			' than True as its last flag. A filled address is shown inside the prompt for
			' confirmation.
			If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, False) <> 1 Then Exit Sub
		Else
			q0Msg = "「" & qMal & "」を宛先にして、メールソフト（メーラー）を起動します。" & vbCrLf & vbCrLf & _
					"よろしいですか？"
			q0Ttl = "■ メーラー起動 ■"
			If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True) <> 1 Then Exit Sub
		End If
		' qMal may be empty here, which starts the mailer with no recipient.
		Call MessageBoxHelper.a_MailExe(qMal, "", "", "", "", "")
	End Sub

	'----------------------------------------------------
	'   機能：住所表示（バックグランドでマップ表示）
	'----------------------------------------------------
	Public Sub aZzc_Map()
		Dim nErr As Integer = 0
        Dim qAdr As String = ""
        Dim qTtl As String = ""
        Dim qRet As String = ""
        Dim nHed(4) As Integer

		' Indexes 1 to 3 hold the rows linked to address 1, 2 and 3.
		With CurrentHeader
			nHed(1) = .HeaderAddressZ1
			nHed(2) = .HeaderAddress2
			nHed(3) = .HeaderAddress3
		End With

		Call DialogRouter.CachedAab1Dialog.Focus()
		
		With DialogRouter.CachedAab1Dialog
			' Linked parts are joined in order with single spaces, and an unlinked part (row 0) is
			' skipped. For example, texts "A" and "B" with the third part unlinked give "A B ".
			If nHed(1) > 0 Then qAdr = qAdr & GridUtilities.qXss_GetTxt(.MainSpread, 2, nHed(1)) & " "
			If nHed(2) > 0 Then qAdr = qAdr & GridUtilities.qXss_GetTxt(.MainSpread, 2, nHed(2)) & " "
			If nHed(3) > 0 Then qAdr = qAdr & GridUtilities.qXss_GetTxt(.MainSpread, 2, nHed(3))
		End With

		' TrimEnd removes the trailing separator, so nothing opens when every linked cell is empty
		' or blank.
		If qAdr.TrimEnd() <> "" Then

			' The joined address text is appended as it is to a Google Maps place URL.
			qRet = "https://www.google.co.jp/maps/place/" & qAdr

			' b_UrlExe returns False on failure and hands back the error number and text through
			' nErr and qTtl, which go into the message.
			If Not MessageBoxHelper.b_UrlExe(qRet, "", nErr, qTtl) Then
				q0Msg = "ブラウザー起動中にエラーがありました。" & vbCrLf & vbCrLf & _
			   "エラー内容(" & nErr & ")： " & qTtl & vbCrLf & vbCrLf & _
			 "住所内容等をご確認ください。"
                q0Ttl = "■ ブラウザー起動エラー ■"
                n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 30, True)
                Exit Sub
            End If
        End If
	End Sub
	
	'----------------------------------------------------
	'   機能：マスター処理・呼出処理
	'----------------------------------------------------
	Public Sub HandleMasterCell(ByRef oXss As FarPoint.Win.Spread.FpSpread, _
						ByVal nPrc As Integer, _
						ByVal nCol As Integer, _
						ByVal nRow As Integer)
        Dim qOld As String = ""
		' InitMasterData resets MasterBuffer before it is filled for this cell.
		Call InitMasterData()
		With MasterBuffer
			.Precision = nPrc '処理内容
			' The grid's Name decides how kind, label and IME flag are derived. For any other name
			' those fields keep their reset values.
			Select Case oXss.Name
				Case "XssAab1"
					' Rows map to kinds from 1000, so row 7 gives 1007. The label comes from
					' column 1, and the IME flag comes from the zero-based cell (nRow-1, 1), which
					' is the same row's second column.
					.Kind = 1000 + nRow
					.KindText = GridUtilities.qXss_GetTxt(oXss, 1, nRow)
					.Ime = (oXss.ActiveSheet.Cells(nRow - 1, 1).ImeMode = ImeMode.On) 'FEI13
					' For registration (nPrc 2), the current cell text plus a line break is passed
					' on to aZzc_MasReg.
					If nPrc = 2 Then qOld = GridUtilities.qXss_GetTxt(oXss, 2, nRow) & vbCrLf 'FE17
				Case "XssAah1"
					' Columns map to kinds from 2000, so column 3 gives 2001. The title comes from
					' the column header, and the IME flag comes from the matching CurrentHeader
					' setting for columns 3 to 6.
					.Kind = 2000 + (nCol - 2)
					.KindText = GridUtilities.qXss_GetHedNme(oXss, 1, nCol)
					Select Case nCol
						Case 3 : .Ime = CurrentHeader.bImeAahStr1
						Case 4 : .Ime = CurrentHeader.bImeAahStr2
						Case 5 : .Ime = CurrentHeader.bImeAahStr3
						Case 6 : .Ime = CurrentHeader.bImeAahStr4
					End Select
					If nPrc = 2 Then qOld = GridUtilities.qXss_GetTxt(oXss, nCol, nRow) & vbCrLf 'FE17
				Case "XssStr1"
					' XssStr1 uses its column-2 header as the label and forces nRow to 1, so a
					' chosen value is written to row 1.
					.Kind = 1000 + nRow
					.KindText = GridUtilities.qXss_GetHedNme(oXss, 2, 1)
					nRow = 1
			End Select

            ' nPrc 2 registers, 3 opens the master editor, and any other value opens the master
            ' picker.
            Select Case nPrc
                Case 2
                    Call aZzc_MasReg(qOld)
                Case 3
                    Call EditMaster()
                Case Else
                    Call CallMaster()
                    If .Enter Then
						' The picked Selection goes into the clicked cell only when the picker set
						' Enter. Writes on XssStr1 do not raise IsChanged.
						Call GridUtilities.aXss_SetTxt(oXss, nCol, nRow, .Selection)
                        If oXss.Name <> "XssStr1" Then IsChanged = True
                    End If
            End Select
		End With
	End Sub
	
	'----------------------------------------------------
	'   機能：顧客マスター 独自メーラーを呼出
	'----------------------------------------------------
	Public Sub OpenCustomMailer()
		Dim qMal As String = ""
		
		Call DialogRouter.CachedAab1Dialog.Focus()
		' Runs the same checks as OpenMailer: a linked mail row is required, and an empty address
		' needs a yes.
		If CurrentHeader.HeaderMail = 0 Then
            q0Msg = "メールアドレス項目が設定されていません。" & vbCrLf & vbCrLf & _
            "先に、「基本入力」画面の（文字部）項目紐付けで、メールアドレスと紐付けしてください。"
            q0Ttl = "■ 独自メーラー ■"
            n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 10, True)
            Exit Sub
		End If
		qMal = GridUtilities.qXss_GetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, CurrentHeader.HeaderMail)
		If qMal = "" Then
			q0Msg = "メールアドレスが入力されていません。" & vbCrLf & vbCrLf & _
					"宛先空欄で、「独自メーラー」を起動しますか？"
			q0Ttl = "■ 独自メーラー ■"
			If MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, False) <> 1 Then Exit Sub
		End If
		' No confirmation is asked for a filled address; the "mlx1" dialog opens directly.
		Call DialogRouter.DispatchByCode("mlx1")
	End Sub
	
	'----------------------------------------------------
	'   機能：メンテナンス情報 更新 機能追加 FE89
	'----------------------------------------------------
    Public Sub CheckMaintenance(ByVal oLbl As Label, ByRef oTmr As Timer)

        Dim qBuf As String = ""
        Dim qRet As String = ""

        ' Any non-empty content fetched from the notice file means maintenance is on. A failed
        ' fetch or an empty body hides the label and returns.
        If b_WebHttpGet(1, "https://maintenance.example/kob8/kob8mnt.dat", qBuf, 0, "") Then
            qRet = qBuf
        End If
        If qRet = "" Then
            oLbl.Visible = False
            Exit Sub
        End If
        ' The timer is stopped while the long notice is shown and restarted after it closes, so
        ' its ticks pause during the notice.
        oTmr.Enabled = False 'FC239
        oLbl.Visible = True
        q0Msg = "弊社サーバーが、現在メンテナンス中です。" & vbCrLf & _
                "ご迷惑をおかけいたしまして、誠に申し訳ございません。" & vbCrLf & vbCrLf & _
                "事前告知がある場合は 定期メンテナンスで、ない場合は サーバー障害等の緊急メンテナンスとなります。" & vbCrLf & vbCrLf & _
                "現在処理中のオペレーションは 速やかにそれを終了し、メンテナンス終了まで しばらくお待ちいただけますようお願い申しあげます。" & vbCrLf & vbCrLf & _
                "誠に申し訳ございませんが、ご理解の程お願い申しあげます。" & vbCrLf & vbCrLf & _
                "※メンテナンス終了後は、起動後 ウインドウ下部の『顧客番８』最新情報でその説明を記させていただきます。"
        q0Ttl = "■ 弊社サーバーメンテ中 ■"
        n0Dmy = MessageBoxHelper.n_MsgBox(3, q0Msg, q0Ttl, 300, True)
        oTmr.Enabled = True 'FC239

    End Sub

    '----------------------------------------------------
    '   機能：処理中 メッセージ表示 FC88
    '----------------------------------------------------
    Public Sub aZzc_Msg(ByVal bMsg As Boolean, Optional ByVal qMsg As String = "　しばらくお待ちください・・・")

        With DialogRouter.CachedAaa1Dialog
            ' True shows the text with a wait cursor and repaints at once, so the message is
            ' visible before the caller's work runs. False clears both.
            Select Case bMsg
                Case True
                    .StatusLabel.Text = qMsg
                    .Cursor = Cursors.WaitCursor
                    .Refresh()
                Case False
                    .StatusLabel.Text = ""
                    .Cursor = Cursors.Default
            End Select
        End With
    End Sub

    '----------------------------------------------------
    '   機能：上下空間キー押下時の位置及び表示制御
    '   項目：１.顧客一覧シート
    '   引数：aac
    '   返値：N/A
    '   備考：
    '----------------------------------------------------
    Public Sub aZzc_NavDsp()
        Dim nCnt As Integer = 0
        Dim nRow As Integer = 0

        With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet

            ' ActiveRowIndex is zero-based, so +1 gives the position shown. For example, index
            ' 1233 of 5000 rows shows "1,234/5,000".
            nCnt = .ActiveRowIndex + 1
            nRow = .RowCount

            DialogRouter.CachedAaa1Dialog.LblNav1.Text = Format(nCnt, "###,###,##0") & "/" & Format(nRow, "###,###,##0")
        End With
    End Sub
    ''' <summary>
    ''' nKnd chooses the move: 11 first row, 12 back by IniData.nJumpAas, 13 previous, 21 next, 22
    ''' forward by nJumpAas, 23 last row. Rows in this routine are one-based.
    ''' </summary>
    Public Sub aZzc_NavMov(ByVal nKnd As Integer)
        Dim nCnt As Integer = 0
        Dim nNew As Integer = 0
        Dim nRow As Integer = 0
        Dim nAll As Integer = 0

        With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet 'FE151
            '１．機能＝ナビゲーション情報取得
            nCnt = .ActiveColumnIndex + 1
            nRow = .ActiveRowIndex + 1
            nAll = .RowCount

            '２．機能＝ナビゲーション対象 総ブロックの次行取得
            Select Case nKnd
                Case 11
                    nNew = 1
                Case 12
                    nNew = nRow - IniData.nJumpAas
                Case 13
                    nNew = nRow - 1
                Case 21
                    nNew = nRow + 1
                Case 22
                    nNew = nRow + IniData.nJumpAas
                Case 23
                    nNew = nAll
            End Select

            '３．機能＝ナビゲーション可能範囲チェック
            '４．機能＝クリック（ル情報表示）
            Select Case nNew
                ' Targets are clamped to 1..nAll, so row 3 with a jump of 10 on code 12 gives -7,
                ' clamped to 1. An unknown code leaves nNew at 0, which also lands on row 1.
                Case Is < 1
                    nNew = 1
                Case Is > nAll
                    nNew = nAll
            End Select
            ' When the target equals the current row, such as "first" on row 1, the cell is only
            ' re-selected, with no save prompt.
            If nNew = nRow Then
                Select Case StartupModule.AaaKind
                    Case "aas"
                        Call GridUtilities.aXss_CelMve(DialogRouter.CachedAas1Dialog.ResultSpread, nCnt, nNew, True, False, False) 'OK.
                    Case Else
                        Call GridUtilities.aXss_CelMve(DialogRouter.CachedAas1Dialog.ResultSpread, nCnt, nNew, False, False, False)
                End Select
            Else
                DialogRouter.CachedAaa1Dialog.Focus()
                ' A move to another row first goes through ConfirmSaveChanges. When it returns
                ' False, the row does not change.
                If ConfirmSaveChanges() Then
                    Select Case StartupModule.AaaKind
                        Case "aas"
                            Call GridUtilities.aXss_SelFoc(DialogRouter.CachedAas1Dialog.ResultSpread, nCnt, nNew)
                        Case Else
                            Call GridUtilities.aXss_CelMve(DialogRouter.CachedAas1Dialog.ResultSpread, nCnt, nNew, False, False, False)
                    End Select
                    'F156
                    aZzc_NavDsp()
                    ' In "aas" mode only the selection moves. Otherwise the cursor returns to the
                    ' first column, and LoadAaxSheet(True) runs after the move.
                    Select Case StartupModule.AaaKind
                        Case "aas"
                        Case Else
                            Call MoveCursorToFirstColumn()
                            Call LoadAaxSheet(True)
                    End Select
                End If
            End If
        End With
    End Sub

    '----------------------------------------------------
    '   機能：顧客マスターの帳票プレビュー
    '----------------------------------------------------
    Public Sub PreviewAddressSheet()
		Dim oPIn As New FarPoint.Win.Spread.PrintInfo
		
		' Preview uses margins of 10 on every side, and colour is dropped when
		' LocalSettings.bPrvMono is set. PrintType All prints the whole active sheet.
		With oPIn
			.Preview = True
			.Margin.Left = 10
			.Margin.Top = 10
			.Margin.Right = 10
			.Margin.Bottom = 10
			
			.ShowColor = (Not LocalSettings.bPrvMono)
			.UseSmartPrint = LocalSettings.PreviewSmooth
            .PrintType = FarPoint.Win.Spread.PrintType.All
        End With
		
		With DialogRouter.CachedAab1Dialog.MainSpread
			.ActiveSheet.PrintInfo = oPIn
            .PrintSheet(.ActiveSheet) 'OK.
        End With
		
	End Sub
	
	'----------------------------------------------------
    '   機能：顧客エラー情報の帳票プレビュー
    '   追記：FC242 d_PrvAah
    '----------------------------------------------------
    Public Sub PreviewHeaderSheet()
        Dim oPIn As New FarPoint.Win.Spread.PrintInfo

        ' Same settings as PreviewAddressSheet, applied to the CachedAah1Dialog grid.
        With oPIn
            .Preview = True
            .Margin.Left = 10
            .Margin.Top = 10
            .Margin.Right = 10
            .Margin.Bottom = 10

            .ShowColor = (Not LocalSettings.bPrvMono)
            .UseSmartPrint = LocalSettings.PreviewSmooth
            .PrintType = FarPoint.Win.Spread.PrintType.All
        End With

        With DialogRouter.CachedAah1Dialog.MainSpread
            .ActiveSheet.PrintInfo = oPIn
            .PrintSheet(.ActiveSheet) 'OK.
        End With

    End Sub

    '----------------------------------------------------
    '   機能：シート類の帳票プレビュー
    '   対象：顧客一覧（aas1）, FC179
    '----------------------------------------------------
    Public Sub PreviewSearchSheet()
        Dim nRow As Integer = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount
        Dim oPIn As New FarPoint.Win.Spread.PrintInfo

        With oPIn
            .Preview = True
            .Margin.Left = 10
            .Margin.Top = 10
            .Margin.Right = 10
            .Margin.Bottom = 10

            .ShowColor = (Not LocalSettings.bPrvMono)
            .UseSmartPrint = LocalSettings.PreviewSmooth
            ' Only the rows of PostcardPrinter.CurrentRange are printed.
            .PrintType = FarPoint.Win.Spread.PrintType.CellRange

            ' The range is one-based and is converted to zero-based rows clamped to the sheet. For
            ' example, range 1 to 500 on 300 rows prints row indexes 0 to 299.
            .RowStart = PostcardPrinter.CurrentRange.StartIndex - 1
            If .RowStart < 0 Then .RowStart = 0
            .RowEnd = PostcardPrinter.CurrentRange.nEnd - 1
            If .RowEnd > nRow - 1 Then .RowEnd = nRow - 1 'OK.
        End With

        With DialogRouter.CachedAas1Dialog.ResultSpread
            .ActiveSheet.PrintInfo = oPIn
            .PrintSheet(.ActiveSheet) 'OK.
        End With
    End Sub


End Module
