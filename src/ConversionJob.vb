' Converts data from older generations of file sets (kob5, kob6 and kob7) into the current data
' folder o0App.qFolDatE and reports how many steps succeeded, failed or partly failed. aZzv_Main
' picks a route from the kind string, and every route shares three ByRef counters that it passes
' down. Most routes empty the work folder o0App.qFolTmp, copy the old files into it, expand
' archives for the Zip kinds, then rebuild the group list, settings header, master data and group
' databases. Records are read into AaxStr by a version-specific reader and inserted through
' bZzv_CnvAaxNew and qZzv_SetSqlAax. Every route finishes with bZzv_GrpFilNum, which writes
' per-group record counts.
Option Strict Off
Option Explicit On

Friend Module ConversionJob

    ''' <summary>
    ''' qIdz key used to pick the single settings row from TblIni and TblHed in version-5 and
    ''' version-6 databases; it is spliced into the SELECT text as a quoted literal.
    ''' </summary>
    Private Const z2Idz As String = "1000000000000000"
    ''' <summary>
    ''' Password given to bMdb_Open for every version-5 database read in this module.
    ''' </summary>
    Private Const z2PwdMdb5 As String = "<MDB5_PASSWORD>"
    ''' <summary>
    ''' Password for version-6 databases, also passed to bXc1_ZipFilExp when kob6 archives are
    ''' expanded.
    ''' </summary>
    Private Const z2PwdMdb6 As String = "<MDB6_PASSWORD>"
    ''' <summary>
    ''' Extension of the version-5 master files that bZzv_Cnv5Mas collects with a wildcard from the
    ''' old folder.
    ''' </summary>
    Private Const z2ExtMsx As String = ".msx"

    ' ============================================================================================================================
    Public Sub aZzv_Main(ByRef oFrm As System.Windows.Forms.Form, ByRef oStaStr As System.Windows.Forms.ToolStrip, ByRef oStaLbl As ToolStripStatusLabel, ByVal qKnd As String, ByVal qFolOld As String)
        ' Counters shared ByRef with every route: O counts steps that succeeded, X counts steps
        ' that failed outright, and V counts partial errors inside a step, such as a record or
        ' master kind that could not be read or saved. All start at zero, so the final summary
        ' covers this run only.
        Dim nRetCntO As Integer = 0
        Dim nRetCntV As Integer = 0
        Dim nRetCntX As Integer = 0
        ' The current status text is saved here and restored after the conversion, whichever route
        ' ran.
        Dim qStaLblTxt As String = ""

        '/ マウスポインタをビジー状態にする
        oFrm.Cursor = Cursors.WaitCursor

        '/ つまらないアラートを抑止するため、ご挨拶メッセージ表示
        qStaLblTxt = oStaLbl.Text
        ' The conversion runs synchronously in this method, so the Refresh on the next line is
        ' what makes the new status text appear before the long work starts.
        oStaLbl.Text = "　コンバージョン中です。時間を要しますが、お待ちください・・・"
        oStaStr.Refresh()

        ' Each kind maps to one route. Evr7Mdb and Evr7Zip share aZzv_Cnv7Ref, and Evr6Mdb and
        ' Evr6Zip share aZzv_Cnv6Ref; those routes look at qKnd again to decide whether archives
        ' must be expanded. An unknown kind runs nothing, yet the summary below is still shown
        ' with zero counts and FlowState is still set.
        Select Case qKnd
            Case Is = "Evr7Cpy"
                ' Evr7Cpy reads its files straight from qFolOld and does not use the work folder.
                Call aZzv_Evr7Cpy(qFolOld, nRetCntO, nRetCntX, nRetCntV)
            Case Is = "Evr7Mdb"
                Call aZzv_Cnv7Ref(qKnd, qFolOld, nRetCntO, nRetCntX, nRetCntV)
            Case Is = "Evr7Zip"
                Call aZzv_Cnv7Ref(qKnd, qFolOld, nRetCntO, nRetCntX, nRetCntV)
            Case Is = "Evr6Mdb"
                Call aZzv_Cnv6Ref(qKnd, qFolOld, nRetCntO, nRetCntX, nRetCntV)
            Case Is = "Evr6Zip"
                Call aZzv_Cnv6Ref(qKnd, qFolOld, nRetCntO, nRetCntX, nRetCntV)
            Case Is = "Evr5Mdb"
                ' Version 5 has no Zip variant, so the kind string is not passed on.
                Call aZzv_Cnv5Ref(qFolOld, nRetCntO, nRetCntX, nRetCntV)

            Case Is = "Evr7Bak"
                ' Evr7Bak takes no source folder; it expects the kob7 files to be in o0App.qFolTmp
                ' already.
                Call aZzv_Evr7Bak(nRetCntO, nRetCntX, nRetCntV)
        End Select

        ' The label and cursor are restored before the dialog, so the UI looks idle while the
        ' summary is on screen.
        oStaLbl.Text = qStaLblTxt
        oFrm.Cursor = System.Windows.Forms.Cursors.Default

        '/ ■エンドメッセ
        q0Msg = "コンバージョンを完了しました。" & vbCrLf & vbCrLf _
            & "　○ コンバージョン成功数： " + nRetCntO.ToString + vbCrLf _
            & "　× コンバージョン失敗数： " + nRetCntX.ToString + vbCrLf _
            & "　△ 一部エラー数： " + Format(nRetCntV, "###,###,###,###,##0") + vbCrLf _
            & vbCrLf _
            & "コンバージョンは、バージョン間で整合性のとれる範囲で実行しました。" & vbCrLf _
            & vbCrLf _
            & "※データ有効化のため、強制変更部分もございますので、ご理解の程お願い申しあげます。" & vbCrLf _
            & vbCrLf _
            & vbCrLf _
            & "データの整合性保持のため、『顧客番８』を終了します。"
        ' The summary prints O and X with plain ToString, while V is formatted with digit
        ' grouping; for example, 12345 partial errors show as "12,345" and zero shows as "0"
        ' because of the final 0 in the pattern.
        q0Ttl = "■ コンバージョン ■"

        ' The dialog result is stored in n0Dmy and not used; the message tells the user the
        ' application will now end.
        n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 0, True)

        ' Set unconditionally after the dialog, whatever the counts were.
        FlowState = "end"
    End Sub

    ' ============================================================================================================================
    Private Sub aZzv_Cnv5Ref(ByVal qFolOld As String, ByRef nRetCntO As Integer, ByRef nRetCntX As Integer, ByRef nRetCntV As Integer)
        ' Version-5 route. It clears the work folder, copies the kob5 files into it, then converts
        ' the group names and settings (both from kob5x000.mdb), the master files (read from
        ' qFolOld itself), each group database and finally the group counts. Every step adds
        ' exactly one to O or X; per-record problems go to V.
        Dim bRetDir As Boolean = False
        Dim nErr As Integer = 0
        Dim nGrp As Integer = 0
        Dim qPthGrp As String = ""
        Dim qPthFil As String = ""
        Dim qGrp As String = ""

        '/ 前準備
        Call a_FolDelMak(o0App.qFolTmp)

        '/ ワークにテンプレファイル群をコピー
Lp_GrpCNX:
        ' b_FilCpyWil copies every kob5*.* file into the work folder. If the copy fails,
        ' b_ErrRetry shows the error; answering retry jumps back to Lp_GrpCNX and repeats the
        ' whole copy.
        If b_FilCpyWil(True, qFolOld, "kob5*.*", o0App.qFolTmp, nErr, qPthGrp) = False Then
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qPthGrp) = True Then GoTo Lp_GrpCNX
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
            ' Without the copy there is nothing to convert, so a single failure is counted and
            ' every conversion step is skipped; only the cleanup runs.
            GoTo iZzv_Cnv7Mdb
        End If

        '/ ワークにコピーしたグループファイルの移行処理
        qPthFil = q_AddYen(o0App.qFolTmp) + "kob5x000.mdb"
        ' kob5x000.mdb is the source for both the group names and the settings header, so the same
        ' path is used for both calls.
        If bZzv_Cnv5Grp(qPthFil) = True Then
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If

        '/ ワークにコピーした設定ファイルの移行処理
        If bZzv_Cnv5Hed(qPthFil) = True Then
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If

        '/ マスタの移行処理
        If bZzv_Cnv5Mas(qFolOld, nRetCntV) = True Then
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If

        '/ 年度末到達グループファイル分回す
        For nGrp = 1 To o1Max.GroupLimit
            ' Builds the three-digit group suffix by padding with "000" and keeping three
            ' characters with q_StrRit; for example, group 7 gives "0007" and then "007", so the
            ' file looked for is kob5x007.mdb.
            qGrp = q_StrRit("000" + nGrp.ToString, 3, 0)
            qPthFil = q_AddYen(o0App.qFolTmp) + "kob5x" + qGrp + ".mdb"

            '/ 該当のグループファイルが存在している場合のみ処理を行う
            If b_Dir1(qPthFil, bRetDir, 0, "") = True Then
                If bRetDir = True Then
                    ' nGrp selects the new group file the records go to. Rows that fail inside the
                    ' group add to nRetCntV, while the group as a whole still counts as one
                    ' success or failure.
                    If bZzv_Cnv5Aax(nGrp, qPthFil, nRetCntV) = True Then
                        nRetCntO = nRetCntO + 1         '○コンバージョン成功数
                    Else
                        nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
                    End If
                End If
            End If
        Next

        '/ グループファイルの本数を出力
        If bZzv_GrpFilNum(q_AddYen(o0App.qFolDatE)) = True Then
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If

' Reached both after a normal run and after a failed copy, so the work folder is always emptied
' again before the route returns.
iZzv_Cnv7Mdb:
        '/ ワークを掃除
        Call a_FolDelMak(o0App.qFolTmp)
    End Sub

    ' ============================================================================================================================
    Private Sub aZzv_Cnv6Grp(ByRef qPthFil As String _
                              , ByRef qFol As String _
                              , ByRef nRetCntO As Integer _
                              , ByRef nRetCntX As Integer _
                              )
        ' Turns a group list text file into the name file GetFileName("bas", -21) in qFol. It
        ' reads the whole file, splits it into rows (1-based) and keeps only the third column of
        ' each row. A row with fewer than three columns writes an empty line, so output line n
        ' still matches input row n. One O is counted only when both the read and the write
        ' succeed; otherwise one X.
        Dim bRetFil As Boolean = False
        Dim nCol As Integer = 0
        Dim nRow As Integer = 0
        Dim nRowS As Integer = 0
        Dim qClp As String = ""
        Dim qChkTmp As String = ""
        Dim qPthGrx As String = q_AddYen(qFol) + GetFileName("bas", -21)
        Dim qAryCol(0) As String
        Dim qAryRow(0) As String

        If b_FilDioI(qPthFil, qClp, 0, "") = True Then
            '/ grxファイルの行数チェック
            Call a_ClpAryRow(qClp, nRowS, qAryRow)

            ' qClp held the input text; it is reused here as the output buffer, since the rows are
            ' already split into qAryRow.
            qClp = ""
            For nRow = 1 To nRowS
                qChkTmp = ""
                Call a_ClpAryCol(qAryRow(nRow), nCol, qAryCol)
                ' For example, a row that a_ClpAryCol splits into three columns "1", "x" and
                ' "Sales" contributes the line "Sales".
                If 3 <= nCol Then qChkTmp = qAryCol(3)
                qClp = qClp & qChkTmp & vbCrLf
            Next

            If b_FilDioO(qPthGrx, qClp, 0, "") = True Then
                bRetFil = True
            End If
        End If

        If bRetFil = True Then                      '/ 成功した場合
            nRetCntO = nRetCntO + 1                 '/ ○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1                 '/ ×コンバージョン失敗数
        End If
    End Sub

    ' ============================================================================================================================
    Private Sub aZzv_Cnv6Ref(ByVal qKnd As String, ByVal qFolOld As String, ByRef nRetCntO As Integer, ByRef nRetCntX As Integer, ByRef nRetCntV As Integer)
        ' Version-6 route. It follows the same pattern as version 5, with these differences: the
        ' group list comes from the text file kob6x.grp, both the header and the masters are read
        ' from kob6x000.mdb, and the Evr6Zip kind expands archives right after the copy. A failed
        ' expansion counts one X and skips straight to cleanup.
        Dim bRetDir As Boolean = False
        Dim nErr As Integer = 0
        Dim nGrp As Integer = 0
        Dim qPthGrp As String = ""
        Dim qPthFil As String = ""
        Dim qGrp As String = ""

        '/ 前準備
        Call a_FolDelMak(o0App.qFolTmp)

        '/ ワークにテンプレファイル群をコピー
Lp_GrpCNX:
        ' Same retry loop as the version-5 copy; answering retry repeats the whole wildcard copy
        ' of kob6*.* files.
        If b_FilCpyWil(True, qFolOld, "kob6*.*", o0App.qFolTmp, nErr, qPthGrp) = False Then
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qPthGrp) = True Then GoTo Lp_GrpCNX
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
            GoTo iZzv_Cnv7Mdb
        End If

        ' Only Evr6Zip needs the extra expansion step; Evr6Mdb goes straight on to the conversion.
        Select Case qKnd
            Case Is = "Evr6Zip"
                If bZzv_Kob6Exp() = False Then
                    nRetCntX = nRetCntX + 1             '×コンバージョン失敗数
                    GoTo iZzv_Cnv7Mdb
                End If
        End Select

        '/ ワークにコピーしたグループファイルの移行処理
        qPthFil = q_AddYen(o0App.qFolTmp) + "kob6x.grp"
        ' aZzv_Cnv6Grp adds its own success or failure to the counters, so no check is needed
        ' here.
        Call aZzv_Cnv6Grp(qPthFil, o0App.qFolDatE, nRetCntO, nRetCntX)

        '/ ワークにコピーした設定ファイルの移行処理
        qPthFil = q_AddYen(o0App.qFolTmp) + "kob6x000.mdb"
        ' Header and masters both come from kob6x000.mdb, unlike version 5, where the masters are
        ' separate .msx files.
        If bZzv_Cnv6Hed(qPthFil) = True Then
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If

        '/ マスタの移行処理
        If bZzv_Cnv6Mas(qPthFil) = True Then
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If

        '/ 年度末到達グループファイル分回す
        For nGrp = 1 To o1Max.GroupLimit
            ' Same suffix rule as version 5: group 12 gives "00012", then "012", so the file is
            ' kob6x012.mdb.
            qGrp = q_StrRit("000" + nGrp.ToString, 3, 0)
            qPthFil = q_AddYen(o0App.qFolTmp) + "kob6x" + qGrp + ".mdb"

            '/ 該当のグループファイルが存在している場合のみ処理を行う
            If b_Dir1(qPthFil, bRetDir, 0, "") = True Then
                If bRetDir = True Then
                    ' Records are converted into the new group file for nGrp; problems with single
                    ' rows go to nRetCntV.
                    If bZzv_Cnv6Aax(nGrp, qPthFil, nRetCntV) = True Then
                        nRetCntO = nRetCntO + 1         '○コンバージョン成功数
                    Else
                        nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
                    End If
                End If
            End If
        Next

        '/ グループファイルの本数を出力
        If bZzv_GrpFilNum(q_AddYen(o0App.qFolDatE)) = True Then
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If

' Cleanup is reached on every path, including after a failed copy or expansion.
iZzv_Cnv7Mdb:
        '/ ワークを掃除
        Call a_FolDelMak(o0App.qFolTmp)
    End Sub

    ' ============================================================================================================================
    Private Sub aZzv_Cnv7Ref(ByVal qKnd As String, ByVal qFolOld As String, ByRef nRetCntO As Integer, ByRef nRetCntX As Integer, ByRef nRetCntV As Integer)
        ' Version-7 route. After the copy (and, for Evr7Zip, the expansion) the group list is
        ' rebuilt by aZzv_Grp. The database files are then copied unchanged into the data folder
        ' rather than converted record by record, and the group counts are written last.
        Dim nErr As Integer = 0
        Dim nGrp As Integer = 0
        Dim qPthGrp As String = ""
        Dim qPthFil As String = ""
        Dim qGrp As String = ""

        '/ 前準備
        Call a_FolDelMak(o0App.qFolTmp)

        '/ ワークにテンプレファイル群をコピー
Lp_GrpCNX:
        ' Same retry loop as the other routes, this time for kob7*.* files.
        If b_FilCpyWil(True, qFolOld, "kob7*.*", o0App.qFolTmp, nErr, qPthGrp) = False Then
            If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qPthGrp) = True Then GoTo Lp_GrpCNX
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
            GoTo iZzv_Cnv7Mdb
        End If

        Select Case qKnd
            Case Is = "Evr7Zip"
                ' Expansion works in place in the work folder, so the later steps read the
                ' expanded files from there.
                If bZzv_Kob7Exp() = False Then
                    nRetCntX = nRetCntX + 1             '×コンバージョン失敗数
                    GoTo iZzv_Cnv7Mdb
                End If
        End Select

        '/ ワークにコピーしたグループファイルの移行処理
        qPthFil = q_AddYen(o0App.qFolTmp) + "kob7x.grp"
        ' The group list and the database files below are taken from the work folder, where the
        ' copy (and for Evr7Zip the expansion) put them.
        Call aZzv_Grp(qPthFil, o0App.qFolDatE, nRetCntO, nRetCntX)

        '/ その他のファイルは、チェックして、コピー
        For nGrp = -1 To o1Max.GroupLimit
            ' Index -1 is the template kob7xtpl.mdb and index 0 is kob7x000.mdb; 1 to o1Max.GroupLimit
            ' are the group files. Each copy counts on its own. Unlike versions 5 and 6, a source
            ' group file that does not exist counts as a failure.
            If nGrp = -1 Then
                qPthFil = q_AddYen(o0App.qFolTmp) + "kob7xtpl.mdb"
            Else
                ' For example, nGrp 5 gives (5 + 1000) = "1005", then "005", so the source file is
                ' kob7x005.mdb.
                qPthFil = q_AddYen(o0App.qFolTmp) + "kob7x" + q_StrRit((nGrp + 1000).ToString, 3, 0) + ".mdb"
            End If

            ' GetFileName("bas", nGrp) gives the target name for the same index, including -1 for
            ' the template and 0, so each source file has its own target.
            qGrp = q_AddYen(o0App.qFolDatE) + GetFileName("bas", nGrp)
            If b_FilCpy(True, qPthFil, qGrp, 0, "") = True Then
                nRetCntO = nRetCntO + 1         '/ ○コンバージョン成功数
            Else
                nRetCntX = nRetCntX + 1         '/ ×コンバージョン失敗数
            End If
        Next

        '/ グループファイルの本数を出力
        If bZzv_GrpFilNum(q_AddYen(o0App.qFolDatE)) = True Then
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If

' Cleanup runs both after the normal steps and after a failed copy or expansion.
iZzv_Cnv7Mdb:
        '/ ワークを掃除
        Call a_FolDelMak(o0App.qFolTmp)
    End Sub

    ' ============================================================================================================================
    Private Sub aZzv_Evr7Bak(ByRef nRetCntO As Integer, ByRef nRetCntX As Integer, ByRef nRetCntV As Integer)
        ' Same steps as the second half of aZzv_Cnv7Ref, but with no copy or expansion; the kob7
        ' files must already be in o0App.qFolTmp. The work folder is not emptied at the start,
        ' since that would delete the input, but it is emptied at the end.
        Dim nGrp As Integer = 0
        Dim qPthGrp As String = ""
        Dim qPthFil As String = ""

        '/ ワークにコピーしたグループファイルの移行処理
        qPthFil = q_AddYen(o0App.qFolTmp) + "kob7x.grp"
        Call aZzv_Grp(qPthFil, o0App.qFolDatE, nRetCntO, nRetCntX)

        '/ その他のファイルは、チェックして、コピー
        For nGrp = -1 To o1Max.GroupLimit
            ' Index -1 is the template and 0 to o1Max.GroupLimit are kob7x000.mdb upward, as in
            ' aZzv_Cnv7Ref; a missing source file counts as a failure here too.
            If nGrp = -1 Then
                qPthFil = q_AddYen(o0App.qFolTmp) + "kob7xtpl.mdb"
            Else
                qPthFil = q_AddYen(o0App.qFolTmp) + "kob7x" + q_StrRit((nGrp + 1000).ToString, 3, 0) + ".mdb"
            End If

            ' qPthGrp is reused as the target path in the data folder.
            qPthGrp = q_AddYen(o0App.qFolDatE) + GetFileName("bas", nGrp)
            If b_FilCpy(True, qPthFil, qPthGrp, 0, "") = True Then
                nRetCntO = nRetCntO + 1         '/ ○コンバージョン成功数
            Else
                nRetCntX = nRetCntX + 1         '/ ×コンバージョン失敗数
            End If
        Next

        '/ グループファイルの本数を出力
        If bZzv_GrpFilNum(q_AddYen(o0App.qFolDatE)) = True Then
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If

        '/ ワークを掃除
        Call a_FolDelMak(o0App.qFolTmp)

    End Sub

    ' ============================================================================================================================
    Private Function bZzv_Cnv5Aax(ByVal nGrp As Integer, ByVal qFilOld As String, ByRef nRetCntV As Integer) As Boolean
        ' Converts the records of one version-5 group database into the new group file for nGrp.
        ' It reads every row of the old TblAax in qIdz order, maps each row with bZzv_Cnv5AaxOld
        ' and inserts it with a fresh id through bZzv_CnvAaxNew. It returns True when the pass
        ' runs to the end; an open failure or any exception returns False. Rows that fail on their
        ' own only add to nRetCntV.
        bZzv_Cnv5Aax = False

        Dim nCnt As Integer = 0
        Dim jIdzNew As Decimal = 0
        Dim qIdzNew As String = ""
        Dim qPthGrp As String = ""
        Dim oAax As AaxStr = Nothing

        '// 変換元テーブルの定義
        Dim qTblOld As String = "TblAax"
        ' The target is built from GetDataFolder() and the group file name, whereas the source is
        ' the copy in the work folder.
        qPthGrp = GetDataFolder() + GetFileName("bas", nGrp)

        Try
            '/ データ読込み
            Dim qSELECT_TblAax As String = "SELECT * FROM " + qTblOld + " ORDER BY [qIdz];"

            Dim oConOld As New System.Data.OleDb.OleDbConnection
            Dim oConNew As New System.Data.OleDb.OleDbConnection
            Dim oCmdOld As New System.Data.OleDb.OleDbCommand           '/ コマンドオブジェクト
            Dim oCmdNew As New System.Data.OleDb.OleDbCommand           '/ コマンドオブジェクト
            Dim oRdrOld As System.Data.OleDb.OleDbDataReader = Nothing  '/ データリーダー

            '/ 旧グループファイルDBオープン
            If bMdb_Open(oConOld, qFilOld, z2PwdMdb5, 0, "") = False Then GoTo eZzv_Cnv5Aax

            '/ 新グループファイルDBオープン
            If bMdb_Open(oConNew, qPthGrp, "<MDB7_PASSWORD>", 0, "") = False Then GoTo eZzv_Cnv5Aax

            '/ 現在最大のＩＤＺを取得
            If GenerateUniqueId(oConNew, "TblAax", "[qIdz]", qIdzNew, 0, "") = False Then GoTo eZzv_Cnv5Aax
            ' GenerateUniqueId gives the id text to continue from. j_Cchg turns it into a Decimal
            ' so that long digit ids can be incremented exactly. For example, if it yields 40, the
            ' rows inserted get ids 41, 42 and so on, never the old qIdz values.
            jIdzNew = j_Cchg(qIdzNew)

            '/ レコード数を取得
            With oCmdNew
                .Connection = oConNew
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT([qIdz]) FROM TblAax"
                ' The new table's current row count seeds nCnt, so the capacity limit below covers
                ' rows already in the file. For example, with 950 existing rows and a limit of
                ' 1000, at most 50 old rows are read.
                nCnt = n_Cchg(.ExecuteScalar.ToString)
            End With

            '// 旧テーブルの読み込み
            With oCmdOld
                .Connection = oConOld
                .CommandText = qSELECT_TblAax
                .CommandType = CommandType.Text
                oRdrOld = .ExecuteReader
                With oRdrOld
                    '/ 抽出レコードからデータを順番に読み込む
                    While .Read
                        nCnt = nCnt + 1
                        ' nCnt is raised before the test, so the row that would go past
                        ' o1Max.nAasRowS stops the loop. That row and all later ones are left out
                        ' without adding to any counter.
                        If nCnt > o1Max.nAasRowS Then Exit While

                        '/ 構造体に読み込み処理を行う
                        oAax = Nothing
                        ' oAax is reset before each row so that values from the previous record
                        ' cannot stay in it.
                        If bZzv_Cnv5AaxOld(oRdrOld, oAax) = True Then
                            ' The id is raised only after a successful read, so unreadable rows
                            ' use no id. A failed insert does use one, because the id has already
                            ' been raised by then.
                            jIdzNew = jIdzNew + 1
                            '/ insert文の実行
                            If bZzv_CnvAaxNew(oConNew, oCmdNew, oAax, jIdzNew.ToString) = False Then
                                nRetCntV = nRetCntV + 1
                            End If
                        Else
                            nRetCntV = nRetCntV + 1
                        End If
                    End While
                    ' The reader is closed before the command and the connections are released
                    ' below.
                    .Close()
                End With

                '/ 開放
                .Dispose()
                oConNew.Dispose()
            End With

            ' The close results are discarded; they do not affect the return value.
            b0Dmy = bMdb_Close(oConOld, 0, "")
            b0Dmy = bMdb_Close(oConNew, 0, "")

        Catch ex As Exception
            ' Each insert commits its own transaction, so rows written before an exception stay in
            ' the new file even though the function returns False.
            GoTo eZzv_Cnv5Aax
        End Try

        '// 終了
        bZzv_Cnv5Aax = True

eZzv_Cnv5Aax:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_Cnv5AaxOld(ByVal oRdr As System.Data.OleDb.OleDbDataReader _
                              , ByRef oRetAax As AaxStr _
                              ) As Boolean
        ' Maps one version-5 TblAax row into oRetAax. Text columns pass through q_RplApoDQ and
        ' TrimEnd. A missing column, or a value CType cannot convert (such as DBNull to String),
        ' throws and makes the function return False; the caller then counts one partial error and
        ' skips the row. Fields that version 5 does not supply get fixed values here.
        bZzv_Cnv5AaxOld = False

        Try
            ' CType on a DBNull value throws, so an empty database field fails the whole row
            ' rather than becoming an empty string.
            oRetAax.qStr01 = q_RplApoDQ(CType(oRdr.Item("qStr01"), String)).TrimEnd
            oRetAax.qStr02 = q_RplApoDQ(CType(oRdr.Item("qStr02"), String)).TrimEnd
            oRetAax.qStr03 = q_RplApoDQ(CType(oRdr.Item("qStr03"), String)).TrimEnd
            oRetAax.qStr04 = q_RplApoDQ(CType(oRdr.Item("qStr04"), String)).TrimEnd
            oRetAax.qStr05 = q_RplApoDQ(CType(oRdr.Item("qStr05"), String)).TrimEnd
            oRetAax.qStr06 = q_RplApoDQ(CType(oRdr.Item("qStr06"), String)).TrimEnd
            oRetAax.qStr07 = q_RplApoDQ(CType(oRdr.Item("qStr07"), String)).TrimEnd
            oRetAax.qStr08 = q_RplApoDQ(CType(oRdr.Item("qStr08"), String)).TrimEnd
            oRetAax.qStr09 = q_RplApoDQ(CType(oRdr.Item("qStr09"), String)).TrimEnd
            oRetAax.qStr10 = q_RplApoDQ(CType(oRdr.Item("qStr10"), String)).TrimEnd
            oRetAax.qStr11 = q_RplApoDQ(CType(oRdr.Item("qStr11"), String)).TrimEnd
            oRetAax.qStr12 = q_RplApoDQ(CType(oRdr.Item("qStr12"), String)).TrimEnd
            oRetAax.qStr13 = q_RplApoDQ(CType(oRdr.Item("qStr13"), String)).TrimEnd
            oRetAax.qStr14 = q_RplApoDQ(CType(oRdr.Item("qStr14"), String)).TrimEnd
            oRetAax.qStr15 = q_RplApoDQ(CType(oRdr.Item("qStr15"), String)).TrimEnd
            oRetAax.qStr16 = q_RplApoDQ(CType(oRdr.Item("qStr16"), String)).TrimEnd
            oRetAax.qStr17 = q_RplApoDQ(CType(oRdr.Item("qStr17"), String)).TrimEnd
            oRetAax.qStr18 = q_RplApoDQ(CType(oRdr.Item("qStr18"), String)).TrimEnd
            oRetAax.qStr19 = q_RplApoDQ(CType(oRdr.Item("qStr19"), String)).TrimEnd
            oRetAax.qStr20 = q_RplApoDQ(CType(oRdr.Item("qStr20"), String)).TrimEnd
            oRetAax.qStr21 = q_RplApoDQ(CType(oRdr.Item("qStr21"), String)).TrimEnd
            oRetAax.qStr22 = q_RplApoDQ(CType(oRdr.Item("qStr22"), String)).TrimEnd
            oRetAax.qStr23 = q_RplApoDQ(CType(oRdr.Item("qStr23"), String)).TrimEnd
            oRetAax.qStr24 = q_RplApoDQ(CType(oRdr.Item("qStr24"), String)).TrimEnd
            oRetAax.qStr25 = q_RplApoDQ(CType(oRdr.Item("qStr25"), String)).TrimEnd
            oRetAax.qStr26 = q_RplApoDQ(CType(oRdr.Item("qStr26"), String)).TrimEnd
            oRetAax.qStr27 = q_RplApoDQ(CType(oRdr.Item("qStr27"), String)).TrimEnd
            oRetAax.qStr28 = q_RplApoDQ(CType(oRdr.Item("qStr28"), String)).TrimEnd
            oRetAax.qStr29 = q_RplApoDQ(CType(oRdr.Item("qStr29"), String)).TrimEnd
            oRetAax.qStr30 = q_RplApoDQ(CType(oRdr.Item("qStr30"), String)).TrimEnd
            oRetAax.qStr31 = q_RplApoDQ(CType(oRdr.Item("qStr31"), String)).TrimEnd
            oRetAax.qStr32 = q_RplApoDQ(CType(oRdr.Item("qStr32"), String)).TrimEnd
            oRetAax.qStr33 = q_RplApoDQ(CType(oRdr.Item("qStr33"), String)).TrimEnd
            oRetAax.qStr34 = q_RplApoDQ(CType(oRdr.Item("qStr34"), String)).TrimEnd
            oRetAax.qStr35 = q_RplApoDQ(CType(oRdr.Item("qStr35"), String)).TrimEnd
            oRetAax.qStr36 = q_RplApoDQ(CType(oRdr.Item("qStr36"), String)).TrimEnd
            oRetAax.qClpStr = q_RplApoDQ(CType(oRdr.Item("qClpStr"), String)).TrimEnd

            ' qStrX is set empty, but qZzv_SetSqlAax writes a literal '' for that column anyway.
            oRetAax.qStrX = ""

            oRetAax.DateCode01 = CType(oRdr.Item("nDte01"), Integer)
            oRetAax.DateCode02 = CType(oRdr.Item("nDte02"), Integer)
            oRetAax.DateCode03 = CType(oRdr.Item("nDte03"), Integer)
            oRetAax.DateCode04 = CType(oRdr.Item("nDte04"), Integer)
            oRetAax.DateCode05 = CType(oRdr.Item("nDte05"), Integer)
            oRetAax.DateCode06 = CType(oRdr.Item("nDte06"), Integer)
            oRetAax.DateCode07 = CType(oRdr.Item("nDte07"), Integer)
            oRetAax.DateCode08 = CType(oRdr.Item("nDte08"), Integer)
            oRetAax.DateCode09 = CType(oRdr.Item("nDte09"), Integer)
            oRetAax.DateCode10 = CType(oRdr.Item("nDte10"), Integer)
            oRetAax.DateCode11 = CType(oRdr.Item("nDte11"), Integer)
            oRetAax.DateCode12 = CType(oRdr.Item("nDte12"), Integer)
            ' In version 5 the date texts are read from their own qDte columns. The version-6
            ' reader instead rebuilds them from the date codes.
            oRetAax.DateText01 = q_RplApoDQ(CType(oRdr.Item("qDte01"), String)).TrimEnd
            oRetAax.DateText02 = q_RplApoDQ(CType(oRdr.Item("qDte02"), String)).TrimEnd
            oRetAax.DateText03 = q_RplApoDQ(CType(oRdr.Item("qDte03"), String)).TrimEnd
            oRetAax.DateText04 = q_RplApoDQ(CType(oRdr.Item("qDte04"), String)).TrimEnd
            oRetAax.DateText05 = q_RplApoDQ(CType(oRdr.Item("qDte05"), String)).TrimEnd
            oRetAax.DateText06 = q_RplApoDQ(CType(oRdr.Item("qDte06"), String)).TrimEnd
            oRetAax.DateText07 = q_RplApoDQ(CType(oRdr.Item("qDte07"), String)).TrimEnd
            oRetAax.DateText08 = q_RplApoDQ(CType(oRdr.Item("qDte08"), String)).TrimEnd
            oRetAax.DateText09 = q_RplApoDQ(CType(oRdr.Item("qDte09"), String)).TrimEnd
            oRetAax.DateText10 = q_RplApoDQ(CType(oRdr.Item("qDte10"), String)).TrimEnd
            oRetAax.DateText11 = q_RplApoDQ(CType(oRdr.Item("qDte11"), String)).TrimEnd
            oRetAax.DateText12 = q_RplApoDQ(CType(oRdr.Item("qDte12"), String)).TrimEnd
            oRetAax.ClipboardDate = q_RplApoDQ(CType(oRdr.Item("qClpDte"), String)).TrimEnd

            oRetAax.DateSpare = ""

            oRetAax.dNum01 = CType(oRdr.Item("dNum01"), Double)
            oRetAax.dNum02 = CType(oRdr.Item("dNum02"), Double)
            oRetAax.dNum03 = CType(oRdr.Item("dNum03"), Double)
            oRetAax.dNum04 = CType(oRdr.Item("dNum04"), Double)
            oRetAax.dNum05 = CType(oRdr.Item("dNum05"), Double)
            oRetAax.dNum06 = CType(oRdr.Item("dNum06"), Double)
            oRetAax.dNum07 = CType(oRdr.Item("dNum07"), Double)
            oRetAax.dNum08 = CType(oRdr.Item("dNum08"), Double)
            oRetAax.dNum09 = CType(oRdr.Item("dNum09"), Double)
            oRetAax.dNum10 = CType(oRdr.Item("dNum10"), Double)
            oRetAax.dNum11 = CType(oRdr.Item("dNum11"), Double)
            oRetAax.dNum12 = CType(oRdr.Item("dNum12"), Double)
            oRetAax.ClipboardAmount = q_RplApoDQ(CType(oRdr.Item("qClpNum"), String)).TrimEnd

            oRetAax.AmountSpare = ""

            oRetAax.CheckFlag01 = CType(oRdr.Item("bChk01"), Boolean)
            oRetAax.CheckFlag02 = CType(oRdr.Item("bChk02"), Boolean)
            oRetAax.CheckFlag03 = CType(oRdr.Item("bChk03"), Boolean)
            oRetAax.CheckFlag04 = CType(oRdr.Item("bChk04"), Boolean)
            oRetAax.CheckFlag05 = CType(oRdr.Item("bChk05"), Boolean)
            oRetAax.CheckFlag06 = CType(oRdr.Item("bChk06"), Boolean)
            oRetAax.CheckFlag07 = CType(oRdr.Item("bChk07"), Boolean)
            oRetAax.CheckFlag08 = CType(oRdr.Item("bChk08"), Boolean)
            oRetAax.CheckFlag09 = CType(oRdr.Item("bChk09"), Boolean)
            oRetAax.CheckFlag10 = CType(oRdr.Item("bChk10"), Boolean)
            oRetAax.CheckFlag11 = CType(oRdr.Item("bChk11"), Boolean)
            oRetAax.CheckFlag12 = CType(oRdr.Item("bChk12"), Boolean)
            oRetAax.ClipboardCheck = q_RplApoDQ(CType(oRdr.Item("qClpChk"), String)).TrimEnd

            oRetAax.CheckSpare = ""

            ' The version-5 column names qClpOboNor and qClpOboCld map to ClipboardOther1 and
            ' ClipboardOther2.
            oRetAax.ClipboardOther1 = q_RplApoDQ(CType(oRdr.Item("qClpOboNor"), String)).TrimEnd
            oRetAax.ClipboardOther2 = q_RplApoDQ(CType(oRdr.Item("qClpOboCld"), String)).TrimEnd

            oRetAax.OtherSpare = ""

            oRetAax.nXpdRowS = CType(oRdr.Item("nXpdRowS"), Integer)
            oRetAax.qClpXpdStr = q_RplApoDQ(CType(oRdr.Item("qClpXpdStr"), String)).TrimEnd
            oRetAax.ClipboardExpandDate = q_RplApoDQ(CType(oRdr.Item("qClpXpdDte"), String)).TrimEnd
            oRetAax.ClipboardExpandAmount = q_RplApoDQ(CType(oRdr.Item("qClpXpdNum"), String)).TrimEnd
            oRetAax.ClipboardExpandCheck = q_RplApoDQ(CType(oRdr.Item("qClpXpdChk"), String)).TrimEnd

            oRetAax.ExpandSpare = ""

            oRetAax.AabSpare = ""

            oRetAax.nAahRowS = CType(oRdr.Item("nAahRowS"), Integer)
            oRetAax.AahCheckCount = CType(oRdr.Item("nAahChkS"), Integer)
            oRetAax.nAahDteLast = CType(oRdr.Item("nAahDteLast"), Integer)
            ' The last-history date text is derived from the code just read, using the same q_Dte
            ' arguments as UpdateDateText below, rather than being read from a column.
            oRetAax.qAahDteLast = q_Dte(oRetAax.nAahDteLast, False, 11)
            ' The history total comes from the dAahNum2 column.
            oRetAax.dAahSum = CType(oRdr.Item("dAahNum2"), Double)

            oRetAax.ClipboardAahCheck = q_RplApoDQ(CType(oRdr.Item("qClpAahChk"), String)).TrimEnd
            oRetAax.ClipboardAahDate = q_RplApoDQ(CType(oRdr.Item("qClpAahDte"), String)).TrimEnd
            oRetAax.qClpAahStr1 = q_RplApoDQ(CType(oRdr.Item("qClpAahStr1"), String)).TrimEnd
            oRetAax.qClpAahStr2 = q_RplApoDQ(CType(oRdr.Item("qClpAahStr2"), String)).TrimEnd
            oRetAax.qClpAahStr3 = q_RplApoDQ(CType(oRdr.Item("qClpAahStr3"), String)).TrimEnd
            oRetAax.qClpAahStr4 = q_RplApoDQ(CType(oRdr.Item("qClpAahStr4"), String)).TrimEnd
            ' Amount and total texts come from qClpAahNum1 and qClpAahNum2 respectively.
            oRetAax.ClipboardAahAmount = q_RplApoDQ(CType(oRdr.Item("qClpAahNum1"), String)).TrimEnd
            oRetAax.ClipboardAahTotal = q_RplApoDQ(CType(oRdr.Item("qClpAahNum2"), String)).TrimEnd

            oRetAax.ClipboardAahSpare = ""
            oRetAax.AahSpare = ""

            ' Flag, code and decimal are not read for version 5; they get False and zero, while
            ' the two extra text fields are read.
            oRetAax.ExtraFlag = False
            oRetAax.ExtraCode = 0
            oRetAax.ExtraDecimal = 0
            oRetAax.ExtraText = q_RplApoDQ(CType(oRdr.Item("qExt"), String)).TrimEnd
            oRetAax.ExtraSpare = q_RplApoDQ(CType(oRdr.Item("qExtX"), String)).TrimEnd

            oRetAax.UpdateDate = CType(oRdr.Item("nUpdDte"), Integer)
            oRetAax.UpdateTime = CType(oRdr.Item("nUpdTme"), Integer)
            ' The update date text is derived from UpdateDate with q_Dte(…, False, 11), the same
            ' call used for qAahDteLast.
            oRetAax.UpdateDateText = q_Dte(oRetAax.UpdateDate, False, 11)

        Catch ex As Exception
            GoTo eZzv_Cnv5AaxOld
        End Try

        '/ 終了
        bZzv_Cnv5AaxOld = True

eZzv_Cnv5AaxOld:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_Cnv5Grp(ByVal qFilOld As String) As Boolean
        ' Reads the group-name text qClpGrpNme from the TblIni row with qIdz = z2Idz and writes
        ' it, unchanged apart from q_RplApoDQ and TrimEnd, to GetFileName("bas", -21) in the data
        ' folder. Only the first row returned is used.
        bZzv_Cnv5Grp = False

        Dim qGrpNme As String = ""
        Dim qPthFil As String = q_AddYen(o0App.qFolDatE) + GetFileName("bas", -21)
        Dim qTblOld As String = "TblIni"
        Dim qSELECT_TblIni As String = "SELECT [qClpGrpNme] FROM " + qTblOld + " WHERE [qIdz]='" + z2Idz + "';"

        Try
            Dim oCon As New System.Data.OleDb.OleDbConnection
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            Dim oRdr As System.Data.OleDb.OleDbDataReader = Nothing

            '// 読込み元DBオープン
            If bMdb_Open(oCon, qFilOld, z2PwdMdb5, 0, "") = False Then GoTo eZzv_Cnv5Grp

            '// 読み込み設定
            With oCmd
                .Connection = oCon
                .CommandText = qSELECT_TblIni
                .CommandType = System.Data.CommandType.Text

                '// 読み込み実行
                oRdr = .ExecuteReader

                ' If no row matches, qGrpNme stays empty.
                If CType(oRdr, System.Data.OleDb.OleDbDataReader).Read Then
                    qGrpNme = q_RplApoDQ(CType(oRdr.Item("qClpGrpNme"), String)).TrimEnd
                End If

                CType(oRdr, System.Data.OleDb.OleDbDataReader).Close()
                .Dispose()
            End With

            ' A failed close returns False before anything is written.
            If bMdb_Close(oCon, 0, "") = False Then GoTo eZzv_Cnv5Grp

        Catch ex As Exception
            GoTo eZzv_Cnv5Grp
        End Try

        '// 読み込み結果をテキスト出力する
        If qGrpNme <> "" Then
            ' An empty name writes no file but still returns True, so a source with no group names
            ' counts as a success.
            If b_FilDioO(qPthFil, qGrpNme, 0, "") = False Then GoTo eZzv_Cnv5Grp
        End If

        '// 終了
        bZzv_Cnv5Grp = True
eZzv_Cnv5Grp:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_Cnv5Hed(ByVal qFilOld As String) As Boolean
        ' Builds the version-7 settings header from the version-5 TblHed row with qIdz = z2Idz and
        ' nCla = 1. Several multi-line texts in version 5 are split row by row into separate
        ' fields. Settings that version 5 does not have get fixed defaults after the read. The
        ' result is saved through RunSaveOperation("hed"). An exception returns False without
        ' saving; if no row is found, the defaults alone are saved.
        bZzv_Cnv5Hed = False

        Dim nRow As Integer = 0                             '/ 行カウンタ
        Dim nRowS As Integer = 0                            '/ 行数

        '// 変換元テーブル名の定義
        Dim qTblOld As String = "TblHed"

        '// 変換元テーブルの定義
        Dim qSELECT_TblHed As String
        ' Only the class-1 settings row is converted.
        qSELECT_TblHed = "SELECT * FROM " + qTblOld + " WHERE [qIdz]='" + z2Idz + "' AND [nCla]=1;"

        '// 新データ格納用バッファの定義
        Dim oHed As HedStr = Nothing

        '// データテーブル取得用配列の定義
        Dim qAryRow(0) As String
        Try
            Dim oCon As New System.Data.OleDb.OleDbConnection
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            Dim oRdr As System.Data.OleDb.OleDbDataReader = Nothing

            '// 読込み元DBオープン
            If bMdb_Open(oCon, qFilOld, z2PwdMdb5, 0, "") = False Then GoTo eZzv_Cnv5Hed

            '// 読み込み設定
            With oCmd
                .Connection = oCon
                .CommandText = qSELECT_TblHed
                .CommandType = System.Data.CommandType.Text

                '// 読み込み実行
                oRdr = .ExecuteReader

                If CType(oRdr, System.Data.OleDb.OleDbDataReader).Read Then
                    ' These three clipboard texts are copied as they are, without q_RplApoDQ or
                    ' TrimEnd.
                    oHed.qClpStrUse = CType(oRdr.Item("qClpAas1"), String)
                    oHed.qClpStrNme = CType(oRdr.Item("qClpHed1"), String)
                    oHed.qClpStrIme = CType(oRdr.Item("qClpIme"), String)

                    '/ いったんクリップの行数を調べる ※最大36
                    Call a_ClpAryRow(CType(oRdr.Item("qClpAas2"), String), nRowS, qAryRow)

                    '/ 日付、数値、チェックで分割する
                    oHed.qClpDteUse = ""
                    oHed.qClpNumUse = ""
                    oHed.qClpChkUse = ""

                    ' Rows 1–12 of qClpAas2 become the date-use text, 13–24 the number-use text
                    ' and 25–36 the check-use text, each row followed by vbCrLf. Rows past 36 are
                    ' dropped. For example, row 14 becomes the second line of qClpNumUse.
                    For nRow = 1 To nRowS
                        Select Case nRow
                            Case 1 To 12
                                oHed.qClpDteUse += qAryRow(nRow) + vbCrLf
                            Case 13 To 24
                                oHed.qClpNumUse += qAryRow(nRow) + vbCrLf
                            Case 25 To 36
                                oHed.qClpChkUse += qAryRow(nRow) + vbCrLf
                        End Select
                    Next

                    ' The heading names follow the same 12/12/12 split into date, amount and check
                    ' names.
                    Call a_ClpAryRow(CType(oRdr.Item("qClpHed2"), String), nRowS, qAryRow)
                    '/ 日付、数値、チェックで分割する
                    oHed.ClipboardDateName = ""
                    oHed.ClipboardAmountName = ""
                    oHed.ClipboardCheckName = ""

                    For nRow = 1 To nRowS
                        Select Case nRow
                            Case 1 To 12
                                oHed.ClipboardDateName += qAryRow(nRow) + vbCrLf
                            Case 13 To 24
                                oHed.ClipboardAmountName += qAryRow(nRow) + vbCrLf
                            Case 25 To 36
                                oHed.ClipboardCheckName += qAryRow(nRow) + vbCrLf
                        End Select
                    Next

                    Call a_ClpAryRow(CType(oRdr.Item("qClpNumKta"), String), nRowS, qAryRow)

                    '/ 桁区切り1行目のみ
                    oHed.ClipboardAmountKeta = ""
                    For nRow = 1 To nRowS
                        ' Keeps only the last character of each row and narrows it to half-width
                        ' with StrConv. For example, a row ending in "２" adds "2" plus vbCrLf.
                        oHed.ClipboardAmountKeta += StrConv(q_StrRit(qAryRow(nRow), 1, 0), vbNarrow) + vbCrLf
                    Next

                    '/ カンマ記号は、配列順でしか取れない
                    oHed.ClipboardAmountComma = CType(oRdr.Item("qClpNumCma"), String)

                    '/ 日付、数値、チェックで分割する
                    Call a_ClpAryRow(CType(oRdr.Item("qClpAahDsp"), String), nRowS, qAryRow)
                    ' Row n of qClpAahDsp sets the nth history display flag through b_Cchg. Rows
                    ' past 8 are ignored, and missing rows leave the flag at its default.
                    For nRow = 1 To nRowS
                        Select Case nRow
                            Case Is = 1
                                oHed.bUseAahChk = b_Cchg(qAryRow(nRow))
                            Case Is = 2
                                oHed.bUseAahDte = b_Cchg(qAryRow(nRow))
                            Case Is = 3
                                oHed.bUseAahStr1 = b_Cchg(qAryRow(nRow))
                            Case Is = 4
                                oHed.bUseAahStr2 = b_Cchg(qAryRow(nRow))
                            Case Is = 5
                                oHed.bUseAahStr3 = b_Cchg(qAryRow(nRow))
                            Case Is = 6
                                oHed.bUseAahStr4 = b_Cchg(qAryRow(nRow))
                            Case Is = 7
                                oHed.bUseAahNum = b_Cchg(qAryRow(nRow))
                            Case Is = 8
                                oHed.bUseAahSum = b_Cchg(qAryRow(nRow))
                        End Select
                    Next

                    Call a_ClpAryRow(CType(oRdr.Item("qClpAahHed"), String), nRowS, qAryRow)
                    ' History headings map row for row in the same order: 1 check, 2 date, 3–6
                    ' texts, 7 amount, 8 total.
                    For nRow = 1 To nRowS
                        Select Case nRow
                            Case Is = 1
                                oHed.AahCheck = qAryRow(nRow)
                            Case Is = 2
                                oHed.AahDate = qAryRow(nRow)
                            Case Is = 3
                                oHed.AahText1 = qAryRow(nRow)
                            Case Is = 4
                                oHed.AahText2 = qAryRow(nRow)
                            Case Is = 5
                                oHed.AahText3 = qAryRow(nRow)
                            Case Is = 6
                                oHed.AahText4 = qAryRow(nRow)
                            Case Is = 7
                                oHed.AahAmount = qAryRow(nRow)
                            Case Is = 8
                                oHed.AahTotalText = qAryRow(nRow)
                        End Select
                    Next

                    Call a_ClpAryRow(CType(oRdr.Item("qClpAahIme"), String), nRowS, qAryRow)
                    ' Only rows 3–6 (the four text columns) carry an IME setting; other rows are
                    ' ignored.
                    For nRow = 1 To nRowS
                        Select Case nRow
                            Case Is = 3
                                oHed.bImeAahStr1 = b_Cchg(qAryRow(nRow))
                            Case Is = 4
                                oHed.bImeAahStr2 = b_Cchg(qAryRow(nRow))
                            Case Is = 5
                                oHed.bImeAahStr3 = b_Cchg(qAryRow(nRow))
                            Case Is = 6
                                oHed.bImeAahStr4 = b_Cchg(qAryRow(nRow))
                        End Select
                    Next

                    Call a_ClpAryRow(CType(oRdr.Item("qClpAahKta"), String), nRowS, qAryRow)
                    ' Only the amount (row 7) and total (row 8) carry a digit setting: the last
                    ' character, narrowed to half-width, is converted with n_Cchg, so "３" becomes
                    ' 3.
                    For nRow = 1 To nRowS
                        Select Case nRow
                            Case Is = 7
                                oHed.KetaAahAmount = n_Cchg(StrConv(q_StrRit(qAryRow(nRow), 1, 0), vbNarrow))
                            Case Is = 8
                                oHed.KetaAahTotal = n_Cchg(StrConv(q_StrRit(qAryRow(nRow), 1, 0), vbNarrow))
                        End Select
                    Next

                    Call a_ClpAryRow(CType(oRdr.Item("qClpAahCma"), String), nRowS, qAryRow)
                    ' Comma flags also apply only to rows 7 and 8.
                    For nRow = 1 To nRowS
                        Select Case nRow
                            Case Is = 7
                                oHed.CommaAahAmount = b_Cchg(qAryRow(nRow))
                            Case Is = 8
                                oHed.CommaAahTotal = b_Cchg(qAryRow(nRow))
                        End Select
                    Next
                End If

                ' The reader is closed before the connection so that bMdb_Close can release it.
                CType(oRdr, System.Data.OleDb.OleDbDataReader).Close()
                .Dispose()
            End With

            If bMdb_Close(oCon, 0, "") = False Then GoTo eZzv_Cnv5Hed

        Catch ex As Exception
            GoTo eZzv_Cnv5Hed
        End Try

        ' Reached whether or not a row was found. Version 5 has no history, update or expand
        ' settings, so each is switched on with a fixed caption.
        oHed.bUseHstRowS = True
        oHed.bUseHstChkS = True
        oHed.bUseHstDteLast = True
        oHed.bUseHstSum = True
        oHed.qHstRowS = "履歴行数"
        oHed.HistoryCheckCount = "履歴チェック数"
        oHed.qHstDteLast = "履歴最後日付"
        oHed.qHstSum = "履歴累計数値"

        oHed.bUseUpd = True
        oHed.UpdateText = "更新日"

        oHed.bUseXpdRow = True
        oHed.bUseXpdStr = True
        oHed.bUseXpdDte = True
        oHed.bUseXpdNum = True
        oHed.bUseXpdChk = True
        oHed.qXpdStr = "拡張文字"
        oHed.ExpandDate = "拡張日付"
        oHed.ExpandAmount = "拡張数値"
        oHed.ExpandCheck = "拡張チェック"

        oHed.bImeXpdStr = True
        oHed.nKtaXpdNum = 0
        oHed.bCmaXpdNum = True
        oHed.ClipboardExpand = ""
        ' Builds 999 default expand captions: "拡張1" to "拡張999", each followed by vbCrLf.
        For nRow = 1 To 999
            oHed.ClipboardExpand += "拡張" + nRow.ToString + vbCrLf
        Next

        '/ 設定ファイルの項目名称
        oHed.nHedNot = 0                ' 参照コード
        oHed.HeaderBarcode = 0          ' バーコード
        oHed.HeaderZip1 = 0             ' 郵便番号_自宅
        oHed.HeaderAddressZ1 = 0        ' 住所_自宅
        oHed.HeaderAddress2 = 0         ' 住所2_自宅
        oHed.HeaderAddress3 = 0         ' 住所3_自宅
        oHed.HeaderZip2 = 0             ' 郵便番号_勤務先
        oHed.HeaderAddressZ2 = 0        ' 住所_勤務先
        oHed.HeaderName1 = 0            ' 氏名1
        oHed.HeaderName2 = 0            ' 氏名2
        oHed.HeaderName3 = 0            ' 氏名3
        oHed.HeaderMail = 0             ' メール
        oHed.nHedUrl = 0                ' URL
        oHed.HeaderTel = 0              ' 電話
        oHed.HeaderSchedule = 0         ' 誕生日
        oHed.nHedAge = 0                ' 年齢
        oHed.nHedYearS = 0              ' 年度開始月

        '/ 構造体の書き込み
        CurrentHeader = oHed
        ' CurrentHeader is shared state and is set first; the function returns True only when the
        ' save reports success.
        If RunSaveOperation("hed", CurrentHeader, Nothing) = True Then bZzv_Cnv5Hed = True
eZzv_Cnv5Hed:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_Cnv5Mas(ByVal qFolOld As String, ByRef nRetCntV As Integer) As Boolean
        ' Converts the version-5 master files (*.msx in qFolOld, not the work folder). Each file
        ' is decoded with qZzv_Cnv5MasClp, and its master kind and old class are read from fixed
        ' positions in its file name. Texts of the same kind are joined with a marker line between
        ' classes. Afterwards each non-empty kind is reduced (first column dropped) and saved
        ' through MasterBuffer and RunSaveOperation("mas"). Undecodable files and failed saves
        ' only add to nRetCntV.
        bZzv_Cnv5Mas = False

        Dim nNum As Integer = 0                             '/ 旧クラス番号
        Dim nItm As Integer = 0                             '/ 列カウンタ
        Dim nCol As Integer = 0                             '/ 列数
        Dim nIdx As Integer = 0                             '/ ファイルカウンタ
        Dim nFil As Integer = 0                             '/ ファイル数
        Dim nLine As Integer = 0                            '/ マスタ種別
        Dim nRowIdx As Integer = 0                          '/ 行カウンタ
        Dim nRow As Integer = 0                             '/ 行数
        Dim nCla As Integer = 0
        Dim qClpTmp As String = ""
        Dim qFilMas As String = ""
        Dim qAryFil(0) As String
        Dim qAryCol(0) As String
        Dim qAryRow(0) As String                            '/ 行単位の配列

        ' Slots 1–36 hold kinds 1001–1036 and slots 1–4 hold kinds 2001–2004; slot 0 of each array
        ' is never used.
        Dim qAryClp1_36(37) As String
        Dim qAryClp2_5(5) As String

        '/ 全パターンのマスタファイルのみを抽出
        Dim qPth As String = q_AddYen(qFolOld) + "*" + z2ExtMsx
        ' If the folder cannot be listed, the function returns False before any master is touched.
        If b_Dir3(qPth, nFil, qAryFil, 0, "") = False Then GoTo eZzv_Cnv5Mas
        ' Sorting the list with a_Srt fixes the order in which the classes of one kind are joined.
        Call a_Srt(2, qAryFil)

        Try
            For nIdx = 1 To nFil
                ' b_FilDiv splits the full path so that qFilMas holds just the file name that is
                ' parsed below.
                If b_FilDiv(qAryFil(nIdx), "", qFilMas, "", "", 0, "") = True Then

                    '/ マスタファイルの読み込み
                    qClpTmp = qZzv_Cnv5MasClp(qAryFil(nIdx))

                    '/ 最後に改行が入っている場合、マスタの行数を正しく取得できないため、文字列ごと取り除く
                    If q_StrRit(qClpTmp, 2, 0) = vbCrLf Then qClpTmp = q_StrLft(qClpTmp, qClpTmp.Length - 2, 0)
                    ' The rows go into a dummy array because only the row count is needed here; a
                    ' count of -1 marks a decode problem.
                    Call a_ClpAryRow(qClpTmp, nRow, q0DmyA)

                    If nRow = -1 Then
                        nRetCntV = nRetCntV + 1
                    Else
                        ' For example, if q_StrMid returns "1005" for the four characters at
                        ' position 7 and "02" for the two at position 11, the file is kind 1005
                        ' (slot 5) and old class 2.
                        nLine = n_Cchg(q_StrMid(qFilMas, 7, 4, 0))
                        nNum = n_Cchg(q_StrMid(qFilMas, 11, 2, 0))

                        ' Kinds outside 1001–1036 and 2001–2004 are ignored without being counted.
                        Select Case nLine
                            Case 1001 To 1036
                                nCla = nLine - 1000
                                ' Only the second and later files of a kind get a marker. For
                                ' example, classes 1 and 2 of kind 1005 give text1, then vbCrLf, a
                                ' tab and "▼旧クラス2", then vbCrLf and text2.
                                If qAryClp1_36(nCla) <> "" Then
                                    qAryClp1_36(nCla) += vbCrLf & vbTab + "▼旧クラス" + nNum.ToString + vbCrLf
                                End If
                                qAryClp1_36(nCla) += qClpTmp
                            Case 2001 To 2004
                                nCla = nLine - 2000
                                If qAryClp2_5(nCla) <> "" Then
                                    qAryClp2_5(nCla) += vbCrLf & vbTab + "▼旧クラス" + nNum.ToString + vbCrLf
                                End If
                                qAryClp2_5(nCla) += qClpTmp
                        End Select
                    End If
                End If
            Next

            '/ 最後にコンバージョン
            Call InitMasterData()

            ' Jumping from 1037 to 2001 means the loop visits 1001–1036 and then 2001–2004, 40
            ' kinds in all; Next then carries on from 2001.
            For nLine = 1001 To 2004
                If nLine = 1037 Then nLine = 2001
                Select Case nLine
                    Case 1001 To 1036
                        qClpTmp = qAryClp1_36(nLine - 1000)
                    Case 2001 To 2004
                        qClpTmp = qAryClp2_5(nLine - 2000)
                End Select

                ' Kinds with no file have empty text and are not saved.
                If qClpTmp <> "" Then
                    '/ いったんクリップの行数と同じレコード数をINSERTする
                    Call a_ClpAryRow(qClpTmp, nRow, qAryRow)

                    ' qClpTmp is rebuilt row by row: column 1 is dropped and each remaining column
                    ' is followed by a tab. For example, a row with columns k, x and y becomes
                    ' "x", tab, "y", tab, then vbCrLf.
                    qClpTmp = ""
                    For nRowIdx = 1 To nRow
                        '/ 列単位の取得
                        Call a_ClpAryCol(qAryRow(nRowIdx), nCol, qAryCol)

                        For nItm = 2 To nCol
                            qClpTmp = qClpTmp & qAryCol(nItm) & vbTab
                        Next
                        qClpTmp = qClpTmp & vbCrLf
                    Next

                    ' MasterBuffer is filled before each RunSaveOperation("mas") call, which is
                    ' passed Nothing for its struct arguments.
                    With MasterBuffer
                        .Kind = nLine
                        ' The row count includes any marker rows added between classes.
                        .nRowS = nRow
                        .Clipboard = qClpTmp
                    End With
                    ' A failed save counts one partial error, and the loop goes on to the next
                    ' kind.
                    If RunSaveOperation("mas", Nothing, Nothing) = False Then
                        nRetCntV = nRetCntV + 1
                    End If
                End If
            Next

        Catch ex As Exception
            GoTo eZzv_Cnv5Mas
        End Try

        '/ 終了
        bZzv_Cnv5Mas = True
eZzv_Cnv5Mas:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_Cnv6Aax(ByVal nGrp As Integer, ByVal qFilOld As String, ByRef nRetCntV As Integer) As Boolean
        ' Same flow as bZzv_Cnv5Aax, but it reads a version-6 group database with z2PwdMdb6 and
        ' maps rows with bZzv_Cnv6AaxOld. The capacity limit, the new ids and the partial-error
        ' counting work the same way.
        bZzv_Cnv6Aax = False

        Dim nCnt As Integer = 0
        Dim qIdzNew As String = ""
        Dim jIdzNew As Decimal = 0
        Dim qPthGrp As String = ""
        Dim oAaxV6 As AaxStr = Nothing

        '// 変換元テーブルの定義
        Dim qTblOld As String = "TblAax"
        qPthGrp = GetDataFolder() + GetFileName("bas", nGrp)

        Try
            '/ データ読込み
            Dim qSELECT_TblAax As String = "SELECT * FROM " + qTblOld + " ORDER BY [qIdz];"

            Dim oConOld As New System.Data.OleDb.OleDbConnection
            Dim oConNew As New System.Data.OleDb.OleDbConnection
            Dim oCmdOld As New System.Data.OleDb.OleDbCommand           '/ コマンドオブジェクト
            Dim oCmdNew As New System.Data.OleDb.OleDbCommand           '/ コマンドオブジェクト
            Dim oRdrOld As System.Data.OleDb.OleDbDataReader = Nothing  '/ データリーダー

            '/ 旧グループファイルDBオープン
            If bMdb_Open(oConOld, qFilOld, z2PwdMdb6, 0, "") = False Then GoTo eZzv_Cnv6Aax

            '/ 新グループファイルDBオープン
            If bMdb_Open(oConNew, qPthGrp, "<MDB7_PASSWORD>", 0, "") = False Then GoTo eZzv_Cnv6Aax

            '/ 現在最大のＩＤＺを取得
            If GenerateUniqueId(oConNew, "TblAax", "[qIdz]", qIdzNew, 0, "") = False Then GoTo eZzv_Cnv6Aax
            ' New ids continue from the value GenerateUniqueId gives, as in the version-5 path.
            jIdzNew = j_Cchg(qIdzNew)

            '/ レコード数を取得
            With oCmdNew
                .Connection = oConNew
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT([qIdz]) FROM TblAax"
                ' Existing rows in the new table count towards o1Max.nAasRowS.
                nCnt = n_Cchg(.ExecuteScalar.ToString)
            End With

            '// 旧テーブルの読み込み
            With oCmdOld
                .Connection = oConOld
                .CommandText = qSELECT_TblAax
                .CommandType = CommandType.Text
                oRdrOld = .ExecuteReader
                With oRdrOld
                    '/ 抽出レコードからデータを順番に読み込む
                    While .Read
                        nCnt = nCnt + 1
                        ' Rows past the limit are left out without being counted.
                        If nCnt > o1Max.nAasRowS Then Exit While

                        '/ 構造体に読み込み処理を行う
                        oAaxV6 = Nothing
                        ' A row that cannot be mapped adds to nRetCntV and uses no id.
                        If bZzv_Cnv6AaxOld(oRdrOld, oAaxV6) = True Then
                            jIdzNew = jIdzNew + 1
                            '/ insert文の実行
                            If bZzv_CnvAaxNew(oConNew, oCmdNew, oAaxV6, jIdzNew.ToString) = False Then
                                nRetCntV = nRetCntV + 1
                            End If
                        Else
                            nRetCntV = nRetCntV + 1
                        End If
                    End While
                    .Close()
                End With

                '/ 開放
                .Dispose()
                oConNew.Dispose()
            End With

            b0Dmy = bMdb_Close(oConOld, 0, "")
            b0Dmy = bMdb_Close(oConNew, 0, "")

        Catch ex As Exception
            ' Rows committed before an exception stay in the new file.
            GoTo eZzv_Cnv6Aax
        End Try

        '// 終了
        bZzv_Cnv6Aax = True

eZzv_Cnv6Aax:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_Cnv6AaxOld(ByVal oRdr As System.Data.OleDb.OleDbDataReader _
                              , ByRef oRetAax As AaxStr _
                              ) As Boolean
        ' Maps one version-6 TblAax row into oRetAax. Most columns match version 5, with these
        ' differences: the date texts are rebuilt from the date codes, several spare and extra
        ' fields are read rather than fixed, and some columns have different names. Any missing or
        ' unconvertible column makes it return False.
        bZzv_Cnv6AaxOld = False

        Try
            oRetAax.qStr01 = q_RplApoDQ(CType(oRdr.Item("qStr01"), String)).TrimEnd
            oRetAax.qStr02 = q_RplApoDQ(CType(oRdr.Item("qStr02"), String)).TrimEnd
            oRetAax.qStr03 = q_RplApoDQ(CType(oRdr.Item("qStr03"), String)).TrimEnd
            oRetAax.qStr04 = q_RplApoDQ(CType(oRdr.Item("qStr04"), String)).TrimEnd
            oRetAax.qStr05 = q_RplApoDQ(CType(oRdr.Item("qStr05"), String)).TrimEnd
            oRetAax.qStr06 = q_RplApoDQ(CType(oRdr.Item("qStr06"), String)).TrimEnd
            oRetAax.qStr07 = q_RplApoDQ(CType(oRdr.Item("qStr07"), String)).TrimEnd
            oRetAax.qStr08 = q_RplApoDQ(CType(oRdr.Item("qStr08"), String)).TrimEnd
            oRetAax.qStr09 = q_RplApoDQ(CType(oRdr.Item("qStr09"), String)).TrimEnd
            oRetAax.qStr10 = q_RplApoDQ(CType(oRdr.Item("qStr10"), String)).TrimEnd
            oRetAax.qStr11 = q_RplApoDQ(CType(oRdr.Item("qStr11"), String)).TrimEnd
            oRetAax.qStr12 = q_RplApoDQ(CType(oRdr.Item("qStr12"), String)).TrimEnd
            oRetAax.qStr13 = q_RplApoDQ(CType(oRdr.Item("qStr13"), String)).TrimEnd
            oRetAax.qStr14 = q_RplApoDQ(CType(oRdr.Item("qStr14"), String)).TrimEnd
            oRetAax.qStr15 = q_RplApoDQ(CType(oRdr.Item("qStr15"), String)).TrimEnd
            oRetAax.qStr16 = q_RplApoDQ(CType(oRdr.Item("qStr16"), String)).TrimEnd
            oRetAax.qStr17 = q_RplApoDQ(CType(oRdr.Item("qStr17"), String)).TrimEnd
            oRetAax.qStr18 = q_RplApoDQ(CType(oRdr.Item("qStr18"), String)).TrimEnd
            oRetAax.qStr19 = q_RplApoDQ(CType(oRdr.Item("qStr19"), String)).TrimEnd
            oRetAax.qStr20 = q_RplApoDQ(CType(oRdr.Item("qStr20"), String)).TrimEnd
            oRetAax.qStr21 = q_RplApoDQ(CType(oRdr.Item("qStr21"), String)).TrimEnd
            oRetAax.qStr22 = q_RplApoDQ(CType(oRdr.Item("qStr22"), String)).TrimEnd
            oRetAax.qStr23 = q_RplApoDQ(CType(oRdr.Item("qStr23"), String)).TrimEnd
            oRetAax.qStr24 = q_RplApoDQ(CType(oRdr.Item("qStr24"), String)).TrimEnd
            oRetAax.qStr25 = q_RplApoDQ(CType(oRdr.Item("qStr25"), String)).TrimEnd
            oRetAax.qStr26 = q_RplApoDQ(CType(oRdr.Item("qStr26"), String)).TrimEnd
            oRetAax.qStr27 = q_RplApoDQ(CType(oRdr.Item("qStr27"), String)).TrimEnd
            oRetAax.qStr28 = q_RplApoDQ(CType(oRdr.Item("qStr28"), String)).TrimEnd
            oRetAax.qStr29 = q_RplApoDQ(CType(oRdr.Item("qStr29"), String)).TrimEnd
            oRetAax.qStr30 = q_RplApoDQ(CType(oRdr.Item("qStr30"), String)).TrimEnd
            oRetAax.qStr31 = q_RplApoDQ(CType(oRdr.Item("qStr31"), String)).TrimEnd
            oRetAax.qStr32 = q_RplApoDQ(CType(oRdr.Item("qStr32"), String)).TrimEnd
            oRetAax.qStr33 = q_RplApoDQ(CType(oRdr.Item("qStr33"), String)).TrimEnd
            oRetAax.qStr34 = q_RplApoDQ(CType(oRdr.Item("qStr34"), String)).TrimEnd
            oRetAax.qStr35 = q_RplApoDQ(CType(oRdr.Item("qStr35"), String)).TrimEnd
            oRetAax.qStr36 = q_RplApoDQ(CType(oRdr.Item("qStr36"), String)).TrimEnd
            oRetAax.qClpStr = q_RplApoDQ(CType(oRdr.Item("qClpStr"), String)).TrimEnd

            oRetAax.qStrX = ""

            oRetAax.DateCode01 = CType(oRdr.Item("nDte01"), Integer)
            oRetAax.DateCode02 = CType(oRdr.Item("nDte02"), Integer)
            oRetAax.DateCode03 = CType(oRdr.Item("nDte03"), Integer)
            oRetAax.DateCode04 = CType(oRdr.Item("nDte04"), Integer)
            oRetAax.DateCode05 = CType(oRdr.Item("nDte05"), Integer)
            oRetAax.DateCode06 = CType(oRdr.Item("nDte06"), Integer)
            oRetAax.DateCode07 = CType(oRdr.Item("nDte07"), Integer)
            oRetAax.DateCode08 = CType(oRdr.Item("nDte08"), Integer)
            oRetAax.DateCode09 = CType(oRdr.Item("nDte09"), Integer)
            oRetAax.DateCode10 = CType(oRdr.Item("nDte10"), Integer)
            oRetAax.DateCode11 = CType(oRdr.Item("nDte11"), Integer)
            oRetAax.DateCode12 = CType(oRdr.Item("nDte12"), Integer)
            ' Each date text is recomputed with q_Dte(code, False, 11) from the code just read,
            ' instead of being taken from a text column.
            oRetAax.DateText01 = q_Dte(oRetAax.DateCode01, False, 11)
            oRetAax.DateText02 = q_Dte(oRetAax.DateCode02, False, 11)
            oRetAax.DateText03 = q_Dte(oRetAax.DateCode03, False, 11)
            oRetAax.DateText04 = q_Dte(oRetAax.DateCode04, False, 11)
            oRetAax.DateText05 = q_Dte(oRetAax.DateCode05, False, 11)
            oRetAax.DateText06 = q_Dte(oRetAax.DateCode06, False, 11)
            oRetAax.DateText07 = q_Dte(oRetAax.DateCode07, False, 11)
            oRetAax.DateText08 = q_Dte(oRetAax.DateCode08, False, 11)
            oRetAax.DateText09 = q_Dte(oRetAax.DateCode09, False, 11)
            oRetAax.DateText10 = q_Dte(oRetAax.DateCode10, False, 11)
            oRetAax.DateText11 = q_Dte(oRetAax.DateCode11, False, 11)
            oRetAax.DateText12 = q_Dte(oRetAax.DateCode12, False, 11)
            oRetAax.ClipboardDate = q_RplApoDQ(CType(oRdr.Item("qClpDte"), String)).TrimEnd

            oRetAax.DateSpare = ""

            oRetAax.dNum01 = CType(oRdr.Item("dNum01"), Double)
            oRetAax.dNum02 = CType(oRdr.Item("dNum02"), Double)
            oRetAax.dNum03 = CType(oRdr.Item("dNum03"), Double)
            oRetAax.dNum04 = CType(oRdr.Item("dNum04"), Double)
            oRetAax.dNum05 = CType(oRdr.Item("dNum05"), Double)
            oRetAax.dNum06 = CType(oRdr.Item("dNum06"), Double)
            oRetAax.dNum07 = CType(oRdr.Item("dNum07"), Double)
            oRetAax.dNum08 = CType(oRdr.Item("dNum08"), Double)
            oRetAax.dNum09 = CType(oRdr.Item("dNum09"), Double)
            oRetAax.dNum10 = CType(oRdr.Item("dNum10"), Double)
            oRetAax.dNum11 = CType(oRdr.Item("dNum11"), Double)
            oRetAax.dNum12 = CType(oRdr.Item("dNum12"), Double)
            oRetAax.ClipboardAmount = q_RplApoDQ(CType(oRdr.Item("qClpNum"), String)).TrimEnd

            oRetAax.AmountSpare = ""

            oRetAax.CheckFlag01 = CType(oRdr.Item("bChk01"), Boolean)
            oRetAax.CheckFlag02 = CType(oRdr.Item("bChk02"), Boolean)
            oRetAax.CheckFlag03 = CType(oRdr.Item("bChk03"), Boolean)
            oRetAax.CheckFlag04 = CType(oRdr.Item("bChk04"), Boolean)
            oRetAax.CheckFlag05 = CType(oRdr.Item("bChk05"), Boolean)
            oRetAax.CheckFlag06 = CType(oRdr.Item("bChk06"), Boolean)
            oRetAax.CheckFlag07 = CType(oRdr.Item("bChk07"), Boolean)
            oRetAax.CheckFlag08 = CType(oRdr.Item("bChk08"), Boolean)
            oRetAax.CheckFlag09 = CType(oRdr.Item("bChk09"), Boolean)
            oRetAax.CheckFlag10 = CType(oRdr.Item("bChk10"), Boolean)
            oRetAax.CheckFlag11 = CType(oRdr.Item("bChk11"), Boolean)
            oRetAax.CheckFlag12 = CType(oRdr.Item("bChk12"), Boolean)
            oRetAax.ClipboardCheck = q_RplApoDQ(CType(oRdr.Item("qClpChk"), String)).TrimEnd

            oRetAax.CheckSpare = ""

            ' In version 6 the two other clipboards come from qClpObo1 and qClpObo2.
            oRetAax.ClipboardOther1 = q_RplApoDQ(CType(oRdr.Item("qClpObo1"), String)).TrimEnd
            oRetAax.ClipboardOther2 = q_RplApoDQ(CType(oRdr.Item("qClpObo2"), String)).TrimEnd

            ' OtherSpare and ExpandSpare are read here, but qZzv_SetSqlAax writes literal '' to
            ' the qOboX and qXpdX columns, so these values are not stored.
            oRetAax.OtherSpare = q_RplApoDQ(CType(oRdr.Item("qOboX"), String)).TrimEnd

            oRetAax.nXpdRowS = CType(oRdr.Item("nXpdRowS"), Integer)
            oRetAax.qClpXpdStr = q_RplApoDQ(CType(oRdr.Item("qClpXpdStr"), String)).TrimEnd
            oRetAax.ClipboardExpandDate = q_RplApoDQ(CType(oRdr.Item("qClpXpdDte"), String)).TrimEnd
            oRetAax.ClipboardExpandAmount = q_RplApoDQ(CType(oRdr.Item("qClpXpdNum"), String)).TrimEnd
            oRetAax.ClipboardExpandCheck = q_RplApoDQ(CType(oRdr.Item("qClpXpdChk"), String)).TrimEnd

            oRetAax.ExpandSpare = q_RplApoDQ(CType(oRdr.Item("qXpdX"), String)).TrimEnd

            oRetAax.AabSpare = ""

            oRetAax.nAahRowS = CType(oRdr.Item("nAahRowS"), Integer)
            oRetAax.AahCheckCount = CType(oRdr.Item("nAahChkS"), Integer)
            oRetAax.nAahDteLast = CType(oRdr.Item("nAahDteLast"), Integer)
            ' This text is taken as it is, without q_RplApoDQ or TrimEnd.
            oRetAax.qAahDteLast = CType(oRdr.Item("qAahDteLast"), String)
            oRetAax.dAahSum = CType(oRdr.Item("dAahSum"), Double)

            oRetAax.ClipboardAahCheck = q_RplApoDQ(CType(oRdr.Item("qClpAahChk"), String)).TrimEnd
            oRetAax.ClipboardAahDate = q_RplApoDQ(CType(oRdr.Item("qClpAahDte"), String)).TrimEnd
            oRetAax.qClpAahStr1 = q_RplApoDQ(CType(oRdr.Item("qClpAahStr1"), String)).TrimEnd
            oRetAax.qClpAahStr2 = q_RplApoDQ(CType(oRdr.Item("qClpAahStr2"), String)).TrimEnd
            oRetAax.qClpAahStr3 = q_RplApoDQ(CType(oRdr.Item("qClpAahStr3"), String)).TrimEnd
            oRetAax.qClpAahStr4 = q_RplApoDQ(CType(oRdr.Item("qClpAahStr4"), String)).TrimEnd
            ' In version 6 the amount and total texts come from qClpAahNum and qClpAahSum.
            oRetAax.ClipboardAahAmount = q_RplApoDQ(CType(oRdr.Item("qClpAahNum"), String)).TrimEnd
            oRetAax.ClipboardAahTotal = q_RplApoDQ(CType(oRdr.Item("qClpAahSum"), String)).TrimEnd

            oRetAax.ClipboardAahSpare = ""
            oRetAax.AahSpare = ""

            ' Version 6 supplies the extra flag, code and decimal, which version 5 fills with
            ' False and zero.
            oRetAax.ExtraFlag = CType(oRdr.Item("bExtX"), Boolean)
            oRetAax.ExtraCode = CType(oRdr.Item("nExtX"), Integer)
            oRetAax.ExtraDecimal = CType(oRdr.Item("jExtX"), Decimal)
            oRetAax.ExtraText = q_RplApoDQ(CType(oRdr.Item("qExt"), String)).TrimEnd
            oRetAax.ExtraSpare = q_RplApoDQ(CType(oRdr.Item("qExtX"), String)).TrimEnd

            oRetAax.UpdateDate = CType(oRdr.Item("nUpdDte"), Integer)
            oRetAax.UpdateTime = CType(oRdr.Item("nUpdTme"), Integer)
            ' The update date text is read from qUpdDte rather than derived from UpdateDate.
            oRetAax.UpdateDateText = q_RplApoDQ(CType(oRdr.Item("qUpdDte"), String)).TrimEnd

        Catch ex As Exception
            GoTo eZzv_Cnv6AaxOld
        End Try

        '/ 終了
        bZzv_Cnv6AaxOld = True

eZzv_Cnv6AaxOld:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_Cnv6Hed(ByVal qFilOld As String) As Boolean
        ' Builds the settings header from the version-6 TblHed row (qIdz = z2Idz, nCla = 1).
        ' Version 6 keeps each setting in its own column, so fields are copied one to one without
        ' splitting or defaults. If no row is found, a fresh HedStr is saved as it is; an
        ' exception returns False without saving.
        bZzv_Cnv6Hed = False

        '// 変換元テーブル名の定義
        Dim qTblOld As String = "TblHed"

        '// 変換元テーブルの定義
        Dim qSELECT_TblHed As String
        qSELECT_TblHed = "SELECT * FROM " + qTblOld + " WHERE [qIdz]='" + z2Idz + "' AND [nCla]=1;"

        '// 新データ格納用バッファの定義
        Dim oHed As New HedStr

        Try
            Dim oCon As New System.Data.OleDb.OleDbConnection
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            Dim oRdr As System.Data.OleDb.OleDbDataReader = Nothing

            '// 読込み元DBオープン
            If bMdb_Open(oCon, qFilOld, z2PwdMdb6, 0, "") = False Then GoTo eZzv_Cnv6Hed

            '// 読み込み設定
            With oCmd
                .Connection = oCon
                .CommandText = qSELECT_TblHed
                .CommandType = System.Data.CommandType.Text

                '// 読み込み実行
                oRdr = .ExecuteReader

                ' Only the first matching row is used, and strings are copied without q_RplApoDQ
                ' or TrimEnd.
                If CType(oRdr, System.Data.OleDb.OleDbDataReader).Read Then
                    oHed.qClpStrUse = CType(oRdr.Item("qClpStrUse"), String)
                    oHed.qClpStrNme = CType(oRdr.Item("qClpStrNme"), String)
                    oHed.qClpStrIme = CType(oRdr.Item("qClpStrIme"), String)
                    oHed.qClpDteUse = CType(oRdr.Item("qClpDteUse"), String)
                    oHed.ClipboardDateName = CType(oRdr.Item("qClpDteNme"), String)
                    oHed.qClpNumUse = CType(oRdr.Item("qClpNumUse"), String)
                    oHed.ClipboardAmountName = CType(oRdr.Item("qClpNumNme"), String)
                    oHed.ClipboardAmountKeta = CType(oRdr.Item("qClpNumKta"), String)
                    oHed.ClipboardAmountComma = CType(oRdr.Item("qClpNumCma"), String)
                    oHed.qClpChkUse = CType(oRdr.Item("qClpChkUse"), String)
                    oHed.ClipboardCheckName = CType(oRdr.Item("qClpChkNme"), String)

                    oHed.bUseHstRowS = CType(oRdr.Item("bUseHstRowS"), Boolean)
                    oHed.bUseHstChkS = CType(oRdr.Item("bUseHstChkS"), Boolean)
                    oHed.bUseHstDteLast = CType(oRdr.Item("bUseHstDteLast"), Boolean)
                    oHed.bUseHstSum = CType(oRdr.Item("bUseHstSum"), Boolean)
                    oHed.qHstRowS = CType(oRdr.Item("qHstRowS"), String)
                    oHed.HistoryCheckCount = CType(oRdr.Item("qHstChkS"), String)
                    oHed.qHstDteLast = CType(oRdr.Item("qHstDteLast"), String)
                    oHed.qHstSum = CType(oRdr.Item("qHstSum"), String)

                    oHed.bUseUpd = CType(oRdr.Item("bUseUpd"), Boolean)
                    oHed.UpdateText = CType(oRdr.Item("qUpd"), String)

                    oHed.bUseAahChk = CType(oRdr.Item("bUseAahChk"), Boolean)
                    oHed.bUseAahDte = CType(oRdr.Item("bUseAahDte"), Boolean)
                    oHed.bUseAahStr1 = CType(oRdr.Item("bUseAahStr1"), Boolean)
                    oHed.bUseAahStr2 = CType(oRdr.Item("bUseAahStr2"), Boolean)
                    oHed.bUseAahStr3 = CType(oRdr.Item("bUseAahStr3"), Boolean)
                    oHed.bUseAahStr4 = CType(oRdr.Item("bUseAahStr4"), Boolean)
                    oHed.bUseAahNum = CType(oRdr.Item("bUseAahNum"), Boolean)
                    oHed.bUseAahSum = CType(oRdr.Item("bUseAahSum"), Boolean)
                    oHed.AahCheck = CType(oRdr.Item("qAahChk"), String)
                    oHed.AahDate = CType(oRdr.Item("qAahDte"), String)
                    oHed.AahText1 = CType(oRdr.Item("qAahStr1"), String)
                    oHed.AahText2 = CType(oRdr.Item("qAahStr2"), String)
                    oHed.AahText3 = CType(oRdr.Item("qAahStr3"), String)
                    oHed.AahText4 = CType(oRdr.Item("qAahStr4"), String)
                    oHed.AahAmount = CType(oRdr.Item("qAahNum"), String)
                    oHed.AahTotalText = CType(oRdr.Item("qAahSum"), String)

                    oHed.bImeAahStr1 = CType(oRdr.Item("bImeAahStr1"), Boolean)
                    oHed.bImeAahStr2 = CType(oRdr.Item("bImeAahStr2"), Boolean)
                    oHed.bImeAahStr3 = CType(oRdr.Item("bImeAahStr3"), Boolean)
                    oHed.bImeAahStr4 = CType(oRdr.Item("bImeAahStr4"), Boolean)
                    oHed.KetaAahAmount = CType(oRdr.Item("nKtaAahNum"), Integer)
                    oHed.KetaAahTotal = CType(oRdr.Item("nKtaAahSum"), Integer)
                    oHed.CommaAahAmount = CType(oRdr.Item("bCmaAahNum"), Boolean)
                    oHed.CommaAahTotal = CType(oRdr.Item("bCmaAahSum"), Boolean)

                    oHed.bUseXpdRow = CType(oRdr.Item("bUseXpdRow"), Boolean)
                    oHed.bUseXpdStr = CType(oRdr.Item("bUseXpdStr"), Boolean)
                    oHed.bUseXpdDte = CType(oRdr.Item("bUseXpdDte"), Boolean)
                    oHed.bUseXpdNum = CType(oRdr.Item("bUseXpdNum"), Boolean)
                    oHed.bUseXpdChk = CType(oRdr.Item("bUseXpdChk"), Boolean)
                    oHed.qXpdStr = CType(oRdr.Item("qXpdStr"), String)
                    oHed.ExpandDate = CType(oRdr.Item("qXpdDte"), String)
                    oHed.ExpandAmount = CType(oRdr.Item("qXpdNum"), String)
                    oHed.ExpandCheck = CType(oRdr.Item("qXpdChk"), String)

                    oHed.bImeXpdStr = CType(oRdr.Item("bImeXpdStr"), Boolean)
                    oHed.nKtaXpdNum = CType(oRdr.Item("nKtaXpdNum"), Integer)
                    oHed.bCmaXpdNum = CType(oRdr.Item("bCmaXpdNum"), Boolean)

                    '/ 設定ファイルの項目名称
                    oHed.nHedNot = CType(oRdr.Item("nHedNot"), Integer)                         ' 参照コード
                    oHed.HeaderBarcode = CType(oRdr.Item("nHedBcd"), Integer)                   ' バーコード
                    oHed.HeaderZip1 = CType(oRdr.Item("nHedZipZ1"), Integer)                    ' 郵便番号_自宅
                    oHed.HeaderAddressZ1 = CType(oRdr.Item("nHedAdrZ1"), Integer)               ' 住所_自宅
                    oHed.HeaderAddress2 = CType(oRdr.Item("nHedAdr2"), Integer)                 ' 住所2_自宅
                    oHed.HeaderAddress3 = CType(oRdr.Item("nHedAdr3"), Integer)                 ' 住所3_自宅
                    oHed.HeaderZip2 = CType(oRdr.Item("nHedZipZ2"), Integer)                    ' 郵便番号_勤務先
                    oHed.HeaderAddressZ2 = CType(oRdr.Item("nHedAdrZ2"), Integer)               ' 住所_勤務先
                    oHed.HeaderName1 = CType(oRdr.Item("nHedNme1"), Integer)                    ' 氏名1
                    oHed.HeaderName2 = CType(oRdr.Item("nHedNme2"), Integer)                    ' 氏名2
                    oHed.HeaderName3 = CType(oRdr.Item("nHedNme3"), Integer)                    ' 氏名3
                    oHed.HeaderMail = CType(oRdr.Item("nHedMal"), Integer)                      ' メール
                    oHed.nHedUrl = CType(oRdr.Item("nHedUrl"), Integer)                         ' URL
                    oHed.HeaderTel = CType(oRdr.Item("nHedTel"), Integer)                       ' 電話
                    oHed.HeaderSchedule = CType(oRdr.Item("nHedSkd"), Integer)                  ' 誕生日
                    oHed.nHedAge = CType(oRdr.Item("nHedAge"), Integer)                         ' 年齢
                    oHed.nHedYearS = CType(oRdr.Item("nHedYearS"), Integer)                     ' 年度開始月

                    ' The update stamp is copied too; the version-5 path leaves it unset.
                    oHed.UpdateDate = CType(oRdr.Item("nUpdDte"), Integer)
                    oHed.UpdateTime = CType(oRdr.Item("nUpdTme"), Integer)
                End If

                CType(oRdr, System.Data.OleDb.OleDbDataReader).Close()
                .Dispose()
            End With

            If bMdb_Close(oCon, 0, "") = False Then GoTo eZzv_Cnv6Hed

        Catch ex As Exception
            GoTo eZzv_Cnv6Hed
        End Try

        '/ 構造体の書き込み
        CurrentHeader = oHed
        ' CurrentHeader is set before the save; True is returned only if the save succeeds.
        If RunSaveOperation("hed", CurrentHeader, Nothing) = True Then bZzv_Cnv6Hed = True
eZzv_Cnv6Hed:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_Cnv6Mas(ByVal qFilOld As String) As Boolean
        ' Converts the version-6 masters stored in TblMas. For each kind it reads classes 1 to 5,
        ' takes the first row of each, drops column 1 from every line, and joins the classes in
        ' MasterBuffer with a marker line between them. The buffer is saved once per kind. A
        ' failed save ends the function at once and returns False, so later kinds are not written.
        bZzv_Cnv6Mas = False

        Dim nCla As Integer = 0
        Dim nNum As Integer = 0
        Dim nCol As Integer = 0
        Dim nKnd As Integer = 0
        Dim nLine As Integer = 0
        Dim nRowS As Integer = 0
        Dim qSql As String = ""
        Dim qTblOld As String = "TblMas"

        '/ 一時保存用クリップボードの定義
        Dim qAryCol(0) As String
        Dim qAryRow(0) As String

        Try
            Dim oCon As New System.Data.OleDb.OleDbConnection
            Dim oCmd As New System.Data.OleDb.OleDbCommand
            Dim oRdr As System.Data.OleDb.OleDbDataReader = Nothing

            If bMdb_Open(oCon, qFilOld, z2PwdMdb6, 0, "") = False Then GoTo eZzv_Cnv6Mas
            With oCmd
                .Connection = oCon
                .CommandType = CommandType.Text

                ' The 1037-to-2001 jump limits the loop to kinds 1001–1036 and 2001–2004.
                For nKnd = 1001 To 2004
                    If nKnd = 1037 Then nKnd = 2001
                    ' Called for each kind so that every kind starts from a fresh MasterBuffer.
                    Call InitMasterData()

                    For nCla = 1 To 5
                        ' Both numbers come from loop counters, so the SQL text holds only digits.
                        qSql = _
                              "SELECT * FROM " & qTblOld & " WHERE [nKnd]=" & nKnd.ToString & " AND [nCla]=" & nCla.ToString & ";"
                        .CommandText = qSql
                        oRdr = .ExecuteReader

                        ' Only the first row for each kind and class is read; a class with no row
                        ' adds nothing.
                        If CType(oRdr, System.Data.OleDb.OleDbDataReader).Read Then
                            With MasterBuffer
                                .Kind = nKnd
                                ' The marker goes in only when earlier classes already added text.
                                ' For example, with classes 1 and 3 present, the result is class-1
                                ' lines, "▼旧クラス3", then class-3 lines, and nRowS is the class-1
                                ' count + 1 + the class-3 count.
                                If .Clipboard <> "" Then
                                    .Clipboard += "▼旧クラス" + nCla.ToString + vbCrLf
                                    .nRowS += 1
                                End If

                                '/ クリップボードから行数を取得
                                Call a_ClpAryRow(CType(oRdr.Item("qClp"), String), nRowS, qAryRow)

                                For nLine = 1 To nRowS

                                    '/ 列単位の取得
                                    Call a_ClpAryCol(qAryRow(nLine), nCol, qAryCol)

                                    ' Columns from the second onward are kept, each followed by a
                                    ' tab; the first column is dropped.
                                    For nNum = 2 To nCol
                                        .Clipboard = .Clipboard & qAryCol(nNum) & vbTab
                                    Next

                                    .Clipboard = .Clipboard & vbCrLf
                                Next

                                ' The row count grows by the number of source lines in this class.
                                .nRowS += nRowS
                            End With
                        End If

                        ' The reader is closed on every pass because the same command runs again
                        ' for the next class.
                        CType(oRdr, System.Data.OleDb.OleDbDataReader).Close()
                    Next

                    '/ マスタ有りの種別のみINSERT
                    If MasterBuffer.Kind <> 0 Then
                        '/ insert文の実行
                        If RunSaveOperation("mas", Nothing, Nothing) = False Then Exit Function
                    End If
                Next

                '// 開放
                .Dispose()
            End With

            ' A failed close returns False even though all the masters have been saved.
            If bMdb_Close(oCon, 0, "") = False Then GoTo eZzv_Cnv6Mas

        Catch ex As Exception
            GoTo eZzv_Cnv6Mas
        End Try

        '/ 終了
        bZzv_Cnv6Mas = True
eZzv_Cnv6Mas:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_CnvAaxNew(ByRef oCon As System.Data.OleDb.OleDbConnection _
                               , ByRef oCmd As System.Data.OleDb.OleDbCommand _
                               , ByRef oAax As AaxStr _
                               , ByVal qIdz As String _
                               ) As Boolean
        ' Inserts one AaxStr as a TblAax row in its own transaction on oCon. The shared command is
        ' reused for every row, so its parameters are cleared first. qZzv_SetSqlAax adds the
        ' parameters and returns the column and value lists. On any error the transaction is
        ' rolled back, and a failure of the rollback itself is ignored.
        bZzv_CnvAaxNew = False

        Dim qInsVal As String = ""
        Dim oTrn As OleDb.OleDbTransaction = Nothing
        Try
            With oCmd
                .Connection = oCon
                ' A transaction per row means one failed insert undoes only that row.
                oTrn = oCon.BeginTransaction()
                .Transaction = oTrn
                .CommandType = CommandType.Text
                ' Without clearing, the parameters of the previous row would still be attached and
                ' the placeholder count would no longer match.
                .Parameters.Clear()

                qInsVal = qZzv_SetSqlAax(qIdz, oAax, oCmd)
                ' The result looks like "INSERT INTO TblAax ([qIdz],[qStr01],…) VALUES
                ' (?,?,…,'',…);".
                .CommandText = "INSERT INTO " + "TblAax" + qInsVal + ";"

                .ExecuteNonQuery()
                ' The commit is reached only when the insert did not throw.
                oTrn.Commit()
            End With

        Catch ex As Exception
            GoTo Err_bZzv_CnvAaxNew
        End Try

        bZzv_CnvAaxNew = True

Err_bZzv_CnvAaxNew:
        Try
            ' If BeginTransaction itself failed, oTrn is Nothing and the Rollback call throws; the
            ' empty Catch absorbs that.
            If bZzv_CnvAaxNew = False Then oTrn.Rollback()
        Catch ex As Exception
        End Try
    End Function

    ' ============================================================================================================================
    Private Sub aZzv_Evr7Cpy(ByVal qFolOld As String, ByRef nRetCntO As Integer, ByRef nRetCntX As Integer, ByRef nRetCntV As Integer)
        ' Evr7Cpy route: the same group-list, file-copy and count steps as aZzv_Cnv7Ref, but
        ' reading directly from qFolOld, so the work folder is neither filled nor emptied.
        Dim nGrp As Integer = 0
        Dim qPthGrp As String = ""
        Dim qPthFil As String = ""

        '/ ワークにコピーしたグループファイルの移行処理
        qPthFil = q_AddYen(qFolOld) + "kob7x.grp"
        ' The group list is read from the old folder rather than from a work copy.
        Call aZzv_Grp(qPthFil, o0App.qFolDatE, nRetCntO, nRetCntX)

        '/ その他のファイルは、チェックして、コピー
        For nGrp = -1 To o1Max.GroupLimit
            ' Index -1 is the template and 0 upward are kob7x000.mdb and the group files; each
            ' copy counts one success or failure, including when the source file does not exist.
            If nGrp = -1 Then
                qPthFil = q_AddYen(qFolOld) + "kob7xtpl.mdb"
            Else
                qPthFil = q_AddYen(qFolOld) + "kob7x" + q_StrRit((nGrp + 1000).ToString, 3, 0) + ".mdb"
            End If

            ' The target name comes from GetFileName("bas", nGrp), the same mapping the other
            ' version-7 routes use.
            qPthGrp = q_AddYen(o0App.qFolDatE) + GetFileName("bas", nGrp)
            If b_FilCpy(True, qPthFil, qPthGrp, 0, "") = True Then
                nRetCntO = nRetCntO + 1         '/ ○コンバージョン成功数
            Else
                nRetCntX = nRetCntX + 1         '/ ×コンバージョン失敗数
            End If
        Next

        '/ グループファイルの本数を出力
        If bZzv_GrpFilNum(q_AddYen(o0App.qFolDatE)) = True Then
            ' Counts are written for the files just copied into the data folder.
            nRetCntO = nRetCntO + 1         '○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1         '×コンバージョン失敗数
        End If
    End Sub

    ' ============================================================================================================================
    Private Sub aZzv_Grp(ByRef qPthFil As String _
                              , ByRef qFol As String _
                              , ByRef nRetCntO As Integer _
                              , ByRef nRetCntX As Integer _
                              )
        ' Same conversion as aZzv_Cnv6Grp, used by every version-7 route. It keeps column 3 of
        ' each row of the grp text, writes the lines to GetFileName("bas", -21) in qFol, and adds
        ' one success or one failure.
        Dim bRetFil As Boolean = False
        Dim nCol As Integer = 0
        Dim nRow As Integer = 0
        Dim nRowS As Integer = 0
        Dim qClp As String = ""
        Dim qChkTmp As String = ""
        Dim qPthGrx As String = q_AddYen(qFol) + GetFileName("bas", -21)
        Dim qAryCol(0) As String
        Dim qAryRow(0) As String

        If b_FilDioI(qPthFil, qClp, 0, "") = True Then
            '/ grxファイルの行数チェック
            Call a_ClpAryRow(qClp, nRowS, qAryRow)

            qClp = ""
            For nRow = 1 To nRowS
                qChkTmp = ""
                Call a_ClpAryCol(qAryRow(nRow), nCol, qAryCol)
                ' Rows with fewer than three columns write an empty line so that row positions are
                ' kept.
                If 3 <= nCol Then qChkTmp = qAryCol(3)
                qClp = qClp & qChkTmp & vbCrLf
            Next

            If b_FilDioO(qPthGrx, qClp, 0, "") = True Then
                bRetFil = True
            End If
        End If

        If bRetFil = True Then                      '/ 成功した場合
            nRetCntO = nRetCntO + 1                 '/ ○コンバージョン成功数
        Else
            nRetCntX = nRetCntX + 1                 '/ ×コンバージョン失敗数
        End If
    End Sub

    ' ============================================================================================================================
    Private Function bZzv_Kob6Exp() As Boolean
        ' Finds the kob6x archives in the work folder and expands them there with z2PwdMdb6. Each
        ' of the two steps has its own retry loop: Continue While repeats only the step that
        ' failed when the user chooses retry, and any other answer returns False.
        bZzv_Kob6Exp = False

        Dim nErr As Integer = 0
        Dim nFil As Integer = 0
        Dim qPthGrp As String = ""
        Dim qAryBack(0) As String

        ' The pattern is joined to qFolTmp without q_AddYen, so qFolTmp is expected to end with a
        ' path separator already.
        While True
            '/ ZIPファイルの検索
            If b_Dir3(o0App.qFolTmp + "kob6x*.*", nFil, qAryBack, nErr, qPthGrp) = False Then
                ' Retry repeats only the search; declining returns False.
                If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qPthGrp) = True Then Continue While
                GoTo eZzv_Kob6Exp
            End If
            Exit While
        End While

        While True
            '/ ZIPファイルの解凍
            If bXc1_ZipFilExp(nFil, qAryBack, o0App.qFolTmp, z2PwdMdb6, nErr, qPthGrp) = False Then
                ' Retry repeats only the expansion, using the file list found above.
                If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qPthGrp) = True Then Continue While
                GoTo eZzv_Kob6Exp
            End If
            Exit While
        End While

        ' Reached only when both steps succeeded.
        bZzv_Kob6Exp = True
eZzv_Kob6Exp:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_Kob7Exp() As Boolean
        ' Version-7 counterpart of bZzv_Kob6Exp: it searches kob7x* files in the work folder and
        ' expands them with the version-7 password, with the same per-step retry loops.
        bZzv_Kob7Exp = False

        Dim nErr As Integer = 0
        Dim nFil As Integer = 0
        Dim qPthGrp As String = ""
        Dim qAryBack(0) As String

        While True
            '/ ZIPファイルの検索
            If b_Dir3(o0App.qFolTmp + "kob7x*.*", nFil, qAryBack, nErr, qPthGrp) = False Then
                ' Declining the retry returns False, and the caller counts one failure.
                If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qPthGrp) = True Then Continue While
                GoTo eZzv_Kob7Exp
            End If
            Exit While
        End While

        While True
            '/ ZIPファイルの解凍
            If bXc1_ZipFilExp(nFil, qAryBack, o0App.qFolTmp, "<MDB7_PASSWORD>", nErr, qPthGrp) = False Then
                If MessageBoxHelper.b_ErrRetry(nErr, "ファイルエラー", qPthGrp) = True Then Continue While
                ' Retry repeats only the expansion step.
                GoTo eZzv_Kob7Exp
            End If
            Exit While
        End While

        ' Reached only when both the search and the expansion succeeded.
        bZzv_Kob7Exp = True
eZzv_Kob7Exp:
    End Function

    ' ============================================================================================================================
    Private Function bZzv_GrpFilNum(ByVal qFol As String) As Boolean
        ' Writes, for each group 1 to 30 whose database exists in qFol, the row count of its
        ' TblAax as text into that group's grx file. Groups without a file are skipped. A failed
        ' open or write sets bErr and moves on to the next group, while an exception ends the
        ' loop. The function returns True only if nothing set bErr. qFol must end with a
        ' separator, which callers provide through q_AddYen.
        Dim bErr As Boolean = False
        Dim bRetDir As Boolean = False
        Dim nErr As Integer = 0
        Dim nCnt As Integer = 0
        Dim nGrp As Integer = 0
        Dim qClp As String = ""
        Dim qGrx As String = ""
        Dim qPthFil As String = ""
        Dim qSql As String = ""
        ' The group count is fixed at 30 here, independent of the o1Max.GroupLimit used by the copy
        ' loops.
        Dim nAaxV7 As Integer = 30

        Try
            ' The same count query is used for every group.
            qSql = "SELECT COUNT([qIdz]) FROM TblAax"
            Dim oCon As New System.Data.OleDb.OleDbConnection   'オブジェクトの定義
            Dim oCmd As New System.Data.OleDb.OleDbCommand      'オブジェクトの定義

            ' The grx file name comes from the same GetFileName index as the database, so group
            ' n's count lands in group n's grx file.
            For nGrp = 1 To nAaxV7
                qPthFil = qFol + AppHelpers.GetFileName("bas", nGrp)
                qGrx = qFol + AppHelpers.GetFileName("grx", nGrp)

                '/ 該当のグループファイルが存在している場合のみ処理を行う
                If b_Dir1(qPthFil, bRetDir, 0, "") = True Then
                    If bRetDir = True Then
                        If bMdb_Open(oCon, qPthFil, "<MDB7_PASSWORD>", nErr, qClp) = False Then bErr = True
                        With oCmd
                            .Connection = oCon
                            .CommandText = qSql
                            .CommandType = CommandType.Text
                        End With

                        ' For example, a group database holding 120 rows produces a grx file
                        ' containing "120".
                        nCnt = n_Cchg(oCmd.ExecuteScalar.ToString)
                        If b_FilDioO(qGrx, nCnt.ToString, nErr, qClp) = False Then bErr = True
                        oCmd.Dispose()
                        ' The connection is closed after each group so that the same object can
                        ' open the next file.
                        oCon.Close()
                    End If
                End If
            Next

            '/ 開放
            oCon.Dispose()
        Catch ex As Exception
            ' Any exception stops the remaining groups and marks the result as failed.
            bErr = True
        End Try

        bZzv_GrpFilNum = Not bErr
    End Function

    ' ============================================================================================================================
    Private Function qZzv_Cnv5MasClp(ByVal qFilMas As String _
                                    , Optional ByRef nRetErr As Integer = 0 _
                                    , Optional ByRef qRetErr As String = "" _
                                    ) As String
        ' Reads a version-5 master file as text and decodes it with q_PwdDec in mode 1. A decode
        ' problem reported through bChk gives nRetErr = -1 with a message, but the decoded text is
        ' still returned. A read exception gives Err's number and description and returns an empty
        ' string. bZzv_Cnv5Mas uses only the returned text.
        Dim bChk As Boolean = False
        Dim qRetTmp As String = ""

        Try
            ' StreamReader with only a path reads UTF-8 unless the file starts with a byte order
            ' mark for another encoding.
            Dim st As New System.IO.StreamReader(qFilMas)

            '/ 独自セキュリティかけてた関係で残します。
            qRetTmp = q_PwdDec(1, st.ReadToEnd(), bChk)
            st.Close()
            st.Dispose()
            st = Nothing

            ' bChk is set by q_PwdDec; True is treated as a decode error.
            If bChk = True Then
                nRetErr = -1
                qRetErr = "独自セキュリティエラーが発生しました。"
            End If

        Catch ex As Exception
            ' Err() is filled from the caught exception, so its number and description describe
            ' the read failure.
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
        End Try

        '/ 終了
        qZzv_Cnv5MasClp = qRetTmp
    End Function

    ' ============================================================================================================================
    Private Sub aZzv_AddPrm(ByVal oCmd As System.Data.OleDb.OleDbCommand, ByRef qValues As String, ByVal oVal As Object)
        ' Adds one positional parameter and its "?" placeholder. Nothing becomes "" so the
        ' parameter always has a value. The name is "@p" plus the current parameter count: right
        ' after @p0 the next is "@p1". OleDb matches "?" placeholders by position, so the order of
        ' calls must follow the column list.
        If oVal Is Nothing Then oVal = ""
        qValues += ",?"
        oCmd.Parameters.AddWithValue("@p" + oCmd.Parameters.Count.ToString, oVal)
    End Sub

    ' ============================================================================================================================
    Private Function qZzv_SetSqlAax(ByVal qIdz As String, ByRef oAax As AaxStr, ByVal oCmd As System.Data.OleDb.OleDbCommand) As String
        ' Builds the column list and value list of the TblAax INSERT in step, adding one parameter
        ' to oCmd for each value. Counted here: 117 parameters and 9 spare columns written as
        ' literal '', 126 columns in all. Each qItems entry must be followed by exactly one value,
        ' in the same order, or values land in the wrong columns.
        qZzv_SetSqlAax = ""

        Dim qItems As String = ""                        '/ フィールド名
        Dim qValues As String = ""                       '/ 入力情報

        qItems = "[qIdz]"
        qValues = "?"
        ' The id goes in as the first parameter, @p0; If turns a Nothing id into "".
        oCmd.Parameters.AddWithValue("@p0", If(qIdz, ""))

        qItems += ",[qStr01]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr01)
        qItems += ",[qStr02]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr02)
        qItems += ",[qStr03]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr03)
        qItems += ",[qStr04]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr04)
        qItems += ",[qStr05]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr05)
        qItems += ",[qStr06]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr06)
        qItems += ",[qStr07]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr07)
        qItems += ",[qStr08]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr08)
        qItems += ",[qStr09]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr09)
        qItems += ",[qStr10]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr10)
        qItems += ",[qStr11]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr11)
        qItems += ",[qStr12]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr12)
        qItems += ",[qStr13]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr13)
        qItems += ",[qStr14]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr14)
        qItems += ",[qStr15]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr15)
        qItems += ",[qStr16]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr16)
        qItems += ",[qStr17]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr17)
        qItems += ",[qStr18]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr18)
        qItems += ",[qStr19]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr19)
        qItems += ",[qStr20]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr20)
        qItems += ",[qStr21]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr21)
        qItems += ",[qStr22]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr22)
        qItems += ",[qStr23]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr23)
        qItems += ",[qStr24]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr24)
        qItems += ",[qStr25]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr25)
        qItems += ",[qStr26]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr26)
        qItems += ",[qStr27]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr27)
        qItems += ",[qStr28]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr28)
        qItems += ",[qStr29]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr29)
        qItems += ",[qStr30]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr30)
        qItems += ",[qStr31]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr31)
        qItems += ",[qStr32]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr32)
        qItems += ",[qStr33]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr33)
        qItems += ",[qStr34]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr34)
        qItems += ",[qStr35]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr35)
        qItems += ",[qStr36]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qStr36)
        qItems += ",[qClpStr]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qClpStr)

        ' Spare columns get a literal '' in the SQL instead of a parameter, so they add no entry
        ' to oCmd.Parameters.
        qItems += ",[qStrX]"
        qValues += ",''"

        qItems += ",[nDte01]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode01)
        qItems += ",[nDte02]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode02)
        qItems += ",[nDte03]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode03)
        qItems += ",[nDte04]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode04)
        qItems += ",[nDte05]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode05)
        qItems += ",[nDte06]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode06)
        qItems += ",[nDte07]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode07)
        qItems += ",[nDte08]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode08)
        qItems += ",[nDte09]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode09)
        qItems += ",[nDte10]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode10)
        qItems += ",[nDte11]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode11)
        qItems += ",[nDte12]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateCode12)
        qItems += ",[qDte01]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText01)
        qItems += ",[qDte02]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText02)
        qItems += ",[qDte03]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText03)
        qItems += ",[qDte04]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText04)
        qItems += ",[qDte05]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText05)
        qItems += ",[qDte06]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText06)
        qItems += ",[qDte07]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText07)
        qItems += ",[qDte08]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText08)
        qItems += ",[qDte09]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText09)
        qItems += ",[qDte10]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText10)
        qItems += ",[qDte11]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText11)
        qItems += ",[qDte12]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.DateText12)
        qItems += ",[qClpDte]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardDate)

        ' The struct's DateSpare is not used; this column always gets ''.
        qItems += ",[qDteX]"
        qValues += ",''"

        qItems += ",[dNum01]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum01)
        qItems += ",[dNum02]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum02)
        qItems += ",[dNum03]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum03)
        qItems += ",[dNum04]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum04)
        qItems += ",[dNum05]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum05)
        qItems += ",[dNum06]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum06)
        qItems += ",[dNum07]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum07)
        qItems += ",[dNum08]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum08)
        qItems += ",[dNum09]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum09)
        qItems += ",[dNum10]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum10)
        qItems += ",[dNum11]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum11)
        qItems += ",[dNum12]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dNum12)
        qItems += ",[qClpNum]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardAmount)

        ' Likewise AmountSpare is not written; this column gets ''.
        qItems += ",[qNumX]"
        qValues += ",''"

        qItems += ",[bChk01]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag01)
        qItems += ",[bChk02]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag02)
        qItems += ",[bChk03]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag03)
        qItems += ",[bChk04]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag04)
        qItems += ",[bChk05]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag05)
        qItems += ",[bChk06]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag06)
        qItems += ",[bChk07]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag07)
        qItems += ",[bChk08]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag08)
        qItems += ",[bChk09]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag09)
        qItems += ",[bChk10]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag10)
        qItems += ",[bChk11]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag11)
        qItems += ",[bChk12]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.CheckFlag12)
        qItems += ",[qClpChk]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardCheck)

        ' CheckSpare is not written; the column gets ''.
        qItems += ",[qChkX]"
        qValues += ",''"

        qItems += ",[qClpObo1]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardOther1)
        qItems += ",[qClpObo2]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardOther2)

        qItems += ",[qOboX]"
        qValues += ",''"

        qItems += ",[nXpdRowS]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.nXpdRowS)
        qItems += ",[qClpXpdStr]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qClpXpdStr)
        qItems += ",[qClpXpdDte]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardExpandDate)
        qItems += ",[qClpXpdNum]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardExpandAmount)
        qItems += ",[qClpXpdChk]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardExpandCheck)

        qItems += ",[qXpdX]"
        qValues += ",''"

        ' AabSpare has no column of its own here; qAabX gets ''.
        qItems += ",[qAabX]"
        qValues += ",''"

        qItems += ",[nAahRowS]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.nAahRowS)
        qItems += ",[nAahChkS]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.AahCheckCount)
        qItems += ",[nAahDteLast]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.nAahDteLast)
        qItems += ",[qAahDteLast]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qAahDteLast)
        qItems += ",[dAahSum]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.dAahSum)

        qItems += ",[qClpAahChk]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardAahCheck)
        qItems += ",[qClpAahDte]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardAahDate)
        qItems += ",[qClpAahStr1]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qClpAahStr1)
        qItems += ",[qClpAahStr2]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qClpAahStr2)
        qItems += ",[qClpAahStr3]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qClpAahStr3)
        qItems += ",[qClpAahStr4]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.qClpAahStr4)
        qItems += ",[qClpAahNum]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardAahAmount)
        qItems += ",[qClpAahSum]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ClipboardAahTotal)

        ' Both history spare columns get '' regardless of ClipboardAahSpare and AahSpare.
        qItems += ",[qClpAahX]"
        qValues += ",''"
        qItems += ",[qAahX]"
        qValues += ",''"

        qItems += ",[bExtX]"
        ' These values are False and zero for version-5 rows and come from the source for
        ' version-6 rows.
        Call aZzv_AddPrm(oCmd, qValues, oAax.ExtraFlag)
        qItems += ",[nExtX]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ExtraCode)
        qItems += ",[jExtX]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ExtraDecimal)
        qItems += ",[qExt]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ExtraText)
        qItems += ",[qExtX]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.ExtraSpare)

        qItems += ",[nUpdDte]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.UpdateDate)
        qItems += ",[nUpdTme]"
        Call aZzv_AddPrm(oCmd, qValues, oAax.UpdateTime)
        qItems += ",[qUpdDte]"
        ' Last parameter. The returned text starts with a space and a parenthesis, so
        ' bZzv_CnvAaxNew can append it straight after the table name.
        Call aZzv_AddPrm(oCmd, qValues, oAax.UpdateDateText)

        '/ 戻り値の設定
        qZzv_SetSqlAax = " (" + qItems + ") VALUES (" + qValues + ")"
    End Function

End Module
