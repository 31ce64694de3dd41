' Stand-in for the ComponentOne barcode control (C1.Win.BarCode, C1.BarCode): ZXing.Net draws the symbols, the Japan Post customer barcode is drawn here.
Namespace C1.BarCode
    Public Enum CodeType
        EAN_8
        EAN_13
        Code39
        Code_128_A
        Code25intlv
        Codabar
        JapanesePostal
        QRCode
    End Enum
End Namespace

Namespace C1.Win.BarCode

    Public Class QuietZone
        Public Property Left As Double
        Public Property Right As Double
        Public Property Top As Double
        Public Property Bottom As Double
    End Class

    Public Class C1BarCode
        Inherits Control

        Private nTyp As C1.BarCode.CodeType

        ''' <summary>
        ''' This stub stores these settings and QuietZone but never reads them when drawing, unlike
        ''' the ComponentOne control, which applies them to the symbol.
        ''' </summary>
        Public Property AdditionalNumber As String
        Public Property CheckSumEnabled As Boolean
        Public Property TextFixedLength As Integer
        Public Property WideToNarrowRatio As Single
        Public ReadOnly Property QuietZone As New QuietZone

        Public Property CodeType As C1.BarCode.CodeType
            Get
                Return nTyp
            End Get
            Set(value As C1.BarCode.CodeType)
                nTyp = value
                Invalidate()
            End Set
        End Property

        ' A new picture of Text in CodeType; throws when Text can't be drawn in that code.
        Public ReadOnly Property Image As Image
            Get
                If nTyp = C1.BarCode.CodeType.JapanesePostal Then Return oPostImg(Text)
                Dim oFmt As ZXing.BarcodeFormat
                Select Case nTyp
                    Case C1.BarCode.CodeType.EAN_8 : oFmt = ZXing.BarcodeFormat.EAN_8
                    Case C1.BarCode.CodeType.EAN_13 : oFmt = ZXing.BarcodeFormat.EAN_13
                    Case C1.BarCode.CodeType.Code39 : oFmt = ZXing.BarcodeFormat.CODE_39
                    ' ZXing's CODE_128 writer chooses its code sets itself, so Code_128_A here is
                    ' not held to code set A as it is in the ComponentOne control.
                    Case C1.BarCode.CodeType.Code_128_A : oFmt = ZXing.BarcodeFormat.CODE_128
                    Case C1.BarCode.CodeType.Code25intlv : oFmt = ZXing.BarcodeFormat.ITF
                    Case C1.BarCode.CodeType.Codabar : oFmt = ZXing.BarcodeFormat.CODABAR
                    Case Else : oFmt = ZXing.BarcodeFormat.QR_CODE
                End Select
                Dim oOpt As New ZXing.QrCode.QrCodeEncodingOptions With {.Width = Math.Max(Width, 96) * 4, .Height = Math.Max(Height, 40) * 4, .CharacterSet = "Shift_JIS"}
                If oFmt = ZXing.BarcodeFormat.QR_CODE Then
                    oOpt.Width = Math.Min(oOpt.Width, oOpt.Height)
                    oOpt.Height = oOpt.Width
                End If
                Dim oWrt As New ZXing.BarcodeWriter With {.Format = oFmt, .Options = oOpt,
                    .Renderer = New ZXing.Rendering.BitmapRenderer With {.Foreground = ForeColor, .Background = BackColor}}
                Return oWrt.Write(Text)
            End Get
        End Property

        ' Japan Post customer barcode: start, 20 characters (letters as two codes, padded with CC4), check
        ' character, stop; each character is three bars: 1 long, 2 upper half, 3 lower half, 4 short.
        Private Function oPostImg(qTxt As String) As Image
            Dim qBarA = {"144", "114", "132", "312", "123", "141", "321", "213", "231", "411", "414",
                         "324", "342", "234", "432", "243", "423", "441", "111"}
            Dim nCodL As New List(Of Integer)
            If qTxt = "" Then Throw New ArgumentException("empty")
            For Each c In qTxt
                Select Case c
                    Case "0"c To "9"c : nCodL.Add(AscW(c) - 48)
                    Case "-"c : nCodL.Add(10)
                    Case "A"c To "J"c : nCodL.Add(11) : nCodL.Add(AscW(c) - 65)
                    Case "K"c To "T"c : nCodL.Add(12) : nCodL.Add(AscW(c) - 75)
                    Case "U"c To "Z"c : nCodL.Add(13) : nCodL.Add(AscW(c) - 85)
                    Case Else : Throw New ArgumentException(qTxt)
                End Select
            Next
            If nCodL.Count > 20 Then nCodL.RemoveRange(20, nCodL.Count - 20)
            While nCodL.Count < 20
                nCodL.Add(14)
            End While
            Dim nSum = 0
            For Each n In nCodL
                nSum += n
            Next
            nCodL.Add((19 - nSum Mod 19) Mod 19)
            Dim qBar = "13"
            For Each n In nCodL
                qBar &= qBarA(n)
            Next
            qBar &= "31"
            Const u As Integer = 4
            Dim oBmp As New Bitmap(qBar.Length * 2 * u - u, 6 * u)
            Using g = Graphics.FromImage(oBmp), oBrs As New SolidBrush(ForeColor)
                g.Clear(BackColor)
                For i = 0 To qBar.Length - 1
                    Select Case qBar(i)
                        Case "1"c : g.FillRectangle(oBrs, i * 2 * u, 0, u, 6 * u)
                        Case "2"c : g.FillRectangle(oBrs, i * 2 * u, 0, u, 4 * u)
                        Case "3"c : g.FillRectangle(oBrs, i * 2 * u, 2 * u, u, 4 * u)
                        Case Else : g.FillRectangle(oBrs, i * 2 * u, 2 * u, u, 2 * u)
                    End Select
                Next
            End Using
            Return oBmp
        End Function

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim oImg As Image
            Try
                oImg = Image
            Catch
                Return
            End Try
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            e.Graphics.DrawImage(oImg, ClientRectangle)
            oImg.Dispose()
        End Sub

    End Class

End Namespace
