' Declares several plain record structures and one private function that builds an SQL ORDER BY
' clause from three sort slots read through LocalSettings. The structures hold fixed groups of
' String, Int32, Double, Boolean and Decimal fields and have no methods. qZzf_SrtStr reads the
' three field/order pairs in slot order, maps each numeric field code to a bracketed column name
' with ASC or DESC, and joins the keys with commas. Option Strict Off allows implicit narrowing
' conversions and late binding in this file, while Option Explicit On still requires every
' variable to be declared.
Option Strict Off
Option Explicit On

Partial Module SqlRowBuilder
    ''' <summary>
    ''' A row record with RecordId, 36 strings (qStr01 to qStr36), then four groups of twelve: Int32
    ''' DateCode, String DateText, Double dNum and Boolean CheckFlag, each group followed by spare
    ''' or clipboard strings, plus trailing count, sum, extra and update fields. Because it is a
    ''' Structure, assignment copies it, so editing a copy never reaches the original. String fields
    ''' start as Nothing, not "", until they are assigned.
    ''' </summary>
    Structure AaxStr
        Dim RecordId As String
        ''' <summary>
        ''' qStr01 to qStr36 share their names with the [qStr01] to [qStr36] columns that
        ''' qZzf_SrtStr can order by, which are chosen by sort codes 2 to 37.
        ''' </summary>
        Dim qStr01 As String
        Dim qStr02 As String
        Dim qStr03 As String
        Dim qStr04 As String
        Dim qStr05 As String
        Dim qStr06 As String
        Dim qStr07 As String
        Dim qStr08 As String
        Dim qStr09 As String
        Dim qStr10 As String
        Dim qStr11 As String
        Dim qStr12 As String
        Dim qStr13 As String
        Dim qStr14 As String
        Dim qStr15 As String
        Dim qStr16 As String
        Dim qStr17 As String
        Dim qStr18 As String
        Dim qStr19 As String
        Dim qStr20 As String
        Dim qStr21 As String
        Dim qStr22 As String
        Dim qStr23 As String
        Dim qStr24 As String
        Dim qStr25 As String
        Dim qStr26 As String
        Dim qStr27 As String
        Dim qStr28 As String
        Dim qStr29 As String
        Dim qStr30 As String
        Dim qStr31 As String
        Dim qStr32 As String
        Dim qStr33 As String
        Dim qStr34 As String
        Dim qStr35 As String
        Dim qStr36 As String
        Dim qClpStr As String
        Dim qStrX As String
        Dim DateCode01 As Int32
        Dim DateCode02 As Int32
        Dim DateCode03 As Int32
        Dim DateCode04 As Int32
        Dim DateCode05 As Int32
        Dim DateCode06 As Int32
        Dim DateCode07 As Int32
        Dim DateCode08 As Int32
        Dim DateCode09 As Int32
        Dim DateCode10 As Int32
        Dim DateCode11 As Int32
        Dim DateCode12 As Int32
        Dim DateText01 As String
        Dim DateText02 As String
        Dim DateText03 As String
        Dim DateText04 As String
        Dim DateText05 As String
        Dim DateText06 As String
        Dim DateText07 As String
        Dim DateText08 As String
        Dim DateText09 As String
        Dim DateText10 As String
        Dim DateText11 As String
        Dim DateText12 As String
        Dim ClipboardDate As String
        Dim DateSpare As String
        ''' <summary>
        ''' dNum01 to dNum12 share their names with the [dNum01] to [dNum12] sort columns, which are
        ''' chosen by codes 50 to 61.
        ''' </summary>
        Dim dNum01 As Double
        Dim dNum02 As Double
        Dim dNum03 As Double
        Dim dNum04 As Double
        Dim dNum05 As Double
        Dim dNum06 As Double
        Dim dNum07 As Double
        Dim dNum08 As Double
        Dim dNum09 As Double
        Dim dNum10 As Double
        Dim dNum11 As Double
        Dim dNum12 As Double
        Dim ClipboardAmount As String
        Dim AmountSpare As String
        Dim CheckFlag01 As Boolean
        Dim CheckFlag02 As Boolean
        Dim CheckFlag03 As Boolean
        Dim CheckFlag04 As Boolean
        Dim CheckFlag05 As Boolean
        Dim CheckFlag06 As Boolean
        Dim CheckFlag07 As Boolean
        Dim CheckFlag08 As Boolean
        Dim CheckFlag09 As Boolean
        Dim CheckFlag10 As Boolean
        Dim CheckFlag11 As Boolean
        Dim CheckFlag12 As Boolean
        Dim ClipboardCheck As String
        Dim CheckSpare As String
        Dim ClipboardOther1 As String
        Dim ClipboardOther2 As String
        Dim OtherSpare As String
        Dim nXpdRowS As Int32
        Dim qClpXpdStr As String
        Dim ClipboardExpandDate As String
        Dim ClipboardExpandAmount As String
        Dim ClipboardExpandCheck As String
        Dim ExpandSpare As String
        Dim AabSpare As String
        ''' <summary>
        ''' nAahRowS, qAahDteLast and dAahSum share their names with the sort columns for codes 74,
        ''' 76 and 77. The code-75 column is named [nAahChkS], while the count field here is
        ''' AahCheckCount.
        ''' </summary>
        Dim nAahRowS As Int32
        Dim AahCheckCount As Int32
        Dim nAahDteLast As Int32
        Dim qAahDteLast As String
        Dim dAahSum As Double
        Dim ClipboardAahCheck As String
        Dim ClipboardAahDate As String
        Dim qClpAahStr1 As String
        Dim qClpAahStr2 As String
        Dim qClpAahStr3 As String
        Dim qClpAahStr4 As String
        Dim ClipboardAahAmount As String
        Dim ClipboardAahTotal As String
        Dim ClipboardAahSpare As String
        Dim AahSpare As String
        Dim ExtraFlag As Boolean
        Dim ExtraCode As Int32
        Dim ExtraDecimal As Decimal
        Dim ExtraText As String
        Dim ExtraSpare As String
        Dim UpdateDate As Int32
        Dim UpdateTime As Int32
        Dim UpdateDateText As String
    End Structure
    ''' <summary>
    ''' Holds only two Int32 values, which are both zero in a freshly declared instance.
    ''' </summary>
    Structure AddStr
        Dim HeaderElement1 As Int32
        Dim HeaderElement2 As Int32
    End Structure
    ''' <summary>
    ''' A header record made mostly of String labels and Boolean use flags, followed by a run of
    ''' Int32 header fields from nHedNot to nHedYearS. Its trailing ExtraFlag, ExtraCode,
    ''' ExtraDecimal, UpdateDate and UpdateTime mirror the names in AaxStr, but it has ExtraTextMain
    ''' instead of ExtraText and has no UpdateDateText.
    ''' </summary>
    Structure HedStr
        Dim RecordId As String
        Dim qClpStrUse As String
        Dim qClpStrNme As String
        Dim qClpStrIme As String
        Dim qClpDteUse As String
        Dim ClipboardDateName As String
        Dim qClpNumUse As String
        Dim ClipboardAmountName As String
        Dim ClipboardAmountKeta As String
        Dim ClipboardAmountComma As String
        Dim qClpChkUse As String
        Dim ClipboardCheckName As String
        Dim bUseHstRowS As Boolean
        Dim bUseHstChkS As Boolean
        Dim bUseHstDteLast As Boolean
        Dim bUseHstSum As Boolean
        Dim qHstRowS As String
        Dim HistoryCheckCount As String
        Dim qHstDteLast As String
        Dim qHstSum As String
        Dim ExtraText1 As String
        Dim ExtraText2 As String
        Dim ExtraText3 As String
        Dim bUseUpd As Boolean
        Dim UpdateText As String
        Dim ExtraText4 As String
        Dim ExtraText5 As String
        Dim ExtraText6 As String
        Dim bUseAahChk As Boolean
        Dim bUseAahDte As Boolean
        Dim bUseAahStr1 As Boolean
        Dim bUseAahStr2 As Boolean
        Dim bUseAahStr3 As Boolean
        Dim bUseAahStr4 As Boolean
        Dim bUseAahNum As Boolean
        Dim bUseAahSum As Boolean
        Dim AahCheck As String
        Dim AahDate As String
        Dim AahText1 As String
        Dim AahText2 As String
        Dim AahText3 As String
        Dim AahText4 As String
        Dim AahAmount As String
        Dim AahTotalText As String
        Dim bImeAahStr1 As Boolean
        Dim bImeAahStr2 As Boolean
        Dim bImeAahStr3 As Boolean
        Dim bImeAahStr4 As Boolean
        Dim KetaAahAmount As Int32
        Dim KetaAahTotal As Int32
        Dim CommaAahAmount As Boolean
        Dim CommaAahTotal As Boolean
        Dim bUseXpdRow As Boolean
        Dim bUseXpdStr As Boolean
        Dim bUseXpdDte As Boolean
        Dim bUseXpdNum As Boolean
        Dim bUseXpdChk As Boolean
        Dim qXpdStr As String
        Dim ExpandDate As String
        Dim ExpandAmount As String
        Dim ExpandCheck As String
        Dim bImeXpdStr As Boolean
        Dim nKtaXpdNum As Int32
        Dim bCmaXpdNum As Boolean
        Dim ClipboardExpand As String
        Dim nHedNot As Int32
        Dim HeaderBarcode As Int32
        Dim HeaderZip1 As Int32
        Dim HeaderAddressZ1 As Int32
        Dim HeaderAddress2 As Int32
        Dim HeaderAddress3 As Int32
        Dim HeaderZip2 As Int32
        Dim HeaderAddressZ2 As Int32
        Dim HeaderName1 As Int32
        Dim HeaderName2 As Int32
        Dim HeaderName3 As Int32
        Dim HeaderMail As Int32
        Dim nHedUrl As Int32
        Dim HeaderTel As Int32
        Dim HeaderSchedule As Int32
        Dim nHedAge As Int32
        Dim nHedYearS As Int32
        Dim ExtraFlag As Boolean
        Dim ExtraCode As Int32
        Dim ExtraDecimal As Decimal
        Dim ExtraTextMain As String
        Dim ExtraSpare As String
        Dim UpdateDate As Int32
        Dim UpdateTime As Int32
    End Structure
    ''' <summary>
    ''' Groups Int32 combo indexes and lengths, Boolean options, and the report and mail String
    ''' settings into one value-type record.
    ''' </summary>
    Structure IniStr
        Dim ComboStartAax As Int32
        Dim nJumpAas As Int32
        Dim nJumpPrv As Int32
        Dim nAasFixColS As Int32
        Dim CheckFindIme As Boolean
        Dim CheckFindFuzzy As Boolean
        Dim CheckInputFuzzy As Boolean
        Dim CheckInputAab As Boolean
        Dim ComboBarcode As Int32
        Dim nBcfLen As Int32
        Dim CheckBarcodeCd As Boolean
        Dim ComboBcfEdit As Int32
        Dim CheckBcfAab As Boolean
        Dim CheckAasHistory As Boolean
        Dim CheckAasUpdate As Boolean
        Dim bChkZipPrf As Boolean
        Dim bChkZipWid As Boolean
        Dim bChkMovTab As Boolean
        Dim CheckMoveEnter As Boolean
        Dim nSkdDayS As Int32
        Dim nCboImgMod As Int32
        Dim ReportCopy1 As String
        Dim ReportCopy2 As String
        Dim ReportCopy3 As String
        Dim ReportPeriod1 As String
        Dim ReportPeriod2 As String
        Dim ReportPeriod3 As String
        Dim MailAddress As String
        Dim MailName As String
        Dim MailTitle As String
        Dim CheckMailName As Boolean
        Dim MailSmtp As String
        Dim qMlxPort As String
        Dim MailUser As String
        Dim MailPassword As String
        Dim CheckMailBcc As Boolean
        Dim MailBody As String
    End Structure
    ''' <summary>
    ''' A record of dialog, folder, print, preview, column-width and sort settings. dPrvZoom is its
    ''' only Double field.
    ''' </summary>
    Structure LclStr
        Dim DialogFinished As Boolean
        Dim bCnfDel As Boolean
        Dim FolderDio As String
        Dim FolderElement As String
        Dim FolderElement2 As String
        Dim ReportCopy As Boolean
        Dim bPaper As Boolean
        Dim bPassive As Boolean
        Dim ComboBackup As Int32
        Dim SkyDatabaseA As Boolean
        Dim SkyDatabaseB As Boolean
        Dim SkyTemplateA As Boolean
        Dim SkyTemplateB As Boolean
        Dim PrintStandby As Boolean
        Dim ClipboardAasWidth As String
        Dim ClipboardAabWidth As String
        Dim ClipboardAahWidth As String
        Dim ClipboardExpandWidth As String
        Dim ClipboardMasterWidth As String
        Dim InputHeader As Int32
        Dim PrefectureKind As Int32
        Dim MasterFuzzy As Boolean
        Dim MasterLearn As Boolean
        Dim bMasDel As Boolean
        Dim bExpHst As Boolean
        Dim bExpUpd As Boolean
        ''' <summary>
        ''' SortField1 to SortField3 and SortOrder1 to SortOrder3 carry the same names that
        ''' qZzf_SrtStr reads through LocalSettings. There, a field code of 1 to 78 selects a
        ''' column, 79 means no sort, and an order of 2 means descending.
        ''' </summary>
        Dim SortField1 As Int32
        Dim SortOrder1 As Int32
        Dim SortField2 As Int32
        Dim SortOrder2 As Int32
        Dim SortField3 As Int32
        Dim SortOrder3 As Int32
        Dim SortFieldHistory As Int32
        Dim SortOrderHistory As Int32
        Dim PrintChange As Boolean
        Dim bPrnMono As Boolean
        Dim bPrvCustom As Boolean
        Dim dPrvZoom As Double
        Dim PreviewSmooth As Boolean
        Dim bPrvMono As Boolean
    End Structure
    ''' <summary>
    ''' A small per-item record: Int32 precision, kind, row count and length, String clipboard, kind
    ''' text and selection, and two Boolean flags.
    ''' </summary>
    Structure MasStr
        Dim Precision As Int32
        Dim Kind As Int32
        Dim nRowS As Int32
        Dim Clipboard As String
        Dim KindText As String
        Dim Ime As Boolean
        Dim nLen As Int32
        Dim Enter As Boolean
        Dim Selection As String
    End Structure
    ''' <summary>
    ''' Twenty independent String slots, each Nothing until it is assigned.
    ''' </summary>
    Structure PrsStr
        Dim ClipboardText01 As String
        Dim ClipboardText02 As String
        Dim ClipboardText03 As String
        Dim ClipboardText04 As String
        Dim ClipboardText05 As String
        Dim ClipboardText06 As String
        Dim ClipboardText07 As String
        Dim ClipboardText08 As String
        Dim ClipboardText09 As String
        Dim ClipboardText10 As String
        Dim ClipboardText11 As String
        Dim ClipboardText12 As String
        Dim ClipboardText13 As String
        Dim ClipboardText14 As String
        Dim ClipboardText15 As String
        Dim ClipboardText16 As String
        Dim ClipboardText17 As String
        Dim ClipboardText18 As String
        Dim ClipboardText19 As String
        Dim ClipboardText20 As String
    End Structure
    ''' <summary>
    ''' Returns the ORDER BY clause text with a leading space, or an empty string. When all three
    ''' sort fields equal the none code 79, it returns " ORDER BY [qIdz]ASC". Otherwise each slot
    ''' whose code maps to a column contributes one key, in slot order. For example, SortField1=2
    ''' with order 2, SortField2=79 and SortField3=38 with order 1 give " ORDER BY
    ''' [qStr01]DESC,[qDte01]ASC".
    ''' </summary>
    Private Function qZzf_SrtStr() As String

        ' nFld and nOdr hold the field code and direction of the slot being processed on the
        ' current loop pass.
        Dim nFld As Int32
        Dim nOdr As Int32
        Dim nW01 As Int32
        ' qStr is the bare column for the current slot, qStr02 is that column with its direction,
        ' and qStr01 accumulates the comma-joined key list.
        Dim qStr As String
        Dim qStr01 As String
        Dim qStr02 As String

        '2023/03/15 ver 7.0.0 ++++++++++
        ' ソート順の数値を定数化して使用。
        Const cFldIdz As Integer = 1
        ' The codes form contiguous blocks: 1 is qIdz, 2 to 37 are the string columns, 38 to 49
        ' dates, 50 to 61 numbers, 62 to 73 checks, 74 to 77 the Aah columns, and 78 the update
        ' date. A settings value must use these exact numbers to select a column.
        Const cFldStr01 As Integer = 2
        Const cFldStr02 As Integer = 3
        Const cFldStr03 As Integer = 4
        Const cFldStr04 As Integer = 5
        Const cFldStr05 As Integer = 6
        Const cFldStr06 As Integer = 7
        Const cFldStr07 As Integer = 8
        Const cFldStr08 As Integer = 9
        Const cFldStr09 As Integer = 10
        Const cFldStr10 As Integer = 11
        Const cFldStr11 As Integer = 12
        Const cFldStr12 As Integer = 13
        Const cFldStr13 As Integer = 14
        Const cFldStr14 As Integer = 15
        Const cFldStr15 As Integer = 16
        Const cFldStr16 As Integer = 17
        Const cFldStr17 As Integer = 18
        Const cFldStr18 As Integer = 19
        Const cFldStr19 As Integer = 20
        Const cFldStr20 As Integer = 21
        Const cFldStr21 As Integer = 22
        Const cFldStr22 As Integer = 23
        Const cFldStr23 As Integer = 24
        Const cFldStr24 As Integer = 25
        Const cFldStr25 As Integer = 26
        Const cFldStr26 As Integer = 27
        Const cFldStr27 As Integer = 28
        Const cFldStr28 As Integer = 29
        Const cFldStr29 As Integer = 30
        Const cFldStr30 As Integer = 31
        Const cFldStr31 As Integer = 32
        Const cFldStr32 As Integer = 33
        Const cFldStr33 As Integer = 34
        Const cFldStr34 As Integer = 35
        Const cFldStr35 As Integer = 36
        Const cFldStr36 As Integer = 37
        Const cFldDte01 As Integer = 38
        Const cFldDte02 As Integer = 39
        Const cFldDte03 As Integer = 40
        Const cFldDte04 As Integer = 41
        Const cFldDte05 As Integer = 42
        Const cFldDte06 As Integer = 43
        Const cFldDte07 As Integer = 44
        Const cFldDte08 As Integer = 45
        Const cFldDte09 As Integer = 46
        Const cFldDte10 As Integer = 47
        Const cFldDte11 As Integer = 48
        Const cFldDte12 As Integer = 49
        Const cFldNum01 As Integer = 50
        Const cFldNum02 As Integer = 51
        Const cFldNum03 As Integer = 52
        Const cFldNum04 As Integer = 53
        Const cFldNum05 As Integer = 54
        Const cFldNum06 As Integer = 55
        Const cFldNum07 As Integer = 56
        Const cFldNum08 As Integer = 57
        Const cFldNum09 As Integer = 58
        Const cFldNum10 As Integer = 59
        Const cFldNum11 As Integer = 60
        Const cFldNum12 As Integer = 61
        Const cFldChk01 As Integer = 62
        Const cFldChk02 As Integer = 63
        Const cFldChk03 As Integer = 64
        Const cFldChk04 As Integer = 65
        Const cFldChk05 As Integer = 66
        Const cFldChk06 As Integer = 67
        Const cFldChk07 As Integer = 68
        Const cFldChk08 As Integer = 69
        Const cFldChk09 As Integer = 70
        Const cFldChk10 As Integer = 71
        Const cFldChk11 As Integer = 72
        Const cFldChk12 As Integer = 73
        Const cFldAahRowS As Integer = 74
        Const cFldAahChkS As Integer = 75
        Const cFldAahDteLast As Integer = 76
        Const cFldAahSum As Integer = 77
        Const cFldUpdDte As Integer = 78
        '2023/03/15 ver 7.0.0 ----------
        Const cFldNone As Integer = 79

        ' An empty qStr01 means no key has been added yet. Both the comma decision and the final
        ' empty-result check depend on this starting value.
        qStr01 = ""
        qStr02 = ""

        With LocalSettings
            ' The default ordering on qIdz applies only when every slot equals 79 exactly. A slot
            ' holding 0 or any other unmapped value skips this branch and can lead to an empty
            ' result instead.
            If .SortField1 = cFldNone And .SortField2 = cFldNone And .SortField3 = cFldNone Then
                qStr01 = " ORDER BY [qIdz]ASC"

            Else
                ' The slots are read in order 1, 2, 3, so slot 1 becomes the primary sort key and
                ' later slots only break ties left by earlier ones.
                For nW01 = 1 To 3
                    ' This copies the slot's code and direction into shared locals so a single
                    ' mapping block serves all three slots.
                    Select Case nW01
                        Case 1
                            nFld = .SortField1
                            nOdr = .SortOrder1
                        Case 2
                            nFld = .SortField2
                            nOdr = .SortOrder2
                        Case 3
                            nFld = .SortField3
                            nOdr = .SortOrder3
                    End Select
                    ' qStr is reset on each pass. Without the reset, an unmapped code in a later
                    ' slot would reuse the previous slot's column and add it again.
                    qStr = ""

                    ' Codes outside 1 to 78, including the none code 79, match no Case and leave
                    ' qStr empty. If two slots use the same code, that column is emitted twice in
                    ' the list.
                    Select Case nFld
                        Case cFldIdz
                            qStr = "[qIdz]"
                        Case cFldStr01
                            qStr = "[qStr01]"
                        Case cFldStr02
                            qStr = "[qStr02]"
                        Case cFldStr03
                            qStr = "[qStr03]"
                        Case cFldStr04
                            qStr = "[qStr04]"
                        Case cFldStr05
                            qStr = "[qStr05]"
                        Case cFldStr06
                            qStr = "[qStr06]"
                        Case cFldStr07
                            qStr = "[qStr07]"
                        Case cFldStr08
                            qStr = "[qStr08]"
                        Case cFldStr09
                            qStr = "[qStr09]"
                        Case cFldStr10
                            qStr = "[qStr10]"
                        Case cFldStr11
                            qStr = "[qStr11]"
                        Case cFldStr12
                            qStr = "[qStr12]"
                        Case cFldStr13
                            qStr = "[qStr13]"
                        Case cFldStr14
                            qStr = "[qStr14]"
                        Case cFldStr15
                            qStr = "[qStr15]"
                        Case cFldStr16
                            qStr = "[qStr16]"
                        Case cFldStr17
                            qStr = "[qStr17]"
                        Case cFldStr18
                            qStr = "[qStr18]"
                        Case cFldStr19
                            qStr = "[qStr19]"
                        Case cFldStr20
                            qStr = "[qStr20]"
                        Case cFldStr21
                            qStr = "[qStr21]"
                        Case cFldStr22
                            qStr = "[qStr22]"
                        Case cFldStr23
                            qStr = "[qStr23]"
                        Case cFldStr24
                            qStr = "[qStr24]"
                        Case cFldStr25
                            qStr = "[qStr25]"
                        Case cFldStr26
                            qStr = "[qStr26]"
                        Case cFldStr27
                            qStr = "[qStr27]"
                        Case cFldStr28
                            qStr = "[qStr28]"
                        Case cFldStr29
                            qStr = "[qStr29]"
                        Case cFldStr30
                            qStr = "[qStr30]"
                        Case cFldStr31
                            qStr = "[qStr31]"
                        Case cFldStr32
                            qStr = "[qStr32]"
                        Case cFldStr33
                            qStr = "[qStr33]"
                        Case cFldStr34
                            qStr = "[qStr34]"
                        Case cFldStr35
                            qStr = "[qStr35]"
                        Case cFldStr36
                            qStr = "[qStr36]"
                        Case cFldDte01
                            qStr = "[qDte01]"
                        Case cFldDte02
                            qStr = "[qDte02]"
                        Case cFldDte03
                            qStr = "[qDte03]"
                        Case cFldDte04
                            qStr = "[qDte04]"
                        Case cFldDte05
                            qStr = "[qDte05]"
                        Case cFldDte06
                            qStr = "[qDte06]"
                        Case cFldDte07
                            qStr = "[qDte07]"
                        Case cFldDte08
                            qStr = "[qDte08]"
                        Case cFldDte09
                            qStr = "[qDte09]"
                        Case cFldDte10
                            qStr = "[qDte10]"
                        Case cFldDte11
                            qStr = "[qDte11]"
                        Case cFldDte12
                            qStr = "[qDte12]"
                        Case cFldNum01
                            qStr = "[dNum01]"
                        Case cFldNum02
                            qStr = "[dNum02]"
                        Case cFldNum03
                            qStr = "[dNum03]"
                        Case cFldNum04
                            qStr = "[dNum04]"
                        Case cFldNum05
                            qStr = "[dNum05]"
                        Case cFldNum06
                            qStr = "[dNum06]"
                        Case cFldNum07
                            qStr = "[dNum07]"
                        Case cFldNum08
                            qStr = "[dNum08]"
                        Case cFldNum09
                            qStr = "[dNum09]"
                        Case cFldNum10
                            qStr = "[dNum10]"
                        Case cFldNum11
                            qStr = "[dNum11]"
                        Case cFldNum12
                            qStr = "[dNum12]"
                        Case cFldChk01
                            qStr = "[bChk01]"
                        Case cFldChk02
                            qStr = "[bChk02]"
                        Case cFldChk03
                            qStr = "[bChk03]"
                        Case cFldChk04
                            qStr = "[bChk04]"
                        Case cFldChk05
                            qStr = "[bChk05]"
                        Case cFldChk06
                            qStr = "[bChk06]"
                        Case cFldChk07
                            qStr = "[bChk07]"
                        Case cFldChk08
                            qStr = "[bChk08]"
                        Case cFldChk09
                            qStr = "[bChk09]"
                        Case cFldChk10
                            qStr = "[bChk10]"
                        Case cFldChk11
                            qStr = "[bChk11]"
                        Case cFldChk12
                            qStr = "[bChk12]"
                        Case cFldAahRowS
                            qStr = "[nAahRowS]"
                        Case cFldAahChkS
                            qStr = "[nAahChkS]"
                        Case cFldAahDteLast
                            qStr = "[qAahDteLast]"
                        Case cFldAahSum
                            qStr = "[dAahSum]"
                        Case cFldUpdDte
                            qStr = "[qUpdDte]"
                    End Select

                    ' qStr02 is cleared before the skip test, so a skipped slot leaves no key text
                    ' behind from an earlier pass.
                    qStr02 = ""
                    ' An unmapped slot jumps straight to the next pass without touching qStr01, so
                    ' empty slots never create stray commas.
                    If qStr = "" Then GoTo NextLoop

                    qStr02 = qStr

                    ' Only the exact value 2 selects DESC. A value of 0, 1 or anything else sorts
                    ' ascending. The direction is appended right after the closing bracket with no
                    ' space.
                    If nOdr = 2 Then
                        qStr02 = qStr02 & "DESC"
                    Else
                        qStr02 = qStr02 & "ASC"
                    End If

                    ' The first key goes in as is, and each later key is prefixed with a comma.
                    ' With keys A and B this gives "A,B", never ",A,B".
                    If qStr01 = "" Then
                        qStr01 = qStr02
                    Else
                        qStr01 = qStr01 & "," & qStr02
                    End If

' This is the target for skipped slots. It sits just before Next, so the loop still advances to
' the next slot.
NextLoop:
                Next nW01
                ' If every slot was unmapped but not all were 79, for example SortField1=0 with
                ' the others 79, no ORDER BY is built and the function returns "".
                If qStr01 = "" Then GoTo NextValue_166
                ' The leading space lets the caller append this text directly after a query string
                ' that has no trailing space.
                qStr01 = " ORDER BY " & qStr01

            End If
        End With

NextValue_166:
        ' The result is returned by assigning to the function name. Both the default branch and
        ' the empty case reach this line with qStr01 already set.
        qZzf_SrtStr = qStr01

    End Function
End Module
