' Stand-in for kob8upd.exe, the vendor's updater that kob8.upx names: the program downloads it into TmpUpx\, starts it
' with its own path ("<program folder>\kob8.exe") and ends. There is no new version to install here: it waits for that
' program to end and starts it again.
Module Kob8Upd
    Function Main(ByVal qArgA() As String) As Integer
        Dim qExe As String = IO.Path.GetFullPath(qArgA(0).Replace("\"c, "/"c))
        Do While bInUse(qExe)
            Threading.Thread.Sleep(500)
        Loop
        Process.Start(qExe)
        Return 0
    End Function

    ' True while a process has the program's file mapped, that is, runs it.
    Private Function bInUse(ByVal qExe As String) As Boolean
        For Each qDir As String In IO.Directory.GetDirectories("/proc")
            Try
                For Each qLin As String In IO.File.ReadLines(qDir & "/maps")
                    If qLin.EndsWith(" " & qExe) Then Return True
                Next
            Catch ex As Exception
            End Try
        Next
        Return False
    End Function
End Module
