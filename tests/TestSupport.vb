' Shared helpers for the tests: the program's OLE DB connection type (the stand-in compiled into the program,
' which the tests can't name beside System.Data) and a fresh copy of the shipped data.
Public Module TestSupport
    Public Function NewConnection() As Object
        Return Activator.CreateInstance(GetType(AccessDbUtil).Assembly.GetType("System.Data.OleDb.OleDbConnection"))
    End Function

    Public Function ProgramFolder() As String
        Return AppState.q_AppPth(True)
    End Function
End Module
