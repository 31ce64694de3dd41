' Stand-in for the ComponentOne print preview control (C1.Win.C1Preview): a toolbar and a scrollable pane painting the document's pages.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace C1.Win.C1Preview

    <Flags>
    Public Enum C1PreviewActionFlags
        None = 0
    End Enum

    <Flags>
    Public Enum HideMarginsFlags
        None = 0
    End Enum

    Public Enum ImageSetEnum
        [Default] = 0
    End Enum

    <Flags>
    Public Enum ShowRulersFlags
        None = 0
    End Enum

    Public Enum ZoomModeEnum
        PageWidth = 0
        Custom = 4
    End Enum

    Public Class FileToolBar
        Public ReadOnly Property Open As New ToolStripButton
        Public ReadOnly Property PageSetup As New ToolStripButton
        Public ReadOnly Property Parameters As New ToolStripButton
        Public ReadOnly Property Print As New ToolStripButton
        Public ReadOnly Property PrintLayout As New ToolStripButton
        Public ReadOnly Property Reflow As New ToolStripButton
        Public ReadOnly Property Save As New ToolStripButton
        Public ReadOnly Property [Stop] As New ToolStripButton
    End Class

    Public Class NavigationToolBar
        Public ReadOnly Property GoFirst As New ToolStripButton("|<")
        Public ReadOnly Property GoPrev As New ToolStripButton("<")
        Public ReadOnly Property GoNext As New ToolStripButton(">")
        Public ReadOnly Property GoLast As New ToolStripButton(">|")
        Public ReadOnly Property HistoryPrev As New ToolStripButton
        Public ReadOnly Property HistoryNext As New ToolStripButton
        Public ReadOnly Property NavigationPane As New ToolStripButton
        Public Property ToolTipPageNo As String
    End Class

    Public Class PageToolBar
        Public ReadOnly Property [Single] As New ToolStripButton
        Public ReadOnly Property Continuous As New ToolStripButton
        Public ReadOnly Property Facing As New ToolStripButton
        Public ReadOnly Property FacingContinuous As New ToolStripButton
    End Class

    Public Class SearchToolBar
        Public ReadOnly Property SearchLabel As New ToolStripLabel
        Public ReadOnly Property SearchText As New ToolStripTextBox
        Public ReadOnly Property SearchPrevious As New ToolStripButton
        Public ReadOnly Property SearchNext As New ToolStripButton
        Public ReadOnly Property MatchCase As New ToolStripButton
        Public ReadOnly Property MatchWholeWord As New ToolStripButton
        Public ReadOnly Property CloseSearch As New ToolStripButton
    End Class

    Public Class TextToolBar
        Public ReadOnly Property Hand As New ToolStripButton
        Public ReadOnly Property SelectText As New ToolStripButton
        Public ReadOnly Property Find As New ToolStripButton
    End Class

    Public Class ZoomToolBar
        Public ReadOnly Property ZoomIn As New ToolStripButton("+")
        Public ReadOnly Property ZoomOut As New ToolStripButton("-")
        Public ReadOnly Property ZoomTool As New ToolStripSplitButton
        Public ReadOnly Property ZoomInTool As New ToolStripMenuItem
        Public ReadOnly Property ZoomOutTool As New ToolStripMenuItem
        Public Property ToolTipZoomFactor As String
    End Class

    Public Class C1PreviewToolBars
        Public ReadOnly Property File As New FileToolBar
        Public ReadOnly Property Navigation As New NavigationToolBar
        Public ReadOnly Property Page As New PageToolBar
        Public ReadOnly Property Zoom As New ZoomToolBar
        Public ReadOnly Property Text As New TextToolBar
        Public ReadOnly Property Search As New SearchToolBar
    End Class

    ''' <summary>Pages stacked top to bottom, centred, at the zoom factor (PageWidth mode fits the widest page).</summary>
    Public Class C1PreviewPane
        Inherits Panel
        Implements ISupportInitialize
        Private Const n2Gap As Integer = 10
        Private Const d2PxMm As Double = 96 / 25.4
        Private o2Doc As Global.C1.C1Preview.C1PrintDocument
        Private o2Doc0 As Object
        Private o2Prn As PrinterSettings
        Private ReadOnly o2Rct As New List(Of Rectangle)
        Private d2Zoom As Double = 1
        Private e2Mode As ZoomModeEnum = ZoomModeEnum.PageWidth

        ''' <summary>
        ''' HideMargins, HideMarginsState, IntegrateExternalTools and ShowRulers are only stored and
        ''' never read in this stub. Page margins are therefore always shown and no rulers appear,
        ''' unlike ComponentOne's pane, which acts on these settings.
        ''' </summary>
        Public Property HideMargins As HideMarginsFlags
        Public Property HideMarginsState As HideMarginsFlags
        Public Property IntegrateExternalTools As Boolean
        Public Property ShowRulers As ShowRulersFlags

        Public Sub New()
            AutoScroll = True
            DoubleBuffered = True
            BackColor = Color.DarkGray
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property Document As Object
            Get
                Return o2Doc0
            End Get
            Set(value As Object)
                If o2Doc IsNot Nothing Then RemoveHandler o2Doc.Changed, AddressOf aDocChanged
                o2Doc0 = value
                o2Doc = TryCast(value, Global.C1.C1Preview.C1PrintDocument)
                If o2Doc IsNot Nothing Then AddHandler o2Doc.Changed, AddressOf aDocChanged
                Relayout()
            End Set
        End Property

        Public Property PrinterSettings As PrinterSettings
            Get
                If o2Prn Is Nothing Then o2Prn = New PrinterSettings
                Return o2Prn
            End Get
            Set(value As PrinterSettings)
                o2Prn = value
            End Set
        End Property

        Public Property ZoomMode As ZoomModeEnum
            Get
                Return e2Mode
            End Get
            Set(value As ZoomModeEnum)
                e2Mode = value
                Relayout()
            End Set
        End Property

        Public Property ZoomFactor As Double
            Get
                Return d2Zoom
            End Get
            Set(value As Double)
                d2Zoom = Math.Max(0.05, Math.Min(value, 20))
                If e2Mode = ZoomModeEnum.Custom Then Relayout()
            End Set
        End Property

        Private Sub aDocChanged(sender As Object, e As EventArgs)
            Relayout()
        End Sub

        ''' <summary>
        ''' This stub always lays pages out in one continuous column. ComponentOne's pane also
        ''' offers single, facing and facing-continuous views.
        ''' </summary>
        Friend Sub Relayout()
            o2Rct.Clear()
            Dim nCnt As Integer = If(o2Doc Is Nothing, 0, o2Doc.PageCount)
            Dim dMaxW As Double = 1
            For n As Integer = 0 To nCnt - 1
                dMaxW = Math.Max(dMaxW, o2Doc.PageSizeMm(n).Width)
            Next
            If e2Mode <> ZoomModeEnum.Custom AndAlso nCnt > 0 Then
                d2Zoom = Math.Max(0.05, (ClientSize.Width - 2 * n2Gap - SystemInformation.VerticalScrollBarWidth) / (dMaxW * d2PxMm))
            End If
            Dim nTotW As Integer = CInt(dMaxW * d2PxMm * d2Zoom) + 2 * n2Gap
            Dim nY As Integer = n2Gap
            For n As Integer = 0 To nCnt - 1
                Dim oSz As SizeF = o2Doc.PageSizeMm(n)
                Dim nW As Integer = CInt(oSz.Width * d2PxMm * d2Zoom), nH As Integer = CInt(oSz.Height * d2PxMm * d2Zoom)
                o2Rct.Add(New Rectangle((Math.Max(nTotW, ClientSize.Width) - nW) \ 2, nY, nW, nH))
                nY += nH + n2Gap
            Next
            AutoScrollMinSize = New Size(nTotW, nY)
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If e2Mode <> ZoomModeEnum.Custom OrElse o2Rct.Count > 0 Then Relayout()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If o2Doc Is Nothing Then Exit Sub
            Dim g As Graphics = e.Graphics
            For n As Integer = 0 To Math.Min(o2Rct.Count, o2Doc.PageCount) - 1
                Dim oRc As Rectangle = o2Rct(n)
                oRc.Offset(AutoScrollPosition)
                If Not oRc.IntersectsWith(e.ClipRectangle) Then Continue For
                g.FillRectangle(Brushes.DimGray, oRc.X + 3, oRc.Y + 3, oRc.Width, oRc.Height)
                g.FillRectangle(Brushes.White, oRc)
                Dim oGs = g.Save()
                g.SetClip(oRc, Drawing2D.CombineMode.Intersect)
                o2Doc.DrawPage(g, n, CSng(d2PxMm * d2Zoom), oRc.X, oRc.Y)
                g.Restore(oGs)
            Next
        End Sub

        ''' <summary>Index of the first page whose lower edge is below the top of the view.</summary>
        Friend Function CurrentIndex() As Integer
            For n As Integer = 0 To o2Rct.Count - 1
                If o2Rct(n).Bottom > -AutoScrollPosition.Y + n2Gap Then Return n
            Next
            Return Math.Max(0, o2Rct.Count - 1)
        End Function

        Friend Sub GoPage(ByVal nIdx As Integer)
            If o2Rct.Count = 0 Then Exit Sub
            nIdx = Math.Max(0, Math.Min(nIdx, o2Rct.Count - 1))
            AutoScrollPosition = New Point(-AutoScrollPosition.X, o2Rct(nIdx).Y - n2Gap)
            Invalidate()
        End Sub

        Friend Sub ZoomBy(ByVal dF As Double)
            Dim nIdx As Integer = CurrentIndex()
            e2Mode = ZoomModeEnum.Custom
            ZoomFactor = d2Zoom * dF
            GoPage(nIdx)
        End Sub
    End Class

    Public Class C1PrintPreviewControl
        Inherits Panel
        Implements ISupportInitialize
        Private ReadOnly o2Tsp As New ToolStrip

        Public ReadOnly Property PreviewPane As New C1PreviewPane
        Public ReadOnly Property ToolBars As New C1PreviewToolBars
        ''' <summary>
        ''' AvailablePreviewActions, ImageSet, NavigationPanelVisible and StatusBarVisible are
        ''' stored but never read here. No navigation panel or status bar ever appears, unlike
        ''' ComponentOne's control, which shows or hides them by these settings.
        ''' </summary>
        Public Property AvailablePreviewActions As C1PreviewActionFlags
        Public Property ImageSet As ImageSetEnum
        Public Property NavigationPanelVisible As Boolean
        Public Property StatusBarVisible As Boolean

        Public Sub New()
            PreviewPane.Dock = DockStyle.Fill
            Controls.Add(PreviewPane)
            With ToolBars
                .Zoom.ZoomTool.DropDownItems.AddRange(New ToolStripItem() { .Zoom.ZoomInTool, .Zoom.ZoomOutTool})
                o2Tsp.Items.AddRange(New ToolStripItem() {
                    .File.Open, .File.Save, .File.Print, .File.PageSetup, .File.PrintLayout, .File.Reflow, .File.Stop, .File.Parameters,
                    .Navigation.NavigationPane, .Navigation.GoFirst, .Navigation.GoPrev, .Navigation.GoNext, .Navigation.GoLast,
                    .Navigation.HistoryPrev, .Navigation.HistoryNext,
                    .Page.Single, .Page.Continuous, .Page.Facing, .Page.FacingContinuous,
                    .Zoom.ZoomOut, .Zoom.ZoomIn, .Zoom.ZoomTool,
                    .Text.Hand, .Text.SelectText, .Text.Find,
                    .Search.SearchLabel, .Search.SearchText, .Search.SearchPrevious, .Search.SearchNext, .Search.MatchCase,
                    .Search.MatchWholeWord, .Search.CloseSearch})
                ' Only the navigation and zoom buttons get handlers here. The file, page-view,
                ' text and search buttons sit on the strip but do nothing when clicked, unlike
                ' ComponentOne's toolbars, where they open, save, print, switch views and search.
                AddHandler .Navigation.GoFirst.Click, Sub() PreviewPane.GoPage(0)
                AddHandler .Navigation.GoPrev.Click, Sub() PreviewPane.GoPage(PreviewPane.CurrentIndex - 1)
                AddHandler .Navigation.GoNext.Click, Sub() PreviewPane.GoPage(PreviewPane.CurrentIndex + 1)
                AddHandler .Navigation.GoLast.Click, Sub() PreviewPane.GoPage(Integer.MaxValue)
                AddHandler .Zoom.ZoomIn.Click, Sub() PreviewPane.ZoomBy(1.25)
                AddHandler .Zoom.ZoomOut.Click, Sub() PreviewPane.ZoomBy(0.8)
                AddHandler .Zoom.ZoomTool.ButtonClick, Sub() PreviewPane.ZoomBy(1.25)
                AddHandler .Zoom.ZoomInTool.Click, Sub() PreviewPane.ZoomBy(1.25)
                AddHandler .Zoom.ZoomOutTool.Click, Sub() PreviewPane.ZoomBy(0.8)
            End With
            o2Tsp.Dock = DockStyle.Top
            Controls.Add(o2Tsp)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
