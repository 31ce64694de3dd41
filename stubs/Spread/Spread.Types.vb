' Stand-in for FarPoint Spread / GrapeCity InputMan: enums, styling classes and cell types.
Imports System.Globalization

Namespace FarPoint.Win
    Public Enum AutoSearch : None : SingleCharacter : End Enum
    Public Enum ButtonAlign : Right : Left : End Enum
    Public Enum ButtonTextAlign : TextBottomPictureTop : TextTopPictureBottom : TextLeftPictureRight : TextRightPictureLeft : End Enum
    Public Enum HorizontalAlignment : Left : Center : Right : End Enum
    Public Enum VerticalAlignment : Top : Center : Bottom : End Enum
    Public Enum RenderStyle : Normal : Stretch : Tile : End Enum

    Public Class Picture
        Public ReadOnly Property Image As Image
        ''' <summary>
        ''' Only the image is kept. The render style, back color, margin and alignments passed in
        ''' are dropped, whereas Spread's Picture keeps them and uses them when it draws.
        ''' </summary>
        Public Sub New(image As Image, style As RenderStyle, backColor As Color, margin As Integer, alignH As HorizontalAlignment, alignV As VerticalAlignment)
            Me.Image = image
        End Sub
    End Class
End Namespace

Namespace FarPoint.Win.SuperEdit
    Public Enum AcceptsArrowKeys : None : AllArrows : System : End Enum
End Namespace

Namespace FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle : A1 : R1C1 : End Enum

    ''' <summary>
    ''' No row, column or change kind is carried, unlike Spread's SheetDataModelEventArgs, which
    ''' reports them; handlers here cannot tell which cell changed.
    ''' </summary>
    Public Class SheetDataModelEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Raises Changed whenever a cell value of its sheet changes.</summary>
    Partial Public Class DefaultSheetDataModel
        Public Event Changed(sender As Object, e As SheetDataModelEventArgs)
        Friend Sub RaiseChanged()
            RaiseEvent Changed(Me, New SheetDataModelEventArgs())
        End Sub
    End Class
End Namespace

Namespace FarPoint.Win.Spread
    Public Enum CellHorizontalAlignment : General : Left : Center : Right : [Default] : End Enum
    Public Enum CellVerticalAlignment : General : Top : Center : Bottom : [Default] : End Enum
    Public Enum ScrollBarPolicy : AsNeeded : Always : Never : End Enum
    Public Enum PrintType : All : CellRange : End Enum

    Public Class StyleInfo
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property NoteIndicatorColor As Color
        Public Property Parent As String
    End Class

    Public Class TitleInfo
        Public Property Value As String
    End Class

    Public Class EnhancedFocusIndicatorRenderer
    End Class

    Public Class EnhancedScrollBarRenderer
        Public Property ArrowColor As Color
        Public Property ArrowHoveredColor As Color
        Public Property ArrowSelectedColor As Color
        Public Property ButtonBackgroundColor As Color
        Public Property ButtonBorderColor As Color
        Public Property ButtonHoveredBackgroundColor As Color
        Public Property ButtonHoveredBorderColor As Color
        Public Property ButtonSelectedBackgroundColor As Color
        Public Property ButtonSelectedBorderColor As Color
        Public Property TrackBarBackgroundColor As Color
        Public Property TrackBarSelectedBackgroundColor As Color
    End Class

    Public Class FpScrollBarButtonCollection
        ''' <summary>
        ''' The button list string is ignored and the collection stays empty, whereas Spread builds
        ''' scroll bar buttons from it.
        ''' </summary>
        Public Sub New(buttons As String)
        End Sub
    End Class

    Public Class FpScrollBar
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Name As String
        Public Property Renderer As Object
    End Class

    Public Class DefaultSpreadSkins
        ''' <summary>
        ''' A plain object stands in for the skin, so nothing of a metallic look is applied, unlike
        ''' Spread, where this property gives a SpreadSkin that can be applied to a sheet.
        ''' </summary>
        Public Shared ReadOnly Property Metallic As Object = New Object()
    End Class

    Public Class PrintMargin
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
    End Class

    Public Class PrintInfo
        Public Property Margin As New PrintMargin()
        Public Property Preview As Boolean
        Public Property PrintType As PrintType
        Public Property RowStart As Integer
        Public Property RowEnd As Integer = -1
        Public Property ShowColor As Boolean = True
        Public Property UseSmartPrint As Boolean
    End Class

    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Sub New(nRow As Integer, nCol As Integer)
            Row = nRow : Column = nCol
        End Sub
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Sub New(nRow As Integer, nCol As Integer)
            Row = nRow : Column = nCol
        End Sub
    End Class

    Public Class ChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Sub New(nRow As Integer, nCol As Integer)
            Row = nRow : Column = nCol
        End Sub
    End Class

    Public Class ColumnWidthChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class SelectionChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class SubEditorOpeningEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

    Public Class PrintPreviewShowingEventArgs
        Inherits EventArgs
        Public ReadOnly Property PreviewDialog As PrintPreviewDialog
        Public Sub New(dlg As PrintPreviewDialog)
            PreviewDialog = dlg
        End Sub
    End Class
End Namespace

