Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuMain = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItemImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemImportSTP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItemImportSTK = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemExportCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemExportXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItemSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSaveUnder = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuRecentFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuSepRecentFile = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItemExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemMainIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemStockIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayMenuItemLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemLanguageInit = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayMenuItemListLanguage = New System.Windows.Forms.ToolStripComboBox()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternet = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItemInternetBlog = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetYouTube = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetTwitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItemInternetDonate = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuOpinion = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItemSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitMainForm = New System.Windows.Forms.SplitContainer()
        Me.SplitDataTree = New System.Windows.Forms.SplitContainer()
        Me.TreeViewData = New System.Windows.Forms.TreeView()
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarTree = New System.Windows.Forms.ToolStrip()
        Me.ToolBarTreeAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarTreeChange = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolBarTreeChangeColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarTreeChangeIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarTreeSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarTreeDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarTreeSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarTreeSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarTreeSearchBarcode = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolBarTreeLabelBarcode = New System.Windows.Forms.ToolStripLabel()
        Me.PictureOfStock = New System.Windows.Forms.PictureBox()
        Me.PictureBarcode = New System.Windows.Forms.PictureBox()
        Me.ToolBarDescription = New System.Windows.Forms.ToolStrip()
        Me.ToolBarDescriptionLinkImage = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarDescriptionLinkFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarDescriptionLinkWeb = New System.Windows.Forms.ToolStripButton()
        Me.TabDatabase = New ControlTabLess.TabLessControl()
        Me.TabDatabaseAbout = New System.Windows.Forms.TabPage()
        Me.SplitAbout = New System.Windows.Forms.SplitContainer()
        Me.WebCopyright = New System.Windows.Forms.WebBrowser()
        Me.WebAbout = New System.Windows.Forms.WebBrowser()
        Me.PanelAboutHeader = New System.Windows.Forms.Panel()
        Me.LabelNewRelease = New System.Windows.Forms.Label()
        Me.PictureApplication = New System.Windows.Forms.PictureBox()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.ApplicationCopyright = New System.Windows.Forms.Label()
        Me.ApplicationVersion = New System.Windows.Forms.Label()
        Me.ApplicationDescription = New System.Windows.Forms.Label()
        Me.TabDatabaseInformation = New System.Windows.Forms.TabPage()
        Me.WebBrowserInfo = New System.Windows.Forms.WebBrowser()
        Me.PanelHeaderInformation = New System.Windows.Forms.Panel()
        Me.ButtonInfoVersion = New System.Windows.Forms.Button()
        Me.ButtonInfoDonation = New System.Windows.Forms.Button()
        Me.PictureInfo = New System.Windows.Forms.PictureBox()
        Me.ButtonInfoInfo = New System.Windows.Forms.Button()
        Me.ButtonInfoHelp = New System.Windows.Forms.Button()
        Me.TabDatabaseProperties = New System.Windows.Forms.TabPage()
        Me.TextPropertyNote = New System.Windows.Forms.TextBox()
        Me.ToolPropertyNote = New System.Windows.Forms.ToolStrip()
        Me.ToolPropertyLabelNote = New System.Windows.Forms.ToolStripLabel()
        Me.ToolNotePropertyFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolNotePropertyDate = New System.Windows.Forms.ToolStripButton()
        Me.ToolNotePropertyHour = New System.Windows.Forms.ToolStripButton()
        Me.PanelPropertyInformation = New System.Windows.Forms.Panel()
        Me.LabelApplicationInfo = New System.Windows.Forms.Label()
        Me.LabelDateInfoOpen = New System.Windows.Forms.Label()
        Me.LabelDatabaseFile = New System.Windows.Forms.Label()
        Me.PicturePasswordStrength = New System.Windows.Forms.PictureBox()
        Me.PicturePasswordConfirm = New System.Windows.Forms.PictureBox()
        Me.LabelPropertyConfirm = New System.Windows.Forms.Label()
        Me.TextPropertyPassword = New System.Windows.Forms.TextBox()
        Me.LabelPropertyPassword = New System.Windows.Forms.Label()
        Me.LabelPropertyTitle = New System.Windows.Forms.Label()
        Me.TextPropertyName = New System.Windows.Forms.TextBox()
        Me.LabelPropertyUser = New System.Windows.Forms.Label()
        Me.TextPropertyUser = New System.Windows.Forms.TextBox()
        Me.TextPropertyConfirm = New System.Windows.Forms.TextBox()
        Me.LabelDateInfoChange = New System.Windows.Forms.Label()
        Me.LabelDateChange = New System.Windows.Forms.Label()
        Me.LabelDateInfoCreate = New System.Windows.Forms.Label()
        Me.LabelDateCreate = New System.Windows.Forms.Label()
        Me.PictureProperty = New System.Windows.Forms.PictureBox()
        Me.PanelPropertyCommand = New System.Windows.Forms.Panel()
        Me.ButtonOkProperty = New System.Windows.Forms.Button()
        Me.TabDatabaseOptions = New System.Windows.Forms.TabPage()
        Me.TabControlOption = New System.Windows.Forms.TabControl()
        Me.TabControlOptionDisplay = New System.Windows.Forms.TabPage()
        Me.ButtonOptionBackcolor = New System.Windows.Forms.Button()
        Me.CheckBoxDatabasePlusMinor = New System.Windows.Forms.CheckBox()
        Me.RadioDatabaseFontLarge = New System.Windows.Forms.RadioButton()
        Me.RadioDatabaseFontMedium = New System.Windows.Forms.RadioButton()
        Me.RadioDatabaseFontSmall = New System.Windows.Forms.RadioButton()
        Me.LabelDatabaseFont = New System.Windows.Forms.Label()
        Me.CheckBoxDatabaseBackcolor = New System.Windows.Forms.CheckBox()
        Me.BackcolorDatabaseView = New System.Windows.Forms.PictureBox()
        Me.CheckBoxDatabaseAutoCloseSound = New System.Windows.Forms.CheckBox()
        Me.OptionDurationAutoCloseValue = New System.Windows.Forms.Label()
        Me.OptionDurationAutoClose = New System.Windows.Forms.TrackBar()
        Me.CheckBoxDatabaseAutoClose = New System.Windows.Forms.CheckBox()
        Me.PictureOptionDisplay = New System.Windows.Forms.PictureBox()
        Me.TabControlOptionBackup = New System.Windows.Forms.TabPage()
        Me.PictureOptionBackup = New System.Windows.Forms.PictureBox()
        Me.PictureBackupDirConfirm = New System.Windows.Forms.PictureBox()
        Me.CheckBoxDatabaseConfigurationBackup = New System.Windows.Forms.CheckBox()
        Me.DatabaseBackupFolderLabel = New System.Windows.Forms.Label()
        Me.DatabaseBackupFolderText = New System.Windows.Forms.TextBox()
        Me.CheckBoxDatabaseAutoBackupMonth = New System.Windows.Forms.CheckBox()
        Me.OptionAutoBackupValue = New System.Windows.Forms.Label()
        Me.CheckBoxDatabaseAutoBackup = New System.Windows.Forms.CheckBox()
        Me.OptionNumberAutoBackup = New System.Windows.Forms.TrackBar()
        Me.DatabaseBackupFolderButton = New System.Windows.Forms.Button()
        Me.TabControlOptionManagement = New System.Windows.Forms.TabPage()
        Me.CheckBoxDatabaseAlertDate = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDatabaseAlertLowQuantity = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDatabaseLessThanQuantity = New System.Windows.Forms.CheckBox()
        Me.PictureOptionManagement = New System.Windows.Forms.PictureBox()
        Me.PanelOptionCommand = New System.Windows.Forms.Panel()
        Me.ButtonOkOption = New System.Windows.Forms.Button()
        Me.TabDatabaseStatistics = New System.Windows.Forms.TabPage()
        Me.PictureStat = New System.Windows.Forms.PictureBox()
        Me.TabDatabaseProductsList = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabDatabaseProduct = New System.Windows.Forms.TabPage()
        Me.PanelProductHeader = New System.Windows.Forms.Panel()
        Me.PictureProduct = New System.Windows.Forms.PictureBox()
        Me.TabDatabaseComponentsList = New System.Windows.Forms.TabPage()
        Me.TabComponents = New System.Windows.Forms.TabControl()
        Me.TabComponentsSummary = New System.Windows.Forms.TabPage()
        Me.SplitContainerComponents = New System.Windows.Forms.SplitContainer()
        Me.DataGridComponents = New System.Windows.Forms.DataGridView()
        Me.ColumnComponentsID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsBarCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsThreshold = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsWharehouse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsRefInternal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsRefExternal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsAlertDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsInputSum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsOutputSum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsResidual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsMargin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsCategory1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsCategory2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsChanged = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnComponentsIcon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolBarAllComponents = New System.Windows.Forms.ToolStrip()
        Me.ToolBarAllComponentsSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarAllComponentsSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarAllComponentsExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarAllComponentsExportCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsExportJSON = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsExportExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsExportXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentsSplitRight = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarAllComponentsSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarAllComponentsRecords = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarAllComponentsSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarAllComponentsAmount = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarAllComponentsSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarAllComponentsOptionWhere = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarAllComponentsOptionFrozen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsOptionSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarAllComponentsOptionBarcode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsOptionWarehouse = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsOptionRefInternal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsOptionRefExternal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsOptionDateAlert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsOptionAmount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsOptionCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsOptionDateChanged = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarAllComponentsQuantity = New System.Windows.Forms.ToolStripLabel()
        Me.ChartComponents = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ToolBarAllComponentsChart = New System.Windows.Forms.ToolStrip()
        Me.ToolBarAllComponentsChartChoice = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarAllComponentsChart3D = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsChartSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarAllComponentsChartQuantity = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsChartThreshold = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsChartSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarAllComponentsChartAmountInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsChartAmountOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsChartAmountResidual = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsChartAmountMargin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsChartSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarAllComponentsChartWarehouse = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsChartCategory1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarAllComponentsChartCategory2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentsSplitLeft = New System.Windows.Forms.ToolStripButton()
        Me.TabComponentsSpecificVue = New System.Windows.Forms.TabPage()
        Me.ListViewAllComponentsSpecificVue = New System.Windows.Forms.ListView()
        Me.ToolBarAllComponentsSpecificVue = New System.Windows.Forms.ToolStrip()
        Me.ToolBarAllComponentsSpecificVueList = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarAllComponentsSpecificVueExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarAllComponentsSpecificVueInterval = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarAllComponentsSpecificVueLimit = New System.Windows.Forms.ToolStripButton()
        Me.PanelComponentsHeader = New System.Windows.Forms.Panel()
        Me.LabelTitleComponents = New System.Windows.Forms.Label()
        Me.PictureComponents = New System.Windows.Forms.PictureBox()
        Me.TabDatabaseComponent = New System.Windows.Forms.TabPage()
        Me.TabComponent = New System.Windows.Forms.TabControl()
        Me.TabComponentInOut = New System.Windows.Forms.TabPage()
        Me.SplitContainerComponent = New System.Windows.Forms.SplitContainer()
        Me.DataGridComponentIn = New MonoStandIn.DataGridView()
        Me.ColInId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColQuantityIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColEntryIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColReasonIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSupplierIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCostIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAverageIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColReminderIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNotesIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCreatedIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColChangedIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelComponentIn = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelComponentAverageIn = New System.Windows.Forms.Label()
        Me.LabelComponentInAverage = New System.Windows.Forms.Label()
        Me.LabelComponentSumIn = New System.Windows.Forms.Label()
        Me.LabelComponentInSum = New System.Windows.Forms.Label()
        Me.ToolBarComponentIn = New System.Windows.Forms.ToolStrip()
        Me.ToolBarComponentInLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentInNotes = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentInRemind = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentInSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentInSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentInImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentInExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarComponentInExportCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentInExportJSON = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentInExportExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentInExportXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentInRecords = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentInSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentInQuantity = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentInSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentInOption = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarComponentInOptionFrozen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentInOptionSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentInOptionDates = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentInOptionAmount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentInOptionNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentInOptionReminder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentInOptionSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentInOptionDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridComponentOut = New MonoStandIn.DataGridView()
        Me.ColOutId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColQuantityOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColOutputOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAutoDateOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColReasonOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConsumerOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCostOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAverageOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNotesOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCreatedOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColChangedOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelComponentOut = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelComponentMarginOut = New System.Windows.Forms.Label()
        Me.LabelComponentResidualOut = New System.Windows.Forms.Label()
        Me.LabelComponentOutMargin = New System.Windows.Forms.Label()
        Me.LabelComponentOutResidual = New System.Windows.Forms.Label()
        Me.LabelComponentAverageOut = New System.Windows.Forms.Label()
        Me.LabelComponentSumOut = New System.Windows.Forms.Label()
        Me.LabelComponentOutAverage = New System.Windows.Forms.Label()
        Me.LabelComponentOutSum = New System.Windows.Forms.Label()
        Me.ToolBarComponentOut = New System.Windows.Forms.ToolStrip()
        Me.ToolBarComponentOutLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentOutNotes = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentOutSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentOutSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentOutImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentOutExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarComponentOutExportCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentOutExportJSON = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentOutExportExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentOutExportXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentOutRecords = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentOutSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentOutQuantity = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentOutSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentOutOption = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarComponentOutOptionFrozen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentOutOptionNotesSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentOutOptionDates = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentOutOptionAmount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentOutOptionNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentOutOptionNotesSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentOutOptionDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponent = New System.Windows.Forms.ToolStrip()
        Me.ToolBarComponentSplitInvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentsSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentSplitRight = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentSplitAmount = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentSplitLeft = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentLabelQuantity = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentQuantity = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentsSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentLabelAlertQuantity = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentAlertQuantity = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentsSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentLabelAlertDate = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentAlertDate = New System.Windows.Forms.ToolStripButton()
        Me.TabComponentDescription = New System.Windows.Forms.TabPage()
        Me.LabelMarginComponentPercent = New System.Windows.Forms.Label()
        Me.TextMarginComponent = New System.Windows.Forms.TextBox()
        Me.LabelMarginComponent = New System.Windows.Forms.Label()
        Me.LabelDateAlertComponent = New System.Windows.Forms.Label()
        Me.ButtonComponentInserContent = New System.Windows.Forms.Button()
        Me.ButtonComponentSelectFile = New System.Windows.Forms.Button()
        Me.ButtonComponentSelectImage = New System.Windows.Forms.Button()
        Me.TextLinkWebComponent = New System.Windows.Forms.TextBox()
        Me.TextLinkFileComponent = New System.Windows.Forms.TextBox()
        Me.TextLinkImageComponent = New System.Windows.Forms.TextBox()
        Me.LabelBarCodeComponent = New System.Windows.Forms.Label()
        Me.ToolBarBarCode = New System.Windows.Forms.ToolStrip()
        Me.ToolBarBarCodeType = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarBarCodeTypeType = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarBarCodeTypeSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBarCodeComponent = New System.Windows.Forms.TextBox()
        Me.CheckDateAlertComponent = New System.Windows.Forms.CheckBox()
        Me.ToolBarComponentDetails = New System.Windows.Forms.ToolStrip()
        Me.ToolBarComponentDetailsInit = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentDetailsSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentDetailsCreated = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentDetailsSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentDetailsChanged = New System.Windows.Forms.ToolStripLabel()
        Me.ToolBarComponentDetailsSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentDetailsOpened = New System.Windows.Forms.ToolStripLabel()
        Me.DateTimeAlertComponent = New System.Windows.Forms.DateTimePicker()
        Me.ListCategory2Component = New System.Windows.Forms.ComboBox()
        Me.GlobalNotesComponent = New System.Windows.Forms.TextBox()
        Me.ListCategory1Component = New System.Windows.Forms.ComboBox()
        Me.TextRefInternalComponent = New System.Windows.Forms.TextBox()
        Me.TextWarehouseComponent = New System.Windows.Forms.TextBox()
        Me.LabelRefExternalComponent = New System.Windows.Forms.Label()
        Me.LabelWarehouseComponent = New System.Windows.Forms.Label()
        Me.LabelRefInternalComponent = New System.Windows.Forms.Label()
        Me.TextRefExternalComponent = New System.Windows.Forms.TextBox()
        Me.LabelLinkWebComponent = New System.Windows.Forms.Label()
        Me.LabelLinkFileComponent = New System.Windows.Forms.Label()
        Me.LabelLinkImageComponent = New System.Windows.Forms.Label()
        Me.LabelCategory2Component = New System.Windows.Forms.Label()
        Me.LabelCategory1Component = New System.Windows.Forms.Label()
        Me.TabComponentInOutStat = New System.Windows.Forms.TabPage()
        Me.ChartComponent = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ToolBarComponentChart = New System.Windows.Forms.ToolStrip()
        Me.ToolBarComponentChartChoice = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarComponentChartChoice3D = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentChartChoiceDateInOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceDateChanged = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentChartChoiceDateMonth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentChartChoiceIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceInQuantity = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceInCost = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceInAverage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceInSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentChartChoiceInDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceOutQuantity = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceOutCost = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceOutAverage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarComponentChartChoiceOutSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentChartChoiceOutDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelComponentHeader = New System.Windows.Forms.Panel()
        Me.PanelComponent = New System.Windows.Forms.Panel()
        Me.LabelTitleCurrentComponent = New System.Windows.Forms.Label()
        Me.PictureComponent = New System.Windows.Forms.PictureBox()
        Me.ToolMain = New System.Windows.Forms.ToolStrip()
        Me.ToolMainExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSaveUnder = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainDonate = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainAdvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainRelease = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainInformation = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainAbout = New System.Windows.Forms.ToolStripButton()
        Me.StatusMain = New System.Windows.Forms.StatusStrip()
        Me.ButtonStatusAlert = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ButtonStatusError = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ButtonStatusTrace = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ButtonStatusOpenLastFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusMyDocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusSeparator = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusOptionSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonStatusClearClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusTraceActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusTraceDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusOptionSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonStatusBrowser = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusLoadWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusCheckRelease = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelStatusInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelStatusDir = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerNewVersion = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAutoClose = New System.Windows.Forms.Timer(Me.components)
        Me.ImageListIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarComponentOutSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentInSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarComponentInDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarComponentOutDelete = New System.Windows.Forms.ToolStripButton()
        Me.MenuMain.SuspendLayout()
        CType(Me.SplitMainForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitMainForm.Panel1.SuspendLayout()
        Me.SplitMainForm.Panel2.SuspendLayout()
        Me.SplitMainForm.SuspendLayout()
        CType(Me.SplitDataTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitDataTree.Panel1.SuspendLayout()
        Me.SplitDataTree.Panel2.SuspendLayout()
        Me.SplitDataTree.SuspendLayout()
        Me.ToolBarTree.SuspendLayout()
        CType(Me.PictureOfStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolBarDescription.SuspendLayout()
        Me.TabDatabase.SuspendLayout()
        Me.TabDatabaseAbout.SuspendLayout()
        CType(Me.SplitAbout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitAbout.Panel1.SuspendLayout()
        Me.SplitAbout.Panel2.SuspendLayout()
        Me.SplitAbout.SuspendLayout()
        Me.PanelAboutHeader.SuspendLayout()
        CType(Me.PictureApplication, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDatabaseInformation.SuspendLayout()
        Me.PanelHeaderInformation.SuspendLayout()
        CType(Me.PictureInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDatabaseProperties.SuspendLayout()
        Me.ToolPropertyNote.SuspendLayout()
        Me.PanelPropertyInformation.SuspendLayout()
        CType(Me.PicturePasswordStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePasswordConfirm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureProperty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPropertyCommand.SuspendLayout()
        Me.TabDatabaseOptions.SuspendLayout()
        Me.TabControlOption.SuspendLayout()
        Me.TabControlOptionDisplay.SuspendLayout()
        CType(Me.BackcolorDatabaseView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptionDurationAutoClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureOptionDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlOptionBackup.SuspendLayout()
        CType(Me.PictureOptionBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBackupDirConfirm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptionNumberAutoBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlOptionManagement.SuspendLayout()
        CType(Me.PictureOptionManagement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOptionCommand.SuspendLayout()
        Me.TabDatabaseStatistics.SuspendLayout()
        CType(Me.PictureStat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDatabaseProductsList.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDatabaseProduct.SuspendLayout()
        Me.PanelProductHeader.SuspendLayout()
        CType(Me.PictureProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDatabaseComponentsList.SuspendLayout()
        Me.TabComponents.SuspendLayout()
        Me.TabComponentsSummary.SuspendLayout()
        CType(Me.SplitContainerComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerComponents.Panel1.SuspendLayout()
        Me.SplitContainerComponents.Panel2.SuspendLayout()
        Me.SplitContainerComponents.SuspendLayout()
        CType(Me.DataGridComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolBarAllComponents.SuspendLayout()
        CType(Me.ChartComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolBarAllComponentsChart.SuspendLayout()
        Me.TabComponentsSpecificVue.SuspendLayout()
        Me.ToolBarAllComponentsSpecificVue.SuspendLayout()
        Me.PanelComponentsHeader.SuspendLayout()
        CType(Me.PictureComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDatabaseComponent.SuspendLayout()
        Me.TabComponent.SuspendLayout()
        Me.TabComponentInOut.SuspendLayout()
        CType(Me.SplitContainerComponent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerComponent.Panel1.SuspendLayout()
        Me.SplitContainerComponent.Panel2.SuspendLayout()
        Me.SplitContainerComponent.SuspendLayout()
        CType(Me.DataGridComponentIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelComponentIn.SuspendLayout()
        Me.ToolBarComponentIn.SuspendLayout()
        CType(Me.DataGridComponentOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelComponentOut.SuspendLayout()
        Me.ToolBarComponentOut.SuspendLayout()
        Me.ToolBarComponent.SuspendLayout()
        Me.TabComponentDescription.SuspendLayout()
        Me.ToolBarBarCode.SuspendLayout()
        Me.ToolBarComponentDetails.SuspendLayout()
        Me.TabComponentInOutStat.SuspendLayout()
        CType(Me.ChartComponent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolBarComponentChart.SuspendLayout()
        Me.PanelComponentHeader.SuspendLayout()
        Me.PanelComponent.SuspendLayout()
        CType(Me.PictureComponent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolMain.SuspendLayout()
        Me.StatusMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuMain
        '
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.DisplayMenuItem, Me.HelpMenuItem})
        Me.MenuMain.Location = New System.Drawing.Point(5, 5)
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Size = New System.Drawing.Size(1048, 24)
        Me.MenuMain.TabIndex = 1
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItemNew, Me.FileMenuItemOpen, Me.FileMenuItemClose, Me.FileMenuItemMerge, Me.FileMenuItemSep1, Me.FileMenuItemImport, Me.FileMenuItemExport, Me.FileMenuItemSep2, Me.FileMenuItemSave, Me.FileMenuItemSaveUnder, Me.FileMenuItemSep3, Me.FileMenuRecentFile1, Me.FileMenuRecentFile2, Me.FileMenuRecentFile3, Me.FileMenuRecentFile4, Me.FileMenuRecentFile5, Me.FileMenuSepRecentFile, Me.FileMenuItemExit})
        Me.FileMenuItem.Image = My.Resources.DataOpen
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.FileMenuItem.Text = "&BASE"
        '
        'FileMenuItemNew
        '
        Me.FileMenuItemNew.Image = My.Resources.db_add_x16
        Me.FileMenuItemNew.Name = "FileMenuItemNew"
        Me.FileMenuItemNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.FileMenuItemNew.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuItemNew.Text = "&Nouvelle..."
        '
        'FileMenuItemOpen
        '
        Me.FileMenuItemOpen.Image = My.Resources.database_edit_16x16
        Me.FileMenuItemOpen.Name = "FileMenuItemOpen"
        Me.FileMenuItemOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.FileMenuItemOpen.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuItemOpen.Text = "&Ouvrir..."
        '
        'FileMenuItemClose
        '
        Me.FileMenuItemClose.Enabled = False
        Me.FileMenuItemClose.Image = My.Resources.database_16x16
        Me.FileMenuItemClose.Name = "FileMenuItemClose"
        Me.FileMenuItemClose.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuItemClose.Text = "&Fermer..."
        '
        'FileMenuItemMerge
        '
        Me.FileMenuItemMerge.Enabled = False
        Me.FileMenuItemMerge.Image = My.Resources.databaseMerge1
        Me.FileMenuItemMerge.Name = "FileMenuItemMerge"
        Me.FileMenuItemMerge.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuItemMerge.Text = "F&usionner..."
        Me.FileMenuItemMerge.Visible = False
        '
        'FileMenuItemSep1
        '
        Me.FileMenuItemSep1.Name = "FileMenuItemSep1"
        Me.FileMenuItemSep1.Size = New System.Drawing.Size(170, 6)
        '
        'FileMenuItemImport
        '
        Me.FileMenuItemImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItemImportSTP, Me.ToolStripMenuItem1, Me.FileMenuItemImportSTK})
        Me.FileMenuItemImport.Enabled = False
        Me.FileMenuItemImport.Name = "FileMenuItemImport"
        Me.FileMenuItemImport.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuItemImport.Text = "&Import"
        '
        'FileMenuItemImportSTP
        '
        Me.FileMenuItemImportSTP.Name = "FileMenuItemImportSTP"
        Me.FileMenuItemImportSTP.Size = New System.Drawing.Size(196, 22)
        Me.FileMenuItemImportSTP.Text = "&CSV - Stock Position"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(193, 6)
        '
        'FileMenuItemImportSTK
        '
        Me.FileMenuItemImportSTK.Name = "FileMenuItemImportSTK"
        Me.FileMenuItemImportSTK.Size = New System.Drawing.Size(196, 22)
        Me.FileMenuItemImportSTK.Text = "CSV - Stock Conso v6..."
        '
        'FileMenuItemExport
        '
        Me.FileMenuItemExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItemExportCSV, Me.FileMenuItemExportXML})
        Me.FileMenuItemExport.Enabled = False
        Me.FileMenuItemExport.Name = "FileMenuItemExport"
        Me.FileMenuItemExport.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuItemExport.Text = "&Export"
        '
        'FileMenuItemExportCSV
        '
        Me.FileMenuItemExportCSV.Name = "FileMenuItemExportCSV"
        Me.FileMenuItemExportCSV.Size = New System.Drawing.Size(107, 22)
        Me.FileMenuItemExportCSV.Text = "&CSV..."
        '
        'FileMenuItemExportXML
        '
        Me.FileMenuItemExportXML.Name = "FileMenuItemExportXML"
        Me.FileMenuItemExportXML.Size = New System.Drawing.Size(107, 22)
        Me.FileMenuItemExportXML.Text = "&XML..."
        '
        'FileMenuItemSep2
        '
        Me.FileMenuItemSep2.Name = "FileMenuItemSep2"
        Me.FileMenuItemSep2.Size = New System.Drawing.Size(170, 6)
        '
        'FileMenuItemSave
        '
        Me.FileMenuItemSave.Enabled = False
        Me.FileMenuItemSave.Image = My.Resources.databaseSave
        Me.FileMenuItemSave.Name = "FileMenuItemSave"
        Me.FileMenuItemSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.FileMenuItemSave.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuItemSave.Text = "S&auver"
        Me.FileMenuItemSave.Visible = False
        '
        'FileMenuItemSaveUnder
        '
        Me.FileMenuItemSaveUnder.Enabled = False
        Me.FileMenuItemSaveUnder.Image = My.Resources.DataSave2
        Me.FileMenuItemSaveUnder.Name = "FileMenuItemSaveUnder"
        Me.FileMenuItemSaveUnder.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuItemSaveUnder.Text = "&Sauver sous..."
        '
        'FileMenuItemSep3
        '
        Me.FileMenuItemSep3.Name = "FileMenuItemSep3"
        Me.FileMenuItemSep3.Size = New System.Drawing.Size(170, 6)
        '
        'FileMenuRecentFile1
        '
        Me.FileMenuRecentFile1.Name = "FileMenuRecentFile1"
        Me.FileMenuRecentFile1.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuRecentFile1.Text = "RecentFile1"
        Me.FileMenuRecentFile1.Visible = False
        '
        'FileMenuRecentFile2
        '
        Me.FileMenuRecentFile2.Name = "FileMenuRecentFile2"
        Me.FileMenuRecentFile2.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuRecentFile2.Text = "RecentFile2"
        Me.FileMenuRecentFile2.Visible = False
        '
        'FileMenuRecentFile3
        '
        Me.FileMenuRecentFile3.Name = "FileMenuRecentFile3"
        Me.FileMenuRecentFile3.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuRecentFile3.Text = "RecentFile3"
        Me.FileMenuRecentFile3.Visible = False
        '
        'FileMenuRecentFile4
        '
        Me.FileMenuRecentFile4.Name = "FileMenuRecentFile4"
        Me.FileMenuRecentFile4.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuRecentFile4.Text = "RecentFile4"
        Me.FileMenuRecentFile4.Visible = False
        '
        'FileMenuRecentFile5
        '
        Me.FileMenuRecentFile5.Name = "FileMenuRecentFile5"
        Me.FileMenuRecentFile5.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuRecentFile5.Text = "RecentFile5"
        Me.FileMenuRecentFile5.Visible = False
        '
        'FileMenuSepRecentFile
        '
        Me.FileMenuSepRecentFile.Name = "FileMenuSepRecentFile"
        Me.FileMenuSepRecentFile.Size = New System.Drawing.Size(170, 6)
        Me.FileMenuSepRecentFile.Visible = False
        '
        'FileMenuItemExit
        '
        Me.FileMenuItemExit.Image = My.Resources.TurnOff
        Me.FileMenuItemExit.Name = "FileMenuItemExit"
        Me.FileMenuItemExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.FileMenuItemExit.Size = New System.Drawing.Size(173, 22)
        Me.FileMenuItemExit.Text = "&Quitter"
        '
        'DisplayMenuItem
        '
        Me.DisplayMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayMenuItemMainIcon, Me.DisplayMenuItemStockIcon, Me.DisplayMenuItemSep1, Me.DisplayMenuItemLanguage, Me.DisplayMenuItemLanguageInit, Me.DisplayMenuItemSep2, Me.DisplayMenuItemListLanguage})
        Me.DisplayMenuItem.Image = My.Resources.GUI
        Me.DisplayMenuItem.Name = "DisplayMenuItem"
        Me.DisplayMenuItem.Size = New System.Drawing.Size(93, 20)
        Me.DisplayMenuItem.Text = "&INTERFACE"
        '
        'DisplayMenuItemMainIcon
        '
        Me.DisplayMenuItemMainIcon.Checked = True
        Me.DisplayMenuItemMainIcon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DisplayMenuItemMainIcon.Name = "DisplayMenuItemMainIcon"
        Me.DisplayMenuItemMainIcon.Size = New System.Drawing.Size(326, 22)
        Me.DisplayMenuItemMainIcon.Text = "Barre d'icones &Principale "
        '
        'DisplayMenuItemStockIcon
        '
        Me.DisplayMenuItemStockIcon.Checked = True
        Me.DisplayMenuItemStockIcon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DisplayMenuItemStockIcon.Name = "DisplayMenuItemStockIcon"
        Me.DisplayMenuItemStockIcon.Size = New System.Drawing.Size(326, 22)
        Me.DisplayMenuItemStockIcon.Text = "Barre d'icones de &Gestion"
        Me.DisplayMenuItemStockIcon.Visible = False
        '
        'DisplayMenuItemSep1
        '
        Me.DisplayMenuItemSep1.Name = "DisplayMenuItemSep1"
        Me.DisplayMenuItemSep1.Size = New System.Drawing.Size(323, 6)
        '
        'DisplayMenuItemLanguage
        '
        Me.DisplayMenuItemLanguage.Image = My.Resources.MessageLabelDB
        Me.DisplayMenuItemLanguage.Name = "DisplayMenuItemLanguage"
        Me.DisplayMenuItemLanguage.Size = New System.Drawing.Size(326, 22)
        Me.DisplayMenuItemLanguage.Text = "&Base des Labels et Messages..."
        '
        'DisplayMenuItemLanguageInit
        '
        Me.DisplayMenuItemLanguageInit.Name = "DisplayMenuItemLanguageInit"
        Me.DisplayMenuItemLanguageInit.Size = New System.Drawing.Size(326, 22)
        Me.DisplayMenuItemLanguageInit.Text = "&Initialisation de la base des Labels et Messages..."
        '
        'DisplayMenuItemSep2
        '
        Me.DisplayMenuItemSep2.Name = "DisplayMenuItemSep2"
        Me.DisplayMenuItemSep2.Size = New System.Drawing.Size(323, 6)
        '
        'DisplayMenuItemListLanguage
        '
        Me.DisplayMenuItemListLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DisplayMenuItemListLanguage.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.DisplayMenuItemListLanguage.Name = "DisplayMenuItemListLanguage"
        Me.DisplayMenuItemListLanguage.Size = New System.Drawing.Size(241, 23)
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItemInternet, Me.HelpMenuItemSeparator2, Me.HelpMenuOpinion, Me.HelpMenuItemInternetKey, Me.HelpMenuItemSeparator1, Me.HelpMenuItemSystem, Me.HelpMenuItemManual, Me.HelpMenuItemAbout})
        Me.HelpMenuItem.Image = My.Resources.Hint
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.HelpMenuItem.Text = "&AIDE"
        '
        'HelpMenuItemInternet
        '
        Me.HelpMenuItemInternet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItemInternetVersion, Me.HelpMenuItemInternetWeb, Me.HelpMenuItemInternetSeparator1, Me.HelpMenuItemInternetBlog, Me.HelpMenuItemInternetYouTube, Me.HelpMenuItemInternetTwitter, Me.HelpMenuItemInternetSeparator2, Me.HelpMenuItemInternetDonate})
        Me.HelpMenuItemInternet.Image = CType(resources.GetObject("HelpMenuItemInternet.Image"), System.Drawing.Image)
        Me.HelpMenuItemInternet.Name = "HelpMenuItemInternet"
        Me.HelpMenuItemInternet.Size = New System.Drawing.Size(213, 22)
        Me.HelpMenuItemInternet.Text = "&Internet"
        '
        'HelpMenuItemInternetVersion
        '
        Me.HelpMenuItemInternetVersion.Image = My.Resources.Download
        Me.HelpMenuItemInternetVersion.Name = "HelpMenuItemInternetVersion"
        Me.HelpMenuItemInternetVersion.ShowShortcutKeys = False
        Me.HelpMenuItemInternetVersion.Size = New System.Drawing.Size(229, 22)
        Me.HelpMenuItemInternetVersion.Text = "&Vérification Mise à Jour..."
        '
        'HelpMenuItemInternetWeb
        '
        Me.HelpMenuItemInternetWeb.Image = My.Resources.BLQsoftware
        Me.HelpMenuItemInternetWeb.Name = "HelpMenuItemInternetWeb"
        Me.HelpMenuItemInternetWeb.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.HelpMenuItemInternetWeb.Size = New System.Drawing.Size(229, 22)
        Me.HelpMenuItemInternetWeb.Text = "&Site Web..."
        '
        'HelpMenuItemInternetSeparator1
        '
        Me.HelpMenuItemInternetSeparator1.Name = "HelpMenuItemInternetSeparator1"
        Me.HelpMenuItemInternetSeparator1.Size = New System.Drawing.Size(226, 6)
        '
        'HelpMenuItemInternetBlog
        '
        Me.HelpMenuItemInternetBlog.Image = My.Resources.Blogger
        Me.HelpMenuItemInternetBlog.Name = "HelpMenuItemInternetBlog"
        Me.HelpMenuItemInternetBlog.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.HelpMenuItemInternetBlog.Size = New System.Drawing.Size(229, 22)
        Me.HelpMenuItemInternetBlog.Text = "&GALRIZO-Software Blog..."
        '
        'HelpMenuItemInternetYouTube
        '
        Me.HelpMenuItemInternetYouTube.Image = My.Resources.Youtube
        Me.HelpMenuItemInternetYouTube.Name = "HelpMenuItemInternetYouTube"
        Me.HelpMenuItemInternetYouTube.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.HelpMenuItemInternetYouTube.Size = New System.Drawing.Size(229, 22)
        Me.HelpMenuItemInternetYouTube.Text = "GALRIZO-software &YouTube..."
        '
        'HelpMenuItemInternetTwitter
        '
        Me.HelpMenuItemInternetTwitter.Image = My.Resources.Twitter
        Me.HelpMenuItemInternetTwitter.Name = "HelpMenuItemInternetTwitter"
        Me.HelpMenuItemInternetTwitter.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.HelpMenuItemInternetTwitter.Size = New System.Drawing.Size(229, 22)
        Me.HelpMenuItemInternetTwitter.Text = "GALRIZO-software &Twitter..."
        '
        'HelpMenuItemInternetSeparator2
        '
        Me.HelpMenuItemInternetSeparator2.Name = "HelpMenuItemInternetSeparator2"
        Me.HelpMenuItemInternetSeparator2.Size = New System.Drawing.Size(226, 6)
        '
        'HelpMenuItemInternetDonate
        '
        Me.HelpMenuItemInternetDonate.Image = My.Resources.Paypalx16
        Me.HelpMenuItemInternetDonate.Name = "HelpMenuItemInternetDonate"
        Me.HelpMenuItemInternetDonate.ShowShortcutKeys = False
        Me.HelpMenuItemInternetDonate.Size = New System.Drawing.Size(229, 22)
        Me.HelpMenuItemInternetDonate.Text = "&Donation via Paypal..."
        '
        'HelpMenuItemSeparator2
        '
        Me.HelpMenuItemSeparator2.Name = "HelpMenuItemSeparator2"
        Me.HelpMenuItemSeparator2.Size = New System.Drawing.Size(210, 6)
        '
        'HelpMenuOpinion
        '
        Me.HelpMenuOpinion.Name = "HelpMenuOpinion"
        Me.HelpMenuOpinion.Size = New System.Drawing.Size(213, 22)
        Me.HelpMenuOpinion.Text = "&Donnez votre avis..."
        '
        'HelpMenuItemInternetKey
        '
        Me.HelpMenuItemInternetKey.Image = My.Resources.AdvertDelete
        Me.HelpMenuItemInternetKey.Name = "HelpMenuItemInternetKey"
        Me.HelpMenuItemInternetKey.Size = New System.Drawing.Size(213, 22)
        Me.HelpMenuItemInternetKey.Text = "&Supprimer la publicité..."
        '
        'HelpMenuItemSeparator1
        '
        Me.HelpMenuItemSeparator1.Name = "HelpMenuItemSeparator1"
        Me.HelpMenuItemSeparator1.Size = New System.Drawing.Size(210, 6)
        '
        'HelpMenuItemSystem
        '
        Me.HelpMenuItemSystem.Image = My.Resources.Microsoft
        Me.HelpMenuItemSystem.Name = "HelpMenuItemSystem"
        Me.HelpMenuItemSystem.Size = New System.Drawing.Size(213, 22)
        Me.HelpMenuItemSystem.Text = "Information &Système..."
        '
        'HelpMenuItemManual
        '
        Me.HelpMenuItemManual.Image = My.Resources.IcoHelp
        Me.HelpMenuItemManual.Name = "HelpMenuItemManual"
        Me.HelpMenuItemManual.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpMenuItemManual.Size = New System.Drawing.Size(213, 22)
        Me.HelpMenuItemManual.Text = "&Utilisation du logiciel..."
        '
        'HelpMenuItemAbout
        '
        Me.HelpMenuItemAbout.Image = My.Resources.IcoInfo
        Me.HelpMenuItemAbout.Name = "HelpMenuItemAbout"
        Me.HelpMenuItemAbout.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.HelpMenuItemAbout.Size = New System.Drawing.Size(213, 22)
        Me.HelpMenuItemAbout.Text = "&A propos..."
        '
        'SplitMainForm
        '
        Me.SplitMainForm.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitMainForm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitMainForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitMainForm.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitMainForm.Location = New System.Drawing.Point(5, 54)
        Me.SplitMainForm.Margin = New System.Windows.Forms.Padding(5)
        Me.SplitMainForm.Name = "SplitMainForm"
        '
        'SplitMainForm.Panel1
        '
        Me.SplitMainForm.Panel1.AutoScroll = True
        Me.SplitMainForm.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitMainForm.Panel1.BackgroundImage = My.Resources.Logo
        Me.SplitMainForm.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SplitMainForm.Panel1.Controls.Add(Me.SplitDataTree)
        Me.SplitMainForm.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitMainForm.Panel1MinSize = 200
        '
        'SplitMainForm.Panel2
        '
        Me.SplitMainForm.Panel2.Controls.Add(Me.TabDatabase)
        Me.SplitMainForm.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitMainForm.Panel2MinSize = 600
        Me.SplitMainForm.Size = New System.Drawing.Size(1048, 491)
        Me.SplitMainForm.SplitterDistance = 278
        Me.SplitMainForm.SplitterWidth = 9
        Me.SplitMainForm.TabIndex = 4
        '
        'SplitDataTree
        '
        Me.SplitDataTree.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitDataTree.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitDataTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitDataTree.Location = New System.Drawing.Point(3, 3)
        Me.SplitDataTree.Name = "SplitDataTree"
        Me.SplitDataTree.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitDataTree.Panel1
        '
        Me.SplitDataTree.Panel1.Controls.Add(Me.TreeViewData)
        Me.SplitDataTree.Panel1.Controls.Add(Me.ToolBarTree)
        Me.SplitDataTree.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitDataTree.Panel1MinSize = 100
        '
        'SplitDataTree.Panel2
        '
        Me.SplitDataTree.Panel2.AutoScroll = True
        Me.SplitDataTree.Panel2.Controls.Add(Me.PictureOfStock)
        Me.SplitDataTree.Panel2.Controls.Add(Me.PictureBarcode)
        Me.SplitDataTree.Panel2.Controls.Add(Me.ToolBarDescription)
        Me.SplitDataTree.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitDataTree.Panel2MinSize = 200
        Me.SplitDataTree.Size = New System.Drawing.Size(272, 485)
        Me.SplitDataTree.SplitterDistance = 270
        Me.SplitDataTree.SplitterWidth = 9
        Me.SplitDataTree.TabIndex = 6
        Me.SplitDataTree.Visible = False
        '
        'TreeViewData
        '
        Me.TreeViewData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeViewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewData.FullRowSelect = True
        Me.TreeViewData.HideSelection = False
        Me.TreeViewData.ImageIndex = 0
        Me.TreeViewData.ImageList = Me.ImageListTree
        Me.TreeViewData.Location = New System.Drawing.Point(3, 28)
        Me.TreeViewData.Name = "TreeViewData"
        Me.TreeViewData.SelectedImageIndex = 0
        Me.TreeViewData.Size = New System.Drawing.Size(262, 235)
        Me.TreeViewData.TabIndex = 0
        '
        'ImageListTree
        '
        Me.ImageListTree.ImageStream = CType(resources.GetObject("ImageListTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTree.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTree.Images.SetKeyName(0, "Root")
        Me.ImageListTree.Images.SetKeyName(1, cIcoInfo)
        Me.ImageListTree.Images.SetKeyName(2, cIcoStat)
        Me.ImageListTree.Images.SetKeyName(3, cIcoOption)
        Me.ImageListTree.Images.SetKeyName(4, cIcoMain)
        Me.ImageListTree.Images.SetKeyName(5, cIcoProductFolder)
        Me.ImageListTree.Images.SetKeyName(6, cIcoComponentFolder)
        Me.ImageListTree.Images.SetKeyName(7, "Folder")
        Me.ImageListTree.Images.SetKeyName(8, cIcoProduct)
        Me.ImageListTree.Images.SetKeyName(9, cIcoComponent)
        Me.ImageListTree.Images.SetKeyName(10, "Tag3")
        Me.ImageListTree.Images.SetKeyName(11, "Tag4")
        Me.ImageListTree.Images.SetKeyName(12, "Tag5")
        Me.ImageListTree.Images.SetKeyName(13, "Pin1")
        Me.ImageListTree.Images.SetKeyName(14, "Pin2")
        Me.ImageListTree.Images.SetKeyName(15, "Pin3")
        Me.ImageListTree.Images.SetKeyName(16, "Book1")
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
