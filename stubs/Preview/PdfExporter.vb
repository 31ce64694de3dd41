' Stand-in for the ComponentOne PDF export (C1.C1Preview.Export): each page drawn to an image and written by PDFsharp.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace C1.C1Preview.Export

    Public Class PdfSecurityOptions
        Public Property AllowCopyContent As Boolean = True
        Public Property AllowEditAnnotations As Boolean = True
        Public Property AllowEditContent As Boolean = True
        Public Property AllowPrint As Boolean = True
        Public Property OwnerPassword As String = ""
        Public Property UserPassword As String = ""
    End Class

    Public Class PdfExporter
        Private Const n2Dpi As Integer = 200
        Public Property Document As Object
        Public Property EmbedTrueTypeFonts As Boolean = True
        Public Property Preview As Boolean
        Public ReadOnly Property Security As New PdfSecurityOptions
        Public Property ShowOptions As Boolean
        Public Property UseCompression As Boolean = True

        Public Sub Export(ByVal fileName As String)
            Dim oDoc As Global.C1.C1Preview.C1PrintDocument = CType(Document, Global.C1.C1Preview.C1PrintDocument)
            If oDoc.PageCount = 0 Then oDoc.StartDoc()
            Dim oMss As New List(Of System.IO.MemoryStream)
            Using oPdf As New PdfDocument
                oPdf.Options.CompressContentStreams = UseCompression
                oPdf.Options.NoCompression = Not UseCompression
                For nPg As Integer = 0 To oDoc.PageCount - 1
                    Dim oSz As SizeF = oDoc.PageSizeMm(nPg)
                    Dim oMs As New System.IO.MemoryStream
                    ' Each page is written as a 200-dpi PNG picture, so the PDF has no selectable
                    ' text and EmbedTrueTypeFonts is never read. The ComponentOne exporter writes
                    ' text with fonts into the file.
                    Using oBmp = oDoc.PageImage(nPg, n2Dpi)
                        oBmp.Save(oMs, System.Drawing.Imaging.ImageFormat.Png)
                    End Using
                    oMs.Position = 0
                    oMss.Add(oMs)
                    Dim oPg As PdfPage = oPdf.AddPage()
                    oPg.Width = XUnit.FromMillimeter(oSz.Width)
                    oPg.Height = XUnit.FromMillimeter(oSz.Height)
                    Using oGx = XGraphics.FromPdfPage(oPg)
                        oGx.DrawImage(XImage.FromStream(oMs), 0, 0, oPg.Width.Point, oPg.Height.Point)
                    End Using
                Next
                If Security.UserPassword <> "" OrElse Security.OwnerPassword <> "" Then
                    With oPdf.SecuritySettings
                        .UserPassword = Security.UserPassword
                        .OwnerPassword = Security.OwnerPassword
                        .PermitPrint = Security.AllowPrint
                        .PermitFullQualityPrint = Security.AllowPrint
                        .PermitExtractContent = Security.AllowCopyContent
                        .PermitModifyDocument = Security.AllowEditContent
                        .PermitAnnotations = Security.AllowEditAnnotations
                    End With
                End If
                oPdf.Save(fileName)
            End Using
            For Each oMs In oMss : oMs.Dispose() : Next
            If Preview Then System.Diagnostics.Process.Start(fileName)
        End Sub
    End Class

End Namespace
