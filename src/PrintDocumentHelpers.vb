''' <summary>
''' Draws onto a C1PrintDocument at fixed positions and exports the result as PDF, so callers can
''' lay out a page by coordinates instead of by flowing content. Callers set paper and zero margins
''' first, with InitializeDocument for the whole document or InitializePage for one page; the Draw
''' helpers then place boxes, lines, images, text, tables and banded gradients in the document's
''' default unit. The preview-control margin helper reports the default printer's printable area so
''' layouts can keep content inside it. Colors arrive as OLE color integers, and ParseRgbColor
''' builds one from a nine-digit string. Every drawing and export routine catches its own exception,
''' copies Err.Number and Err.Description into the optional ByRef outputs and returns False, so a
''' failed draw does not stop the caller's remaining calls.
''' </summary>
Module PrintDocumentHelpers

    '    0.75inch=19.05mm

    Public Sub InitializeDocument(ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal bClr As Boolean, ByVal bCtl As Boolean, ByVal qPpr As String)
        ' Applies page settings to the whole document. Margins are set to zero, so every
        ' coordinate passed to the Draw helpers is measured from the paper edge and not from a
        ' printable inset. qPpr is a key of paper size plus orientation: keys ending in 縦 set
        ' Landscape False and keys ending in 横 set Landscape True.
        With oXpd
            ' Set because every helper in this module places content by absolute position through
            ' RenderDirect calls instead of adding flowing content.
            .AllowNonReflowableDocs = True
            .DefaultUnit = 3    'AllInch
            With .PageLayout.PageSettings
                .LeftMargin = 0
                .TopMargin = 0
                .RightMargin = 0
                .BottomMargin = 0
                ' bClr controls color output. bCtl decides whether the printer's paper size wins
                ' over the PaperKind chosen below.
                .Color = bClr
                .UsePrinterPaperSize = bCtl
                ' The key must match exactly, including the full-width characters. There is no A4
                ' portrait key, so A4 portrait is reached only through Case Else.
                Select Case qPpr
                    Case "A5縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.A5
                    Case "A5横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.A5
                    Case "A4横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.A4
                    Case "A3縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.A3
                    Case "A3横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.A3
                    Case "B5縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.B5
                    Case "B5横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.B5
                    Case "B4縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.B4
                    Case "B4横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.B4
                    Case "葉書縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.JapanesePostcard
                    Case "葉書横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.JapanesePostcard
                    ' Any unknown, empty or misspelled key gives A4 portrait, so a typo in qPpr
                    ' fails silently and does not raise an error.
                    Case Else
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.A4
                End Select
            End With
        End With
    End Sub

    ''' <summary>
    ''' Same settings as InitializeDocument, but applied to one existing page, so a document can mix
    ''' paper sizes. The page must already exist in oXpd.Pages, or the indexer throws. Nothing here
    ''' catches that, so the exception reaches the caller.
    ''' </summary>
    Public Sub InitializePage(ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal nPge As Integer, ByVal bClr As Boolean, ByVal bCtl As Boolean, ByVal qPpr As String)
        Dim nNo As Integer = 0

        With oXpd
            ' Pages is indexed from zero. A positive nPge is a one-based page number, so nPge = 3
            ' selects Pages(2). Zero or a negative value targets the current page, and its PageNo
            ' is converted the same way.
            If nPge >= 1 Then
                nNo = nPge - 1           'Pgeは 1～
            Else
                nNo = .CurrentPage.PageNo - 1       'Pgeは 0～
            End If
            With .Pages(nNo).PageSettings
                .LeftMargin = 0
                .TopMargin = 0
                .RightMargin = 0
                .BottomMargin = 0
                .Color = bClr
                .UsePrinterPaperSize = bCtl

                ' This Select block duplicates the one in InitializeDocument. Any key added or
                ' changed must be changed in both, or the document and a single page will read the
                ' same key differently.
                Select Case qPpr
                    Case "A5縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.A5
                    Case "A5横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.A5
                    Case "A4横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.A4
                    Case "A3縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.A3
                    Case "A3横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.A3
                    Case "B5縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.B5
                    Case "B5横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.B5
                    Case "B4縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.B4
                    Case "B4横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.B4
                    ' Postcard keys match InitializeDocument.
                    Case "葉書縦"
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.JapanesePostcard
                    Case "葉書横"
                        .Landscape = True
                        .PaperKind = System.Drawing.Printing.PaperKind.JapanesePostcard
                    Case Else
                        .Landscape = False
                        .PaperKind = System.Drawing.Printing.PaperKind.A4
                End Select
            End With
        End With
    End Sub

    ''' <summary>
    ''' Returns the default printer's printable area through six ByRef Singles: four margins, then
    ''' usable width and height. Each value passes through s_FromInchToMm. The preview pane's
    ''' PrinterSettings are replaced as a side effect, so any printer chosen earlier on oXpv is
    ''' discarded.
    ''' </summary>
    Public Sub aXpv_Margin(ByRef oXpv As C1.Win.C1Preview.C1PrintPreviewControl, ByRef sRetMarL As Single, ByRef sRetMarT As Single, ByRef sRetMarR As Single _
                            , ByRef sRetMarB As Single, ByRef sRetWid As Single, ByRef sRetHei As Single)
        Dim oRectF As New System.Drawing.RectangleF
        Dim oRectB As System.Drawing.Rectangle

        With oXpv
            ' A new PrinterSettings instance describes the system default printer. The figures
            ' below therefore reflect that printer, not the document's PageSettings.
            .PreviewPane.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
            ' PrintableArea and Bounds come from the printer's default page settings and are
            ' expressed in hundredths of an inch.
            oRectF = .PreviewPane.PrinterSettings.DefaultPageSettings.PrintableArea
            oRectB = .PreviewPane.PrinterSettings.DefaultPageSettings.Bounds
        End With
        ' Dividing by 100 turns hundredths of an inch into inches before the conversion. For
        ' example, PrintableArea.Left = 25 passes 0.25.
        sRetMarL = s_FromInchToMm(oRectF.Left / 100)
        sRetMarT = s_FromInchToMm(oRectF.Top / 100)
        ' The printer reports no right or bottom margin directly, so each is derived as the paper
        ' extent minus the far edge of the printable area. With Bounds.Width 827 and
        ' PrintableArea.Right 810, the right margin is 17 hundredths, so 0.17 is passed.
        sRetMarR = s_FromInchToMm((oRectB.Width - oRectF.Right) / 100)
        sRetMarB = s_FromInchToMm((oRectB.Height - oRectF.Bottom) / 100)
        sRetWid = s_FromInchToMm(oRectF.Width / 100)
        sRetHei = s_FromInchToMm(oRectF.Height / 100)


    End Sub

    ''' <summary>
    ''' Draws a rectangle whose top-left corner is (sX, sY) and whose size is sWid by sHei, with an
    ''' outline of color nClrLin and width sWidLin. nClrFil = -1 leaves the inside unfilled. Returns
    ''' True on success; on failure it fills nRetErr and qRetErr and returns False.
    ''' </summary>
    Public Function DrawBox(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                            , ByVal sX As Single, ByVal sY As Single, ByVal sWid As Single, ByVal sHei As Single _
                            , Optional ByVal nClrLin As Integer = 0, Optional ByVal nClrFil As Integer = -1, Optional ByVal sWidLin As Single = 0.5 _
                            , Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True

        Dim qHei As String = ""
        Dim qLin As String = ""
        Dim qX As String = ""
        Dim qY As String = ""
        Dim qWid As String = ""
        Dim oClrLin As System.Drawing.Color = Nothing
        Dim oClrFil As System.Drawing.Color = Nothing

        ' Colors are OLE integers, as returned by RGB, so 0 is black. Only the fill color has a
        ' "none" value; the outline is always drawn.
        oClrLin = System.Drawing.ColorTranslator.FromOle(nClrLin)               '枠線色
        Select Case nClrFil
            ' -1 is the sentinel for no fill. Because it is tested before conversion, no real OLE
            ' color can collide with it here.
            Case -1
                oClrFil = System.Drawing.Color.Transparent                      '埋色無し
            Case Else
                oClrFil = System.Drawing.ColorTranslator.FromOle(nClrFil)
        End Select

        Try
            ' Numbers become strings through implicit conversion, because the RenderDirect methods
            ' receive positions and sizes as strings. These strings are then read in the
            ' document's default unit.
            qX = sX
            qY = sY
            qWid = sWid
            qHei = sHei
            qLin = sWidLin
            oXpd.RenderDirectRectangle(qX, qY, qWid, qHei, oClrLin, qLin, oClrFil)
        Catch ex As Exception
            ' Inside a Catch, VB's Err object reflects the caught exception. Its number and text
            ' are copied out so callers can report the failure without handling exceptions
            ' themselves.
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Fills a rectangle with many thin parallel lines whose color steps from a start level toward
    ''' full intensity, which produces a one-directional gradient. nKnd picks the starting edge and
    ''' direction: 12 starts at sY2 and moves up, 21 starts at sX1 and moves right, 22 starts at sX2
    ''' and moves left, and any other value starts at sY1 and moves down. qClr picks the channel
    ''' formula, nClrStt is the first level and nDensity is the step per line. DrawGradient calls
    ''' this twice to make a symmetric fill.
    ''' </summary>
    Public Function DrawGradientBands(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                , ByVal nKnd As Integer _
                                , ByVal qClr As String _
                                , ByVal sX1 As Single, ByVal sY1 As Single, ByVal sX2 As Single, ByVal sY2 As Single _
                                , Optional ByVal nDensity As Integer = 1.0 _
                                , Optional ByVal nClrStt As Integer = 0 _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim nV1 As Integer
        Dim sBase As Single = 0
        Dim sWid As Single = 0
        Dim sX As Single = 0
        Dim sY As Single = 0
        Dim qX1 As String = ""
        Dim qX2 As String = ""
        Dim qY1 As String = ""
        Dim qY2 As String = ""
        Dim qClrLin As Integer
        Dim nCase As Integer

        nV1 = nClrStt
        nCase = nKnd
        ' Vertical kinds draw horizontal lines spanning sX1 to sX2 and move Y; horizontal kinds
        ' draw vertical lines spanning sY1 to sY2 and move X. Only the moving coordinate is kept
        ' as a Single. The fixed ends stay as strings.
        Select Case nCase
            Case 12
                qX1 = sX1
                qX2 = sX2
                sY = sY2
                qY1 = sY
                qY2 = qY1
                ' The span is cut into 250 steps. For sY1 = 1 and sY2 = 3.5 the step is 0.01, so
                ' about 251 lines are drawn before the moving coordinate passes the far edge.
                sWid = (sY2 - sY1) / 250
            Case 21
                qY1 = sY1
                qY2 = sY2
                sX = sX1
                qX1 = sX
                qX2 = qX1
                sWid = (sX2 - sX1) / 250
            Case 22
                qY1 = sY1
                qY2 = sY2
                sX = sX2
                qX1 = sX
                qX2 = qX1
                sWid = (sX2 - sX1) / 250
            Case Else
                qX1 = sX1
                qX2 = sX2
                sY = sY1
                qY1 = sY
                qY2 = qY1
                sWid = (sY2 - sY1) / 250
        End Select
        ' Each line is twice as thick as the step, so neighboring lines overlap and leave no gaps
        ' between bands.
        sBase = sWid * 2        '線の太さ(単位:Inch)

        Try
            With oXpd
                ' Each pass draws one line at the current position in the current color. It then
                ' advances the position and the color level; the loop ends only through the edge
                ' tests below.
                Do
                    Select Case qClr
                        Case "緑"
                            ' In each formula one or more channels are fixed at 255 and the others
                            ' follow nV1. As nV1 rises to 255, every variant here ends at white.
                            ' For example, RGB(nV1, 255, nV1) goes from (0,255,0) at nV1 = 0 to
                            ' (255,255,255).
                            qClrLin = Microsoft.VisualBasic.RGB(nV1, 255, nV1)
                        Case "水"
                            qClrLin = Microsoft.VisualBasic.RGB(nV1, 255, 255)
                        Case "赤"
                            qClrLin = Microsoft.VisualBasic.RGB(255, nV1, nV1)
                        Case "紫"
                            qClrLin = Microsoft.VisualBasic.RGB(255, nV1, 255)
                        Case "黄"
                            qClrLin = Microsoft.VisualBasic.RGB(255, 255, nV1)
                        Case "黒"
                            qClrLin = Microsoft.VisualBasic.RGB(nV1, nV1, nV1)
                        Case "青水"
                            qClrLin = Microsoft.VisualBasic.RGB(nV1 \ 2, nV1, 255)
                        Case "青紫"
                            qClrLin = Microsoft.VisualBasic.RGB(nV1, nV1 \ 2, 255)
                        Case "緑水"
                            qClrLin = Microsoft.VisualBasic.RGB(nV1 \ 2, 255, nV1)
                        Case "緑黄"
                            qClrLin = Microsoft.VisualBasic.RGB(nV1, 255, nV1 \ 2)
                        Case "赤紫"
                            qClrLin = Microsoft.VisualBasic.RGB(255, nV1 \ 2, nV1)
                        Case "赤黄"
                            qClrLin = Microsoft.VisualBasic.RGB(255, nV1, nV1 \ 2)

                        ' In these variants every channel follows nV1, some at half rate, so they
                        ' start at black when nV1 is 0 but never reach white. At nV1 = 255,
                        ' RGB(nV1 \ 2, nV1, nV1) ends at (127,255,255).
                        Case "黒水"                                            '黒->水
                            qClrLin = Microsoft.VisualBasic.RGB(nV1 \ 2, nV1, nV1)
                        Case "黒紫"                                            '黒->紫
                            qClrLin = Microsoft.VisualBasic.RGB(nV1, nV1 \ 2, nV1)
                        Case "黒黄"                                            '黒->黄
                            qClrLin = Microsoft.VisualBasic.RGB(nV1, nV1, nV1 \ 2)
                        Case "黒青"                                            '黒->青
                            qClrLin = Microsoft.VisualBasic.RGB(nV1 \ 2, nV1 \ 2, nV1)
                        Case "黒緑"                                            '黒->緑
                            qClrLin = Microsoft.VisualBasic.RGB(nV1 \ 2, nV1, nV1 \ 2)
                        Case "黒赤"                                            '黒->赤
                            qClrLin = Microsoft.VisualBasic.RGB(nV1, nV1 \ 2, nV1 \ 2)

                        ' An unknown or empty key falls back to RGB(nV1, nV1, 255), blue fading to
                        ' white.
                        Case Else
                            qClrLin = Microsoft.VisualBasic.RGB(nV1, nV1, 255)
                    End Select

                    ' RGB packs red in the low byte, which is the OLE layout, so FromOle reads the
                    ' channels back in the right order.
                    .RenderDirectLine(qX1, qY1, qX2, qY2, System.Drawing.ColorTranslator.FromOle(qClrLin), sBase)

                    ' The position is advanced first and tested against the far edge, so no line
                    ' is drawn past the rectangle. The last line drawn lies within one step of
                    ' that edge.
                    Select Case nKnd
                        Case 12
                            sY = sY - sWid
                            If sY < sY1 Then Exit Do
                            qY1 = sY
                            qY2 = qY1
                        Case 21
                            sX = sX + sWid
                            If sX > sX2 Then Exit Do
                            qX1 = sX
                            qX2 = qX1
                        Case 22
                            sX = sX - sWid
                            If sX < sX1 Then Exit Do
                            qX1 = sX
                            qX2 = qX1
                        Case Else
                            sY = sY + sWid
                            If sY > sY2 Then Exit Do
                            qY1 = sY
                            qY2 = qY1
                    End Select
                    ' The level rises by nDensity per line and is held at 255 once it has got
                    ' there. With nClrStt 0 and nDensity 1, full intensity is reached after 255
                    ' lines, so a span of 250 steps ends just short of it.
                    If nV1 < 255 Then nV1 = nV1 + nDensity Else nV1 = 255
                Loop
            End With
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' Splits the rectangle at its midpoint on the axis chosen by nKnd and fills each half with
    ''' DrawGradientBands so the result is mirrored. Kinds 21 and 22 split along X; all others split
    ''' along Y. The same nClrStt, nDensity and color key are used for both halves.
    ''' </summary>
    Public Function DrawGradient(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                , ByVal nKnd As Integer _
                                , ByVal qClr As String _
                                , ByVal sX1 As Single, ByVal sY1 As Single, ByVal sX2 As Single, ByVal sY2 As Single _
                                , Optional ByVal nDensity As Integer = 1.0 _
                                , Optional ByVal nClrStt As Integer = 0 _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim sNtr As Single = 0

        ' sNtr is the midpoint of the split axis. For sY1 = 1 and sY2 = 3, sNtr = 2.
        Select Case nKnd
            Case 21, 22
                sNtr = sX1 + (sX2 - sX1) / 2
            Case Else
                sNtr = sY1 + (sY2 - sY1) / 2
        End Select

        Select Case nKnd
            ' The first call uses kind 12 on the upper half, starting at sNtr and moving up. The
            ' second uses kind 11 on the lower half, starting at sNtr and moving down. The start
            ' color therefore sits at the center line and both outer edges get the highest level.
            Case 12                                                     '下から上へ
                bRet = DrawGradientBands(oXpd, 12, qClr, sX1, sY1, sX2, sNtr, nDensity, nClrStt, nRetErr, qRetErr)
                If bRet = True Then
                    ' The second half is drawn only if the first succeeded. On failure nRetErr and
                    ' qRetErr hold the error from whichever call failed.
                    bRet = DrawGradientBands(oXpd, 11, qClr, sX1, sNtr, sX2, sY2, nDensity, nClrStt, nRetErr, qRetErr)
                End If
            Case 21                                                     '左から中央へ
                bRet = DrawGradientBands(oXpd, 21, qClr, sX1, sY1, sNtr, sY2, nDensity, nClrStt, nRetErr, qRetErr)
                If bRet = True Then
                    bRet = DrawGradientBands(oXpd, 22, qClr, sNtr, sY1, sX2, sY2, nDensity, nClrStt, nRetErr, qRetErr)
                End If
            Case 22                                                     '右から中央へ
                bRet = DrawGradientBands(oXpd, 22, qClr, sX1, sY1, sNtr, sY2, nDensity, nClrStt, nRetErr, qRetErr)
                If bRet = True Then
                    bRet = DrawGradientBands(oXpd, 21, qClr, sNtr, sY1, sX2, sY2, nDensity, nClrStt, nRetErr, qRetErr)
                End If
            ' Here the upper half starts at sY1 moving down and the lower half starts at sY2
            ' moving up, so the start color sits on both outer edges and the two halves meet at
            ' the center at their highest level. Kind 21 has the same outside-in arrangement on X;
            ' kind 22 works center-out like kind 12.
            Case Else                                                   '上から下へ
                bRet = DrawGradientBands(oXpd, 11, qClr, sX1, sY1, sX2, sNtr, nDensity, nClrStt, nRetErr, qRetErr)
                If bRet = True Then
                    bRet = DrawGradientBands(oXpd, 12, qClr, sX1, sNtr, sX2, sY2, nDensity, nClrStt, nRetErr, qRetErr)
                End If
        End Select

        Return bRet
    End Function

    ''' <summary>
    ''' Loads an image file and places it with its top-left at (sX, sY). bStretch controls whether
    ''' it is stretched to the given box. A missing or unreadable file raises inside the Try, so it
    ''' is reported through nRetErr and qRetErr with a False result.
    ''' </summary>
    Public Function DrawImageFromFile(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                , ByVal qFilImg As String _
                                , ByVal sX As Single, ByVal sY As Single, ByVal sWid As Single, ByVal sHei As Single _
                                , ByVal bStretch As Boolean _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim qHei As String = ""
        Dim qWid As String = ""
        Dim qX As String = ""
        Dim qY As String = ""
        Dim oImgAlgn As C1.C1Preview.ImageAlign

        Try
            ' The Image object is created here and handed to the document. This method does not
            ' dispose it.
            Dim oImg As System.Drawing.Image = System.Drawing.Image.FromFile(qFilImg)
            ' Alignment is fixed at left and top. bStretch is passed for the three boolean options
            ' after the alignment, and the last two are False.
            oImgAlgn = New C1.C1Preview.ImageAlign(C1.C1Preview.ImageAlignHorzEnum.Left _
                                , C1.C1Preview.ImageAlignVertEnum.Top _
                                , bStretch _
                                , bStretch _
                                , bStretch _
                                , False _
                                , False)
            qX = sX
            qY = sY
            ' A size of zero or less is passed as Nothing instead of a number, which leaves that
            ' dimension to the render call. Width and height are decided independently.
            If sWid > 0 Then qWid = sWid Else qWid = Nothing
            If sHei > 0 Then qHei = sHei Else qHei = Nothing

            oXpd.RenderDirectImage(qX, qY, oImg, qWid, qHei, oImgAlgn)
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' Same placement rules as DrawImageFromFile, but the caller supplies an Image already in
    ''' memory and keeps ownership of it.
    ''' </summary>
    Public Function DrawImage(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                , ByVal oImg As System.Drawing.Image _
                                , ByVal sX As Single, ByVal sY As Single, ByVal sWid As Single, ByVal sHei As Single _
                                , ByVal bStretch As Boolean _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim qHei As String = ""
        Dim qWid As String = ""
        Dim qX As String = ""
        Dim qY As String = ""
        Dim oImgAlgn As C1.C1Preview.ImageAlign

        Try
            oImgAlgn = New C1.C1Preview.ImageAlign(C1.C1Preview.ImageAlignHorzEnum.Left _
                                , C1.C1Preview.ImageAlignVertEnum.Top _
                                , bStretch _
                                , bStretch _
                                , bStretch _
                                , False _
                                , False)
            qX = sX
            qY = sY
            If sWid > 0 Then qWid = sWid Else qWid = Nothing
            If sHei > 0 Then qHei = sHei Else qHei = Nothing

            oXpd.RenderDirectImage(qX, qY, oImg, qWid, qHei, oImgAlgn)
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' Draws one straight line from (sX1, sY1) to (sX2, sY2) in the document's default unit. The
    ''' width is passed as a Single, unlike the positions, which are converted to strings.
    ''' </summary>
    Public Function DrawLine(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                , ByVal sX1 As Single, ByVal sY1 As Single, ByVal sX2 As Single, ByVal sY2 As Single _
                                , Optional ByVal nLinClr As Integer = 0 _
                                , Optional ByVal sLinWid As Single = 0.5 _
                                , Optional ByRef nRetErr As Integer = 0, Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim qRit As String = ""
        Dim qLef As String = ""
        Dim qBot As String = ""
        Dim qTop As String = ""
        Dim oClrLin As System.Drawing.Color = Nothing

        ' The color is converted before the Try, so only the render call is covered by the error
        ' outputs.
        oClrLin = System.Drawing.ColorTranslator.FromOle(nLinClr)               '枠線色

        Try
            qLef = sX1
            qTop = sY1
            qRit = sX2
            qBot = sY2
            oXpd.RenderDirectLine(qLef, qTop, qRit, qBot, oClrLin, sLinWid)
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Writes the document to qFilPdf as a compressed PDF with fonts embedded and every listed
    ''' permission allowed. bOption shows the exporter's options dialog before writing; bPdfDsp is
    ''' passed to the exporter's Preview setting. The document should be fully drawn before this is
    ''' called, since the exporter reads oXpd as it stands.
    ''' </summary>
    Public Function ExportPdf(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                , ByVal bOption As Boolean _
                                , ByVal bPdfDsp As Boolean _
                                , ByVal qFilPdf As String _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim ePdf As C1.C1Preview.Export.PdfExporter

        ' The exporter is created outside the Try, so only its configuration and the Export call
        ' are covered by the error outputs.
        ePdf = New C1.C1Preview.Export.PdfExporter()
        Try
            ePdf.Document = oXpd
            ePdf.UseCompression = True
            ' No password is set here, so these flags describe permissions on an unprotected file.
            With ePdf.Security
                .AllowCopyContent = True                 'コピーを許可
                .AllowEditAnnotations = True             '注釈の編集を許可
                .AllowEditContent = True
                .AllowPrint = True
            End With
            With ePdf
                .Preview = bPdfDsp
                .EmbedTrueTypeFonts = True               'フォントをPDFファイルに埋め込む
                .ShowOptions = bOption                   'エクスポート開始前にダイアログを表示する
                .Export(qFilPdf)
            End With
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Same export as ExportPdf, but the file is password-protected and Preview is never set.
    ''' </summary>
    Public Function ExportPdfWithPassword(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                , ByVal bOption As Boolean _
                                , ByVal qFilPdf As String _
                                , ByVal qPwd As String _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim ePdf As C1.C1Preview.Export.PdfExporter

        ePdf = New C1.C1Preview.Export.PdfExporter()
        Try
            ePdf.Document = oXpd
            ePdf.UseCompression = True
            With ePdf.Security
                .AllowCopyContent = True                 'コピーを許可
                .AllowEditAnnotations = True             '注釈の編集を許可
                .AllowEditContent = True
                .AllowPrint = True
                ' The owner and user passwords are the same string, so anyone who can open the
                ' file also holds owner rights.
                .OwnerPassword = qPwd
                .UserPassword = qPwd
            End With
            With ePdf
                .EmbedTrueTypeFonts = True               'フォントをPDFファイルに埋め込む
                .ShowOptions = bOption                       'エクスポート開始前にダイアログを表示する
                .Export(qFilPdf)
            End With
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Draws an empty grid of nRowS rows by nColS columns, filling the box with its top-left at
    ''' (sX, sY) and size sWid by sHei. Column widths and row heights are left to the table. Counts
    ''' below 1 are raised to 1, so a single cell is the smallest frame.
    ''' </summary>
    Public Function DrawTableFrame(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                , ByVal nColS As Integer, ByVal nRowS As Integer _
                                , ByVal sX As Single, ByVal sY As Single _
                                , ByVal sWid As Single, ByVal sHei As Single _
                                , Optional ByVal nClrBak As Integer = -1 _
                                , Optional ByVal nLinClr As Integer = 0 _
                                , Optional ByVal sLinWid As Single = 0.5 _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim qLin As String = ""
        Dim qX As String = ""
        Dim qY As String = ""

        Dim oTbl As C1.C1Preview.RenderTable
        Dim oClrBak As System.Drawing.Color = Nothing
        Dim oClrLin As System.Drawing.Color = Nothing

        ' RenderTable needs at least one row and one column. The counts are clamped before the
        ' table is built, so 0 or a negative count draws one cell instead of failing.
        If nColS < 1 Then nColS = 1
        If nRowS < 1 Then nRowS = 1
        oTbl = New C1.C1Preview.RenderTable(nRowS, nColS)

        Select Case nClrBak
            Case -1
                oClrBak = System.Drawing.Color.Transparent                          '背景色無し
            Case Else
                oClrBak = System.Drawing.ColorTranslator.FromOle(nClrBak)       '背景色
        End Select
        oClrLin = System.Drawing.ColorTranslator.FromOle(nLinClr)               '枠線色

        Try
            qX = sX
            qY = sY
            qLin = sLinWid
            oTbl.Width = sWid
            oTbl.Height = sHei
            With oTbl.Style                                 '枠設定
                .BackColor = oClrBak                        '背景色の指定
                ' A negative line width suppresses the grid lines and leaves only the background.
                ' Zero still assigns a LineDef.
                If sLinWid >= 0 Then
                    .GridLines.All = New C1.C1Preview.LineDef(qLin, oClrLin)
                End If
            End With
            ' The table is placed at an absolute position instead of being added to the document
            ' body, in line with the other Draw helpers.
            oXpd.RenderDirect(qX, qY, oTbl)
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Draws a table whose column widths and cell contents come from two delimited strings. qClpCol
    ''' is split by a_ClpAryCol into widths read from index 1. qClpTxt is split by a_ClpAryRow into
    ''' rows, and each row is split again into cells. Each cell's first character is an alignment
    ''' code; its text is taken from the third character on. The overall width is the sum of the
    ''' parsed widths, not an argument, and sHei sets the total height.
    ''' </summary>
    Public Function bXpv_TblFraTxt(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                    , ByVal nColS As Integer, ByVal nRowS As Integer _
                                    , ByVal sX As Single, ByVal sY As Single _
                                    , ByVal sHei As Single _
                                    , ByVal qClpCol As String _
                                    , ByVal qClpTxt As String _
                                    , Optional ByVal qFntNme As String = "ＭＳ Ｐゴシック" _
                                    , Optional ByVal sFntSiz As Single = 10 _
                                    , Optional ByVal nFntClr As Integer = 0 _
                                    , Optional ByVal bFntB As Boolean = False _
                                    , Optional ByVal bFntU As Boolean = False _
                                    , Optional ByVal bFntI As Boolean = False _
                                    , Optional ByVal nClrBak As Integer = -1 _
                                    , Optional ByVal nLinClr As Integer = 0 _
                                    , Optional ByVal sLinWid As Single = 0.5 _
                                    , Optional ByRef nRetErr As Integer = 0 _
                                    , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim nColE As Integer = 0, nRowE As Integer = 0
        Dim nColW As Integer = 0, nRowW As Integer = 0
        Dim nAlgn As Integer = 0
        Dim sColW As Single = 0, sWidT As Single = 0
        Dim qCell As String = ""
        Dim qLin As String = ""
        Dim qX As String = ""
        Dim qY As String = ""
        Dim qCol() As String, qTxt() As String
        Dim oTbl As C1.C1Preview.RenderTable
        Dim oClrBak As System.Drawing.Color = Nothing
        Dim oClrFnt As System.Drawing.Color = Nothing
        Dim oClrLin As System.Drawing.Color = Nothing
        Dim oFntStl As System.Drawing.FontStyle = Nothing

        ' As in DrawTableFrame, counts below 1 become 1 before the table is built.
        If nColS < 1 Then nColS = 1
        If nRowS < 1 Then nRowS = 1
        oTbl = New C1.C1Preview.RenderTable(nRowS, nColS)

        Select Case nClrBak
            Case -1
                oClrBak = System.Drawing.Color.Transparent                          '背景色無し
            Case Else
                oClrBak = System.Drawing.ColorTranslator.FromOle(nClrBak)       '背景色
        End Select
        oClrLin = System.Drawing.ColorTranslator.FromOle(nLinClr)               '枠線色
        oClrFnt = System.Drawing.ColorTranslator.FromOle(nFntClr)               'フォント色
        ' Style flags are combined with Or. A FontStyle left as Nothing is 0, which is Regular, so
        ' the flags can be set in any combination, including none.
        If bFntB = True Then oFntStl = System.Drawing.FontStyle.Bold            '太字
        If bFntU = True Then oFntStl = oFntStl Or System.Drawing.FontStyle.Underline '下線
        If bFntI = True Then oFntStl = oFntStl Or System.Drawing.FontStyle.Italic   '斜体



        Try
            qX = sX
            qY = sY
            qLin = sLinWid
            With oTbl                                       'ヘッダ幅の設定
                ReDim qCol(0)
                ' Only the first nColS widths are used. Columns beyond the parsed count keep the
                ' table's own width, and the widths here drive the table's total width.
                a_ClpAryCol(qClpCol, nColE, qCol)
                If nColE > nColS Then nColE = nColS
                For nColW = 1 To nColE
                    Try
                        ' A width that fails to convert gives that column zero width and adds
                        ' nothing to the total, so the other columns keep their positions.
                        sColW = s_Cchg(qCol(nColW))
                        .Cols(nColW - 1).Width = sColW
                        sWidT = sWidT + sColW
                    Catch ex As Exception
                        .Cols(nColW - 1).Width = 0
                    End Try
                Next
                ' For widths 1.5 and 2.0, the table is 3.5 wide regardless of the frame box the
                ' caller has in mind.
                .Width = sWidT                                          '表全体のサイズ
                .Height = sHei                                          '表全体のサイズ
                With .Style
                    .BackColor = oClrBak                        '背景色の指定
                    If sLinWid >= 0 Then
                        .GridLines.All = New C1.C1Preview.LineDef(qLin, oClrLin)
                    End If
                End With

                ReDim qTxt(0)
                ' Rows past nRowS are dropped. If the text holds fewer rows than the table, the
                ' remaining rows stay empty with only grid lines.
                a_ClpAryRow(qClpTxt, nRowE, qTxt)                           '文字列の設定
                If nRowE > nRowS Then nRowE = nRowS
                For nRowW = 1 To nRowE                                      '行数分
                    ReDim qCol(0)
                    ' nColE is reused for each row, so every row can hold a different number of
                    ' cells, each capped at nColS. Cells past a short row stay empty.
                    a_ClpAryCol(qTxt(nRowW), nColE, qCol)
                    If nColE > nColS Then nColE = nColS
                    For nColW = 1 To nColE                                  '列数分
                        Dim oCell As New C1.C1Preview.RenderText(oXpd)      'セルのRenderTextオブジェクト生成
                        qCell = qCol(nColW)
                        Try
                            ' If the first character does not convert, the alignment falls back to
                            ' 1, top-left. A number that converts but has no case below gets
                            ' centered text.
                            nAlgn = n_Cchg(q_StrLft(qCell, 1, 0))
                        Catch ex As Exception
                            nAlgn = 1
                        End Try
                        Try
                            ' Characters from the third position onward form the cell text.
                            ' Character two is skipped, and a cell too short to reach position 3
                            ' gets empty text instead of raising.
                            oCell.Text = q_StrMid(qCell, 3, qCell.Length, 0)
                        Catch ex As Exception
                            oCell.Text = ""
                        End Try
                        With oCell.Style
                            ' The codes follow a numeric keypad: 1 to 3 are the top row, left to
                            ' right; 4 and 6 are the middle row left and right; 7 to 9 are the
                            ' bottom row. 5 and any other number center both ways.
                            Select Case nAlgn
                                Case 1
                                    .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                                    .TextAlignVert = C1.C1Preview.AlignVertEnum.Top
                                Case 2
                                    .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                                    .TextAlignVert = C1.C1Preview.AlignVertEnum.Top
                                Case 3
                                    .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                                    .TextAlignVert = C1.C1Preview.AlignVertEnum.Top
                                Case 4
                                    .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                                    .TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                                Case 6
                                    .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                                    .TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                                Case 7
                                    .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                                    .TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
                                Case 8
                                    .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                                    .TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
                                Case 9
                                    .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                                    .TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
                                Case Else
                                    .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                                    .TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                            End Select
                            With .Padding
                                .Left = 1
                                .Right = 1
                            End With

                            .TextColor = oClrFnt            'フォントの色
                            ' A new Font is created for every cell. All cells share the same name,
                            ' size and style, and only alignment and text differ.
                            .Font = New System.Drawing.Font(qFntNme, sFntSiz, oFntStl)
                        End With
                        ' The loop counters are one-based and table cells are zero-based, so row
                        ' 1, column 1 of the strings lands in Cells(0, 0).
                        .Cells(nRowW - 1, nColW - 1).RenderObject = oCell  'セルにテキストをセット
                    Next
                Next
            End With

            oXpd.RenderDirect(qX, qY, oTbl)
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Draws one boxed text cell spanning from (sX1, sY1) to (sX2, sY2). nKndPos uses the same
    ''' keypad alignment codes as bXpv_TblFraTxt. Background and grid lines are applied to the
    ''' text's own style, not to the table. A negative sLinWid draws no border.
    ''' </summary>
    Public Function DrawTableText(ByRef oXpd As C1.C1Preview.C1PrintDocument, ByVal nKndPos As Integer _
                                , ByVal sX1 As Single, ByVal sY1 As Single, ByVal sX2 As Single, ByVal sY2 As Single _
                                , ByVal qTxt As String _
                                , Optional ByVal qFntNme As String = "ＭＳ Ｐゴシック" _
                                , Optional ByVal sFntSiz As Single = 10 _
                                , Optional ByVal nFntClr As Integer = 0 _
                                , Optional ByVal bFntB As Boolean = False _
                                , Optional ByVal bFntU As Boolean = False _
                                , Optional ByVal bFntI As Boolean = False _
                                , Optional ByVal nClrBak As Integer = -1 _
                                , Optional ByVal nLinClr As Integer = 0 _
                                , Optional ByVal sLinWid As Single = 0.5 _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim qLin As String = ""
        Dim qX As String = ""
        Dim qY As String = ""

        Dim oTbl As New C1.C1Preview.RenderTable(1, 1)          'RenderTableオブジェクト生成
        Dim oClrBak As System.Drawing.Color = Nothing
        Dim oClrFnt As System.Drawing.Color = Nothing
        Dim oClrLin As System.Drawing.Color = Nothing
        Dim oFntStl As System.Drawing.FontStyle = Nothing

        Select Case nClrBak
            Case -1
                oClrBak = System.Drawing.Color.Transparent                          '背景色無し
            Case Else
                oClrBak = System.Drawing.ColorTranslator.FromOle(nClrBak)       '背景色
        End Select
        oClrFnt = System.Drawing.ColorTranslator.FromOle(nFntClr)               'フォント色
        oClrLin = System.Drawing.ColorTranslator.FromOle(nLinClr)               '枠線色
        If bFntB = True Then oFntStl = System.Drawing.FontStyle.Bold            '太字
        If bFntU = True Then oFntStl = oFntStl Or System.Drawing.FontStyle.Underline '下線
        If bFntI = True Then oFntStl = oFntStl Or System.Drawing.FontStyle.Italic   '斜体

        Try
            qX = sX1
            qY = sY1
            qLin = sLinWid
            With oTbl
                ' The size is the difference of the corners, so a reversed pair of corners gives a
                ' negative width or height.
                .Width = sX2 - sX1
                .Height = sY2 - sY1
                Dim oTxt As New C1.C1Preview.RenderText(oXpd)      'RenderTextオブジェクト
                oTxt.Text = qTxt                                       '内容
                With oTxt.Style                                        'Style
                    ' 1 to 3 align to the top, 4 and 6 to the middle and 7 to 9 to the bottom,
                    ' left to right within each row. 5 and any other value center both ways.
                    Select Case nKndPos
                        Case 1
                            .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                            .TextAlignVert = C1.C1Preview.AlignVertEnum.Top
                        Case 2
                            .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                            .TextAlignVert = C1.C1Preview.AlignVertEnum.Top
                        Case 3
                            .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                            .TextAlignVert = C1.C1Preview.AlignVertEnum.Top
                        Case 4
                            .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                            .TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                        Case 6
                            .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                            .TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                        Case 7
                            .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                            .TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
                        Case 8
                            .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                            .TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
                        Case 9
                            .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                            .TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
                        Case Else
                            .TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                            .TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                    End Select
                    With .Padding
                        .Left = 1
                        .Right = 1
                    End With
                    .TextColor = oClrFnt                        'フォントの色
                    ' The background and the border belong to the text object filling the only
                    ' cell, so they cover the whole cell.
                    .BackColor = oClrBak                        '背景色の指定
                    .Font = New System.Drawing.Font(qFntNme, sFntSiz, oFntStl)
                    If sLinWid >= 0 Then
                        .GridLines.All = New C1.C1Preview.LineDef(qLin, oClrLin)    '線色
                    End If
                End With
                .Cells(0, 0).RenderObject = oTxt        '0行目0列目に文字出力
            End With
            oXpd.RenderDirect(qX, qY, oTbl)
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Draws a single text string at (sY) with three placements. When bRit is True, the text is
    ''' right-aligned in a box from 0 to sX, so sX is where the text ends. Otherwise sX is the left
    ''' edge: sWid = -1 leaves the width to the render call, and any other value is passed as the
    ''' box width.
    ''' </summary>
    Public Function DrawText(ByRef oXpd As C1.C1Preview.C1PrintDocument _
                                , ByVal bRit As Boolean _
                                , ByVal sX As Single, ByVal sY As Single, ByVal sWid As Single _
                                , ByVal qTxt As String _
                                , Optional ByVal qFntNme As String = "ＭＳ Ｐゴシック" _
                                , Optional ByVal sFntSiz As Single = 10 _
                                , Optional ByVal nFntClr As Integer = 0 _
                                , Optional ByVal bFntB As Boolean = False _
                                , Optional ByVal bFntU As Boolean = False _
                                , Optional ByVal bFntI As Boolean = False _
                                , Optional ByRef nRetErr As Integer = 0 _
                                , Optional ByRef qRetErr As String = "") As Boolean
        Dim bRet As Boolean = True
        Dim qX As String = ""
        Dim qY As String = ""
        Dim oClrFnt As System.Drawing.Color = Nothing
        Dim oFntStl As System.Drawing.FontStyle = Nothing

        oClrFnt = System.Drawing.ColorTranslator.FromOle(nFntClr)               'フォント色
        If bFntB = True Then oFntStl = System.Drawing.FontStyle.Bold            '太字
        If bFntU = True Then oFntStl = oFntStl Or System.Drawing.FontStyle.Underline '下線
        If bFntI = True Then oFntStl = oFntStl Or System.Drawing.FontStyle.Italic   '斜体
        ' The Font is built before the Try, so an exception while creating it is not converted
        ' into the error outputs.
        Dim oFnt As System.Drawing.Font = New System.Drawing.Font(qFntNme, sFntSiz, oFntStl)

        Try
            qX = sX
            qY = sY
            With oXpd
                Select Case bRit
                    Case True
                        ' Left "0" and width qX together make a box from the page edge to sX. With
                        ' sX = 7.5, the text's right edge sits 7.5 units from the left edge.
                        .RenderDirectText("0", qY, qTxt, qX, oFnt, oClrFnt, C1.C1Preview.AlignHorzEnum.Right)
                    Case Else
                        ' Only exactly -1 means no width. Any other value, including 0 or other
                        ' negatives, is converted with ToString and passed as the width.
                        If sWid = -1 Then
                            .RenderDirectText(qX, qY, qTxt, Nothing, oFnt, oClrFnt)
                        Else
                            .RenderDirectText(qX, qY, qTxt, sWid.ToString, oFnt, oClrFnt)
                        End If
                End Select
            End With
        Catch ex As Exception
            With Err()
                nRetErr = .Number               'rdErr,@@ErrMsg$,@@MacMsg$
                qRetErr = .Description
            End With
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Converts a nine-character string of three three-digit groups, red then green then blue, into
    ''' an OLE color integer for the Draw helpers. The result is 0 when the length is not exactly
    ''' nine or when any conversion fails, so bad input looks the same as black.
    ''' </summary>
    Public Function ParseRgbColor(ByVal qClr As String) As Integer
        Dim nRet As Integer = 0         'OleColor
        Dim nR As Integer = 0           '赤色レベル(0～255)
        Dim nG As Integer = 0           '緑色レベル(0～255)
        Dim nB As Integer = 0           '青色レベル(0～255)

        Try
            ' Exit Try skips the parse and leaves nRet at 0.
            If qClr.Length <> 9 Then Exit Try
            ' Positions 1, 4 and 7 start the red, green and blue groups.
            nR = n_Cchg(q_MidB(qClr, 1, 3))         '赤色レベル(0～255)
            nG = n_Cchg(q_MidB(qClr, 4, 3))         '緑色レベル(0～255)
            nB = n_Cchg(q_MidB(qClr, 7, 3))         '青色レベル(0～255)
            ' RGB puts red in the low byte. "255128000" gives 255 + 128 × 256 = 33023, which
            ' FromOle reads back as red 255, green 128, blue 0.
            nRet = RGB(nR, nG, nB)
        Catch ex As Exception

        End Try
        ' Any exception inside the Try is swallowed, so nRet is still 0 when it reaches this line
        ' and the caller cannot tell a failed parse from black.
        Return nRet
    End Function
End Module
