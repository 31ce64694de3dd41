' Stand-in for dbx1.exe (the Jet database compactor): compacts the SQLite data files (kob8x*.mdb) of the folder it is given.
Module Dbx1
    ' Arguments: the folder, the password (the files here are not password-protected).
    Function Main(ByVal qArgA() As String) As Integer
        Try
            For Each qFil As String In IO.Directory.GetFiles(qArgA(0), "kob8x*.mdb")
                Using oCon As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & qFil)
                    oCon.Open()
                    Using oCmd = oCon.CreateCommand()
                        oCmd.CommandText = "VACUUM"
                        oCmd.ExecuteNonQuery()
                    End Using
                End Using
            Next
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
        Return 0
    End Function
End Module
