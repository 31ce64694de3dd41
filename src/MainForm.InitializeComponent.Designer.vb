Partial Class MainForm
    Inherits System.Windows.Forms.Form

    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim TextCellType41 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType42 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType2 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType3 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType4 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType5 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType6 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType7 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType8 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType9 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType10 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType11 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType12 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType13 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType14 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType15 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType16 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType17 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType18 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType19 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType20 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType21 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType22 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType23 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType24 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType43 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType44 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType45 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType46 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType47 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType48 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType49 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType50 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType51 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType52 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType53 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType54 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType55 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType25 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType26 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType56 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType27 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType28 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType57 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType29 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType30 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType58 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType31 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType32 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType59 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType33 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType34 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType60 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType35 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType36 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType61 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType37 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType38 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType62 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType39 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType40 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType63 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType41 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType42 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType64 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType43 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType44 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType65 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType45 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType46 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType66 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType47 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType48 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ComboBoxCellType1 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Me.MainRibbon = New C1.Win.C1Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu2 = New C1.Win.C1Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar2 = New C1.Win.C1Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar2 = New C1.Win.C1Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.C1Ribbon.RibbonQat()
        Me.SaveButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.PrintButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ExportPdfButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.PrintPreviewButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RbnTabA = New C1.Win.C1Ribbon.RibbonTab()
        Me.SelectionGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.SaveAsButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.InputGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.OpenButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.SaveButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RbnTabB = New C1.Win.C1Ribbon.RibbonTab()
        Me.FileGroup2 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonSeparator2 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.GroupingGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.GroupButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RxgRecB = New C1.Win.C1Ribbon.RibbonGroup()
        Me.NewButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.FileCopyButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.FileMoveButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.FileDeleteButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.FileComboBox = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.ConnectButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ExportCopyButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ExportMoveButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ExportDeleteButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.TemplateGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.TemplateButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.SaveTemplateButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.DialogGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.DesignButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.IncreaseIndentButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.DecreaseIndentButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.EditGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.CutButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.CopyButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.PasteButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.FindGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.FindButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.FindNextButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RbnTabF = New C1.Win.C1Ribbon.RibbonTab()
        Me.SearchGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.SearchButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.FileGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ChangeFileButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ZipGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ZipAllButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ZipAddButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator3 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.FindButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.FindNextButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.NetworkGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.MailButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.MailExportButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.BrowseButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ShareFileButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RbnTabM = New C1.Win.C1Ribbon.RibbonTab()
        Me.MasterGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.MiscButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.MiscRestoreButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.MiscSendButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.MediaGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.OpenMediaButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ExtractMediaButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator5 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ExportImageButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ExportPdfButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.FolderGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.AddFolderButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.DeleteFolderButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.BackupGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.BackupButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ElementGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ElementButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RbnTabD = New C1.Win.C1Ribbon.RibbonTab()
        Me.SortGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.SortButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ToolsGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.UngroupButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.SkipButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.SkipSecondButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.DataGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ImportSheetButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ImportCsvButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ImportDataButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator4 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RxbMapD = New C1.Win.C1Ribbon.RibbonButton()
        Me.BarcodeDataButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.MoveButton3 = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveButton1 = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveButton4 = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveButton5 = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveButton6 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RbnTabR = New C1.Win.C1Ribbon.RibbonTab()
        Me.EditGroup2 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.InsertButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.CutButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.CopyButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveUpButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveDownButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.PasteButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.DeleteButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveGroup2 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ReleaseButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RbnTabS = New C1.Win.C1Ribbon.RibbonTab()
        Me.RxgGenS = New C1.Win.C1Ribbon.RibbonGroup()
        Me.InitializeButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.PresetsButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator6 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.HeaderSettingsButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveSheetButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.MoveSelectionButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator7 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.PrintButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.UtilitiesGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.LocalButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RbnTabH = New C1.Win.C1Ribbon.RibbonTab()
        Me.RxgGenH = New C1.Win.C1Ribbon.RibbonGroup()
        Me.HelpButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.ShortcutButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.SiteGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.WebsiteButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.UpdateButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.QueryButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.InfoGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.VersionButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.LicenseButton = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonTopToolBar2 = New C1.Win.C1Ribbon.RibbonTopToolBar()
        Me.PnlMid1 = New System.Windows.Forms.Panel()
        Me.ClockLabel = New System.Windows.Forms.Label()
        Me.SkyPictureBox = New System.Windows.Forms.PictureBox()
        Me.EventPicture = New System.Windows.Forms.PictureBox()
        Me.NavigationPanel = New System.Windows.Forms.Panel()
        Me.BtnNav8 = New System.Windows.Forms.Button()
        Me.BtnNav7 = New System.Windows.Forms.Button()
        Me.BtnNav6 = New System.Windows.Forms.Button()
        Me.BtnNav5 = New System.Windows.Forms.Button()
        Me.BtnNav4 = New System.Windows.Forms.Button()
        Me.LblNav1 = New System.Windows.Forms.Label()
        Me.BtnNav3 = New System.Windows.Forms.Button()
        Me.BtnNav2 = New System.Windows.Forms.Button()
        Me.BtnNav1 = New System.Windows.Forms.Button()
        Me.GroupLabel = New System.Windows.Forms.Label()
        Me.GroupPicture = New System.Windows.Forms.PictureBox()
        Me.StaStr1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LeftPanel = New System.Windows.Forms.Panel()
        Me.OfflinePicture = New System.Windows.Forms.PictureBox()
        Me.FreePicture = New System.Windows.Forms.PictureBox()
        Me.AahButton = New System.Windows.Forms.Button()
        Me.AahLabel = New System.Windows.Forms.Label()
        Me.AabButton = New System.Windows.Forms.Button()
        Me.AabLabel = New System.Windows.Forms.Label()
        Me.BtnAas1 = New System.Windows.Forms.Button()
        Me.AasLabel = New System.Windows.Forms.Label()
        Me.HiddenPanel = New System.Windows.Forms.Panel()
        Me.HeaderSpread = New FarPoint.Win.Spread.FpSpread()
        Me.XssHed1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.IdLabel = New System.Windows.Forms.Label()
        Me.Spreadsheet = New FarPoint.Win.Spread.FpSpread()
        Me.XssPrf1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Barcode = New C1.Win.BarCode.C1BarCode()
        Me.ClockTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.MainRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlMid1.SuspendLayout()
        CType(Me.SkyPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EventPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationPanel.SuspendLayout()
        CType(Me.GroupPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StaStr1.SuspendLayout()
        Me.LeftPanel.SuspendLayout()
        CType(Me.OfflinePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FreePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HiddenPanel.SuspendLayout()
        CType(Me.HeaderSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssHed1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spreadsheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XssPrf1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'MainRibbon
        Me.MainRibbon.AllowContextMenu = False
        Me.MainRibbon.ApplicationMenuHolder = Me.RibbonApplicationMenu2
        Me.MainRibbon.AutoSizeElement = C1.Framework.AutoSizeElement.Width
        Me.MainRibbon.BottomToolBarHolder = Me.RibbonBottomToolBar2
        Me.MainRibbon.ConfigToolBarHolder = Me.RibbonConfigToolBar2
        Me.MainRibbon.Location = New System.Drawing.Point(0, 0)
        Me.MainRibbon.Name = "XrbAaa1"
        Me.MainRibbon.QatHolder = Me.RibbonQat1
        Me.MainRibbon.Size = New System.Drawing.Size(1128, 155)
        Me.MainRibbon.Tabs.Add(Me.RbnTabA)
        Me.MainRibbon.Tabs.Add(Me.RbnTabB)
        Me.MainRibbon.Tabs.Add(Me.RbnTabF)
        Me.MainRibbon.Tabs.Add(Me.RbnTabM)
        Me.MainRibbon.Tabs.Add(Me.RbnTabD)
        Me.MainRibbon.Tabs.Add(Me.RbnTabR)
        Me.MainRibbon.Tabs.Add(Me.RbnTabS)
        Me.MainRibbon.Tabs.Add(Me.RbnTabH)
        Me.MainRibbon.TopToolBarHolder = Me.RibbonTopToolBar2
        Me.MainRibbon.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Blue
        'RibbonApplicationMenu2
        Me.RibbonApplicationMenu2.Name = "RibbonApplicationMenu2"
        Me.RibbonApplicationMenu2.Visible = False
        'RibbonBottomToolBar2
        Me.RibbonBottomToolBar2.Name = "RibbonBottomToolBar2"
        'RibbonConfigToolBar2
        Me.RibbonConfigToolBar2.Name = "RibbonConfigToolBar2"
        'RibbonQat1
        Me.RibbonQat1.ItemLinks.Add(Me.SaveButton2)
        Me.RibbonQat1.ItemLinks.Add(Me.PrintButton)
        Me.RibbonQat1.ItemLinks.Add(Me.ExportPdfButton)
        Me.RibbonQat1.ItemLinks.Add(Me.PrintPreviewButton)
        Me.RibbonQat1.Name = "RibbonQat1"
        'SaveButton2
        Me.SaveButton2.LargeImage = CType(resources.GetObject("RxbSveB.LargeImage"), System.Drawing.Image)
        Me.SaveButton2.Name = "RxbSveB"
        Me.SaveButton2.SmallImage = CType(resources.GetObject("RxbSveB.SmallImage"), System.Drawing.Image)
        Me.SaveButton2.SupportedGroupSizing = C1.Win.C1Ribbon.SupportedGroupSizing.SmallImageOnly
        Me.SaveButton2.Text = "保存"
        Me.SaveButton2.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        'PrintButton
        Me.PrintButton.LargeImage = CType(resources.GetObject("RxbPrnB.LargeImage"), System.Drawing.Image)
        Me.PrintButton.Name = "RxbPrnB"
        Me.PrintButton.SmallImage = CType(resources.GetObject("RxbPrnB.SmallImage"), System.Drawing.Image)
        Me.PrintButton.SupportedGroupSizing = C1.Win.C1Ribbon.SupportedGroupSizing.SmallImageOnly
        Me.PrintButton.Text = "印刷"
        Me.PrintButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        'ExportPdfButton
        Me.ExportPdfButton.Name = "RxbPdfB"
        Me.ExportPdfButton.SmallImage = CType(resources.GetObject("RxbPdfB.SmallImage"), System.Drawing.Image)
        Me.ExportPdfButton.Text = "PDF出力"
        Me.ExportPdfButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        'PrintPreviewButton
        Me.PrintPreviewButton.LargeImage = CType(resources.GetObject("RxbPrvB.LargeImage"), System.Drawing.Image)
        Me.PrintPreviewButton.Name = "RxbPrvB"
        Me.PrintPreviewButton.SmallImage = CType(resources.GetObject("RxbPrvB.SmallImage"), System.Drawing.Image)
        Me.PrintPreviewButton.SupportedGroupSizing = C1.Win.C1Ribbon.SupportedGroupSizing.SmallImageOnly
        Me.PrintPreviewButton.Text = "プレビュー"
        Me.PrintPreviewButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        'RbnTabA
        Me.RbnTabA.Groups.Add(Me.SelectionGroup)
        Me.RbnTabA.Groups.Add(Me.InputGroup)
        Me.RbnTabA.Name = "RbnTabA"
        Me.RbnTabA.Text = "画面"
        'SelectionGroup
        Me.SelectionGroup.Items.Add(Me.SaveAsButton)
        Me.SelectionGroup.Name = "RxgSelA"
        Me.SelectionGroup.Text = "選択"
        'SaveAsButton
        Me.SaveAsButton.LargeImage = CType(resources.GetObject("RxbAasA.LargeImage"), System.Drawing.Image)
        Me.SaveAsButton.Name = "RxbAasA"
        Me.SaveAsButton.SmallImage = CType(resources.GetObject("RxbAasA.SmallImage"), System.Drawing.Image)
        Me.SaveAsButton.Text = "一覧選択"
        Me.SaveAsButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'InputGroup
        Me.InputGroup.Items.Add(Me.OpenButton)
        Me.InputGroup.Items.Add(Me.SaveButton)
        Me.InputGroup.Name = "RxgInpA"
        Me.InputGroup.Text = "入力"
        'OpenButton
        Me.OpenButton.LargeImage = CType(resources.GetObject("RxbAabA.LargeImage"), System.Drawing.Image)
        Me.OpenButton.Name = "RxbAabA"
        Me.OpenButton.SmallImage = CType(resources.GetObject("RxbAabA.SmallImage"), System.Drawing.Image)
        Me.OpenButton.Text = "基本入力"
        Me.OpenButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'SaveButton
        Me.SaveButton.LargeImage = CType(resources.GetObject("RxbAahA.LargeImage"), System.Drawing.Image)
        Me.SaveButton.Name = "RxbAahA"
        Me.SaveButton.SmallImage = CType(resources.GetObject("RxbAahA.SmallImage"), System.Drawing.Image)
        Me.SaveButton.Text = "履歴入力"
        Me.SaveButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'RbnTabB
        Me.RbnTabB.Groups.Add(Me.FileGroup2)
        Me.RbnTabB.Groups.Add(Me.GroupingGroup)
        Me.RbnTabB.Groups.Add(Me.RxgRecB)
        Me.RbnTabB.Groups.Add(Me.TemplateGroup)
        Me.RbnTabB.Groups.Add(Me.DialogGroup)
        Me.RbnTabB.Groups.Add(Me.EditGroup)
        Me.RbnTabB.Groups.Add(Me.FindGroup)
        Me.RbnTabB.Name = "RbnTabB"
        Me.RbnTabB.Text = "ホーム"
        'FileGroup2
        Me.FileGroup2.Items.Add(Me.SaveButton2)
        Me.FileGroup2.Items.Add(Me.ExportPdfButton)
        Me.FileGroup2.Items.Add(Me.RibbonSeparator2)
        Me.FileGroup2.Items.Add(Me.PrintButton)
        Me.FileGroup2.Items.Add(Me.PrintPreviewButton)
        Me.FileGroup2.Name = "RxgFilB"
        Me.FileGroup2.Text = "ファイル"
        'RibbonSeparator2
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        'GroupingGroup
        Me.GroupingGroup.Items.Add(Me.GroupButton)
        Me.GroupingGroup.Name = "RxgGrpB"
        Me.GroupingGroup.Text = "グループ"
        'GroupButton
        Me.GroupButton.LargeImage = CType(resources.GetObject("RxbGrpB.LargeImage"), System.Drawing.Image)
        Me.GroupButton.Name = "RxbGrpB"
        Me.GroupButton.SmallImage = CType(resources.GetObject("RxbGrpB.SmallImage"), System.Drawing.Image)
        Me.GroupButton.SupportedGroupSizing = C1.Win.C1Ribbon.SupportedGroupSizing.SmallImageOnly
        Me.GroupButton.Text = "変更"
        Me.GroupButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'RxgRecB
        Me.RxgRecB.Items.Add(Me.NewButton)
        Me.RxgRecB.Items.Add(Me.FileCopyButton)
        Me.RxgRecB.Items.Add(Me.FileMoveButton)
        Me.RxgRecB.Items.Add(Me.FileDeleteButton)
        Me.RxgRecB.Items.Add(Me.FileComboBox)
        Me.RxgRecB.Name = "RxgRecB"
        Me.RxgRecB.Text = "データファイル"
        'NewButton
        Me.NewButton.LargeImage = CType(resources.GetObject("RxbNewB.LargeImage"), System.Drawing.Image)
        Me.NewButton.Name = "RxbNewB"
        Me.NewButton.SmallImage = CType(resources.GetObject("RxbNewB.SmallImage"), System.Drawing.Image)
        Me.NewButton.Text = "新規作成"
        Me.NewButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'FileCopyButton
        Me.FileCopyButton.Name = "RxbFcpB"
        Me.FileCopyButton.SmallImage = CType(resources.GetObject("RxbFcpB.SmallImage"), System.Drawing.Image)
        Me.FileCopyButton.Text = "ファイルコピー"
        'FileMoveButton
        Me.FileMoveButton.Name = "RxbFmvB"
        Me.FileMoveButton.SmallImage = CType(resources.GetObject("RxbFmvB.SmallImage"), System.Drawing.Image)
        Me.FileMoveButton.Text = "ファイル移動"
        'FileDeleteButton
        Me.FileDeleteButton.Name = "RxbFdlB"
        Me.FileDeleteButton.SmallImage = CType(resources.GetObject("RxbFdlB.SmallImage"), System.Drawing.Image)
        Me.FileDeleteButton.Text = "ファイル削除"
        'FileComboBox
        Me.FileComboBox.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.FileComboBox.Items.Add(Me.ConnectButton)
        Me.FileComboBox.Items.Add(Me.ExportCopyButton)
        Me.FileComboBox.Items.Add(Me.ExportMoveButton)
        Me.FileComboBox.Items.Add(Me.ExportDeleteButton)
        Me.FileComboBox.Label = "複数"
        Me.FileComboBox.Name = "RxcFlxB"
        Me.FileComboBox.TextAreaWidth = 100
        'ConnectButton
        Me.ConnectButton.Name = "RxbXnnB"
        Me.ConnectButton.Text = "－"
        'ExportCopyButton
        Me.ExportCopyButton.Name = "RxbXcpB"
        Me.ExportCopyButton.SmallImage = CType(resources.GetObject("RxbXcpB.SmallImage"), System.Drawing.Image)
        Me.ExportCopyButton.Text = "複数ファイルコピー"
        'ExportMoveButton
        Me.ExportMoveButton.Name = "RxbXmvB"
        Me.ExportMoveButton.SmallImage = CType(resources.GetObject("RxbXmvB.SmallImage"), System.Drawing.Image)
        Me.ExportMoveButton.Text = "複数ファイル移動"
        'ExportDeleteButton
        Me.ExportDeleteButton.Name = "RxbXdlB"
        Me.ExportDeleteButton.SmallImage = CType(resources.GetObject("RxbXdlB.SmallImage"), System.Drawing.Image)
        Me.ExportDeleteButton.Text = "複数ファイル削除"
        'TemplateGroup
        Me.TemplateGroup.Items.Add(Me.TemplateButton)
        Me.TemplateGroup.Items.Add(Me.SaveTemplateButton)
        Me.TemplateGroup.Name = "RxgTplB"
        Me.TemplateGroup.Text = "テンプレート"
        'TemplateButton
        Me.TemplateButton.Name = "RxbTpnB"
        Me.TemplateButton.SmallImage = CType(resources.GetObject("RxbTpnB.SmallImage"), System.Drawing.Image)
        Me.TemplateButton.Text = "新規"
        'SaveTemplateButton
        Me.SaveTemplateButton.Name = "RxbTpsB"
        Me.SaveTemplateButton.SmallImage = CType(resources.GetObject("RxbTpsB.SmallImage"), System.Drawing.Image)
        Me.SaveTemplateButton.Text = "保存"
        'DialogGroup
        Me.DialogGroup.Items.Add(Me.DesignButton)
        Me.DialogGroup.Items.Add(Me.IncreaseIndentButton)
        Me.DialogGroup.Items.Add(Me.DecreaseIndentButton)
        Me.DialogGroup.Name = "RxgDioB"
        Me.DialogGroup.Text = "入出力"
        'DesignButton
        Me.DesignButton.Name = "RxbDesB"
        Me.DesignButton.SmallImage = CType(resources.GetObject("RxbDesB.SmallImage"), System.Drawing.Image)
        Me.DesignButton.Text = "一覧選択エクスポート"
        'IncreaseIndentButton
        Me.IncreaseIndentButton.Name = "RxbDihB"
        Me.IncreaseIndentButton.SmallImage = CType(resources.GetObject("RxbDihB.SmallImage"), System.Drawing.Image)
        Me.IncreaseIndentButton.Text = "履歴入力インポート"
        'DecreaseIndentButton
        Me.DecreaseIndentButton.Name = "RxbDehB"
        Me.DecreaseIndentButton.SmallImage = CType(resources.GetObject("RxbDehB.SmallImage"), System.Drawing.Image)
        Me.DecreaseIndentButton.Text = "履歴入力エクスポート"
        'EditGroup
        Me.EditGroup.Items.Add(Me.CutButton)
        Me.EditGroup.Items.Add(Me.CopyButton)
        Me.EditGroup.Items.Add(Me.PasteButton)
        Me.EditGroup.Name = "RxgEdtB"
        Me.EditGroup.Text = "<編集>"
        'CutButton
        Me.CutButton.Name = "RxbCutB"
        Me.CutButton.SmallImage = CType(resources.GetObject("RxbCutB.SmallImage"), System.Drawing.Image)
        Me.CutButton.Text = "切り取り"
        'CopyButton
        Me.CopyButton.Name = "RxbCpyB"
        Me.CopyButton.SmallImage = CType(resources.GetObject("RxbCpyB.SmallImage"), System.Drawing.Image)
        Me.CopyButton.Text = "コピー"
        'PasteButton
        Me.PasteButton.Name = "RxbPstB"
        Me.PasteButton.SmallImage = CType(resources.GetObject("RxbPstB.SmallImage"), System.Drawing.Image)
        Me.PasteButton.Text = "貼り付け"
        'FindGroup
        Me.FindGroup.Items.Add(Me.FindButton)
        Me.FindGroup.Items.Add(Me.FindNextButton)
        Me.FindGroup.Name = "RxgFndB"
        Me.FindGroup.Text = "検索"
        'FindButton
        Me.FindButton.Name = "RxbFndB"
        Me.FindButton.SmallImage = CType(resources.GetObject("RxbFndB.SmallImage"), System.Drawing.Image)
        Me.FindButton.Text = "検索"
        'FindNextButton
        Me.FindNextButton.Name = "RxbFneB"
        Me.FindNextButton.SmallImage = CType(resources.GetObject("RxbFneB.SmallImage"), System.Drawing.Image)
        Me.FindNextButton.Text = "次を検索"
        'RbnTabF
        Me.RbnTabF.Groups.Add(Me.SearchGroup)
        Me.RbnTabF.Groups.Add(Me.FileGroup)
        Me.RbnTabF.Groups.Add(Me.ZipGroup)
        Me.RbnTabF.Groups.Add(Me.NetworkGroup)
        Me.RbnTabF.Name = "RbnTabF"
        Me.RbnTabF.Text = "機能"
        'SearchGroup
        Me.SearchGroup.Items.Add(Me.SearchButton)
        Me.SearchGroup.Name = "RxgSchF"
        Me.SearchGroup.Text = "条件検索"
        'SearchButton
        Me.SearchButton.LargeImage = CType(resources.GetObject("RxbSchF.LargeImage"), System.Drawing.Image)
        Me.SearchButton.Name = "RxbSchF"
        Me.SearchButton.SmallImage = CType(resources.GetObject("RxbSchF.SmallImage"), System.Drawing.Image)
        Me.SearchButton.Text = "条件検索"
        Me.SearchButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'FileGroup
        Me.FileGroup.Items.Add(Me.ChangeFileButton)
        Me.FileGroup.Name = "RxgAasF"
        Me.FileGroup.Text = "一覧選択"
        'ChangeFileButton
        Me.ChangeFileButton.Name = "RxbChgF"
        Me.ChangeFileButton.SmallImage = CType(resources.GetObject("RxbChgF.SmallImage"), System.Drawing.Image)
        Me.ChangeFileButton.Text = "一覧変更"
        Me.ChangeFileButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'ZipGroup
        Me.ZipGroup.Items.Add(Me.ZipAllButton)
        Me.ZipGroup.Items.Add(Me.ZipAddButton)
        Me.ZipGroup.Items.Add(Me.RibbonSeparator3)
        Me.ZipGroup.Items.Add(Me.FindButton2)
        Me.ZipGroup.Items.Add(Me.FindNextButton2)
        Me.ZipGroup.Name = "RxgZipF"
        Me.ZipGroup.Text = "郵便番号住所変換"
        'ZipAllButton
        Me.ZipAllButton.Name = "RxbZz1F"
        Me.ZipAllButton.SmallImage = CType(resources.GetObject("RxbZz1F.SmallImage"), System.Drawing.Image)
        Me.ZipAllButton.Text = "●郵便番号→住所変換"
        'ZipAddButton
        Me.ZipAddButton.Name = "RxbZa1F"
        Me.ZipAddButton.SmallImage = CType(resources.GetObject("RxbZa1F.SmallImage"), System.Drawing.Image)
        Me.ZipAddButton.Text = "●住所→郵便番号変換"
        'RibbonSeparator3
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        'FindButton2
        Me.FindButton2.Name = "RxbZz2F"
        Me.FindButton2.SmallImage = CType(resources.GetObject("RxbZz2F.SmallImage"), System.Drawing.Image)
        Me.FindButton2.Text = "○郵便番号→住所変換"
        'FindNextButton2
        Me.FindNextButton2.Name = "RxbZa2F"
        Me.FindNextButton2.SmallImage = CType(resources.GetObject("RxbZa2F.SmallImage"), System.Drawing.Image)
        Me.FindNextButton2.Text = "○住所→郵便番号変換"
        'NetworkGroup
        Me.NetworkGroup.Items.Add(Me.MailButton)
        Me.NetworkGroup.Items.Add(Me.MailExportButton)
        Me.NetworkGroup.Items.Add(Me.BrowseButton)
        Me.NetworkGroup.Items.Add(Me.ShareFileButton)
        Me.NetworkGroup.Name = "RxgNetF"
        Me.NetworkGroup.Text = "ネット"
        'MailButton
        Me.MailButton.Name = "RxbMalF"
        Me.MailButton.SmallImage = CType(resources.GetObject("RxbMalF.SmallImage"), System.Drawing.Image)
        Me.MailButton.Text = "メーラー起動"
        'MailExportButton
        Me.MailExportButton.Name = "RxbMlxF"
        Me.MailExportButton.SmallImage = CType(resources.GetObject("RxbMlxF.SmallImage"), System.Drawing.Image)
        Me.MailExportButton.Text = "独自メーラー"
        'BrowseButton
        Me.BrowseButton.Name = "RxbBrwF"
        Me.BrowseButton.SmallImage = CType(resources.GetObject("RxbBrwF.SmallImage"), System.Drawing.Image)
        Me.BrowseButton.Text = "ブラウザー起動"
        'ShareFileButton
        Me.ShareFileButton.Name = "RxbMlyF"
        Me.ShareFileButton.SmallImage = CType(resources.GetObject("RxbMlyF.SmallImage"), System.Drawing.Image)
        Me.ShareFileButton.Text = "一発メール"
        'RbnTabM
        Me.RbnTabM.Groups.Add(Me.MasterGroup)
        Me.RbnTabM.Groups.Add(Me.MediaGroup)
        Me.RbnTabM.Groups.Add(Me.FolderGroup)
        Me.RbnTabM.Groups.Add(Me.BackupGroup)
        Me.RbnTabM.Groups.Add(Me.ElementGroup)
        Me.RbnTabM.Name = "RbnTabM"
        Me.RbnTabM.Text = "管理"
        'MasterGroup
        Me.MasterGroup.Items.Add(Me.MiscButton)
        Me.MasterGroup.Items.Add(Me.MiscRestoreButton)
        Me.MasterGroup.Items.Add(Me.MiscSendButton)
        Me.MasterGroup.Name = "RxgMasM"
        Me.MasterGroup.Text = "マスター"
        'MiscButton
        Me.MiscButton.Name = "RxbMscM"
        Me.MiscButton.SmallImage = CType(resources.GetObject("RxbMscM.SmallImage"), System.Drawing.Image)
        Me.MiscButton.Text = "呼出"
        'MiscRestoreButton
        Me.MiscRestoreButton.Name = "RxbMsrM"
        Me.MiscRestoreButton.SmallImage = CType(resources.GetObject("RxbMsrM.SmallImage"), System.Drawing.Image)
        Me.MiscRestoreButton.Text = "登録"
        'MiscSendButton
        Me.MiscSendButton.Name = "RxbMseM"
        Me.MiscSendButton.SmallImage = CType(resources.GetObject("RxbMseM.SmallImage"), System.Drawing.Image)
        Me.MiscSendButton.Text = "編集"
        'MediaGroup
        Me.MediaGroup.Items.Add(Me.OpenMediaButton)
        Me.MediaGroup.Items.Add(Me.ExtractMediaButton)
        Me.MediaGroup.Items.Add(Me.RibbonSeparator5)
        Me.MediaGroup.Items.Add(Me.ExportImageButton)
        Me.MediaGroup.Items.Add(Me.ExportPdfButton2)
        Me.MediaGroup.Name = "RxgAabM"
        Me.MediaGroup.Text = "基本入力"
        'OpenMediaButton
        Me.OpenMediaButton.Name = "RxbOboM"
        Me.OpenMediaButton.SmallImage = CType(resources.GetObject("RxbOboM.SmallImage"), System.Drawing.Image)
        Me.OpenMediaButton.Text = "覚書入力"
        'ExtractMediaButton
        Me.ExtractMediaButton.Name = "RxbExtM"
        Me.ExtractMediaButton.SmallImage = CType(resources.GetObject("RxbExtM.SmallImage"), System.Drawing.Image)
        Me.ExtractMediaButton.Text = "拡張入力"
        'RibbonSeparator5
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        'ExportImageButton
        Me.ExportImageButton.Name = "RxbImgM"
        Me.ExportImageButton.SmallImage = CType(resources.GetObject("RxbImgM.SmallImage"), System.Drawing.Image)
        Me.ExportImageButton.Text = "画像管理"
        'ExportPdfButton2
        Me.ExportPdfButton2.Name = "RxbPdfM"
        Me.ExportPdfButton2.SmallImage = CType(resources.GetObject("RxbPdfM.SmallImage"), System.Drawing.Image)
        Me.ExportPdfButton2.Text = "PDF管理"
        'FolderGroup
        Me.FolderGroup.Items.Add(Me.AddFolderButton)
        Me.FolderGroup.Items.Add(Me.DeleteFolderButton)
        Me.FolderGroup.Name = "RxgFolM"
        Me.FolderGroup.Text = "フォルダーを開く"
        'AddFolderButton
        Me.AddFolderButton.Name = "RxbFolA"
        Me.AddFolderButton.SmallImage = CType(resources.GetObject("RxbFolA.SmallImage"), System.Drawing.Image)
        Me.AddFolderButton.Text = "『顧客番』ソフト"
        'DeleteFolderButton
        Me.DeleteFolderButton.Name = "RxbFolD"
        Me.DeleteFolderButton.SmallImage = CType(resources.GetObject("RxbFolD.SmallImage"), System.Drawing.Image)
        Me.DeleteFolderButton.Text = "『顧客番』データ"
        'BackupGroup
        Me.BackupGroup.Items.Add(Me.BackupButton)
        Me.BackupGroup.Name = "RxgEvrM"
        Me.BackupGroup.Text = "エバー製品"
        'BackupButton
        Me.BackupButton.LargeImage = CType(resources.GetObject("RxbEvrB.LargeImage"), System.Drawing.Image)
        Me.BackupButton.Name = "RxbEvrB"
        Me.BackupButton.SmallImage = CType(resources.GetObject("RxbEvrB.SmallImage"), System.Drawing.Image)
        Me.BackupButton.Text = "クラウドバックアップ"
        Me.BackupButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'ElementGroup
        Me.ElementGroup.Items.Add(Me.ElementButton)
        Me.ElementGroup.Name = "RxgEleM"
        Me.ElementGroup.Text = "電子帳簿保存管理"
        'ElementButton
        Me.ElementButton.LargeImage = CType(resources.GetObject("RxbEleM.LargeImage"), System.Drawing.Image)
        Me.ElementButton.Name = "RxbEleM"
        Me.ElementButton.SmallImage = CType(resources.GetObject("RxbEleM.SmallImage"), System.Drawing.Image)
        Me.ElementButton.Text = " 電子帳簿保存管理"
        Me.ElementButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'RbnTabD
        Me.RbnTabD.Groups.Add(Me.SortGroup)
        Me.RbnTabD.Groups.Add(Me.ToolsGroup)
        Me.RbnTabD.Groups.Add(Me.DataGroup)
        Me.RbnTabD.Groups.Add(Me.MoveGroup)
        Me.RbnTabD.Name = "RbnTabD"
        Me.RbnTabD.Text = "表示"
        'SortGroup
        Me.SortGroup.Items.Add(Me.SortButton)
        Me.SortGroup.Name = "RxgSrtD"
        Me.SortGroup.Text = "並べ替え"
        'SortButton
        Me.SortButton.LargeImage = CType(resources.GetObject("RxbSrtD.LargeImage"), System.Drawing.Image)
        Me.SortButton.Name = "RxbSrtD"
        Me.SortButton.SmallImage = CType(resources.GetObject("RxbSrtD.SmallImage"), System.Drawing.Image)
        Me.SortButton.Text = "並べ替え"
        Me.SortButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'ToolsGroup
        Me.ToolsGroup.Items.Add(Me.UngroupButton)
        Me.ToolsGroup.Items.Add(Me.SkipButton)
        Me.ToolsGroup.Items.Add(Me.SkipSecondButton)
        Me.ToolsGroup.Name = "RxgTolD"
        Me.ToolsGroup.Text = "ツール"
        'UngroupButton
        Me.UngroupButton.Name = "RxbGrpD"
        Me.UngroupButton.SmallImage = CType(resources.GetObject("RxbGrpD.SmallImage"), System.Drawing.Image)
        Me.UngroupButton.Text = "グループ情報"
        'SkipButton
        Me.SkipButton.Name = "RxbSk1D"
        Me.SkipButton.SmallImage = CType(resources.GetObject("RxbSk1D.SmallImage"), System.Drawing.Image)
        Me.SkipButton.Text = "事前お知らせ"
        'SkipSecondButton
        Me.SkipSecondButton.Name = "RxbSk2D"
        Me.SkipSecondButton.SmallImage = CType(resources.GetObject("RxbSk2D.SmallImage"), System.Drawing.Image)
        Me.SkipSecondButton.Text = "事後お知らせ"
        'DataGroup
        Me.DataGroup.Items.Add(Me.ImportSheetButton)
        Me.DataGroup.Items.Add(Me.ImportCsvButton)
        Me.DataGroup.Items.Add(Me.ImportDataButton)
        Me.DataGroup.Items.Add(Me.RibbonSeparator4)
        Me.DataGroup.Items.Add(Me.RxbMapD)
        Me.DataGroup.Items.Add(Me.BarcodeDataButton)
        Me.DataGroup.Name = "RxgAabD"
        Me.DataGroup.Text = "基本入力"
        'ImportSheetButton
        Me.ImportSheetButton.Name = "RxbImsD"
        Me.ImportSheetButton.SmallImage = CType(resources.GetObject("RxbImsD.SmallImage"), System.Drawing.Image)
        Me.ImportSheetButton.Text = "画像設定"
        'ImportCsvButton
        Me.ImportCsvButton.Name = "RxbImcD"
        Me.ImportCsvButton.SmallImage = CType(resources.GetObject("RxbImcD.SmallImage"), System.Drawing.Image)
        Me.ImportCsvButton.Text = "画像消去"
        'ImportDataButton
        Me.ImportDataButton.Name = "RxbImdD"
        Me.ImportDataButton.SmallImage = CType(resources.GetObject("RxbImdD.SmallImage"), System.Drawing.Image)
        Me.ImportDataButton.Text = "画像表示"
        'RibbonSeparator4
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        'RxbMapD
        Me.RxbMapD.Name = "RxbMapD"
        Me.RxbMapD.SmallImage = CType(resources.GetObject("RxbMapD.SmallImage"), System.Drawing.Image)
        Me.RxbMapD.Text = "地図表示"
        'BarcodeDataButton
        Me.BarcodeDataButton.Name = "RxbBcdD"
        Me.BarcodeDataButton.SmallImage = CType(resources.GetObject("RxbBcdD.SmallImage"), System.Drawing.Image)
        Me.BarcodeDataButton.Text = "バーコード表示"
        'MoveGroup
        Me.MoveGroup.Items.Add(Me.MoveButton3)
        Me.MoveGroup.Items.Add(Me.MoveButton2)
        Me.MoveGroup.Items.Add(Me.MoveButton1)
        Me.MoveGroup.Items.Add(Me.MoveButton4)
        Me.MoveGroup.Items.Add(Me.MoveButton5)
        Me.MoveGroup.Items.Add(Me.MoveButton6)
        Me.MoveGroup.Name = "RxgMveD"
        Me.MoveGroup.Text = "移動"
        'MoveButton3
        Me.MoveButton3.Name = "RxbMv3D"
        Me.MoveButton3.SmallImage = CType(resources.GetObject("RxbMv3D.SmallImage"), System.Drawing.Image)
        Me.MoveButton3.Text = "前のデータ"
        'MoveButton2
        Me.MoveButton2.Name = "RxbMv2D"
        Me.MoveButton2.SmallImage = CType(resources.GetObject("RxbMv2D.SmallImage"), System.Drawing.Image)
        Me.MoveButton2.Text = "前にジャンプ"
        'MoveButton1
        Me.MoveButton1.Name = "RxbMv1D"
        Me.MoveButton1.SmallImage = CType(resources.GetObject("RxbMv1D.SmallImage"), System.Drawing.Image)
        Me.MoveButton1.Text = "最初のデータ"
        'MoveButton4
        Me.MoveButton4.Name = "RxbMv4D"
        Me.MoveButton4.SmallImage = CType(resources.GetObject("RxbMv4D.SmallImage"), System.Drawing.Image)
        Me.MoveButton4.Text = "後のデータ"
        'MoveButton5
        Me.MoveButton5.Name = "RxbMv5D"
        Me.MoveButton5.SmallImage = CType(resources.GetObject("RxbMv5D.SmallImage"), System.Drawing.Image)
        Me.MoveButton5.Text = "後にジャンプ"
        'MoveButton6
        Me.MoveButton6.Name = "RxbMv6D"
        Me.MoveButton6.SmallImage = CType(resources.GetObject("RxbMv6D.SmallImage"), System.Drawing.Image)
        Me.MoveButton6.Text = "最後のデータ"
        'RbnTabR
        Me.RbnTabR.Groups.Add(Me.EditGroup2)
        Me.RbnTabR.Groups.Add(Me.MoveGroup2)
        Me.RbnTabR.Name = "RbnTabR"
        Me.RbnTabR.Text = "行編集"
        'EditGroup2
        Me.EditGroup2.Items.Add(Me.InsertButton)
        Me.EditGroup2.Items.Add(Me.CutButton2)
        Me.EditGroup2.Items.Add(Me.CopyButton2)
        Me.EditGroup2.Items.Add(Me.MoveUpButton)
        Me.EditGroup2.Items.Add(Me.MoveDownButton)
        Me.EditGroup2.Items.Add(Me.PasteButton2)
        Me.EditGroup2.Items.Add(Me.DeleteButton)
        Me.EditGroup2.Name = "RxgEdtR"
        Me.EditGroup2.Text = "行編集"
        'InsertButton
        Me.InsertButton.Name = "RxbInoR1"
        Me.InsertButton.SmallImage = CType(resources.GetObject("RxbInoR1.SmallImage"), System.Drawing.Image)
        Me.InsertButton.Text = "行挿入"
        Me.InsertButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        'CutButton2
        Me.CutButton2.Name = "RxbCutR"
        Me.CutButton2.SmallImage = CType(resources.GetObject("RxbCutR.SmallImage"), System.Drawing.Image)
        Me.CutButton2.Text = "行切り取り"
        'CopyButton2
        Me.CopyButton2.Name = "RxbCpyR"
        Me.CopyButton2.SmallImage = CType(resources.GetObject("RxbCpyR.SmallImage"), System.Drawing.Image)
        Me.CopyButton2.Text = "行コピー"
        'MoveUpButton
        Me.MoveUpButton.Name = "RxbUppR"
        Me.MoveUpButton.SmallImage = CType(resources.GetObject("RxbUppR.SmallImage"), System.Drawing.Image)
        Me.MoveUpButton.Text = "行上移動"
        'MoveDownButton
        Me.MoveDownButton.Name = "RxbDwnR"
        Me.MoveDownButton.SmallImage = CType(resources.GetObject("RxbDwnR.SmallImage"), System.Drawing.Image)
        Me.MoveDownButton.Text = "行下移動"
        'PasteButton2
        Me.PasteButton2.Name = "RxbPstR"
        Me.PasteButton2.SmallImage = CType(resources.GetObject("RxbPstR.SmallImage"), System.Drawing.Image)
        Me.PasteButton2.Text = "行貼り付け"
        'DeleteButton
        Me.DeleteButton.Name = "RxbDelR"
        Me.DeleteButton.SmallImage = CType(resources.GetObject("RxbDelR.SmallImage"), System.Drawing.Image)
        Me.DeleteButton.Text = "行削除"
        'MoveGroup2
        Me.MoveGroup2.Items.Add(Me.ReleaseButton)
        Me.MoveGroup2.Name = "RxgMveR"
        Me.MoveGroup2.Text = "移動"
        'ReleaseButton
        Me.ReleaseButton.Name = "RxbRlsR"
        Me.ReleaseButton.SmallImage = CType(resources.GetObject("RxbRlsR.SmallImage"), System.Drawing.Image)
        Me.ReleaseButton.Text = "最後の次行"
        'RbnTabS
        Me.RbnTabS.Groups.Add(Me.RxgGenS)
        Me.RbnTabS.Groups.Add(Me.UtilitiesGroup)
        Me.RbnTabS.Name = "RbnTabS"
        Me.RbnTabS.Text = "設定"
        'RxgGenS
        Me.RxgGenS.Items.Add(Me.InitializeButton)
        Me.RxgGenS.Items.Add(Me.PresetsButton)
        Me.RxgGenS.Items.Add(Me.RibbonSeparator6)
        Me.RxgGenS.Items.Add(Me.HeaderSettingsButton)
        Me.RxgGenS.Items.Add(Me.MoveSheetButton)
        Me.RxgGenS.Items.Add(Me.MoveSelectionButton)
        Me.RxgGenS.Items.Add(Me.RibbonSeparator7)
        Me.RxgGenS.Items.Add(Me.PrintButton2)
        Me.RxgGenS.Name = "RxgGenS"
        Me.RxgGenS.Text = "一般"
        'InitializeButton
        Me.InitializeButton.Name = "RxbIniS"
        Me.InitializeButton.SmallImage = CType(resources.GetObject("RxbIniS.SmallImage"), System.Drawing.Image)
        Me.InitializeButton.Text = "初期値設定"
        'PresetsButton
        Me.PresetsButton.Name = "RxbPrsS"
        Me.PresetsButton.SmallImage = CType(resources.GetObject("RxbPrsS.SmallImage"), System.Drawing.Image)
        Me.PresetsButton.Text = "印刷値設定"
        'RibbonSeparator6
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        'HeaderSettingsButton
        Me.HeaderSettingsButton.Name = "RxbHedS"
        Me.HeaderSettingsButton.SmallImage = CType(resources.GetObject("RxbHedS.SmallImage"), System.Drawing.Image)
        Me.HeaderSettingsButton.Text = "項目設定"
        'MoveSheetButton
        Me.MoveSheetButton.Name = "RxbMvhS"
        Me.MoveSheetButton.SmallImage = CType(resources.GetObject("RxbMvhS.SmallImage"), System.Drawing.Image)
        Me.MoveSheetButton.Text = "項目移動"
        'MoveSelectionButton
        Me.MoveSelectionButton.Name = "RxbMvmS"
        Me.MoveSelectionButton.SmallImage = CType(resources.GetObject("RxbMvmS.SmallImage"), System.Drawing.Image)
        Me.MoveSelectionButton.Text = "マスター移動"
        'RibbonSeparator7
        Me.RibbonSeparator7.Name = "RibbonSeparator7"
        'PrintButton2
        Me.PrintButton2.LargeImage = CType(resources.GetObject("RxbTlnS.LargeImage"), System.Drawing.Image)
        Me.PrintButton2.Name = "RxbTlnS"
        Me.PrintButton2.SmallImage = CType(resources.GetObject("RxbTlnS.SmallImage"), System.Drawing.Image)
        Me.PrintButton2.Text = "電話番号数値化"
        Me.PrintButton2.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        'UtilitiesGroup
        Me.UtilitiesGroup.Items.Add(Me.LocalButton)
        Me.UtilitiesGroup.Name = "RxgUtlS"
        Me.UtilitiesGroup.Text = "ユーティリティ"
        'LocalButton
        Me.LocalButton.Name = "RxbLclS"
        Me.LocalButton.SmallImage = CType(resources.GetObject("RxbLclS.SmallImage"), System.Drawing.Image)
        Me.LocalButton.Text = "ローカルクリア"
        'RbnTabH
        Me.RbnTabH.Groups.Add(Me.RxgGenH)
        Me.RbnTabH.Groups.Add(Me.SiteGroup)
        Me.RbnTabH.Groups.Add(Me.InfoGroup)
        Me.RbnTabH.Name = "RbnTabH"
        Me.RbnTabH.Text = "ヘルプ"
        'RxgGenH
        Me.RxgGenH.Items.Add(Me.HelpButton)
        Me.RxgGenH.Items.Add(Me.ShortcutButton)
        Me.RxgGenH.Name = "RxgGenH"
        Me.RxgGenH.Text = "一般"
        'HelpButton
        Me.HelpButton.Name = "RxbHlpH"
        Me.HelpButton.SmallImage = CType(resources.GetObject("RxbHlpH.SmallImage"), System.Drawing.Image)
        Me.HelpButton.Text = "製品ヘルプ"
        'ShortcutButton
        Me.ShortcutButton.Name = "RxbShtH"
        Me.ShortcutButton.SmallImage = CType(resources.GetObject("RxbShtH.SmallImage"), System.Drawing.Image)
        Me.ShortcutButton.Text = "ショートカットキーガイド"
        'SiteGroup
        Me.SiteGroup.Items.Add(Me.WebsiteButton)
        Me.SiteGroup.Items.Add(Me.UpdateButton)
        Me.SiteGroup.Items.Add(Me.QueryButton)
        Me.SiteGroup.Name = "RxgSitH"
        Me.SiteGroup.Text = "サイト表示"
        'WebsiteButton
        Me.WebsiteButton.Name = "RxbWslH"
        Me.WebsiteButton.SmallImage = CType(resources.GetObject("RxbWslH.SmallImage"), System.Drawing.Image)
        Me.WebsiteButton.Text = "サンプル工房"
        'UpdateButton
        Me.UpdateButton.Name = "RxbUpdH"
        Me.UpdateButton.SmallImage = CType(resources.GetObject("RxbUpdH.SmallImage"), System.Drawing.Image)
        Me.UpdateButton.Text = "修正版／最新版情報"
        'QueryButton
        Me.QueryButton.Name = "RxbQueH"
        Me.QueryButton.SmallImage = CType(resources.GetObject("RxbQueH.SmallImage"), System.Drawing.Image)
        Me.QueryButton.Text = "ユーザーお問い合わせ"
        'InfoGroup
        Me.InfoGroup.Items.Add(Me.VersionButton)
        Me.InfoGroup.Items.Add(Me.LicenseButton)
        Me.InfoGroup.Name = "RxgInfH"
        Me.InfoGroup.Text = "情報表示"
        'VersionButton
        Me.VersionButton.Name = "RxbVerH"
        Me.VersionButton.SmallImage = CType(resources.GetObject("RxbVerH.SmallImage"), System.Drawing.Image)
        Me.VersionButton.Text = "バージョン情報"
        'LicenseButton
        Me.LicenseButton.Name = "RxbLicH"
        Me.LicenseButton.SmallImage = CType(resources.GetObject("RxbLicH.SmallImage"), System.Drawing.Image)
        Me.LicenseButton.Text = "ライセンス情報"
        'RibbonTopToolBar2
        Me.RibbonTopToolBar2.Name = "RibbonTopToolBar2"
        'PnlMid1
        Me.PnlMid1.Controls.Add(Me.ClockLabel)
        Me.PnlMid1.Controls.Add(Me.SkyPictureBox)
        Me.PnlMid1.Controls.Add(Me.EventPicture)
        Me.PnlMid1.Controls.Add(Me.NavigationPanel)
        Me.PnlMid1.Controls.Add(Me.GroupLabel)
        Me.PnlMid1.Controls.Add(Me.GroupPicture)
        Me.PnlMid1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlMid1.Location = New System.Drawing.Point(0, 155)
        Me.PnlMid1.Name = "PnlMid1"
        Me.PnlMid1.Size = New System.Drawing.Size(1128, 40)
        Me.PnlMid1.TabIndex = 8
        'ClockLabel
        Me.ClockLabel.BackColor = System.Drawing.Color.Red
        Me.ClockLabel.ForeColor = System.Drawing.Color.LightYellow
        Me.ClockLabel.Location = New System.Drawing.Point(825, 8)
        Me.ClockLabel.Name = "LblMnt1"
        Me.ClockLabel.Padding = New System.Windows.Forms.Padding(2)
        Me.ClockLabel.Size = New System.Drawing.Size(126, 24)
        Me.ClockLabel.TabIndex = 325
        Me.ClockLabel.Text = "弊社サーバーメンテ中"
        Me.ClockLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ClockLabel.Visible = False
        'SkyPictureBox
        Me.SkyPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SkyPictureBox.Image = CType(resources.GetObject("PicSky1.Image"), System.Drawing.Image)
        Me.SkyPictureBox.Location = New System.Drawing.Point(790, 2)
        Me.SkyPictureBox.Name = "PicSky1"
        Me.SkyPictureBox.Size = New System.Drawing.Size(36, 36)
        Me.SkyPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.SkyPictureBox.TabIndex = 118
        Me.SkyPictureBox.TabStop = False
        Me.SkyPictureBox.Visible = False
        'EventPicture
        Me.EventPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.EventPicture.Image = CType(resources.GetObject("PicEvr1.Image"), System.Drawing.Image)
        Me.EventPicture.Location = New System.Drawing.Point(764, 2)
        Me.EventPicture.Name = "PicEvr1"
        Me.EventPicture.Size = New System.Drawing.Size(36, 36)
        Me.EventPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.EventPicture.TabIndex = 117
        Me.EventPicture.TabStop = False
        Me.EventPicture.Visible = False
        'NavigationPanel
        Me.NavigationPanel.Controls.Add(Me.BtnNav8)
        Me.NavigationPanel.Controls.Add(Me.BtnNav7)
        Me.NavigationPanel.Controls.Add(Me.BtnNav6)
        Me.NavigationPanel.Controls.Add(Me.BtnNav5)
        Me.NavigationPanel.Controls.Add(Me.BtnNav4)
        Me.NavigationPanel.Controls.Add(Me.LblNav1)
        Me.NavigationPanel.Controls.Add(Me.BtnNav3)
        Me.NavigationPanel.Controls.Add(Me.BtnNav2)
        Me.NavigationPanel.Controls.Add(Me.BtnNav1)
        Me.NavigationPanel.Location = New System.Drawing.Point(480, 0)
        Me.NavigationPanel.Name = "PnlNav1"
        Me.NavigationPanel.Size = New System.Drawing.Size(281, 40)
        Me.NavigationPanel.TabIndex = 5
        'BtnNav8
        Me.BtnNav8.Image = CType(resources.GetObject("BtnNav8.Image"), System.Drawing.Image)
        Me.BtnNav8.Location = New System.Drawing.Point(304, 8)
        Me.BtnNav8.Name = "BtnNav8"
        Me.BtnNav8.Size = New System.Drawing.Size(24, 24)
        Me.BtnNav8.TabIndex = 8
        Me.BtnNav8.TabStop = False
        Me.BtnNav8.UseVisualStyleBackColor = True
        Me.BtnNav8.Visible = False
        'BtnNav7
        Me.BtnNav7.Image = CType(resources.GetObject("BtnNav7.Image"), System.Drawing.Image)
        Me.BtnNav7.Location = New System.Drawing.Point(280, 8)
        Me.BtnNav7.Name = "BtnNav7"
        Me.BtnNav7.Size = New System.Drawing.Size(24, 24)
        Me.BtnNav7.TabIndex = 7
        Me.BtnNav7.TabStop = False
        Me.BtnNav7.UseVisualStyleBackColor = True
        Me.BtnNav7.Visible = False
        'BtnNav6
        Me.BtnNav6.Image = CType(resources.GetObject("BtnNav6.Image"), System.Drawing.Image)
        Me.BtnNav6.Location = New System.Drawing.Point(248, 8)
        Me.BtnNav6.Name = "BtnNav6"
        Me.BtnNav6.Size = New System.Drawing.Size(24, 24)
        Me.BtnNav6.TabIndex = 6
        Me.BtnNav6.TabStop = False
        Me.BtnNav6.UseVisualStyleBackColor = True
        'BtnNav5
        Me.BtnNav5.Image = CType(resources.GetObject("BtnNav5.Image"), System.Drawing.Image)
        Me.BtnNav5.Location = New System.Drawing.Point(224, 8)
        Me.BtnNav5.Name = "BtnNav5"
        Me.BtnNav5.Size = New System.Drawing.Size(24, 24)
        Me.BtnNav5.TabIndex = 5
        Me.BtnNav5.TabStop = False
        Me.BtnNav5.UseVisualStyleBackColor = True
        'BtnNav4
        Me.BtnNav4.Image = CType(resources.GetObject("BtnNav4.Image"), System.Drawing.Image)
        Me.BtnNav4.Location = New System.Drawing.Point(200, 8)
        Me.BtnNav4.Name = "BtnNav4"
        Me.BtnNav4.Size = New System.Drawing.Size(24, 24)
        Me.BtnNav4.TabIndex = 4
        Me.BtnNav4.TabStop = False
        Me.BtnNav4.UseVisualStyleBackColor = True
        'LblNav1
        Me.LblNav1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.LblNav1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblNav1.ForeColor = System.Drawing.Color.Black
        Me.LblNav1.Location = New System.Drawing.Point(80, 8)
        Me.LblNav1.Name = "LblNav1"
        Me.LblNav1.Size = New System.Drawing.Size(120, 24)
        Me.LblNav1.TabIndex = 3
        Me.LblNav1.Text = "0123,456/0123,456"
        Me.LblNav1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'BtnNav3
        Me.BtnNav3.Image = CType(resources.GetObject("BtnNav3.Image"), System.Drawing.Image)
        Me.BtnNav3.Location = New System.Drawing.Point(56, 8)
        Me.BtnNav3.Name = "BtnNav3"
        Me.BtnNav3.Size = New System.Drawing.Size(24, 24)
        Me.BtnNav3.TabIndex = 2
        Me.BtnNav3.TabStop = False
        Me.BtnNav3.UseVisualStyleBackColor = True
        'BtnNav2
        Me.BtnNav2.Image = CType(resources.GetObject("BtnNav2.Image"), System.Drawing.Image)
        Me.BtnNav2.Location = New System.Drawing.Point(32, 8)
        Me.BtnNav2.Name = "BtnNav2"
        Me.BtnNav2.Size = New System.Drawing.Size(24, 24)
        Me.BtnNav2.TabIndex = 1
        Me.BtnNav2.TabStop = False
        Me.BtnNav2.UseVisualStyleBackColor = True
        'BtnNav1
        Me.BtnNav1.Image = CType(resources.GetObject("BtnNav1.Image"), System.Drawing.Image)
        Me.BtnNav1.Location = New System.Drawing.Point(8, 8)
        Me.BtnNav1.Name = "BtnNav1"
        Me.BtnNav1.Size = New System.Drawing.Size(24, 24)
        Me.BtnNav1.TabIndex = 0
        Me.BtnNav1.TabStop = False
        Me.BtnNav1.UseVisualStyleBackColor = True
        'GroupLabel
        Me.GroupLabel.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.GroupLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GroupLabel.ForeColor = System.Drawing.Color.Black
        Me.GroupLabel.Location = New System.Drawing.Point(40, 8)
        Me.GroupLabel.Name = "LblGrp1"
        Me.GroupLabel.Size = New System.Drawing.Size(440, 24)
        Me.GroupLabel.TabIndex = 4
        Me.GroupLabel.Text = "＜前回終了時のグループ＞"
        Me.GroupLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'GroupPicture
        Me.GroupPicture.Image = CType(resources.GetObject("PicGrp1.Image"), System.Drawing.Image)
        Me.GroupPicture.Location = New System.Drawing.Point(8, 4)
        Me.GroupPicture.Name = "PicGrp1"
        Me.GroupPicture.Size = New System.Drawing.Size(32, 32)
        Me.GroupPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.GroupPicture.TabIndex = 3
        Me.GroupPicture.TabStop = False
        'StaStr1
        Me.StaStr1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.StaStr1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StaStr1.Location = New System.Drawing.Point(0, 820)
        Me.StaStr1.Name = "StaStr1"
        Me.StaStr1.Size = New System.Drawing.Size(1128, 25)
        Me.StaStr1.SizingGrip = False
        Me.StaStr1.TabIndex = 10
        'StatusLabel
        Me.StatusLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StaLbl1"
        Me.StatusLabel.Size = New System.Drawing.Size(22, 20)
        Me.StatusLabel.Text = "　"
        'LeftPanel
        Me.LeftPanel.Controls.Add(Me.OfflinePicture)
        Me.LeftPanel.Controls.Add(Me.FreePicture)
        Me.LeftPanel.Controls.Add(Me.AahButton)
        Me.LeftPanel.Controls.Add(Me.AahLabel)
        Me.LeftPanel.Controls.Add(Me.AabButton)
        Me.LeftPanel.Controls.Add(Me.AabLabel)
        Me.LeftPanel.Controls.Add(Me.BtnAas1)
        Me.LeftPanel.Controls.Add(Me.AasLabel)
        Me.LeftPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftPanel.Location = New System.Drawing.Point(0, 195)
        Me.LeftPanel.Name = "PnlLft1"
        Me.LeftPanel.Size = New System.Drawing.Size(80, 625)
        Me.LeftPanel.TabIndex = 11
        'OfflinePicture
        Me.OfflinePicture.Image = CType(resources.GetObject("PicOfl1.Image"), System.Drawing.Image)
        Me.OfflinePicture.Location = New System.Drawing.Point(31, 232)
        Me.OfflinePicture.Name = "PicOfl1"
        Me.OfflinePicture.Size = New System.Drawing.Size(60, 24)
        Me.OfflinePicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.OfflinePicture.TabIndex = 84
        Me.OfflinePicture.TabStop = False
        Me.OfflinePicture.Visible = False
        'FreePicture
        Me.FreePicture.Image = CType(resources.GetObject("PicFre1.Image"), System.Drawing.Image)
        Me.FreePicture.Location = New System.Drawing.Point(8, 232)
        Me.FreePicture.Name = "PicFre1"
        Me.FreePicture.Size = New System.Drawing.Size(60, 24)
        Me.FreePicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.FreePicture.TabIndex = 83
        Me.FreePicture.TabStop = False
        Me.FreePicture.Visible = False
        'AahButton
        Me.AahButton.Image = CType(resources.GetObject("BtnAah1.Image"), System.Drawing.Image)
        Me.AahButton.Location = New System.Drawing.Point(8, 168)
        Me.AahButton.Name = "BtnAah1"
        Me.AahButton.Size = New System.Drawing.Size(64, 48)
        Me.AahButton.TabIndex = 25
        Me.AahButton.TabStop = False
        Me.AahButton.UseVisualStyleBackColor = True
        'AahLabel
        Me.AahLabel.BackColor = System.Drawing.Color.OliveDrab
        Me.AahLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AahLabel.Location = New System.Drawing.Point(8, 152)
        Me.AahLabel.Name = "LblAah1"
        Me.AahLabel.Size = New System.Drawing.Size(64, 16)
        Me.AahLabel.TabIndex = 24
        Me.AahLabel.Text = "履歴入力"
        Me.AahLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'AabButton
        Me.AabButton.Image = CType(resources.GetObject("BtnAab1.Image"), System.Drawing.Image)
        Me.AabButton.Location = New System.Drawing.Point(8, 96)
        Me.AabButton.Name = "BtnAab1"
        Me.AabButton.Size = New System.Drawing.Size(64, 48)
        Me.AabButton.TabIndex = 23
        Me.AabButton.TabStop = False
        Me.AabButton.UseVisualStyleBackColor = True
        'AabLabel
        Me.AabLabel.BackColor = System.Drawing.Color.OliveDrab
        Me.AabLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AabLabel.Location = New System.Drawing.Point(8, 80)
        Me.AabLabel.Name = "LblAab1"
        Me.AabLabel.Size = New System.Drawing.Size(64, 16)
        Me.AabLabel.TabIndex = 22
        Me.AabLabel.Text = "基本入力"
        Me.AabLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'BtnAas1
        Me.BtnAas1.Image = CType(resources.GetObject("BtnAas1.Image"), System.Drawing.Image)
        Me.BtnAas1.Location = New System.Drawing.Point(8, 24)
        Me.BtnAas1.Name = "BtnAas1"
        Me.BtnAas1.Size = New System.Drawing.Size(64, 48)
        Me.BtnAas1.TabIndex = 21
        Me.BtnAas1.TabStop = False
        Me.BtnAas1.UseVisualStyleBackColor = True
        'AasLabel
        Me.AasLabel.BackColor = System.Drawing.Color.OliveDrab
        Me.AasLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AasLabel.Location = New System.Drawing.Point(8, 8)
        Me.AasLabel.Name = "LblAas1"
        Me.AasLabel.Size = New System.Drawing.Size(64, 16)
        Me.AasLabel.TabIndex = 20
        Me.AasLabel.Text = "一覧選択"
        Me.AasLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'HiddenPanel
        Me.HiddenPanel.BackColor = System.Drawing.Color.Gray
        Me.HiddenPanel.Controls.Add(Me.HeaderSpread)
        Me.HiddenPanel.Controls.Add(Me.IdLabel)
        Me.HiddenPanel.Controls.Add(Me.Spreadsheet)
        Me.HiddenPanel.Controls.Add(Me.Barcode)
        Me.HiddenPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.HiddenPanel.Location = New System.Drawing.Point(915, 195)
        Me.HiddenPanel.Name = "PnlHid1"
        Me.HiddenPanel.Size = New System.Drawing.Size(213, 625)
        Me.HiddenPanel.TabIndex = 14
        Me.HiddenPanel.Visible = False
        'HeaderSpread
        Me.HeaderSpread.AccessibleDescription = "XssAax1, Sheet1, Row 0, Column 0, 文" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "字"
        Me.HeaderSpread.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HeaderSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.HeaderSpread.Location = New System.Drawing.Point(6, 300)
        Me.HeaderSpread.Name = "XssHed1"
        Me.HeaderSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssHed1_Sheet1})
        Me.HeaderSpread.Size = New System.Drawing.Size(198, 110)
        Me.HeaderSpread.TabIndex = 100
        Me.HeaderSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        'XssHed1_Sheet1
        Me.XssHed1_Sheet1.Reset()
        Me.XssHed1_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.XssHed1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssHed1_Sheet1.ColumnCount = 11
        Me.XssHed1_Sheet1.RowCount = 36
        TextCellType41.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(0, 0).CellType = TextCellType41
        Me.XssHed1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(0, 0).RowSpan = 36
        Me.XssHed1_Sheet1.Cells.Get(0, 0).Value = "文" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "字"
        Me.XssHed1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType42.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(0, 5).CellType = TextCellType42
        Me.XssHed1_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(0, 5).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(0, 5).RowSpan = 12
        Me.XssHed1_Sheet1.Cells.Get(0, 5).Value = "日" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "付"
        Me.XssHed1_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(0, 9).CanFocus = False
        Me.XssHed1_Sheet1.Cells.Get(0, 9).CellType = GeneralCellType1
        Me.XssHed1_Sheet1.Cells.Get(0, 9).ColumnSpan = 2
        Me.XssHed1_Sheet1.Cells.Get(0, 9).RowSpan = 12
        Me.XssHed1_Sheet1.Cells.Get(0, 10).CellType = GeneralCellType2
        Me.XssHed1_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(1, 9).CellType = GeneralCellType3
        Me.XssHed1_Sheet1.Cells.Get(1, 10).CellType = GeneralCellType4
        Me.XssHed1_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(2, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(2, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(2, 9).CellType = GeneralCellType5
        Me.XssHed1_Sheet1.Cells.Get(2, 10).CellType = GeneralCellType6
        Me.XssHed1_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(3, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(3, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(3, 9).CellType = GeneralCellType7
        Me.XssHed1_Sheet1.Cells.Get(3, 10).CellType = GeneralCellType8
        Me.XssHed1_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(4, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(4, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(4, 9).CellType = GeneralCellType9
        Me.XssHed1_Sheet1.Cells.Get(4, 10).CellType = GeneralCellType10
        Me.XssHed1_Sheet1.Cells.Get(5, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(5, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(5, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(5, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(5, 9).CellType = GeneralCellType11
        Me.XssHed1_Sheet1.Cells.Get(5, 10).CellType = GeneralCellType12
        Me.XssHed1_Sheet1.Cells.Get(6, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(6, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(6, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(6, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(6, 9).CellType = GeneralCellType13
        Me.XssHed1_Sheet1.Cells.Get(6, 10).CellType = GeneralCellType14
        Me.XssHed1_Sheet1.Cells.Get(7, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(7, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(7, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(7, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(7, 9).CellType = GeneralCellType15
        Me.XssHed1_Sheet1.Cells.Get(7, 10).CellType = GeneralCellType16
        Me.XssHed1_Sheet1.Cells.Get(8, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(8, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(8, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(8, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(8, 9).CellType = GeneralCellType17
        Me.XssHed1_Sheet1.Cells.Get(8, 10).CellType = GeneralCellType18
        Me.XssHed1_Sheet1.Cells.Get(9, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(9, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(9, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(9, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(9, 9).CellType = GeneralCellType19
        Me.XssHed1_Sheet1.Cells.Get(9, 10).CellType = GeneralCellType20
        Me.XssHed1_Sheet1.Cells.Get(10, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(10, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(10, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(10, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(10, 9).CellType = GeneralCellType21
        Me.XssHed1_Sheet1.Cells.Get(10, 10).CellType = GeneralCellType22
        Me.XssHed1_Sheet1.Cells.Get(11, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(11, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(11, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(11, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(11, 9).CellType = GeneralCellType23
        Me.XssHed1_Sheet1.Cells.Get(11, 10).CellType = GeneralCellType24
        Me.XssHed1_Sheet1.Cells.Get(12, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(12, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType43.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(12, 5).CellType = TextCellType43
        Me.XssHed1_Sheet1.Cells.Get(12, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(12, 5).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(12, 5).RowSpan = 12
        Me.XssHed1_Sheet1.Cells.Get(12, 5).Value = "数" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "値"
        Me.XssHed1_Sheet1.Cells.Get(12, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(13, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(13, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType44.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(13, 5).CellType = TextCellType44
        Me.XssHed1_Sheet1.Cells.Get(13, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(13, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(13, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(14, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(14, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType45.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(14, 5).CellType = TextCellType45
        Me.XssHed1_Sheet1.Cells.Get(14, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(14, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(14, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(15, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(15, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType46.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(15, 5).CellType = TextCellType46
        Me.XssHed1_Sheet1.Cells.Get(15, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(15, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(15, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(16, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(16, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType47.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(16, 5).CellType = TextCellType47
        Me.XssHed1_Sheet1.Cells.Get(16, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(16, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(16, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(17, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(17, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType48.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(17, 5).CellType = TextCellType48
        Me.XssHed1_Sheet1.Cells.Get(17, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(17, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(17, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(18, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(18, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType49.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(18, 5).CellType = TextCellType49
        Me.XssHed1_Sheet1.Cells.Get(18, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(18, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(18, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(19, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(19, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType50.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(19, 5).CellType = TextCellType50
        Me.XssHed1_Sheet1.Cells.Get(19, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(19, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(19, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(20, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(20, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType51.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(20, 5).CellType = TextCellType51
        Me.XssHed1_Sheet1.Cells.Get(20, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(20, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(20, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(21, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(21, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType52.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(21, 5).CellType = TextCellType52
        Me.XssHed1_Sheet1.Cells.Get(21, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(21, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(21, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(22, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(22, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType53.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(22, 5).CellType = TextCellType53
        Me.XssHed1_Sheet1.Cells.Get(22, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(22, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(22, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(23, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(23, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType54.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(23, 5).CellType = TextCellType54
        Me.XssHed1_Sheet1.Cells.Get(23, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(23, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(23, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(24, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(24, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType55.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(24, 5).CellType = TextCellType55
        Me.XssHed1_Sheet1.Cells.Get(24, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(24, 5).Locked = True
        Me.XssHed1_Sheet1.Cells.Get(24, 5).RowSpan = 12
        Me.XssHed1_Sheet1.Cells.Get(24, 5).Value = "チ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ェ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ッ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ク"
        Me.XssHed1_Sheet1.Cells.Get(24, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(24, 9).CanFocus = False
        Me.XssHed1_Sheet1.Cells.Get(24, 9).CellType = GeneralCellType25
        Me.XssHed1_Sheet1.Cells.Get(24, 9).ColumnSpan = 2
        Me.XssHed1_Sheet1.Cells.Get(24, 9).RowSpan = 12
        Me.XssHed1_Sheet1.Cells.Get(24, 10).CellType = GeneralCellType26
        Me.XssHed1_Sheet1.Cells.Get(25, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(25, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType56.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(25, 5).CellType = TextCellType56
        Me.XssHed1_Sheet1.Cells.Get(25, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(25, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(25, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(25, 9).CellType = GeneralCellType27
        Me.XssHed1_Sheet1.Cells.Get(25, 10).CellType = GeneralCellType28
        Me.XssHed1_Sheet1.Cells.Get(26, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(26, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType57.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(26, 5).CellType = TextCellType57
        Me.XssHed1_Sheet1.Cells.Get(26, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(26, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(26, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(26, 9).CellType = GeneralCellType29
        Me.XssHed1_Sheet1.Cells.Get(26, 10).CellType = GeneralCellType30
        Me.XssHed1_Sheet1.Cells.Get(27, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(27, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType58.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(27, 5).CellType = TextCellType58
        Me.XssHed1_Sheet1.Cells.Get(27, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(27, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(27, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(27, 9).CellType = GeneralCellType31
        Me.XssHed1_Sheet1.Cells.Get(27, 10).CellType = GeneralCellType32
        Me.XssHed1_Sheet1.Cells.Get(28, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(28, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType59.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(28, 5).CellType = TextCellType59
        Me.XssHed1_Sheet1.Cells.Get(28, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(28, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(28, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(28, 9).CellType = GeneralCellType33
        Me.XssHed1_Sheet1.Cells.Get(28, 10).CellType = GeneralCellType34
        Me.XssHed1_Sheet1.Cells.Get(29, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(29, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType60.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(29, 5).CellType = TextCellType60
        Me.XssHed1_Sheet1.Cells.Get(29, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(29, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(29, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(29, 9).CellType = GeneralCellType35
        Me.XssHed1_Sheet1.Cells.Get(29, 10).CellType = GeneralCellType36
        Me.XssHed1_Sheet1.Cells.Get(30, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(30, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType61.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(30, 5).CellType = TextCellType61
        Me.XssHed1_Sheet1.Cells.Get(30, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(30, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(30, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(30, 9).CellType = GeneralCellType37
        Me.XssHed1_Sheet1.Cells.Get(30, 10).CellType = GeneralCellType38
        Me.XssHed1_Sheet1.Cells.Get(31, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(31, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType62.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(31, 5).CellType = TextCellType62
        Me.XssHed1_Sheet1.Cells.Get(31, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(31, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(31, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(31, 9).CellType = GeneralCellType39
        Me.XssHed1_Sheet1.Cells.Get(31, 10).CellType = GeneralCellType40
        Me.XssHed1_Sheet1.Cells.Get(32, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(32, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType63.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(32, 5).CellType = TextCellType63
        Me.XssHed1_Sheet1.Cells.Get(32, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(32, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(32, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(32, 9).CellType = GeneralCellType41
        Me.XssHed1_Sheet1.Cells.Get(32, 10).CellType = GeneralCellType42
        Me.XssHed1_Sheet1.Cells.Get(33, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(33, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType64.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(33, 5).CellType = TextCellType64
        Me.XssHed1_Sheet1.Cells.Get(33, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(33, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(33, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(33, 9).CellType = GeneralCellType43
        Me.XssHed1_Sheet1.Cells.Get(33, 10).CellType = GeneralCellType44
        Me.XssHed1_Sheet1.Cells.Get(34, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(34, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType65.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(34, 5).CellType = TextCellType65
        Me.XssHed1_Sheet1.Cells.Get(34, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(34, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(34, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(34, 9).CellType = GeneralCellType45
        Me.XssHed1_Sheet1.Cells.Get(34, 10).CellType = GeneralCellType46
        Me.XssHed1_Sheet1.Cells.Get(35, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(35, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType66.Multiline = True
        Me.XssHed1_Sheet1.Cells.Get(35, 5).CellType = TextCellType66
        Me.XssHed1_Sheet1.Cells.Get(35, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(35, 5).Value = "日付"
        Me.XssHed1_Sheet1.Cells.Get(35, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Cells.Get(35, 9).CellType = GeneralCellType47
        Me.XssHed1_Sheet1.Cells.Get(35, 10).CellType = GeneralCellType48
        Me.XssHed1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[Default]
        Me.XssHed1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssHed1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.XssHed1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[Default]
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 2
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = " "
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = " "
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "一覧選択" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "項目表示"
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "見出し"
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "漢字" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力"
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 5).ColumnSpan = 2
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = " "
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "一覧選択" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "項目表示"
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "見出し"
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "小数桁"
        Me.XssHed1_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "コンマ"
        Me.XssHed1_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.XssHed1_Sheet1.Columns.Get(0).CanFocus = False
        Me.XssHed1_Sheet1.Columns.Get(0).Label = " "
        Me.XssHed1_Sheet1.Columns.Get(0).Width = 35.0!
        Me.XssHed1_Sheet1.Columns.Get(1).CanFocus = False
        Me.XssHed1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(1).Label = " "
        Me.XssHed1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(1).Width = 35.0!
        Me.XssHed1_Sheet1.Columns.Get(2).CellType = CheckBoxCellType1
        Me.XssHed1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(2).Label = "一覧選択" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "項目表示"
        Me.XssHed1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(2).Width = 70.0!
        Me.XssHed1_Sheet1.Columns.Get(4).CellType = CheckBoxCellType2
        Me.XssHed1_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(4).Label = "漢字" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力"
        Me.XssHed1_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(4).Width = 40.0!
        Me.XssHed1_Sheet1.Columns.Get(5).CanFocus = False
        Me.XssHed1_Sheet1.Columns.Get(5).Label = " "
        Me.XssHed1_Sheet1.Columns.Get(5).Width = 35.0!
        Me.XssHed1_Sheet1.Columns.Get(6).CanFocus = False
        Me.XssHed1_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(6).Width = 30.0!
        Me.XssHed1_Sheet1.Columns.Get(7).CellType = CheckBoxCellType3
        Me.XssHed1_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(7).Label = "一覧選択" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "項目表示"
        Me.XssHed1_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.XssHed1_Sheet1.Columns.Get(7).Width = 70.0!
        ComboBoxCellType1.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows
        ComboBoxCellType1.AllowEditorVerticalAlign = True
        ComboBoxCellType1.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType1.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType1.Items = New String() {"小数桁0", "小数桁1", "小数桁2", "小数桁3", "小数桁4"}
        Me.XssHed1_Sheet1.Columns.Get(9).CellType = ComboBoxCellType1
        Me.XssHed1_Sheet1.Columns.Get(9).Label = "小数桁"
        Me.XssHed1_Sheet1.Columns.Get(9).Width = 75.0!
        CheckBoxCellType4.Caption = "付加する"
        Me.XssHed1_Sheet1.Columns.Get(10).CellType = CheckBoxCellType4
        Me.XssHed1_Sheet1.Columns.Get(10).Label = "コンマ"
        Me.XssHed1_Sheet1.Columns.Get(10).Width = 75.0!
        Me.XssHed1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[Default]
        Me.XssHed1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.XssHed1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.XssHed1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[Default]
        Me.XssHed1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.XssHed1_Sheet1.RowHeader.Columns.Get(0).Width = 100.0!
        Me.XssHed1_Sheet1.RowHeader.Visible = False
        Me.XssHed1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        'IdLabel
        Me.IdLabel.AutoSize = True
        Me.IdLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IdLabel.Location = New System.Drawing.Point(5, 270)
        Me.IdLabel.Name = "LblIdz1"
        Me.IdLabel.Size = New System.Drawing.Size(58, 13)
        Me.IdLabel.TabIndex = 97
        Me.IdLabel.Text = "<絶対ID>"
        'Spreadsheet
        Me.Spreadsheet.AccessibleDescription = "XssPrf1, Sheet1, Row 0, Column 0, "
        Me.Spreadsheet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Spreadsheet.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.Spreadsheet.Location = New System.Drawing.Point(8, 8)
        Me.Spreadsheet.Name = "XssPrf1"
        Me.Spreadsheet.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.XssPrf1_Sheet1})
        Me.Spreadsheet.Size = New System.Drawing.Size(202, 188)
        Me.Spreadsheet.TabIndex = 96
        Me.Spreadsheet.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        'XssPrf1_Sheet1
        Me.XssPrf1_Sheet1.Reset()
        Me.XssPrf1_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.XssPrf1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.XssPrf1_Sheet1.ColumnCount = 14
        Me.XssPrf1_Sheet1.RowCount = 97
        Me.XssPrf1_Sheet1.Models = CType(resources.GetObject("XssPrf1_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.XssPrf1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        'Barcode
        Me.Barcode.AdditionalNumber = Nothing
        Me.Barcode.BackColor = System.Drawing.Color.White
        Me.Barcode.CodeType = C1.BarCode.CodeType.EAN_13
        Me.Barcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Barcode.ForeColor = System.Drawing.Color.Black
        Me.Barcode.Location = New System.Drawing.Point(8, 216)
        Me.Barcode.Name = "BcdBcd1"
        Me.Barcode.QuietZone.Bottom = 0.0R
        Me.Barcode.QuietZone.Left = 0.0R
        Me.Barcode.QuietZone.Right = 0.0R
        Me.Barcode.QuietZone.Top = 0.0R
        Me.Barcode.Size = New System.Drawing.Size(96, 40)
        Me.Barcode.TabIndex = 25
        Me.Barcode.Text = "498724110510"
        Me.Barcode.TextFixedLength = 0
        Me.Barcode.WideToNarrowRatio = 2.0!
        'ClockTimer
        Me.ClockTimer.Enabled = True
        Me.ClockTimer.Interval = 60000
        'MainForm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1128, 845)
        Me.Controls.Add(Me.HiddenPanel)
        Me.Controls.Add(Me.LeftPanel)
        Me.Controls.Add(Me.StaStr1)
        Me.Controls.Add(Me.PnlMid1)
        Me.Controls.Add(Me.MainRibbon)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "aaa1"
        CType(Me.MainRibbon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlMid1.ResumeLayout(False)
        Me.PnlMid1.PerformLayout()
        CType(Me.SkyPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EventPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationPanel.ResumeLayout(False)
        CType(Me.GroupPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StaStr1.ResumeLayout(False)
        Me.StaStr1.PerformLayout()
        Me.LeftPanel.ResumeLayout(False)
        Me.LeftPanel.PerformLayout()
        CType(Me.OfflinePicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FreePicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HiddenPanel.ResumeLayout(False)
        Me.HiddenPanel.PerformLayout()
        CType(Me.HeaderSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssHed1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spreadsheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XssPrf1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
