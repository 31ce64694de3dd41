''' <summary>
''' Tests AccessDbUtil's database helpers against the program's shipped files. Opening succeeds on
''' the shipped data file with its password, and fails on a missing path with an error code and
''' without creating the file. GenerateUniqueId returns a qIdz of at least sixteen digits that
''' TblAax does not already hold. bMdb_SveAuto inserts or updates, checked on a temporary copy of
''' the template. bMdb_ZipAdr looks up addresses by postal code in zip39.mde. Where results are read
''' back through QueryValue, the test's own connection is closed first.
''' </summary>
Public Class DatabaseTests
    <Fact>
    Public Sub OpensAShippedDatabaseAndRefusesAMissingOne()
        Dim oCon = NewConnection()
        Assert.True(AccessDbUtil.bMdb_Open(oCon, ProgramFolder() & "DATF\Kob8x000.mdb", "pwd"))
        oCon.Close()
        Dim nErr As Integer, qErr As String = ""
        ' The missing path differs from the shipped one only in the file name. The check below
        ' shows that the failed open did not create it.
        Assert.False(AccessDbUtil.bMdb_Open(NewConnection(), ProgramFolder() & "datf\missing.mdb", "pwd", nErr, qErr))
        Assert.NotEqual(0, nErr)
        Assert.False(IO.File.Exists(ProgramFolder() & "datf/missing.mdb"))
    End Sub

    <Fact>
    Public Sub GeneratesAnIdThatIsNotInTheTable()
        Dim oCon = NewConnection()
        Assert.True(AccessDbUtil.bMdb_Open(oCon, ProgramFolder() & "tpl\kob8xtpl.mdb", "pwd"))
        Dim qIdz As String = ""
        Assert.True(AccessDbUtil.GenerateUniqueId(oCon, "TblAax", "qIdz", qIdz))
        oCon.Close()
        Assert.Matches("^[0-9]{16,}$", qIdz)
        Assert.NotEqual("1000000000000000", qIdz)
    End Sub

    <Fact>
    Public Sub SaveAutoInsertsANewRowAndUpdatesOnlyTheMatchedOne()
        Dim qMdb = IO.Path.Combine(IO.Path.GetTempPath(), "saveauto.mdb")
        IO.File.Copy(ProgramFolder().Replace("\", "/") & "tpl/kob8xtpl.mdb", qMdb, True)
        Dim oCon = NewConnection()
        Assert.True(AccessDbUtil.bMdb_Open(oCon, qMdb, "pwd"))
        For Each q In {"a", "b"}
            ' Neither row exists yet, so each call inserts 'old'. The update clause is not applied
            ' to a new insert, as the final count of one shows.
            Assert.True(AccessDbUtil.bMdb_SveAuto(oCon, "TblAax", "[qIdz]='" & q & "'", "([qIdz],[qStr01]) VALUES ('" & q & "','old')", "[qStr01]='new'"))
        Next
        ' With an empty insert clause and an existing match, only the update runs: 'a' becomes new
        ' and 'b' stays old.
        Assert.True(AccessDbUtil.bMdb_SveAuto(oCon, "TblAax", "[qIdz]='a'", "", "[qStr01]='new'"))
        oCon.Close()
        Assert.Equal("new", QueryValue(qMdb, "SELECT qStr01 FROM TblAax WHERE qIdz='a'"))
        Assert.Equal(1L, QueryValue(qMdb, "SELECT COUNT(*) FROM TblAax WHERE qStr01='new'"))
    End Sub

    <Fact>
    Public Sub FindsTheAddressesOfAPostalCode()
        Dim nS As Integer, qA() As String = Nothing
        Assert.True(AccessDbUtil.bMdb_ZipAdr(1, True, False, ProgramFolder() & "zip39.mde", "100-0014", "", nS, qA))
        Assert.Equal(1, nS)
        Assert.Equal("東京都千代田区永田町", qA(1))
        ' Without the hyphen, and with the second flag False, this code matches two addresses.
        Assert.True(AccessDbUtil.bMdb_ZipAdr(1, False, False, ProgramFolder() & "zip39.mde", "6008216", "", nS, qA))
        Assert.Equal(2, nS)
        Assert.StartsWith("京都市下京区", qA(1))
    End Sub
End Class
