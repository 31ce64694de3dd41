' Stands in for System.Data.OleDb (Jet 4.0 provider) over Mono.Data.Sqlite; compiled into the program as source.
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private qCnnStr As String = ""
        Friend oSql As SqliteConnection
        Friend oTrnNow As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            qCnnStr = If(connectionString, "")
        End Sub

        Public Property ConnectionString As String
            Get
                Return qCnnStr
            End Get
            Set(ByVal value As String)
                qCnnStr = If(value, "")
            End Set
        End Property

        ' The password and every other Jet key are ignored; a missing file fails as with Jet.
        Public Sub Open()
            If oSql IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim qSrc As String = OleDbJet.q_CnnVal(qCnnStr, "data source")
            Dim qPth As String = OleDbJet.q_MapPth(qSrc)
            If qPth = "" OrElse Not File.Exists(qPth) Then
                ' Here a missing file raises FileNotFoundException. System.Data.OleDb reports it
                ' as an OleDbException with this message, so a Catch that filters on
                ' OleDbException does not see it here.
                Throw New FileNotFoundException("Could not find file '" & qSrc & "'.", qSrc)
            End If
            OleDbJet.aRegFnc()
            Dim oNew As New SqliteConnection("Data Source=" & qPth & ";FailIfMissing=True;Default Timeout=30;Pooling=False")
            oNew.Open()
            oSql = oNew
        End Sub

        Public Sub Close()
            If oTrnNow IsNot Nothing Then oTrnNow.oSql = Nothing : oTrnNow = Nothing
            If oSql IsNot Nothing Then oSql.Dispose() : oSql = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            If oSql Is Nothing Then Throw New InvalidOperationException("BeginTransaction requires an open and available Connection.")
            oTrnNow = New OleDbTransaction(Me, oSql.BeginTransaction())
            Return oTrnNow
        End Function

    End Class

    ' Commit or Rollback ends it; a later Rollback (or Dispose) does nothing.
    Public Class OleDbTransaction
        Implements IDisposable

        Private ReadOnly oCnn As OleDbConnection
        Friend oSql As SqliteTransaction

        Friend Sub New(ByVal oOwn As OleDbConnection, ByVal oTrn As SqliteTransaction)
            oCnn = oOwn
            oSql = oTrn
        End Sub

        Public Sub Commit()
            If oSql Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            oSql.Commit()
            aEnd()
        End Sub

        Public Sub Rollback()
            ' A completed transaction returns quietly here. System.Data.OleDb throws
            ' InvalidOperationException when Rollback is called on a completed transaction.
            If oSql Is Nothing Then Exit Sub
            oSql.Rollback()
            aEnd()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Rollback()
        End Sub

        Private Sub aEnd()
            oSql.Dispose()
            oSql = Nothing
            If oCnn.oTrnNow Is Me Then oCnn.oTrnNow = Nothing
        End Sub

    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    ' Values are bound by position to the ? markers, as the Jet provider does.
    Public Class OleDbParameterCollection
        Friend ReadOnly oLst As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim oPrm As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            oLst.Add(oPrm)
            Return oPrm
        End Function

        Public Sub Clear()
            oLst.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return oLst.Count
            End Get
        End Property
    End Class

    ' Every Execute builds a fresh SQLite command, so Dispose never stops reuse, and a transaction that has
    ' ended is simply no longer applied.
    Public Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        ''' <summary>
        ''' CommandType is never read, so CommandText always runs as SQL text. System.Data.OleDb
        ''' treats StoredProcedure and TableDirect differently.
        ''' </summary>
        Public Property CommandType As CommandType = CommandType.Text
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Me.CommandText = cmdText
            Me.Connection = connection
        End Sub

        Friend Function oMake() As SqliteCommand
            If Connection Is Nothing OrElse Connection.oSql Is Nothing Then
                Throw New InvalidOperationException("The command requires an open and available Connection.")
            End If
            Dim oCmd As New SqliteCommand(OleDbJet.q_Sql(CommandText), Connection.oSql)
            ' The command's Transaction property is never read; the connection's open transaction
            ' is applied automatically. System.Data.OleDb instead throws InvalidOperationException
            ' when a command on a connection with a pending transaction has no matching
            ' Transaction set.
            If Connection.oTrnNow IsNot Nothing Then oCmd.Transaction = Connection.oTrnNow.oSql
            For Each oPrm As OleDbParameter In Parameters.oLst
                Dim oSqp As New SqliteParameter()
                oSqp.Value = If(oPrm.Value, DBNull.Value)
                oCmd.Parameters.Add(oSqp)
            Next
            Return oCmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using oCmd As SqliteCommand = oMake()
                Return oCmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using oCmd As SqliteCommand = oMake()
                Return OleDbJet.o_Nrw(oCmd.ExecuteScalar())
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim oCmd As SqliteCommand = oMake()
            Try
                Return New OleDbDataReader(oCmd, oCmd.ExecuteReader())
            Catch
                oCmd.Dispose()
                Throw
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    ' Values come back as Jet gives them: whole numbers as Int32.
    Public Class OleDbDataReader
        Implements IDisposable

        Private oCmd As SqliteCommand
        Private oRdr As SqliteDataReader

        Friend Sub New(ByVal oSqc As SqliteCommand, ByVal oSqr As SqliteDataReader)
            oCmd = oSqc
            oRdr = oSqr
        End Sub

        Public Function Read() As Boolean
            Return oRdr.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return OleDbJet.o_Nrw(oRdr(name))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return OleDbJet.o_Nrw(oRdr(ordinal))
            End Get
        End Property

        Public ReadOnly Property VisibleFieldCount As Integer
            Get
                Return oRdr.FieldCount
            End Get
        End Property

        Friend ReadOnly Property oInner As SqliteDataReader
            Get
                Return oRdr
            End Get
        End Property

        Public Sub Close()
            If oRdr Is Nothing Then Exit Sub
            oRdr.Close()
            oCmd.Dispose()
            oRdr = Nothing
            oCmd = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly oCmd As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            oCmd = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ' Opens a closed connection and closes it again, adds missing columns, and leaves the rows unchanged.
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim oCnn As OleDbConnection = oCmd.Connection
            Dim bOpn As Boolean = (oCnn.oSql Is Nothing)
            Dim nRow As Integer = 0
            If bOpn Then oCnn.Open()
            Try
                Dim oRdr As OleDbDataReader = oCmd.ExecuteReader()
                Try
                    Dim oTbl As DataTable = If(dataSet.Tables(srcTable), dataSet.Tables.Add(srcTable))
                    Dim oSqr As SqliteDataReader = oRdr.oInner
                    Dim nColA(oSqr.FieldCount - 1) As Integer
                    For i As Integer = 0 To oSqr.FieldCount - 1
                        Dim qCol As String = oSqr.GetName(i)
                        If Not oTbl.Columns.Contains(qCol) Then
                            Dim oTyp As Type = oSqr.GetFieldType(i)
                            oTbl.Columns.Add(qCol, If(oTyp Is GetType(Long), GetType(Integer), oTyp))
                        End If
                        nColA(i) = oTbl.Columns(qCol).Ordinal
                    Next
                    oTbl.BeginLoadData()
                    Do While oRdr.Read()
                        Dim oValA(oTbl.Columns.Count - 1) As Object
                        For i As Integer = 0 To nColA.Length - 1
                            oValA(nColA(i)) = oRdr(i)
                        Next
                        oTbl.LoadDataRow(oValA, True)
                        nRow += 1
                    Loop
                    oTbl.EndLoadData()
                Finally
                    oRdr.Close()
                End Try
            Finally
                If bOpn Then oCnn.Close()
            End Try
            Return nRow
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    ' Jet behaviour kept on top of SQLite: paths, the SQL dialect, LIKE and Int32 values.
    Friend NotInheritable Class OleDbJet

        Private Shared bReg As Boolean
        Private Shared ReadOnly oRgxA As New Dictionary(Of String, Regex)

        Friend Shared Sub aRegFnc()
            If bReg Then Exit Sub
            SqliteFunction.RegisterFunction(GetType(OleDbLike))
            bReg = True
        End Sub

        Friend Shared Function q_CnnVal(ByVal qCnn As String, ByVal qKey As String) As String
            For Each qPrt As String In qCnn.Split(";"c)
                Dim nEq As Integer = qPrt.IndexOf("="c)
                If nEq > 0 AndAlso String.Equals(qPrt.Substring(0, nEq).Trim(), qKey, StringComparison.OrdinalIgnoreCase) Then
                    Return qPrt.Substring(nEq + 1).Trim()
                End If
            Next
            Return ""
        End Function

        ' Backslashes become slashes, and each part of the path is matched without regard to case where
        ' the exact name is not there (SQLite opens the file itself, so MONO_IOMAP does not help it).
        Friend Shared Function q_MapPth(ByVal qSrc As String) As String
            Dim qPth As String = qSrc.Replace("\"c, "/"c)
            If qPth = "" Then Return ""
            Dim qDir As String = If(qPth.StartsWith("/"), "/", Directory.GetCurrentDirectory())
            For Each qPrt As String In qPth.Split("/"c)
                If qPrt = "" OrElse qPrt = "." Then Continue For
                Dim qNxt As String = Path.Combine(qDir, qPrt)
                If qPrt <> ".." AndAlso Directory.Exists(qDir) Then
                    Dim qHit As String = Nothing
                    For Each qEnt As String In Directory.GetFileSystemEntries(qDir)
                        Dim qNme As String = Path.GetFileName(qEnt)
                        If qNme = qPrt Then qHit = qEnt : Exit For
                        If qHit Is Nothing AndAlso String.Equals(qNme, qPrt, StringComparison.OrdinalIgnoreCase) Then qHit = qEnt
                    Next
                    If qHit IsNot Nothing Then qNxt = qHit
                End If
                qDir = qNxt
            Next
            Return qDir
        End Function

        ' Outside quoted text: MOD becomes %, and / divides as real numbers as in Jet.
        Friend Shared Function q_Sql(ByVal qSql As String) As String
            Dim oSb As New StringBuilder(qSql.Length + 16)
            Dim i As Integer = 0
            Do While i < qSql.Length
                Dim c As Char = qSql(i)
                Dim j As Integer = i + 1
                If c = "'"c Then
                    Do While j < qSql.Length
                        If qSql(j) = "'"c Then
                            If j + 1 < qSql.Length AndAlso qSql(j + 1) = "'"c Then j += 2 : Continue Do
                            j += 1 : Exit Do
                        End If
                        j += 1
                    Loop
                    oSb.Append(qSql, i, j - i)
                ElseIf c = "["c Then
                    j = qSql.IndexOf("]"c, i)
                    j = If(j < 0, qSql.Length, j + 1)
                    oSb.Append(qSql, i, j - i)
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Do While j < qSql.Length AndAlso (Char.IsLetterOrDigit(qSql(j)) OrElse qSql(j) = "_"c)
                        j += 1
                    Loop
                    Dim qWrd As String = qSql.Substring(i, j - i)
                    oSb.Append(If(String.Equals(qWrd, "MOD", StringComparison.OrdinalIgnoreCase), "%", qWrd))
                ElseIf c = "/"c Then
                    oSb.Append("*1.0/")
                Else
                    oSb.Append(c)
                End If
                i = j
            Loop
            Return oSb.ToString()
        End Function

        ' Jet (ANSI-92) pattern: % any run, _ one character, [abc] [a-z] [!abc] a class, so [%] [_] [[] are
        ' the literal characters. Compared without case.
        Friend Shared Function o_LikeRgx(ByVal qPat As String) As Regex
            Dim oRgx As Regex = Nothing
            SyncLock oRgxA
                If oRgxA.TryGetValue(qPat, oRgx) Then Return oRgx
            End SyncLock
            Dim oSb As New StringBuilder("^")
            Dim i As Integer = 0
            Do While i < qPat.Length
                Dim c As Char = qPat(i)
                Dim nEnd As Integer = If(c = "["c, qPat.IndexOf("]"c, i + 1), -1)
                If c = "%"c Then
                    oSb.Append(".*")
                ElseIf c = "_"c Then
                    oSb.Append(".")
                ElseIf nEnd > i Then
                    Dim qCls As String = qPat.Substring(i + 1, nEnd - i - 1)
                    If qCls <> "" Then
                        oSb.Append("[")
                        If qCls.StartsWith("!") AndAlso qCls.Length > 1 Then oSb.Append("^") : qCls = qCls.Substring(1)
                        For Each cCls As Char In qCls
                            If "\[]^".IndexOf(cCls) >= 0 Then oSb.Append("\"c)
                            oSb.Append(cCls)
                        Next
                        oSb.Append("]")
                    End If
                    i = nEnd
                Else
                    oSb.Append(Regex.Escape(c.ToString()))
                End If
                i += 1
            Loop
            oRgx = New Regex(oSb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant Or RegexOptions.Singleline)
            SyncLock oRgxA
                oRgxA(qPat) = oRgx
            End SyncLock
            Return oRgx
        End Function

        Friend Shared Function o_Nrw(ByVal oVal As Object) As Object
            If TypeOf oVal Is Long Then
                Dim nVal As Long = CLng(oVal)
                If nVal >= Integer.MinValue AndAlso nVal <= Integer.MaxValue Then Return CInt(nVal)
            End If
            Return oVal
        End Function

    End Class

    ' Replaces SQLite's like(pattern, text), which is what "text LIKE pattern" calls.
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class OleDbLike
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse args(1) Is Nothing OrElse TypeOf args(0) Is DBNull OrElse TypeOf args(1) Is DBNull Then Return DBNull.Value
            Return If(OleDbJet.o_LikeRgx(Convert.ToString(args(0))).IsMatch(Convert.ToString(args(1))), 1, 0)
        End Function
    End Class

End Namespace
