Option Strict Off
Option Explicit On

''' <summary>
''' Each function here returns True on success and reports failures through the ByRef nRetErr and
''' qRetErr. Inside a Catch block these are copied from Err, which VB fills from the caught
''' exception. SQL text is built by joining the caller's table, column and condition strings as they
''' are, so callers supply complete, already quoted fragments.
''' </summary>
Module AccessDbUtil

    'データベースを操作する関数群


    Public Function bMdb_Close(ByRef oCon As OleDb.OleDbConnection, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'データベースを閉じる

        Dim bRet As Boolean = True

        Try

            ' Close runs before Dispose; if Close throws, Dispose is skipped and the function
            ' returns False with the error details.
            With oCon
                .Close()
                .Dispose()
            End With

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            bRet = False
        End Try

        bMdb_Close = bRet

    End Function

    ''' <summary>
    ''' Returns True both when the file is newly created and when it already exists, and bRetExi
    ''' tells the two apart. The same qPwd must later be passed to bMdb_Open to open the file.
    ''' </summary>
    Public Function CreateDatabaseFile(ByVal qFilDbx As String, ByVal qPwd As String, ByRef bRetExi As Boolean, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'データベースを作成する
        '　qPwd　＝　CStr(nDB_PASS)　＜－　これでデータベースはアクセス可能になる！
        '　bRetExi　＝　既存だったらTrue　※普通は再度作る必用はない！

        Dim bRet As Boolean = True

        Try

            ' An existing file is left untouched: Exit Try skips creation, bRet stays True and
            ' nRetErr and qRetErr are not written.
            If System.IO.File.Exists(qFilDbx) = True Then
                bRetExi = True
                Exit Try
            Else
                bRetExi = False
            End If

            Dim cat As New ADOX.Catalog

            cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;" &
                       "Data Source=" & qFilDbx & ";" &
                       "Jet OLEDB:Database Password=" & qPwd & ";" &
                       "Jet OLEDB:Engine Type=5")

        Catch ex As Exception

            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With

            bRet = False

            'db_Ａ作成ライブラリ分のパッチ
            Dim qWk As String = qRetErr
            ' The provider's "already exists" message is matched as exact text, so only that
            ' wording is turned back into success. Err.Clear resets Err, but nRetErr and qRetErr
            ' were already filled above, so the caller still receives that number and message
            ' together with a True result.
            Select Case qWk
                Case "データベースは既に存在しています。"
                    Err.Clear()
                    bRet = True
            End Select

        End Try

        CreateDatabaseFile = bRet

    End Function

    ''' <summary>
    ''' oCon must already be open, for example through bMdb_Open, because BeginTransaction is called
    ''' on it. qFld is inserted verbatim between the parentheses as the column definition list.
    ''' </summary>
    Public Function CreateTable(ByRef oCon As OleDb.OleDbConnection, ByVal qTbl As String, ByVal qFld As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'テーブルを作成する
        'qTbl　＝　TblApp
        'qFld　＝　qYb0_app & " TEXT(256),"
        '         qYb1_app & " TEXT(256),"
        '         qYb2_app & " MEMO,"
        '         qYb3_app & " TEXT(256)"

        Dim bRet As Boolean = True
        Dim oTrn As OleDb.OleDbTransaction = Nothing

        Try

            Dim oCmd As New OleDb.OleDbCommand()

            With oCmd
                .Connection = oCon
                .CommandText = "CREATE TABLE " & qTbl & " (" & qFld & ");"
                .CommandType = CommandType.Text
                ' The transaction is begun only after the command text is set, so if anything
                ' before this line throws, oTrn is still Nothing when the cleanup below runs.
                oTrn = oCon.BeginTransaction()
                .Transaction = oTrn
                .ExecuteNonQuery()
                oTrn.Commit()
                .Dispose()
            End With

            oCmd = Nothing

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            bRet = False
        End Try

        ' Cleanup runs after the Try for both outcomes: Rollback only when bRet is False, then
        ' Dispose. When oTrn is Nothing these calls throw NullReferenceException. Any error here,
        ' including a rollback of an already committed transaction, is swallowed, so the nRetErr
        ' and qRetErr from the Try stay intact.
        With oTrn
            Try
                If bRet = False Then .Rollback()
                .Dispose()
            Catch ex As Exception
            End Try
        End With
        oTrn = Nothing

        CreateTable = bRet

    End Function

    ''' <summary>
    ''' Every row matching qSch is removed by one DELETE inside its own transaction. qSch is
    ''' required, because the text after WHERE would otherwise be empty.
    ''' </summary>
    Public Function bMdb_Del(ByRef oCon As OleDb.OleDbConnection, ByVal qTbl As String, ByVal qSch As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'レコードを削除する
        'qTbl　＝　TblApp
        'qSch　＝　[qYb0_app]='" & qYb0_KEY & "'
        '　※[]は英数混在フィールド名を括る場合に必要！

        Dim bRet As Boolean = True
        Dim oTrn As OleDb.OleDbTransaction = Nothing

        Try

            Dim oCmd As New OleDb.OleDbCommand()

            With oCmd
                .Connection = oCon
                .CommandText = "DELETE FROM " & qTbl & " WHERE " & qSch & ";"
                .CommandType = CommandType.Text
                oTrn = oCon.BeginTransaction()
                .Transaction = oTrn
                .ExecuteNonQuery()
                oTrn.Commit()
                .Dispose()
            End With

            oCmd = Nothing

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            bRet = False
        End Try

        ' Same cleanup rule as in CreateTable: a failed delete is rolled back, and errors from the
        ' cleanup itself are ignored.
        With oTrn
            Try
                If bRet = False Then .Rollback()
                .Dispose()
            Catch ex As Exception
            End Try
        End With
        oTrn = Nothing

        bMdb_Del = bRet

    End Function

    ''' <summary>
    ''' On success, qRetIdz holds the decimal string of the first candidate for which bMdb_IdzChk
    ''' finds no row in column qFldIdz of qTbl. The function does not insert that row itself.
    ''' </summary>
    Public Function GenerateUniqueId(ByRef oCon As OleDb.OleDbConnection, ByVal qTbl As String, ByVal qFldIdz As String, ByRef qRetIdz As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'ユニークな絶対idの取得

        Dim bRet As Boolean = False
        Dim bUnq As Boolean = False
        Dim n As Integer = 0
        Dim j As Decimal = 0

        ' The n_Dte result plus 12345678 and the n_Tme result plus 111111 are joined as text,
        ' converted by j_Cchg and multiplied by 100, which appends two zeros. ParseUniqueId
        ' removes the same two offsets, reading a 16-character id as an eight-character date part
        ' followed by a six-character time part.
        j = j_Cchg(n_Dte("now") + 12345678 & n_Tme("now") + 111111) * 100

        ' If bMdb_IdzChk itself fails, the function leaves at once with False, because
        ' GenerateUniqueId is never assigned on that path, and its error details are passed
        ' through.
        Do
            '　"かぶりidチェック
            If bMdb_IdzChk(oCon, qTbl, qFldIdz, j, bUnq, nRetErr, qRetErr) = False Then Exit Function
            If bUnq = True Then
                qRetIdz = j.ToString
                Exit Do
            Else
                ' A collision adds 1000, which raises the six-character time part by 10 as
                ' ParseUniqueId reads it. n counts collisions, and the loop gives up after the
                ' 101st, so at most 101 candidates are checked before returning False with nRetErr
                ' = -1.
                j += 1000
                n += 1
                If n > 100 Then
                    nRetErr = -1
                    qRetErr = "＜タイムオーバー判定＞"
                    Exit Function
                End If
            End If
        Loop

        bRet = True

        GenerateUniqueId = bRet

    End Function

    Public Function ParseUniqueId(ByVal qIdz As String, ByRef qRetDte As String, ByRef qRetTme As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'idz(string)をもとに日付と時刻を取得する

        Dim bRet As Boolean = False
        Dim nDte As Integer = 0
        Dim nTme As Integer = 0

        ' Only a 16-character id is accepted. Any other length sets nRetErr = -1 and returns False
        ' without writing qRetDte or qRetTme.
        If qIdz.Length <> 16 Then
            nRetErr = -1
            qRetErr = "絶対IDエラー！"
        Else
            Try
                ' Subtracting 12345678 and 111111 reverses the offsets added in GenerateUniqueId.
                ' The last two characters, the zeros from its multiplication by 100, are not read.
                ' Conversion errors from n_Cchg, q_Dte or q_Tme land in the Catch and return
                ' False.
                nDte = n_Cchg(q_StrLft(qIdz, 8, 0)) - 12345678
                nTme = n_Cchg(q_StrMid(qIdz, 9, 6, 0)) - 111111
                qRetDte = q_Dte(nDte, False, 11)
                qRetTme = q_Tme(nTme)
            Catch ex As Exception
                With Err()
                    nRetErr = .Number
                    qRetErr = .Description
                End With
                Exit Function
            End Try
            bRet = True
        End If

        ParseUniqueId = bRet

    End Function

    ''' <summary>
    ''' The caller must ReDim qRetFldA before calling, as the comment below shows, because its two
    ''' upper bounds decide how many rows and columns can be read.
    ''' </summary>
    Public Function LoadRows(ByRef oCon As OleDb.OleDbConnection, ByVal qTbl As String, ByVal qSch As String, ByRef nRetRowS As Integer, ByRef qRetFldA(,) As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'レコードのロード
        'qTbl　＝　TblApp
        'qSch　＝　[qYb0_app]='" & qYb0_KEY & "'
        '　※[]は英数混在フィールド名を括る場合に必要！


        '　nRetRowS　＝　-1　が参照レコード無しを意味する
        '　qRetFldA(,)デフォルトは(cRec,cFld)で全件読み取りする　※利用時に次の３行で初期設定が必要！
        '　Dim cRec As Integer = 99
        '　Dim cFld As Integer = 10
        '　Dim qFldA(,) As String = Nothing : Redim qFldA(cRec,cFld)

        Dim bRet As Boolean = True
        Dim nFld As Integer = 0
        ' The upper bound of dimension 2 is used as a count, not as an index: with qFldA(99, 10),
        ' fields 0 to 9 are read and column 10 is never written. The count is lowered further when
        ' the result has fewer visible columns.
        Dim nFldS As Integer = UBound(qRetFldA, 2)
        Dim nRecS As Integer = UBound(qRetFldA, 1)

        Try

            Dim oCmd As New OleDb.OleDbCommand()
            Dim oDtrd As OleDb.OleDbDataReader = Nothing

            With oCmd
                .Connection = oCon
                .CommandText = "SELECT * FROM " & qTbl & " WHERE " & qSch & ";"
                .CommandType = CommandType.Text
                oDtrd = .ExecuteReader()
            End With

            With oDtrd

                If .VisibleFieldCount < nFldS Then nFldS = .VisibleFieldCount
                ' nRetRowS is the index of the last row written, starting at -1, so an empty
                ' result returns -1 and a single row returns 0. It is set only after the reader
                ' opens, so if the query fails first, the caller's value is left unchanged.
                nRetRowS = -1

                Do While .Read()

                    nRetRowS += 1
                    For nFld = 0 To nFldS - 1
                        ' Each value is stored through ToString, so a DBNull field becomes an
                        ' empty string.
                        qRetFldA(nRetRowS, nFld) = oDtrd(nFld).ToString
                    Next
                    ' The check follows the write, so index nRecS is filled before reading stops.
                    ' With qFldA(99, 10), at most 100 rows are held, and further matching rows are
                    ' not read while the function still returns True.
                    If nRetRowS >= nRecS Then Exit Do

                Loop

                .Close()

            End With
            oDtrd = Nothing

            With oCmd
                .Dispose()
            End With
            oCmd = Nothing

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            bRet = False
        End Try

        LoadRows = bRet

    End Function

    ''' <summary>
    ''' oCon must already be a created OleDbConnection; this method only sets its connection string
    ''' and opens it. Callers close it again with bMdb_Close.
    ''' </summary>
    Public Function bMdb_Open(ByRef oCon As OleDb.OleDbConnection, ByVal qFilDbx As String, ByVal qPwd As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'データベースを開く

        Dim bRet As Boolean = True

        Try

            With oCon
                .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                    "Data Source=" & qFilDbx & ";" &
                    "Jet OLEDB:Database Password=" & qPwd & ";"
                .Open()
            End With

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            bRet = False
        End Try

        bMdb_Open = bRet

    End Function

    ''' <summary>
    ''' Counts the rows matching qSch, then runs an INSERT when there are none or one UPDATE of all
    ''' matching rows otherwise. For example, a count of 0 gives an INSERT, and a count of 3 gives
    ''' an UPDATE that changes all three rows. qSveIns follows "INSERT INTO table " directly, so it
    ''' must hold the column list and the VALUES part, while qSveUpd follows SET.
    ''' </summary>
    Public Function bMdb_SveAuto(ByRef oCon As OleDb.OleDbConnection, ByVal qTbl As String, ByVal qSch As String, ByVal qSveIns As String, ByVal qSveUpd As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'レコードをセーブする
        'qTbl　＝　TblApp
        'qSch　＝　[qYb0_app]='" & qYb0_KEY & "'
        '　※[]は英数混在フィールド名を括る場合に必要！
        'qSveIns　＝　[qYb0_app]='" & qYb0_KEY & "'," & "[qYb1_app]='" & qYb1_KEY & "',"
        '　←＜INSERT＞文用("["の後に左右の"'"と","を、末尾の","は削除してください！"
        'qSveUpd　＝　[qYb0_app]='" & qYb0_KEY & "'," & "[qYb1_app]='" & qYb1_KEY & "',"
        '　←＜UPDATE＞文用("["の後に左右の"'"と","を、末尾の","は削除してください！"

        Dim bRet As Boolean = True
        Dim nCnt As Integer = 0
        Dim oTrn As OleDb.OleDbTransaction = Nothing

        Try

            Dim oCmd As New OleDb.OleDbCommand()

            With oCmd
                .Connection = oCon
                .CommandText = "SELECT COUNT(*) FROM " & qTbl & " WHERE " & qSch & ";"
                .CommandType = CommandType.Text
                ' The COUNT runs before BeginTransaction, so only the INSERT or UPDATE falls
                ' inside the transaction.
                nCnt = CInt(.ExecuteScalar())
                If nCnt = 0 Then
                    .CommandText = "INSERT INTO " & qTbl & " " & qSveIns & ";"
                Else
                    .CommandText = "UPDATE " & qTbl & " SET " & qSveUpd & " WHERE " & qSch & ";"
                End If
                oTrn = oCon.BeginTransaction()
                .Transaction = oTrn
                .ExecuteNonQuery()
                oTrn.Commit()
                .Dispose()
            End With

            oCmd = Nothing

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            bRet = False
        End Try

        With oTrn
            Try
                If bRet = False Then .Rollback()
                .Dispose()
            Catch ex As Exception
            End Try
        End With
        oTrn = Nothing

        bMdb_SveAuto = bRet

    End Function

    ''' <summary>
    ''' qSve follows "INSERT INTO table " directly, so it must carry both the column list and the
    ''' VALUES part. The insert is committed, or rolled back on failure, on its own.
    ''' </summary>
    Public Function InsertRow(ByRef oCon As OleDb.OleDbConnection, ByVal qTbl As String, ByVal qSve As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'レコードを追加する(insert)
        'qTbl　＝　TblApp
        'qSve　＝　[qYb0_app]='" & qYb0_KEY & "'," & "[qYb1_app]='" & qYb1_KEY & "',"
        '　※[]は英数混在フィールド名を括る場合に必要！(左右の"'"と"､"を削除してください！)

        Dim bRet As Boolean = True
        Dim oTrn As OleDb.OleDbTransaction = Nothing

        Try

            Dim oCmd As New OleDb.OleDbCommand()

            With oCmd
                .Connection = oCon
                .CommandText = "INSERT INTO " & qTbl & " " & qSve & ";"
                .CommandType = CommandType.Text
                oTrn = oCon.BeginTransaction()
                .Transaction = oTrn
                .ExecuteNonQuery()
                oTrn.Commit()
                .Dispose()
            End With

            oCmd = Nothing

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            bRet = False
        End Try

        With oTrn
            Try
                If bRet = False Then .Rollback()
                .Dispose()
            Catch ex As Exception
            End Try
        End With
        oTrn = Nothing

        InsertRow = bRet

    End Function

    ''' <summary>
    ''' Nothing is added after qSve, so unless it carries its own WHERE clause, the UPDATE changes
    ''' every row of qTbl.
    ''' </summary>
    Public Function UpdateRows(ByRef oCon As OleDb.OleDbConnection, ByVal qTbl As String, ByVal qSve As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'レコードを更新する(update)
        'qTbl　＝　TblApp
        'qSve　＝　[qYb0_app]='" & qYb0_KEY & "'," & "[qYb1_app]='" & qYb1_KEY & "',"
        '　※[]は英数混在フィールド名を括る場合に必要！(左右の"'"と"､"を削除してください！)

        Dim bRet As Boolean = True
        Dim oTrn As OleDb.OleDbTransaction = Nothing

        Try

            Dim oCmd As New OleDb.OleDbCommand()

            With oCmd
                .Connection = oCon
                .CommandText = "UPDATE " & qTbl & " SET " & qSve & ";"
                .CommandType = CommandType.Text
                oTrn = oCon.BeginTransaction()
                .Transaction = oTrn
                .ExecuteNonQuery()
                oTrn.Commit()
                .Dispose()
            End With

            oCmd = Nothing

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            bRet = False
        End Try

        With oTrn
            Try
                If bRet = False Then .Rollback()
                .Dispose()
            Catch ex As Exception
            End Try
        End With
        oTrn = Nothing

        UpdateRows = bRet

    End Function

    ''' <summary>
    ''' Opens its own connection to qPthFil with a fixed password, queries table TblZip and closes
    ''' the connection again on success. Results go to qRetDatA from index 1 to nRetDatS, and index
    ''' 0 is never written.
    ''' </summary>
    Public Function bMdb_ZipAdr(ByVal nKnd As Integer, ByVal bAddPrf As Boolean, ByVal bZipWid As Boolean, ByVal qPthFil As String, ByVal qZipAdr As String, ByVal qAdrDiv As String, ByRef nRetDatS As Integer, ByRef qRetDatA() As String, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        'nKnd = 1　＝　qZipAdr⇒住所の逆引き⇒その住所を返す(qRetDatA)　※bAddPrf＝True:都道府県付⇒県市区区町村を返す
        'nKnd = 2　＝　qZipAdr⇒郵便番号の逆引き⇒郵便番号,住所を返す

        Dim bRet As Boolean = False
        Dim cnt As Integer = 0
        Dim n As Integer = 0
        Dim qr_adr As String = ""
        Dim q As String = ""
        Dim qt_adr As String = ""
        Dim qSql As String = ""
        Dim q_zip As String = ""

        Dim cRec As Integer = 1000
        Dim qTbl As String = "TblZip"
        Dim qPwd As String = "<ZIP_DB_PASSWORD>"

        ReDim qRetDatA(cRec + 1)

        ' Any nKnd other than 1 or 2 leaves qSql empty, so the query inside the Try fails and the
        ' function returns False.
        Select Case nKnd
            Case 1 '地域検索
                ' After narrowing, only half-width digits are kept, and spaces and all other
                ' characters are dropped. The digits are padded with zeros before the
                ' seven-character cut: for example, "123-45" yields "12345", padded to
                ' "123450000000", and is queried as "1234500".
                qZipAdr = StrConv(qZipAdr, VbStrConv.Narrow)
                For n = 1 To qZipAdr.Length
                    q = q_StrMid(qZipAdr, n, 1, 0)
                    Select Case Asc(q)
                        Case 48 To 57 '半角の数値
                            q_zip = q_zip & q
                        Case 32 '半角の空白は無視する
                    End Select
                Next
                q_zip = q_zip & "0000000"
                q_zip = q_StrLft(q_zip, 7, 0)
                qSql = "SELECT [qAdr] FROM " & qTbl & " WHERE [qZip]='" & q_zip & "' ORDER BY [qAdr]ASC;"
            Case 2 '郵便番号検索
                ' The address is widened and collected up to the first full-width digit or listed
                ' separator. What remains, trimmed, becomes a substring search through LIKE with %
                ' on both sides.
                qZipAdr = StrConv(qZipAdr, VbStrConv.Wide)
                For n = 1 To qZipAdr.Length
                    q = q_StrMid(qZipAdr, n, 1, 0)
                    Select Case q
                        Case "０", "１", "２", "３", "４", "５", "６", "７", "８", "９"
                            Exit For                        ' the block number starts: the dictionary holds the address up to the town
                        Case "－", "ー", "─", "｜", "│", "～", "／"
                            Exit For
                        Case Else
                            qr_adr = qr_adr & q
                    End Select
                Next
                qSql = "SELECT [qZip],[qAdr] FROM " & qTbl & " WHERE [qAdr]LIKE'%" & qr_adr.Trim & "%'"
                qSql = qSql & " ORDER BY [qZip]ASC;"
        End Select

        Try

            Dim oCon As New OleDb.OleDbConnection()
            Dim oCmd As New OleDb.OleDbCommand()
            Dim oDtrd As OleDb.OleDbDataReader = Nothing

            'データベースを開く
            If bMdb_Open(oCon, qPthFil, qPwd, nRetErr, qRetErr) = False Then Exit Function

            'データアクセス
            With oCmd
                .Connection = oCon
                .CommandText = qSql
                .CommandType = CommandType.Text
                oDtrd = .ExecuteReader()
            End With

            With oDtrd
                Do While .Read()
                    cnt += 1
                    ' cnt is incremented before use, so slot 0 stays empty. When cnt reaches cRec,
                    ' the array grows by another 1000 entries before the row is stored, and
                    ' Preserve keeps the earlier values.
                    If cnt >= cRec Then
                        cRec = cRec + 1000
                        ReDim Preserve qRetDatA(cRec)
                    End If
                    Select Case nKnd
                        Case 1
                            qt_adr = oDtrd("qAdr").ToString.TrimEnd()
                            ' In the q_StrMid call below, start 5 paired with length Length − 4
                            ' reaches through the last character of qt_adr.
                            If bAddPrf = True Then
                                '都道府県付きで返す
                                qRetDatA(cnt) = qt_adr.TrimStart
                            Else
                                '県市区区町村を返す
                                qRetDatA(cnt) = q_StrMid(qt_adr, 5, qt_adr.Length - 4, 0)
                            End If
                        Case 2
                            qt_adr = oDtrd("qZip").ToString.TrimEnd
                            ' For example, a stored "1234567" becomes "123-4567", which is then
                            ' widened when bZipWid is True. A non-empty qAdrDiv is placed between
                            ' that zip and the trimmed address.
                            qt_adr = q_StrLft(qt_adr, 3, 0) & "-" & q_StrRit(qt_adr, 4, 0)
                            If bZipWid = True Then qt_adr = StrConv(qt_adr, VbStrConv.Wide)
                            Select Case qAdrDiv
                                Case ""
                                    qRetDatA(cnt) = qt_adr
                                Case Else
                                    qRetDatA(cnt) = qt_adr & qAdrDiv & oDtrd("qAdr").ToString.Trim
                            End Select
                    End Select
                Loop
                .Close()
            End With
            oDtrd = Nothing

            With oCmd
                .Dispose()
            End With
            oCmd = Nothing

            'データベースを閉じる
            With oCon
                .Close()
                .Dispose()
            End With

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            ' On any error here, the function returns False and nRetDatS is left as the caller
            ' passed it.
            Exit Function
        End Try

        nRetDatS = cnt
        ' The array is cut to nRetDatS + 1, leaving the results at 1 to nRetDatS plus one unused
        ' slot. When no rows match, nRetDatS is 0.
        ReDim Preserve qRetDatA(nRetDatS + 1)

        bRet = True

        bMdb_ZipAdr = bRet

    End Function

    ''' <summary>
    ''' Only checks whether any row exists: a failed first Read means the id is free, and a
    ''' successful one means it is taken. jIdz is compared inside quotes, so qFldIdz is matched as
    ''' text.
    ''' </summary>
    Private Function bMdb_IdzChk(ByRef oCon As OleDb.OleDbConnection, ByVal qTbl As String, ByVal qFldIdz As String, ByVal jIdz As Decimal, ByRef bRetUnq As Boolean, Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean

        '絶対値IDのかぶりチェック

        Dim bRet As Boolean = True

        Try

            Dim oCmd As New OleDb.OleDbCommand()

            With oCmd
                .Connection = oCon
                .CommandText = "SELECT * FROM " & qTbl & " WHERE " & qFldIdz & "='" & jIdz.ToString & "';"
                .CommandType = CommandType.Text
                Dim oDtrd As OleDb.OleDbDataReader = .ExecuteReader()
                If oDtrd.Read() = False Then
                    bRetUnq = True
                Else
                    bRetUnq = False
                End If
                oDtrd.Close()
                .Dispose()
            End With

            oCmd = Nothing

        Catch ex As Exception
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            bRet = False
        End Try

        bMdb_IdzChk = bRet

    End Function

End Module
