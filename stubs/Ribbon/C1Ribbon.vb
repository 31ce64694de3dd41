' Stand-in for the ComponentOne ribbon (C1.Win.C1Ribbon, C1.Framework): tabs, groups, buttons and a combo box made of WinForms controls.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace C1.Framework
    Public Enum AutoSizeElement
        Width
    End Enum
End Namespace

Namespace C1.Win.C1Ribbon

    Public Enum RibbonComboBoxStyle
        DropDownList
    End Enum

    Public Enum SupportedGroupSizing
        SmallImageOnly
    End Enum

    Public Enum TextImageRelation
        ImageAboveText
        ImageBeforeText
    End Enum

    Public Enum VisualStyle
        Office2007Blue
    End Enum

    ' A collection that hands every added element to its owner, which puts the element's control in place.
    Public Class RibbonCollection(Of T)
        Inherits Collection(Of T)
        Private ReadOnly oOnAdd As Action(Of T)
        Friend Sub New(oAdd As Action(Of T))
            oOnAdd = oAdd
        End Sub
        Protected Overrides Sub InsertItem(nIdx As Integer, oItm As T)
            MyBase.InsertItem(nIdx, oItm)
            oOnAdd(oItm)
        End Sub
    End Class

    Public Class RibbonItemCollection
        Inherits RibbonCollection(Of RibbonItem)
        Friend Sub New(oAdd As Action(Of RibbonItem))
            MyBase.New(oAdd)
        End Sub
    End Class

    Public Class RibbonGroupCollection
        Inherits RibbonCollection(Of RibbonGroup)
        Friend Sub New(oAdd As Action(Of RibbonGroup))
            MyBase.New(oAdd)
        End Sub
    End Class

    Public Class RibbonTabCollection
        Inherits RibbonCollection(Of RibbonTab)
        Friend Sub New(oAdd As Action(Of RibbonTab))
            MyBase.New(oAdd)
        End Sub
    End Class

    Friend Module RibbonLayout
        ' Lays the owning ribbon out again after a change of text, image or visibility.
        Friend Sub aRelay(oCtl As Control)
            Dim oPar As Control = oCtl
            While oPar IsNot Nothing AndAlso Not TypeOf oPar Is C1Ribbon
                oPar = oPar.Parent
            End While
            If oPar IsNot Nothing Then DirectCast(oPar, C1Ribbon).aLay()
        End Sub
    End Module

    ' A button and the tab strip that, as the real ribbon's items, never take the focus: a click leaves the form's active control (a grid's cell editor) as it is.
    Friend Class RibbonButtonView
        Inherits Button
        Public Sub New()
            SetStyle(ControlStyles.Selectable, False)
        End Sub
    End Class

    Friend Class RibbonTabStrip
        Inherits TabControl
        Public Sub New()
            SetStyle(ControlStyles.Selectable, False)
        End Sub
        ' Mono's TabControl focuses itself when its page changes (after Deselecting): a disabled control is not focused.
        Protected Overrides Sub OnDeselecting(e As TabControlCancelEventArgs)
            MyBase.OnDeselecting(e)
            Enabled = False
        End Sub
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            Enabled = True
            MyBase.OnSelectedIndexChanged(e)
        End Sub
    End Class

    ' One command; each place it is added to (group, quick-access toolbar) gets its own control.
    Public MustInherit Class RibbonItem
        Friend ReadOnly oVws As New List(Of Control)
        Private qTxt As String = ""
        Private bEna As Boolean = True
        Private bVis As Boolean = True

        Public Property Name As String

        Public Overridable Property Text As String
            Get
                Return qTxt
            End Get
            Set(value As String)
                qTxt = value
                For Each o In oVws
                    o.Text = value
                    aRelay(o)
                Next
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return bEna
            End Get
            Set(value As Boolean)
                bEna = value
                For Each o In oVws
                    o.Enabled = value
                Next
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return bVis
            End Get
            Set(value As Boolean)
                bVis = value
                For Each o In oVws
                    aRelay(o)
                Next
            End Set
        End Property

        Friend MustOverride Function oNewVw() As Control

        Friend Overridable Function nWid(o As Control) As Integer
            Return 0
        End Function

        Friend Function oAddVw() As Control
            Dim o = oNewVw()
            o.Tag = Me
            o.Enabled = bEna
            oVws.Add(o)
            Return o
        End Function
    End Class

    Public Class RibbonButton
        Inherits RibbonItem
        Private oSml As Image

        Public Event Click As EventHandler

        ''' <summary>
        ''' LargeImage, SupportedGroupSizing and TextImageRelation are only stored. Every button
        ''' view shows SmallImage before its text, whereas the C1 ribbon can show the large image
        ''' above the text and uses the group sizing setting when it shrinks groups to fit a narrow
        ''' ribbon.
        ''' </summary>
        Public Property LargeImage As Image
        Public Property SupportedGroupSizing As SupportedGroupSizing
        Public Property TextImageRelation As TextImageRelation

        Public Property SmallImage As Image
            Get
                Return oSml
            End Get
            Set(value As Image)
                oSml = value
                For Each o In oVws
                    DirectCast(o, Button).Image = value
                    aRelay(o)
                Next
            End Set
        End Property

        ' Raises Click as a click on the button does (a grid's open cell edit counts as ended for it, FpSpread.RunCommand);
        ' like a disabled button, a disabled command does nothing.
        Public Sub PerformClick()
            If Enabled Then FarPoint.Win.Spread.FpSpread.RunCommand(Sub() RaiseEvent Click(Me, EventArgs.Empty))
        End Sub

        Friend Overrides Function oNewVw() As Control
            Dim o As New RibbonButtonView With {.Text = Text, .Image = oSml, .ImageAlign = ContentAlignment.MiddleLeft,
                .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText, .UseVisualStyleBackColor = True}
            AddHandler o.Click, Sub(s, e) PerformClick()
            Return o
        End Function

        Friend Overrides Function nWid(o As Control) As Integer
            Return TextRenderer.MeasureText(Text, o.Font).Width + If(oSml Is Nothing, 14, 34)
        End Function
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem
        Friend Overrides Function oNewVw() As Control
            Return New Label With {.BorderStyle = BorderStyle.Fixed3D}
        End Function
    End Class

    ' Its entries are RibbonButtons; Text is the text of the chosen entry.
    Public Class RibbonComboBox
        Inherits RibbonItem
        Private ReadOnly oPnl As New Panel
        Private ReadOnly oLbl As New Label With {.AutoSize = True, .Location = New Point(0, 5)}
        Private ReadOnly oCbo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "Text", .Width = 100}
        Private qLst As String = ""

        Public Event TextChanged As EventHandler

        Public Sub New()
            Items = New RibbonItemCollection(Sub(o) oCbo.Items.Add(o))
            oPnl.Controls.Add(oLbl)
            oPnl.Controls.Add(oCbo)
            AddHandler oCbo.SelectedIndexChanged, AddressOf aTxtChg
            AddHandler oCbo.TextChanged, AddressOf aTxtChg
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection
        Public Property DropDownStyle As RibbonComboBoxStyle

        Public Property Label As String
            Get
                Return oLbl.Text
            End Get
            Set(value As String)
                oLbl.Text = value
                aRelay(oPnl)
            End Set
        End Property

        Public Property TextAreaWidth As Integer
            Get
                Return oCbo.Width
            End Get
            Set(value As Integer)
                oCbo.Width = value
                aRelay(oPnl)
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return oCbo.SelectedIndex
            End Get
            Set(value As Integer)
                oCbo.SelectedIndex = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return oCbo.Text
            End Get
            Set(value As String)
                oCbo.Text = value
            End Set
        End Property

        Private Sub aTxtChg(sender As Object, e As EventArgs)
            If oCbo.Text = qLst Then Return
            qLst = oCbo.Text
            RaiseEvent TextChanged(Me, EventArgs.Empty)
        End Sub

        Friend Overrides Function oNewVw() As Control
            Return oPnl
        End Function

        Friend Overrides Function nWid(o As Control) As Integer
            Dim nLbl = TextRenderer.MeasureText(oLbl.Text, o.Font).Width + 4
            oCbo.Location = New Point(nLbl, 1)
            oCbo.DropDownWidth = Math.Max(oCbo.Width, Items.Select(Function(i) TextRenderer.MeasureText(i.Text, o.Font).Width + 8).DefaultIfEmpty().Max())
            Return nLbl + oCbo.Width
        End Function
    End Class

    Public Class RibbonGroup
        Friend ReadOnly oBox As New GroupBox
        Private bVis As Boolean = True

        Public Sub New()
            oBox.Tag = Me
            Items = New RibbonItemCollection(Sub(o) oBox.Controls.Add(o.oAddVw()))
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection
        Public Property Name As String

        Public Property Text As String
            Get
                Return oBox.Text
            End Get
            Set(value As String)
                oBox.Text = value
                aRelay(oBox)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return oBox.Enabled
            End Get
            Set(value As Boolean)
                oBox.Enabled = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return bVis
            End Get
            Set(value As Boolean)
                bVis = value
                aRelay(oBox)
            End Set
        End Property
    End Class

    Public Class RibbonTab
        Friend ReadOnly oPag As New TabPage With {.AutoScroll = True}

        Public Sub New()
            Groups = New RibbonGroupCollection(Sub(o) oPag.Controls.Add(o.oBox))
        End Sub

        Public ReadOnly Property Groups As RibbonGroupCollection
        Public Property Name As String

        Public Property Text As String
            Get
                Return oPag.Text
            End Get
            Set(value As String)
                oPag.Text = value
            End Set
        End Property
    End Class

    ' Quick-access toolbar: a strip of buttons above the tabs.
    Public Class RibbonQat
        Friend ReadOnly oPnl As New Panel With {.Dock = DockStyle.Top, .Height = 28}

        Public Sub New()
            ItemLinks = New RibbonItemCollection(Sub(o) oPnl.Controls.Add(o.oAddVw()))
        End Sub

        Public ReadOnly Property ItemLinks As RibbonItemCollection
        Public Property Name As String
    End Class

    Public Class RibbonApplicationMenu
        Public Property Name As String
        ''' <summary>
        ''' Visible is only stored and no application menu or button is shown, unlike the C1 ribbon,
        ''' which shows an application button at its top left.
        ''' </summary>
        Public Property Visible As Boolean = True
    End Class

    Public Class RibbonBottomToolBar
        Public Property Name As String
    End Class

    Public Class RibbonConfigToolBar
        Public Property Name As String
    End Class

    Public Class RibbonTopToolBar
        Public Property Name As String
    End Class

    Public Class C1Ribbon
        Inherits Control
        Implements ISupportInitialize

        Private Const nRowHei As Integer = 24
        Private ReadOnly oTbc As New RibbonTabStrip With {.Dock = DockStyle.Fill}
        Private oQat As RibbonQat
        Private bIni As Boolean

        Public Sub New()
            Dock = DockStyle.Top
            Height = 155
            Controls.Add(oTbc)
            Tabs = New RibbonTabCollection(Sub(o)
                                               oTbc.TabPages.Add(o.oPag)
                                               aLay()
                                           End Sub)
        End Sub

        Public ReadOnly Property Tabs As RibbonTabCollection
        ''' <summary>
        ''' AllowContextMenu, AutoSizeElement and VisualStyle are stored and ignored. The stub draws
        ''' stock WinForms controls in their usual look and has no right-click menu, while the C1
        ''' ribbon paints itself in the chosen Office style and can offer a context menu.
        ''' </summary>
        Public Property AllowContextMenu As Boolean
        Public Property ApplicationMenuHolder As RibbonApplicationMenu
        Public Property AutoSizeElement As C1.Framework.AutoSizeElement
        Public Property BottomToolBarHolder As RibbonBottomToolBar
        Public Property ConfigToolBarHolder As RibbonConfigToolBar
        Public Property TopToolBarHolder As RibbonTopToolBar
        Public Property VisualStyle As VisualStyle

        Public Property QatHolder As RibbonQat
            Get
                Return oQat
            End Get
            Set(value As RibbonQat)
                If oQat IsNot Nothing Then Controls.Remove(oQat.oPnl)
                oQat = value
                If value IsNot Nothing Then Controls.Add(value.oPnl)
                aLay()
            End Set
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return oTbc.SelectedIndex
            End Get
            Set(value As Integer)
                oTbc.SelectedIndex = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            bIni = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            bIni = False
            aLay()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            aLay()
        End Sub

        ' Places the quick-access buttons in a row and, on each tab, the groups side by side; a group
        ' stacks its items three to a column, a separator starts a new column.
        Friend Sub aLay()
            If bIni Then Return
            If oQat IsNot Nothing Then
                Dim x = 2
                For Each o As Control In oQat.oPnl.Controls
                    Dim m = DirectCast(o.Tag, RibbonItem)
                    o.Visible = m.Visible
                    If m.Visible Then
                        o.SetBounds(x, 2, m.nWid(o), nRowHei)
                        x += o.Width + 2
                    End If
                Next
            End If
            For Each p As TabPage In oTbc.TabPages
                Dim x = 2
                For Each b As Control In p.Controls
                    Dim g = DirectCast(b.Tag, RibbonGroup)
                    b.Visible = g.Visible
                    If g.Visible Then
                        b.SetBounds(x, 2, nLayGrp(b), nRowHei * 3 + 22)
                        x += b.Width + 4
                    End If
                Next
            Next
        End Sub

        Private Function nLayGrp(b As Control) As Integer
            Dim x = 6, nCol = 0, nRow = 0
            For Each o As Control In b.Controls
                Dim m = DirectCast(o.Tag, RibbonItem)
                o.Visible = m.Visible
                If Not m.Visible Then Continue For
                If TypeOf m Is RibbonSeparator Then
                    If nRow > 0 Then x += nCol + 3
                    o.SetBounds(x, 16, 2, nRowHei * 3)
                    x += 5 : nCol = 0 : nRow = 0
                    Continue For
                End If
                If nRow = 3 Then x += nCol + 2 : nCol = 0 : nRow = 0
                o.SetBounds(x, 16 + nRow * nRowHei, m.nWid(o), nRowHei)
                nCol = Math.Max(nCol, o.Width)
                nRow += 1
            Next
            Return Math.Max(x + nCol + 6, TextRenderer.MeasureText(b.Text, b.Font).Width + 16)
        End Function
    End Class

End Namespace
