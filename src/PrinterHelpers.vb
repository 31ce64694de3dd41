Imports System.Drawing.Printing

Public Module PrinterHelpers

    '******************************************************************************
    'bSrt_PrtChgWMI : 印刷に使うプリンターを選ばせて、既定のプリンターにする（取消は False）
    '　　既定のプリンターは、このプロセスの CUPS 既定（環境変数 PRINTER）だけを切り替える
    '******************************************************************************
    Public Function bSrt_PrtChgWMI() As Boolean
        ' A fresh PrinterSettings opens the dialog on the current default printer; Cancel returns
        ' False and changes nothing.
        Using oDia As New PrintDialog
            oDia.PrinterSettings = New PrinterSettings
            oDia.UseEXDialog = True
            If oDia.ShowDialog() <> DialogResult.OK Then Return False
            Return bSrt_PrtSetWMI(oDia.PrinterSettings.PrinterName)
        End Using
    End Function

    '******************************************************************************
    'bSrt_PrtSetWMI : 指定したプリンターを既定のプリンターにする
    '******************************************************************************
    Public Function bSrt_PrtSetWMI(ByVal qPrt As String) As Boolean
        If qPrt = "" Then Return False
        Try
            ' Only this process's environment changes. Success means a newly created
            ' PrinterSettings now reports qPrt as its default printer, so a platform that ignores
            ' PRINTER returns False, as does any exception.
            Environment.SetEnvironmentVariable("PRINTER", qPrt)
            Dim o1Lst As PrinterSettings.StringCollection = PrinterSettings.InstalledPrinters   'プリンター一覧と既定を読み直す
            Return (New PrinterSettings).PrinterName = qPrt
        Catch ex As Exception
            Return False
        End Try
    End Function

    '******************************************************************************
    'bSrt_WinVer : 対応ＯＳの確認（対応外は案内を出して False）
    '　　jVerL/jVerH (I) : 対応 Windows バージョン（10.0～11.0）
    '　　nBldL/nBldH (I) : 対応ビルド番号
    '　　bMsg        (I) : True=対応外の時に案内を出す
    '　　Windows 以外（この移植版の動作環境：Mono）は対象外として通す
    '******************************************************************************
    Public Function bSrt_WinVer(ByVal jVerL As Decimal, ByVal jVerH As Decimal, ByVal nBldL As Integer, ByVal nBldH As Integer,
                                ByVal qApp As String, ByVal qOsx As String, ByVal bMsg As Boolean, ByVal qUrl As String) As Boolean
        Dim oOs As OperatingSystem = Environment.OSVersion
        ' Platforms other than Windows NT pass without a check.
        If oOs.Platform <> PlatformID.Win32NT Then Return True
        Dim nBld As Integer = oOs.Version.Build
        ' Version is Major + Minor/10, e.g. 6.1 gives 6.1. Windows 11 reports 10.0, so 10.0 with
        ' build 22000 or higher is counted as 11; e.g. 10.0.22631 gives 11.
        Dim jVer As Decimal = CDec(oOs.Version.Major) + CDec(oOs.Version.Minor) / 10D
        If jVer = 10D AndAlso nBld >= 22000 Then jVer = 11D
        ' Both the version and the build must fall inside their inclusive ranges.
        If jVer >= jVerL AndAlso jVer <= jVerH AndAlso nBld >= nBldL AndAlso nBld <= nBldH Then Return True
        If bMsg Then
            ' Shown as an error with no timeout; the user must close it.
            Call My.Forms.MessageBoxHelper.n_MsgBox(MessageBoxHelper.MsgType.Err,
                qApp & "は、ご使用のＯＳ（Windows " & oOs.Version.ToString & "）には対応しておりません。" & vbCrLf & vbCrLf &
                "対応ＯＳ： " & qOsx & vbCrLf & vbCrLf & "詳しくは： " & qUrl, "■ 対応ＯＳ ■", 0, True)
        End If
        Return False
    End Function

End Module
