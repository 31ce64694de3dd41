' Lays out label sheets or postcards in a C1 print document, with one row of the result grid per
' label slot and each item placed where the layout settings sheet says. PrintPostcards opens the
' document and walks the record range in CurrentRange across the grid of slots, row by row,
' starting a new page when the grid is full. For each slot, aZzp_Tak draws the optional outline
' and aZzp_Dat draws the text items, postal-code frames, stamp mark and barcode. Every setting is
' read through bZzp_PrfGet into the shared GridUtilities.o0PrfT, so each lookup has to be used
' before the next one replaces it. The module fields filled during page setup (start offsets,
' default font, paper width) are read by all the drawing routines.
Option Strict Off
Option Explicit On

Module PostcardPrinter
    '   Program     :   印刷
    Public CurrentRange As PrnStr
    '印刷用
    Private s2PprHei As Single = 0
    ''' <summary>
    ''' Passed to every text draw as the width available to the text.
    ''' </summary>
    Private s2PprWid As Single = 0
    ''' <summary>
    ''' Print origin, made of the preview margin plus the '印刷開始座標' setting. Every label position is
    ''' measured from here. When the setting is missing, these keep whatever an earlier print left,
    ''' starting at 0.
    ''' </summary>
    Private s2SttLft As Single = 0
    Private s2SttTop As Single = 0
    ''' <summary>
    ''' Font used by text items that name none. It comes from '共通フォント名' or falls back to ＭＳ Ｐゴシック.
    ''' Once set, it carries over to later prints when the setting is absent.
    ''' </summary>
    Private q2FntNme As String = ""
    ''' <summary>
    ''' Space left between neighbouring postal-code boxes, in the same units as the frame
    ''' coordinates.
    ''' </summary>
    Private z2PostGap As Single = 0.9
    '印刷制御構造体
    Public Structure PrnStr
        Dim IsActive As Boolean
        Dim FlowKind As Integer
        ''' <summary>
        ''' First result-grid row to print, counted from 1.
        ''' </summary>
        Dim StartIndex As Integer
        ''' <summary>
        ''' Last result-grid row to print, inclusive.
        ''' </summary>
        Dim nEnd As Integer
        Dim CopyCount As Integer
        ''' <summary>
        ''' Slot on the first sheet where printing starts, counted row by row from 1. A value of 0
        ''' or 1 starts at the top-left slot.
        ''' </summary>
        Dim nPos As Integer
    End Structure
    ''' <summary>
    ''' Builds the whole print into oXpd for the preview. The page count returned by aZzp_AaaPrf
    ''' goes into a temporary for the literal 0 and is dropped.
    ''' </summary>
    Public Sub PrintPostcards(ByRef oXpv As C1.Win.C1Preview.C1PrintPreviewControl, ByRef oXpd As C1.C1Preview.C1PrintDocument)
        '   Program     :   印刷（管理画面用）
        '   In          :   oXpv : プレビュー
        '               :   oXpd : プレビュー対象
        Call aZzp_AaaPrf(oXpv, oXpd, 0)
        '
    End Sub
    ''' <summary>
    ''' Reads the sheet layout settings, opens the document and places the rows StartIndex to nEnd
    ''' into successive slots. It returns the number of pages begun in nRetPgeS.
    ''' </summary>
    Private Sub aZzp_AaaPrf(ByRef oXpv As C1.Win.C1Preview.C1PrintPreviewControl, ByRef oXpd As C1.C1Preview.C1PrintDocument,
                            ByRef nRetPgeS As Integer)
        '   Program     :   印刷（管理画面用）
        '   In          :   oXpv : プレビュー
        '               :   oXpd : プレビュー対象
        '   
        '    ->Ret      :   nRetPgeS : 印刷総台帳数
        Dim bMly As Boolean = True
        Dim bTki As Boolean = False
        Dim bExe As Boolean = False

        Dim nMaxPage As Integer = 0
        Dim nPage As Integer = 0
        Dim nTakX As Integer = 0
        Dim nTakY As Integer = 0
        Dim nPrvX As Integer = 0
        Dim nPrvY As Integer = 0
        Dim nTakXS As Integer = 0
        Dim nTakYS As Integer = 0
        Dim nTakAll As Integer = 0
        Dim nErrNum As Integer = 0

        Dim sPrvMLA As Single = 0
        Dim sPrvMUA As Single = 0
        Dim sGapX As Single = 0
        Dim sGapY As Single = 0
        Dim sTakHei As Single = 0
        Dim sTakWid As Single = 0

        Dim qFom As String = ""
        Dim qVal As String = ""

        ' Preview margins come back in sPrvMLA and sPrvMUA, and are added to the start position
        ' below.
        Call PrintDocumentHelpers.aXpv_Margin(oXpv, sPrvMLA, sPrvMUA, 0, 0, 0, 0)

        If bZzp_PrfGet("共通フォント名") = True Then
            q2FntNme = GridUtilities.o0PrfT.qDat
        End If
        If q2FntNme = "" Then
            q2FntNme = "ＭＳ Ｐゴシック"
        End If
        ' The paper name defaults to A4縦 when unset. It decides postcard mode and is also passed
        ' to InitializeDocument.
        If bZzp_PrfGet("用紙") = True Then
            qFom = GridUtilities.o0PrfT.qDat
        End If
        If qFom = "" Then
            qFom = "A4縦"
        End If
        ' When q_StrLft of the paper name gives 葉書, postcard mode is switched on.
        If AppState.q_StrLft(qFom, 2, 0) = "葉書" Then
            bTki = True
        End If
        If bZzp_PrfGet("タック横数（枚）") = True Then
            nTakXS = AppState.n_Cchg(GridUtilities.o0PrfT.qDat)
        End If
        If bZzp_PrfGet("タック縦数（枚）") = True Then
            nTakYS = AppState.n_Cchg(GridUtilities.o0PrfT.qDat)
        End If
        If bZzp_PrfGet("タック1枚幅（mm）") = True Then
            sTakWid = AppState.s_Cchg(GridUtilities.o0PrfT.qDat)
        End If
        If bZzp_PrfGet("タック1枚高（mm）") = True Then
            sTakHei = AppState.s_Cchg(GridUtilities.o0PrfT.qDat)
        End If
        If bZzp_PrfGet("タック間横隙間（mm）") = True Then
            sGapX = AppState.s_Cchg(GridUtilities.o0PrfT.qDat)
        End If
        If bZzp_PrfGet("タック間縦隙間（mm）") = True Then
            sGapY = AppState.s_Cchg(GridUtilities.o0PrfT.qDat)
        End If
        ' Start offsets add the left and top of this setting's coordinates to the preview margins.
        If bZzp_PrfGet("印刷開始座標") = True Then
            s2SttLft = sPrvMLA + GridUtilities.o0PrfT.sCoL
            s2SttTop = sPrvMUA + GridUtilities.o0PrfT.sCoT
        End If


        ' Postcard mode prints one record per page whatever the label counts say. Other papers get
        ' at least a 1 by 1 grid, so the slot loops below always run at least once.
        If bTki = True Then
            'はがき設定
            nTakXS = 1
            nTakYS = 1
        Else
            '標準：1の位置にフォーカス
            If nTakXS < 1 Then
                nTakXS = 1
            End If
            If nTakYS < 1 Then
                nTakYS = 1
            End If
        End If
        nTakAll = nTakXS * nTakYS
        bExe = True

        Call PrintDocumentHelpers.InitializeDocument(oXpd, bExe, SqlRowBuilder.LocalSettings.bPaper, qFom)
        With oXpd
            .StartDoc()
            '標準用紙サイズ設定
            s2PprWid = 0
            qVal = .PageLayout.PageSettings.Width.ToString
            nErrNum = AppState.n_LenB(qVal) - 2
            If nErrNum > 0 Then
                qVal = AppState.q_MidB(qVal, 1, nErrNum)
                s2PprWid = AppState.s_Cchg(qVal)
            End If
            If s2PprWid <= 0 Then
                s2PprWid = 999
            End If
            s2PprHei = 0
            qVal = .PageLayout.PageSettings.Height.ToString
            nErrNum = AppState.n_LenB(qVal) - 2
            If nErrNum > 0 Then
                qVal = AppState.q_MidB(qVal, 1, nErrNum)
                s2PprHei = AppState.s_Cchg(qVal)
            End If
            If s2PprHei <= 0 Then
                s2PprHei = 999
            End If

            '開始行の計算
            Do
                nPage = nPage + 1
                nPrvX = 1
                nPrvY = 1
                ' Only the first page can start mid-sheet. nPos is turned into a column and a row,
                ' counting across each row first. With 3 slots across and nPos 5, nPrvX = 5 Mod 3
                ' = 2 and nPrvY = (5 + 2) \ 3 = 2, the second slot of the second row. nPos 6 gives
                ' Mod 0, which becomes column 3 of row 2.
                If nPage = 1 Then
                    nMaxPage = CurrentRange.StartIndex - 1
                    If CurrentRange.nPos > 1 Then
                        nPrvX = CurrentRange.nPos Mod nTakXS
                        If nPrvX = 0 Then
                            nPrvX = nTakXS
                        End If
                        nPrvY = (CurrentRange.nPos + (nTakXS - 1)) \ nTakXS
                    End If
                End If

                ' nPrvX limits only the first row visited. It is reset to 1 after the first
                ' printed slot, so later rows start at column 1.
                For nTakY = nPrvY To nTakYS
                    For nTakX = nPrvX To nTakXS
                        nMaxPage = nMaxPage + 1
                        ' Passing the last row leaves the whole loop at once, so no empty page is
                        ' added after the final record.
                        If nMaxPage > CurrentRange.nEnd Then
                            Exit Do
                        End If
                        nPrvX = 1
                        ' The outline is drawn first, then the contents, both for the same slot.
                        Call aZzp_Tak(oXpd, nTakXS, nTakYS, sTakHei, sTakWid, sGapX, sGapY, nTakX, nTakY)
                        Call aZzp_Dat(oXpd, nMaxPage, nTakXS, nTakYS, sTakHei, sTakWid, sGapX, sGapY, nTakX, nTakY)
                    Next
                Next
                ' A page that ended exactly on the last row stops here. Otherwise a new page
                ' starts and its grid is filled from slot 1.
                If nMaxPage >= CurrentRange.nEnd Then
                    Exit Do
                Else
                    .NewPage()
                End If
            Loop
            ' nPage counts every page begun, including the one where the range ran out.
            nRetPgeS = nPage
            .EndDoc()

        End With

    End Sub
    ''' <summary>
    ''' Draws qBcd as a barcode image of the type in IniData.ComboBarcode. Position and size come
    ''' from o0PrfT, so the '出力バーコード' setting must be the last one read before this call. Its
    ''' rectangle is shifted by the label origin sAddX and sAddY. Nothing is drawn when oZzc_BcdImg
    ''' reports failure through bBcd.
    ''' </summary>
    Private Sub aZzp_Bcd(ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal qBcd As String, ByVal sAddX As Single, ByVal sAddY As Single)
        '   Program     :   バーコード印刷
        '   In          :   oXpd : 印刷オブジェクト
        '               :   qBcd : 印刷するバーコード
        '               :   sAddX : 印刷オフセットX（単位：ミリメートル）
        '               :   sAddY : 印刷オフセットY
        Dim bBcd As Boolean = False
        Dim sBcdWid As Single = 0
        Dim sBcdHei As Single = 0
        Dim sMgnLft As Single = 0
        Dim sMgnTop As Single = 0
        Dim oImg As System.Drawing.Image = Nothing

        oImg = AppHelpers.oZzc_BcdImg(SqlRowBuilder.IniData.ComboBarcode, qBcd, bBcd)

        If bBcd = True Then
            With GridUtilities.o0PrfT
                sMgnLft = sAddX + .sCoL
                sMgnTop = sAddY + .sCoT

                ' Size is the setting's rectangle; for example, left 5 and right 45 give width 40.
                sBcdWid = .sCoR - .sCoL
                sBcdHei = .sCoB - .sCoT

                AppState.b0Dmy = PrintDocumentHelpers.DrawImage(oXpd, oImg, sMgnLft, sMgnTop, sBcdWid, sBcdHei, True, 0, "")
            End With
        End If

    End Sub
    ''' <summary>
    ''' Draws one record's items into the label at column nColTak and row nRowTak. nRowAas is the
    ''' record's row in the result grid, counted from 1.
    ''' </summary>
    Private Sub aZzp_Dat(ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal nRowAas As Integer, ByVal nTakXS As Integer,
                         ByVal nTakYS As Integer, ByVal sTakHei As Single, ByVal sTakWid As Single, ByVal sGapX As Single, ByVal sGapY As Single,
                         ByVal nColTak As Integer, ByVal nRowTak As Integer)
        '   Program     :   データ印刷
        '   In          :   oXpd : 印刷オブジェクト
        Dim bMly As Boolean = True
        Dim bCmn As Boolean = False
        Dim bJus As Boolean = False
        Dim bPst As Boolean = False

        Dim nRowAmj As Integer = 0
        Dim nColAmj As Integer = 0

        Dim sTakLft As Single = 0
        Dim sTakTop As Single = 0

        Dim qZip2 As String = ""
        Dim qZip As String = ""
        Dim qZps As String = ""

        Dim sPost3(5) As Single
        Dim sPost4(5) As Single

        Dim qPut(4) As String

        ' The label origin is the start offset plus one label width and gap for each column before
        ' nColTak. With start 10, width 60, gap 2 and column 3, this gives 10 + 2 × 62 = 134. Rows
        ' work the same way using the height and vertical gap.
        sTakLft = s2SttLft
        For nColAmj = 1 To nTakXS
            If nColAmj = nColTak Then
                Exit For
            End If
            sTakLft = sTakLft + sTakWid + sGapX
        Next
        sTakTop = s2SttTop
        For nRowAmj = 1 To nTakYS
            If nRowAmj = nRowTak Then
                Exit For
            End If
            sTakTop = sTakTop + sTakHei + sGapY
        Next

        ' These are the suffixes appended to name items later. The copy set is used when
        ' LocalSettings.ReportCopy is on, otherwise the period set. qPut(4) holds the text of the
        ' current item.
        If AppHelpers.Features.SirEnabled = True Then
            With SqlRowBuilder.IniData
                Select Case SqlRowBuilder.LocalSettings.ReportCopy
                    Case True
                        qPut(1) = .ReportCopy1
                        qPut(2) = .ReportCopy2
                        qPut(3) = .ReportCopy3
                    Case Else
                        qPut(1) = .ReportPeriod1
                        qPut(2) = .ReportPeriod2
                        qPut(3) = .ReportPeriod3
                End Select
            End With
        End If
        ' The stamp mark and postal-code frames are drawn once per label. The frame call also
        ' stores the frame positions in sPost3 and sPost4 for aZzp_PostSet.
        If bZzp_PrfGet("郵便切手／郵便番号枠") = True Then
            If AppState.b_Cchg(GridUtilities.o0PrfT.qDat) = True Then
                Call aZzp_PostStamp(oXpd)
                Call aZzp_PostFlame(oXpd, True, sPost3, sPost4)
            End If
        End If
        ' When this is on, the postal-code item is written digit by digit into the frames instead
        ' of as one string.
        If bZzp_PrfGet("郵便番号配置") = True Then
            If AppState.b_Cchg(GridUtilities.o0PrfT.qDat) = True Then
                bCmn = True
            End If
        End If

        With DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet
            ' Rows 18 to 97 of the settings sheet name the printable items. Each row is mapped to
            ' its setting name here. bJus marks items drawn right-aligned: the numbers, plus the
            ' count and total history items. Row 92 has no item and is skipped.
            For nRowAmj = 18 To 97
                bJus = False
                Select Case nRowAmj
                    Case 18
                        qZip = "行"
                    Case 19 To 54
                        qZip = "<文字" & (nRowAmj - 18).ToString & ">"
                    Case 55 To 66
                        qZip = "<日付" & (nRowAmj - 54).ToString & ">"
                    Case 67 To 78
                        qZip = "<数値" & (nRowAmj - 66).ToString & ">"
                        bJus = True
                    Case 79 To 90
                        qZip = "<チェック" & (nRowAmj - 78).ToString & ">"
                    Case 91
                        qZip = "出力バーコード"
                    Case 92
                        qZip = ""
                    Case 93
                        qZip = "履歴行数"
                        bJus = True
                    Case 94
                        qZip = "履歴チェック数"
                        bJus = True
                    Case 95
                        qZip = "履歴最後日付"
                    Case 96
                        qZip = "履歴累計数値"
                        bJus = True
                    Case 97
                        qZip = "更新日"
                End Select
                If qZip <> "" Then
                    If qZip = "出力バーコード" Then
                        If bZzp_PrfGet(qZip) = True Then
                            If AppState.b_Cchg(GridUtilities.o0PrfT.qDat) = True Then
                                qZps = ""
                                With DialogRouter.CachedAas1Dialog
                                    Select Case SqlRowBuilder.IniData.ComboBarcode
                                        ' Type 8 builds the barcode text with q_PostBcd from the
                                        ' postal code and the address columns set in
                                        ' CurrentHeader, joined by spaces. A header value of 0
                                        ' means that column is not set. The column passed to
                                        ' qXss_GetTxt is the header value plus 1.
                                        Case 8
                                            qZip = GridUtilities.qXss_GetTxt(.ResultSpread, 1 + SqlRowBuilder.CurrentHeader.HeaderZip1, nRowAas)
                                            If qZip <> "" Then
                                                If SqlRowBuilder.CurrentHeader.HeaderAddressZ1 <> 0 Then
                                                    qZip2 = GridUtilities.qXss_GetTxt(.ResultSpread, 1 + SqlRowBuilder.CurrentHeader.HeaderAddressZ1, nRowAas)
                                                End If
                                                If SqlRowBuilder.CurrentHeader.HeaderAddress2 <> 0 Then
                                                    qZip2 = qZip2 & " " & GridUtilities.qXss_GetTxt(.ResultSpread, 1 + SqlRowBuilder.CurrentHeader.HeaderAddress2, nRowAas)
                                                End If
                                                If SqlRowBuilder.CurrentHeader.HeaderAddress3 <> 0 Then
                                                    qZip2 = qZip2 & " " & GridUtilities.qXss_GetTxt(.ResultSpread, 1 + SqlRowBuilder.CurrentHeader.HeaderAddress3, nRowAas)
                                                End If
                                            End If
                                            qZps = AppState.q_PostBcd(qZip, qZip2)

                                        Case Else
                                            ' Other barcode types print the text of the barcode
                                            ' column as it is.
                                            If SqlRowBuilder.CurrentHeader.HeaderBarcode <> 0 Then
                                                qZps = GridUtilities.qXss_GetTxt(.ResultSpread, 1 + SqlRowBuilder.CurrentHeader.HeaderBarcode, nRowAas)
                                            End If
                                    End Select
                                End With
                                'バーコード出力
                                If qZps <> "" Then
                                    ' The barcode is placed relative to the label origin. Empty
                                    ' barcode text draws nothing.
                                    Call aZzp_Bcd(oXpd, qZps, sTakLft, sTakTop)
                                End If
                            End If
                        End If
                    Else
                        If bZzp_PrfGet(qZip) = True Then
                            If AppState.b_Cchg(GridUtilities.o0PrfT.qDat) = True Then
                                ' Shifts the shared setting rectangle from label-relative to page
                                ' position. aZzp_OutTxt reads these shifted values, so the shift
                                ' must come after this item's lookup and before the draw.
                                With GridUtilities.o0PrfT
                                    .sCoL = .sCoL + sTakLft
                                    .sCoT = .sCoT + sTakTop
                                    .sCoR = .sCoR + sTakLft
                                    .sCoB = .sCoB + sTakTop
                                End With
                                ' The result-grid column is the sheet row minus 18. So text 1 (row
                                ' 19) is column 1, date 1 is column 37, number 1 is column 49 and
                                ' check 1 is column 61. The row item prints the record number in
                                ' 【】 brackets. The history items and update date use fixed columns
                                ' 73 to 76 and 80. GetValue rows start at 0, hence nRowAas - 1.
                                Select Case nRowAmj
                                    Case 18
                                        qPut(4) = "【" & nRowAas.ToString & "】"
                                    Case 19 To 54
                                        qPut(4) = .GetValue(nRowAas - 1, nRowAmj - 17 - 1)
                                    Case 55 To 66
                                        qPut(4) = .GetValue(nRowAas - 1, nRowAmj - 17 - 1)
                                    Case 67 To 78
                                        qPut(4) = .GetValue(nRowAas - 1, nRowAmj - 17 - 1)
                                    Case 79 To 90
                                        qPut(4) = .GetValue(nRowAas - 1, nRowAmj - 17 - 1)
                                    Case 93
                                        qPut(4) = .GetValue(nRowAas - 1, 73)
                                    Case 94
                                        qPut(4) = .GetValue(nRowAas - 1, 74)
                                    Case 95
                                        qPut(4) = .GetValue(nRowAas - 1, 75)
                                    Case 96
                                        qPut(4) = .GetValue(nRowAas - 1, 76)
                                    Case 97
                                        qPut(4) = .GetValue(nRowAas - 1, 80)
                                    Case Else
                                        qPut(4) = ""
                                End Select
                                Select Case nRowAmj
                                    Case 19 To 54
                                        If AppHelpers.Features.SirEnabled = True Then
                                            ' nRowAmj - 18 is the text item number. When it
                                            ' matches a configured name column, the matching
                                            ' suffix is appended, but only to non-empty text.
                                            Select Case nRowAmj - 18
                                                Case SqlRowBuilder.CurrentHeader.HeaderName1
                                                    If qPut(4) <> "" Then
                                                        qPut(4) = qPut(4) & qPut(1)
                                                    End If
                                                Case SqlRowBuilder.CurrentHeader.HeaderName2
                                                    If qPut(4) <> "" Then
                                                        qPut(4) = qPut(4) & qPut(2)
                                                    End If
                                                Case SqlRowBuilder.CurrentHeader.HeaderName3
                                                    If qPut(4) <> "" Then
                                                        qPut(4) = qPut(4) & qPut(3)
                                                    End If
                                            End Select
                                        End If

                                        ' Flags the text item that holds the postal code, so it
                                        ' can go into the frames.
                                        If nRowAmj - 18 = SqlRowBuilder.CurrentHeader.HeaderZip1 Then
                                            With GridUtilities.o0PrfT
                                                bPst = True
                                            End With
                                        End If
                                End Select
                                ' With both flags set, aZzp_PostFlame runs with drawing off just
                                ' to work out the frame positions, since sPost3 and sPost4 stay
                                ' zero when the stamp setting is off. aZzp_PostSet then writes the
                                ' digits. Every other item, and the postal code when placement is
                                ' off, goes through aZzp_OutTxt.
                                If bPst = True And bCmn = True Then
                                    Call aZzp_PostFlame(oXpd, False, sPost3, sPost4)
                                    Call aZzp_PostSet(oXpd, qZip, qPut(4), sPost3, sPost4)
                                    bPst = False
                                Else
                                    Call aZzp_OutTxt(oXpd, bJus, qPut(4))
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End With

    End Sub
    ''' <summary>
    ''' Draws qTxt using the item settings held in o0PrfT, so it must follow that item's lookup and
    ''' offset.
    ''' </summary>
    Private Sub aZzp_OutTxt(ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal bRit As Boolean, ByVal qTxt As String)
        '   Program     :   印刷要素出力
        '   In          :   oXpd : 印刷オブジェクト
        '               :   bRit : 右締めフラグ
        '               :   qTxt : 出力文字

        Dim bRit2 As Boolean = True

        Dim nFntClr As Integer = 0

        Dim sttX As Single = 0
        Dim sttY As Single = 0
        Dim sttS As Single = 0

        Dim qFnt As String = ""

        With GridUtilities.o0PrfT
            sttY = .sCoT
            ' Right-aligned text is anchored at the right edge sCoR, other text at the left edge
            ' sCoL. The top is sCoT in both cases.
            Select Case bRit
                Case bRit2
                    sttX = .sCoR
                Case Else
                    sttX = .sCoL
            End Select
            ' An empty item font falls back to the common font, and a size of 0 or less falls back
            ' to 10.
            If .qFntNme <> "" Then
                qFnt = .qFntNme
            Else
                qFnt = q2FntNme
            End If
            If .sFntSiz > 0 Then
                sttS = .sFntSiz
            Else
                sttS = 10
            End If
            nFntClr = PrintDocumentHelpers.ParseRgbColor(.qClr)

            AppState.b0Dmy = PrintDocumentHelpers.DrawText(oXpd, bRit, sttX, sttY, s2PprWid, qTxt, qFnt, sttS, nFntClr, .bFntB, .bFntU, .bFntI, 0, "")
        End With

    End Sub
    ''' <summary>
    ''' Splits the '郵便番号前3桁枠' rectangle into three boxes and the '郵便番号後4桁枠' rectangle into four,
    ''' drawing them only when bOutFla is on. Each group's left, top, box width and box height are
    ''' returned in elements 1 to 4 of sRetPost3 and sRetPost4. A group whose setting is not found
    ''' leaves its array untouched.
    ''' </summary>
    Private Sub aZzp_PostFlame(ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal bOutFla As Boolean, ByRef sRetPost3() As Single, ByRef sRetPost4() As Single)
        '   Program     :   郵便番号枠出力
        '   In          :   oXpd : 印刷オブジェクト

        Dim nFntClr As Integer = 0
        Dim nKetClr As Integer = 0

        Dim sFlaWid As Single
        Dim sFlaHei As Single
        Dim sKetTop As Single
        Dim sKetRit As Single
        Dim sKetLft As Single
        Dim sKetWid As Single
        Dim sKetSiz As Single

        If bZzp_PrfGet("郵便番号前3桁枠") = True Then
            With GridUtilities.o0PrfT
                nFntClr = PrintDocumentHelpers.ParseRgbColor(.qClr)

                sFlaWid = .sCoR - .sCoL
                ' The three boxes share the width minus two gaps. A frame 20 wide gives (20 − 1.8)
                ' / 3 ≈ 6.07 per box.
                sFlaWid = (sFlaWid - z2PostGap * 2) / 3
                sFlaHei = .sCoB - .sCoT

                sKetLft = .sCoL
                If bOutFla = True Then
                    AppState.b0Dmy = PrintDocumentHelpers.DrawBox(oXpd, sKetLft, .sCoT, sFlaWid, sFlaHei, nFntClr, -1, .sSiz, 0, "")
                End If
                sKetLft = sKetLft + sFlaWid + z2PostGap
                If bOutFla = True Then
                    AppState.b0Dmy = PrintDocumentHelpers.DrawBox(oXpd, sKetLft, .sCoT, sFlaWid, sFlaHei, nFntClr, -1, .sSiz, 0, "")
                End If
                sKetLft = sKetLft + sFlaWid + z2PostGap
                If bOutFla = True Then
                    AppState.b0Dmy = PrintDocumentHelpers.DrawBox(oXpd, sKetLft, .sCoT, sFlaWid, sFlaHei, nFntClr, -1, .sSiz, 0, "")
                End If
                ' sKetRit becomes the right edge of the third box, and sKetTop the middle of its
                ' height. Together they mark the start of the joining line.
                sKetLft = sKetLft + sFlaWid

                sKetRit = sKetLft
                sKetTop = .sCoT + sFlaHei / 2

                sKetSiz = .sSiz
                nKetClr = nFntClr
                sRetPost3(1) = .sCoL
                sRetPost3(2) = .sCoT
                sRetPost3(3) = sFlaWid
                sRetPost3(4) = sFlaHei
            End With
        End If
        If bZzp_PrfGet("郵便番号後4桁枠") = True Then
            With GridUtilities.o0PrfT
                nFntClr = PrintDocumentHelpers.ParseRgbColor(.qClr)

                sFlaWid = .sCoR - .sCoL
                ' The four boxes share the width minus three gaps. A frame 30 wide gives (30 −
                ' 2.7) / 4 = 6.825 per box.
                sFlaWid = (sFlaWid - z2PostGap * 3) / 4
                sFlaHei = .sCoB - .sCoT

                ' sKetWid holds the left edge of the four-box group, where the joining line ends.
                sKetWid = .sCoL

                sKetLft = .sCoL
                If bOutFla = True Then
                    AppState.b0Dmy = PrintDocumentHelpers.DrawBox(oXpd, sKetLft, .sCoT, sFlaWid, sFlaHei, nFntClr, -1, .sSiz, 0, "")
                End If
                sKetLft = sKetLft + sFlaWid + z2PostGap
                If bOutFla = True Then
                    AppState.b0Dmy = PrintDocumentHelpers.DrawBox(oXpd, sKetLft, .sCoT, sFlaWid, sFlaHei, nFntClr, -1, .sSiz, 0, "")
                End If
                sKetLft = sKetLft + sFlaWid + z2PostGap
                If bOutFla = True Then
                    AppState.b0Dmy = PrintDocumentHelpers.DrawBox(oXpd, sKetLft, .sCoT, sFlaWid, sFlaHei, nFntClr, -1, .sSiz, 0, "")
                End If
                sKetLft = sKetLft + sFlaWid + z2PostGap
                If bOutFla = True Then
                    AppState.b0Dmy = PrintDocumentHelpers.DrawBox(oXpd, sKetLft, .sCoT, sFlaWid, sFlaHei, nFntClr, -1, .sSiz, 0, "")
                End If
                sRetPost4(1) = .sCoL
                sRetPost4(2) = .sCoT
                sRetPost4(3) = sFlaWid
                sRetPost4(4) = sFlaHei
            End With
        End If

        ' The joining line is drawn only when both end points are non-zero, which requires both
        ' frame settings to have been read.
        If sKetRit <> 0 And sKetWid <> 0 Then
            If bOutFla = True Then
                AppState.b0Dmy = PrintDocumentHelpers.DrawLine(oXpd, sKetRit, sKetTop, sKetWid, sKetTop, nKetClr, sKetSiz, 0, "")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes the digits of qZip one per box into the frames described by sPost3 and sPost4. It
    ''' uses the font and colour of the qHed setting.
    ''' </summary>
    Private Sub aZzp_PostSet(ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal qHed As String, ByVal qZip As String, ByVal sPost3() As Single, ByVal sPost4() As Single)
        '   Program     :　郵便番号記入
        '   In          :   oXpd : 印刷オブジェクト
        '               :   qHed : 項目
        '               :   qZip : 郵便番号

        Dim nWakCnt As Integer = 0
        Dim nWakPos As Integer = 0
        Dim nWakMax As Integer = 0

        Dim sLeftS As Single = 0
        Dim sTopzs As Single = 0

        Dim qWak As String = ""
        Dim qWks(8) As String

        ' Half-width and full-width digits are collected in order, and every other character is
        ' skipped. So "123-4567" gives 1,2,3,4,5,6,7. If fewer than seven digits are found, the
        ' remaining entries stay unset.
        nWakMax = Len(qZip)
        For nWakPos = 1 To nWakMax

            qWak = AppState.q_StrMid(qZip, nWakPos, 1, 0)
            Select Case qWak
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "0", "１", "２", "３", "４", "５", "６", "７", "８", "９", "０"
                    nWakCnt = nWakCnt + 1
                    ' An eighth digit ends the scan, so at most seven are kept.
                    If nWakCnt > 7 Then Exit For
                    qWks(nWakCnt) = qWak
                Case Else
                    Continue For
            End Select
        Next
        If bZzp_PrfGet(qHed) = True Then
            With GridUtilities.o0PrfT
                sLeftS = sPost3(1)
                sTopzs = sPost3(2) + sPost3(4)
                ' Each digit's cell spans one box: horizontally from its left edge to left plus
                ' box width, vertically from the group's top to top plus height. The next box
                ' starts one width plus the gap further right.
                For nWakPos = 1 To 3
                    AppState.b0Dmy = PrintDocumentHelpers.DrawTableText(oXpd, 5, sLeftS, sPost3(2), sLeftS + sPost3(3), sTopzs,
                                                    qWks(nWakPos), .qFntNme, .sFntSiz, PrintDocumentHelpers.ParseRgbColor(.qClr), .bFntB, .bFntU, .bFntI,
                                                    -1, 0, 0.5, 0, "")
                    sLeftS = sLeftS + sPost3(3) + z2PostGap
                Next

                sLeftS = sPost4(1)
                sTopzs = sPost4(2) + sPost4(4)
                For nWakPos = 4 To 7
                    AppState.b0Dmy = PrintDocumentHelpers.DrawTableText(oXpd, 5, sLeftS, sPost4(2), sLeftS + sPost4(3), sTopzs,
                                                    qWks(nWakPos), .qFntNme, .sFntSiz, PrintDocumentHelpers.ParseRgbColor(.qClr), .bFntB, .bFntU, .bFntI,
                                                    -1, 0, 0.5, 0, "")
                    sLeftS = sLeftS + sPost4(3) + z2PostGap
                Next
            End With
        End If

    End Sub
    ''' <summary>
    ''' Draws the postcard stamp mark and header text at fixed page positions, independent of label
    ''' position and start offsets. DrawBox receives sStampHei as its width and sStampWid as its
    ''' height, so the box is 18 across and 22 down. The 日本郵便 caption sits 1 below it, at 11 + 22 +
    ''' 1 = 34.
    ''' </summary>
    Private Sub aZzp_PostStamp(ByRef oXpd As C1.C1Preview.C1PrintDocument)

        Const sStampWid As Single = 22      '全体幅
        Const sStampLft As Single = 11      '左隙間
        Const sStampTop As Single = 11      '上隙間
        Const sStampHei As Single = 18      '全体高さ

        Const sYubinLft As Single = 44      '郵便はがき左
        Const sYubinTop As Single = 6       '郵便はがき上

        AppState.b0Dmy = PrintDocumentHelpers.DrawBox(oXpd, sStampLft, sStampTop, sStampHei, sStampWid, RGB(128, 192, 128), RGB(224, 255, 224), 1, 0, "")
        AppState.b0Dmy = PrintDocumentHelpers.DrawText(oXpd, False, sStampLft + 4, sStampTop + 8, -1, "葉書", "ＭＳ Ｐゴシック", 14, RGB(0, 192, 0), False, False, False, 0, "")
        AppState.b0Dmy = PrintDocumentHelpers.DrawText(oXpd, False, sStampLft + 3, sStampTop + sStampWid + 1, -1, "日本郵便", "ＭＳ Ｐゴシック", 9, RGB(0, 192, 0), False, False, False, 0, "")
        AppState.b0Dmy = PrintDocumentHelpers.DrawText(oXpd, False, sYubinLft, sYubinTop, -1, "郵   便   は   が   き", "ＭＳ Ｐゴシック", 10, RGB(240, 0, 0), False, False, False, 0, "")

    End Sub
    ''' <summary>
    ''' Draws the outline of one label slot when the 'タック枠' setting is on. The slot position is
    ''' computed the same way as in aZzp_Dat.
    ''' </summary>
    Private Sub aZzp_Tak(ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal nTakXS As Integer, ByVal nTakYS As Integer,
                         ByVal sTakHei As Single, ByVal sTakWid As Single, ByVal sGapX As Single, ByVal sGapY As Single,
                         ByVal nColTak As Integer, ByVal nRowTak As Integer)
        '   Program     :   タック(印刷単位）を印刷する
        '   In          :   oXpd : 印刷オブジェクト
        Dim bFlg As Boolean = False

        Dim nFntClr As Integer = 0

        Dim nAmjX As Integer = 0
        Dim nAmjY As Integer = 0

        Dim sTakLft As Single = 0
        Dim sTakTop As Single = 0

        Dim qFnt As String = ""
        Dim qVal(4) As Integer

        'タックを出さない --> if文の中に入れて除外する
        If bZzp_PrfGet("タック枠") = True Then
            bFlg = AppState.b_Cchg(GridUtilities.o0PrfT.qDat)
            qFnt = GridUtilities.o0PrfT.qClr
        End If
        If bFlg = True Then
            Try
                If qFnt <> "" Then
                    ' The colour text is read as three 3-byte decimal fields, so "255000128" gives
                    ' RGB(255, 0, 128). If any conversion throws, the colour stays 0.
                    qVal(1) = AppState.n_Cchg(AppState.q_MidB(qFnt, 1, 3))
                    qVal(2) = AppState.n_Cchg(AppState.q_MidB(qFnt, 4, 3))
                    qVal(3) = AppState.n_Cchg(AppState.q_MidB(qFnt, 7, 3))
                    nFntClr = RGB(qVal(1), qVal(2), qVal(3))
                End If
            Catch ex As Exception

            End Try

            sTakLft = s2SttLft
            For nAmjX = 1 To nTakXS
                If nAmjX = nColTak Then
                    Exit For
                End If
                sTakLft = sTakLft + sTakWid + sGapX
            Next
            sTakTop = s2SttTop
            For nAmjY = 1 To nTakYS
                If nAmjY = nRowTak Then
                    Exit For
                End If
                sTakTop = sTakTop + sTakHei + sGapY
            Next

            AppState.b0Dmy = PrintDocumentHelpers.DrawBox(oXpd, sTakLft, sTakTop, sTakWid, sTakHei, nFntClr, -1, 0.5, 0, "")
        End If

    End Sub
    ''' <summary>
    ''' Looks up the named item in the layout sheet of CachedAaa1Dialog, loads it into the shared
    ''' GridUtilities.o0PrfT and returns bXss_PrfGet's result, which callers treat as "found". Every
    ''' caller reads o0PrfT straight after the call, because the next lookup replaces its contents.
    ''' </summary>
    Private Function bZzp_PrfGet(ByVal qHed As String) As Boolean
        '   Program     :   項目の数値を得る
        '   In          :   qHed : 項目名

        Return GridUtilities.bXss_PrfGet(DialogRouter.CachedAaa1Dialog.Spreadsheet, qHed, GridUtilities.o0PrfT)

    End Function

End Module
