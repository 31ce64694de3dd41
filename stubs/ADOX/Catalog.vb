' Stands in for ADOX (Microsoft ADO Ext. for DDL and Security): Create makes an empty database file (an empty SQLite file).
Namespace ADOX

    Public Class Catalog

        Public Function Create(ByVal ConnectString As String) As Object
            Dim qPth As String = ""
            For Each qPrt As String In ConnectString.Split(";"c)
                Dim nEq As Integer = qPrt.IndexOf("="c)
                If nEq > 0 AndAlso String.Equals(qPrt.Substring(0, nEq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    qPth = qPrt.Substring(nEq + 1).Trim().Replace("\"c, "/"c)
                End If
            Next
            If System.IO.File.Exists(qPth) Then Throw New System.Runtime.InteropServices.COMException("データベースは既に存在しています。")
            System.IO.File.WriteAllBytes(qPth, New Byte() {})
            Return Nothing
        End Function

    End Class

End Namespace
