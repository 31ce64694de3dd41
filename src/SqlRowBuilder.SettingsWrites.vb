Imports System.Text
Imports C1.C1Report
Imports C1.Win.C1BarCode
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports GrapeCity.Win.Input
Imports System.IO

Partial Module SqlRowBuilder
        '*** 変数定義 ********************************************************************

        '****************************************************************************
        '*  プログラム初期設定クラス                                                    *
        '****************************************************************************
        Private Function SaveLocalSettings(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean
            ' The result stays False unless every line is written, so any exception below returns
            ' False with the error number and text in the ByRef parameters.
            SaveLocalSettings = False

            '** ローカル定数 **
            Dim qTrgPth As String = ""      '処理対象ファイルパス
            ' This is the same path LoadLocal reads from: the application folder, not the data
            ' folder that holds the database.
            qTrgPth = AppState.q_AppPth(True) & AppHelpers.GetFileName("bas", -23)

            '* 初期設定ファイル書込み *
            Try
                ' Passing False overwrites the whole file on each save. Shift_JIS matches the
                ' encoding LoadLocal uses, so Japanese folder paths come back unchanged.
                Dim o As New StreamWriter(qTrgPth, False, System.Text.Encoding.GetEncoding("shift_jis"))
                ' The file stores one value per line, and order is the only key. These 40 lines
                ' must stay in the same order as the 40 ReadLine calls in LoadLocal. Inserting or
                ' moving one line here shifts every later value into the wrong field on the next
                ' load. Boolean fields are written as True or False, which LoadLocal converts back
                ' when it assigns each line.
                o.WriteLine(LocalSettings.DialogFinished)      '印刷、エクスポート時にダイアログを表示しない
                o.WriteLine(LocalSettings.bCnfDel)      '削除時確認メッセージ表示
                o.WriteLine(LocalSettings.FolderDio)      '台帳フォルダー
                o.WriteLine(LocalSettings.FolderElement)      '申請書フォルダー
                o.WriteLine(LocalSettings.FolderElement2)     '書面提出フォルダー
                o.WriteLine(LocalSettings.ReportCopy)      '差込書式ファイルをコピーして使用する
                o.WriteLine(LocalSettings.bPaper)       '紙ベース（前回使用）
                o.WriteLine(LocalSettings.bPassive)     'パッシブ含む
                o.WriteLine(LocalSettings.ComboBackup)      '指定解除ボタンほか
                o.WriteLine(LocalSettings.SkyDatabaseA)    '権利者の件数（台帳）
                o.WriteLine(LocalSettings.SkyDatabaseB)    '権利者の件数（テンプレート）
                o.WriteLine(LocalSettings.SkyTemplateA)     'テンプレートに反映（大カテゴリー）
                o.WriteLine(LocalSettings.SkyTemplateB)     'テンプレートに反映（小カテゴリー）

                ' The clip widths are written as text and read back into their fields by implicit
                ' conversion in LoadLocal.
                o.WriteLine(LocalSettings.PrintStandby)      '閉じる時に確認
                o.WriteLine(LocalSettings.ClipboardAasWidth)    '登録申請クリップ幅
                o.WriteLine(LocalSettings.ClipboardAabWidth)    '登録住所（物件、土地）クリップ幅
                o.WriteLine(LocalSettings.ClipboardAahWidth)    '登録住所（物件、家屋）クリップ幅
                o.WriteLine(LocalSettings.ClipboardExpandWidth)    '一括削除クリップ幅
                o.WriteLine(LocalSettings.ClipboardMasterWidth)    '運用パターン選択クリップ幅
                o.WriteLine(LocalSettings.InputHeader)      '見出し
                o.WriteLine(LocalSettings.PrefectureKind)      '出力先
                o.WriteLine(LocalSettings.MasterFuzzy)      '曖昧検索
                o.WriteLine(LocalSettings.MasterLearn)      '抽出履歴の記録
                o.WriteLine(LocalSettings.bMasDel)      '削除データを表示
                o.WriteLine(LocalSettings.bExpHst)      '住所補正履歴
                o.WriteLine(LocalSettings.bExpUpd)      '更新対象外

                ' Each sort key line is paired with its order line. The three numbered keys come
                ' first, then the history key, matching the reader's sequence.
                o.WriteLine(LocalSettings.SortField1)     '第１キー
                o.WriteLine(LocalSettings.SortOrder1)     'プルダウン、昇順降順
                o.WriteLine(LocalSettings.SortField2)     '第２キー
                o.WriteLine(LocalSettings.SortOrder2)     'プルダウン、昇順降順
                o.WriteLine(LocalSettings.SortField3)     '第３キー
                o.WriteLine(LocalSettings.SortOrder3)     'プルダウン、昇順降順
                o.WriteLine(LocalSettings.SortFieldHistory)     '見出しキー
                o.WriteLine(LocalSettings.SortOrderHistory)     'プルダウン、昇順降順

                ' The zoom and fit-to-page lines are written whether the custom preview flag is on
                ' or off, so the line count stays fixed at 40.
                o.WriteLine(LocalSettings.PrintChange)      'このプリンターは複合機です
                o.WriteLine(LocalSettings.bPrnMono)     '白黒印刷する
                o.WriteLine(LocalSettings.bPrvCustom)       'プレビュー方法・カスタム
                    o.WriteLine(LocalSettings.dPrvZoom)     '○○％
                    o.WriteLine(LocalSettings.PreviewSmooth)      'ページに合わせる
                    o.WriteLine(LocalSettings.bPrvMono)     '白黒印刷する
                o.Close()
                o.Dispose()

            Catch ex As Exception
                ' Inside a Catch, Err reflects the caught exception, so its number and description
                ' go back to the caller.
                Dim objErr As ErrObject = Err()
                nRetErr = objErr.Number : qRetErr = objErr.Description
                objErr = Nothing
                Exit Function
            End Try
            ' True is reached only after Close, so a True result means the whole file was flushed.
            Return True

        End Function

#Region "●マスター"

        '****************************************************************************
        '*  マスター・処理                     　     　  		                    *
        '****************************************************************************

        '*************************************************************************************
        '*  マスター               　             　  		                             *
        '*************************************************************************************
        Private Function SaveMasterSettings(ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
            ' The result stays False until the commit and the connection close both succeed. The
            ' Exit_Function cleanup uses this flag to decide whether to roll back.
            SaveMasterSettings = False

            '** ローカル定数 **
            Dim qTrgPth As String = ""      '処理対象ファイルパス
            Dim qMaxSql As String = ""      'MAX（結果）

            ' This is the same database file that LoadMaster and LoadHeader read from the data
            ' folder.
            qTrgPth = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", 0)

            '* データーベースに反映 *
            Dim o1SavTrn As OleDb.OleDbTransaction = Nothing                                    ''トランザクション（一括処理用）
            ' The connection is created outside the Try so the cleanup after Exit_Function can
            ' close it on every path.
            Dim o1SavCnc As New OleDb.OleDbConnection       ''コネクション
            Try
                Dim o1SavCmd As New OleDb.OleDbCommand          ''コマンド

                '* データベース接続 *
                If AccessDbUtil.bMdb_Open(o1SavCnc, qTrgPth, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then GoTo Exit_Function

                '* トランザクション設定 *
                With o1SavCmd
                    '******************************
                    '  コマンドオブジェクトの設定
                    '******************************
                    '* ディクショナリー メインのSaveコマンドを作成 *
                    .Connection = o1SavCnc                                      'コネクション
                    ' The delete and the insert share one transaction, so a failed insert can be
                    ' rolled back and the old master rows for this kind stay in place.
                    o1SavTrn = o1SavCnc.BeginTransaction                        'トランザクション（一括処理用）
                    .Transaction = o1SavTrn
                    .CommandType = CommandType.Text                             'コマンドの種類

                    '******************************
                    '  DELETEコマンドの発行
                    '******************************

                    '* レコード削除 *
                    .CommandText = "DELETE FROM TblMas WHERE [nKnd]=" & MasterBuffer.Kind.ToString & ";"
                    ' Every row of the current MasterBuffer.Kind is removed first, so after commit
                    ' the table holds only the freshly built row for that kind. LoadMaster reads
                    ' rows with the same nKnd filter.
                    .ExecuteNonQuery()

                    '******************************
                    '  INSERTコマンドの発行
                    '******************************
                    '* レコード追加 *
                    qMaxSql = qZzf_SetSqlMas()
                    ' qZzf_SetSqlMas supplies the rest of the INSERT statement. Its text is
                    ' appended right after the table name with no separator.
                    .CommandText = "INSERT INTO TblMas" & qMaxSql & ";"
                    .ExecuteNonQuery()

                    '******************************
                    '  トランザクションの終結
                    '******************************

                    '* トランザクションのコミット *
                    o1SavTrn.Commit()
                    ' The command is disposed before the connection is closed. The committed data
                    ' does not depend on the close that follows.
                    .Dispose()

                    ' If the close fails, control jumps to cleanup with the flag still False.
                    If AccessDbUtil.bMdb_Close(o1SavCnc, nRetErr, qRetErr) = False Then GoTo Exit_Function
                End With
            Catch ex As Exception
                Dim objErr As ErrObject = Err()
                nRetErr = objErr.Number : qRetErr = objErr.Description
                objErr = Nothing
                GoTo Exit_Function
            End Try
            ' Success is set only when the commit and close have both completed without an
            ' exception.
            SaveMasterSettings = True

' Every path ends here: success, a failed open, a failed close and any exception.
Exit_Function:
            Try
                ' When the open failed, o1SavTrn is still Nothing. The With body then throws, and
                ' the empty Catch swallows it, so cleanup continues to the connection close.
                With o1SavTrn
                    '* トランザクションのロールバック *
                    If SaveMasterSettings = False Then .Rollback()         'エラー
                    .Dispose()
                    o1SavTrn = Nothing
                End With
            Catch ex As Exception

            End Try
            ' The connection is closed on every path, and errors from Close are ignored so they
            ' cannot replace the error already returned.
            Try
                '* コネクションのクローズ *
                o1SavCnc.Close()
            Catch ex As Exception

            End Try

        End Function

        '*************************************************************************************
        '*  登記申請（主）         　             　  		                             *
        '*************************************************************************************
        Private Function SaveParameters(ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
            ' The same False-until-done pattern as SaveMasterSettings. Exit_Function rolls back
            ' whenever this is still False.
            SaveParameters = False

            '** ローカル定数 **
            Dim qTrgPth As String = ""      '処理対象ファイルパス
            Dim qMaxSql As String = ""      'MAX（結果）

            ' This writes to the same data-folder database file as SaveMasterSettings.
            qTrgPth = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", 0)

            '* データーベースに反映 *
            Dim o1SavTrn As OleDb.OleDbTransaction = Nothing                                    ''トランザクション
            Dim o1SavCnc As New OleDb.OleDbConnection       ''コネクション
            Try
                Dim o1SavCmd As New OleDb.OleDbCommand          ''コマンド

                '* データベース接続 *
                If AccessDbUtil.bMdb_Open(o1SavCnc, qTrgPth, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then GoTo Exit_Function

                '* トランザクション設定 *
                With o1SavCmd
                    '******************************
                    '  コマンドオブジェクトの設定
                    '******************************
                    '* ディクショナリー メインのSaveコマンドを作成 *
                    .Connection = o1SavCnc                                      'コネクション
                    ' The delete and insert below run in one transaction, so the row with the
                    ' fixed key is replaced as a unit or not at all.
                    o1SavTrn = o1SavCnc.BeginTransaction                        'トランザクション
                    .Transaction = o1SavTrn
                    .CommandType = CommandType.Text                             'コマンドの種類

                    '* モデルテンプレートは事前に取得済みのため存在する *
                    qMaxSql = qZzf_SetSqlPrs()
                    Try
                        ' Only the row with the fixed key is removed. Its errors are ignored, so
                        ' the insert still runs when no row exists or the delete fails.
                        .CommandText = "DELETE FROM TblPrs WHERE [qIdz]='1000000000000000';"
                        .ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    ' A single row for the fixed key is inserted with the values from
                    ' qZzf_SetSqlPrs.
                    .CommandText = "INSERT INTO TblPrs" & qMaxSql & ";"
                    .ExecuteNonQuery()

                    '******************************
                    '  トランザクションの終結
                    '******************************

                    '* トランザクションのコミット *
                    o1SavTrn.Commit()
                    ' Clearing o1SavCmd here has no effect on the open connection, which
                    ' bMdb_Close releases next.
                    .Dispose() : o1SavCmd = Nothing

                    If AccessDbUtil.bMdb_Close(o1SavCnc, nRetErr, qRetErr) = False Then GoTo Exit_Function
                End With
            Catch ex As Exception
                Dim objErr As ErrObject = Err()
                nRetErr = objErr.Number : qRetErr = objErr.Description
                objErr = Nothing
                GoTo Exit_Function
            End Try
            ' Reached only after the commit and close, so the cleanup below skips the rollback.
            SaveParameters = True

Exit_Function:
            Try
                With o1SavTrn
                    '* トランザクションのロールバック *
                    If SaveParameters = False Then .Rollback()         'エラー
                    ' The transaction is disposed and cleared on every path, and errors are
                    ' swallowed as in the other save routines.
                    .Dispose() : o1SavTrn = Nothing
                End With
            Catch ex As Exception

            End Try
            Try
                '* コネクションのクローズ *
                o1SavCnc.Close()
            Catch ex As Exception

            End Try

        End Function

        '*************************************************************************************
        '*  テンプレート（主）   　             　  		                                 *
        '*************************************************************************************
        Private Function SaveTemplate(Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean
            ' The result stays False until the end. Exceptions set the ByRef error details, and
            ' Exit_Function rolls back.
            SaveTemplate = False

            '** ローカル定数 **
            Dim qTrgPth As String = ""      '処理対象ファイルパス
            Dim qMaxSql As String = ""      'MAX（結果）

            ' GetFileName is called with -1 here, so the template goes to a different database
            ' file than the master and parameter rows.
            qTrgPth = AppHelpers.GetDataFolder() & AppHelpers.GetFileName("bas", -1)

            '* データーベースに反映 *
            Dim o1SavTrn As OleDb.OleDbTransaction = Nothing                    ''トランザクション
            Dim o1SavCnc As New OleDb.OleDbConnection   ''コネクション
            Try
                Dim o1SavCmd As New OleDb.OleDbCommand      ''コマンド

                '* データベース接続 *
                If AccessDbUtil.bMdb_Open(o1SavCnc, qTrgPth, "YOUR_DB_PASSWORD", nRetErr, qRetErr) = False Then GoTo Exit_Function

                '* トランザクション設定 *
                With o1SavCmd
                    '******************************
                    '  コマンドオブジェクトの設定
                    '******************************
                    '* ディクショナリー メインのSaveコマンドを作成 *
                    .Connection = o1SavCnc                                      'コネクション
                    ' The delete and insert on TblAax share this transaction, so the template row
                    ' for the fixed key is replaced atomically.
                    o1SavTrn = o1SavCnc.BeginTransaction                        'トランザクション
                    .Transaction = o1SavTrn

                    '* レコード削除 *
                    '* モデルテンプレートは事前に取得済みのため存在する *
                    Try
                        ' An existing row for the fixed key is deleted first. Failures are ignored
                        ' so the insert below still runs.
                        .CommandText = "DELETE FROM TblAax WHERE [qIdz]='1000000000000000';"
                        .ExecuteNonQuery()
                    Catch ex As Exception

                    End Try

                    '※履歴は残さない*************************************************************************
                    CachedAaa1DialogFocus()
                    '**************************************************************************************
                    '* レコード追加 *
                    qMaxSql = qZzf_SetSqlTpl("1000000000000000")
                    ' Unlike the other two inserts, a space separates the table name from the text
                    ' returned by qZzf_SetSqlTpl for the fixed key.
                    .CommandText = "INSERT INTO TblAax " & qMaxSql & ";"

                    '******************************
                    '  コマンドの発行
                    '******************************
                    .CommandType = CommandType.Text                             'コマンドの種類

                    ' If the insert fails, the Catch sends control to Exit_Function, which rolls
                    ' back the earlier delete.
                    .ExecuteNonQuery()

                    '******************************
                    '  トランザクションの終結
                    '******************************

                    '* トランザクションのコミット *
                    o1SavTrn.Commit()
                    ' The command is released after the commit and before the connection is
                    ' closed.
                    .Dispose() : o1SavCmd = Nothing

                    If AccessDbUtil.bMdb_Close(o1SavCnc, nRetErr, qRetErr) = False Then GoTo Exit_Function
                End With
            Catch ex As Exception
                Dim objErr As ErrObject = Err()
                nRetErr = objErr.Number : qRetErr = objErr.Description
                objErr = Nothing
                GoTo Exit_Function
            End Try
            ' Success is recorded only after the commit and the close.
            SaveTemplate = True

Exit_Function:
            Try
                With o1SavTrn
                    '* トランザクションのロールバック *
                    If SaveTemplate = False Then .Rollback()         'エラー
                    ' The rollback runs only while SaveTemplate is False. The transaction is then
                    ' disposed, and errors here are ignored.
                    .Dispose() : o1SavTrn = Nothing
                End With
            Catch ex As Exception

            End Try
            ' The connection close is attempted on every path, and its errors are ignored.
            Try
                '* コネクションのクローズ *
                o1SavCnc.Close()
            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' SaveTemplate calls this between deleting the old template row and building the insert
        ''' text. It moves focus to DialogRouter.CachedAaa1Dialog.
        ''' </summary>
        Private Sub CachedAaa1DialogFocus()
            DialogRouter.CachedAaa1Dialog.Focus()
        End Sub

#End Region

    End Module
