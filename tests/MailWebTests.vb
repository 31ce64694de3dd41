Imports System.Text.RegularExpressions

' Jobs J60-J63: mail and web from a record, behind the licence. The record's mail (item 15), URL (item 16) and names
' (items 8, 9) are linked as the 基本入力 link buttons would link them.
Public Class MailWebTests
    ''' <summary>
    ''' Set one second back so that a mail the sink writes at almost the same moment the test starts
    ''' is not dropped by the strict "&lt;" check in MailsTo.
    ''' </summary>
    Private ReadOnly dStart As DateTime = DateTime.Now.AddSeconds(-1)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so dStart and the shim log are fresh for every
    ''' test in this class.
    ''' </summary>
    Public Sub New()
        NewShimLog()
    End Sub

    ' Behind the licence, on the record view (基本入力) unless bList.
    Private Function Paid(Optional qPay As String = "", Optional oBefore As Action = Nothing, Optional bList As Boolean = False) As MainForm
        Dim oMain = OpenMain(True, qPay, oBefore)
        ' Pump lets the record view finish opening, because SetItem writes into the cached record
        ' dialog it creates; with bList that dialog is not opened and SetItem must not be used.
        If Not bList Then oMain.AabButton.PerformClick() : Pump()
        With SqlRowBuilder.CurrentHeader
            .HeaderMail = 15 : .nHedUrl = 16 : .HeaderName1 = 8 : .HeaderName2 = 9
        End With
        With SqlRowBuilder.IniData
            .MailAddress = "office@example.jp" : .MailName = "山田事務所" : .MailTitle = "ご案内"
            .MailSmtp = "smtp.example.jp" : .qMlxPort = "587" : .MailUser = "office" : .MailPassword = "pw"
            .MailBody = "いつもお世話になっております。" : .CheckMailName = True : .CheckMailBcc = False
            ' Supplies the 様 that J61 and J62 expect straight after the name, e.g. "佐藤花子" becomes
            ' "佐藤花子様" followed by a blank line and MailBody.
            .ReportPeriod1 = "様"
        End With
        SqlRowBuilder.LocalSettings.ReportCopy = False
        Return oMain
    End Function

    Private Sub SetItem(nItem As Integer, qVal As String)
        ' Column 2 holds the values and the row is the item number, so SetItem(15, …) fills the
        ' mail item linked above.
        GridUtilities.aXss_SetTxt(DialogRouter.CachedAab1Dialog.MainSpread, 2, nItem, qVal)
    End Sub

    ' The mails the SMTP sink stored since the test began for one recipient, with encoded words and base64 parts decoded.
    Private Function MailsTo(qAdr As String) As List(Of String)
        Dim oRet As New List(Of String)
        For Each qFil In IO.Directory.GetFiles("/tmp/standin/mail", "*.eml")
            ' Mails left by earlier tests are skipped by their write time, so tests that reuse one
            ' recipient do not see each other's mails.
            If IO.File.GetLastWriteTime(qFil) < dStart Then Continue For
            Dim q = IO.File.ReadAllText(qFil)
            ' The address may sit anywhere after the header name, so a sink header listing several
            ' recipients still matches.
            If Not Regex.IsMatch(q, "^X-Sink-Rcpt-To: .*" & Regex.Escape(qAdr), RegexOptions.Multiline) Then Continue For
            ' Encoded words are decoded in place, "B" through base64 and "Q" through WordBytes,
            ' e.g. "=?utf-8?Q?a_b?=" becomes "a b"; IgnoreCase also accepts "UTF-8" and lowercase
            ' b or q.
            q = Regex.Replace(q, "=\?utf-8\?([BQ])\?([^?]*)\?=", Function(m) Text.Encoding.UTF8.GetString(If(m.Groups(1).Value.ToUpper = "B",
                Convert.FromBase64String(m.Groups(2).Value), WordBytes(m.Groups(2).Value))), RegexOptions.IgnoreCase)
            ' A base64 part is a run of at least 8 base64 characters after a blank line that ends
            ' at another blank line, a boundary line or the end; FromBase64String skips the line
            ' breaks inside it, and the decoded text is appended, so asserts find body and
            ' attachment text as plain strings.
            For Each m As Match In Regex.Matches(q, "\r\n\r\n([A-Za-z0-9+/=\r\n]{8,})(?=\r\n\r\n|\r\n--|\s*$)")
                Try
                    ' Plain text that happens to fit the pattern but is not valid base64 raises
                    ' FormatException and is ignored.
                    q &= vbLf & Text.Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(1).Value))
                Catch ex As FormatException
                End Try
            Next
            oRet.Add(q)
        Next
        Return oRet
    End Function

    ' The bytes of a "Q" encoded word (=XX and _ for a space).
    Private Function WordBytes(q As String) As Byte()
        Dim oB As New List(Of Byte), n = 0
        Do While n < q.Length
            ' "=" plus two hex digits gives one byte and moves on by three, "_" gives a space, and
            ' any other character gives its own code, e.g. "A=41_" gives 65, 65, 32; a character
            ' above 255 or a "=" with fewer than two characters after it throws.
            If q(n) = "="c Then oB.Add(Convert.ToByte(q.Substring(n + 1, 2), 16)) : n += 3 Else oB.Add(CByte(If(q(n) = "_"c, 32, AscW(q(n))))) : n += 1
        Loop
        Return oB.ToArray()
    End Function

    <Fact>
    Public Sub J60_MailerGetsTheRecordsAddress()
        Dim oMain = Paid()
        SetItem(15, "taro.j60@example.jp")
        Answer("BtnYes1")                       '「…を宛先にして、メーラーを起動します。」
        ' The queued BtnYes1 answers the confirmation the click shows, so the mailer is launched.
        oMain.MailButton.PerformClick()
        Assert.Contains("mailto:taro.j60@example.jp", ShimLog())
        Finish()
    End Sub

    <Fact>
    Public Sub J63_BrowserGetsTheRecordsUrlWithTheSchemeAdded()
        Dim oMain = Paid()
        SetItem(16, "www.example.jp/shop")
        Answer("BtnYes1")
        oMain.BrowseButton.PerformClick()
        Assert.Contains("http://www.example.jp/shop", ShimLog())
        Finish()
    End Sub

    <Fact>
    Public Sub J61_OwnMailerSendsTheGreetingBodyAndAttachmentToTheSmtpServer()
        ' A Japanese file name checks that the attachment's name survives encoding in the mail
        ' (the Matches assert below).
        Dim qAtt = IO.Path.Combine(IO.Path.GetTempPath(), "見積書.txt")
        IO.File.WriteAllText(qAtt, "見積 12,000円")
        Dim oMain = Paid()
        SetItem(15, "hanako.j61@example.jp") : SetItem(8, "佐藤花子") : SetItem(9, "")
        ' Starts True so that the False assert afterwards proves the handler ran and read the
        ' button.
        Dim bSrv = True
        OnFormLater(Of MailForm)(Sub(f)
                                     bSrv = f.ServiceSendButton.Enabled
                                     GridUtilities.aXss_SetTxt(f.MailSpread, 1, 4, qAtt)   '添付ファイル（参照で選んだもの）
                                     PressCell(f.MailSpread, 3, 4)                         '表示
                                     ' The first send uses this row with a path to no file; the
                                     ' two answers below take its confirmation and error, then the
                                     ' row is cleared and the mail sent again.
                                     GridUtilities.aXss_SetTxt(f.MailSpread, 1, 5, qAtt & ".none")   'a typed path to no file
                                     Answer("BtnYes1")
                                     Answer("BtnEnt1")                                    '「添付ファイルを読み込めません。」
                                     f.BtnSnd1.PerformClick()
                                     GridUtilities.aXss_SetTxt(f.MailSpread, 1, 5, "")
                                     Answer("BtnYes1")                                    '「現在の内容で、メール送信しますか？」
                                     Answer("BtnEnt1")                                    '「メール送信しました。」
                                     f.BtnSnd1.PerformClick()
                                 End Sub)
        ' Opens MailForm, whose queued handler does all the sending before this click returns.
        oMain.MailExportButton.PerformClick()
        Assert.False(bSrv)                      ' 弊社サーバー送信 needs Sx0
        ' The 表示 press on the attachment cell reaches the shim with the file's path.
        Assert.Contains(qAtt, ShimLog())
        Dim oMal = MailsTo("hanako.j61@example.jp")
        ' Exactly one mail shows that the first send, refused for its missing file, sent nothing.
        Assert.Single(oMal)
        Assert.Contains("Subject: ご案内", oMal(0))
        Assert.Contains("佐藤花子様" & vbCrLf & vbCrLf & "いつもお世話になっております。", oMal(0))
        ' The file name may appear after "filename=" or, once MailsTo has decoded it, on its own.
        Assert.Matches("filename=.*見積書\.txt|見積書\.txt", oMal(0))
        Assert.Contains("見積 12,000円", oMal(0))
        Finish()
    End Sub

    <Fact>
    Public Sub J61_VendorRelayNeedsSx0AndRefusesAttachmentsOver20MB()
        Dim qBig = IO.Path.Combine(IO.Path.GetTempPath(), "big.bin")
        Using oFs = IO.File.Create(qBig)
            ' 20,000,001 bytes, one byte over 20,000,000, so the size check must refuse it.
            oFs.SetLength(20000001)
        End Using
        ' "Sx0" is the licence code that enables 弊社サーバー送信, which the first J61 test shows is
        ' disabled without it.
        Dim oMain = Paid("Sx0")
        SetItem(15, "big.j61@example.jp")
        Dim bSrv = False
        OnFormLater(Of MailForm)(Sub(f)
                                     bSrv = f.ServiceSendButton.Enabled
                                     GridUtilities.aXss_SetTxt(f.MailSpread, 1, 4, qBig)
                                     Answer("BtnYes1")                                    '「現在の内容で、メール送信しますか？」
                                     Answer("BtnEnt1")                                    '「添付ファイルサイズが大きすぎます。」
                                     ' The size error comes after the confirmation, and nothing is
                                     ' sent; the form is then closed through its own exit prompt.
                                     f.ServiceSendButton.PerformClick()
                                     Pump()
                                     Answer("BtnYes1")                                    '「終了してよろしいですか？」
                                     f.BtnClo1.PerformClick()
                                 End Sub)
        oMain.MailExportButton.PerformClick()
        ' Deleted before the asserts, so a failing assert does not leave the large file behind.
        IO.File.Delete(qBig)
        Assert.True(bSrv)
        Assert.Empty(MailsTo("big.j61@example.jp"))
        Finish()
    End Sub

    <Fact>
    Public Sub J62_BulkMailSendsOneMailPerValidAddressOfTheList()
        Dim oMain = Paid(bList:=True, oBefore:=Sub()
                                      Using oCon As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DataOf("kob8x001.mdb"))
                                          oCon.Open()
                                          Using oCmd = oCon.CreateCommand()
                                              ' jiro's address has no dot after the @, and the
                                              ' test expects it to be left out as invalid while
                                              ' the other two each get one mail.
                                              oCmd.CommandText = "INSERT INTO TblAax (qIdz, qStr08, qStr15) VALUES ('1000000000000101', '一郎', 'ichiro.j62@example.jp'), ('1000000000000102', '二郎', 'jiro.j62@example'), ('1000000000000103', '三郎', 'saburo.j62@example.jp')"
                                              oCmd.ExecuteNonQuery()
                                          End Using
                                      End Using
                                  End Sub)
        ' The list shows just the three inserted records, so these tests begin from a data file
        ' holding no other records.
        Assert.Equal(3, DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount)
        OnFormLater(Of BulkMailForm)(Sub(f)
                                         Answer("BtnYes1")                                '「現在の内容で、一括メール送信しますか？」
                                         Answer("BtnEnt1")                                '「メール送信しました。」
                                         f.BtnSnd1.PerformClick()
                                     End Sub)
        ' Opens BulkMailForm, whose queued handler sends to the whole list.
        oMain.ShareFileButton.PerformClick()
        Dim oOne = MailsTo("ichiro.j62@example.jp"), oThree = MailsTo("saburo.j62@example.jp")
        Assert.Single(oOne)
        Assert.Single(oThree)
        Assert.Empty(MailsTo("jiro.j62@example"))
        Assert.Contains("Subject: ご案内", oOne(0))
        Assert.Contains("一郎様" & vbCrLf & vbCrLf & "いつもお世話になっております。", oOne(0))
        Assert.Contains("三郎様", oThree(0))
        Finish()
    End Sub
End Class
