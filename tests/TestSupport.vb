Imports System.Reflection

' Shared helpers for the tests.
' - The program's OLE DB connection (the stand-in compiled into the program, which the tests can't name beside System.Data).
' - StartFreeEdition: the start-up steps of StartupModule.Main for a new free-edition user (fre1's 「エバーハイパ 稼働」),
'   up to the main window, on a fresh copy of the shipped data. ShowMainWindow then opens the main window (without
'   blocking the test) and CloseMainWindow closes it.
' - Answer / OnForm: dialogs the program opens modally are answered by a timer while their own message loop runs.
'   Under Mono the timer doesn't tick again while an action runs: an action that opens another dialog posts that click
'   with BeginInvoke.
Public Module TestSupport
    Public Function NewConnection() As Object
        Return Activator.CreateInstance(GetType(AccessDbUtil).Assembly.GetType("System.Data.OleDb.OleDbConnection"))
    End Function

    Public Function ProgramFolder() As String
        Return AppState.q_AppPth(True)
    End Function

    Public Function DataFile(qName As String) As String
        Return IO.Path.Combine(AppState.q_AppPth(False), "datf", qName)
    End Function

    ' The PDF printer's output folder as cups-pdf finds it: its Out setting, ${HOME} being the printing user's home
    ' (passwd, not this process's HOME); made here when the printer has not printed yet.
    Public Function PdfFolder() As String
        Dim qOut = "${HOME}/PDF"
        For Each q In IO.File.ReadAllLines("/etc/cups/cups-pdf.conf")
            If q.StartsWith("Out ") Then qOut = q.Substring(4).Trim()
        Next
        Dim qUsr = IO.File.ReadAllLines("/etc/passwd").Select(Function(q) q.Split(":"c)).First(Function(a) a(0) = Environment.UserName)
        Dim qFol = qOut.Replace("${HOME}", qUsr(5)).Replace("${USER}", qUsr(0))
        IO.Directory.CreateDirectory(qFol)
        Return qFol
    End Function

    ' One value from a SQLite file the program wrote.
    Public Function QueryValue(qFile As String, qSql As String) As Object
        Using oCon As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & qFile)
            oCon.Open()
            Using oCmd = oCon.CreateCommand()
                oCmd.CommandText = qSql
                Return oCmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Sub CallStartup(qName As String, ParamArray oArgs() As Object)
        GetType(StartupModule).GetMethod(qName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static).Invoke(Nothing, oArgs)
    End Sub

    ' Main's steps up to the main window, for a free-edition user, with the data of a new install.
    Public Sub StartFreeEdition()
        StartProgram(False, "", 1, "")
    End Sub

    ' Behind the licence (the test's own call sets the paid state): Main's steps for a paid install after a successful
    ' sign-in at fst1, offline ("ofl", so fst2 is skipped), with the edition, product and paid services given.
    Public Sub StartPaidEdition(Optional qEdi As String = "hyp", Optional nKndPrd As Integer = 1, Optional qPay As String = "")
        StartProgram(True, qEdi, nKndPrd, qPay)
    End Sub

    Private Sub StartProgram(bPaid As Boolean, qEdi As String, nKndPrd As Integer, qPay As String)
        ClearAnswers()                          ' answers an earlier test left unused
        IO.File.Delete(IO.Path.Combine(AppState.q_AppPth(False), "kob8x.lcl"))   ' local settings of a new install: none yet
        Dim qDatf = IO.Path.Combine(AppState.q_AppPth(False), "datf")
        If IO.Directory.Exists(qDatf) Then IO.Directory.Delete(qDatf, True)
        IO.Directory.CreateDirectory(qDatf)
        For Each qFil In IO.Directory.GetFiles(IO.Path.Combine(AppState.q_AppPth(False), "tpl"))
            IO.File.Copy(qFil, IO.Path.Combine(qDatf, IO.Path.GetFileName(qFil)))
        Next
        DialogRouter.CachedAaa1Dialog = New MainForm
        DialogRouter.CachedAab1Dialog = New DataEntryForm
        DialogRouter.CachedAah1Dialog = New SpreadsheetForm
        DialogRouter.CachedAas1Dialog = New ItemSearchForm
        FlowState = ""
        IsChanged = False
        Environment.CurrentDirectory = AppState.q_AppPth(True)
        CallStartup("aZza_Pre", False)
        CallStartup("aZza_Ini1")
        For Each qFol In {DataFolderE, DataFolderF, DataFolderS, TemplateFolderName}
            b_FolMak(AppState.q_AppPth(True) & qFol, 0, "")
        Next
        b_FolMak(q1FolImg, 0, "")
        b_FolMak(q1FolPdf, 0, "")
        a_FolDelMak(o0App.qFolTmp)
        CallStartup("aZza_RegGet")
        For Each qKnd In {"grp", "lcl", "ini", "hed", "prs", "dt1"}
            RunLoadOperation(qKnd)
        Next
        aSky_SetBas(FtpRootUrl, z1FtpKob8EvrAco, z1FtpKob8EvrLog, z1FtpKob8SkyAco, z1FtpKob8SkyLog, FtpLogin, z1FtpKob8Pwd,
                    z1UrlKob8Rot, z1UrlKob8EvrAco, z1UrlKob8SkyAco, HeadFile, AppState.q_AppPth(True) & TemplateFolderName, True)
        aSky_SetApp(False, HeadFile, StandardGroupCount, 1, z1AppNme, z1AppVer, DatabasePassword, Environment.MachineName,
                    q_MacAdr(), z1AdrFrom, z1NmeFrom, SmtpServer, SmtpPort, CredentialUser, CredentialPassword, o0App.mUseS)
        ReDim o0SksA(o0App.nSvrS + 1)
        aSky_SetEch(1, z1FtpKob8EvrDat01, z1FtpKob8EvrBak01, z1FtpKob8SkyDat01, FtpLogin, z1FtpKob8Pwd)
        If bPaid Then
            o0App.nKndPaid = 1 : o0App.nKndPrd = nKndPrd : o0App.qEdi = qEdi : o0App.qPay = qPay : o0App.bOfflin = True
            o0App.qAppNme = AppHelpers.qZzc_AppNme(False, qEdi, 0)
        Else
            OnForm(Of FreeEditionForm)(Sub(f) f.BtnStt1.PerformClick())
            DialogRouter.DispatchByCode("fre1")
        End If
        CallStartup("aZza_Ini2")
        LoadPrefectureNames()
        If bPaid Then
            If qPay <> "" Then CallStartup("aZza_LicPay")
            CallStartup("aZza_SetPro")
        Else
            CallStartup("aZza_EvrFst")
        End If
        aZza_RegSchPtn(1)
    End Sub

    ' The main window as DispatchByCode("aaa1") shows it, but without blocking: its Load and Shown handlers have run.
    Public Function ShowMainWindow() As MainForm
        Dim oFrm = DialogRouter.CachedAaa1Dialog
        oFrm.Show()
        Pump()
        Return oFrm
    End Function

    Public Sub CloseMainWindow()
        DialogRouter.CachedAaa1Dialog.Close()
        Pump()
        DialogRouter.CachedAaa1Dialog.Dispose()
    End Sub

    Public Sub Pump(Optional nMs As Integer = 300)
        Dim t = DateTime.Now.AddMilliseconds(nMs)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While DateTime.Now < t
    End Sub

    ' --- modal dialogs -------------------------------------------------------------------------------------------------
    Private ReadOnly oActions As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private WithEvents oTimer As Timer
    Public ReadOnly Seen As New List(Of String)

    ' The next visible form of type T gets the action (once).
    Public Sub OnForm(Of T As Form)(oAct As Action(Of T))
        Enqueue(Function(f) TypeOf f Is T, Sub(f) oAct(DirectCast(f, T)))
    End Sub

    ' The next visible form that has a button named qButton (e.g. MessageBoxHelper's BtnYes1) gets it clicked.
    Public Sub Answer(qButton As String)
        Enqueue(Function(f) FindButton(f, qButton) IsNot Nothing, Sub(f) FindButton(f, qButton).PerformClick())
    End Sub

    Private Sub Enqueue(oMatch As Func(Of Form, Boolean), oAct As Action(Of Form))
        oActions.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(oMatch, oAct))
        If oTimer Is Nothing Then
            oTimer = New Timer With {.Interval = 100}
            oTimer.Start()
        End If
    End Sub

    Private Function FindButton(oCtl As Control, qName As String) As Button
        For Each c As Control In oCtl.Controls
            If c.Name = qName AndAlso TypeOf c Is Button AndAlso c.Visible Then Return DirectCast(c, Button)
            Dim b = FindButton(c, qName)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    Private Sub oTimer_Tick(sender As Object, e As EventArgs) Handles oTimer.Tick
        If oActions.Count = 0 Then Return
        For Each oFrm As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            If oFrm.Visible AndAlso oActions(0).Key(oFrm) Then
                Dim oAct = oActions(0).Value
                oActions.RemoveAt(0)
                Seen.Add(oFrm.GetType().Name & ":" & oFrm.Text)
                oAct(oFrm)
                Exit For
            End If
        Next
    End Sub

    ' Clears answers a test left unused, so they can't reach the next test.
    Public Sub ClearAnswers()
        oActions.Clear()
    End Sub
End Module
