<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPreviewForm3
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintPreviewForm3))
        Me.StaStr1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.PnlTop1 = New System.Windows.Forms.Panel
        Me.PdfButton = New System.Windows.Forms.Button
        Me.BtnPrn1 = New System.Windows.Forms.Button
        Me.BtnClo1 = New System.Windows.Forms.Button
        Me.HelpButton = New System.Windows.Forms.Button
        Me.PreviewControl = New C1.Win.C1Preview.C1PrintPreviewControl
        Me.PrintDocument = New C1.C1Preview.C1PrintDocument
        Me.LblMsg1 = New System.Windows.Forms.Label
        Me.StartupTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StaStr1.SuspendLayout()
        Me.PnlTop1.SuspendLayout()
        CType(Me.PreviewControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PreviewControl.SuspendLayout()
        CType(Me.PrintDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StaStr1
        '
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 587)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(621, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 12
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StaLbl1"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        '
        'PnlTop1
        '
        Me.PnlTop1.Controls.Add(Me.PdfButton)
        Me.PnlTop1.Controls.Add(Me.BtnPrn1)
        Me.PnlTop1.Controls.Add(Me.BtnClo1)
        Me.PnlTop1.Controls.Add(Me.HelpButton)
        Me.PnlTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop1.Name = "PnlTop1"
        Me.PnlTop1.Size = New System.Drawing.Size(621, 56)
        Me.PnlTop1.TabIndex = 13
        '
        'PdfButton
        '
        Me.PdfButton.Image = CType(resources.GetObject("BtnPdf1.Image"), System.Drawing.Image)
        Me.PdfButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PdfButton.Location = New System.Drawing.Point(248, 8)
        Me.PdfButton.Name = "BtnPdf1"
        Me.PdfButton.Padding = New System.Windows.Forms.Padding(4)
        Me.PdfButton.Size = New System.Drawing.Size(112, 39)
        Me.PdfButton.TabIndex = 97
        Me.PdfButton.Text = "PDF出力"
        Me.PdfButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PdfButton.UseVisualStyleBackColor = True
        '
        'BtnPrn1
        '
        Me.BtnPrn1.Image = CType(resources.GetObject("BtnPrn1.Image"), System.Drawing.Image)
        Me.BtnPrn1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPrn1.Location = New System.Drawing.Point(136, 8)
        Me.BtnPrn1.Name = "BtnPrn1"
        Me.BtnPrn1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnPrn1.Size = New System.Drawing.Size(96, 39)
        Me.BtnPrn1.TabIndex = 95
        Me.BtnPrn1.Text = "印刷"
        Me.BtnPrn1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPrn1.UseVisualStyleBackColor = True
        '
        'BtnClo1
        '
        Me.BtnClo1.Image = CType(resources.GetObject("BtnClo1.Image"), System.Drawing.Image)
        Me.BtnClo1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClo1.Location = New System.Drawing.Point(16, 8)
        Me.BtnClo1.Name = "BtnClo1"
        Me.BtnClo1.Padding = New System.Windows.Forms.Padding(4)
        Me.BtnClo1.Size = New System.Drawing.Size(96, 39)
        Me.BtnClo1.TabIndex = 85
        Me.BtnClo1.Text = "閉じる"
        Me.BtnClo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClo1.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.AutoSize = True
        Me.HelpButton.Image = CType(resources.GetObject("BtnHlp1.Image"), System.Drawing.Image)
        Me.HelpButton.Location = New System.Drawing.Point(569, 8)
        Me.HelpButton.Name = "BtnHlp1"
        Me.HelpButton.Size = New System.Drawing.Size(40, 38)
        Me.HelpButton.TabIndex = 98
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'PreviewControl
        '
        Me.PreviewControl.AvailablePreviewActions = CType(57798656, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.PreviewControl.ImageSet = CType(7, C1.Win.C1Preview.ImageSetEnum)
        Me.PreviewControl.Location = New System.Drawing.Point(8, 64)
        Me.PreviewControl.Name = "XpvPrv1"
        Me.PreviewControl.NavigationPanelVisible = False
        '
        '
        '
        Me.PreviewControl.PreviewPane.Document = Me.PrintDocument
        Me.PreviewControl.PreviewPane.HideMargins = CType(0, C1.Win.C1Preview.HideMarginsFlags)
        Me.PreviewControl.PreviewPane.HideMarginsState = CType(3, C1.Win.C1Preview.HideMarginsFlags)
        Me.PreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.PreviewControl.PreviewPane.ShowRulers = CType(0, C1.Win.C1Preview.ShowRulersFlags)
        Me.PreviewControl.PreviewPane.TabIndex = 0
        Me.PreviewControl.Size = New System.Drawing.Size(504, 508)
        Me.PreviewControl.StatusBarVisible = False
        Me.PreviewControl.TabIndex = 14
        '
        '
        '
        Me.PreviewControl.ToolBars.File.Open.Image = CType(resources.GetObject("XpvPrv1.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.File.Open.Name = "btnFileOpen"
        Me.PreviewControl.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.PreviewControl.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.PreviewControl.ToolBars.File.Open.ToolTipText = "ファイルを開く"
        Me.PreviewControl.ToolBars.File.Open.Visible = False
        Me.PreviewControl.ToolBars.File.PageSetup.Image = CType(resources.GetObject("XpvPrv1.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.PreviewControl.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.PreviewControl.ToolBars.File.PageSetup.ToolTipText = "ページ設定"
        Me.PreviewControl.ToolBars.File.PageSetup.Visible = False
        Me.PreviewControl.ToolBars.File.Parameters.Image = CType(resources.GetObject("XpvPrv1.ToolBars.File.Parameters.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.File.Parameters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.File.Parameters.Name = "btnParameters"
        Me.PreviewControl.ToolBars.File.Parameters.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.File.Parameters.Tag = "C1PreviewActionEnum.Parameters"
        Me.PreviewControl.ToolBars.File.Parameters.ToolTipText = "レポートパラメータ"
        Me.PreviewControl.ToolBars.File.Parameters.Visible = False
        Me.PreviewControl.ToolBars.File.Print.Image = CType(resources.GetObject("XpvPrv1.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.File.Print.Name = "btnPrint"
        Me.PreviewControl.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.PreviewControl.ToolBars.File.Print.ToolTipText = "印刷"
        Me.PreviewControl.ToolBars.File.Print.Visible = False
        Me.PreviewControl.ToolBars.File.PrintLayout.Image = CType(resources.GetObject("XpvPrv1.ToolBars.File.PrintLayout.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.File.PrintLayout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.File.PrintLayout.Name = "btnPrintLayout"
        Me.PreviewControl.ToolBars.File.PrintLayout.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.File.PrintLayout.Tag = "C1PreviewActionEnum.PrintLayout"
        Me.PreviewControl.ToolBars.File.PrintLayout.ToolTipText = "印刷レイアウト"
        Me.PreviewControl.ToolBars.File.PrintLayout.Visible = False
        Me.PreviewControl.ToolBars.File.Reflow.Image = CType(resources.GetObject("XpvPrv1.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.File.Reflow.Name = "btnReflow"
        Me.PreviewControl.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.PreviewControl.ToolBars.File.Reflow.ToolTipText = "リフロー"
        Me.PreviewControl.ToolBars.File.Reflow.Visible = False
        Me.PreviewControl.ToolBars.File.Save.Image = CType(resources.GetObject("XpvPrv1.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.File.Save.Name = "btnFileSave"
        Me.PreviewControl.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.PreviewControl.ToolBars.File.Save.ToolTipText = "ファイルの保存"
        Me.PreviewControl.ToolBars.File.Save.Visible = False
        Me.PreviewControl.ToolBars.File.Stop.Image = CType(resources.GetObject("XpvPrv1.ToolBars.File.Stop.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.File.Stop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.File.Stop.Name = "btnStop"
        Me.PreviewControl.ToolBars.File.Stop.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.File.Stop.Tag = "C1PreviewActionEnum.Stop"
        Me.PreviewControl.ToolBars.File.Stop.ToolTipText = "停止"
        Me.PreviewControl.ToolBars.File.Stop.Visible = False
        Me.PreviewControl.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.PreviewControl.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.PreviewControl.ToolBars.Navigation.GoFirst.ToolTipText = "最初のページへ移動"
        '
        '
        '
        Me.PreviewControl.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.PreviewControl.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.PreviewControl.ToolBars.Navigation.GoLast.ToolTipText = "最後のページへ移動"
        '
        '
        '
        Me.PreviewControl.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.PreviewControl.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.PreviewControl.ToolBars.Navigation.GoNext.ToolTipText = "次のページへ移動"
        '
        '
        '
        Me.PreviewControl.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.PreviewControl.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.PreviewControl.ToolBars.Navigation.GoPrev.ToolTipText = "前のページへ移動"
        '
        '
        '
        Me.PreviewControl.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.PreviewControl.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
        Me.PreviewControl.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.PreviewControl.ToolBars.Navigation.HistoryNext.ToolTipText = "次の画面"
        Me.PreviewControl.ToolBars.Navigation.HistoryNext.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.PreviewControl.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
        Me.PreviewControl.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.PreviewControl.ToolBars.Navigation.HistoryPrev.ToolTipText = "前の画面"
        Me.PreviewControl.ToolBars.Navigation.HistoryPrev.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Navigation.NavigationPane.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Navigation.NavigationPane.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Navigation.NavigationPane.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Navigation.NavigationPane.Name = "btnNavigationPane"
        Me.PreviewControl.ToolBars.Navigation.NavigationPane.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Navigation.NavigationPane.Tag = "C1PreviewActionEnum.NavigationPane"
        Me.PreviewControl.ToolBars.Navigation.NavigationPane.ToolTipText = "ナビゲーションウィンドウ"
        Me.PreviewControl.ToolBars.Navigation.NavigationPane.Visible = False
        Me.PreviewControl.ToolBars.Navigation.ToolTipPageNo = Nothing
        '
        '
        '
        Me.PreviewControl.ToolBars.Page.Continuous.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.PreviewControl.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.PreviewControl.ToolBars.Page.Continuous.ToolTipText = "連続ページ"
        Me.PreviewControl.ToolBars.Page.Continuous.Visible = False
        Me.PreviewControl.ToolBars.Page.Facing.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.PreviewControl.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.PreviewControl.ToolBars.Page.Facing.ToolTipText = "見開きページ"
        Me.PreviewControl.ToolBars.Page.Facing.Visible = False
        Me.PreviewControl.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.PreviewControl.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.PreviewControl.ToolBars.Page.FacingContinuous.ToolTipText = "連続見開きページ"
        Me.PreviewControl.ToolBars.Page.FacingContinuous.Visible = False
        Me.PreviewControl.ToolBars.Page.Single.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.PreviewControl.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.PreviewControl.ToolBars.Page.Single.ToolTipText = "単一ページ"
        Me.PreviewControl.ToolBars.Page.Single.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Search.CloseSearch.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Search.CloseSearch.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Search.CloseSearch.Name = "btnCloseSearch"
        Me.PreviewControl.ToolBars.Search.CloseSearch.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Search.CloseSearch.Tag = "C1PreviewActionEnum.CloseSearch"
        Me.PreviewControl.ToolBars.Search.CloseSearch.ToolTipText = "閉じる"
        Me.PreviewControl.ToolBars.Search.CloseSearch.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Search.MatchCase.Name = "btnMatchCase"
        Me.PreviewControl.ToolBars.Search.MatchCase.Size = New System.Drawing.Size(54, 22)
        Me.PreviewControl.ToolBars.Search.MatchCase.Tag = "C1PreviewActionEnum.MatchCase"
        Me.PreviewControl.ToolBars.Search.MatchCase.Text = "一致する"
        Me.PreviewControl.ToolBars.Search.MatchCase.ToolTipText = "大文字と小文字を区別して検索"
        Me.PreviewControl.ToolBars.Search.MatchCase.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Search.MatchWholeWord.Name = "btnMatchWholeWord"
        Me.PreviewControl.ToolBars.Search.MatchWholeWord.Size = New System.Drawing.Size(59, 22)
        Me.PreviewControl.ToolBars.Search.MatchWholeWord.Tag = "C1PreviewActionEnum.MatchWholeWord"
        Me.PreviewControl.ToolBars.Search.MatchWholeWord.Text = "単語全体"
        Me.PreviewControl.ToolBars.Search.MatchWholeWord.ToolTipText = "単語全体に一致する"
        Me.PreviewControl.ToolBars.Search.MatchWholeWord.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Search.SearchLabel.Name = "lblSearch"
        Me.PreviewControl.ToolBars.Search.SearchLabel.Size = New System.Drawing.Size(34, 22)
        Me.PreviewControl.ToolBars.Search.SearchLabel.Tag = "C1PreviewActionEnum.SearchLabel"
        Me.PreviewControl.ToolBars.Search.SearchLabel.Text = "検索:"
        Me.PreviewControl.ToolBars.Search.SearchLabel.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Search.SearchNext.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Search.SearchNext.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Search.SearchNext.Name = "btnSearchNext"
        Me.PreviewControl.ToolBars.Search.SearchNext.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Search.SearchNext.Tag = "C1PreviewActionEnum.SearchNext"
        Me.PreviewControl.ToolBars.Search.SearchNext.ToolTipText = "次を検索"
        Me.PreviewControl.ToolBars.Search.SearchNext.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Search.SearchPrevious.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Search.SearchPrevious.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Search.SearchPrevious.Name = "btnSearchPrevious"
        Me.PreviewControl.ToolBars.Search.SearchPrevious.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Search.SearchPrevious.Tag = "C1PreviewActionEnum.SearchPrevious"
        Me.PreviewControl.ToolBars.Search.SearchPrevious.ToolTipText = "前を検索"
        Me.PreviewControl.ToolBars.Search.SearchPrevious.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Search.SearchText.Name = "txtSearchText"
        Me.PreviewControl.ToolBars.Search.SearchText.Size = New System.Drawing.Size(200, 25)
        Me.PreviewControl.ToolBars.Search.SearchText.Tag = "C1PreviewActionEnum.SearchText"
        Me.PreviewControl.ToolBars.Search.SearchText.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Text.Find.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Text.Find.Name = "btnFind"
        Me.PreviewControl.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.PreviewControl.ToolBars.Text.Find.ToolTipText = "テキストの検索"
        Me.PreviewControl.ToolBars.Text.Find.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Text.Hand.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.PreviewControl.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.PreviewControl.ToolBars.Text.Hand.ToolTipText = "ハンドツール"
        Me.PreviewControl.ToolBars.Text.Hand.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Text.SelectText.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.PreviewControl.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
        Me.PreviewControl.ToolBars.Text.SelectText.ToolTipText = "テキスト選択ツール"
        Me.PreviewControl.ToolBars.Text.SelectText.Visible = False
        '
        '
        '
        Me.PreviewControl.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        '
        '
        '
        Me.PreviewControl.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.PreviewControl.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
        Me.PreviewControl.ToolBars.Zoom.ZoomIn.ToolTipText = "ズームイン"
        '
        '
        '
        Me.PreviewControl.ToolBars.Zoom.ZoomInTool.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Zoom.ZoomInTool.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Zoom.ZoomInTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.PreviewControl.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(153, 22)
        Me.PreviewControl.ToolBars.Zoom.ZoomInTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.PreviewControl.ToolBars.Zoom.ZoomInTool.Text = "ズームインツール"
        Me.PreviewControl.ToolBars.Zoom.ZoomInTool.ToolTipText = "ズームインツール"
        '
        '
        '
        Me.PreviewControl.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.PreviewControl.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.PreviewControl.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
        Me.PreviewControl.ToolBars.Zoom.ZoomOut.ToolTipText = "ズームアウト"
        '
        '
        '
        Me.PreviewControl.ToolBars.Zoom.ZoomOutTool.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Zoom.ZoomOutTool.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Zoom.ZoomOutTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.PreviewControl.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(153, 22)
        Me.PreviewControl.ToolBars.Zoom.ZoomOutTool.Tag = "C1PreviewActionEnum.ZoomOutTool"
        Me.PreviewControl.ToolBars.Zoom.ZoomOutTool.Text = "ズームアウトツール"
        Me.PreviewControl.ToolBars.Zoom.ZoomOutTool.ToolTipText = "ズームアウトツール"
        '
        '
        '
        Me.PreviewControl.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewControl.ToolBars.Zoom.ZoomInTool, Me.PreviewControl.ToolBars.Zoom.ZoomOutTool})
        Me.PreviewControl.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("XpvPrv1.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
        Me.PreviewControl.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreviewControl.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.PreviewControl.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 22)
        Me.PreviewControl.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.PreviewControl.ToolBars.Zoom.ZoomTool.ToolTipText = "ズームインツール"
        '
        'LblMsg1
        '
        Me.LblMsg1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.LblMsg1.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMsg1.ForeColor = System.Drawing.Color.Honeydew
        Me.LblMsg1.Location = New System.Drawing.Point(224, 224)
        Me.LblMsg1.Name = "LblMsg1"
        Me.LblMsg1.Size = New System.Drawing.Size(384, 208)
        Me.LblMsg1.TabIndex = 15
        Me.LblMsg1.Text = "プレビューのイメージを作成中です・・・" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "イメージ作成処理には時間を要しますので、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "お待ちいただけますよう お願い申しあげます。"
        Me.LblMsg1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StartupTimer
        '
        '
        'PrintPreviewForm3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(621, 612)
        Me.Controls.Add(Me.LblMsg1)
        Me.Controls.Add(Me.PreviewControl)
        Me.Controls.Add(Me.PnlTop1)
        Me.Controls.Add(Me.StaStr1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "prv1"
        Me.ShowInTaskbar = False
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.PnlTop1.ResumeLayout(False)
        Me.PnlTop1.PerformLayout()
        CType(Me.PreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PreviewControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PreviewControl.ResumeLayout(False)
        Me.PreviewControl.PerformLayout()
        CType(Me.PrintDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StaStr1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PnlTop1 As System.Windows.Forms.Panel
    Friend WithEvents BtnPrn1 As System.Windows.Forms.Button
    Friend WithEvents BtnClo1 As System.Windows.Forms.Button
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents PdfButton As System.Windows.Forms.Button
    Friend WithEvents PreviewControl As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents LblMsg1 As System.Windows.Forms.Label
    Friend WithEvents StartupTimer As System.Windows.Forms.Timer
    Friend WithEvents PrintDocument As C1.C1Preview.C1PrintDocument
End Class
