' Stand-in for the ComponentOne print document (C1.C1Preview): pages of directly placed text, tables, lines and images drawn with System.Drawing.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace C1.C1Preview

    ' The callers set DefaultUnit = 3 and pass every position in millimetres (tack sizes in mm, printer margins converted to mm).
    Public Enum UnitTypeEnum
        [Default] = 0
        Pixel = 1
        Point = 2
        Mm = 3
        Cm = 4
        Inch = 5
    End Enum

    Public Enum AlignHorzEnum
        Left = 0
        Center = 1
        Right = 2
    End Enum

    Public Enum AlignVertEnum
        Top = 0
        Center = 1
        Bottom = 2
    End Enum

    Public Enum ImageAlignHorzEnum
        Left = 0
    End Enum

    Public Enum ImageAlignVertEnum
        Top = 0
    End Enum

    ''' <summary>A length: a number with an optional unit ("12.5mm", "1in", "3"); a bare number is in the document's DefaultUnit.</summary>
    Public Class Unit
        Friend ReadOnly dVal As Double
        Friend ReadOnly eTyp As UnitTypeEnum
        Private Shared ReadOnly o2Rgx As New System.Text.RegularExpressions.Regex("^\s*([-+]?(?:\d+[.,]?\d*|[.,]\d+)(?:[eE][-+]?\d+)?)\s*([a-zA-Z]*)\s*$")

        Friend Sub New(ByVal dValue As Double, ByVal eUnit As UnitTypeEnum)
            dVal = dValue
            eTyp = eUnit
        End Sub

        Public Shared Widening Operator CType(ByVal q As String) As Unit
            If q Is Nothing OrElse q.Trim = "" OrElse q.Trim.ToLower = "auto" Then Return Nothing
            Dim oM = o2Rgx.Match(q)
            If Not oM.Success Then Throw New FormatException("Invalid unit: " & q)
            Dim dV As Double = Double.Parse(oM.Groups(1).Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
            Select Case oM.Groups(2).Value.ToLower
                Case "" : Return New Unit(dV, UnitTypeEnum.Default)
                Case "mm" : Return New Unit(dV, UnitTypeEnum.Mm)
                Case "cm" : Return New Unit(dV, UnitTypeEnum.Cm)
                Case "in" : Return New Unit(dV, UnitTypeEnum.Inch)
                Case "pt" : Return New Unit(dV, UnitTypeEnum.Point)
                Case "px" : Return New Unit(dV, UnitTypeEnum.Pixel)
            End Select
            Throw New FormatException("Invalid unit: " & q)
        End Operator

        Public Shared Widening Operator CType(ByVal n As Integer) As Unit
            Return New Unit(n, UnitTypeEnum.Default)
        End Operator

        Public Shared Widening Operator CType(ByVal s As Single) As Unit
            Return New Unit(s, UnitTypeEnum.Default)
        End Operator

        Public Shared Widening Operator CType(ByVal d As Double) As Unit
            Return New Unit(d, UnitTypeEnum.Default)
        End Operator

        Friend Shared Function MmPer(ByVal e As UnitTypeEnum) As Double
            Select Case e
                Case UnitTypeEnum.Pixel : Return 25.4 / 96
                Case UnitTypeEnum.Point : Return 25.4 / 72
                Case UnitTypeEnum.Cm : Return 10
                Case UnitTypeEnum.Inch : Return 25.4
                Case Else : Return 1
            End Select
        End Function

        Friend Function ToMm(ByVal eDef As UnitTypeEnum) As Double
            Return dVal * MmPer(If(eTyp = UnitTypeEnum.Default, eDef, eTyp))
        End Function

        ''' <summary>Nothing (auto) gives dAuto.</summary>
        Friend Shared Function Mm(ByVal o As Unit, ByVal eDef As UnitTypeEnum, ByVal dAuto As Double) As Double
            If o Is Nothing Then Return dAuto
            Return o.ToMm(eDef)
        End Function

        Public Overrides Function ToString() As String
            Dim qSfx As String = ""
            Select Case eTyp
                Case UnitTypeEnum.Mm : qSfx = "mm"
                Case UnitTypeEnum.Cm : qSfx = "cm"
                Case UnitTypeEnum.Inch : qSfx = "in"
                Case UnitTypeEnum.Point : qSfx = "pt"
                Case UnitTypeEnum.Pixel : qSfx = "px"
            End Select
            Return Math.Round(dVal, 2).ToString() & qSfx
        End Function
    End Class

    Public Class LineDef
        Friend ReadOnly oWid As Unit
        Friend ReadOnly oClr As Color

        Public Sub New(ByVal width As Unit, ByVal color As Color)
            oWid = width
            oClr = color
        End Sub
    End Class

    Public Class Borders
        Public Property All As LineDef
    End Class

    Public Class Padding
        Public Property Left As Unit
        Public Property Right As Unit
    End Class

    Public Class Style
        Public Property BackColor As Color = Color.Empty
        Public Property Font As Font
        Public ReadOnly Property GridLines As New Borders
        Public ReadOnly Property Padding As New Padding
        Public Property TextAlignHorz As AlignHorzEnum = AlignHorzEnum.Left
        Public Property TextAlignVert As AlignVertEnum = AlignVertEnum.Top
        Public Property TextColor As Color = Color.Black
    End Class

    Public Class ImageAlign
        Friend bStrH As Boolean, bStrV As Boolean, bKeep As Boolean

        ''' <summary>
        ''' This stub keeps only the stretch and keep-aspect flags and ignores the alignment and
        ''' tile arguments. An image therefore always starts at its given top-left point and is
        ''' never tiled, unlike ComponentOne's ImageAlign, which honours those settings.
        ''' </summary>
        Public Sub New(ByVal alignHorz As ImageAlignHorzEnum, ByVal alignVert As ImageAlignVertEnum, ByVal stretchHorz As Boolean,
                       ByVal stretchVert As Boolean, ByVal keepAspectRatio As Boolean, ByVal tileHorz As Boolean, ByVal tileVert As Boolean)
            bStrH = stretchHorz
            bStrV = stretchVert
            bKeep = keepAspectRatio
        End Sub
    End Class

    ''' <summary>Drawing target in pixels: pixels per millimetre and the page origin.</summary>
    Friend Class DrawCtx
        Friend g As Graphics
        Friend sK As Single, sOx As Single, sOy As Single
        Friend eDef As UnitTypeEnum
        Friend sPgWid As Single

        Friend Function R(ByVal dX As Double, ByVal dY As Double, ByVal dW As Double, ByVal dH As Double) As RectangleF
            Return New RectangleF(CSng(sOx + dX * sK), CSng(sOy + dY * sK), CSng(dW * sK), CSng(dH * sK))
        End Function

        Friend Function Mm(ByVal o As Unit, ByVal dAuto As Double) As Double
            Return Unit.Mm(o, eDef, dAuto)
        End Function

        Friend Function Fnt(ByVal f As Font) As Font
            Return New Font(f.FontFamily, CSng(f.SizeInPoints / 72 * 25.4 * sK), f.Style, GraphicsUnit.Pixel)
        End Function

        Friend Function Pn(ByVal oClr As Color, ByVal dWidMm As Double) As Pen
            Return New Pen(oClr, CSng(Math.Max(0, dWidMm) * sK))
        End Function

        Friend Sub Text(ByVal qTxt As String, ByVal f As Font, ByVal oClr As Color, ByVal oRct As RectangleF,
                        ByVal eH As AlignHorzEnum, ByVal eV As AlignVertEnum, ByVal bBox As Boolean)
            If String.IsNullOrEmpty(qTxt) Then Exit Sub
            Using oFn = Fnt(If(f, C1PrintDocument.o2DefFnt)), oB As New SolidBrush(If(oClr.IsEmpty, Color.Black, oClr)), oSf As New StringFormat
                oSf.Alignment = CType(eH, StringAlignment)
                oSf.LineAlignment = CType(eV, StringAlignment)
                If bBox Then
                    g.DrawString(qTxt, oFn, oB, oRct, oSf)
                Else
                    oSf.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.NoClip
                    g.DrawString(qTxt, oFn, oB, oRct.Location, oSf)
                End If
            End Using
        End Sub
    End Class

    Public MustInherit Class RenderObject
        Public ReadOnly Property Style As New Style
        Friend MustOverride Sub Draw(ByVal c As DrawCtx, ByVal dX As Double, ByVal dY As Double)
    End Class

    Public Class RenderText
        Inherits RenderObject
        Public Property Text As String = ""

        Public Sub New(ByVal document As C1PrintDocument)
        End Sub

        ''' <summary>Draws the text in the cell box dW x dH (mm) with the style's background, padding, alignment and border.</summary>
        Friend Sub DrawIn(ByVal c As DrawCtx, ByVal dX As Double, ByVal dY As Double, ByVal dW As Double, ByVal dH As Double)
            If Not Style.BackColor.IsEmpty AndAlso Style.BackColor.A > 0 Then
                Using oB As New SolidBrush(Style.BackColor)
                    c.g.FillRectangle(oB, c.R(dX, dY, dW, dH))
                End Using
            End If
            Dim dL As Double = c.Mm(Style.Padding.Left, 0), dR As Double = c.Mm(Style.Padding.Right, 0)
            Dim oGs = c.g.Save()
            c.g.SetClip(c.R(dX, dY, dW, dH), CombineMode.Intersect)
            c.Text(Text, Style.Font, Style.TextColor, c.R(dX + dL, dY, Math.Max(0, dW - dL - dR), dH), Style.TextAlignHorz, Style.TextAlignVert, True)
            c.g.Restore(oGs)
            Dim oLd As LineDef = Style.GridLines.All
            If oLd IsNot Nothing Then
                Using oP = c.Pn(oLd.oClr, c.Mm(oLd.oWid, 0))
                    Dim oRc = c.R(dX, dY, dW, dH)
                    c.g.DrawRectangle(oP, oRc.X, oRc.Y, oRc.Width, oRc.Height)
                End Using
            End If
        End Sub

        Friend Overrides Sub Draw(ByVal c As DrawCtx, ByVal dX As Double, ByVal dY As Double)
            ' A directly rendered RenderText gets a fixed 10 mm tall box that reaches to the right
            ' margin, and text beyond that box is clipped. ComponentOne instead sizes a render
            ' object's height to its content.
            DrawIn(c, dX, dY, c.sPgWid - dX, 10)
        End Sub
    End Class

    Public Class TableCol
        Public Property Width As Unit
    End Class

    Public Class TableColCollection
        Friend ReadOnly o2Col() As TableCol

        Friend Sub New(ByVal nCol As Integer)
            ReDim o2Col(nCol - 1)
            For n As Integer = 0 To nCol - 1 : o2Col(n) = New TableCol : Next
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As TableCol
            Get
                Return o2Col(index)
            End Get
        End Property
    End Class

    Public Class TableCell
        Public Property RenderObject As RenderObject
    End Class

    Public Class TableCellCollection
        Friend ReadOnly o2Cel(,) As TableCell

        Friend Sub New(ByVal nRow As Integer, ByVal nCol As Integer)
            ReDim o2Cel(nRow - 1, nCol - 1)
            For nR As Integer = 0 To nRow - 1
                For nC As Integer = 0 To nCol - 1 : o2Cel(nR, nC) = New TableCell : Next
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As TableCell
            Get
                Return o2Cel(row, col)
            End Get
        End Property
    End Class

    Public Class RenderTable
        Inherits RenderObject
        Private ReadOnly n2Row As Integer, n2Col As Integer
        Public ReadOnly Property Cells As TableCellCollection
        Public ReadOnly Property Cols As TableColCollection
        Public Property Width As Unit
        Public Property Height As Unit

        Public Sub New(ByVal rowCount As Integer, ByVal colCount As Integer)
            n2Row = rowCount
            n2Col = colCount
            Cells = New TableCellCollection(rowCount, colCount)
            Cols = New TableColCollection(colCount)
        End Sub

        ''' <summary>Columns without a width share what the table width leaves; rows share the table height equally.</summary>
        Friend Overrides Sub Draw(ByVal c As DrawCtx, ByVal dX As Double, ByVal dY As Double)
            Dim sColW(n2Col - 1) As Double
            Dim dSet As Double = 0, nUnset As Integer = 0
            For n As Integer = 0 To n2Col - 1
                If Cols(n).Width Is Nothing Then
                    nUnset += 1
                Else
                    sColW(n) = c.Mm(Cols(n).Width, 0) : dSet += sColW(n)
                End If
            Next
            Dim dWid As Double = c.Mm(Width, If(nUnset = 0, dSet, c.sPgWid - dX))
            For n As Integer = 0 To n2Col - 1
                If Cols(n).Width Is Nothing Then sColW(n) = Math.Max(0, dWid - dSet) / nUnset
            Next
            ' In this stub every row gets the same height. With no table height, each row is as
            ' tall as one line of the largest cell font (1.4 times its size). ComponentOne grows
            ' each row to fit its own cells' content.
            Dim dRowH As Double = c.Mm(Height, 0) / n2Row
            If Height Is Nothing Then
                For Each oC As TableCell In Cells.o2Cel
                    Dim oT = TryCast(oC.RenderObject, RenderText)
                    Dim oFn As Font = If(oT Is Nothing OrElse oT.Style.Font Is Nothing, C1PrintDocument.o2DefFnt, oT.Style.Font)
                    dRowH = Math.Max(dRowH, oFn.SizeInPoints * 1.4 / 72 * 25.4)
                Next
            End If
            Dim dTotW As Double = 0
            For Each d As Double In sColW : dTotW += d : Next
            If Not Style.BackColor.IsEmpty AndAlso Style.BackColor.A > 0 Then
                Using oB As New SolidBrush(Style.BackColor)
                    c.g.FillRectangle(oB, c.R(dX, dY, dTotW, dRowH * n2Row))
                End Using
            End If
            Dim dCy As Double = dY
            For nR As Integer = 0 To n2Row - 1
                Dim dCx As Double = dX
                For nC As Integer = 0 To n2Col - 1
                    Dim oT = TryCast(Cells(nR, nC).RenderObject, RenderText)
                    If oT IsNot Nothing Then oT.DrawIn(c, dCx, dCy, sColW(nC), dRowH)
                    dCx += sColW(nC)
                Next
                dCy += dRowH
            Next
            Dim oLd As LineDef = Style.GridLines.All
            If oLd Is Nothing Then Exit Sub
            Using oP = c.Pn(oLd.oClr, c.Mm(oLd.oWid, 0))
                Dim dCx As Double = dX
                For nC As Integer = 0 To n2Col
                    c.g.DrawLine(oP, c.R(dCx, dY, 0, 0).Location, c.R(dCx, dY + dRowH * n2Row, 0, 0).Location)
                    If nC < n2Col Then dCx += sColW(nC)
                Next
                For nR As Integer = 0 To n2Row
                    c.g.DrawLine(oP, c.R(dX, dY + dRowH * nR, 0, 0).Location, c.R(dX + dTotW, dY + dRowH * nR, 0, 0).Location)
                Next
            End Using
        End Sub
    End Class

    Public Class C1PageSettings
        Private ReadOnly o2Doc As C1PrintDocument
        Public Property LeftMargin As Unit = 0
        Public Property TopMargin As Unit = 0
        Public Property RightMargin As Unit = 0
        Public Property BottomMargin As Unit = 0
        Public Property Color As Boolean = True
        Public Property Landscape As Boolean
        Public Property PaperKind As PaperKind = PaperKind.A4
        ''' <summary>
        ''' Color and UsePrinterPaperSize are never read in this stub, so pages always take their
        ''' size from PaperKind. With UsePrinterPaperSize set, ComponentOne takes the printer's
        ''' paper size instead.
        ''' </summary>
        Public Property UsePrinterPaperSize As Boolean

        Friend Sub New(ByVal oDoc As C1PrintDocument)
            o2Doc = oDoc
        End Sub

        Friend Function Clone() As C1PageSettings
            Dim o As C1PageSettings = CType(MemberwiseClone(), C1PageSettings)
            Return o
        End Function

        ''' <summary>Paper size in mm after orientation.</summary>
        Friend Function SizeMm() As SizeF
            Dim sW As Single, sH As Single
            ' Paper kinds other than the six listed here fall back to A4 dimensions (210 by 297
            ' mm) in this stub. ComponentOne uses the real size of whichever kind is chosen.
            Select Case PaperKind
                Case PaperKind.A3 : sW = 297 : sH = 420
                Case PaperKind.A5 : sW = 148 : sH = 210
                Case PaperKind.B4 : sW = 250 : sH = 353
                Case PaperKind.B5 : sW = 182 : sH = 257
                Case PaperKind.JapanesePostcard : sW = 100 : sH = 148
                Case PaperKind.Letter : sW = 215.9F : sH = 279.4F
                Case Else : sW = 210 : sH = 297
            End Select
            Return If(Landscape, New SizeF(sH, sW), New SizeF(sW, sH))
        End Function

        Private Function InDef(ByVal sMm As Single) As Unit
            Dim eU As UnitTypeEnum = If(o2Doc.DefaultUnit = UnitTypeEnum.Default, UnitTypeEnum.Mm, o2Doc.DefaultUnit)
            Return New Unit(sMm / Unit.MmPer(eU), eU)
        End Function

        Public ReadOnly Property Width As Unit
            Get
                Return InDef(SizeMm.Width)
            End Get
        End Property

        Public ReadOnly Property Height As Unit
            Get
                Return InDef(SizeMm.Height)
            End Get
        End Property
    End Class

    Public Class PageLayout
        Public Property PageSettings As C1PageSettings
    End Class

    Public Class Page
        Friend ReadOnly o2Itm As New List(Of Action(Of DrawCtx))
        Friend n2No As Integer
        Public ReadOnly Property PageSettings As C1PageSettings

        Friend Sub New(ByVal oSet As C1PageSettings, ByVal nNo As Integer)
            PageSettings = oSet
            n2No = nNo
        End Sub

        Public ReadOnly Property PageNo As Integer
            Get
                Return n2No
            End Get
        End Property
    End Class

    Public Class PageCollection
        Friend ReadOnly o2Lst As New List(Of Page)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Page
            Get
                Return o2Lst(index)
            End Get
        End Property
    End Class

    Public Class C1PrintDocument
        Implements System.ComponentModel.ISupportInitialize
        Friend Shared ReadOnly o2DefFnt As New Font("Arial", 10)
        Friend Event Changed As EventHandler
        Private n2PrnPge As Integer

        Public Property AllowNonReflowableDocs As Boolean
        Public Property DefaultUnit As UnitTypeEnum = UnitTypeEnum.Mm
        Public Property PageLayout As New PageLayout
        Public ReadOnly Property Pages As New PageCollection

        Public Sub New()
            PageLayout.PageSettings = New C1PageSettings(Me)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub StartDoc()
            Pages.o2Lst.Clear()
            NewPage()
        End Sub

        Public Sub NewPage()
            Pages.o2Lst.Add(New Page(PageLayout.PageSettings.Clone, Pages.o2Lst.Count + 1))
        End Sub

        Public Sub EndDoc()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property CurrentPage As Page
            Get
                If Pages.o2Lst.Count = 0 Then NewPage()
                Return Pages.o2Lst(Pages.o2Lst.Count - 1)
            End Get
        End Property

        Private Sub Add(ByVal a As Action(Of DrawCtx))
            CurrentPage.o2Itm.Add(a)
        End Sub

        Public Sub RenderDirect(ByVal x As Unit, ByVal y As Unit, ByVal ro As RenderObject)
            Add(Sub(c) ro.Draw(c, c.Mm(x, 0), c.Mm(y, 0)))
        End Sub

        Public Sub RenderDirectText(ByVal x As Unit, ByVal y As Unit, ByVal text As String, ByVal width As Unit, ByVal font As Font,
                                    ByVal textColor As Color, ByVal horzAlign As AlignHorzEnum)
            Dim oFnt As Font = CType(font.Clone, Font)
            Add(Sub(c)
                    Dim dX As Double = c.Mm(x, 0), dY As Double = c.Mm(y, 0)
                    c.Text(text, oFnt, textColor, c.R(dX, dY, c.Mm(width, 0), 10000), horzAlign, AlignVertEnum.Top, width IsNot Nothing)
                End Sub)
        End Sub

        Public Sub RenderDirectText(ByVal x As Unit, ByVal y As Unit, ByVal text As String, ByVal width As Unit, ByVal font As Font, ByVal textColor As Color)
            RenderDirectText(x, y, text, width, font, textColor, AlignHorzEnum.Left)
        End Sub

        Public Sub RenderDirectLine(ByVal x1 As Unit, ByVal y1 As Unit, ByVal x2 As Unit, ByVal y2 As Unit, ByVal color As Color, ByVal lineWidth As Unit)
            Add(Sub(c)
                    Using oP = c.Pn(color, c.Mm(lineWidth, 0))
                        c.g.DrawLine(oP, c.R(c.Mm(x1, 0), c.Mm(y1, 0), 0, 0).Location, c.R(c.Mm(x2, 0), c.Mm(y2, 0), 0, 0).Location)
                    End Using
                End Sub)
        End Sub

        Public Sub RenderDirectRectangle(ByVal x As Unit, ByVal y As Unit, ByVal width As Unit, ByVal height As Unit, ByVal lineColor As Color,
                                         ByVal lineWidth As Unit, ByVal fillColor As Color)
            Add(Sub(c)
                    Dim oRc = c.R(c.Mm(x, 0), c.Mm(y, 0), c.Mm(width, 0), c.Mm(height, 0))
                    If fillColor.A > 0 Then
                        Using oB As New SolidBrush(fillColor)
                            c.g.FillRectangle(oB, oRc)
                        End Using
                    End If
                    Using oP = c.Pn(lineColor, c.Mm(lineWidth, 0))
                        c.g.DrawRectangle(oP, oRc.X, oRc.Y, oRc.Width, oRc.Height)
                    End Using
                End Sub)
        End Sub

        Public Sub RenderDirectImage(ByVal x As Unit, ByVal y As Unit, ByVal image As Image, ByVal width As Unit, ByVal height As Unit, ByVal imageAlign As ImageAlign)
            Dim dNw As Double = image.Width / If(image.HorizontalResolution > 0, image.HorizontalResolution, 96) * 25.4
            Dim dNh As Double = image.Height / If(image.VerticalResolution > 0, image.VerticalResolution, 96) * 25.4
            Dim oImg As New Bitmap(image)
            Add(Sub(c)
                    Dim dX As Double = c.Mm(x, 0), dY As Double = c.Mm(y, 0)
                    Dim dBw As Double = c.Mm(width, -1), dBh As Double = c.Mm(height, -1)
                    Dim dW As Double = dNw, dH As Double = dNh
                    If imageAlign IsNot Nothing AndAlso imageAlign.bStrH AndAlso imageAlign.bStrV Then
                        If dBw < 0 AndAlso dBh < 0 Then
                            dBw = dNw : dBh = dNh
                        ElseIf dBw < 0 Then
                            dBw = dNw * dBh / dNh
                        ElseIf dBh < 0 Then
                            dBh = dNh * dBw / dNw
                        End If
                        If imageAlign.bKeep Then
                            Dim dF As Double = Math.Min(dBw / dNw, dBh / dNh)
                            dW = dNw * dF : dH = dNh * dF
                        Else
                            dW = dBw : dH = dBh
                        End If
                    End If
                    Dim oGs = c.g.Save()
                    If dBw >= 0 AndAlso dBh >= 0 Then c.g.SetClip(c.R(dX, dY, dBw, dBh), CombineMode.Intersect)
                    c.g.DrawImage(oImg, c.R(dX, dY, dW, dH))
                    c.g.Restore(oGs)
                End Sub)
        End Sub

        Friend ReadOnly Property PageCount As Integer
            Get
                Return Pages.o2Lst.Count
            End Get
        End Property

        Friend Function PageSizeMm(ByVal nIdx As Integer) As SizeF
            Return Pages.o2Lst(nIdx).PageSettings.SizeMm
        End Function

        ''' <summary>Draws page nIdx on g (PageUnit Pixel), sK pixels per mm, paper's top-left corner at (sOx, sOy).</summary>
        Friend Sub DrawPage(ByVal g As Graphics, ByVal nIdx As Integer, ByVal sK As Single, ByVal sOx As Single, ByVal sOy As Single)
            Dim oPg As Page = Pages.o2Lst(nIdx)
            Dim oC As New DrawCtx With {.g = g, .sK = sK, .eDef = DefaultUnit}
            oC.sOx = CSng(sOx + oC.Mm(oPg.PageSettings.LeftMargin, 0) * sK)
            oC.sOy = CSng(sOy + oC.Mm(oPg.PageSettings.TopMargin, 0) * sK)
            oC.sPgWid = CSng(oPg.PageSettings.SizeMm.Width - oC.Mm(oPg.PageSettings.LeftMargin, 0) - oC.Mm(oPg.PageSettings.RightMargin, 0))
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            For Each a In oPg.o2Itm
                a(oC)
            Next
        End Sub

        ''' <summary>Page nIdx as a white bitmap at nDpi.</summary>
        Friend Function PageImage(ByVal nIdx As Integer, ByVal nDpi As Integer) As Bitmap
            Dim oSz As SizeF = PageSizeMm(nIdx)
            Dim oBmp As New Bitmap(CInt(oSz.Width / 25.4 * nDpi), CInt(oSz.Height / 25.4 * nDpi))
            oBmp.SetResolution(nDpi, nDpi)
            Using g = Graphics.FromImage(oBmp)
                g.Clear(Drawing.Color.White)
                DrawPage(g, nIdx, CSng(nDpi / 25.4), 0, 0)
            End Using
            Return oBmp
        End Function

        Public Sub Print(ByVal printerSettings As PrinterSettings, ByVal showProgress As Boolean)
            Using oPd As New PrintDocument
                oPd.PrinterSettings = printerSettings
                oPd.DefaultPageSettings = printerSettings.DefaultPageSettings
                If Not showProgress Then oPd.PrintController = New StandardPrintController
                n2PrnPge = 0
                AddHandler oPd.PrintPage, AddressOf aPrintPage
                oPd.Print()
            End Using
        End Sub

        Private Sub aPrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            ' Drawn as a 200 dpi image: text in non-pixel page units is misplaced by Mono's GDI+.
            If n2PrnPge < PageCount Then
                Dim oSz As SizeF = PageSizeMm(n2PrnPge)
                Using oBmp = PageImage(n2PrnPge, 200)
                    e.Graphics.PageUnit = GraphicsUnit.Display
                    e.Graphics.DrawImage(oBmp, New RectangleF(-e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY, oSz.Width / 25.4F * 100, oSz.Height / 25.4F * 100))
                End Using
            End If
            n2PrnPge += 1
            e.HasMorePages = n2PrnPge < PageCount
        End Sub
    End Class

End Namespace
