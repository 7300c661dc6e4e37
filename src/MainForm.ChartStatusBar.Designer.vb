Partial Class MainForm
	Inherits System.Windows.Forms.Form

	'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
	'Elle peut être modifiée à l'aide du Concepteur Windows Form.
	'Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.GlobalNotesComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GlobalNotesComponent.Location = New System.Drawing.Point(366, 116)
        Me.GlobalNotesComponent.Multiline = True
        Me.GlobalNotesComponent.Name = "GlobalNotesComponent"
        Me.GlobalNotesComponent.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.GlobalNotesComponent.Size = New System.Drawing.Size(326, 238)
        Me.GlobalNotesComponent.TabIndex = 11
        '
        'ListCategory1Component
        '
        Me.ListCategory1Component.FormattingEnabled = True
        Me.ListCategory1Component.Location = New System.Drawing.Point(130, 269)
        Me.ListCategory1Component.Name = "ListCategory1Component"
        Me.ListCategory1Component.Size = New System.Drawing.Size(230, 21)
        Me.ListCategory1Component.TabIndex = 22
        '
        'TextRefInternalComponent
        '
        Me.TextRefInternalComponent.Location = New System.Drawing.Point(130, 143)
        Me.TextRefInternalComponent.Name = "TextRefInternalComponent"
        Me.TextRefInternalComponent.Size = New System.Drawing.Size(230, 20)
        Me.TextRefInternalComponent.TabIndex = 15
        '
        'TextWarehouseComponent
        '
        Me.TextWarehouseComponent.Location = New System.Drawing.Point(130, 193)
        Me.TextWarehouseComponent.Name = "TextWarehouseComponent"
        Me.TextWarehouseComponent.Size = New System.Drawing.Size(230, 20)
        Me.TextWarehouseComponent.TabIndex = 19
        '
        'LabelRefExternalComponent
        '
        Me.LabelRefExternalComponent.AutoEllipsis = True
        Me.LabelRefExternalComponent.Location = New System.Drawing.Point(14, 166)
        Me.LabelRefExternalComponent.Name = "LabelRefExternalComponent"
        Me.LabelRefExternalComponent.Size = New System.Drawing.Size(110, 22)
        Me.LabelRefExternalComponent.TabIndex = 13
        Me.LabelRefExternalComponent.Text = "Référence Externe"
        Me.LabelRefExternalComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelWarehouseComponent
        '
        Me.LabelWarehouseComponent.AutoEllipsis = True
        Me.LabelWarehouseComponent.Location = New System.Drawing.Point(14, 192)
        Me.LabelWarehouseComponent.Name = "LabelWarehouseComponent"
        Me.LabelWarehouseComponent.Size = New System.Drawing.Size(110, 22)
        Me.LabelWarehouseComponent.TabIndex = 18
        Me.LabelWarehouseComponent.Text = "Entrepôt"
        Me.LabelWarehouseComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelRefInternalComponent
        '
        Me.LabelRefInternalComponent.AutoEllipsis = True
        Me.LabelRefInternalComponent.Location = New System.Drawing.Point(14, 142)
        Me.LabelRefInternalComponent.Name = "LabelRefInternalComponent"
        Me.LabelRefInternalComponent.Size = New System.Drawing.Size(110, 22)
        Me.LabelRefInternalComponent.TabIndex = 12
        Me.LabelRefInternalComponent.Text = "Référence Interne"
        Me.LabelRefInternalComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextRefExternalComponent
        '
        Me.TextRefExternalComponent.Location = New System.Drawing.Point(130, 167)
        Me.TextRefExternalComponent.Name = "TextRefExternalComponent"
        Me.TextRefExternalComponent.Size = New System.Drawing.Size(230, 20)
        Me.TextRefExternalComponent.TabIndex = 17
        '
        'LabelLinkWebComponent
        '
        Me.LabelLinkWebComponent.AutoEllipsis = True
        Me.LabelLinkWebComponent.Image = My.Resources.Resources.world
        Me.LabelLinkWebComponent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelLinkWebComponent.Location = New System.Drawing.Point(14, 82)
        Me.LabelLinkWebComponent.Name = "LabelLinkWebComponent"
        Me.LabelLinkWebComponent.Size = New System.Drawing.Size(110, 22)
        Me.LabelLinkWebComponent.TabIndex = 64
        Me.LabelLinkWebComponent.Text = "Lien Web"
        Me.LabelLinkWebComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelLinkFileComponent
        '
        Me.LabelLinkFileComponent.AutoEllipsis = True
        Me.LabelLinkFileComponent.Image = My.Resources.Resources.File
        Me.LabelLinkFileComponent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelLinkFileComponent.Location = New System.Drawing.Point(14, 56)
        Me.LabelLinkFileComponent.Name = "LabelLinkFileComponent"
        Me.LabelLinkFileComponent.Size = New System.Drawing.Size(110, 22)
        Me.LabelLinkFileComponent.TabIndex = 63
        Me.LabelLinkFileComponent.Text = "Lien Fichier"
        Me.LabelLinkFileComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelLinkImageComponent
        '
        Me.LabelLinkImageComponent.AutoEllipsis = True
        Me.LabelLinkImageComponent.Image = My.Resources.Resources.Image
        Me.LabelLinkImageComponent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelLinkImageComponent.Location = New System.Drawing.Point(14, 32)
        Me.LabelLinkImageComponent.Name = "LabelLinkImageComponent"
        Me.LabelLinkImageComponent.Size = New System.Drawing.Size(110, 22)
        Me.LabelLinkImageComponent.TabIndex = 62
        Me.LabelLinkImageComponent.Text = "Lien Image"
        Me.LabelLinkImageComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelCategory2Component
        '
        Me.LabelCategory2Component.AutoEllipsis = True
        Me.LabelCategory2Component.Image = My.Resources.Resources.Category2
        Me.LabelCategory2Component.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelCategory2Component.Location = New System.Drawing.Point(14, 293)
        Me.LabelCategory2Component.Name = "LabelCategory2Component"
        Me.LabelCategory2Component.Size = New System.Drawing.Size(110, 22)
        Me.LabelCategory2Component.TabIndex = 21
        Me.LabelCategory2Component.Text = "Catégorie 2"
        Me.LabelCategory2Component.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelCategory1Component
        '
        Me.LabelCategory1Component.AutoEllipsis = True
        Me.LabelCategory1Component.Image = My.Resources.Resources.Category1
        Me.LabelCategory1Component.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelCategory1Component.Location = New System.Drawing.Point(14, 268)
        Me.LabelCategory1Component.Name = "LabelCategory1Component"
        Me.LabelCategory1Component.Size = New System.Drawing.Size(110, 22)
        Me.LabelCategory1Component.TabIndex = 20
        Me.LabelCategory1Component.Text = "Catégorie 1"
        Me.LabelCategory1Component.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabComponentInOutStat
        '
        Me.TabComponentInOutStat.Controls.Add(Me.ChartComponent)
        Me.TabComponentInOutStat.Controls.Add(Me.ToolBarComponentChart)
        Me.TabComponentInOutStat.Location = New System.Drawing.Point(4, 22)
        Me.TabComponentInOutStat.Name = "TabComponentInOutStat"
        Me.TabComponentInOutStat.Size = New System.Drawing.Size(729, 360)
        Me.TabComponentInOutStat.TabIndex = 2
        Me.TabComponentInOutStat.Text = "Vue Historique"
        Me.TabComponentInOutStat.UseVisualStyleBackColor = True
        '
        'ChartComponent
        '
        Me.ChartComponent.BackColor = System.Drawing.Color.Transparent
        Me.ChartComponent.BorderlineColor = System.Drawing.Color.Black
        Me.ChartComponent.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.ChartComponent.BorderlineWidth = 0
        ChartArea2.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea2.Name = "ChartArea1"
        Me.ChartComponent.ChartAreas.Add(ChartArea2)
        Me.ChartComponent.Dock = System.Windows.Forms.DockStyle.Fill
        Legend2.Name = "Legend1"
        Me.ChartComponent.Legends.Add(Legend2)
        Me.ChartComponent.Location = New System.Drawing.Point(0, 25)
        Me.ChartComponent.Margin = New System.Windows.Forms.Padding(0)
        Me.ChartComponent.Name = "ChartComponent"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.ChartComponent.Series.Add(Series2)
        Me.ChartComponent.Size = New System.Drawing.Size(729, 335)
        Me.ChartComponent.TabIndex = 71
        Title2.BackColor = System.Drawing.Color.Transparent
        Title2.Name = "TitleGraphData"
        Me.ChartComponent.Titles.Add(Title2)
        '
        'ToolBarComponentChart
        '
        Me.ToolBarComponentChart.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarComponentChart.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentChartChoice})
        Me.ToolBarComponentChart.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarComponentChart.Name = "ToolBarComponentChart"
        Me.ToolBarComponentChart.Size = New System.Drawing.Size(729, 25)
        Me.ToolBarComponentChart.TabIndex = 72
        '
        'ToolBarComponentChartChoice
        '
        Me.ToolBarComponentChartChoice.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentChartChoice.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentChartChoice3D, Me.ToolBarComponentChartChoiceLine, Me.ToolBarComponentChartChoiceSeparator1, Me.ToolBarComponentChartChoiceDateInOut, Me.ToolBarComponentChartChoiceDateChanged, Me.ToolBarComponentChartChoiceSeparator2, Me.ToolBarComponentChartChoiceDateMonth, Me.ToolBarComponentChartChoiceSeparator3, Me.ToolBarComponentChartChoiceIn, Me.ToolBarComponentChartChoiceOut})
        Me.ToolBarComponentChartChoice.Image = My.Resources.Resources.PieChart
        Me.ToolBarComponentChartChoice.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentChartChoice.Name = "ToolBarComponentChartChoice"
        Me.ToolBarComponentChartChoice.Size = New System.Drawing.Size(32, 22)
        Me.ToolBarComponentChartChoice.Text = "Affichage"
        Me.ToolBarComponentChartChoice.ToolTipText = "Choix d'affichage du graphe"
        '
        'ToolBarComponentChartChoice3D
        '
        Me.ToolBarComponentChartChoice3D.Name = "ToolBarComponentChartChoice3D"
        Me.ToolBarComponentChartChoice3D.Size = New System.Drawing.Size(197, 22)
        Me.ToolBarComponentChartChoice3D.Text = "Style &3D"
        '
        'ToolBarComponentChartChoiceLine
        '
        Me.ToolBarComponentChartChoiceLine.Name = "ToolBarComponentChartChoiceLine"
        Me.ToolBarComponentChartChoiceLine.Size = New System.Drawing.Size(197, 22)
        Me.ToolBarComponentChartChoiceLine.Text = "Ligne ou Colonne"
        '
        'ToolBarComponentChartChoiceSeparator1
        '
        Me.ToolBarComponentChartChoiceSeparator1.Name = "ToolBarComponentChartChoiceSeparator1"
        Me.ToolBarComponentChartChoiceSeparator1.Size = New System.Drawing.Size(194, 6)
        '
        'ToolBarComponentChartChoiceDateInOut
        '
        Me.ToolBarComponentChartChoiceDateInOut.Name = "ToolBarComponentChartChoiceDateInOut"
        Me.ToolBarComponentChartChoiceDateInOut.Size = New System.Drawing.Size(197, 22)
        Me.ToolBarComponentChartChoiceDateInOut.Text = "&Date Entrée ou Sortie"
        '
        'ToolBarComponentChartChoiceDateChanged
        '
        Me.ToolBarComponentChartChoiceDateChanged.Checked = True
        Me.ToolBarComponentChartChoiceDateChanged.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentChartChoiceDateChanged.Name = "ToolBarComponentChartChoiceDateChanged"
        Me.ToolBarComponentChartChoiceDateChanged.Size = New System.Drawing.Size(197, 22)
        Me.ToolBarComponentChartChoiceDateChanged.Text = "Date &Modification"
        '
        'ToolBarComponentChartChoiceSeparator2
        '
        Me.ToolBarComponentChartChoiceSeparator2.Name = "ToolBarComponentChartChoiceSeparator2"
        Me.ToolBarComponentChartChoiceSeparator2.Size = New System.Drawing.Size(194, 6)
        '
        'ToolBarComponentChartChoiceDateMonth
        '
        Me.ToolBarComponentChartChoiceDateMonth.Checked = True
        Me.ToolBarComponentChartChoiceDateMonth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentChartChoiceDateMonth.Name = "ToolBarComponentChartChoiceDateMonth"
        Me.ToolBarComponentChartChoiceDateMonth.Size = New System.Drawing.Size(197, 22)
        Me.ToolBarComponentChartChoiceDateMonth.Text = "&Consolidation par Mois"
        '
        'ToolBarComponentChartChoiceSeparator3
        '
        Me.ToolBarComponentChartChoiceSeparator3.Name = "ToolBarComponentChartChoiceSeparator3"
        Me.ToolBarComponentChartChoiceSeparator3.Size = New System.Drawing.Size(194, 6)
        '
        'ToolBarComponentChartChoiceIn
        '
        Me.ToolBarComponentChartChoiceIn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentChartChoiceInQuantity, Me.ToolBarComponentChartChoiceInCost, Me.ToolBarComponentChartChoiceInAverage, Me.ToolBarComponentChartChoiceInSeparator1, Me.ToolBarComponentChartChoiceInDisplay})
        Me.ToolBarComponentChartChoiceIn.Name = "ToolBarComponentChartChoiceIn"
        Me.ToolBarComponentChartChoiceIn.Size = New System.Drawing.Size(197, 22)
        Me.ToolBarComponentChartChoiceIn.Text = "&Entrées"
        '
        'ToolBarComponentChartChoiceInQuantity
        '
        Me.ToolBarComponentChartChoiceInQuantity.Checked = True
        Me.ToolBarComponentChartChoiceInQuantity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentChartChoiceInQuantity.Name = "ToolBarComponentChartChoiceInQuantity"
        Me.ToolBarComponentChartChoiceInQuantity.Size = New System.Drawing.Size(174, 22)
        Me.ToolBarComponentChartChoiceInQuantity.Text = "&Quantité"
        '
        'ToolBarComponentChartChoiceInCost
        '
        Me.ToolBarComponentChartChoiceInCost.Name = "ToolBarComponentChartChoiceInCost"
        Me.ToolBarComponentChartChoiceInCost.Size = New System.Drawing.Size(174, 22)
        Me.ToolBarComponentChartChoiceInCost.Text = "&Débit"
        '
        'ToolBarComponentChartChoiceInAverage
        '
        Me.ToolBarComponentChartChoiceInAverage.Name = "ToolBarComponentChartChoiceInAverage"
        Me.ToolBarComponentChartChoiceInAverage.Size = New System.Drawing.Size(174, 22)
        Me.ToolBarComponentChartChoiceInAverage.Text = "&Moyenne Débit"
        '
        'ToolBarComponentChartChoiceInSeparator1
        '
        Me.ToolBarComponentChartChoiceInSeparator1.Name = "ToolBarComponentChartChoiceInSeparator1"
        Me.ToolBarComponentChartChoiceInSeparator1.Size = New System.Drawing.Size(171, 6)
        '
        'ToolBarComponentChartChoiceInDisplay
        '
        Me.ToolBarComponentChartChoiceInDisplay.Checked = True
        Me.ToolBarComponentChartChoiceInDisplay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentChartChoiceInDisplay.Name = "ToolBarComponentChartChoiceInDisplay"
        Me.ToolBarComponentChartChoiceInDisplay.Size = New System.Drawing.Size(174, 22)
        Me.ToolBarComponentChartChoiceInDisplay.Text = "Afficher &Graphique"
        '
        'ToolBarComponentChartChoiceOut
        '
        Me.ToolBarComponentChartChoiceOut.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentChartChoiceOutQuantity, Me.ToolBarComponentChartChoiceOutCost, Me.ToolBarComponentChartChoiceOutAverage, Me.ToolBarComponentChartChoiceOutSeparator1, Me.ToolBarComponentChartChoiceOutDisplay})
        Me.ToolBarComponentChartChoiceOut.Name = "ToolBarComponentChartChoiceOut"
        Me.ToolBarComponentChartChoiceOut.Size = New System.Drawing.Size(197, 22)
        Me.ToolBarComponentChartChoiceOut.Text = "&Sorties"
        '
        'ToolBarComponentChartChoiceOutQuantity
        '
        Me.ToolBarComponentChartChoiceOutQuantity.Checked = True
        Me.ToolBarComponentChartChoiceOutQuantity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentChartChoiceOutQuantity.Name = "ToolBarComponentChartChoiceOutQuantity"
        Me.ToolBarComponentChartChoiceOutQuantity.Size = New System.Drawing.Size(174, 22)
        Me.ToolBarComponentChartChoiceOutQuantity.Text = "&Quantité"
        '
        'ToolBarComponentChartChoiceOutCost
        '
        Me.ToolBarComponentChartChoiceOutCost.Name = "ToolBarComponentChartChoiceOutCost"
        Me.ToolBarComponentChartChoiceOutCost.Size = New System.Drawing.Size(174, 22)
        Me.ToolBarComponentChartChoiceOutCost.Text = "&Crédit"
        '
        'ToolBarComponentChartChoiceOutAverage
        '
        Me.ToolBarComponentChartChoiceOutAverage.Name = "ToolBarComponentChartChoiceOutAverage"
        Me.ToolBarComponentChartChoiceOutAverage.Size = New System.Drawing.Size(174, 22)
        Me.ToolBarComponentChartChoiceOutAverage.Text = "&Moyenne Crédit"
        '
        'ToolBarComponentChartChoiceOutSeparator1
        '
        Me.ToolBarComponentChartChoiceOutSeparator1.Name = "ToolBarComponentChartChoiceOutSeparator1"
        Me.ToolBarComponentChartChoiceOutSeparator1.Size = New System.Drawing.Size(171, 6)
        '
        'ToolBarComponentChartChoiceOutDisplay
        '
        Me.ToolBarComponentChartChoiceOutDisplay.Checked = True
        Me.ToolBarComponentChartChoiceOutDisplay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentChartChoiceOutDisplay.Name = "ToolBarComponentChartChoiceOutDisplay"
        Me.ToolBarComponentChartChoiceOutDisplay.Size = New System.Drawing.Size(174, 22)
        Me.ToolBarComponentChartChoiceOutDisplay.Text = "Afficher &Graphique"
        '
        'PanelComponentHeader
        '
        Me.PanelComponentHeader.Controls.Add(Me.PanelComponent)
        Me.PanelComponentHeader.Controls.Add(Me.PictureComponent)
        Me.PanelComponentHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelComponentHeader.Location = New System.Drawing.Point(3, 3)
        Me.PanelComponentHeader.Name = "PanelComponentHeader"
        Me.PanelComponentHeader.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelComponentHeader.Size = New System.Drawing.Size(737, 60)
        Me.PanelComponentHeader.TabIndex = 10
        '
        'PanelComponent
        '
        Me.PanelComponent.Controls.Add(Me.LabelTitleCurrentComponent)
        Me.PanelComponent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelComponent.Location = New System.Drawing.Point(55, 3)
        Me.PanelComponent.Name = "PanelComponent"
        Me.PanelComponent.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelComponent.Size = New System.Drawing.Size(679, 54)
        Me.PanelComponent.TabIndex = 11
        '
        'LabelTitleCurrentComponent
        '
        Me.LabelTitleCurrentComponent.AutoEllipsis = True
        Me.LabelTitleCurrentComponent.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleCurrentComponent.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelTitleCurrentComponent.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleCurrentComponent.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleCurrentComponent.Location = New System.Drawing.Point(5, 4)
        Me.LabelTitleCurrentComponent.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelTitleCurrentComponent.Name = "LabelTitleCurrentComponent"
        Me.LabelTitleCurrentComponent.Size = New System.Drawing.Size(669, 45)
        Me.LabelTitleCurrentComponent.TabIndex = 13
        Me.LabelTitleCurrentComponent.Text = "..."
        Me.LabelTitleCurrentComponent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureComponent
        '
        Me.PictureComponent.BackColor = System.Drawing.Color.Transparent
        Me.PictureComponent.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureComponent.Image = My.Resources.Resources.ComponentStock
        Me.PictureComponent.Location = New System.Drawing.Point(3, 3)
        Me.PictureComponent.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureComponent.Name = "PictureComponent"
        Me.PictureComponent.Size = New System.Drawing.Size(52, 54)
        Me.PictureComponent.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureComponent.TabIndex = 9
        Me.PictureComponent.TabStop = False
        '
        'ToolMain
        '
        Me.ToolMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolMainExit, Me.ToolMainSeparator1, Me.ToolMainNew, Me.ToolMainOpen, Me.ToolMainSeparator2, Me.ToolMainClose, Me.ToolMainSaveUnder, Me.ToolMainSeparator3, Me.ToolMainDonate, Me.ToolMainAdvert, Me.ToolMainSeparator4, Me.ToolMainRelease, Me.ToolMainInformation, Me.ToolMainAbout})
        Me.ToolMain.Location = New System.Drawing.Point(5, 29)
        Me.ToolMain.Name = "ToolMain"
        Me.ToolMain.Size = New System.Drawing.Size(1048, 25)
        Me.ToolMain.TabIndex = 5
        '
        'ToolMainExit
        '
        Me.ToolMainExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainExit.Image = My.Resources.Resources.TurnOff
        Me.ToolMainExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainExit.Name = "ToolMainExit"
        Me.ToolMainExit.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainExit.Text = "Quitter"
        Me.ToolMainExit.ToolTipText = "Quitter le logiciel"
        '
        'ToolMainSeparator1
        '
        Me.ToolMainSeparator1.Name = "ToolMainSeparator1"
        Me.ToolMainSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolMainNew
        '
        Me.ToolMainNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainNew.Image = My.Resources.Resources.db_add_x16
        Me.ToolMainNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainNew.Name = "ToolMainNew"
        Me.ToolMainNew.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainNew.Text = "Nouvelle"
        Me.ToolMainNew.ToolTipText = "Créer une base"
        '
        'ToolMainOpen
        '
        Me.ToolMainOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainOpen.Image = My.Resources.Resources.database_edit_16x16
        Me.ToolMainOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainOpen.Name = "ToolMainOpen"
        Me.ToolMainOpen.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainOpen.Text = "Ouvrir"
        Me.ToolMainOpen.ToolTipText = "Ouvrir une base depuis un fichier"
        '
        'ToolMainSeparator2
        '
        Me.ToolMainSeparator2.Name = "ToolMainSeparator2"
        Me.ToolMainSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolMainClose
        '
        Me.ToolMainClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainClose.Enabled = False
        Me.ToolMainClose.Image = My.Resources.Resources.database_16x16
        Me.ToolMainClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainClose.Name = "ToolMainClose"
        Me.ToolMainClose.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainClose.Text = "Fermer"
        Me.ToolMainClose.ToolTipText = "Fermer la base courante"
        '
        'ToolMainSaveUnder
        '
        Me.ToolMainSaveUnder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainSaveUnder.Enabled = False
        Me.ToolMainSaveUnder.Image = My.Resources.Resources.DataSave2
        Me.ToolMainSaveUnder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainSaveUnder.Name = "ToolMainSaveUnder"
        Me.ToolMainSaveUnder.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainSaveUnder.Text = "Enregistrer"
        Me.ToolMainSaveUnder.ToolTipText = "Enregistrer la base dans un autre fichier"
        '
        'ToolMainSeparator3
        '
        Me.ToolMainSeparator3.Name = "ToolMainSeparator3"
        Me.ToolMainSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolMainDonate
        '
        Me.ToolMainDonate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainDonate.Image = My.Resources.Resources.Paypalx16
        Me.ToolMainDonate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainDonate.Name = "ToolMainDonate"
        Me.ToolMainDonate.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainDonate.Text = "Don"
        Me.ToolMainDonate.ToolTipText = "Faites un don sécurisé via Paypal"
        '
        'ToolMainAdvert
        '
        Me.ToolMainAdvert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainAdvert.Image = My.Resources.Resources.AdvertDelete
        Me.ToolMainAdvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainAdvert.Name = "ToolMainAdvert"
        Me.ToolMainAdvert.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainAdvert.ToolTipText = "Supprimer la publicité..."
        '
        'ToolMainSeparator4
        '
        Me.ToolMainSeparator4.Name = "ToolMainSeparator4"
        Me.ToolMainSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolMainRelease
        '
        Me.ToolMainRelease.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainRelease.Image = My.Resources.Resources.Download
        Me.ToolMainRelease.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainRelease.Name = "ToolMainRelease"
        Me.ToolMainRelease.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainRelease.Text = "Version"
        Me.ToolMainRelease.ToolTipText = "Vérification nouvelle version..."
        '
        'ToolMainInformation
        '
        Me.ToolMainInformation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainInformation.Image = My.Resources.Resources.IcoHelp
        Me.ToolMainInformation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainInformation.Name = "ToolMainInformation"
        Me.ToolMainInformation.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainInformation.Text = "Aide"
        Me.ToolMainInformation.ToolTipText = "Accès à des informations détaillées sur le logiciel..."
        '
        'ToolMainAbout
        '
        Me.ToolMainAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainAbout.Image = My.Resources.Resources.IcoInfo
        Me.ToolMainAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainAbout.Name = "ToolMainAbout"
        Me.ToolMainAbout.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainAbout.Text = "A propos"
        Me.ToolMainAbout.ToolTipText = "A propos du logiciel..."
        '
        'StatusMain
        '
        Me.StatusMain.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.StatusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonStatusAlert, Me.ButtonStatusError, Me.ButtonStatusTrace, Me.LabelStatusInfo, Me.LabelStatusDir})
        Me.StatusMain.Location = New System.Drawing.Point(5, 545)
        Me.StatusMain.Name = "StatusMain"
        Me.StatusMain.ShowItemToolTips = True
        Me.StatusMain.Size = New System.Drawing.Size(1048, 25)
        Me.StatusMain.TabIndex = 6
        '
        'ButtonStatusAlert
        '
        Me.ButtonStatusAlert.Enabled = False
        Me.ButtonStatusAlert.Image = CType(resources.GetObject("ButtonStatusAlert.Image"), System.Drawing.Image)
        Me.ButtonStatusAlert.Name = "ButtonStatusAlert"
        Me.ButtonStatusAlert.ShowDropDownArrow = False
        Me.ButtonStatusAlert.Size = New System.Drawing.Size(20, 23)
        Me.ButtonStatusAlert.ToolTipText = "Votre attention est requise"
        '
        'ButtonStatusError
        '
        Me.ButtonStatusError.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonStatusError.Enabled = False
        Me.ButtonStatusError.Image = My.Resources.Resources.Warning
        Me.ButtonStatusError.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonStatusError.Name = "ButtonStatusError"
        Me.ButtonStatusError.Size = New System.Drawing.Size(16, 20)
        Me.ButtonStatusError.ToolTipText = "Affichage des erreurs survenues à l'exécution du programme..."
        '
        'ButtonStatusTrace
        '
        Me.ButtonStatusTrace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonStatusTrace.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonStatusOpenLastFile, Me.ButtonStatusMyDocuments, Me.ButtonStatusSeparator, Me.ButtonStatusOptionSeparator1, Me.ButtonStatusClearClipboard, Me.ButtonStatusTraceActivate, Me.ButtonStatusTraceDisplay, Me.ButtonStatusOptionSeparator2, Me.ButtonStatusBrowser, Me.ButtonStatusLoadWeb, Me.ButtonStatusCheckRelease})
        Me.ButtonStatusTrace.Image = My.Resources.Resources.Options
        Me.ButtonStatusTrace.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonStatusTrace.Name = "ButtonStatusTrace"
        Me.ButtonStatusTrace.Size = New System.Drawing.Size(29, 23)
        Me.ButtonStatusTrace.ToolTipText = "Options et Traces"
        '
        'ButtonStatusOpenLastFile
        '
        Me.ButtonStatusOpenLastFile.Checked = True
        Me.ButtonStatusOpenLastFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusOpenLastFile.Name = "ButtonStatusOpenLastFile"
        Me.ButtonStatusOpenLastFile.Size = New System.Drawing.Size(381, 22)
        Me.ButtonStatusOpenLastFile.Text = "Ouvrir la dernière &Base consultée"
        '
        'ButtonStatusMyDocuments
        '
        Me.ButtonStatusMyDocuments.Checked = True
        Me.ButtonStatusMyDocuments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusMyDocuments.Name = "ButtonStatusMyDocuments"
        Me.ButtonStatusMyDocuments.Size = New System.Drawing.Size(381, 22)
        Me.ButtonStatusMyDocuments.Text = "&Utiliser le dossier Mes Documents pour les données..."
        '
        'ButtonStatusSeparator
        '
        Me.ButtonStatusSeparator.Checked = True
        Me.ButtonStatusSeparator.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusSeparator.Name = "ButtonStatusSeparator"
        Me.ButtonStatusSeparator.Size = New System.Drawing.Size(381, 22)
        Me.ButtonStatusSeparator.Text = "&Image de séparation des principales zones"
        '
        'ButtonStatusOptionSeparator1
        '
        Me.ButtonStatusOptionSeparator1.Name = "ButtonStatusOptionSeparator1"
        Me.ButtonStatusOptionSeparator1.Size = New System.Drawing.Size(378, 6)
        '
        'ButtonStatusClearClipboard
        '
        Me.ButtonStatusClearClipboard.Name = "ButtonStatusClearClipboard"
        Me.ButtonStatusClearClipboard.Size = New System.Drawing.Size(381, 22)
        Me.ButtonStatusClearClipboard.Text = "Vider le &presse-papier en quittant le logiciel"
        '
        'ButtonStatusTraceActivate
        '
        Me.ButtonStatusTraceActivate.Checked = True
        Me.ButtonStatusTraceActivate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusTraceActivate.Name = "ButtonStatusTraceActivate"
        Me.ButtonStatusTraceActivate.Size = New System.Drawing.Size(381, 22)
        Me.ButtonStatusTraceActivate.Text = "&Activer l'enregistrement des traces d'activités"
        '
        'ButtonStatusTraceDisplay
        '
        Me.ButtonStatusTraceDisplay.Enabled = False
        Me.ButtonStatusTraceDisplay.Image = CType(resources.GetObject("ButtonStatusTraceDisplay.Image"), System.Drawing.Image)
        Me.ButtonStatusTraceDisplay.Name = "ButtonStatusTraceDisplay"
        Me.ButtonStatusTraceDisplay.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.ButtonStatusTraceDisplay.Size = New System.Drawing.Size(381, 22)
        Me.ButtonStatusTraceDisplay.Text = "&Ouvrir la fenêtre des traces d'activités..."
        '
        'ButtonStatusOptionSeparator2
        '
        Me.ButtonStatusOptionSeparator2.Name = "ButtonStatusOptionSeparator2"
        Me.ButtonStatusOptionSeparator2.Size = New System.Drawing.Size(378, 6)
        '
        'ButtonStatusBrowser
        '
        Me.ButtonStatusBrowser.Checked = True
        Me.ButtonStatusBrowser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusBrowser.Name = "ButtonStatusBrowser"
        Me.ButtonStatusBrowser.Size = New System.Drawing.Size(381, 22)
        Me.ButtonStatusBrowser.Text = "&Navigateur Windows par défaut..."
        '
        'ButtonStatusLoadWeb
        '
        Me.ButtonStatusLoadWeb.Name = "ButtonStatusLoadWeb"
        Me.ButtonStatusLoadWeb.Size = New System.Drawing.Size(381, 22)
        Me.ButtonStatusLoadWeb.Text = "Ne pas charger la page Web au démarrage de l'application"
        Me.ButtonStatusLoadWeb.Visible = False
        '
        'ButtonStatusCheckRelease
        '
        Me.ButtonStatusCheckRelease.Checked = True
        Me.ButtonStatusCheckRelease.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusCheckRelease.Name = "ButtonStatusCheckRelease"
        Me.ButtonStatusCheckRelease.Size = New System.Drawing.Size(381, 22)
        Me.ButtonStatusCheckRelease.Text = "&Vérification automatique d'une nouvelle version"
        '
        'LabelStatusInfo
        '
        Me.LabelStatusInfo.DoubleClickEnabled = True
        Me.LabelStatusInfo.Image = My.Resources.Resources.Comment
        Me.LabelStatusInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelStatusInfo.Name = "LabelStatusInfo"
        Me.LabelStatusInfo.Size = New System.Drawing.Size(948, 20)
        Me.LabelStatusInfo.Spring = True
        Me.LabelStatusInfo.Text = "    "
        Me.LabelStatusInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelStatusInfo.ToolTipText = "Zone d'affichage d'information sur le traitement logiciel en cours"
        '
        'LabelStatusDir
        '
        Me.LabelStatusDir.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.LabelStatusDir.Image = My.Resources.Resources.folder
        Me.LabelStatusDir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelStatusDir.IsLink = True
        Me.LabelStatusDir.Name = "LabelStatusDir"
        Me.LabelStatusDir.Size = New System.Drawing.Size(20, 20)
        Me.LabelStatusDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelStatusDir.ToolTipText = "Dossier par défaut pour les données"
        '
        'TimerNewVersion
        '
        Me.TimerNewVersion.Interval = 150
        Me.TimerNewVersion.Tag = "1"
        '
        'TimerAutoClose
        '
        Me.TimerAutoClose.Enabled = True
        Me.TimerAutoClose.Interval = 1000
        '
        'ImageListIcon
        '
        Me.ImageListIcon.ImageStream = CType(resources.GetObject("ImageListIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListIcon.Images.SetKeyName(0, "Bad")
        Me.ImageListIcon.Images.SetKeyName(1, "Good")
        Me.ImageListIcon.Images.SetKeyName(2, "Level0")
        Me.ImageListIcon.Images.SetKeyName(3, "Level1")
        Me.ImageListIcon.Images.SetKeyName(4, "Level2")
        Me.ImageListIcon.Images.SetKeyName(5, "Level3")
        Me.ImageListIcon.Images.SetKeyName(6, "Level4")
        Me.ImageListIcon.Images.SetKeyName(7, "Level5")
        Me.ImageListIcon.Images.SetKeyName(8, "Level6")
        '
        'ToolBarComponentOutSeparator5
        '
        Me.ToolBarComponentOutSeparator5.Name = "ToolBarComponentOutSeparator5"
        Me.ToolBarComponentOutSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentInSeparator4
        '
        Me.ToolBarComponentInSeparator4.Name = "ToolBarComponentInSeparator4"
        Me.ToolBarComponentInSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentInDelete
        '
        Me.ToolBarComponentInDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentInDelete.Image = My.Resources.Resources.Delete
        Me.ToolBarComponentInDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentInDelete.Name = "ToolBarComponentInDelete"
        Me.ToolBarComponentInDelete.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentInDelete.Text = "Supprimer"
        Me.ToolBarComponentInDelete.ToolTipText = "Supprimer la ligne sélectionnée..."
        '
        'ToolBarComponentOutDelete
        '
        Me.ToolBarComponentOutDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentOutDelete.Image = My.Resources.Resources.Delete
        Me.ToolBarComponentOutDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentOutDelete.Name = "ToolBarComponentOutDelete"
        Me.ToolBarComponentOutDelete.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentOutDelete.Text = "Supprimer"
        Me.ToolBarComponentOutDelete.ToolTipText = "Supprimer la ligne sélectionnée..."
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1058, 575)
        Me.Controls.Add(Me.SplitMainForm)
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.ToolMain)
        Me.Controls.Add(Me.MenuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuMain
        Me.MinimumSize = New System.Drawing.Size(800, 475)
        Me.Name = "MainForm"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Text = TitleLabel
        Me.MenuMain.ResumeLayout(False)
        Me.MenuMain.PerformLayout()
        Me.SplitMainForm.Panel1.ResumeLayout(False)
        Me.SplitMainForm.Panel2.ResumeLayout(False)
        CType(Me.SplitMainForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitMainForm.ResumeLayout(False)
        Me.SplitDataTree.Panel1.ResumeLayout(False)
        Me.SplitDataTree.Panel1.PerformLayout()
        Me.SplitDataTree.Panel2.ResumeLayout(False)
        Me.SplitDataTree.Panel2.PerformLayout()
        CType(Me.SplitDataTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitDataTree.ResumeLayout(False)
        Me.ToolBarTree.ResumeLayout(False)
        Me.ToolBarTree.PerformLayout()
        CType(Me.PictureOfStock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolBarDescription.ResumeLayout(False)
        Me.ToolBarDescription.PerformLayout()
        CType(Me.TabDatabase, System.Windows.Forms.Control).ResumeLayout(False)
        Me.TabDatabaseAbout.ResumeLayout(False)
        Me.SplitAbout.Panel1.ResumeLayout(False)
        Me.SplitAbout.Panel2.ResumeLayout(False)
        CType(Me.SplitAbout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitAbout.ResumeLayout(False)
        Me.PanelAboutHeader.ResumeLayout(False)
        Me.PanelAboutHeader.PerformLayout()
        CType(Me.PictureApplication, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDatabaseInformation.ResumeLayout(False)
        Me.PanelHeaderInformation.ResumeLayout(False)
        Me.PanelHeaderInformation.PerformLayout()
        CType(Me.PictureInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDatabaseProperties.ResumeLayout(False)
        Me.TabDatabaseProperties.PerformLayout()
        Me.ToolPropertyNote.ResumeLayout(False)
        Me.ToolPropertyNote.PerformLayout()
        Me.PanelPropertyInformation.ResumeLayout(False)
        Me.PanelPropertyInformation.PerformLayout()
        CType(Me.PicturePasswordStrength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePasswordConfirm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureProperty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPropertyCommand.ResumeLayout(False)
        Me.TabDatabaseOptions.ResumeLayout(False)
        Me.TabControlOption.ResumeLayout(False)
        Me.TabControlOptionDisplay.ResumeLayout(False)
        Me.TabControlOptionDisplay.PerformLayout()
        CType(Me.BackcolorDatabaseView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptionDurationAutoClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureOptionDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlOptionBackup.ResumeLayout(False)
        Me.TabControlOptionBackup.PerformLayout()
        CType(Me.PictureOptionBackup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBackupDirConfirm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptionNumberAutoBackup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlOptionManagement.ResumeLayout(False)
        Me.TabControlOptionManagement.PerformLayout()
        CType(Me.PictureOptionManagement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOptionCommand.ResumeLayout(False)
        Me.TabDatabaseStatistics.ResumeLayout(False)
        Me.TabDatabaseStatistics.PerformLayout()
        CType(Me.PictureStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDatabaseProductsList.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDatabaseProduct.ResumeLayout(False)
        Me.PanelProductHeader.ResumeLayout(False)
        Me.PanelProductHeader.PerformLayout()
        CType(Me.PictureProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDatabaseComponentsList.ResumeLayout(False)
        Me.TabComponents.ResumeLayout(False)
        Me.TabComponentsSummary.ResumeLayout(False)
        Me.SplitContainerComponents.Panel1.ResumeLayout(False)
        Me.SplitContainerComponents.Panel1.PerformLayout()
        Me.SplitContainerComponents.Panel2.ResumeLayout(False)
        Me.SplitContainerComponents.Panel2.PerformLayout()
        CType(Me.SplitContainerComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerComponents.ResumeLayout(False)
        CType(Me.DataGridComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolBarAllComponents.ResumeLayout(False)
        Me.ToolBarAllComponents.PerformLayout()
        CType(Me.ChartComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolBarAllComponentsChart.ResumeLayout(False)
        Me.ToolBarAllComponentsChart.PerformLayout()
        Me.TabComponentsSpecificVue.ResumeLayout(False)
        Me.TabComponentsSpecificVue.PerformLayout()
        Me.ToolBarAllComponentsSpecificVue.ResumeLayout(False)
        Me.ToolBarAllComponentsSpecificVue.PerformLayout()
        Me.PanelComponentsHeader.ResumeLayout(False)
        Me.PanelComponentsHeader.PerformLayout()
        CType(Me.PictureComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDatabaseComponent.ResumeLayout(False)
        Me.TabComponent.ResumeLayout(False)
        Me.TabComponentInOut.ResumeLayout(False)
        Me.TabComponentInOut.PerformLayout()
        Me.SplitContainerComponent.Panel1.ResumeLayout(False)
        Me.SplitContainerComponent.Panel1.PerformLayout()
        Me.SplitContainerComponent.Panel2.ResumeLayout(False)
        Me.SplitContainerComponent.Panel2.PerformLayout()
        CType(Me.SplitContainerComponent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerComponent.ResumeLayout(False)
        CType(Me.DataGridComponentIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelComponentIn.ResumeLayout(False)
        Me.ToolBarComponentIn.ResumeLayout(False)
        Me.ToolBarComponentIn.PerformLayout()
        CType(Me.DataGridComponentOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelComponentOut.ResumeLayout(False)
        Me.ToolBarComponentOut.ResumeLayout(False)
        Me.ToolBarComponentOut.PerformLayout()
        Me.ToolBarComponent.ResumeLayout(False)
        Me.ToolBarComponent.PerformLayout()
        Me.TabComponentDescription.ResumeLayout(False)
        Me.TabComponentDescription.PerformLayout()
        Me.ToolBarBarCode.ResumeLayout(False)
        Me.ToolBarBarCode.PerformLayout()
        Me.ToolBarComponentDetails.ResumeLayout(False)
        Me.ToolBarComponentDetails.PerformLayout()
        Me.TabComponentInOutStat.ResumeLayout(False)
        Me.TabComponentInOutStat.PerformLayout()
        CType(Me.ChartComponent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolBarComponentChart.ResumeLayout(False)
        Me.ToolBarComponentChart.PerformLayout()
        Me.PanelComponentHeader.ResumeLayout(False)
        Me.PanelComponent.ResumeLayout(False)
        CType(Me.PictureComponent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolMain.ResumeLayout(False)
        Me.ToolMain.PerformLayout()
        Me.StatusMain.ResumeLayout(False)
        Me.StatusMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
