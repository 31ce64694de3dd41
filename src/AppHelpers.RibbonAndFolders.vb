' Helpers that sit between ribbon and dialog events and the data layer. They enable or disable
' ribbon controls from feature flags and license state, rerun the search and reload the result
' sheet, and convert phone numbers and zip codes through mapped header columns. They also print or
' export the preview, check row limits, ask whether to save or back up, and choose, fill or stage
' the data folder. Most routines report through MessageBoxHelper.n_MsgBox after placing text in
' the shared AppState.q0Msg and AppState.q0Ttl fields, which each call overwrites. Long operations
' show a wait notice with aZzc_Msg(True, ...) and hide it with aZzc_Msg(False, ...). Boolean
' functions return False when they exit early, so callers read False as stopped or failed.
Partial Module AppHelpers

    '=========================================================== Ribbon
    Public Sub SetRibbonItemEnabled( _
        ByVal qKnd As String, _
        ByVal oRbnGrp As C1.Win.C1Ribbon.RibbonGroup, _
        ByVal oRbnBtn As C1.Win.C1Ribbon.RibbonButton, _
        ByVal oRbnCbo As C1.Win.C1Ribbon.RibbonComboBox, _
        ByVal bEna As Boolean)

        ' qKnd picks which control to set, and an unknown key changes nothing. A disabled feature
        ' flag or license condition forces the control off whatever bEna says; otherwise the
        ' control follows bEna. For example, "mal" with nKndPaid 0 stays disabled even when
        ' MailEnabled and bEna are both True.
        Select Case qKnd
            Case Is = "bcd"
                With oRbnBtn
                    If Features.Barcode = False Then
                        .Enabled = False
                    Else
                        .Enabled = bEna
                    End If
                End With

            ' A paid kind of 0 disables the button before the Browse flag is even read; any other
            ' value falls through to the feature check.
            Case Is = "brw"
                With oRbnBtn
                    Select Case AppState.o0App.nKndPaid
                        Case Is = 0
                            .Enabled = False
                        Case Else
                            If Features.Browse = False Then
                                .Enabled = False
                            Else
                                .Enabled = bEna
                            End If
                    End Select
                End With

            Case Is = "chg"
                With oRbnBtn
                    If Features.Changed = False Then
                        .Enabled = False
                    Else
                        .Enabled = bEna
                    End If
                End With

            ' Product kind 2 disables the folder button; bZzc_FolTmp1 treats this same kind as
            ' data held on the remote server.
            Case Is = "fol"
                With oRbnBtn
                    Select Case AppState.o0App.nKndPrd
                        Case Is = 2
                            .Enabled = False
                        Case Else
                            .Enabled = bEna
                    End Select
                End With

            ' A zero image count in o1Max.nImgS disables the button, and any nonzero value lets
            ' bEna decide.
            Case Is = "img"
                With oRbnBtn
                    Select Case o1Max.nImgS
                        Case Is = 0
                            .Enabled = False
                        Case Else
                            .Enabled = bEna
                    End Select
                End With

            Case Is = "mal"
                With oRbnBtn
                    Select Case AppState.o0App.nKndPaid
                        Case Is = 0
                            .Enabled = False
                        Case Else
                            If Features.MailEnabled = False Then
                                .Enabled = False
                            Else
                                .Enabled = bEna
                            End If
                    End Select
                End With

            Case Is = "map"
                With oRbnBtn
                    If Features.bMap = False Then
                        .Enabled = False
                    Else
                        .Enabled = bEna
                    End If
                End With

            Case Is = "mlx"
                With oRbnBtn
                    Select Case AppState.o0App.nKndPaid
                        Case Is = 0
                            .Enabled = False
                        Case Else
                            If Features.MlxEnabled = False Then
                                .Enabled = False
                            Else
                                .Enabled = bEna
                            End If
                    End Select
                End With

            Case Is = "mly"
                With oRbnBtn
                    Select Case AppState.o0App.nKndPaid
                        Case Is = 0
                            .Enabled = False
                        Case Else
                            If Features.MlyEnabled = False Then
                                .Enabled = False
                            Else
                                .Enabled = bEna
                            End If
                    End Select
                End With

            ' Both move keys share one feature flag, so they are always enabled or disabled
            ' together.
            Case Is = "mvh", "mvm"
                With oRbnBtn
                    If Features.MoveEnabled = False Then
                        .Enabled = False
                    Else
                        .Enabled = bEna
                    End If
                End With

            Case Is = "pdf"
                With oRbnBtn
                    Select Case o1Max.nPdfS
                        Case Is = 0
                            .Enabled = False
                        Case Else
                            .Enabled = bEna
                    End Select
                End With

            Case Is = "skd"
                With oRbnBtn
                    If Features.ScheduleEnabled = False Then
                        .Enabled = False
                    Else
                        .Enabled = bEna
                    End If
                End With

            Case Is = "tln"
                With oRbnBtn
                    If Features.TelnetEnabled = False Then
                        .Enabled = False
                    Else
                        .Enabled = bEna
                    End If
                End With

            ' This key sets the group rather than a button, so only oRbnGrp is read for "zip".
            Case Is = "zip"
                With oRbnGrp
                    If Features.bZipAdr = False Then
                        .Enabled = False
                    Else
                        .Enabled = bEna
                    End If
                End With

        End Select

    End Sub

    ''' <summary>
    ''' The schedule data is reset first, then the filter status is marked as active, and the result
    ''' sheet is reloaded with the current filter.
    ''' </summary>
    Public Sub ExecuteSearch()

        Call InitScheduleData()

        With DialogRouter.CachedAas1Dialog
            With .FilterStatusLabel
                .Text = "条件検索実行中"
                .BackColor = Color.LightGreen
            End With
            .FilterClearButton.Enabled = True

            ' On a failed reload, FlowState is set to "abt" before the main dialog is closed, so
            ' the flag is already in place while the dialog closes.
            If LoadAasSheet(-1, 0, 0, True) = False Then
                StartupModule.FlowState = "abt"
                DialogRouter.CachedAaa1Dialog.Close()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The mapped phone column is rewritten in place through RunDataOperation("tln", ...) after the
    ''' user confirms. The sheet is then reloaded so it shows the converted values.
    ''' </summary>
    Public Sub ConvertPhoneNumbers()
        Dim b1Dmy As Boolean

        Dim n1Dmy As Integer
        Dim n2Dmy As Integer
        Dim q1Dmy As String

        With SqlRowBuilder.CurrentHeader
            ' HeaderTel 0 means no text column is mapped to phone numbers, so the user is told to
            ' map one and nothing runs.
            If .HeaderTel = 0 Then
                AppState.q0Msg = "電話番号項目が設定されていません。" & vbCrLf & vbCrLf & "先に、「基本入力」画面の（文字部）項目紐付けで、電話番号と紐付けしてください。"
                AppState.q0Ttl = "■ 電話番号数値化 ■"
                AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)

            Else
                AppState.q0Msg = "電話番号項目（文字" & .HeaderTel.ToString & "行）で、（文字や記号を取り除いて）半角数値のみにします。" & vbCrLf & _
                              "（空白は残します）" & vbCrLf & vbCrLf & _
                              "※一度実行すると、元に戻せません。" & vbCrLf & vbCrLf & _
                              "実行してよろしいですか？"
                AppState.q0Ttl = "■ 電話番号数値化 ■"
                ' Only a return value of 1 from the confirmation box goes ahead; any other answer
                ' leaves the data untouched.
                If MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) = 1 Then

                    Call aZzc_Msg(True, "　電話番号数値化中です。しばらくお待ちください・・・")
                    b1Dmy = SqlRowBuilder.RunDataOperation("tln", .HeaderTel, AppState.n0DmyA, n1Dmy, q1Dmy)
                    If b1Dmy Then

                        ' The reload passes the active row index plus one, so the user stays on
                        ' the same row. For example, index 4 is passed as 5.
                        If LoadAasSheet(DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.ActiveRowIndex + 1, 0, 0, True) = False Then
                            StartupModule.FlowState = "abt"
                            DialogRouter.CachedAaa1Dialog.Close()
                        End If

                        ' The completion message is shown only when the local setting
                        ' DialogFinished is on; the conversion itself has already run either way.
                        If SqlRowBuilder.LocalSettings.DialogFinished = True Then
                            AppState.q0Msg = "電話番号数値化が完了しました。"
                            AppState.q0Ttl = "■ 電話番号数値化 ■"
                            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 10, True)
                        End If

                    End If

                End If
            End If

        End With

        ' This runs on every path, including the unmapped and declined ones where the notice was
        ' never shown.
        Call aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Sub

    '=========================================================== 郵便番号
    Public Sub aZzc_ZipAdr(ByVal nNbr As Integer, ByVal nKnd As Integer)
        ' nNbr 2 uses the second zip and address column pair, and any other value uses the first
        ' pair. nKnd 2 hands off to aZzc_ZipAdr2, and any other value to aZzc_ZipAdr1. Both get
        ' the dictionary path and the two column numbers.
        Dim b1Dmy As Boolean
        Dim b2Dmy As Boolean
        Dim n1Typ As Integer
        Dim n2Typ As Integer
        Dim n4Ver As Integer
        Dim q1Path As String
        Dim q2Path As String

        DialogRouter.CachedAab1Dialog.Focus()

        With SqlRowBuilder.CurrentHeader
            Select Case nNbr
                Case Is = 2
                    n1Typ = .HeaderZip2
                    n2Typ = .HeaderAddressZ2
                Case Else
                    n1Typ = .HeaderZip1
                    n2Typ = .HeaderAddressZ1
            End Select
        End With

        q1Path = AppState.q_AppPth(True)

        ' The search runs downward, so the highest-numbered dictionary file wins. If zip45.mde and
        ' zip60.mde both exist, zip60.mde is used. If none exists, b2Dmy stays False and q2Path is
        ' left at the last name tried.
        For n4Ver = 99 To 39 Step -1

            q2Path = q1Path & "zip" & n4Ver.ToString & ".mde"

            ' A False return means the check itself failed, and that file is skipped. b2Dmy
            ' reports whether the file exists.
            If AppState.b_Dir1(q2Path, b2Dmy, 0, "") = True Then
                If b2Dmy = True Then Exit For
            End If

        Next

        ' The dictionary check comes before the column check, so a missing dictionary is reported
        ' even when no columns are mapped.
        If b2Dmy = False Then
            AppState.q0Msg = "郵便番号辞書ファイルがないか、エラーのため 同機能を利用できません。"
            AppState.q0Ttl = "■ 郵便番号住所変換機能 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
            Exit Sub
        End If

        ' Both the zip column and the address column must be mapped; either one being 0 stops the
        ' conversion.
        If n1Typ = 0 Or n2Typ = 0 Then
            AppState.q0Msg = "郵便番号と住所の項目が設定されていません。" & vbCrLf & vbCrLf & _
                          "先に、「基本入力」画面の（文字部）項目紐付けで、郵便番号及び住所と紐付けしてください。"
            AppState.q0Ttl = "■ 郵便番号住所変換機能 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 10, True)
            Exit Sub
        End If

        Select Case nKnd
            Case Is = 2
                Call aZzc_ZipAdr2(q2Path, n1Typ, n2Typ)
            Case Else
                Call aZzc_ZipAdr1(q2Path, n1Typ, n2Typ)
        End Select

        ' Setting IsChanged makes ConfirmSaveChanges ask about saving later.
        StartupModule.IsChanged = True

    End Sub


    ''' <summary>
    ''' Each of the 20 clipboard text slots becomes one entry of StartupModule.ProfileNames at the
    ''' same index. A slot is split into rows, its second row is split into columns, and the first
    ''' column becomes the name.
    ''' </summary>
    Public Sub LoadPrefectureNames()
        Dim n1Cnt As Integer
        Dim n2Cnt As Integer
        Dim n3Dmy As Integer
        Dim q1Clp As String
        Dim Q1Col(0) As String
        Dim Q1Row(0) As String

        Try

            With SqlRowBuilder.ClipboardValues
                ' Every value from 1 to 20 has a case, so q1Clp always holds the slot that matches
                ' the index being filled.
                For n3Dmy = 1 To 20
                    Select Case n3Dmy
                        Case Is = 1
                            q1Clp = .ClipboardText01
                        Case Is = 2
                            q1Clp = .ClipboardText02
                        Case Is = 3
                            q1Clp = .ClipboardText03
                        Case Is = 4
                            q1Clp = .ClipboardText04
                        Case Is = 5
                            q1Clp = .ClipboardText05
                        Case Is = 6
                            q1Clp = .ClipboardText06
                        Case Is = 7
                            q1Clp = .ClipboardText07
                        Case Is = 8
                            q1Clp = .ClipboardText08
                        Case Is = 9
                            q1Clp = .ClipboardText09
                        Case Is = 10
                            q1Clp = .ClipboardText10
                        Case Is = 11
                            q1Clp = .ClipboardText11
                        Case Is = 12
                            q1Clp = .ClipboardText12
                        Case Is = 13
                            q1Clp = .ClipboardText13
                        Case Is = 14
                            q1Clp = .ClipboardText14
                        Case Is = 15
                            q1Clp = .ClipboardText15
                        Case Is = 16
                            q1Clp = .ClipboardText16
                        Case Is = 17
                            q1Clp = .ClipboardText17
                        Case Is = 18
                            q1Clp = .ClipboardText18
                        Case Is = 19
                            q1Clp = .ClipboardText19
                        Case Is = 20
                            q1Clp = .ClipboardText20
                    End Select


                    Call AppState.a_ClpAryRow(q1Clp, n1Cnt, Q1Row)
                    ' A slot needs at least two rows, because the name is read from row 2. With
                    ' fewer rows the existing ProfileNames entry is left as it was.
                    If n1Cnt >= 2 Then

                        Call AppState.a_ClpAryCol(Q1Row(2), n2Cnt, Q1Col)
                        If n2Cnt >= 1 Then
                            ' Index 1 of the column array is used, so the first column of the
                            ' second row is what gets stored.
                            StartupModule.ProfileNames(n3Dmy) = Q1Col(1)
                        End If
                    End If

                Next
            End With

        Catch ex As Exception
        End Try

    End Sub

    '=========================================================== 印刷（プレビュー）
    Public Sub aZzc_PrnPdf(ByRef oXpv As C1.Win.C1Preview.C1PrintPreviewControl, ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal nKnd As Integer)

        ' nKnd 1 prints the document and nKnd 2 exports it to PDF; other values do nothing.
        ' Printing works inside a Try with an empty Catch. An exception anywhere skips the
        ' remaining steps, including the SelectPrinter(2) call after printing.
        Dim b1Dmy As Boolean
        Dim p1Prn As System.Drawing.Printing.PrinterSettings
        Dim e1Dmy As System.Drawing.Printing.PaperKind
        Dim p2Prn As System.Drawing.Printing.PrinterSettings
        Dim p3Siz As System.Drawing.Printing.PaperSize

        Select Case nKnd
            Case Is = 1
                Try
                    ' When PrintChange is on, SelectPrinter(1) must succeed before printing
                    ' starts, and SelectPrinter(2) runs again only after a successful print.
                    If SqlRowBuilder.LocalSettings.PrintChange = True Then
                        b1Dmy = SelectPrinter(1)
                        If b1Dmy = False Then Exit Sub
                    End If

                    p1Prn = New System.Drawing.Printing.PrinterSettings
                    p1Prn = oXpv.PreviewPane.PrinterSettings


                    e1Dmy = oXpd.PageLayout.PageSettings.PaperKind

                    With p1Prn
                        ' The loop keeps the last installed paper size whose kind matches the
                        ' document's. If none matches, the default paper size is left unchanged.
                        For Each p3Siz In .PaperSizes
                            If p3Siz.Kind = e1Dmy Then
                                .DefaultPageSettings.PaperSize = p3Siz
                            End If
                        Next

                        .DefaultPageSettings.Landscape = oXpd.PageLayout.PageSettings.Landscape
                        ' Printing is in color only when the monochrome setting bPrnMono is off.
                        .DefaultPageSettings.Color = Not (SqlRowBuilder.LocalSettings.bPrnMono)
                    End With

                    ' The copy count comes from the postcard printer's current range, not from the
                    ' preview.
                    p1Prn.Copies = PostcardPrinter.CurrentRange.CopyCount

                    oXpd.Print(p1Prn, True)

                    If SqlRowBuilder.LocalSettings.PrintChange = True Then
                        If b1Dmy = True Then b1Dmy = SelectPrinter(2)
                    End If

                Catch ex As Exception
                End Try

            Case Is = 2
                Dim q1Fil As String = "", q1Pth As String = ""
                ' Cancelling the save dialog ends the export before the password is asked for.
                If AppState.b_DiaFilSve(31, SqlRowBuilder.LocalSettings.FolderDio, q1Fil, q1Pth, "") = False Then Exit Sub
                Dim q1Pwd As String = PasswordDialog.q_Pwd("PDFファイルのパスワード（不要なら空欄）", "PDF出力", "", False)
                ' An empty password selects the plain export, and any other text selects the
                ' password-protected export to the same path.
                If q1Pwd = "" Then b1Dmy = PrintDocumentHelpers.ExportPdf(oXpd, False, False, q1Pth) Else b1Dmy = PrintDocumentHelpers.ExportPdfWithPassword(oXpd, False, q1Pth, q1Pwd)

        End Select

    End Sub

    ''' <summary>
    ''' After the user confirms, b_Upx2 is asked to fetch the fixed update package. Only on success
    ''' is FlowState set to "end" and the given form closed, so a declined or failed update leaves
    ''' the program running.
    ''' </summary>
    Public Sub ForceUpdate(ByVal oFrm As Form)

        Dim q1Url As String
        Dim q1Nme As String

        AppState.q0Msg = "『顧客番８』 を強制更新します。" & vbCrLf & vbCrLf & _
                      "よろしいですか？"
        AppState.q0Ttl = "■ ソフト強制更新 ■"

        If MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) = 1 Then
            q1Url = "https://updates.example/upx/kob8/"
            q1Nme = "kob8.upx"

            If AppState.b_Upx2(q1Url, q1Nme, "0.0.0.00", "", AppState.o0Upx2, False) = True Then
                StartupModule.FlowState = "end"
                oFrm.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' A new 13-slot color array (indices 0 to 12) replaces GridUtilities.o0XssClrA on every call.
    ''' Slots 1, 4 and 6 are beige, 2, 3 and 5 are dark olive, 10 follows StartupModule.BackColor,
    ''' and 11 is dark green. The other slots keep the default Color value. The array and the header
    ''' counts are then handed to aXss_ClrXss.
    ''' </summary>
    Public Sub ApplySpreadColors(ByRef oXss As FarPoint.Win.Spread.FpSpread, Optional ByVal nHedColS As Integer = 1, Optional ByVal nHedRowS As Integer = 1)

        ReDim GridUtilities.o0XssClrA(12)
        GridUtilities.o0XssClrA(1) = Color.Beige
        GridUtilities.o0XssClrA(2) = Color.DarkOliveGreen
        GridUtilities.o0XssClrA(3) = GridUtilities.o0XssClrA(2)
        GridUtilities.o0XssClrA(4) = GridUtilities.o0XssClrA(1)
        GridUtilities.o0XssClrA(5) = GridUtilities.o0XssClrA(2)

        GridUtilities.o0XssClrA(6) = GridUtilities.o0XssClrA(1)

        GridUtilities.o0XssClrA(10) = StartupModule.BackColor
        GridUtilities.o0XssClrA(11) = Color.DarkGreen

        Call GridUtilities.aXss_ClrXss(oXss, GridUtilities.o0XssClrA, nHedColS, nHedRowS)

    End Sub

    ''' <summary>
    ''' The return value tells whether the count could be read, and bRetOk carries the actual
    ''' answer. For example, 950 rows plus nPls 60 against a limit of 1000 gives 1010, which sets
    ''' bRetOk to False.
    ''' </summary>
    Public Function bZzc_AasRowPls(ByVal nGrp As Integer, ByVal nPls As Integer, ByRef bRetOk As Boolean) As Boolean
        Dim b_ As Boolean
        Dim n1Row As Integer
        Dim q1Dmy As String

        ' The current group is counted from the rows already in the sheet. Other groups are
        ' counted through RunDataOperation("aas", ...). If that fails, the function returns False
        ' and leaves bRetOk unchanged.
        If nGrp = AppState.o0App.nGrpNow Then
            n1Row = DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount
        Else
            If SqlRowBuilder.RunDataOperation("aas", nGrp, AppState.n0DmyA, n1Row, q1Dmy) = False Then Exit Function
        End If

        If n1Row + nPls > o1Max.nAasRowS Then
            bRetOk = False
        Else
            bRetOk = True
        End If

        bZzc_AasRowPls = True

    End Function

    Public Function ConfirmSaveChanges() As Boolean

        Dim b1Dmy As Boolean

        DialogRouter.CachedAaa1Dialog.Focus()

        If StartupModule.IsChanged = True Then

            AppState.q0Msg = "現在編集した データが保存されていません。" & vbCrLf & vbCrLf & _
                          "保存しますか？"
            AppState.q0Ttl = "■ 保存 ■"

            ' A reply of 1 saves, 2 discards the edits, and any other reply cancels. Saving or
            ' discarding returns True and clears IsChanged; cancelling or a failed save returns
            ' False and leaves IsChanged set. With no pending changes the function returns True at
            ' once.
            Select Case MessageBoxHelper.n_MsgBox(-2, AppState.q0Msg, AppState.q0Ttl, 30, True)
                Case Is = 1

                    Call aZzc_Msg(True, "　しばらくお待ちください・・・")
                    b1Dmy = SqlRowBuilder.RunSaveOperation("aax", New SqlRowBuilder.HedStr, Nothing)
                    If b1Dmy = False Then GoTo Finish

                Case Is = 2

                Case Else
                    GoTo Finish

            End Select
        End If

        StartupModule.IsChanged = False
        ConfirmSaveChanges = True

Finish:
        ' This label is reached on every path, so the wait notice is always hidden.
        Call aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Function

    Public Function IsBackupDue() As Boolean

        Dim b1Dmy As Boolean
        Dim n1Day As Integer
        Dim n2Dmy As Integer
        Dim q1Lst As String
        Dim q2Tdy As String

        ' An empty last-backup value is replaced with a fixed early date, so a backup that has
        ' never run is always due.
        q1Lst = AppState.o0App.qCldBak
        If q1Lst = "" Then q1Lst = "2001/01/01"

        q2Tdy = AppState.q_Dte(-1, False, 11)

        ' Setting 1 maps to 0 days, which makes a backup due on every check. Settings 3 to 8 map
        ' to 3, 7, 15, 30, 60 and 90 days. Any other setting, including 2, means 1 day.
        Select Case SqlRowBuilder.LocalSettings.ComboBackup

            Case Is = 1
                n1Day = 0
            Case Is = 3
                n1Day = 3
            Case Is = 4
                n1Day = 7
            Case Is = 5
                n1Day = 15
            Case Is = 6
                n1Day = 30
            Case Is = 7
                n1Day = 60
            Case Is = 8
                n1Day = 90

            Case Else
                n1Day = 1

        End Select


        ' Both date strings must be parseable by DateTime.Parse, or an exception is thrown. For
        ' example, a last backup 5 days ago with setting 4 (7 days) is not due, since 5 is less
        ' than 7.
        If DateDiff(DateInterval.Day, _
                    DateTime.Parse(q1Lst), _
                    DateTime.Parse(q2Tdy)) >= n1Day Then

            IsBackupDue = True
        Else
            IsBackupDue = False

        End If


    End Function

    Public Function bZzc_DatFill(ByVal qFol As String) As Boolean

        Dim b1Dmy As Boolean
        Dim b2Ret As Boolean
        Dim n1Err As Integer
        Dim n2Dmy As Integer
        Dim q1Dmy As String
        Dim q2Fnm As String
        Dim q3Tpl As String

        '管理ファイル存在チェック
        'データ補充

        q3Tpl = AppState.o0App.qFolTpl

        '最新データ補充
        For n2Dmy = -23 To 30

            ' File-name offsets from -23 to 30 are turned into names, and an empty name means that
            ' offset has no file and is skipped.
            q2Fnm = GetFileName("bas", n2Dmy)

            If Not (q2Fnm = "") Then
                ' A failed existence check jumps to the error report with the error code and text
                ' it returned.
                If AppState.b_Dir1(qFol & q2Fnm, b1Dmy, n1Err, q1Dmy) = False Then GoTo FillEnd
                If b1Dmy = False Then
                    ' Only missing files are copied from the template folder, so existing data
                    ' files are never overwritten.
                    If AppState.b_FilCpy(False, q3Tpl & q2Fnm, qFol & q2Fnm, n1Err, q1Dmy) = False Then GoTo FillEnd
                End If
            End If

        Next n2Dmy

        b2Ret = True

FillEnd:
        ' b2Ret becomes True only when the loop finishes, so any jump here reports the error and
        ' returns False.
        If b2Ret = False Then
            AppState.q0Msg = "データ補充でエラーがありました。" & vbCrLf & vbCrLf & _
                          "エラー内容(" & n1Err.ToString & ")： " & q1Dmy

            AppState.q0Ttl = "■ データ補充エラー ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
        End If

        bZzc_DatFill = b2Ret

    End Function

    Public Function bZzc_FilNew() As Boolean
        Dim b1Dmy As Boolean

        If DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount >= o1Max.nAasRowS Then

            AppState.q0Msg = "1グループ保存数（" & Format(o1Max.nAasRowS, "###,###,##0") & "）をこえるため、これ以上新規作成できません。"
            AppState.q0Ttl = "■ 1グループ保存数オーバー ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)

            bZzc_FilNew = True
        Else

            Call aZzc_Msg(True, "　しばらくお待ちください・・・")

            b1Dmy = SqlRowBuilder.bZzf_New("aax")
            If b1Dmy = True Then bZzc_FilNew = True
        End If

        Call aZzc_Msg(False, "　しばらくお待ちください・・・")

    End Function

    ''' <summary>
    ''' With bCnf set, the current folder is shown first and anything other than 1 cancels. An empty
    ''' selection also returns False. The chosen folder is saved through aZza_RegSet and filled with
    ''' missing files by bZzc_DatFill before the user is told.
    ''' </summary>
    Public Function bZzc_FolSet(ByVal bCnf As Boolean) As Boolean

        Dim n1Dmy As Integer
        Dim q1Fol As String

        Dim n4Err As Integer
        Dim q4Err As String

        If bCnf = True Then
            AppState.q0Msg = "現在の『顧客番８』データフォルダーは、次の通りです。" & vbCrLf & vbCrLf & _
                       AppState.o0App.qFolDatE & vbCrLf & vbCrLf & vbCrLf & _
                          "データフォルダーを変更しますか？" & vbCrLf & vbCrLf & vbCrLf & _
                          "なお データフォルダーを変更する場合は、事前に［バックアップ］を実行する必要がありますので、まだ未実行の場合は 先に［バックアップ］を実行してください。" & vbCrLf & _
                          "（最初等で不要な場合は、スルーしてください）"

            AppState.q0Ttl = "■ データフォルダー設定 ■"
            If MessageBoxHelper.n_MsgBox(2, AppState.q0Msg, AppState.q0Ttl, 30, True) <> 1 Then Exit Function
        End If

        Do While True
            AppState.q0Msg = "『顧客番８』データフォルダーを指定してください。"
            q1Fol = AppState.q_FolRef(AppState.q0Msg, AppState.o0App.qFolDatE, True)

            If q1Fol = "" Then Exit Function
            q1Fol = AppState.q_AddYen(q1Fol)
            ' Off Windows the picker answers with "/"; the program folder is compared below in its "\" form.
            If IO.Path.DirectorySeparatorChar = "/"c Then q1Fol = q1Fol.Replace(AppState.q_AppPth(False) & "/", AppState.q_AppPth(True))

            ' The exact strings are compared, which is why the separator and trailing form are
            ' normalized first. The program folder itself and its dats, datf, tmp and tpl
            ' subfolders are refused, and the user is asked again.
            If q1Fol = AppState.q_AppPth(True) Or _
               q1Fol = AppState.q_AppPth(True) & "dats\" Or _
               q1Fol = AppState.q_AppPth(True) & "datf\" Or _
               q1Fol = AppState.q_AppPth(True) & "tmp\" Or _
               q1Fol = AppState.q_AppPth(True) & "tpl\" Then

                AppState.q0Msg = "ご指定のデータフォルダーは、（ソフト予約済みで）使用できません。" & vbCrLf & vbCrLf & _
                   q1Fol & vbCrLf & vbCrLf & vbCrLf & _
                          "お手数ですが、他のフォルダーに変更してください。"
                AppState.q0Ttl = "■ データフォルダー設定 ■"
                AppState.n0Dmy = MessageBoxHelper.n_MsgBox(4, AppState.q0Msg, AppState.q0Ttl, 30, True)
            Else
                Exit Do
            End If

        Loop

        ' The new folder is stored and persisted before the fill, so the setting survives even if
        ' filling reports an error.
        AppState.o0App.qFolDatE = q1Fol
        Call StartupModule.aZza_RegSet()

        '管理ファイル存在チェック
        'データ補充


        AppState.b0Dmy = bZzc_DatFill(AppState.o0App.qFolDatE)

        AppState.q0Msg = "『顧客番８』データフォルダーを、次の通りに変更しました。" & vbCrLf & vbCrLf & _
                       AppState.o0App.qFolDatE & vbCrLf & vbCrLf & vbCrLf & _
                      "整合性保持のため、『顧客番８』を終了します。" & vbCrLf & vbCrLf & vbCrLf & _
                      "『顧客番８』再起動後 ［リストア］を実行し、変更したデータフォルダーに バックアップデータを復元させてください。" & vbCrLf & vbCrLf & _
                      "（最初等で不要な場合は、スルーしてください）"


        AppState.q0Ttl = "■ データフォルダー設定 ■"
        AppState.n0Dmy = MessageBoxHelper.n_MsgBox(1, AppState.q0Msg, AppState.q0Ttl, 30, True)

        ' In the development environment an extra notice is shown after the change; the function
        ' still returns True.
        If AppState.b_Dev() = True Then
            AppState.q0Msg = "現在の稼働は 開発環境なので、開発用エバーのデータフォルダーは デフォルトに復帰させます。"
            AppState.q0Ttl = "■ 開発環境 ■"
            AppState.n0Dmy = MessageBoxHelper.n_MsgBox(3, AppState.q0Msg, AppState.q0Ttl, 30, True)
        End If

        bZzc_FolSet = True

    End Function

    ''' <summary>
    ''' Data files are staged into the temp folder qFolTmp. Product kind 2 downloads one file for
    ''' each offset from -1 up to o1Max.GroupLimit, while other kinds copy the matching files from
    ''' the local data folder. On failure nRetErr and qRetErr hold the error, and the user may retry
    ''' or stop, which returns False.
    ''' </summary>
    Public Function bZzc_FolTmp1(ByRef oFrm As Form, ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean

        Dim b1Dmy As Boolean
        Dim n1Dmy As Integer

        Dim q2Nme As String
        Dim q3FtpSkyDat As String

        Select Case AppState.o0App.nKndPrd

            Case Is = 2

                ' The remote path is the server entry's data path followed by qNbx and a trailing
                ' "/".
                q3FtpSkyDat = RemoteMessageClient.o0SksA(AppState.o0App.nSvrNbr).qFtpSkyDat & AppState.o0App.qNbx & "/"

                For n1Dmy = -1 To o1Max.GroupLimit
                    q2Nme = GetFileName("bas", n1Dmy)

' Retrying jumps back here, which repeats the same file's download without moving on to the next
' offset.
Retry:
                    oFrm.Cursor = Cursors.WaitCursor

                    If RemoteMessageClient.bSky_DwlFilEch(AppState.o0App.nSvrNbr, q3FtpSkyDat, AppState.o0App.qFolTmp, q2Nme, _
                                             nRetErr, qRetErr) = False Then
                        b1Dmy = MessageBoxHelper.b_ErrRetry(nRetErr, "クラウドエラー", qRetErr)
                        If b1Dmy = True Then
                            GoTo Retry
                        Else
                            Exit Function
                        End If
                    End If
                Next

            Case Else

Retry2:
                ' The wildcard copy moves the matching files in one call, and a retry repeats the
                ' whole copy.
                If AppState.b_FilCpyWil(True, GetDataFolder(), "kob8x*.*", _
                                            AppState.o0App.qFolTmp, nRetErr, qRetErr) = False Then

                    b1Dmy = MessageBoxHelper.b_ErrRetry(nRetErr, "ファイルエラー", qRetErr)
                    If b1Dmy = True Then
                        GoTo Retry2
                    Else
                        Exit Function
                    End If
                End If

        End Select

        bZzc_FolTmp1 = True

    End Function


End Module
