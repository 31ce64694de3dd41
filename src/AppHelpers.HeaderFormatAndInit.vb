' Fills grid column captions, visibility and cell formats from the shared
' SqlRowBuilder.CurrentHeader settings, opens help topics, resets several shared state records to
' defaults, builds a default print-layout text and runs the quick search over the result grid.
' FormatHeaders chooses which dialogs to refresh from nKnd, and it keeps AppState.b0Evt False
' until it finishes. The quick search works in two steps. ShowQuickSearchItem stores the chosen
' item in LocalSettings.InputHeader and its fuzzy flag in IniData.CheckInputFuzzy, and
' FindQuickSearch later reads both. ShowQuickSearchItem also calls InitSelectData before it opens
' the selection dialog, so no earlier choice carries over.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Management
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Module AppHelpers

	''' <summary>
	''' 表示見出し書式の書式設定
	''' </summary>
	Public Sub FormatHeaders(nKnd As Integer, Optional ByRef oXss As FpSpread = Nothing)

		' Set back to True at ExitSub, which both the normal end and the abort jump after a failed
		' sheet load reach.
		AppState.b0Evt = False

		Dim nRow As Integer = 0
		Dim nHedRow As Integer = 0
		Dim i As Integer = 0
		' The loops below index these from 1, up to 36 for the string group, so they depend on
		' LoadHeaderArrays to fill them to that size.
		Dim bUseClm() As Boolean = New Boolean(0) {}
		Dim bAlnCnt() As Boolean = New Boolean(0) {}
		Dim bAlnLft() As Boolean = New Boolean(0) {}
		Dim nKtaNum() As Integer = New Integer(0) {}
		Dim qHedStr() As String = New String(0) {}

		' Any nKnd that matches none of the four Select blocks changes nothing and only toggles
		' b0Evt.
		Select Case nKnd

			' Refreshes the result grid's header row; -1 does the header work but skips the sheet
			' reload further down.
			Case -1, 0, 1

				With DialogRouter.CachedAas1Dialog.ResultSpread

					.SuspendLayout()

					With .ActiveSheet.ColumnHeader

						' nRow is incremented before use, so the column is nRow - 1. Group 1 fills
						' columns 1 to 36; for example, i = 1 gives nRow 2 and column 1. Column 0
						' is left alone.
						LoadHeaderArrays(1, 12, bUseClm, qHedStr, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)

						nRow = 1
						For i = 1 To 36 : nRow = nRow + 1
							.Columns(nRow - 1).Visible = bUseClm(i)
							.Cells(0, nRow - 1).Text = qHedStr(i) & " "
						Next i

						' Group 2 fills columns 37 to 48, because nRow starts at 37 and runs 38 to
						' 49.
						LoadHeaderArrays(2, 12, bUseClm, qHedStr, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)

						nRow = 37
						For i = 1 To 12 : nRow = nRow + 1
							.Columns(nRow - 1).Visible = bUseClm(i)
							.Cells(0, nRow - 1).Text = qHedStr(i) & " "
						Next i

						' Group 3 fills columns 49 to 60.
						LoadHeaderArrays(3, 12, bUseClm, qHedStr, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)

						nRow = 49
						For i = 1 To 12 : nRow = nRow + 1
							.Columns(nRow - 1).Visible = bUseClm(i)
							.Cells(0, nRow - 1).Text = qHedStr(i) & " "
						Next i

						' Group 4 fills columns 61 to 72, so the fixed captions start at column
						' 73.
						LoadHeaderArrays(4, 12, bUseClm, qHedStr, AppState.b0DmyA, AppState.n0DmyA, AppState.b0DmyA)

						nRow = 61
						For i = 1 To 12 : nRow = nRow + 1
							.Columns(nRow - 1).Visible = bUseClm(i)
							.Cells(0, nRow - 1).Text = qHedStr(i) & " "
						Next i

						' Columns 77 to 79 and 81 to 84 only get caption text; their visibility is
						' not changed here.
						.Columns(73).Visible = SqlRowBuilder.CurrentHeader.bUseHstRowS
						.Columns(74).Visible = SqlRowBuilder.CurrentHeader.bUseHstChkS
						.Columns(75).Visible = SqlRowBuilder.CurrentHeader.bUseHstDteLast
						.Columns(76).Visible = SqlRowBuilder.CurrentHeader.bUseHstSum
						.Cells(0, 73).Text = SqlRowBuilder.CurrentHeader.qHstRowS & " "
						.Cells(0, 74).Text = SqlRowBuilder.CurrentHeader.HistoryCheckCount & " "
						.Cells(0, 75).Text = SqlRowBuilder.CurrentHeader.qHstDteLast & " "
						.Cells(0, 76).Text = SqlRowBuilder.CurrentHeader.qHstSum & " "
						.Cells(0, 77).Text = SqlRowBuilder.CurrentHeader.ExtraText1 & " "
						.Cells(0, 78).Text = SqlRowBuilder.CurrentHeader.ExtraText2 & " "
						.Cells(0, 79).Text = SqlRowBuilder.CurrentHeader.ExtraText3 & " "
						.Columns(80).Visible = SqlRowBuilder.CurrentHeader.bUseUpd
						.Cells(0, 80).Text = SqlRowBuilder.CurrentHeader.UpdateText & " "
						.Cells(0, 81).Text = SqlRowBuilder.CurrentHeader.ExtraText4 & " "
						.Cells(0, 82).Text = SqlRowBuilder.CurrentHeader.ExtraText5 & " "
						.Cells(0, 83).Text = SqlRowBuilder.CurrentHeader.ExtraText6 & " "
						.Cells(0, 84).Text = SqlRowBuilder.CurrentHeader.RecordId & " "

					End With

					.ResumeLayout()

				End With

				' ActiveRowIndex is zero-based and LoadAasSheet is passed it plus one. If the load
				' fails, FlowState becomes "abt", the main dialog closes and the jump skips every
				' later block, including the nKnd 0 input and Aah refresh.
				If nKnd <> -1 Then
					If LoadAasSheet(DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.ActiveRowIndex + 1, 0, 0, True) = False Then
						StartupModule.FlowState = "abt"
						DialogRouter.CachedAaa1Dialog.Close()
						GoTo ExitSub
					End If
				End If

		End Select

		Select Case nKnd

			' In the Aah block below, one-based column 3 gets bImeAahStr1 and zero-based column 2
			' holds that item, so the second argument is the column and the third the row. Here
			' column 1 rows 1 to 36 get string names, and column 9 gets dates in rows 1 to 12,
			' amounts in 13 to 24 and checks in 25 to 36.
			Case 0, 2

				With DialogRouter.CachedAab1Dialog

					.MainSpread.SuspendLayout()

					GridUtilities.aXss_SetClp(.MainSpread, 1, 1, 1, 36, SqlRowBuilder.CurrentHeader.qClpStrNme, False, True)
					GridUtilities.aXss_SetClp(.MainSpread, 9, 1, 9, 12, SqlRowBuilder.CurrentHeader.ClipboardDateName, False, True)
					GridUtilities.aXss_SetClp(.MainSpread, 9, 13, 9, 24, SqlRowBuilder.CurrentHeader.ClipboardAmountName, False, True)
					GridUtilities.aXss_SetClp(.MainSpread, 9, 25, 9, 36, SqlRowBuilder.CurrentHeader.ClipboardCheckName, False, True)

					' Only the bAlnLft output is used; the other outputs go into the shared
					' AppState dummy arrays.
					LoadHeaderArrays(1, 3, AppState.b0DmyA, AppState.q0DmyA, bAlnLft, AppState.n0DmyA, AppState.b0DmyA)
					nHedRow = 1
					Do
						' Formats column 2 of each string row 1 to 36 as text with length 60 and
						' that row's bAlnLft flag.
						GridUtilities.aXss_FmtTxt(.MainSpread, 2, nHedRow, bAlnLft(nHedRow), 60, False, "", False, False)
						nHedRow = nHedRow + 1
					Loop Until nHedRow > 36

					' bAlnCnt(i) goes in the slot where the Aah calls pass a comma setting, and
					' nKtaNum(i) goes in the digit-count slot.
					LoadHeaderArrays(3, 45, AppState.b0DmyA, AppState.q0DmyA, AppState.b0DmyA, nKtaNum, bAlnCnt)
					i = 0
					nHedRow = 13
					' i runs 1 to 12 while nHedRow runs 13 to 24, so i = nHedRow - 12. For
					' example, amount item 1 formats column 10 of row 13.
					Do
						i = i + 1
						GridUtilities.aXss_FmtNum(.MainSpread, 10, nHedRow, bAlnCnt(i), True, True, True, nKtaNum(i), False, 0, 0, True)
						nHedRow = nHedRow + 1
					Loop Until nHedRow > 24

					.MainSpread.ResumeLayout()

				End With

		End Select

		Select Case nKnd

			Case 0, 3

				' i is reset to 0 right before it is passed.
				i = 0
				UpdateHeaderCheckCount(i)

				' Zero-based header columns 0 to 7 get the Aah check, date, four text, amount and
				' total settings.
				With DialogRouter.CachedAah1Dialog.MainSpread.ActiveSheet.ColumnHeader

					.Columns(0).Visible = SqlRowBuilder.CurrentHeader.bUseAahChk
					.Columns(1).Visible = SqlRowBuilder.CurrentHeader.bUseAahDte
					.Columns(2).Visible = SqlRowBuilder.CurrentHeader.bUseAahStr1
					.Columns(3).Visible = SqlRowBuilder.CurrentHeader.bUseAahStr2
					.Columns(4).Visible = SqlRowBuilder.CurrentHeader.bUseAahStr3
					.Columns(5).Visible = SqlRowBuilder.CurrentHeader.bUseAahStr4
					.Columns(6).Visible = SqlRowBuilder.CurrentHeader.bUseAahNum
					.Columns(7).Visible = SqlRowBuilder.CurrentHeader.bUseAahSum

					.Cells(0, 0).Text = SqlRowBuilder.CurrentHeader.AahCheck & " "
					.Cells(0, 1).Text = SqlRowBuilder.CurrentHeader.AahDate & " "
					.Cells(0, 2).Text = SqlRowBuilder.CurrentHeader.AahText1 & " "
					.Cells(0, 3).Text = SqlRowBuilder.CurrentHeader.AahText2 & " "
					.Cells(0, 4).Text = SqlRowBuilder.CurrentHeader.AahText3 & " "
					.Cells(0, 5).Text = SqlRowBuilder.CurrentHeader.AahText4 & " "
					.Cells(0, 6).Text = SqlRowBuilder.CurrentHeader.AahAmount & " "
					.Cells(0, 7).Text = SqlRowBuilder.CurrentHeader.AahTotalText & " "
				End With

				With DialogRouter.CachedAah1Dialog

					.MainSpread.SuspendLayout()

					' A row of -1 formats the whole column. One-based columns 3 to 6 are the four
					' text columns and 7 to 8 are amount and total, which match zero-based header
					' columns 2 to 7.
					GridUtilities.aXss_FmtTxt(.MainSpread, 3, -1, SqlRowBuilder.CurrentHeader.bImeAahStr1, 0, False, "", False, False)
					GridUtilities.aXss_FmtTxt(.MainSpread, 4, -1, SqlRowBuilder.CurrentHeader.bImeAahStr2, 0, False, "", False, False)
					GridUtilities.aXss_FmtTxt(.MainSpread, 5, -1, SqlRowBuilder.CurrentHeader.bImeAahStr3, 0, False, "", False, False)
					GridUtilities.aXss_FmtTxt(.MainSpread, 6, -1, SqlRowBuilder.CurrentHeader.bImeAahStr4, 0, False, "", False, False)
					GridUtilities.aXss_FmtNum(.MainSpread, 7, -1, SqlRowBuilder.CurrentHeader.CommaAahAmount, True, True, True, SqlRowBuilder.CurrentHeader.KetaAahAmount, False, 0, 0, True)
					GridUtilities.aXss_FmtNum(.MainSpread, 8, -1, SqlRowBuilder.CurrentHeader.CommaAahTotal, True, True, True, SqlRowBuilder.CurrentHeader.KetaAahTotal, False, 0, 0, True)

					.MainSpread.ResumeLayout()

				End With


		End Select

		Select Case nKnd

			' oXss is Optional with a default of Nothing, so any caller using nKnd 11 must pass
			' the spread to format. Header columns 2 to 4 are not changed.
			Case 11

				With oXss.ActiveSheet.ColumnHeader
					.Columns(0).Visible = SqlRowBuilder.CurrentHeader.bUseXpdRow
					.Columns(1).Visible = SqlRowBuilder.CurrentHeader.bUseXpdStr
					.Columns(5).Visible = SqlRowBuilder.CurrentHeader.bUseXpdDte
					.Columns(6).Visible = SqlRowBuilder.CurrentHeader.bUseXpdNum
					.Columns(7).Visible = SqlRowBuilder.CurrentHeader.bUseXpdChk
					.Cells(0, 1).Text = SqlRowBuilder.CurrentHeader.qXpdStr & " "
					.Cells(0, 5).Text = SqlRowBuilder.CurrentHeader.ExpandDate & " "
					.Cells(0, 6).Text = SqlRowBuilder.CurrentHeader.ExpandAmount & " "
					.Cells(0, 7).Text = SqlRowBuilder.CurrentHeader.ExpandCheck & " "
				End With

				With SqlRowBuilder.CurrentHeader

					' Sets the clip list on column 1 for every current row, from 1 to RowCount.
					GridUtilities.aXss_SetClp(oXss, 1, 1, 1, oXss.ActiveSheet.RowCount, .ClipboardExpand, False, True)

					GridUtilities.aXss_FmtTxt(oXss, 2, -1, .bImeXpdStr, 60, False, "", False, False)
					GridUtilities.aXss_FmtNum(oXss, 7, -1, .bCmaXpdNum, True, True, True, .nKtaXpdNum, False, 0, 0, True)

				End With

		End Select
' Every path, including the failed-load jump, ends here and turns b0Evt back on.
ExitSub:
		AppState.b0Evt = True
	End Sub

	''' <summary>
	''' ヘルプを開く
	''' </summary>
	Public Sub ShowHelp(ByRef oFrm As System.Windows.Forms.Form,
		   qKnd As String)

		Dim qTpc As String = ""

		' Maps a dialog code to its topic page. For example, "fst2" opens kob8.chm::/kob8fst2.html
		' under the application path. Any unlisted code returns without showing help.
		Select Case qKnd
			Case "aab1" : qTpc = "kob8aab.html"
			Case "aah1" : qTpc = "kob8aah.html"
			Case "aas1" : qTpc = "kob8aas.html"
			Case "bcd1" : qTpc = "kob8bcd.html"
			Case "chg1" : qTpc = "kob8chg.html"
			Case "cnv1" : qTpc = "kob8cnv.html"
			Case "dio1" : qTpc = "kob8dio.html"
			Case "ele1" : qTpc = "kob8ele.html"
			Case "ell1" : qTpc = "kob8ell.html"
			Case "flx1" : qTpc = "kob8flx.html"
			Case "fnd1" : qTpc = "kob8fnd.html"
			Case "fre1" : qTpc = "kob8fre.html"
			Case "fst1" : qTpc = "kob8fst1.html"
			Case "fst2" : qTpc = "kob8fst2.html"
			Case "grj1" : qTpc = "kob8grj.html"
			Case "hed1" : qTpc = "kob8hed.html"
			Case "img1" : qTpc = "kob8img.html"
			Case "ini1" : qTpc = "kob8ini.html"
			Case "mas1" : qTpc = "kob8mas.html"
			Case "mlx1" : qTpc = "kob8mlx.html"
			Case "mly1" : qTpc = "kob8mly.html"
			Case "mvh1" : qTpc = "kob8mvh.html"
			Case "mvm1" : qTpc = "kob8mvm.html"
			Case "pdf1" : qTpc = "kob8pdf.html"
			Case "pra1" : qTpc = "kob8pra.html"
			Case "prs1" : qTpc = "kob8prs.html"
			Case "prv1" : qTpc = "kob8prv.html"
			Case "sch1" : qTpc = "kob8sch1.html"
			Case "sch2" : qTpc = "kob8sch2.html"
			Case "sht1" : qTpc = "kob8sht.html"
			Case "srt1" : qTpc = "kob8srt.html"
			Case Else : Exit Sub
		End Select

		' Mono's Help.ShowHelp does nothing: the help file and topic go to the shell (HTML Help's "file.chm::/topic" form).
		b0Dmy = MessageBoxHelper.b_UrlExe(IO.Path.Combine(q_AppPth(False), "kob8.chm") & "::/" & qTpc, "", n0Dmy, q0Dmy)

	End Sub

	'============================================================================ InitDioData()
	' 機能：入出荷基本ｽﾄｱの初期化
	'----------------------------------------------------------------------------------------------
	' 名称                      型      入力  出力  機   能
	' DialogTransfer.Entered    Boolean ●    ○    入力済フラグ
	' DialogTransfer.Kind       Integer ●    ○    0:表示のみ  1:受入れ  2:出荷
	'============================================================================================

	Public Sub InitDioData()
		' A start row of 1 and an end row of 0 make the range empty until a caller sets real
		' bounds.
		With DialogTransfer
			.Entered = False
			.Kind = 0
			.nRowStt = 1
			.nRowEnd = 0
		End With
	End Sub

	'============================================================================ InitLinkData()
	' 機能：連動情報ｽﾄｱの初期化
	'----------------------------------------------------------------------------------------------
	' 名称                 型      入力  出力  機   能
	' CurrentLink.Entered  Boolean ●    ○    入力済フラグ
	' CurrentLink.Kind     Integer ●    ○    0:なし  1:親  2:子
	' CurrentLink.LinkId   Integer ●    ○    列挙子(LNK_XX_XX)
	'============================================================================================

	Public Sub InitLinkData()
		With CurrentLink
			.Entered = False
			.Kind = 0
			.LinkId = 0
		End With
	End Sub

	'============================================================================ InitMasterData()
	' 機能：ﾏｽﾀ操作ｽﾄｱの初期化
	'============================================================================================
	Public Sub InitMasterData()

		' nLen 60 is the same text length FormatHeaders gives string item cells.
		With SqlRowBuilder.MasterBuffer
			.Precision = 0
			.Kind = 0
			.nRowS = 0
			.Clipboard = ""
			.KindText = ""
			.Ime = False
			.nLen = 60
			.Enter = False
			.Selection = ""
		End With

	End Sub

	'============================================================================ BuildPrintSettings()
	' 機能：印刷書式情報を返す
	'============================================================================================
	Public Sub BuildPrintSettings(nPrf As Integer, ByRef qRetClp As String)

		' qTbn is three tabs, qHedCod four and qTxtCod eight, because it is two tabs plus two
		' qTbn. These runs place each value in a fixed tab-separated field.
		Dim i As Integer = 0
		Dim qSipPaw As String = "000000000" & vbTab & vbTab & "9"
		Dim qTbn As String = vbTab & vbTab & vbTab
		Dim qHedCod As String = vbTab & vbTab & vbTab & vbTab
		Dim qTxtCod As String = vbTab & vbTab & qTbn & qTbn

		' Every nPrf value takes the Case Else branch, so nPrf only changes the title line.
		Select Case nPrf

			Case Else

				qRetClp = "ＭＳ Ｐゴシック" & vbCrLf _
				& "＜印刷書式－" & nPrf.ToString & "＞" & vbCrLf _
				& vbCrLf _
				& "A4縦" & vbCrLf _
				& "2" & vbCrLf _
				& "6" & vbCrLf _
				& "84.0" & vbCrLf _
				& "38.0" & vbCrLf _
				& "5.0" & vbCrLf _
				& "4.0" & vbCrLf _
				& qTbn & "5.0" & vbTab & "5.0" & vbTab & vbCrLf _
				& "False" _
				& qTxtCod & "000000000" & vbCrLf _
				& "False" & vbCrLf _
				& "False" & vbCrLf _
				& "False" & vbCrLf _
				& "False" _
				& qTbn & "45.0" & vbTab & "11.0" & vbTab & "64.8" & vbTab & "20.0" & vbTab & "0.5" & vbTab & "255000000" & vbCrLf _
				& qTbn & "66.2" & vbTab & "11.2" & vbTab & "93.0" & vbTab & "19.8" & vbTab & "0.4" & vbTab & "255000000" & vbCrLf _
				& "False" _
				& qTbn & vbTab & "0.0" & vbTab & "0.0" & vbTab & vbTab & vbTab _
				& qSipPaw & vbCrLf

				' These eight rows cover string items 1 to 8, because the next loop starts at 9.
				' The first two are "0" rows, and the next six are enabled at x 5.0 with y
				' stepping by 4.0 from 3.0 to 23.0.
				qRetClp = qRetClp _
				& "0" & qTbn & "0.0" & vbTab & "0.0" & qHedCod & qSipPaw & vbCrLf _
				& "0" & qTbn & "0.0" & vbTab & "0.0" & qHedCod & qSipPaw & vbCrLf _
				& "True" & qTbn & "5.0" & vbTab & "3.0" & qHedCod & qSipPaw & vbCrLf _
				& "True" & qTbn & "5.0" & vbTab & "7.0" & qHedCod & qSipPaw & vbCrLf _
				& "True" & qTbn & "5.0" & vbTab & "11.0" & qHedCod & qSipPaw & vbCrLf _
				& "True" & qTbn & "5.0" & vbTab & "15.0" & qHedCod & qSipPaw & vbCrLf _
				& "True" & qTbn & "5.0" & vbTab & "19.0" & qHedCod & qSipPaw & vbCrLf _
				& "True" & qTbn & "5.0" & vbTab & "23.0" & qHedCod & qSipPaw & vbCrLf

				For i = 9 To 36 '文字項目見出し
					qRetClp = qRetClp & "False" & qTbn & "0.0" & vbTab & "0.0" & qHedCod & qSipPaw & vbCrLf
				Next i
				For i = 1 To 12 '日付項目見出し
					qRetClp = qRetClp & "False" & qTbn & "0.0" & vbTab & "0.0" & qHedCod & qSipPaw & vbCrLf
				Next i
				' Number rows put qHedCod before the two coordinates and qTbn after, the reverse
				' of the other rows. The total tab count stays the same, but the coordinates move
				' one field to the right.
				For i = 1 To 12 '数値項目見出し
					qRetClp = qRetClp & "False" & qHedCod & "0.0" & vbTab & "0.0" & qTbn & qSipPaw & vbCrLf
				Next i
				For i = 1 To 12 'チェック項目見出し
					qRetClp = qRetClp & "False" & qTbn & "0.0" & vbTab & "0.0" & qHedCod & qSipPaw & vbCrLf
				Next i
				qRetClp = qRetClp _
				 & "False" & qTbn & "0.0" & vbTab & "0.0" & vbTab & "0.0" & vbTab & "0.0" & vbCrLf

				' A blank line separates the item rows from a final block of five rows.
				qRetClp = qRetClp & vbCrLf _
				& "False" & qHedCod & "0.0" & vbTab & "0.0" & qTbn & qSipPaw & vbCrLf _
				& "False" & qHedCod & "0.0" & vbTab & "0.0" & qTbn & qSipPaw & vbCrLf _
				& "False" & qTbn & "0.0" & vbTab & "0.0" & qHedCod & qSipPaw & vbCrLf _
				& "False" & qHedCod & "0.0" & vbTab & "0.0" & qTbn & qSipPaw & vbCrLf _
				& "False" & qTbn & "0.0" & vbTab & "0.0" & qHedCod & qSipPaw & vbCrLf
		End Select

	End Sub

	'============================================================================ InitPrintData()
	' 機能：印刷ｽﾄｱの初期化
	'----------------------------------------------------------------------------------------------
	' 名称                    型       入力  出力  機   能
	' CurrentRange.IsActive   Boolean   ●   ○    印刷中フラグ
	' CurrentRange.FlowKind   Integer   ●    ○    0:表示  1:原紙  2:複写  9:その他
	' CurrentRange.StartIndex Integer   ●    ○    開始頁
	' CurrentRange.nEnd       Integer   ●    ○    終了頁
	' CurrentRange.CopyCount  Integer   ●    ○    部数
	' CurrentRange.nPos       Integer   ●    ○    次の印字位置
	'============================================================================================
	Public Sub InitPrintData()

		' Start page 0 and end page 99999 leave the page range open until a caller narrows it; one
		' copy and print position 1 are the defaults.
		With PostcardPrinter.CurrentRange
			.IsActive = False
			.FlowKind = 0
			.StartIndex = 0
			.nEnd = 99999
			.CopyCount = 1
			.nPos = 1
		End With

	End Sub

	'============================================================================ InitSearchData()
	' 機能：検索情報ｽﾄｱの初期化
	'----------------------------------------------------------------------------------------------
	' 名称                              型      入力  出力  機能
	' SearchState.Searching             Boolean ●     ○   検索ありのときTrue
	' SearchState.bAnd                  Boolean ●     ○   AndのときTrue  OrのときFalse
	' SearchState.ClipHeader            String  ●     ○   条件カラー名クリップ保管用
	' SearchState.ClipCondition         String  ●     ○   条件値クリップ保管用
	' SearchState.ClipHiddenHeader      String  ●     ○   条件カラー(非表示)クリップ保管用
	' SearchState.ClipHiddenCondition1  String  ●     ○   条件値1(非表示)クリップ保管用
	' SearchState.ClipHiddenCondition2  String  ●     ○   条件値2(非表示)クリップ保管用
	' SearchState.ClipHiddenNumber      String  ●     ○   カラム順リスト(非表示)クリップ保管用
	' SearchState.SqlText               String  ●     ○   生成したSQL文
	'============================================================================================

	Public Sub InitSearchData()

		' The search defaults to And, and the temporary condition fields, which the header table
		' does not list, are cleared too.
		With SearchState
			.Searching = False
			.bAnd = True
			.ClipHeader = ""
			.ClipCondition = ""
			.ClipHiddenHeader = ""
			.ClipHiddenCondition1 = ""
			.ClipHiddenCondition2 = ""
			.ClipHiddenNumber = ""
			.bTmpEnt = False
			.nTmpHed = 0
			.qTmpCon1 = ""
			.qTmpCon2 = ""
			.nTmpNbr = 0
			.qTmpConDsp = ""
			.SqlText = ""
		End With
	End Sub

	'============================================================================ InitSelectData()
	' 機能：選択ｽﾄｱの初期化
	' Entered        Boolean ●    ○  入力済フラグ
	' ItemKind       String       □  識別子(3文字の超かっこ)
	' DisplayText    String       □  ﾀｲﾄﾙ突合用表示名
	' SelectedCount  Integer  ●    ○  選択値
	' SelectedValue  String       □  選択値のｶﾗｰ名(必要な場合)
	' SourceCount    Integer  ●    ○  選択チップを表示するならカラム幅
	'============================================================================================

	Public Sub InitSelectData()
		' ClipText is also cleared, and ShowQuickSearchItem relies on this before it fills the
		' record.
		With SelectionState
			.Entered = False
			.ItemKind = ""
			.DisplayText = ""
			.SelectedCount = 0
			.SelectedValue = ""
			.SourceCount = 0
			.ClipText = ""
		End With
	End Sub

	'============================================================================ InitScheduleData()
	' 機能：スケジュール情報ｽﾄｱの初期化
	'----------------------------------------------------------------------------------------------
	' 名称                       型       入力  出力  機   能
	' ScheduleState.ScheduleKind Integer   ●    ○   1:前月末残高計算  2:実棚加減計算
	'============================================================================================

	Public Sub InitScheduleData()

		With ScheduleState
			.ScheduleKind = 0
			.SqlText = ""
		End With

	End Sub

	'============================================================================ InitSlaData()
	' 機能：新規複数行入力ｽﾄｱの初期化
	'----------------------------------------------------------------------------------------------
	' 名称                             型       入力  出力  機   能
	' ActionStateValue.Entered         Boolean  ●    ○   入力済フラグ
	' ActionStateValue.ItemKind        String   ●    ○   分野
	' ActionStateValue.SourceCount     Integer  ●    ○   カラー数
	' ActionStateValue.SelectedIndexes Integer()●    ○   カレント選択値配列
	'============================================================================================

	Public Sub InitSlaData()
		' ReDim without Preserve drops the old selections and leaves a single-element array.
		With ActionStateValue
			.Entered = False
			.ItemKind = ""
			.SourceCount = 0
			ReDim .SelectedIndexes(0)
		End With
	End Sub

	'============================================================================ FindQuickSearch()
	' 機能：一発検索の実行
	'============================================================================================
	Public Sub FindQuickSearch()
		Const bRESL_TOP As Boolean = True
		Const bRESL_ERR As Boolean = False

		' Stays bRESL_ERR unless a matching row is found.
		Dim bRetResl As Boolean = bRESL_ERR
		Dim nValCol As Integer = 0
		Dim bChkIpf As Boolean = SqlRowBuilder.IniData.CheckInputFuzzy
		Dim nVal As Integer = SqlRowBuilder.LocalSettings.InputHeader
		' TrimEnd removes only trailing whitespace, so input of spaces alone counts as empty and
		' triggers the message.
		Dim qVal As String = DialogRouter.CachedAas1Dialog.QuickSearchTextBox.Text.TrimEnd

		If qVal = "" Then
			AppState.q0Msg = "一発検索文字がありません。"
			AppState.q0Ttl = "■ 一発検索 ■"
			AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
			DialogRouter.CachedAas1Dialog.QuickSearchTextBox.Focus()
			Exit Sub
		End If

		' Equals nVal and is used as the zero-based column. Because FormatHeaders puts string item
		' k at zero-based column k, InputHeader 3 searches column 3, and SelFoc gets 4 because it
		' takes a one-based column.
		nValCol = 1 + nVal - 1
		With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
			' Rows are one-based here and converted with nRow - 1 for GetValue.
			Dim nRowEnd As Integer = .RowCount
			Dim nRowRef As Integer = .ActiveRowIndex + 1
			Dim nRow As Integer = nRowRef
			Dim qRef As String
			' The search starts on the row after the active one, wraps from the last row to row 1
			' and checks the active row last. For example, with 5 rows and row 3 active, it checks
			' rows 4, 5, 1, 2 and then 3.
			Do
				nRow = nRow + 1
				If nRow > nRowEnd Then
					nRow = 1
				End If

				qRef = CStr(.GetValue(nRow - 1, nValCol))

				' The match uses the fuzzy setting stored by ShowQuickSearchItem and starts at
				' character 1; a positive result means the text was found.
				If AppState.n_Instr(qRef, qVal, bChkIpf, 1) > 0 Then
					Dim oFrmAas1 As ItemSearchForm = DialogRouter.CachedAas1Dialog
					GridUtilities.aXss_SelFoc(oFrmAas1.ResultSpread, nValCol + 1, nRow)
					aZzc_NavDsp()
					bRetResl = bRESL_TOP
					Exit Do
				End If

			Loop Until nRow = nRowRef
		End With
		'MSG
		If bRetResl = bRESL_TOP Then
			' After a hit, the main dialog switches to "aab" mode only when CheckInputAab is set.
			If SqlRowBuilder.IniData.CheckInputAab Then
				Call DialogRouter.CachedAaa1Dialog.SwitchMode("aab")
			End If
		Else
			AppState.q0Msg = "一発検索文字が見つかりませんでした。" & vbCrLf & vbCrLf _
					& "あいまい検索が必要な場合は、「初期値設定」の一発検索あいまい検索をご確認ください。"
			AppState.q0Ttl = "■ 一発検索不合致 ■"
			AppState.n0Dmy = My.Forms.MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
		End If
	End Sub

	''' <summary>
	''' With bSel False, it only reapplies the label and IME mode for the stored InputHeader.
	''' </summary>
	Public Sub ShowQuickSearchItem(bSel As Boolean)
		Dim bFzy As Boolean = False
		Dim qRetHed As String = ""

		' The selection dialog starts from the current InputHeader, with width 60 and a choice
		' list of string, date and amount names joined by CRLF.
		If bSel = True Then
			Call InitSelectData()
			With SelectionState
				.ItemKind = "ipf"
				.DisplayText = "一発検索項目"
				.SelectedCount = SqlRowBuilder.LocalSettings.InputHeader
				.SourceCount = 60
				.ClipText = SqlRowBuilder.CurrentHeader.qClpStrNme & vbCrLf _
					  & SqlRowBuilder.CurrentHeader.ClipboardDateName & vbCrLf _
					  & SqlRowBuilder.CurrentHeader.ClipboardAmountName

				Call DialogRouter.DispatchByCode("sel1")

				' If the dialog is cancelled, the jump skips the label, IME and fuzzy-flag
				' updates, so the previous settings stay.
				If .Entered = True Then
					SqlRowBuilder.LocalSettings.InputHeader = .SelectedCount
				Else
					GoTo ExitSub
				End If
			End With
		End If
		' GetHeaderInfo returns the item's caption in qRetHed and its fuzzy flag in bFzy; its
		' return value is discarded.
		AppState.q0Dmy = GetHeaderInfo(SqlRowBuilder.LocalSettings.InputHeader, qRetHed, bFzy, 0, False)
		With DialogRouter.CachedAas1Dialog
			.QuickSearchLabel.Text = qRetHed
			' Fuzzy items switch the IME on for the search box; other items switch it off.
			If bFzy = True Then
				.QuickSearchTextBox.ImeMode = System.Windows.Forms.ImeMode.On
			Else
				.QuickSearchTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
			End If
		End With
		' FindQuickSearch reads this flag, so the chosen item decides whether the search is fuzzy.
		With SqlRowBuilder.IniData
			.CheckInputFuzzy = bFzy
		End With
ExitSub:
	End Sub

End Module
