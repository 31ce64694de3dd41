''' <summary>
''' Runs the application's startup and shutdown, and holds the colours, column and row indexes,
''' limits, file names and settings that the rest of the program reads. Main works through a fixed
''' order. aZza_Ini1 writes defaults, and aZza_RegGet overlays the values stored in the registry.
''' The local data sets are loaded and the cloud layer is configured. Then aZza_Ini2, aZza_LicCst,
''' aZza_LicPay and aZza_SetPro derive the features and limits. After the upgrade, cloud-state and
''' postal-code steps, Main opens the main dialog. When that returns normally, aZza_SkyEnd or
''' aZza_EvrEnd push state and files back, and aZza_RegSet persists the settings. Helpers and
''' dialogs signal an early stop by setting the shared FlowState to "end", and Main answers that by
''' jumping to the common exit.
''' </summary>
Module StartupModule
    '
    '       クラス間共通変数
    '
    Public BackColor As Color = Color.FromArgb(200, 230, 190)
    Public EditColor1 As Color = Color.Ivory
    Public EditColor2 As Color = Color.Snow

    Public AaaKind As String = ""
    Public ClipAahDateChanged As String = ""
    ''' <summary>
    ''' aZza_RegSchPtn loads and saves the name and the patterns under the registry section "sch".
    ''' They are held here as plain text and pass through q_PwdEnc/q_PwdDec kind 2 only on the
    ''' registry side.
    ''' </summary>
    Public SchedulePatternName As String = ""
    Public ElectronicFindName As String = ""
    ''' <summary>
    ''' Shared signal between dialogs and the startup helpers. Main acts on "end" (stop and exit),
    ''' "ofl" (continue offline after the first paid dialog) and "abt" (skip the shutdown sync after
    ''' the main dialog). Any other value lets startup carry on.
    ''' </summary>
    Public FlowState As String = ""
    ''' <summary>
    ''' Full image and PDF folder paths, built from the application path in aZza_Ini1 and created by
    ''' Main right after. They are empty until aZza_Ini1 has run, so the folder creation has to
    ''' follow it.
    ''' </summary>
    Public q1FolImg As String = ""
    Public q1FolPdf As String = ""
    Public IdzNewCopy As String = ""
    Public q1WinOsx As String = ""

    ''' <summary>
    ''' Windows version and build bounds that are handed to bSrt_WinVer. They stay zero until
    ''' aZza_Ini2 assigns them, so that check must come after aZza_Ini2.
    ''' </summary>
    Public n1WinBldH As Integer = 0
    Public WinBuildLow As Integer = 0
    Public j1WinVerH As Decimal = 0.0
    Public j1WinVerL As Decimal = 0.0

    Public IsChanged As Boolean = False
    ''' <summary>
    ''' Persisted under the registry key "x31xbk". When the customisation code qCst is "x31" and
    ''' this is True, aZza_EvrEnd returns before the cloud backup step.
    ''' </summary>
    Public IsX31Backup As Boolean = False

    ''' <summary>
    ''' The read in aZza_RegSchPtn dimensions this to o1Max.SearchPatternLimit + 1 and uses indexes
    ''' 1 to the limit. Index 0 and the top slot are not filled there.
    ''' </summary>
    Public SchedulePatterns() As String
    ''' <summary>
    ''' Sized to UltimateProfileLimit + 1 (21 slots) in aZza_Ini1.
    ''' </summary>
    Public ProfileNames() As String
    ''' <summary>
    ''' aZza_Ini1 dimensions this to indexes 0 to 5 and fills entries 1 to 4.
    ''' </summary>
    Public HeaderColors() As Color

    ''' <summary>
    ''' Every b_Reg call here uses this as the registry root. It is also the key for b_AppOne and
    ''' the base of the upgrade executable name in o0Upx2, so changing it separates the program from
    ''' settings stored earlier.
    ''' </summary>
    Public Const z1AppId As String = "kob8"
    Public Const z1AppNme As String = "『顧客番８』"
    Public Const z1AppTtl As String = "自由自在に業務管理／顧客管理できる、業務管理／顧客管理ソフト"
    ''' <summary>
    ''' Passed to aSky_SetApp and copied to o0App.qVer. It is also trimmed by q_StrLft with width 8
    ''' for the upgrade check in Main.
    ''' </summary>
    Public Const z1AppVer As String = "8.0.1.02.b"
    Public Const z1AppCpy As String = "Copyright(C) 1998-2025 Sample Software Lab."

    ''' <summary>
    ''' 1-based columns of a two-sided layout. Columns 1 to 5 and 9 to 13 are parallel
    ''' name/data/header/link sets, and 6 to 8 hold the master actions. z1ColAabHedS equals the last
    ''' index, 13, and doubles as the count. ClipboardAabWidth in aZza_Ini1 holds one width for each
    ''' of these 13 columns.
    ''' </summary>
    Public Const z1ColAabNme1 As Integer = 1
    Public Const z1ColAabDat1 As Integer = 2
    Public Const z1ColAabHed1 As Integer = 3
    Public Const z1ColAabLnk1 As Integer = 4
    Public Const z1ColAabLnx1 As Integer = 5
    Public Const z1ColAabMasCll As Integer = 6
    Public Const z1ColAabMasReg As Integer = 7
    Public Const z1ColAabMasEdt As Integer = 8
    Public Const z1ColAabNme2 As Integer = 9
    Public Const z1ColAabDat2 As Integer = 10
    Public Const z1ColAabHed2 As Integer = 11
    Public Const z1ColAabLnk2 As Integer = 12
    Public Const z1ColAabLnx2 As Integer = 13
    Public Const z1ColAabHedS As Integer = 13

    ''' <summary>
    ''' Columns of the history grid, 1 to 8. In aZza_Ini1 the z1ColAahStr1 to z1ColAahStr4 range (3
    ''' to 6) selects the wider 140 entries of ClipboardAahWidth.
    ''' </summary>
    Public Const z1ColAahChk As Integer = 1
    Public Const z1ColAahDte As Integer = 2
    Public Const z1ColAahStr1 As Integer = 3
    Public Const z1ColAahStr2 As Integer = 4
    Public Const z1ColAahStr3 As Integer = 5
    Public Const z1ColAahStr4 As Integer = 6
    Public Const z1ColAahNum As Integer = 7
    Public Const z1ColAahSum As Integer = 8

    ''' <summary>
    ''' Column layout of the main list. For field number k, the text column is k + 1 (k = 1 to 36
    ''' gives 2 to 37), the date column is k + 37 (38 to 49), the number column is k + 49 (50 to 61)
    ''' and the check column is k + 61 (62 to 73). History, extension, update and index columns
    ''' follow up to 85. z1ColAasIdz doubles as the column count when aZza_Ini1 builds the width
    ''' lists.
    ''' </summary>
    Public Const z1ColAasExt0 As Integer = 1
    Public Const z1ColAasStr01 As Integer = 2
    Public Const z1ColAasStr02 As Integer = 3
    Public Const z1ColAasStr03 As Integer = 4
    Public Const z1ColAasStr04 As Integer = 5
    Public Const z1ColAasStr05 As Integer = 6
    Public Const z1ColAasStr06 As Integer = 7
    Public Const z1ColAasStr07 As Integer = 8
    Public Const z1ColAasStr08 As Integer = 9
    Public Const z1ColAasStr09 As Integer = 10
    Public Const z1ColAasStr10 As Integer = 11
    Public Const z1ColAasStr11 As Integer = 12
    Public Const z1ColAasStr12 As Integer = 13
    Public Const z1ColAasStr13 As Integer = 14
    Public Const z1ColAasStr14 As Integer = 15
    Public Const z1ColAasStr15 As Integer = 16
    Public Const z1ColAasStr16 As Integer = 17
    Public Const z1ColAasStr17 As Integer = 18
    Public Const z1ColAasStr18 As Integer = 19
    Public Const z1ColAasStr19 As Integer = 20
    Public Const z1ColAasStr20 As Integer = 21
    Public Const z1ColAasStr21 As Integer = 22
    Public Const z1ColAasStr22 As Integer = 23
    Public Const z1ColAasStr23 As Integer = 24
    Public Const z1ColAasStr24 As Integer = 25
    Public Const z1ColAasStr25 As Integer = 26
    Public Const z1ColAasStr26 As Integer = 27
    Public Const z1ColAasStr27 As Integer = 28
    Public Const z1ColAasStr28 As Integer = 29
    Public Const z1ColAasStr29 As Integer = 30
    Public Const z1ColAasStr30 As Integer = 31
    Public Const z1ColAasStr31 As Integer = 32
    Public Const z1ColAasStr32 As Integer = 33
    Public Const z1ColAasStr33 As Integer = 34
    Public Const z1ColAasStr34 As Integer = 35
    Public Const z1ColAasStr35 As Integer = 36
    Public Const z1ColAasStr36 As Integer = 37
    Public Const z1ColAasDte01 As Integer = 38
    Public Const z1ColAasDte02 As Integer = 39
    Public Const z1ColAasDte03 As Integer = 40
    Public Const z1ColAasDte04 As Integer = 41
    Public Const z1ColAasDte05 As Integer = 42
    Public Const z1ColAasDte06 As Integer = 43
    Public Const z1ColAasDte07 As Integer = 44
    Public Const z1ColAasDte08 As Integer = 45
    Public Const z1ColAasDte09 As Integer = 46
    Public Const z1ColAasDte10 As Integer = 47
    Public Const z1ColAasDte11 As Integer = 48
    Public Const z1ColAasDte12 As Integer = 49
    Public Const z1ColAasNum01 As Integer = 50
    Public Const z1ColAasNum02 As Integer = 51
    Public Const z1ColAasNum03 As Integer = 52
    Public Const z1ColAasNum04 As Integer = 53
    Public Const z1ColAasNum05 As Integer = 54
    Public Const z1ColAasNum06 As Integer = 55
    Public Const z1ColAasNum07 As Integer = 56
    Public Const z1ColAasNum08 As Integer = 57
    Public Const z1ColAasNum09 As Integer = 58
    Public Const z1ColAasNum10 As Integer = 59
    Public Const z1ColAasNum11 As Integer = 60
    Public Const z1ColAasNum12 As Integer = 61
    Public Const z1ColAasChk01 As Integer = 62
    Public Const z1ColAasChk02 As Integer = 63
    ''' <summary>
    ''' aZza_Ini1 also reads z1ColAasChk03 (64) and z1ColAasExt3 (80) as RGB channel levels for
    ''' HeaderColors. Renumbering these columns therefore changes those colours as well.
    ''' </summary>
    Public Const z1ColAasChk03 As Integer = 64
    Public Const z1ColAasChk04 As Integer = 65
    Public Const z1ColAasChk05 As Integer = 66
    Public Const z1ColAasChk06 As Integer = 67
    Public Const z1ColAasChk07 As Integer = 68
    Public Const z1ColAasChk08 As Integer = 69
    Public Const z1ColAasChk09 As Integer = 70
    Public Const z1ColAasChk10 As Integer = 71
    Public Const z1ColAasChk11 As Integer = 72
    Public Const z1ColAasChk12 As Integer = 73
    Public Const z1ColAasHstRowS As Integer = 74
    Public Const z1ColAasHstChkS As Integer = 75
    Public Const z1ColAasHstDteLast As Integer = 76
    Public Const z1ColAasHstSum As Integer = 77
    Public Const z1ColAasExt1 As Integer = 78
    Public Const z1ColAasExt2 As Integer = 79
    Public Const z1ColAasExt3 As Integer = 80
    Public Const z1ColAasUpd As Integer = 81
    Public Const z1ColAasExt4 As Integer = 82
    Public Const z1ColAasExt5 As Integer = 83
    Public Const z1ColAasExt6 As Integer = 84
    Public Const z1ColAasIdz As Integer = 85

    ''' <summary>
    ''' Columns 1 to 8 of the extension grid. ClipboardExpandWidth in aZza_Ini1 lists its eight
    ''' widths in this order.
    ''' </summary>
    Public Const z1ColXpdHed As Integer = 1
    Public Const z1ColXpdStr As Integer = 2
    Public Const z1ColXpdMasCll As Integer = 3
    Public Const z1ColXpdMasReg As Integer = 4
    Public Const z1ColXpdMasEdt As Integer = 5
    Public Const z1ColXpdDte As Integer = 6
    Public Const z1ColXpdNum As Integer = 7
    Public Const z1ColXpdChk As Integer = 8

    ''' <summary>
    ''' Row numbers in the header grid. Text rows run 1 to 36. Dates, numbers and checks share a
    ''' second 1 to 36 range split into blocks of twelve: 1-12, 13-24 and 25-36. The number and
    ''' check loops in aZza_Ini1 run over 13..24 and 25..36 to match these blocks.
    ''' </summary>
    Public Const z1RowAabStr1 As Integer = 1
    Public Const z1RowAabStr2 As Integer = 36
    Public Const z1RowAabDte1 As Integer = 1
    Public Const z1RowAabDte2 As Integer = 12
    Public Const z1RowAabNum1 As Integer = 13
    Public Const z1RowAabNum2 As Integer = 24
    Public Const z1RowAabChk1 As Integer = 25
    Public Const z1RowAabChk2 As Integer = 36

    ''' <summary>
    ''' A second row numbering that runs from 1 to 21, with z1RowAabChkS as its last row.
    ''' </summary>
    Public Const z1RowAabPicImg As Integer = 1
    Public Const z1RowAabPicSet As Integer = 2
    Public Const z1RowAabPicCls As Integer = 3
    Public Const z1RowAabPicDsp As Integer = 4
    Public Const z1RowAabAge As Integer = 5
    Public Const z1RowAabYearS As Integer = 6
    Public Const z1RowAabZza1 As Integer = 7
    Public Const z1RowAabZaz1 As Integer = 8
    Public Const z1RowAabZza2 As Integer = 9
    Public Const z1RowAabZaz2 As Integer = 10
    Public Const z1RowAabMal As Integer = 11
    Public Const z1RowAabMlx As Integer = 12
    Public Const z1RowAabBrw As Integer = 13
    Public Const z1RowAabUpd As Integer = 14
    Public Const z1RowAabObo As Integer = 15
    Public Const z1RowAabXpd As Integer = 16
    Public Const z1RowAabImg As Integer = 17
    Public Const z1RowAabPdf As Integer = 18
    Public Const z1RowAabMap As Integer = 19
    Public Const z1RowAabBcd As Integer = 20
    Public Const z1RowAabChkS As Integer = 21

    Public Const BarcodeSize As Integer = 8

    Public Const z1DecZero As Boolean = True

    ''' <summary>
    ''' HeadFile becomes o0App.qFilDat and is passed to both aSky_SetBas and aSky_SetApp.
    ''' </summary>
    Public Const DbxExeFile As String = "dbx1.exe"
    Public Const HeadFile As String = "kob8x"
    Public Const HelpFile As String = "kob8.chm"
    Public Const InfoFile As String = "kob8inf.dat"
    Public Const MaintenanceFile As String = "kob8mnt.dat"
    Public Const z1FilNew As String = "kob8new.dat"

    Public Const z1FilClpImg As String = "_i"
    Public Const z1FilClpPdf As String = "_p"
    ''' <summary>
    ''' Each folder name ends in a backslash, so Main and aZza_Ini1 append it straight to
    ''' q_AppPth(True) to form full paths.
    ''' </summary>
    Public Const DataFolderE As String = "date\"
    Public Const DataFolderF As String = "datf\"
    Public Const DataFolderS As String = "dats\"
    Public Const z1FolImg As String = "img\"
    Public Const z1FolPdf As String = "pdf\"
    Public Const z1FolTmp As String = "tmp\"
    Public Const TemplateFolderName As String = "tpl\"

    ''' <summary>
    ''' aZza_Ini1 takes these as the default main-window size, 840 wide and 800 high. aZza_RegGet
    ''' keeps them unless the registry holds positive values.
    ''' </summary>
    Public Const z1FrmMinHei As Integer = 800
    Public Const z1FrmMinWid As Integer = 840

    ''' <summary>
    ''' The text header lists built in aZza_Ini1 have z1HedStrS (36) lines. The date list has
    ''' HeadOtherCount (12) lines, which also matches the twelve-line number and check lists.
    ''' </summary>
    Public Const z1HedStrS As Integer = 36
    Public Const HeadOtherCount As Integer = 12

    Public Const MailMaxSize As Long = 20000000

    Public Const z1PrfColS As Integer = 14
    Public Const z1PrfRowS As Integer = 97
    ''' <summary>
    ''' Copied into o0App.qPwdMdb by aZza_Ini1 and passed to aSky_SetApp.
    ''' </summary>
    Public Const DatabasePassword As String = "kob7pwd"

    Public Const z1SrtNew As String = "＜新規作成順＞"
    Public Const SortNoneText As String = "＜指定なし＞"
    ''' <summary>
    ''' Handed to aSky_SetApp as its group-count argument.
    ''' </summary>
    Public Const StandardGroupCount As Integer = 30

    ''' <summary>
    ''' Fixed ceilings that do not depend on the edition, used to size arrays and lists.
    ''' z1UltJumpAas gives q0GrpA 1000 slots, and UltimateXpdLimit yields 999 extension names. The
    ''' limits actually in force live in o1Max and are set by aZza_Ini2 and aZza_SetPro.
    ''' </summary>
    Public Const z1UltAasFixColS As Integer = 12
    Public Const z1UltJumpAas As Integer = 999
    Public Const z1UltJumpPrv As Integer = 99
    Public Const UltimateMasterLimit As Integer = 200000
    Public Const UltimateProfileLimit As Integer = 20
    Public Const UltimatePatternLimit As Integer = 99
    Public Const UltimateXpdLimit As Integer = 999

    Public Const z1UrlTop As String = "https://www.vendor.example/"
    Public Const z1UrlBfr As String = "https://www.vendor.example/qfrm/SslBfr.html"
    Public Const SslQuestionUrl As String = "https://www.vendor.example/qfrm/SslUsr.html"
    Public Const z1UrlReg As String = "https://www.vendor.example/qfrm/SslReg.html"
    Public Const z1UrlSec As String = "https://www.vendor.example/bas/BasSec.html"

    Public Const z1UrlKob As String = "https://www.vendor.example/kob8/"
    Public Const z1UrlBuy As String = "https://www.vendor.example/kob8/KobBuy.html"
    Public Const z1UrlSpe As String = "https://www.vendor.example/kob8/KobSpe.html"
    Public Const z1UrlUpd As String = "https://www.vendor.example/kob8/KobUpd.html"
    Public Const UpgradeUrl As String = "https://www.vendor.example/upx/kob8/"
    Public Const UpgradeFile As String = "kob8.upx"
    Public Const z1UpyUrl As String = "https://www.vendor.example/upy/"
    Public Const ZipFile As String = "zip.upy"

    Public Const z1UrlKob8Rot As String = "https://cloud.vendor.example/kob8/"
    Public Const z1UrlKob8EvrAco As String = "https://cloud.vendor.example/kob8/evr/aco/"
    Public Const z1UrlKob8SkyAco As String = "https://cloud.vendor.example/kob8/sky/aco/"

    ''' <summary>
    ''' FTP folder tree for the two cloud kinds (evr and sky), with separate aco, log, dat and bak
    ''' folders. aSky_SetBas receives the aco and log folders, and aSky_SetEch receives the dat and
    ''' bak folders.
    ''' </summary>
    Public Const FtpRootUrl As String = "ftp://ftp.vendor.example/cloud/public_html/kob8/"
    Public Const z1FtpKob8EvrAco As String = "ftp://ftp.vendor.example/cloud/public_html/kob8/evr/aco/"
    Public Const z1FtpKob8EvrLog As String = "ftp://ftp.vendor.example/cloud/public_html/kob8/evr/log/"
    Public Const z1FtpKob8SkyAco As String = "ftp://ftp.vendor.example/cloud/public_html/kob8/sky/aco/"
    Public Const z1FtpKob8SkyLog As String = "ftp://ftp.vendor.example/cloud/public_html/kob8/sky/log/"

    Public Const FtpLogin As String = "<FTP_USER>"
    Public Const z1FtpKob8Pwd As String = "<FTP_PASSWORD>"

    Public Const z1FtpKob8EvrDat01 As String = "ftp://ftp.vendor.example/cloud/public_html/kob8/evr/dat/"
    Public Const z1FtpKob8EvrBak01 As String = "ftp://ftp.vendor.example/cloud/public_html/kob8/evr/bak/"
    Public Const z1FtpKob8SkyDat01 As String = "ftp://ftp.vendor.example/cloud/public_html/kob8/sky/dat/"
    Public Const FtpLogin01 As String = "<FTP_USER>"
    Public Const z1FtpKob8Pwd01 As String = "<FTP_PASSWORD>"

    Public Const z1AdrFrom As String = "sender@vendor.example"
    Public Const z1NmeFrom As String = "Sample Software Lab"

    ''' <summary>
    ''' Copied into o0App by aZza_Ini1 and passed to aSky_SetApp together with the sender fields.
    ''' </summary>
    Public Const SmtpServer As String = "smtp.vendor.example"
    Public Const SmtpPort As String = "587"

    Public Const CredentialUser As String = "sender@vendor.example"
    Public Const CredentialPartOne As String = "<SMTP_PASSWORD_PART1>"
    Public Const CredentialPartTwo As String = "<SMTP_PASSWORD_PART2>"
    Public Const CredentialPassword As String = "<SMTP_PASSWORD>"

    Public Const z1TblAax As String = "TblAax"
    Public Const z1TblHed As String = "TblHed"
    Public Const z1TblIni As String = "TblIni"
    Public Const z1TblMas As String = "TblMas"
    Public Const z1TblPrs As String = "TblPrs"

    Public Sub Main()
        ' Set True in two cases: when aZza_Pre finds no stored program folder (a first launch),
        ' and when the paid-start dialog leaves FlowState as "ofl". It skips the upgrade check and
        ' the postal-code update. The cloud system check is gated by o0App.bOfflin instead.
        Dim bOfflin As Boolean = False
        '
        '       VB起動（ショートカットのプロパティで設定可等）
        '
        Application.EnableVisualStyles()
        ' This runs before the instance check, so a launch that is refused later has still cleared
        ' this folder.
        a_DelTmp("C:\ProgramWaTmp\")
        ' In development (b_Dev True), b_AppOne is not asked. Otherwise a False result skips all
        ' startup and falls through to Tag_End, as does a False from b_HddSsd.
        If b_Dev() OrElse b_AppOne("stt", z1AppId, z1AppNme, True) Then
            If b_HddSsd(z1AppNme) Then
                ' Relative paths used from here on resolve against the program folder.
                Environment.CurrentDirectory = q_AppPth(True)
                '
                '       事前処理
                '
                aZza_Pre(bOfflin)
                '
                '       環境変数設定
                '
                aZza_Ini1()
                '
                '       ほかの初期設定／現在の設定取得
                '
                b0Dmy = b_FolMak(q_AppPth(True) & DataFolderE, 0, "")
                ' q1FolImg and q1FolPdf are usable here because aZza_Ini1 has just built them.
                b0Dmy = b_FolMak(q_AppPth(True) & DataFolderF, 0, "")
                b0Dmy = b_FolMak(q_AppPth(True) & DataFolderS, 0, "")
                b0Dmy = b_FolMak(q_AppPth(True) & TemplateFolderName, 0, "")
                b0Dmy = b_FolMak(q1FolImg, 0, "")
                b0Dmy = b_FolMak(q1FolPdf, 0, "")
                ' The temp folder is deleted and recreated at every start, and Tag_End removes it
                ' again on every exit path.
                a_FolDelMak(o0App.qFolTmp)
                ' Registry values overwrite the aZza_Ini1 defaults. This must come before
                ' aZza_Ini2, which branches on the edition code, paid flag and group read here.
                aZza_RegGet()
                ' Paid installs (nKndPaid 1) of product kind 1 run bZzc_DatFill on the E data
                ' folder. Trial installs and product kind 2 skip it.
                If o0App.nKndPaid = 1 And o0App.nKndPrd = 1 Then
                    b0Dmy = bZzc_DatFill(q_AppPth(True) & DataFolderE)
                End If
                '
                b0Dmy = RunLoadOperation("grp")
                ' lcl is loaded before aZza_Ini2, which copies LocalSettings.FolderDio into
                ' DialogTransfer. aZza_SkyFst reloads ini, hed, prs and dt1 after downloading
                ' cloud files.
                b0Dmy = RunLoadOperation("lcl")
                b0Dmy = RunLoadOperation("ini")
                b0Dmy = RunLoadOperation("hed")
                b0Dmy = RunLoadOperation("prs")
                b0Dmy = RunLoadOperation("dt1")
                '
                '       クラウド設定
                '
                aSky_SetBas(FtpRootUrl,
                            z1FtpKob8EvrAco,
                            z1FtpKob8EvrLog,
                            z1FtpKob8SkyAco,
                            z1FtpKob8SkyLog,
                            FtpLogin,
                            z1FtpKob8Pwd,
                            z1UrlKob8Rot,
                            z1UrlKob8EvrAco,
                            z1UrlKob8SkyAco,
                            HeadFile,
                            q_AppPth(True) & TemplateFolderName,
                            True)
                ' o0App.mUseS already includes the increment made by aZza_RegGet for this launch.
                aSky_SetApp(False,
                            HeadFile,
                            StandardGroupCount,
                            1,
                            z1AppNme,
                            z1AppVer,
                            DatabasePassword,
                            Environment.MachineName,
                            q_MacAdr(),
                            z1AdrFrom,
                            z1NmeFrom,
                            SmtpServer,
                            SmtpPort,
                            CredentialUser,
                            CredentialPassword,
                            o0App.mUseS)
                ' o0App.nSvrS is 1 from aZza_Ini1, so o0SksA gets indexes 0 to 2. aSky_SetEch is
                ' then called with server number 1. Later code indexes o0SksA by o0App.nSvrNbr,
                ' which comes from the registry.
                ReDim o0SksA(o0App.nSvrS + 1)
                aSky_SetEch(1,
                            z1FtpKob8EvrDat01,
                            z1FtpKob8EvrBak01,
                            z1FtpKob8SkyDat01,
                            FtpLogin,
                            z1FtpKob8Pwd)
                '
                '       Cloudの状態チェックが必要な場合
                '
                Select Case o0App.nKndPaid
                    ' Trial installs (nKndPaid 0) see the "fre1" dialog before any limits are
                    ' applied. The dialog can stop the run by leaving FlowState as "end".
                    Case 0
                        DialogRouter.DispatchByCode("fre1")
                        If FlowState = "end" Then
                            GoTo Tag_End
                        End If
                End Select
                '
                '       初期設定／現在の設定取得
                '
                aZza_Ini2()
                ' aZza_Ini2 has just reset Features and o1Max from the edition and paid flag. From
                ' here on, code sees the final limits, apart from the raises aZza_SetPro may add
                ' below.
                LoadPrefectureNames()
                '
                '       処理開始
                '
                Select Case o0App.nKndPaid
                    Case 1
                        ' Paid path. "fst1" comes first, and FlowState is re-read after it.
                        DialogRouter.DispatchByCode("fst1")
                        If FlowState = "end" Then
                            GoTo Tag_End
                        End If
                        '
                        If o0App.qCst <> "" Then
                            ' The customisation and paid-service notes are added only when their
                            ' stored codes are non-empty, and each helper rewrites the registry.
                            aZza_LicCst()
                        End If
                        If o0App.qPay <> "" Then
                            aZza_LicPay()
                        End If
                        ' This must follow aZza_LicPay, because Features.ProEnabled is switched on
                        ' there.
                        aZza_SetPro()
                        '
                        Select Case FlowState
                            Case "ofl"
                                ' Offline here skips the product-2 download, the upgrade check and
                                ' the postal update. The second paid dialog is skipped as well.
                                bOfflin = True
                            Case Else
                                Select Case o0App.nKndPrd
                                    ' For product kind 2, the "bas" -21 file is downloaded from
                                    ' this account's sky data folder (qFtpSkyDat plus qNbx plus
                                    ' "/") into qFolDatS. grp is reloaded only when that download
                                    ' succeeds.
                                    Case 2
                                        With o0App
                                            If bSky_DwlFilEch(.nSvrNbr,
                                                              o0SksA(.nSvrNbr).qFtpSkyDat & .qNbx & "/",
                                                              .qFolDatS,
                                                              AppHelpers.GetFileName("bas", -21),
                                                              0,
                                                              "") Then
                                                b0Dmy = RunLoadOperation("grp")
                                            End If
                                        End With
                                End Select
                                ' "fst2" runs for every online paid start, whatever the product
                                ' kind.
                                DialogRouter.DispatchByCode("fst2")
                                If FlowState = "end" Then
                                    GoTo Tag_End
                                End If
                        End Select
                End Select
                '
                '       バージョンアップチェック
                '
                If Not bOfflin Then
                    ' Extra text handed to the upgrade prompt through q0Msg.
                    q0Msg = vbCrLf & vbCrLf & "なお、（「一覧選択」画面等のリボンの）ヘルプタブに 修正版／最新版情報 がありますので、更新内容を確認することができます。"
                    ' A True result from b_Upx2 ends startup, so the main dialog is not opened on
                    ' that path.
                    If b_Upx2(UpgradeUrl, UpgradeFile, q_StrLft(z1AppVer, 8, 0), q0Msg, o0Upx2, True) Then
                        GoTo Tag_End
                    End If
                End If
                '
                '       システムチェック
                '
                If Not o0App.bOfflin Then
                    ' Product kind 2 runs the full sky start-up. Any other kind runs aZza_EvrFst.
                    ' Either one may set FlowState to "end" when the user declines a retry.
                    Select Case o0App.nKndPrd
                        Case 2
                            aZza_SkyFst()
                        Case Else
                            aZza_EvrFst()
                    End Select
                    If FlowState = "end" Then
                        GoTo Tag_End
                    End If
                End If
                '
                '       郵便番号ファイル更新
                '
                If Not bOfflin And Not o0App.bOfflin AndAlso
                   Features.bZipAdr Then
                    ' Features.bZipAdr is switched on in the "hyp" branch of aZza_Ini2. A return
                    ' of 21 is the case reported as an updated dictionary, and other results pass
                    ' silently.
                    Select Case n_ZipAdrUpd(z1UpyUrl,
                                            ZipFile,
                                            q_AppPth(True),
                                            0,
                                            "")
                        Case 21
                            q0Msg = "郵便番号辞書ファイルを更新しました。"
                            q0Ttl = "■ 郵便番号辞書ファイル更新 ■"
                            n0Dmy = MessageBoxHelper.n_MsgBox(1, q0Msg, q0Ttl, 10, True)
                    End Select
                End If
                '
                '       アプリケーションQ＆Aより起動された場合はレジストリ作成
                '
                If bSrt_WinVer(j1WinVerL,
                               j1WinVerH,
                               WinBuildLow,
                               n1WinBldH,
                               z1AppNme,
                               q1WinOsx,
                               True,
                               SslQuestionUrl) Then
                    ' Patterns are read (kind other than 2) just before the main dialog. By then
                    ' o1Max.SearchPatternLimit has its final value, which is 1 or 3 depending on
                    ' edition and trial state.
                    aZza_RegSchPtn(1)
                    ' The code after this line runs once the "aaa1" dialog returns.
                    DialogRouter.DispatchByCode("aaa1")
                    ' "abt" or "end" skips the whole shutdown block, including the cloud
                    ' close-down, aZza_RegSet and the lcl save.
                    If FlowState = "abt" Or
                       FlowState = "end" Then
                    Else
                        If Not o0App.bOfflin Then
                            Select Case o0App.nKndPrd
                                Case 2
                                    ' These routines may set FlowState to "end", but it is not
                                    ' re-checked here. The upload, the registry save and the local
                                    ' save still follow.
                                    aZza_SkyEnd()
                                Case Else
                                    aZza_EvrEnd()
                            End Select
                            ' Runs for every online install, after whichever close-down path ran.
                            b0Dmy = bSky_AcsUpl2(z1AppId, 0, "")
                        End If
                        ' This runs after aZza_EvrEnd, so a backup date written into qCldBak there
                        ' is persisted in the same shutdown.
                        aZza_RegSet()
                        b0Dmy = RunSaveOperation("lcl", Nothing, Nothing)
                        ' Removes the working folder that aZza_Ini1 set in o0Upx2.qFol.
                        b0Dmy = b_FolDel(o0Upx2.qFol, 0, "")
                    End If
                End If
            End If
        End If
        '
        '       終了
        '
Tag_End:
        ' Every early GoTo and the normal path meet here. As with the start check, b_AppOne is not
        ' called in development.
        If Not b_Dev() Then
            b0Dmy = b_AppOne("end", z1AppId, z1AppNme, True)
        End If
        b0Dmy = b_FolDel(o0App.qFolTmp, 0, "")
        ' Application.Exit closes the open forms, and End then stops the process outright.
        Application.Exit()
        End
    End Sub

    ''' <summary>
    ''' Kind 2 writes SchedulePatternName and SchedulePatterns to the "sch" section. Any other kind
    ''' redimensions the array and reads the values back. Value names are "nme" plus "p" followed by
    ''' q_StrRit applied to (100 + n) with width 2; for n = 3 the string passed in is "103".
    ''' </summary>
    Public Sub aZza_RegSchPtn(nKnd As Integer)
        Dim n As Integer = 0
        Dim q As String = ""
        Dim qDat As String = ""

        Select Case nKnd
            Case 2
                '
                b0Dmy = b_Reg(2, z1AppId, "sch",
                              "nme",
                              q_PwdEnc(2, SchedulePatternName, False), 0, "")
                ' This loop indexes SchedulePatterns up to the current limit. A read must
                ' therefore have sized the array first, with a limit at least this large.
                For n = 1 To o1Max.SearchPatternLimit Step 1
                    q = "p" & q_StrRit((100 + n).ToString, 2, 0)
                    b0Dmy = b_Reg(2, z1AppId, "sch",
                                  q,
                                  q_PwdEnc(2, SchedulePatterns(n), False), 0, "")
                Next n
            Case Else
                '
                ReDim SchedulePatterns(o1Max.SearchPatternLimit + 1)
                '
                SchedulePatternName = ""
                If b_Reg(1, z1AppId, "sch",
                         "nme",
                         qDat, 0, "") Then
                    SchedulePatternName = q_PwdDec(2, qDat, False)
                End If
                '
                For n = 1 To o1Max.SearchPatternLimit Step 1
                    q = "p" & q_StrRit((100 + n).ToString, 2, 0)
                    ' ReDim leaves each element as Nothing. Setting "" first means a missing
                    ' registry value yields an empty string.
                    SchedulePatterns(n) = ""
                    If b_Reg(1, z1AppId, "sch",
                             q,
                             qDat, 0, "") Then
                        SchedulePatterns(n) = q_PwdDec(2, qDat, False)
                    End If
                Next n
        End Select
    End Sub

    ''' <summary>
    ''' Writes every persisted o0App field to the "app" section, using the value names aZza_RegGet
    ''' reads. Most values pass through q_PwdEnc kind 2. Group, category and window geometry are
    ''' written as plain text. Numbers go out through ToString and are read back with n_Cchg or
    ''' m_Cchg.
    ''' </summary>
    Public Sub aZza_RegSet() '                                  登録・作成
        With o0App
            b0Dmy = b_Reg(2, z1AppId, "app", "pad", q_PwdEnc(2, .nKndPaid.ToString, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "prd", q_PwdEnc(2, .nKndPrd.ToString, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "nbx", q_PwdEnc(2, .qNbx, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "lmt", q_PwdEnc(2, .nLmt.ToString, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "edi", q_PwdEnc(2, .qEdi, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "ist", q_PwdEnc(2, .nIstS.ToString, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "nme", q_PwdEnc(2, .qUsrNme, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "mal", q_PwdEnc(2, .qUsrMal, False), 0, "")
            ' The password is encoded twice, kind 1 inside kind 2. aZza_RegGet decodes kind 2
            ' first and then kind 1.
            b0Dmy = b_Reg(2, z1AppId, "app", "pwd", q_PwdEnc(2, q_PwdEnc(1, .qPwd, False), False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "svr", q_PwdEnc(2, .nSvrNbr.ToString, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "cst", q_PwdEnc(2, .qCst, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "pay", q_PwdEnc(2, .qPay, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "app", q_PwdEnc(2, .qAppNme, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "lif", q_PwdEnc(2, .qLicInf, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "reg", q_PwdEnc(2, .qUsrReg, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "mes", q_PwdEnc(2, .qMesDtx, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "bak", q_PwdEnc(2, .qCldBak, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "bax", q_PwdEnc(2, .qCldBax, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "baq", q_PwdEnc(2, .qCldBaq, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "pwm", q_PwdEnc(2, .qPwdMry, False), 0, "")
            ' Stored unencoded. aZza_RegGet reads "grp" and "ctg" without q_PwdDec.
            b0Dmy = b_Reg(2, z1AppId, "app", "grp", .nGrpNow.ToString, 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "ctg", .nCtg.ToString, 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "uss", q_PwdEnc(2, .mUseS.ToString, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "udt", q_PwdEnc(2, .qUseDte, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "uds", q_PwdEnc(2, .nUseDteS.ToString, False), 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "new", q_PwdEnc(2, .qInfNew, False), 0, "")
            ' In development the data folder value is left untouched. aZza_RegGet ignores it there
            ' and uses the program folder instead.
            If Not b_Dev() Then
                b0Dmy = b_Reg(2, z1AppId, "app", "fol", q_PwdEnc(2, .qFolDatE, False), 0, "")
            End If
            b0Dmy = b_Reg(2, z1AppId, "app", "mdi", .nMdiWin.ToString, 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "lft", .nMdiLft.ToString, 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "top", .nMdiTop.ToString, 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "wid", .nMdiWid.ToString, 0, "")
            b0Dmy = b_Reg(2, z1AppId, "app", "hei", .nMdiHei.ToString, 0, "")
            ' IsX31Backup goes out as the text "True" or "False". aZza_RegGet assigns the decoded
            ' text straight back to the Boolean.
            b0Dmy = b_Reg(2, z1AppId, "app", "x31xbk", q_PwdEnc(2, IsX31Backup.ToString, False), 0, "")
        End With
    End Sub

    Public Function bZza_RegLix(ByRef nRetErr As Integer,
                                ByRef qRetErr As String) As Boolean 'True:Ok
        ' Removes the whole "app" subkey under z1AppId. The error code and text come back through
        ' the ByRef arguments.
        Return b_RegDel(z1AppId & "\app", nRetErr, qRetErr)
    End Function

    ''' <summary>
    ''' Close-down for installs that are not product kind 2. It does nothing unless the "grx" data
    ''' operation succeeds for the current group, using the main result grid's row count. After that
    ''' it closes the cloud state (kind 2) and may run the cloud backup.
    ''' </summary>
    Private Sub aZza_EvrEnd()
        Dim n As Integer = 0
        Dim q As String = ""

        With o0App
            If RunDataOperation("grx",
                                .nGrpNow,
                                n0DmyA,
                                DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount,
                                "") Then
TAG_USE:
                ' b_ErrRetry returning True loops back to this label. False sets FlowState to
                ' "end" and leaves before the backup step.
                If Not bSky_UseSttEnd2(2, .qNbx, 0, 0, .qClpXpm, n, q) Then
                    If MessageBoxHelper.b_ErrRetry(n, "クラウドエラー", q) Then
                        GoTo TAG_USE
                    Else
                        FlowState = "end"
                        Exit Sub
                    End If
                End If
                '
                Select Case o0App.qCst
                    ' The "x31" customisation with IsX31Backup set returns here, so no backup
                    ' runs.
                    Case "x31"
                        If IsX31Backup Then
                            Exit Sub
                        End If
                End Select
                ' aZza_Ini2 turns ClipboardBackup off for trial installs, so they do not reach
                ' aSky_Xbk.
                If Features.ClipboardBackup Then
                    If AppHelpers.IsBackupDue() Then
                        aSky_Xbk()
                        ' b0CldBak is inspected after aSky_Xbk. When it is set, the date from
                        ' q_Dte(-1, False, 11) goes into qCldBak, and Main then persists that
                        ' through aZza_RegSet.
                        If b0CldBak Then
                            .qCldBak = q_Dte(-1, False, 11)
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds the shared file-name list q0FilXbxA. It then registers the cloud state as started
    ''' (kind 1) for the current group, retrying while the user agrees.
    ''' </summary>
    Private Sub aZza_EvrFst()
        Dim n As Integer = 0
        Dim nCnt As Integer = 0
        Dim nN As Integer = 0
        Dim q As String = ""

        nCnt = 4
        ' The list holds four fixed "bas" files (codes -21, -11, -1 and 0) followed by one file
        ' per group. With GroupLimit 3, n0FilXbxS is 7, filling indexes 1 to 7 of a 9-slot array.
        ' GroupLimit must already be final, which holds because Main calls this after aZza_Ini2
        ' and aZza_SetPro.
        n0FilXbxS = nCnt + o1Max.GroupLimit
        ReDim q0FilXbxA(n0FilXbxS + 1)

        q0FilXbxA(1) = AppHelpers.GetFileName("bas", -21)
        q0FilXbxA(2) = AppHelpers.GetFileName("bas", -11)
        q0FilXbxA(3) = AppHelpers.GetFileName("bas", -1)
        q0FilXbxA(4) = AppHelpers.GetFileName("bas", 0)
        For nN = 1 To o1Max.GroupLimit Step 1
            q0FilXbxA(nCnt + nN) = AppHelpers.GetFileName("bas", nN)
        Next nN
        With o0App
            '
            '   クラウド状態更新（状態クリア後）
            '
Tag_Use:
            ' If the user declines a retry, FlowState becomes "end", and Main checks that right
            ' after this returns.
            If bSky_UseSttEnd2(1, .qNbx,
                               o0App.nGrpNow, 0,
                               .qClpXpm,
                               n, q) Then
            Else
                If MessageBoxHelper.b_ErrRetry(n, "クラウドエラー", q) Then
                    GoTo Tag_Use
                Else
                    FlowState = "end"
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the defaults for every shared settings object before the registry and data loads
    ''' overwrite them. Several header and width strings are built with &amp;=, so this expects
    ''' those fields empty on entry. Its one caller here is Main.
    ''' </summary>
    Private Sub aZza_Ini1() ' アプリケーション共通初期設定（前半）

        Dim n As Integer = 0
        Dim q As String = ""

        ' q0GrpA gets 1000 slots (z1UltJumpAas + 1). Indexes 1 to 999 receive placeholder names
        ' such as "＜グループ 5＞" for n = 5.
        ReDim q0GrpA(z1UltJumpAas + 1)
        ReDim ProfileNames(UltimateProfileLimit + 1)
        ReDim HeaderColors(5)

        For n = 1 To z1UltJumpAas Step 1
            q0GrpA(n) = "＜グループ " & n.ToString & "＞"
        Next n
        ' With Chk03 = 64 and Ext3 = 80, these give (0,64,0), (80,80,0), (64,0,0) and (0,0,64).
        HeaderColors(1) = Color.FromArgb(0, z1ColAasChk03, 0)
        HeaderColors(2) = Color.FromArgb(z1ColAasExt3, z1ColAasExt3, 0)
        HeaderColors(3) = Color.FromArgb(z1ColAasChk03, 0, 0)
        HeaderColors(4) = Color.FromArgb(0, 0, z1ColAasChk03)
        q1FolImg = q_AppPth(True) & z1FolImg
        q1FolPdf = q_AppPth(True) & z1FolPdf
        '
        '       o0App
        '
        With o0App
            .bSimple = False
            .qFilDat = HeadFile
            '
            .nGrpS = 1
            ' Main sizes o0SksA from this value, giving indexes 0 to 2.
            .nSvrS = 1
            '
            .qApp = z1AppNme
            .qVer = z1AppVer
            .qPwdMdb = DatabasePassword
            .qMyPc = ""
            .qMacAdr = ""
            .qAdrFrom = ""
            .qNmeFrom = ""
            .qSvrSmtp = SmtpServer
            .qSvrPrt = SmtpPort
            .qCreUsr = CredentialUser
            .qCrePwd = CredentialPassword
            '
            .nKndPaid = 0
            .nKndPrd = 0
            .bOfflin = False
            .qNbx = ""
            .nLmt = 0
            .qEdi = ""
            .nIstS = 1
            .qUsrNme = ""
            .qUsrMal = ""
            .qPwd = ""
            .nSvrNbr = 0
            .qCst = ""
            .qPay = ""
            .qClpXpm = ""
            .nAdmRow = 1
            .qAppNme = ""
            .qLicInf = ""
            .qUsrReg = ""
            .qMesDtx = ""
            .qCldBak = ""
            ' These texts are not reset by aZza_RegGet, so they remain the defaults until stored
            ' values replace them.
            .qCldBax = "クラウドバックアップ通知スパン：毎日"
            .qCldBaq = "この通知は、「初期値設定」ウインドウの クラウドバックアップ通知スパンで そのスパンを設定できますので、ご確認ください。"
            .qPwdMry = ""
            '
            .nGrpNow = 1
            .nCtg = 0
            .mUseS = 0
            .qUseDte = ""
            .nUseDteS = 0
            .qInfNew = ""
            '
            ' ★クラウドに非対応な場合はこの設定（フォルダ形式）
            '
            .qFolDatE = q_AppPth(True) & DataFolderE
            .qFolDatF = q_AppPth(True) & DataFolderF
            .qFolDatS = q_AppPth(True) & DataFolderS
            .qFolTpl = q_AppPth(True) & TemplateFolderName
            .qFolTmp = q_AppPth(True) & z1FolTmp
            ' The main window defaults to mode 2 at position 0,0, with size 840 by 800 from the
            ' z1Frm constants.
            .nMdiWin = 2
            .nMdiLft = 0
            .nMdiTop = 0
            .nMdiWid = z1FrmMinWid
            .nMdiHei = z1FrmMinHei
        End With
        '
        '       SqlRowBuilder
        '
        With o1Add
            .HeaderElement1 = 0
            .HeaderElement2 = 0
        End With
        With FindState
            .Entered = False
            .FindTerm1 = ""
            .FindTerm2 = ""
            .FindTerm3 = ""
            .FindTerm4 = ""
            .FindTerm5 = ""
            .FindTerm6 = ""
            .FindTerm7 = ""
            .FindTerm8 = ""
        End With
        '
        '       初期項目名設定
        '       文字
        '
        With CurrentHeader
            .RecordId = "1000000000000000"
            '
            For n = 1 To z1HedStrS Step 1
                Select Case n
                    ' Case 1 To 15 + 1 covers n = 1 to 16. Fields 1 to 16 therefore start enabled
                    ' and 17 to 36 disabled, even though fields 17 to 20 also get names below.
                    Case 1 To 15 + 1
                        .qClpStrUse &= "True" & vbCrLf
                    Case Else
                        .qClpStrUse &= "False" & vbCrLf
                End Select
                ' Each pass appends one CRLF-terminated line to both the name list and the IME
                ' list, so each list ends with 36 lines, line n describing text field n. Fields 21
                ' to 36 get blank names with IME off.
                Select Case n
                    Case 1
                        .qClpStrNme &= "データ分類" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 2
                        .qClpStrNme &= "データコード" & vbCrLf
                        .qClpStrIme &= "False" & vbCrLf
                    Case 3
                        .qClpStrNme &= "データ種類" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 4
                        .qClpStrNme &= "郵便番号" & vbCrLf
                        .qClpStrIme &= "False" & vbCrLf
                    Case 5
                        .qClpStrNme &= "住所1" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 6
                        .qClpStrNme &= "住所2" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 7
                        .qClpStrNme &= "住所3" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 8
                        .qClpStrNme &= "名前1" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 9
                        .qClpStrNme &= "名前2" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 10
                        .qClpStrNme &= "名前3" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 11
                        .qClpStrNme &= "かな" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 12
                        .qClpStrNme &= "電話番号" & vbCrLf
                        .qClpStrIme &= "False" & vbCrLf
                    Case 13
                        .qClpStrNme &= "モバイル番号" & vbCrLf
                        .qClpStrIme &= "False" & vbCrLf
                    Case 14
                        .qClpStrNme &= "FAX番号" & vbCrLf
                        .qClpStrIme &= "False" & vbCrLf
                    Case 15
                        .qClpStrNme &= "メールアドレス" & vbCrLf
                        .qClpStrIme &= "False" & vbCrLf
                    Case 16
                        .qClpStrNme &= "URL" & vbCrLf
                        .qClpStrIme &= "False" & vbCrLf
                    Case 17
                        .qClpStrNme &= "郵便番号予備" & vbCrLf
                        .qClpStrIme &= "False" & vbCrLf
                    Case 18
                        .qClpStrNme &= "住所予備" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 19
                        .qClpStrNme &= "データ特徴" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case 20
                        .qClpStrNme &= "電子帳簿保存検索名" & vbCrLf
                        .qClpStrIme &= "True" & vbCrLf
                    Case Else
                        .qClpStrNme &= vbCrLf
                        .qClpStrIme &= "False" & vbCrLf
                End Select
            Next n
            '
            '       日付
            '
            For n = 1 To HeadOtherCount Step 1
                ' Twelve date lines. Fields 1 and 2 are named and enabled, and 3 to 12 are blank
                ' and disabled.
                Select Case n
                    Case 1
                        .qClpDteUse &= "True" & vbCrLf
                        .ClipboardDateName &= "誕生日" & vbCrLf
                    Case 2
                        .qClpDteUse &= "True" & vbCrLf
                        .ClipboardDateName &= "登録日" & vbCrLf
                    Case Else
                        .qClpDteUse &= "False" & vbCrLf
                        .ClipboardDateName &= vbCrLf
                End Select
            Next n
            '
            '       数値
            '
            For n = 13 To 24 Step 1
                ' The loop runs 13 to 24 to line up with z1RowAabNum1..z1RowAabNum2, and it still
                ' yields twelve lines. Entries 13 and 14 are named and enabled. Every line gets
                ' comma "True" and a "0" ClipboardAmountKeta entry.
                Select Case n
                    Case 13
                        .qClpNumUse &= "True" & vbCrLf
                        .ClipboardAmountName &= "初回数値" & vbCrLf
                        .ClipboardAmountComma &= "True" & vbCrLf
                    Case 14
                        .qClpNumUse &= "True" & vbCrLf
                        .ClipboardAmountName &= "更新数値" & vbCrLf
                        .ClipboardAmountComma &= "True" & vbCrLf
                    Case Else
                        .qClpNumUse &= "False" & vbCrLf
                        .ClipboardAmountName &= vbCrLf
                        .ClipboardAmountComma &= "True" & vbCrLf
                End Select
                .ClipboardAmountKeta &= "0" & vbCrLf
            Next n
            '
            '       チェック
            '
            For n = 25 To 36 Step 1
                ' The loop runs 25 to 36 to match the check row block. Fields 25 and 26 are named
                ' and enabled, and the other ten are blank.
                Select Case n
                    Case 25
                        .qClpChkUse &= "True" & vbCrLf
                        .ClipboardCheckName &= "毎年年賀状" & vbCrLf
                    Case 26
                        .qClpChkUse &= "True" & vbCrLf
                        .ClipboardCheckName &= "毎年暑中見舞い" & vbCrLf
                    Case Else
                        .qClpChkUse &= "False" & vbCrLf
                        .ClipboardCheckName &= vbCrLf
                End Select
            Next n
            '
            '       タイトルADD
            '
            .bUseHstRowS = True
            .bUseHstChkS = True
            .bUseHstDteLast = True
            .bUseHstSum = True
            .qHstRowS = "履歴行数"
            .HistoryCheckCount = "履歴チェック数"
            .qHstDteLast = "履歴最後日付"
            .qHstSum = "履歴累計数値"
            .bUseUpd = True
            .UpdateText = "更新日"
            .bUseAahChk = True
            .bUseAahDte = True
            .bUseAahStr1 = True
            .bUseAahStr2 = True
            .bUseAahStr3 = True
            .bUseAahStr4 = True
            .bUseAahNum = True
            .bUseAahSum = True
            .AahCheck = "チェック"
            .AahDate = "日付"
            .AahText1 = "文字1"
            .AahText2 = "文字2"
            .AahText3 = "文字3"
            .AahText4 = "文字4"
            .AahAmount = "数値"
            .AahTotalText = "累計数値"
            .bImeAahStr1 = True
            .bImeAahStr2 = True
            .bImeAahStr3 = True
            .bImeAahStr4 = True
            .KetaAahAmount = 0
            .KetaAahTotal = 0
            .CommaAahAmount = True
            .CommaAahTotal = True
            '
            '       拡張項目名設定
            '
            .bUseXpdRow = True
            .bUseXpdStr = True
            .bUseXpdDte = True
            .bUseXpdNum = True
            .bUseXpdChk = True
            .qXpdStr = "拡張文字"
            .ExpandDate = "拡張日付"
            .ExpandAmount = "拡張数値"
            .ExpandCheck = "拡張チェック"
            .bImeXpdStr = True
            .nKtaXpdNum = 0
            .bCmaXpdNum = True
            .ClipboardExpand = ""
            ' Produces 999 lines, "拡張1" to "拡張999", sized by the fixed ceiling rather than by
            ' o1Max.XpdLimit.
            For n = 1 To UltimateXpdLimit Step 1
                .ClipboardExpand &= "拡張" & n.ToString & vbCrLf
            Next n
            '
            .nHedNot = 0
            .HeaderBarcode = 0
            .HeaderZip1 = 0
            .HeaderAddressZ1 = 0
            .HeaderAddress2 = 0
            .HeaderAddress3 = 0
            .HeaderZip2 = 0
            .HeaderAddressZ2 = 0
            .HeaderName1 = 0
            .HeaderName2 = 0
            .HeaderName3 = 0
            .HeaderMail = 0
            .nHedUrl = 0
            .HeaderTel = 0
            .HeaderSchedule = 0
            .nHedAge = 0
            .nHedYearS = 0
        End With
        '
        With IniData
            ' The trial branch of aZza_Ini2 later overrides nJumpAas and nJumpPrv with 5 and 2.
            .ComboStartAax = 1
            .nJumpAas = 10
            .nJumpPrv = 5
            .nAasFixColS = 3
            .CheckFindIme = True
            '
            .CheckFindFuzzy = True
            .CheckInputFuzzy = True
            .CheckInputAab = False
            .ComboBarcode = 8
            .nBcfLen = 12
            .CheckBarcodeCd = True
            .ComboBcfEdit = 0
            .CheckBcfAab = False
            .CheckAasHistory = True
            .CheckAasUpdate = True
            '
            .bChkZipPrf = True
            .bChkZipWid = False
            .bChkMovTab = False
            .CheckMoveEnter = False
            '
            .nSkdDayS = 30
            '
            .nCboImgMod = 4
            .ReportCopy1 = ""
            .ReportCopy2 = ""
            .ReportCopy3 = "様"
            .ReportPeriod1 = "様"
            .ReportPeriod2 = ""
            .ReportPeriod3 = ""
            .MailAddress = ""
            .MailName = ""
            .MailTitle = ""
            .CheckMailName = True
            '
            .MailSmtp = ""
            .qMlxPort = ""
            .MailUser = ""
            .MailPassword = ""
            .CheckMailBcc = False
            .MailBody = ""
        End With
        '
        '       ローカル設定
        '
        With LocalSettings
            .DialogFinished = True
            .bCnfDel = True
            ' A saved lcl load replaces this, and aZza_Ini2 then copies the result into
            ' DialogTransfer.FolderPath.
            .FolderDio = q_AddYen(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .FolderElement = "C:\AppMibEle"
            .FolderElement2 = ""
            .ReportCopy = False
            .bPaper = False
            .bPassive = True
            .ComboBackup = 2
            .SkyDatabaseA = True
            .SkyDatabaseB = True
            .SkyTemplateA = True
            .SkyTemplateB = True
            .PrintStandby = True
            '
            .ClipboardAasWidth = ""
            ' One "80" for each main-list column, 85 in all, each followed by a tab, including
            ' after the last.
            For n = 1 To z1ColAasIdz Step 1
                .ClipboardAasWidth &= "80" & vbTab
            Next

            ' Thirteen widths, one per z1ColAab column in column order, separated by tabs with
            ' none at the end.
            .ClipboardAabWidth = "140" & vbTab &
                                 "360" & vbTab &
                                 "35" & vbTab &
                                 "110" & vbTab &
                                 "35" & vbTab &
                                 "45" & vbTab &
                                 "45" & vbTab &
                                 "45" & vbTab &
                                 "120" & vbTab &
                                 "140" & vbTab &
                                 "35" & vbTab &
                                 "70" & vbTab &
                                 "35"

            ' Starts with "60" for column 1, then adds one entry for each n from 2 to z1ColAasIdz
            ' (85). n = 3 to 6, the z1ColAahStr range, gets "140", and the rest get "100", giving
            ' 85 entries.
            .ClipboardAahWidth = "60" & vbTab

            For n = 2 To z1ColAasIdz Step 1
                Select Case n
                    Case z1ColAahStr1 To z1ColAahStr4
                        .ClipboardAahWidth &= "140" & vbTab
                    Case Else
                        .ClipboardAahWidth &= "100" & vbTab
                End Select
            Next

            ' Eight widths in the order of the z1ColXpd columns.
            .ClipboardExpandWidth = "120" & vbTab &
                                    "360" & vbTab &
                                    "10" & vbTab &
                                    "10" & vbTab &
                                    "10" & vbTab &
                                    "120" & vbTab &
                                    "120" & vbTab &
                                    "80"

            .ClipboardMasterWidth = "440" & vbTab &
                                    "160" & vbTab &
                                    "0"
            .InputHeader = 12

            .PrefectureKind = 1
            .MasterFuzzy = True
            .MasterLearn = True
            .bMasDel = True
            .bExpHst = False
            .bExpUpd = False

            ' The primary sort is column 1 (z1ColAasExt0), the second and third sorts are column
            ' 79 (z1ColAasExt2), and all three use order 1.
            .SortField1 = z1ColAasExt0
            .SortOrder1 = 1
            .SortField2 = z1ColAasExt2
            .SortOrder2 = 1
            .SortField3 = z1ColAasExt2
            .SortOrder3 = 1
            .SortFieldHistory = 2
            .SortOrderHistory = 1

            .PrintChange = False
            .bPrnMono = False
            .bPrvCustom = True
            .dPrvZoom = 1.0
            .PreviewSmooth = True
            .bPrvMono = False
        End With
        '
        '       初期プロファイル設定
        '
        With ClipboardValues
            ' BuildPrintSettings is called with n and q, and the Select stores q in the matching
            ' numbered field. UltimateProfileLimit is 20, which matches ClipboardText01 to
            ' ClipboardText20; any n above 20 would match no Case.
            For n = 1 To UltimateProfileLimit Step 1
                BuildPrintSettings(n, q)
                Select Case n
                    Case 1
                        .ClipboardText01 = q
                    Case 2
                        .ClipboardText02 = q
                    Case 3
                        .ClipboardText03 = q
                    Case 4
                        .ClipboardText04 = q
                    Case 5
                        .ClipboardText05 = q
                    Case 6
                        .ClipboardText06 = q
                    Case 7
                        .ClipboardText07 = q
                    Case 8
                        .ClipboardText08 = q
                    Case 9
                        .ClipboardText09 = q
                    Case 10
                        .ClipboardText10 = q
                    Case 11
                        .ClipboardText11 = q
                    Case 12
                        .ClipboardText12 = q
                    Case 13
                        .ClipboardText13 = q
                    Case 14
                        .ClipboardText14 = q
                    Case 15
                        .ClipboardText15 = q
                    Case 16
                        .ClipboardText16 = q
                    Case 17
                        .ClipboardText17 = q
                    Case 18
                        .ClipboardText18 = q
                    Case 19
                        .ClipboardText19 = q
                    Case 20
                        .ClipboardText20 = q
                End Select
            Next n
        End With
        '
        '       任意の郵便番号からなる行群
        '
        With o1Row
            .nClpRowS = 0
            .ClipRowText = ""
        End With
        '
        '       Upx2
        '
        With o0Upx2
            ' Main deletes the qFol folder after a normal shutdown.
            .qExe = z1AppId & ".exe"
            .qNme = z1AppNme
            .qFol = q_AppPth(True) & "TmpUpx" & "\"
        End With
        '
        InitSearchData()
    End Sub

    ''' <summary>
    ''' Derives feature switches and size limits in three layers. First all features are off and the
    ''' larger limits are set. Then either the "hyp" edition or the standard set is applied. Finally
    ''' the trial cuts apply. Because Features is reset here, anything that raises features or
    ''' limits (aZza_LicPay, aZza_SetPro) must run afterwards.
    ''' </summary>
    Private Sub aZza_Ini2()
        '
        '       Features
        '
        With Features
            .bAgeYearS = False
            .Barcode = False '                   これは環境などによるものではないが
            .Browse = False '                    参照する機能なし＝０にしておきたい
            .Changed = False
            .ClipboardBackup = False
            .ElectronicManage = False
            .IpfEnabled = False
            .MailEnabled = False
            .bMap = False
            .MlxEnabled = False
            .MlyEnabled = False
            .MoveEnabled = False
            .bNot = False
            .ParseUtility = False
            .SearchMagnify = False
            .SirEnabled = False
            .ScheduleEnabled = False
            .TelnetEnabled = False
            .TemplateEnabled = False
            .bZipAdr = False
            .ProEnabled = False
            .Sx0Enabled = False
        End With
        '
        '       o1Max
        '
        With o1Max
            ' These larger limits stay in force for the "hyp" edition, whose branch below changes
            ' only Features.
            .nAahRowS = 300
            .nAasRowS = 10000
            .GroupLimit = 10
            .nImgS = 15
            .JumpAasLimit = 100
            .JumpPrevLimit = 10
            .MasterLimit = 50000
            .nPdfS = 5
            .ProfileLimit = 8
            .SearchPatternLimit = 3
            .XpdLimit = 15
        End With
        '
        '       Win OS ver.
        '
        j1WinVerL = "10.0"
        ' The string literals convert to Decimal on assignment, giving version bounds 10.0 to 11.0
        ' and builds 10240 to 26101 for bSrt_WinVer.
        j1WinVerH = "11.0"
        WinBuildLow = 10240
        n1WinBldH = 26101
        q1WinOsx = "日本語 Windows 11(大型アップデート考慮制限) / Windows 10"
        '
        '       Eva２系判定：あり
        '
        Select Case o0App.qEdi
            ' The "hyp" edition enables most features. bNot, TelnetEnabled, ProEnabled and
            ' Sx0Enabled stay off here.
            Case "hyp"
                With Features
                    .bAgeYearS = True
                    .Barcode = True
                    .Browse = True
                    .Changed = True
                    .ClipboardBackup = True
                    .ElectronicManage = True
                    .IpfEnabled = True
                    .MailEnabled = True
                    .bMap = True
                    .MlxEnabled = True
                    .MlyEnabled = True
                    .MoveEnabled = True
                    .ParseUtility = True
                    .SearchMagnify = True
                    .SirEnabled = True
                    .ScheduleEnabled = True
                    .TemplateEnabled = True
                    .bZipAdr = True
                End With
            ' Every edition code other than "hyp", including an empty one, gets two features and
            ' the smaller standard limits.
            Case Else
                With Features
                    .ClipboardBackup = True
                    .ParseUtility = True
                End With
                '
                '       通常
                '
                With o1Max
                    .nAahRowS = 100
                    .nAasRowS = 3000
                    .GroupLimit = 3
                    .nImgS = 4
                    .JumpAasLimit = 100
                    .JumpPrevLimit = 10
                    .MasterLimit = 10000
                    .nPdfS = 0
                    .ProfileLimit = 8
                    .SearchPatternLimit = 1
                    .XpdLimit = 5
                End With
        End Select
        '
        '       試用版調整
        '
        Select Case o0App.nKndPaid
            ' This is applied after the edition step, so a trial keeps 5 list rows, 1 group and 1
            ' profile whatever qEdi holds. Features not listed here keep their edition value.
            Case 0
                With Features
                    .ClipboardBackup = False
                    .ElectronicManage = False
                    .MoveEnabled = False
                    .MlxEnabled = False
                    .MlyEnabled = False
                    .ParseUtility = False
                    .TemplateEnabled = False
                End With
                With o1Max

                    .nAahRowS = 5
                    .nAasRowS = 5
                    .GroupLimit = 1
                    .nImgS = 0 '                            まだ画像イメージが取り出せない

                    .JumpAasLimit = 5
                    .JumpPrevLimit = 2
                    .MasterLimit = 5
                    .nPdfS = 0
                    .ProfileLimit = 1
                    .SearchPatternLimit = 1
                    .XpdLimit = 3
                End With
                With IniData
                    .nJumpAas = 5
                    .nJumpPrv = 2
                End With
        End Select
        '
        If o0App.nGrpNow < 1 OrElse
           o0App.nGrpNow > o1Max.GroupLimit Then
            ' A stored group outside 1..GroupLimit falls back to 1; for example, a stored 5 under
            ' the standard limit of 3 becomes 1. The check uses the limits as they stand here,
            ' before aZza_SetPro can raise GroupLimit to 30.
            o0App.nGrpNow = 1
        End If
        ' LocalSettings was loaded from lcl before this runs, so the saved folder carries over
        ' into the transfer dialog.
        With DialogTransfer
            .FolderPath = LocalSettings.FolderDio
            .FileName = "データ.txt"
            '
            .bAddHed = False
        End With
    End Sub

    ''' <summary>
    ''' Appends a customisation note to qLicInf for the codes "x21" and "x31", adds nothing for
    ''' other codes, and writes all settings back at once with aZza_RegSet.
    ''' </summary>
    Private Sub aZza_LicCst()

        With o0App
            Select Case .qCst
                Case "x21"
                    .qLicInf &= vbCrLf & vbCrLf & "▼サンプル開発社 カスタマイズ開発" & vbCrLf & "「基本入力」の右に自由入力欄設置" & vbCrLf & "Keys.K で、絞り込み解除のショートカットキー"
                Case "x31"
                    .qLicInf &= vbCrLf & vbCrLf & "▼サンプル商事様 カスタマイズ開発" & vbCrLf & "クラウドバックアップ回避機能を付加"
            End Select
            aZza_RegSet()
        End With
    End Sub

    ''' <summary>
    ''' Adds the paid-service heading, then scans qPay with InStr for the substrings "Pro" and
    ''' "Sx0", so a single value can switch on both. A qPay holding both sets ProEnabled and
    ''' Sx0Enabled and adds two lines. The settings are then persisted.
    ''' </summary>
    Private Sub aZza_LicPay()

        With o0App
            .qLicInf &= vbCrLf & vbCrLf & "▼有料サービス"
            If InStr(.qPay, "Pro") > 0 Then
                Features.ProEnabled = True
                .qLicInf &= vbCrLf & "プロ仕様"
            End If
            If InStr(.qPay, "Sx0") > 0 Then
                Features.Sx0Enabled = True
                .qLicInf &= vbCrLf & "弊社サーバー送信機能（1メール単位）"
            End If
        End With
        aZza_RegSet()
    End Sub

    ''' <summary>
    ''' Sets bRetFst to True when the "zzz"/"app" value is empty, then stores the current program
    ''' folder there. From the second launch onward the value is present and bRetFst is left as the
    ''' caller passed it, which is False from Main.
    ''' </summary>
    Private Sub aZza_Pre(ByRef bRetFst As Boolean)
        Dim q As String = ""

        b0Dmy = b_Reg(1, z1AppId, "zzz",
                      "app",
                      q, 0, "")
        If q = "" Then
            bRetFst = True
        End If
        b0Dmy = b_Reg(2, z1AppId, "zzz",
                      "app",
                      My.Application.Info.DirectoryPath, 0, "")
    End Sub

    ''' <summary>
    ''' Reads the "app" section into o0App, decoding with q_PwdDec kind 2 wherever aZza_RegSet
    ''' encoded. Fields reset just before their read return to that default when the value is empty.
    ''' Fields not reset, such as the licence and message texts, backup notices, group and category,
    ''' keep their aZza_Ini1 values.
    ''' </summary>
    Private Sub aZza_RegGet() '                                 登録読出し
        Dim qDat As String = ""
        Dim o As New System.Drawing.Rectangle

        ' The working area of the primary screen bounds the stored window position below.
        o = Screen.PrimaryScreen.WorkingArea
        With o0App
            .nKndPaid = 0
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "pad",
                          qDat, 0, "")
            ' Only the decoded text "1" marks a paid install. Any other or missing value leaves
            ' nKndPaid at 0.
            Select Case q_PwdDec(2, qDat, False)
                Case "1"
                    .nKndPaid = 1
            End Select

            .nKndPrd = 0
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "prd",
                          qDat, 0, "")
            ' Product kind accepts "1" or "2". Anything else gives 0, which Main treats like kind
            ' 1 for the cloud steps.
            Select Case q_PwdDec(2, qDat, False)
                Case "1"
                    .nKndPrd = 1
                Case "2"
                    .nKndPrd = 2
            End Select

            .qNbx = ""
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "nbx",
                          qDat, 0, "")
            If qDat <> "" Then
                .qNbx = q_PwdDec(2, qDat, False)
            End If
            .nLmt = 0
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "lmt",
                          qDat, 0, "")
            If qDat <> "" Then
                .nLmt = n_Cchg(q_PwdDec(2, qDat, False))
            End If
            .qEdi = ""
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "edi",
                          qDat, 0, "")
            If qDat <> "" Then
                .qEdi = q_PwdDec(2, qDat, False)
            End If
            .nIstS = 1
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "ist",
                          qDat, 0, "")
            If qDat <> "" Then
                .nIstS = n_Cchg(q_PwdDec(2, qDat, False))
            End If
            .qUsrNme = ""
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "nme",
                          qDat, 0, "")
            If qDat <> "" Then
                .qUsrNme = q_PwdDec(2, qDat, False)
            End If
            .qUsrMal = ""
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "mal",
                          qDat, 0, "")
            If qDat <> "" Then
                .qUsrMal = q_PwdDec(2, qDat, False)
            End If
            .qPwd = ""
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "pwd",
                          qDat, 0, "")
            If qDat <> "" Then
                ' This reverses the double encoding that aZza_RegSet applies: kind 2 is removed
                ' first, then kind 1.
                qDat = q_PwdDec(2, qDat, False)
                .qPwd = q_PwdDec(1, qDat, False)
            End If
            .nSvrNbr = 0
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "svr",
                          qDat, 0, "")
            If qDat <> "" Then
                .nSvrNbr = n_Cchg(q_PwdDec(2, qDat, False))
            End If
            .qCst = ""
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "cst",
                          qDat, 0, "")
            If qDat <> "" Then
                .qCst = q_PwdDec(2, qDat, False)
            End If
            .qPay = ""
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "pay",
                          qDat, 0, "")
            If qDat <> "" Then
                .qPay = q_PwdDec(2, qDat, False)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "app",
                          qDat, 0, "")
            If qDat <> "" Then
                .qAppNme = q_PwdDec(2, qDat, False)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "lif",
                          qDat, 0, "")
            If qDat <> "" Then
                .qLicInf = q_PwdDec(2, qDat, False)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "reg",
                          qDat, 0, "")
            If qDat <> "" Then
                .qUsrReg = q_PwdDec(2, qDat, False)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "mes",
                          qDat, 0, "")
            If qDat <> "" Then
                .qMesDtx = q_PwdDec(2, qDat, False)
            End If
            '
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "bak",
                          qDat, 0, "")
            If qDat <> "" Then
                .qCldBak = q_PwdDec(2, qDat, False)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "bax",
                          qDat, 0, "")
            If qDat <> "" Then
                .qCldBax = q_PwdDec(2, qDat, False)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "baq",
                          qDat, 0, "")
            If qDat <> "" Then
                .qCldBaq = q_PwdDec(2, qDat, False)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "pwm",
                          qDat, 0, "")
            If qDat <> "" Then
                .qPwdMry = q_PwdDec(2, qDat, False)
            End If
            '
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "grp",
                          qDat, 0, "")
            If qDat <> "" Then
                .nGrpNow = n_Cchg(qDat)
            End If
            ' A stored 0 becomes group 1. The upper bound is enforced later in aZza_Ini2, once
            ' GroupLimit is known.
            If .nGrpNow = 0 Then
                .nGrpNow = 1
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "ctg",
                          qDat, 0, "")
            If qDat <> "" Then
                .nCtg = n_Cchg(qDat)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "uss",
                          qDat, 0, "")
            If qDat <> "" Then
                .mUseS = m_Cchg(q_PwdDec(2, qDat, False))
            End If
            ' The counter is increased after the read on every call. With no stored value, the
            ' first launch gives 1. aZza_RegSet writes the new count back at shutdown.
            .mUseS += 1
            ' The "udt" and "uds" values are handled by a_UseDte rather than by a direct b_Reg
            ' read here.
            a_UseDte(z1AppId, "app", "udt", "uds", .qUseDte, .nUseDteS)
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "new",
                          qDat, 0, "")
            If qDat <> "" Then
                .qInfNew = q_PwdDec(2, qDat, False)
            End If
            '
            If b_Dev() Then
                .qFolDatE = q_AppPth(True) & DataFolderE
            Else
                b0Dmy = b_Reg(1, z1AppId, "app",
                              "fol",
                              qDat, 0, "")
                If qDat <> "" Then
                    .qFolDatE = q_PwdDec(2, qDat, False)
                End If
            End If
            .nMdiWin = 2
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "mdi",
                          qDat, 0, "")
            If qDat <> "" Then
                .nMdiWin = n_Cchg(qDat)
                ' Window mode accepts 1 or 2, and anything else resets to 2.
                Select Case .nMdiWin
                    Case 1, 2
                    Case Else
                        .nMdiWin = 2
                End Select
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "lft",
                          qDat, 0, "")
            If qDat <> "" Then
                .nMdiLft = n_Cchg(qDat)
                Select Case .nMdiLft
                    ' A stored left offset is kept only between 1 and the working-area width minus
                    ' 30. On a 1920-pixel area that range is 1 to 1890. Anything else, including 0
                    ' or a negative value, resets to 0. The top offset below follows the same rule
                    ' with the height.
                    Case 1 To o.Width - 30
                    Case Else
                        .nMdiLft = 0
                End Select
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "top",
                          qDat, 0, "")
            If qDat <> "" Then
                .nMdiTop = n_Cchg(qDat)
                Select Case .nMdiTop
                    Case 1 To o.Height - 30
                    Case Else
                        .nMdiTop = 0
                End Select
            End If

            b0Dmy = b_Reg(1, z1AppId, "app",
                          "wid",
                          qDat, 0, "")
            ' Width and height replace the 840 by 800 defaults only when the stored number is
            ' positive.
            If qDat <> "" AndAlso
               n_Cchg(qDat) > 0 Then
                .nMdiWid = n_Cchg(qDat)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "hei",
                          qDat, 0, "")
            If qDat <> "" AndAlso
               n_Cchg(qDat) > 0 Then
                .nMdiHei = n_Cchg(qDat)
            End If
            b0Dmy = b_Reg(1, z1AppId, "app",
                          "x31xbk",
                          qDat, 0, "")
            If qDat <> "" Then
                ' The decoded text is converted to Boolean by implicit conversion. It matches the
                ' "True" or "False" that aZza_RegSet writes.
                IsX31Backup = q_PwdDec(2, qDat, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' When ProEnabled is set, turns on bNot and TelnetEnabled and raises the list-row, group,
    ''' image, PDF and extension limits to 20000, 30, 21, 10 and 30. All other limits keep the
    ''' values from aZza_Ini2.
    ''' </summary>
    Private Sub aZza_SetPro() '                                 プロ仕様切り替え
        If Features.ProEnabled Then
            With Features
                .bNot = True
                .TelnetEnabled = True
            End With
            With o1Max
                .nAasRowS = 20000
                .GroupLimit = 30
                .nImgS = 21
                .nPdfS = 10
                .XpdLimit = 30
            End With
        End If
    End Sub

    ''' <summary>
    ''' Uploads in a fixed order: first the current group's base file, then its grx file. Next come
    ''' the shared base files 0 and -11 when SkyDatabaseB is set, and the template file -1 when
    ''' SkyTemplateB is set. After that, leftover database files are moved to their backup names,
    ''' the cloud state is closed and the grx files are deleted.
    ''' </summary>
    Public Sub aZza_SkyEnd() '停止処理（ファイル）クラウドファイル版

        Dim n As Integer = 0
        Dim nN As Integer = 0
        Dim q As String = ""

        Dim qDat As String = ""
        Dim qIdz As String = ""
        Dim qUrl As String = ""
        Dim qOth As String = ""
        '
        Dim qFilXbxA(o1Max.GroupLimit + 1) As String
        Dim qFilXbxBakA(o1Max.GroupLimit + 1) As String
        '
        qUrl = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
        qOth = AppHelpers.GetFileName("bas", o0App.nGrpNow)
Tag_Eva_File01:
        ' Declining a retry on this first upload leaves at once. No other file is uploaded, the
        ' state stays open and FlowState is unchanged.
        If bSky_UseUpl(qOth, n, q) Then
        Else
            If MessageBoxHelper.b_ErrRetry(n, "ファイルエラー", q) Then
                GoTo Tag_Eva_File01
            Else
                Exit Sub
            End If
        End If
        '
        Dim nCntMas As Integer
        '
        With o0App
            ' The grx file is uploaded only when the data operation succeeds. Declining its retry
            ' just moves on to the next file.
            If RunDataOperation("grx",
                                .nGrpNow,
                                n0DmyA,
                                DialogRouter.CachedAas1Dialog.ResultSpread.ActiveSheet.RowCount,
                                qDat) Then
Tag_Eva_File02:
                qOth = AppHelpers.GetFileName("grx", o0App.nGrpNow)
                If bSky_UplFilEch(.nSvrNbr, qUrl, .qFolDatS, qOth, n, q) Then
                Else
                    If MessageBoxHelper.b_ErrRetry(n, "ファイルエラー", q) Then
                        GoTo Tag_Eva_File02
                    Else
                    End If
                End If
            End If
            '
            If LocalSettings.SkyDatabaseB Then
                ' This pairs with the SkyDatabaseA download in aZza_SkyFst: the same two files,
                ' -11 and 0, travel down at start and up at close.
                qOth = AppHelpers.GetFileName("bas", 0)
Tag_Eva_File03:
                If bSky_UplFilEch(.nSvrNbr, qUrl, .qFolDatS, qOth, n, q) Then
                Else
                    If MessageBoxHelper.b_ErrRetry(n, "ファイルエラー", q) Then
                        GoTo Tag_Eva_File03
                    Else
                    End If
                End If
                '
                qOth = AppHelpers.GetFileName("bas", -11)
Tag_Eva_File_12:
                If bSky_UplFilEch(.nSvrNbr, qUrl, .qFolDatS, qOth, n, q) Then
                Else
                    If MessageBoxHelper.b_ErrRetry(n, "ファイルエラー", q) Then
                        GoTo Tag_Eva_File_12
                    Else
                    End If
                End If
            End If
            If LocalSettings.SkyTemplateB Then
                ' This pairs with the SkyTemplateA download of the -1 template in aZza_SkyFst.
                qOth = AppHelpers.GetFileName("bas", -1)
Tag_Eva_File04:
                If bSky_UplFilEch(.nSvrNbr, qUrl, .qFolDatS, qOth, n, q) Then
                Else
                    If MessageBoxHelper.b_ErrRetry(n, "ファイルエラー", q) Then
                        GoTo Tag_Eva_File04
                    Else
                    End If
                End If
            End If
            ' CollectMdbFiles fills the two name arrays and returns how many pairs to process.
            ' Each file is then moved to its matching backup name in the data folder.
            nCntMas = AppHelpers.CollectMdbFiles(qFilXbxA, qFilXbxBakA)
            For nN = 1 To nCntMas Step 1
                qIdz = AppHelpers.GetDataFolder() & qFilXbxA(nN)
                qOth = AppHelpers.GetDataFolder() & qFilXbxBakA(nN)
Tag_File_More:
                ' A failed move offers a retry. Declining leaves that file in place and continues
                ' with the next one.
                If b_FilMve(qIdz, qOth, n, q) Then
                Else
                    If MessageBoxHelper.b_ErrRetry(n, "ファイルエラー", q) Then
                        GoTo Tag_File_More
                    Else
                    End If
                End If
            Next nN
            '
Tag_Use_:
            ' Closes the cloud state (kind 2). Declining a retry sets FlowState to "end", but the
            ' grx clean-up below still runs.
            If bSky_UseSttEnd2(2, .qNbx, 0, 0, .qClpXpm, n, q) Then
            Else
                If MessageBoxHelper.b_ErrRetry(n, "クラウドエラー", q) Then
                    GoTo Tag_Use_
                Else
                    FlowState = "end"
                End If
            End If
        End With
        '
        AppHelpers.aZzc_GrxDel()
    End Sub

    ''' <summary>
    ''' Sky start-up. It offers to upload files left over from an interrupted session and clears grx
    ''' files. It then downloads the shared base files, reloads settings, downloads the current
    ''' group's file and the template, and finally marks the cloud state started. Declining a retry
    ''' on any download or on the state call sets FlowState to "end", which Main checks on return.
    ''' </summary>
    Private Sub aZza_SkyFst()

        Dim n As Integer = 0
        Dim nCntMdb As Integer = 0
        Dim nN As Integer = 0
        Dim q As String = ""
        Dim qUrl As String = ""
        Dim qOth As String = ""
        '
        Dim qFilXbxA(o1Max.GroupLimit + 1) As String
        Dim qFilXbxBakA(o1Max.GroupLimit + 1) As String
        '
        '       トランザクションがあり終了処理が不十分だった場合
        '
        nCntMdb = AppHelpers.CollectMdbFiles(qFilXbxA, qFilXbxBakA)
        If nCntMdb > 0 Then
            q0Msg = "ローカル環境に、（なにがしかのアクシデント等で）前回正常処理前のファイルが存在します。" & vbCrLf & vbCrLf & "そのファイルを、スカイサーバーにアップロードしますか？" & vbCrLf & vbCrLf & "（通常は［はい］を選択しますが、マルチインストールの場合は慎重にご判断ください）"
            q0Ttl = "■ ファイルアップロード ■"
            Select Case MessageBoxHelper.n_MsgBox(2, q0Msg, q0Ttl, 0, True)
                Case 1
                    With o0App
                        For nN = 1 To nCntMdb Step 1
Tag_TxH_4:
                            ' Declining a retry skips that file and goes on with the next. It does
                            ' not stop start-up.
                            If bSky_UseUpl(qFilXbxA(nN), n, q) Then
                            Else
                                If MessageBoxHelper.b_ErrRetry(n, "ファイルエラー", q) Then
                                    GoTo Tag_TxH_4
                                End If
                            End If
                        Next nN
                    End With
            End Select
        End If
        ' grx files are deleted whether or not the leftovers were uploaded.
        AppHelpers.aZzc_GrxDel()
        '
        '   マスターDL（該当するグループの）
        '
        qUrl = o0SksA(o0App.nSvrNbr).qFtpSkyDat & o0App.qNbx & "/"
        ' These downloads overwrite the local copies in qFolDatS before the settings are reloaded
        ' below.
        If LocalSettings.SkyDatabaseA Then
            qOth = AppHelpers.GetFileName("bas", 0)
Tag_Eva_File_M01:
            Select Case bSky_DwlFilEch(o0App.nSvrNbr,
                                       qUrl,
                                       o0App.qFolDatS,
                                       qOth,
                                       n,
                                       q)
                Case True '                                       ダウンロード完了
                Case Else
                    If MessageBoxHelper.b_ErrRetry(n, "クラウドエラー", q) Then
                        GoTo Tag_Eva_File_M01
                    Else
                        FlowState = "end"
                        Exit Sub
                    End If
            End Select
            '
            qOth = AppHelpers.GetFileName("bas", -11)
Tag_Eva_File_M02:
            Select Case bSky_DwlFilEch(o0App.nSvrNbr,
                                       qUrl,
                                       o0App.qFolDatS,
                                       qOth,
                                       n,
                                       q)
                Case True '                                       ダウンロード完了
                Case Else
                    If MessageBoxHelper.b_ErrRetry(n, "クラウドエラー", q) Then
                        GoTo Tag_Eva_File_M02
                    Else
                        FlowState = "end"
                        Exit Sub
                    End If
            End Select
        End If
        ' These sets were first loaded in Main, and are loaded again here after the downloads.
        b0Dmy = RunLoadOperation("ini")
        b0Dmy = RunLoadOperation("hed")
        b0Dmy = RunLoadOperation("prs")
        b0Dmy = RunLoadOperation("dt1")
        AppHelpers.LoadPrefectureNames()
        '
        '   グループマスターDL
        '
        qOth = AppHelpers.GetFileName("bas", o0App.nGrpNow)
Tag_Eva_File_M04:
        ' The current group's file is fetched through bSky_UseDwl with the group number,
        ' regardless of the Sky settings flags.
        Select Case bSky_UseDwl(qOth,
                                o0App.nGrpNow,
                                n,
                                q)
            Case True
            Case Else
                If MessageBoxHelper.b_ErrRetry(n, "クラウドエラー", q) Then
                    GoTo Tag_Eva_File_M04
                Else
                    FlowState = "end"
                    Exit Sub
                End If
        End Select
        '   テンプレートDL
        '
        If LocalSettings.SkyTemplateA Then
            ' The template download depends on SkyTemplateA, the counterpart of SkyTemplateB in
            ' aZza_SkyEnd.
            qOth = AppHelpers.GetFileName("bas", -1)
Tag_Eva_File_M05:
            Select Case bSky_DwlFilEch(o0App.nSvrNbr,
                                       qUrl,
                                       o0App.qFolDatS,
                                       qOth,
                                       n,
                                       q)
                Case True '                                       ダウンロード完了
                Case Else
                    If MessageBoxHelper.b_ErrRetry(n, "クラウドエラー", q) Then
                        GoTo Tag_Eva_File_M05
                    Else
                        FlowState = "end"
                        Exit Sub
                    End If
            End Select
        End If
        With o0App
            '
            '   クラウド状態更新（状態クリア後）
            '
Tag_Use:
            ' Registers the start (kind 1) for the current group after all downloads. Declining a
            ' retry sets FlowState to "end" even though the files are already in place.
            If bSky_UseSttEnd2(1, .qNbx,
                               o0App.nGrpNow, 0,
                               .qClpXpm,
                               n, q) Then
            Else
                If MessageBoxHelper.b_ErrRetry(n, "クラウドエラー", q) Then
                    GoTo Tag_Use
                Else
                    FlowState = "end"
                End If
            End If
        End With
    End Sub

End Module