Namespace FarPoint.Win.Spread.CellType
    Public Enum EditorValue : [String] : Index : End Enum

    ''' <summary>Shared base of every cell type: turns a cell value into display text and back.</summary>
    Partial Public MustInherit Class BaseCellType
        Friend Overridable Function Format(o As Object) As String
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return ""
            If TypeOf o Is Date Then Return CDate(o).ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
            Return Convert.ToString(o, CultureInfo.CurrentCulture)
        End Function
        Friend Overridable Function Parse(q As String) As Object
            Return q
        End Function
        ' 0 = text editor, 1 = combo, 2 = check box, 3 = button, 4 = not editable
        Friend Overridable ReadOnly Property Kind As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

    Partial Public Class GeneralCellType
        Inherits BaseCellType
    End Class

    Partial Public Class TextCellType
        Inherits BaseCellType
        Public Property Multiline As Boolean
    End Class

    Partial Public Class NumberCellType
        Inherits BaseCellType
        Public Property SpinButton As Boolean
        Friend Overrides Function Parse(q As String) As Object
            Dim d As Double
            If Double.TryParse(q, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return d
            Return Nothing
        End Function
    End Class

    Partial Public Class DateTimeCellType
        Inherits BaseCellType
        Public Property Calendar As Calendar
        Public Property CalendarSurroundingDaysColor As Color
        Public Property MaximumTime As TimeSpan
        Public Property TimeDefault As Date
        Friend Overrides Function Parse(q As String) As Object
            Dim d As Date
            If Date.TryParse(q, d) Then Return d
            Return Nothing
        End Function
    End Class

    Partial Public Class CheckBoxCellType
        Inherits BaseCellType
        Public Property Caption As String
        Friend Overrides Function Format(o As Object) As String
            Return If(IsTrue(o), "True", "False")
        End Function
        Friend Overrides Function Parse(q As String) As Object
            Return IsTrue(q)
        End Function
        Friend Shared Function IsTrue(o As Object) As Boolean
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return False
            If TypeOf o Is Boolean Then Return CBool(o)
            Dim q As String = o.ToString().Trim()
            Dim d As Double
            If Double.TryParse(q, d) Then Return d <> 0
            Return String.Equals(q, "True", StringComparison.OrdinalIgnoreCase)
        End Function
        Friend Overrides ReadOnly Property Kind As Integer
            Get
                Return 2
            End Get
        End Property
    End Class

    Partial Public Class ComboBoxCellType
        Inherits BaseCellType
        Public Property AcceptsArrowKeys As FarPoint.Win.SuperEdit.AcceptsArrowKeys
        Public Property AllowEditorVerticalAlign As Boolean
        Public Property AutoSearch As FarPoint.Win.AutoSearch
        Public Property ButtonAlign As FarPoint.Win.ButtonAlign
        Public Property EditorValue As EditorValue
        Public Property Items As String() = New String() {}
        Public Property MaxDrop As Integer = 8
        Friend Overrides Function Format(o As Object) As String
            If EditorValue = EditorValue.Index AndAlso o IsNot Nothing AndAlso Not TypeOf o Is DBNull Then
                Dim n As Integer
                If Integer.TryParse(o.ToString(), n) AndAlso Items IsNot Nothing AndAlso n >= 0 AndAlso n < Items.Length Then Return Items(n)
                Return ""
            End If
            Return MyBase.Format(o)
        End Function
        Friend Overrides Function Parse(q As String) As Object
            If EditorValue = EditorValue.Index Then Return If(Items Is Nothing, -1, Array.IndexOf(Items, q))
            Return q
        End Function
        Friend Overrides ReadOnly Property Kind As Integer
            Get
                Return 1
            End Get
        End Property
    End Class

    Partial Public Class ButtonCellType
        Inherits BaseCellType
        Public Property ButtonColor2 As Color
        Public Property Picture As Image
        Public Property Text As String = ""
        Public Property TextAlign As FarPoint.Win.ButtonTextAlign
        Public Property TextColor As Color = SystemColors.ControlText
        Friend Overrides ReadOnly Property Kind As Integer
            Get
                Return 3
            End Get
        End Property
    End Class

    Partial Public Class ImageCellType
        Inherits BaseCellType
        Public Property Style As FarPoint.Win.RenderStyle
        Public Property TransparencyColor As Color
        Public Property TransparencyTolerance As Integer
        Friend Overrides Function Format(o As Object) As String
            If TypeOf o Is Image Then Return ""
            Return MyBase.Format(o)
        End Function
        Friend Overrides ReadOnly Property Kind As Integer
            Get
                Return 4
            End Get
        End Property
    End Class
End Namespace

Namespace GrapeCity.Win.Input
End Namespace

Namespace GrapeCity.Win.Spread.InputMan.CellType
    Public Class ShortcutDictionaryEntry
        Public ReadOnly Property Key As Keys
        Public ReadOnly Property Action As String
        Public Sub New(key As Keys, action As String)
            Me.Key = key : Me.Action = action
        End Sub
    End Class

    Public Class ShortcutDictionary
        Inherits List(Of ShortcutDictionaryEntry)
    End Class

    Partial Public Class GcTextBoxCellType
        Inherits FarPoint.Win.Spread.CellType.BaseCellType
        Public Property BackgroundImage As FarPoint.Win.Picture
        Public Property ClearCollection As Boolean
        Public Property [ReadOnly] As Boolean
        Public ReadOnly Property ShortcutKeys As New ShortcutDictionary()
    End Class

    ''' <summary>The editor a GcTextBox cell shows; its Parent is the grid.</summary>
    Public Class GcTextBoxEditingControl
        Inherits TextBox
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return FarPoint.Win.Spread.FpSpread.IsEditKey(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            FarPoint.Win.Spread.FpSpread.EditorKey(Me, e)
        End Sub
    End Class
End Namespace
