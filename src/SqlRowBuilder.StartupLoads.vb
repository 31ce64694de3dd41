' Startup loaders that fill shared module state before the program works with its data. Three of
' them use the same pattern. Each opens the data file from GetDataFolder() & GetFileName("bas", 0)
' through bMdb_Open, runs one SELECT, copies the first returned row into CurrentHeader, IniData or
' MasterBuffer, and closes through bMdb_Close. The fourth reads a Shift_JIS text file, one setting
' per line in a fixed order, into LocalSettings and then copies bPassive into b0Passive. Every
' loader starts at False and sets True only at its successful exits. Error details travel back
' through the ByRef nRetErr and qRetErr pair, which is passed down to the open/close helpers and
' filled from Err in each Catch.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Partial Module SqlRowBuilder

#Region "ソフト開始時実行"

    ''' <summary>
    ''' 開始時に実行する処理(t1にヘッダマスタを読みます)
    ''' </summary>
    Private Function LoadHeader(Optional ByRef nRetErr As Integer = 0,
                                      Optional ByRef qRetErr As String = "") As Boolean
        ' Setting False first means every early Exit Function below reports failure; only the last
        ' line of the method turns the result True.
        LoadHeader = False 'エラーはボブに叩かせる

        Dim qFilSrc As String = ""
        Dim qSqlSel As String = ""

        ' The header table lives in the same data file that LoadIni and LoadMaster open, so all
        ' three build this path the same way.
        qFilSrc = GetDataFolder() & GetFileName("bas", 0) 'ソース

        Dim oSrcCnn = New OleDbConnection
        Dim oSrcCmd = New OleDbCommand
        Dim oSrcRdr As OleDbDataReader = Nothing

        Try

            ' Only the row with this fixed qIdz key is read; the header is a single-record table.
            qSqlSel = "SELECT * FROM TblHed" &
                        " WHERE [qIdz]='1000000000000000';"

            ' On failure the method leaves before any command is run, returning False with
            ' whatever bMdb_Open wrote into nRetErr and qRetErr.
            If bMdb_Open(oSrcCnn, qFilSrc, "<mdb-password>", nRetErr, qRetErr) = False Then
                'エラーはボブに叩かせる
                Exit Function
            End If

            With oSrcCmd
                .Connection = oSrcCnn
                .CommandText = qSqlSel
                .CommandType = CommandType.Text

                ' Only the first row is consumed. If the key is missing, Read returns False,
                ' CurrentHeader keeps its previous values, and the method still returns True.
                oSrcRdr = .ExecuteReader

                'ワーク配列に読み込み
                If oSrcRdr.Read = True Then

                    ' Each field is looked up by column name, so the order of these assignments
                    ' does not matter. A column name the table lacks, or a value that cannot
                    ' convert to its field's type, raises an exception and lands in the Catch,
                    ' which may leave CurrentHeader partly filled. Note that several field names
                    ' differ from their column names, for example HistoryCheckCount comes from
                    ' qHstChkS.
                    With CurrentHeader
                        .qClpStrUse = oSrcRdr.Item("qClpStrUse")
                        .qClpStrNme = oSrcRdr.Item("qClpStrNme")
                        .qClpStrIme = oSrcRdr.Item("qClpStrIme")
                        .qClpDteUse = oSrcRdr.Item("qClpDteUse")
                        .ClipboardDateName = oSrcRdr.Item("qClpDteNme")
                        .qClpNumUse = oSrcRdr.Item("qClpNumUse")
                        .ClipboardAmountName = oSrcRdr.Item("qClpNumNme")
                        .ClipboardAmountKeta = oSrcRdr.Item("qClpNumKta")
                        .ClipboardAmountComma = oSrcRdr.Item("qClpNumCma")
                        .qClpChkUse = oSrcRdr.Item("qClpChkUse")
                        .ClipboardCheckName = oSrcRdr.Item("qClpChkNme")
                        .bUseHstRowS = oSrcRdr.Item("bUseHstRowS")
                        .bUseHstChkS = oSrcRdr.Item("bUseHstChkS")
                        .bUseHstDteLast = oSrcRdr.Item("bUseHstDteLast")
                        .bUseHstSum = oSrcRdr.Item("bUseHstSum")
                        .qHstRowS = oSrcRdr.Item("qHstRowS")
                        .HistoryCheckCount = oSrcRdr.Item("qHstChkS")
                        .qHstDteLast = oSrcRdr.Item("qHstDteLast")
                        .qHstSum = oSrcRdr.Item("qHstSum")
                        .ExtraText1 = oSrcRdr.Item("qExt1")
                        .ExtraText2 = oSrcRdr.Item("qExt2")
                        .ExtraText3 = oSrcRdr.Item("qExt3")
                        .bUseUpd = oSrcRdr.Item("bUseUpd")
                        .UpdateText = oSrcRdr.Item("qUpd")
                        .ExtraText4 = oSrcRdr.Item("qExt4")
                        .ExtraText5 = oSrcRdr.Item("qExt5")
                        .ExtraText6 = oSrcRdr.Item("qExt6")
                        .bUseAahChk = oSrcRdr.Item("bUseAahChk")
                        .bUseAahDte = oSrcRdr.Item("bUseAahDte")
                        .bUseAahStr1 = oSrcRdr.Item("bUseAahStr1")
                        .bUseAahStr2 = oSrcRdr.Item("bUseAahStr2")
                        .bUseAahStr3 = oSrcRdr.Item("bUseAahStr3")
                        .bUseAahStr4 = oSrcRdr.Item("bUseAahStr4")
                        .bUseAahNum = oSrcRdr.Item("bUseAahNum")
                        .bUseAahSum = oSrcRdr.Item("bUseAahSum")
                        .AahCheck = oSrcRdr.Item("qAahChk")
                        .AahDate = oSrcRdr.Item("qAahDte")
                        .AahText1 = oSrcRdr.Item("qAahStr1")
                        .AahText2 = oSrcRdr.Item("qAahStr2")
                        .AahText3 = oSrcRdr.Item("qAahStr3")
                        .AahText4 = oSrcRdr.Item("qAahStr4")
                        .AahAmount = oSrcRdr.Item("qAahNum")
                        .AahTotalText = oSrcRdr.Item("qAahSum")
                        .bImeAahStr1 = oSrcRdr.Item("bImeAahStr1")
                        .bImeAahStr2 = oSrcRdr.Item("bImeAahStr2")
                        .bImeAahStr3 = oSrcRdr.Item("bImeAahStr3")
                        .bImeAahStr4 = oSrcRdr.Item("bImeAahStr4")
                        .KetaAahAmount = oSrcRdr.Item("nKtaAahNum")
                        .KetaAahTotal = oSrcRdr.Item("nKtaAahSum")
                        .CommaAahAmount = oSrcRdr.Item("bCmaAahNum")
                        .CommaAahTotal = oSrcRdr.Item("bCmaAahSum")
                        .bUseXpdRow = oSrcRdr.Item("bUseXpdRow")
                        .bUseXpdStr = oSrcRdr.Item("bUseXpdStr")
                        .bUseXpdDte = oSrcRdr.Item("bUseXpdDte")
                        .bUseXpdNum = oSrcRdr.Item("bUseXpdNum")
                        .bUseXpdChk = oSrcRdr.Item("bUseXpdChk")
                        .qXpdStr = oSrcRdr.Item("qXpdStr")
                        .ExpandDate = oSrcRdr.Item("qXpdDte")
                        .ExpandAmount = oSrcRdr.Item("qXpdNum")
                        .ExpandCheck = oSrcRdr.Item("qXpdChk")
                        .bImeXpdStr = oSrcRdr.Item("bImeXpdStr")
                        .nKtaXpdNum = oSrcRdr.Item("nKtaXpdNum")
                        .bCmaXpdNum = oSrcRdr.Item("bCmaXpdNum")
                        .ClipboardExpand = oSrcRdr.Item("qClpXpd")
                        .nHedNot = oSrcRdr.Item("nHedNot")
                        .HeaderBarcode = oSrcRdr.Item("nHedBcd")
                        .HeaderZip1 = oSrcRdr.Item("nHedZipZ1")
                        .HeaderAddressZ1 = oSrcRdr.Item("nHedAdrZ1")
                        .HeaderAddress2 = oSrcRdr.Item("nHedAdr2")
                        .HeaderAddress3 = oSrcRdr.Item("nHedAdr3")
                        .HeaderZip2 = oSrcRdr.Item("nHedZipZ2")
                        .HeaderAddressZ2 = oSrcRdr.Item("nHedAdrZ2")
                        .HeaderName1 = oSrcRdr.Item("nHedNme1")
                        .HeaderName2 = oSrcRdr.Item("nHedNme2")
                        .HeaderName3 = oSrcRdr.Item("nHedNme3")
                        .HeaderMail = oSrcRdr.Item("nHedMal")
                        .nHedUrl = oSrcRdr.Item("nHedUrl")
                        .HeaderTel = oSrcRdr.Item("nHedTel")
                        .HeaderSchedule = oSrcRdr.Item("nHedSkd")
                        .nHedAge = oSrcRdr.Item("nHedAge")
                        .nHedYearS = oSrcRdr.Item("nHedYearS")
                        .ExtraFlag = oSrcRdr.Item("bExtX")
                        .ExtraCode = oSrcRdr.Item("nExtX")
                        .ExtraDecimal = oSrcRdr.Item("jExtX")
                        .ExtraTextMain = oSrcRdr.Item("qExt")
                        .ExtraSpare = oSrcRdr.Item("qExtX")
                        .UpdateDate = oSrcRdr.Item("nUpdDte")
                        .UpdateTime = oSrcRdr.Item("nUpdTme")
                    End With
                End If
                ' The reader is closed before bMdb_Close so the connection has no open reader when
                ' it is shut.
                oSrcRdr.Close()
                oSrcCmd.Dispose()
            End With

            ' A close failure still returns False, even though CurrentHeader has already been
            ' filled.
            If bMdb_Close(oSrcCnn, nRetErr, qRetErr) = False Then
                'エラーはボブに叩かせる
                Exit Function
            End If

        Catch ex As Exception
            ' Inside a Catch, the Err object mirrors the caught exception, so its number and
            ' description are what the caller receives.
            nRetErr = Err.Number
            qRetErr = Err.Description
            ' The reader is Nothing when the exception came before ExecuteReader, hence the check.
            ' The connection is closed directly here rather than through bMdb_Close.
            If oSrcRdr IsNot Nothing Then oSrcRdr.Close()
            oSrcCmd.Dispose()
            oSrcCnn.Close()
            Exit Function
        End Try

        ' Reached both when a row was copied and when no row matched.
        LoadHeader = True
    End Function

    ''' <summary>
    ''' 開始時に実行する処理(t1に初期設定マスタを読みます)
    ''' </summary>
    Private Function LoadIni(Optional ByRef nRetErr As Integer = 0,
                                      Optional ByRef qRetErr As String = "") As Boolean
        ' Same contract as LoadHeader: False until the final line, with error details in the ByRef
        ' pair.
        LoadIni = False 'エラーはボブに叩かせる

        Dim qFilSrc As String = ""
        Dim qSqlSel As String = ""

        qFilSrc = GetDataFolder() & GetFileName("bas", 0) 'ソース

        Dim oSrcCnn = New OleDbConnection
        Dim oSrcCmd = New OleDbCommand
        Dim oSrcRdr As OleDbDataReader = Nothing

        Try

            ' TblIni is keyed by the same fixed qIdz value as TblHed, and only that one row is
            ' used.
            qSqlSel = "SELECT * FROM TblIni" &
                        " WHERE [qIdz]='1000000000000000';"

            If bMdb_Open(oSrcCnn, qFilSrc, "<mdb-password>", nRetErr, qRetErr) = False Then
                'エラーはボブに叩かせる
                Exit Function
            End If

            With oSrcCmd
                .Connection = oSrcCnn
                .CommandText = qSqlSel
                .CommandType = CommandType.Text

                oSrcRdr = .ExecuteReader

                'ワーク配列に読み込み
                If oSrcRdr.Read = True Then

                    ' Unlike the header load, most text settings here are converted with CStr and
                    ' stripped of trailing blanks, so padded values from fixed-width columns
                    ' arrive without padding.
                    With IniData
                        .ComboStartAax = oSrcRdr.Item("nCboSttAax")
                        .nJumpAas = oSrcRdr.Item("nJumpAas")
                        ' A stored 0 or negative jump value is replaced with a default, for
                        ' example 0 becomes 5 here and 0 becomes 2 for nJumpPrv below. Positive
                        ' values are kept as stored.
                        If .nJumpAas <= 0 Then
                            .nJumpAas = 5 '0は許容不可
                        End If
                        .nJumpPrv = oSrcRdr.Item("nJumpPrv")
                        If .nJumpPrv <= 0 Then
                            .nJumpPrv = 2 '0は許容不可
                        End If
                        .nAasFixColS = oSrcRdr.Item("nAasFixColS")
                        .CheckFindIme = oSrcRdr.Item("bChkFndIme")
                        .CheckFindFuzzy = oSrcRdr.Item("bChkFndFzy")
                        .CheckInputFuzzy = oSrcRdr.Item("bChkIpfFzy")
                        .CheckInputAab = oSrcRdr.Item("bChkIpfAab")
                        .ComboBarcode = oSrcRdr.Item("nCboBcd")
                        .nBcfLen = oSrcRdr.Item("nBcfLen")
                        .CheckBarcodeCd = oSrcRdr.Item("bChkBcdCD")
                        .ComboBcfEdit = oSrcRdr.Item("nCboBcfEdt")
                        .CheckBcfAab = oSrcRdr.Item("bChkBcfAab")
                        .CheckAasHistory = oSrcRdr.Item("bChkAasHis")
                        .CheckAasUpdate = oSrcRdr.Item("bChkAasUpd")
                        .bChkZipPrf = oSrcRdr.Item("bChkZipPrf")
                        .bChkZipWid = oSrcRdr.Item("bChkZipWid")
                        .bChkMovTab = oSrcRdr.Item("bChkMovTab")
                        .CheckMoveEnter = oSrcRdr.Item("bChkMovEnt")
                        .nSkdDayS = oSrcRdr.Item("nSkdDayS")
                        .nCboImgMod = oSrcRdr.Item("nCboImgMod")
                        ' CStr on a DBNull column throws, so a null in any of these text columns
                        ' sends the whole load to the Catch.
                        .ReportCopy1 = CStr(oSrcRdr.Item("qSirCop1")).TrimEnd
                        .ReportCopy2 = CStr(oSrcRdr.Item("qSirCop2")).TrimEnd
                        .ReportCopy3 = CStr(oSrcRdr.Item("qSirCop3")).TrimEnd
                        .ReportPeriod1 = CStr(oSrcRdr.Item("qSirPer1")).TrimEnd
                        .ReportPeriod2 = CStr(oSrcRdr.Item("qSirPer2")).TrimEnd
                        .ReportPeriod3 = CStr(oSrcRdr.Item("qSirPer3")).TrimEnd
                        .MailAddress = CStr(oSrcRdr.Item("qMlxMal")).TrimEnd
                        .MailName = CStr(oSrcRdr.Item("qMlxNme")).TrimEnd
                        .MailTitle = CStr(oSrcRdr.Item("qMlxTtl")).TrimEnd
                        .CheckMailName = oSrcRdr.Item("bChkMlxNme")
                        .MailSmtp = CStr(oSrcRdr.Item("qMlxSmtp")).TrimEnd
                        .qMlxPort = CStr(oSrcRdr.Item("qMlxPort")).TrimEnd
                        .MailUser = CStr(oSrcRdr.Item("qMlxUsr")).TrimEnd
                        ' The stored mail password is passed through q_PwdDec with mode 2 and
                        ' False after trimming, and IniData keeps only the returned value.
                        .MailPassword = q_PwdDec(2, CStr(oSrcRdr.Item("qMlxPwd")).TrimEnd, False)
                        .CheckMailBcc = oSrcRdr.Item("bChkMlxBcc")
                        ' MailBody is assigned without CStr or TrimEnd, so trailing blanks and
                        ' line breaks in the body are preserved.
                        .MailBody = oSrcRdr.Item("qMlxBdy")
                    End With
                End If
                ' Here .Dispose() is on oSrcCmd through the With block, matching the explicit
                ' oSrcCmd.Dispose() in LoadHeader.
                oSrcRdr.Close()
                .Dispose()
            End With

            If bMdb_Close(oSrcCnn, nRetErr, qRetErr) = False Then
                'エラーはボブに叩かせる
                Exit Function
            End If

        Catch ex As Exception
            nRetErr = Err.Number
            qRetErr = Err.Description
            If oSrcRdr IsNot Nothing Then oSrcRdr.Close()
            oSrcCmd.Dispose()
            oSrcCnn.Close()
            Exit Function
        End Try

        ' As with the header, a missing row leaves IniData unchanged and still counts as success.
        LoadIni = True
    End Function

    ''' <summary>
    ''' 開始時に実行する処理(t1ローカル設定を読みます)
    ''' </summary>
    Private Function LoadLocal(Optional ByRef nRetErr As Integer = 0,
                                      Optional ByRef qRetErr As String = "") As Boolean
        ' Failure is reported only for a failed existence check or when the error dialog returns
        ' 2. A missing file and a type-mismatch error both return True.
        LoadLocal = False 'エラーはボブに叩かせる

        Dim bFlgExi As Boolean = False 'ファイルの存在をチェック
        Dim qFilPth As String = ""

        Dim n0i As Integer = 0      '汎用

        ' This path is built from q_AppPth(True) rather than GetDataFolder(), so the local
        ' settings file is kept apart from the shared data file.
        qFilPth = q_AppPth(True) & GetFileName("bas", -23)

        'ファイルの存在をチェック
        If b_Dir1(qFilPth, bFlgExi, nRetErr, qRetErr) = False Then
            'エラーはボブに叩かせる
            Exit Function
        End If

        ' With no file yet, LoadLocal returns True before touching LocalSettings or b0Passive, so
        ' both keep their current values.
        If bFlgExi = False Then

            LoadLocal = True
            Exit Function 'ファイルがまだない場合は、全ての設定の読み込みを中止して戻る。

        Else

            Dim fileReader As System.IO.StreamReader = Nothing

            Try

                ' The file is positional: line N always maps to the Nth assignment below.
                ' Inserting, removing or reordering a setting shifts every later value, so the
                ' code that writes this file must keep the same order and the same shift_jis
                ' encoding.
                fileReader = New System.IO.StreamReader(qFilPth, System.Text.Encoding.GetEncoding("shift_jis"))
                ' Each ReadLine result is converted to the target field's type on assignment. A
                ' line that does not convert, such as text in a Boolean or numeric setting, raises
                ' error 13 and leaves every earlier field already set.
                LocalSettings.DialogFinished = fileReader.ReadLine
                LocalSettings.bCnfDel = fileReader.ReadLine
                LocalSettings.FolderDio = fileReader.ReadLine
                LocalSettings.FolderElement = fileReader.ReadLine
                LocalSettings.FolderElement2 = fileReader.ReadLine
                LocalSettings.ReportCopy = fileReader.ReadLine
                LocalSettings.bPaper = fileReader.ReadLine
                LocalSettings.bPassive = fileReader.ReadLine
                LocalSettings.ComboBackup = fileReader.ReadLine
                LocalSettings.SkyDatabaseA = fileReader.ReadLine
                LocalSettings.SkyDatabaseB = fileReader.ReadLine
                LocalSettings.SkyTemplateA = fileReader.ReadLine
                LocalSettings.SkyTemplateB = fileReader.ReadLine
                LocalSettings.PrintStandby = fileReader.ReadLine
                LocalSettings.ClipboardAasWidth = fileReader.ReadLine
                LocalSettings.ClipboardAabWidth = fileReader.ReadLine
                LocalSettings.ClipboardAahWidth = fileReader.ReadLine
                LocalSettings.ClipboardExpandWidth = fileReader.ReadLine
                LocalSettings.ClipboardMasterWidth = fileReader.ReadLine
                LocalSettings.InputHeader = fileReader.ReadLine
                LocalSettings.PrefectureKind = fileReader.ReadLine
                LocalSettings.MasterFuzzy = fileReader.ReadLine
                LocalSettings.MasterLearn = fileReader.ReadLine
                LocalSettings.bMasDel = fileReader.ReadLine
                LocalSettings.bExpHst = fileReader.ReadLine
                LocalSettings.bExpUpd = fileReader.ReadLine
                LocalSettings.SortField1 = fileReader.ReadLine
                LocalSettings.SortOrder1 = fileReader.ReadLine
                LocalSettings.SortField2 = fileReader.ReadLine
                LocalSettings.SortOrder2 = fileReader.ReadLine
                LocalSettings.SortField3 = fileReader.ReadLine
                LocalSettings.SortOrder3 = fileReader.ReadLine
                LocalSettings.SortFieldHistory = fileReader.ReadLine
                LocalSettings.SortOrderHistory = fileReader.ReadLine
                LocalSettings.PrintChange = fileReader.ReadLine
                LocalSettings.bPrnMono = fileReader.ReadLine
                LocalSettings.bPrvCustom = fileReader.ReadLine
                LocalSettings.dPrvZoom = fileReader.ReadLine
                LocalSettings.PreviewSmooth = fileReader.ReadLine
                LocalSettings.bPrvMono = fileReader.ReadLine
                ' Setting fileReader to Nothing after disposing means the Catch will not dispose
                ' it a second time if a later statement fails.
                fileReader.Close()
                fileReader.Dispose()
                fileReader = Nothing

            Catch ex As Exception

                ' Dispose here also releases the file if reading stopped partway.
                If fileReader IsNot Nothing Then fileReader.Dispose()
                ' Error 13 is the type-mismatch code, which covers a line that does not convert to
                ' its field type. It is accepted as success, and LocalSettings keeps the values
                ' read up to the bad line. Because this branch returns at once, b0Passive is not
                ' updated from bPassive.
                If Err.Number = 13 Then
                    '型が一致しないエラーの場合は、読み込みを中止して戻る。

                    LoadLocal = True
                    Exit Function
                Else

                    ' Other errors, such as I/O failures, reach the user through this dialog
                    ' instead of failing at once.
                    q0Msg = "ご使用PCで、軽微なファイルエラーがありました。" & vbCrLf & vbCrLf &
                            "そのまま無視して続行しても、あまり問題ありません。" & vbCrLf & vbCrLf &
                            "無視して、続行しますか？" & vbCrLf &
                            "（無視しない場合、エラー内容の確認と再試行を選べます）"
                    q0Ttl = "■ ファイルエラー ■"
                    ' n_MsgBox is called with 2 and 30 for this prompt. When it returns 2, the
                    ' error is handed back and the method returns False. Any other return falls
                    ' through, and loading continues with whatever was read.
                    n0i = MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 30, True)
                    If n0i = 2 Then

                        nRetErr = Err.Number
                        qRetErr = Err.Description
                        Exit Function

                    End If
                End If
            End Try 'ファイルエラー処理

            '受取保留かどうか
            b0Passive = LocalSettings.bPassive

            ' Reached after a full read or an ignored error. b0Passive is copied from
            ' LocalSettings.bPassive just before, so after a partial read it may hold an earlier
            ' value.
            LoadLocal = True
        End If
    End Function

    ''' <summary>
    ''' 開始時に実行する処理(t1にマスタを読みます)
    ''' </summary>
    Private Function LoadMaster(Optional ByRef nRetErr As Integer = 0,
                                      Optional ByRef qRetErr As String = "") As Boolean
        ' Same contract as the other loaders: False until the final line.
        LoadMaster = False 'エラーはボブに叩かせる

        Dim qFilSrc As String = ""
        Dim qSqlSel As String = ""

        qFilSrc = GetDataFolder() & GetFileName("bas", 0) 'ソース

        Dim oSrcCnn = New OleDbConnection
        Dim oSrcCmd = New OleDbCommand
        Dim oSrcRdr As OleDbDataReader = Nothing

        Try

            ' The WHERE clause is built from MasterBuffer.Kind, so Kind must be set before the
            ' call. The row found is then written back into the same MasterBuffer. For example,
            ' Kind = 3 yields SELECT * FROM TblMas WHERE [nKnd]=3;
            qSqlSel = "SELECT * FROM TblMas" &
                        " WHERE [nKnd]=" & MasterBuffer.Kind.ToString & ";"

            If bMdb_Open(oSrcCnn, qFilSrc, "<mdb-password>", nRetErr, qRetErr) = False Then
                'エラーはボブに叩かせる
                Exit Function
            End If

            With oSrcCmd
                .Connection = oSrcCnn
                .CommandText = qSqlSel
                .CommandType = CommandType.Text

                oSrcRdr = .ExecuteReader

                'ワーク配列に読み込み
                If oSrcRdr.Read = True Then

                    ' Only nRowS and the trimmed qClp column are copied. Other MasterBuffer
                    ' fields, including Kind, are left as they were.
                    With MasterBuffer
                        .nRowS = oSrcRdr.Item("nRowS")
                        ' CStr on a DBNull qClp value throws and sends the load to the Catch.
                        .Clipboard = CStr(oSrcRdr.Item("qClp")).TrimEnd
                    End With
                End If
                ' If no row has the requested kind, MasterBuffer stays as it was and the method
                ' still returns True.
                oSrcRdr.Close()
                .Dispose()
            End With

            ' Closing through bMdb_Close mirrors the open; its failure is reported as False even
            ' though MasterBuffer may already hold the new row.
            If bMdb_Close(oSrcCnn, nRetErr, qRetErr) = False Then
                'エラーはボブに叩かせる
                Exit Function
            End If

        Catch ex As Exception
            ' Error details come from Err, which holds the caught exception inside this Catch.
            nRetErr = Err.Number
            qRetErr = Err.Description
            If oSrcRdr IsNot Nothing Then oSrcRdr.Close()
            oSrcCmd.Dispose()
            oSrcCnn.Close()
            Exit Function
        End Try

        ' Success means the query ran and the connection closed, whether or not a matching row was
        ' found.
        LoadMaster = True
    End Function

#End Region

End Module
