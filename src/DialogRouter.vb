' Routes a short lowercase code string to the modal dialog that handles it. DispatchByCode matches
' the code and calls one private handler. Most handlers create a fresh form, give it a wait
' cursor, show it modally and dispose it once it closes. Four forms are instead held in public
' module fields: the "aaa1" handler shows one of them and then disposes all four. The "pra1"
' handler reads PostcardPrinter.CurrentRange.FlowKind after its dialog closes and may call back
' into DispatchByCode to open a second print dialog or run a sheet preview.
Option Strict Off
Option Explicit On

Module DialogRouter
    ''' <summary>
    ''' These four forms are created when the module is initialized, and each field keeps the same
    ''' instance for the module's lifetime. This module never reassigns them, so once aZzb_Aaa1 has
    ''' disposed them they still refer to those disposed instances.
    ''' </summary>
    Public CachedAaa1Dialog As New MainForm
    Public CachedAab1Dialog As New DataEntryForm
    ''' <summary>
    ''' The spreadsheet, data entry and search forms are not shown anywhere in this module; here
    ''' they are only disposed after the main form closes.
    ''' </summary>
    Public CachedAah1Dialog As New SpreadsheetForm
    Public CachedAas1Dialog As New ItemSearchForm
    ''' <summary>
    ''' There is no Case Else, so a code with no matching Case, or Nothing, returns without opening
    ''' anything and without raising an error. For example, "pri1" reaches aZzb_Pri1 and opens
    ''' PrintPreviewForm2. The call returns only after that dialog closes, because every handler
    ''' uses ShowDialog.
    ''' </summary>
    Public Sub DispatchByCode(ByVal qKnd As String)
        Select Case qKnd
            Case "aaa1" : Call aZzb_Aaa1()
            Case "bcd1" : Call aZzb_Bcd1()
            Case "chg1" : Call aZzb_Chg1()
            Case "cnv1" : Call aZzb_Cnv1()
            Case "dioe" : Call aZzb_DioE()
            Case "ele1" : Call aZzb_Ele1()
            Case "flx1" : Call aZzb_Flx1()
            Case "fnd1" : Call aZzb_Fnd1()
            Case "fre1" : Call aZzb_Fre1()
            Case "fst1" : Call aZzb_Fst1()
            Case "fst2" : Call aZzb_Fst2()
            Case "grj1" : Call aZzb_Grj1()
            Case "grp1" : Call aZzb_Grp1()
            Case "hed1" : Call aZzb_Hed1()
            Case "img1" : Call aZzb_Img1()
            Case "ini1" : Call aZzb_Ini1()
            Case "lnk1" : Call aZzb_Lnk1()
            Case "mas1" : Call aZzb_Mas1()
            Case "mes1" : Call aZzb_Mes1()
            Case "mlx1" : Call aZzb_Mlx1()
            Case "mly1" : Call aZzb_Mly1()
            Case "mvh1" : Call aZzb_Mvh1()
            Case "mvm1" : Call aZzb_Mvm1()
            Case "obo1" : Call aZzb_Obo1()
            Case "pdf1" : Call aZzb_Pdf1()
            Case "pra1" : Call aZzb_Pra1()
            Case "pri1" : Call aZzb_Pri1()
            Case "prs1" : Call aZzb_Prs1()
            Case "prv1" : Call aZzb_Prv1()
            Case "sch1" : Call aZzb_Sch1()
            Case "sch2" : Call aZzb_Sch2()
            Case "sel1" : Call aZzb_Sel1()
            Case "selg" : Call aZzb_SelG()
            Case "sht1" : Call aZzb_Sht1()
            Case "srt1" : Call aZzb_Srt1()
            Case "ver1" : Call aZzb_Ver1()
            Case "xpd1" : Call aZzb_Xpd1()
        End Select
    End Sub
    Private Sub aZzb_Aaa1()
        With CachedAaa1Dialog
            ' ShowDialog blocks until the main form closes, so the cleanup on the next line runs
            ' only after the user leaves it. The cursor is set before showing so the form opens
            ' already displaying the wait cursor.
            .Cursor = Cursors.WaitCursor : .ShowDialog()
        End With
        ' All four cached forms are disposed in a fixed order: spreadsheet, data entry, search,
        ' then main.
        Call CachedAah1Dialog.Dispose() : Call CachedAab1Dialog.Dispose() : Call CachedAas1Dialog.Dispose() : Call CachedAaa1Dialog.Dispose()
    End Sub
    Private Sub aZzb_Bcd1()
        Dim o1FrmBcd1 As New BarcodeForm
        With o1FrmBcd1
            ' A form shown with ShowDialog is hidden rather than disposed when it closes, so
            ' Dispose is called here to release it. Because each call builds a new instance,
            ' nothing typed into one opening carries over to the next.
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Chg1()
        Dim o1FrmChg1 As New ListChangeForm
        With o1FrmChg1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Cnv1()
        Dim o1FrmCnv1 As New ConversionForm
        With o1FrmCnv1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_DioE()
        Dim o1FrmDioE As New DataExportForm
        With o1FrmDioE
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Ele1()
        Dim o1FrmEle1 As New DocumentArchiveForm
        With o1FrmEle1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Flx1()
        Dim o1FrmFlx1 As New MultiFileDialog
        With o1FrmFlx1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Fnd1()
        Dim o1FrmFnd1 As New FindDialog
        With o1FrmFnd1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Fre1()
        Dim o1FrmFre1 As New FreeEditionForm
        With o1FrmFre1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Fst1()
        Dim o1FrmFst1 As New InitialConnectionForm
        With o1FrmFst1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Fst2()
        Dim o1FrmFst2 As New MainMenuForm
        With o1FrmFst2
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Grj1()
        Dim o1FrmGrj1 As New GroupFileCountForm
        With o1FrmGrj1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Grp1()
        Dim o1FrmGrp1 As New GroupNameForm
        With o1FrmGrp1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Hed1()
        Dim o1FrmHed1 As New ItemSettingsForm
        With o1FrmHed1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Img1()
        Dim o1FrmImg1 As New ImageForm
        With o1FrmImg1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Ini1()
        Dim o1FrmIni1 As New SettingsForm
        With o1FrmIni1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Lnk1()
        Dim o1FrmLnk1 As New LinkForm
        With o1FrmLnk1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Mas1()
        Dim o1FrmMas1 As New MasterForm
        With o1FrmMas1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Mes1()
        Dim o1FrmMes1 As New SharedMessageForm
        With o1FrmMes1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Mlx1()
        Dim o1FrmMlx1 As New MailForm
        With o1FrmMlx1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Mly1()
        Dim o1FrmMly1 As New BulkMailForm
        With o1FrmMly1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Mvh1()
        Dim o1FrmMvh1 As New ItemMoveForm
        With o1FrmMvh1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Mvm1()
        Dim o1FrmMvm1 As New MasterMoveForm
        With o1FrmMvm1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Obo1()
        Dim o1FrmObo1 As New MemoForm
        With o1FrmObo1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Pdf1()
        Dim o1FrmPdf1 As New PdfForm
        With o1FrmPdf1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Pra1()
        Dim o1FrmPra1 As New PrintPreviewForm
        With o1FrmPra1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
        ' FlowKind is read after the preview form has been closed and disposed, so the value it
        ' holds at that point picks the follow-up step. 11 opens the "pri1" dialog with CopyCount
        ' left as it is. 12 and 13 first force CopyCount to 1. The negative codes run a sheet
        ' preview instead of a dialog. Any other value ends the handler with nothing further.
        Select Case PostcardPrinter.CurrentRange.FlowKind
            Case 11 : Call DispatchByCode("pri1")
            ' CopyCount must be set to 1 before dispatching, so the next dialog already sees one copy
            ' when it opens.
            Case 12 : PostcardPrinter.CurrentRange.CopyCount = 1 : Call DispatchByCode("prv1")
            ' Opens the same "pri1" dialog as case 11; the only difference is that CopyCount is
            ' reset to 1 first. The re-entry into DispatchByCode stays one level deep, because
            ' neither the "pri1" nor the "prv1" handler dispatches again.
            Case 13 : PostcardPrinter.CurrentRange.CopyCount = 1 : Call DispatchByCode("pri1")
            ' Each negative flow code hands off to one AppHelpers preview routine and opens no
            ' dialog from this module.
            Case -1 : Call AppHelpers.PreviewSearchSheet()
            Case -2 : Call AppHelpers.PreviewAddressSheet()
            Case -3 : Call AppHelpers.PreviewHeaderSheet()
        End Select
    End Sub
    ''' <summary>
    ''' Reached either directly through "pri1" or from aZzb_Pra1 when FlowKind is 11 or 13.
    ''' </summary>
    Private Sub aZzb_Pri1()
        Dim o1FrmPri1 As New PrintPreviewForm2
        ' Unlike the other handlers, this one does not set a wait cursor, so the form opens with
        ' whatever cursor it sets itself.
        o1FrmPri1.ShowDialog() : o1FrmPri1.Dispose()
    End Sub
    Private Sub aZzb_Prs1()
        Dim o1FrmPrs1 As New PrintSettingsForm
        With o1FrmPrs1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Reached either directly through "prv1" or from aZzb_Pra1 when FlowKind is 12, in which case
    ''' CopyCount is already 1 when this form is constructed.
    ''' </summary>
    Private Sub aZzb_Prv1()
        Dim o1FrmPrv1 As New PrintPreviewForm3
        With o1FrmPrv1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Sch1()
        Dim o1FrmSch1 As New SearchForm
        With o1FrmSch1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Sch2()
        Dim o1FrmSch2 As New ConditionSearchForm
        With o1FrmSch2
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Sel1()
        Dim o1FrmSel1 As New SelectionForm
        With o1FrmSel1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_SelG()
        Dim o1FrmSelG As New GroupSelectionForm
        With o1FrmSelG
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Sht1()
        Dim o1FrmSht1 As New ShortcutGuideForm

        With o1FrmSht1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Srt1()
        Dim o1FrmSrt1 As New SortForm
        With o1FrmSrt1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Ver1()
        Dim o1FrmVer1 As New AboutDialog
        With o1FrmVer1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
    Private Sub aZzb_Xpd1()
        ' Follows the same create, show, dispose pattern as the other per-call handlers, so each
        ' "xpd1" request gets a new ExtendedInputForm.
        Dim o1FrmXpd1 As New ExtendedInputForm
        With o1FrmXpd1
            .Cursor = Cursors.WaitCursor : .ShowDialog() : .Dispose()
        End With
    End Sub
End Module
