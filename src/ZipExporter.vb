Imports ICSharpCode.SharpZipLib.Zip

Public Module ZipExporter

    '******************************************************************************
    'bXc1_ZipFilPak : パスワード付きＺＩＰ圧縮
    '　　nFilS  (I) : ファイル数（qFilA(1)～qFilA(nFilS)）
    '　　qFol   (I) : ＺＩＰファイルを作るフォルダー
    '　　qNme   (I) : ＺＩＰファイル名（".zip" を付けて作る）
    '　　qCmt   (I) : ＺＩＰのコメント
    '******************************************************************************
    Public Function bXc1_ZipFilPak(ByVal nFilS As Integer, ByVal qFilA() As String, ByVal qFol As String, ByVal qPwd As String,
                                   ByVal qNme As String, ByVal qCmt As String,
                                   ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        nRetErr = 0 : qRetErr = ""
        Try
            ' File.Create overwrites any zip of the same name. Leaving the Using block finishes
            ' the archive by writing its central directory, and it also closes the file.
            Using oZip As New ZipOutputStream(IO.File.Create(qXc1_Pth(qFol, qNme & ".zip")))
                oZip.SetLevel(9)
                ' This is set before the first entry is added, so every entry is encrypted. An
                ' empty password writes a plain archive.
                If qPwd <> "" Then oZip.Password = qPwd
                If qCmt <> "" Then oZip.SetComment(qCmt)
                ' The loop runs from 1 to nFilS, so element 0 is never read. An nFilS of 0 gives
                ' an empty archive.
                For nN As Integer = 1 To nFilS
                    ' Only the last part of each path is stored, so C:\a\x.txt and C:\b\x.txt both
                    ' become the entry x.txt. Each entry keeps its file's last write time.
                    oZip.PutNextEntry(New ZipEntry(qXc1_Nme(qFilA(nN))) With {.DateTime = IO.File.GetLastWriteTime(qFilA(nN))})
                    Using oInp As IO.FileStream = IO.File.OpenRead(qFilA(nN))
                        oInp.CopyTo(oZip)
                    End Using
                    oZip.CloseEntry()
                Next
            End Using
        Catch ex As Exception
            ' Err.Number holds the code VB sets from the caught exception. ex.Message gives the
            ' text.
            nRetErr = Err.Number : qRetErr = ex.Message
            Return False
        End Try
        Return True
    End Function

    '******************************************************************************
    'bXc1_ZipFilExp : パスワード付きＺＩＰ解凍
    '　　nFilS (I) : ＺＩＰファイル数（qZipA(1)～qZipA(nFilS)）
    '　　qFol  (I) : 解凍先フォルダー（同名ファイルは上書き）
    '******************************************************************************
    Public Function bXc1_ZipFilExp(ByVal nFilS As Integer, ByVal qZipA() As String, ByVal qFol As String, ByVal qPwd As String,
                                   ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        nRetErr = 0 : qRetErr = ""
        Try
            For nN As Integer = 1 To nFilS
                ' Archives are extracted in order, so a name that appears again later overwrites
                ' the earlier file. An exception ends the loop, and files already extracted stay
                ' in place.
                Using oZip As New ZipFile(qZipA(nN))
                    If qPwd <> "" Then oZip.Password = qPwd
                    For Each oEnt As ZipEntry In oZip
                        ' Directory entries are skipped and the folder parts of names are dropped,
                        ' so the entry sub/a.txt with qFol C:\out goes to C:\out\a.txt.
                        If oEnt.IsFile Then
                            Dim qOut As String = qXc1_Pth(qFol, qXc1_Nme(oEnt.Name))
                            Using oInp As IO.Stream = oZip.GetInputStream(oEnt), oOut As IO.FileStream = IO.File.Create(qOut)
                                oInp.CopyTo(oOut)
                            End Using
                            ' The time is set only after the Using block has closed the output
                            ' file, so no later write to the file follows it.
                            IO.File.SetLastWriteTime(qOut, oEnt.DateTime)
                        End If
                    Next
                End Using
            Next
        Catch ex As Exception
            nRetErr = Err.Number : qRetErr = ex.Message
            Return False
        End Try
        Return True
    End Function

    'パスの最後の名前（"\" と "/" のどちらも区切り）
    Private Function qXc1_Nme(ByVal qPth As String) As String
        Return qPth.Substring(qPth.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
    End Function

    Private Function qXc1_Pth(ByVal qFol As String, ByVal qNme As String) As String
        ' A separator is added only when one is missing, in the folder's own style: C:\out becomes
        ' C:\out\ and /tmp/out becomes /tmp/out/. An empty folder leaves the name relative.
        If qFol <> "" AndAlso Not qFol.EndsWith("\") AndAlso Not qFol.EndsWith("/") Then qFol &= If(qFol.Contains("/"), "/", "\")
        Return qFol & qNme
    End Function

End Module
