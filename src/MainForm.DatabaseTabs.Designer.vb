Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.ImageListTree.Images.SetKeyName(17, "Book2")
        Me.ImageListTree.Images.SetKeyName(18, "Book3")
        Me.ImageListTree.Images.SetKeyName(19, "Clock1")
        Me.ImageListTree.Images.SetKeyName(20, "Clock2")
        Me.ImageListTree.Images.SetKeyName(21, "Watch1")
        Me.ImageListTree.Images.SetKeyName(22, "Anchor1")
        Me.ImageListTree.Images.SetKeyName(23, "Anchor2")
        Me.ImageListTree.Images.SetKeyName(24, "Key1")
        Me.ImageListTree.Images.SetKeyName(25, "Key2")
        Me.ImageListTree.Images.SetKeyName(26, "Briefcase1")
        Me.ImageListTree.Images.SetKeyName(27, "Briefcase2")
        Me.ImageListTree.Images.SetKeyName(28, "Briefcase3")
        Me.ImageListTree.Images.SetKeyName(29, "Briefcase4")
        Me.ImageListTree.Images.SetKeyName(30, "Tool1")
        Me.ImageListTree.Images.SetKeyName(31, "Tool2")
        Me.ImageListTree.Images.SetKeyName(32, "Tool3")
        Me.ImageListTree.Images.SetKeyName(33, "Tool4")
        Me.ImageListTree.Images.SetKeyName(34, "Cut1")
        Me.ImageListTree.Images.SetKeyName(35, "Cut2")
        Me.ImageListTree.Images.SetKeyName(36, "Disk1")
        Me.ImageListTree.Images.SetKeyName(37, "Disk2")
        Me.ImageListTree.Images.SetKeyName(38, "Disk3")
        Me.ImageListTree.Images.SetKeyName(39, "Tape1")
        Me.ImageListTree.Images.SetKeyName(40, "Pen1")
        Me.ImageListTree.Images.SetKeyName(41, "Pen2")
        Me.ImageListTree.Images.SetKeyName(42, "Pen3")
        Me.ImageListTree.Images.SetKeyName(43, "Phone1")
        Me.ImageListTree.Images.SetKeyName(44, "Phone2")
        Me.ImageListTree.Images.SetKeyName(45, "Phone3")
        Me.ImageListTree.Images.SetKeyName(46, "Phone4")
        Me.ImageListTree.Images.SetKeyName(47, "Computer1")
        Me.ImageListTree.Images.SetKeyName(48, "Computer2")
        Me.ImageListTree.Images.SetKeyName(49, "Computer3")
        Me.ImageListTree.Images.SetKeyName(50, "Computer4")
        Me.ImageListTree.Images.SetKeyName(51, "Print1")
        Me.ImageListTree.Images.SetKeyName(52, "Memory1")
        Me.ImageListTree.Images.SetKeyName(53, "Memory2")
        Me.ImageListTree.Images.SetKeyName(54, "Memory3")
        Me.ImageListTree.Images.SetKeyName(55, "Card1")
        Me.ImageListTree.Images.SetKeyName(56, "Card2")
        Me.ImageListTree.Images.SetKeyName(57, "Keyb1")
        Me.ImageListTree.Images.SetKeyName(58, "Mouse1")
        Me.ImageListTree.Images.SetKeyName(59, "Car1")
        Me.ImageListTree.Images.SetKeyName(60, "Car2")
        Me.ImageListTree.Images.SetKeyName(61, "Car3")
        Me.ImageListTree.Images.SetKeyName(62, "Cycle1")
        Me.ImageListTree.Images.SetKeyName(63, "Cycle2")
        Me.ImageListTree.Images.SetKeyName(64, "Plane1")
        Me.ImageListTree.Images.SetKeyName(65, "Gift1")
        Me.ImageListTree.Images.SetKeyName(66, "Gift2")
        Me.ImageListTree.Images.SetKeyName(67, "Gift3")
        Me.ImageListTree.Images.SetKeyName(68, "Light1")
        Me.ImageListTree.Images.SetKeyName(69, "Light2")
        Me.ImageListTree.Images.SetKeyName(70, "Light3")
        Me.ImageListTree.Images.SetKeyName(71, "Light4")
        Me.ImageListTree.Images.SetKeyName(72, "Atom1")
        Me.ImageListTree.Images.SetKeyName(73, "Atom2")
        Me.ImageListTree.Images.SetKeyName(74, "Atom3")
        Me.ImageListTree.Images.SetKeyName(75, "Atom4")
        Me.ImageListTree.Images.SetKeyName(76, "Bomb1")
        Me.ImageListTree.Images.SetKeyName(77, "Trash1")
        Me.ImageListTree.Images.SetKeyName(78, "Trash2")
        Me.ImageListTree.Images.SetKeyName(79, "Photo1")
        Me.ImageListTree.Images.SetKeyName(80, "Animal1")
        Me.ImageListTree.Images.SetKeyName(81, "Animal2")
        Me.ImageListTree.Images.SetKeyName(82, "Animal3")
        Me.ImageListTree.Images.SetKeyName(83, "Film1")
        Me.ImageListTree.Images.SetKeyName(84, "Star1")
        Me.ImageListTree.Images.SetKeyName(85, "Star2")
        Me.ImageListTree.Images.SetKeyName(86, "Star3")
        Me.ImageListTree.Images.SetKeyName(87, "Star4")
        Me.ImageListTree.Images.SetKeyName(88, "Coin1")
        Me.ImageListTree.Images.SetKeyName(89, "GreenDown")
        Me.ImageListTree.Images.SetKeyName(90, "GreenRight")
        Me.ImageListTree.Images.SetKeyName(91, "GreenLeft")
        Me.ImageListTree.Images.SetKeyName(92, "GreenUp")
        Me.ImageListTree.Images.SetKeyName(93, "BlueTopUp")
        Me.ImageListTree.Images.SetKeyName(94, "BlueTopDown")
        Me.ImageListTree.Images.SetKeyName(95, "GreenTopUp")
        Me.ImageListTree.Images.SetKeyName(96, "GreenTopDown")
        Me.ImageListTree.Images.SetKeyName(97, "Support")
        Me.ImageListTree.Images.SetKeyName(98, "Compass")
        Me.ImageListTree.Images.SetKeyName(99, "Heart")
        Me.ImageListTree.Images.SetKeyName(100, "Yang")
        Me.ImageListTree.Images.SetKeyName(101, "Bomb")
        Me.ImageListTree.Images.SetKeyName(102, "OS1")
        Me.ImageListTree.Images.SetKeyName(103, "OS2")
        Me.ImageListTree.Images.SetKeyName(104, "OS3")
        Me.ImageListTree.Images.SetKeyName(105, "OS4")
        Me.ImageListTree.Images.SetKeyName(106, "Sex1")
        Me.ImageListTree.Images.SetKeyName(107, "Sex2")
        Me.ImageListTree.Images.SetKeyName(108, "Sex3")
        Me.ImageListTree.Images.SetKeyName(109, "Sex4")
        Me.ImageListTree.Images.SetKeyName(110, "Sex5")
        Me.ImageListTree.Images.SetKeyName(111, "Money1")
        Me.ImageListTree.Images.SetKeyName(112, "Money2")
        Me.ImageListTree.Images.SetKeyName(113, "Money3")
        Me.ImageListTree.Images.SetKeyName(114, "Money4")
        Me.ImageListTree.Images.SetKeyName(115, "Money5")
        Me.ImageListTree.Images.SetKeyName(116, "RedRight")
        Me.ImageListTree.Images.SetKeyName(117, "RedLeft")
        Me.ImageListTree.Images.SetKeyName(118, "RedDown")
        Me.ImageListTree.Images.SetKeyName(119, "RedUp")
        '
        'ToolBarTree
        '
        Me.ToolBarTree.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarTreeAdd, Me.ToolBarTreeChange, Me.ToolBarTreeSeparator1, Me.ToolBarTreeDelete, Me.ToolBarTreeSeparator2, Me.ToolBarTreeSearch, Me.ToolBarTreeSearchBarcode, Me.ToolBarTreeLabelBarcode})
        Me.ToolBarTree.Location = New System.Drawing.Point(3, 3)
        Me.ToolBarTree.Name = "ToolBarTree"
        Me.ToolBarTree.Size = New System.Drawing.Size(262, 25)
        Me.ToolBarTree.TabIndex = 0
        '
        'ToolBarTreeAdd
        '
        Me.ToolBarTreeAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarTreeAdd.Enabled = False
        Me.ToolBarTreeAdd.Image = My.Resources.Resources.Add
        Me.ToolBarTreeAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarTreeAdd.Name = "ToolBarTreeAdd"
        Me.ToolBarTreeAdd.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarTreeAdd.Text = "Ajouter"
        Me.ToolBarTreeAdd.ToolTipText = "Ajouter un item"
        '
        'ToolBarTreeChange
        '
        Me.ToolBarTreeChange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarTreeChange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarTreeChangeColor, Me.ToolBarTreeChangeIcon})
        Me.ToolBarTreeChange.Enabled = False
        Me.ToolBarTreeChange.Image = My.Resources.Resources.Sync
        Me.ToolBarTreeChange.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarTreeChange.Name = "ToolBarTreeChange"
        Me.ToolBarTreeChange.Size = New System.Drawing.Size(29, 22)
        Me.ToolBarTreeChange.Text = "Modifier"
        Me.ToolBarTreeChange.ToolTipText = "Modifier la sélection"
        '
        'ToolBarTreeChangeColor
        '
        Me.ToolBarTreeChangeColor.Image = My.Resources.Resources.Color
        Me.ToolBarTreeChangeColor.Name = "ToolBarTreeChangeColor"
        Me.ToolBarTreeChangeColor.Size = New System.Drawing.Size(193, 22)
        Me.ToolBarTreeChangeColor.Text = "&Associer une couleur..."
        '
        'ToolBarTreeChangeIcon
        '
        Me.ToolBarTreeChangeIcon.Image = CType(resources.GetObject("ToolBarTreeChangeIcon.Image"), System.Drawing.Image)
        Me.ToolBarTreeChangeIcon.Name = "ToolBarTreeChangeIcon"
        Me.ToolBarTreeChangeIcon.Size = New System.Drawing.Size(193, 22)
        Me.ToolBarTreeChangeIcon.Text = "&Changer l'icone..."
        '
        'ToolBarTreeSeparator1
        '
        Me.ToolBarTreeSeparator1.Name = "ToolBarTreeSeparator1"
        Me.ToolBarTreeSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarTreeDelete
        '
        Me.ToolBarTreeDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarTreeDelete.Enabled = False
        Me.ToolBarTreeDelete.Image = My.Resources.Resources.Delete
        Me.ToolBarTreeDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarTreeDelete.Name = "ToolBarTreeDelete"
        Me.ToolBarTreeDelete.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarTreeDelete.Text = "Supprimer"
        Me.ToolBarTreeDelete.ToolTipText = "Supprimer la sélection"
        '
        'ToolBarTreeSeparator2
        '
        Me.ToolBarTreeSeparator2.Name = "ToolBarTreeSeparator2"
        Me.ToolBarTreeSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarTreeSearch
        '
        Me.ToolBarTreeSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarTreeSearch.Enabled = False
        Me.ToolBarTreeSearch.Image = My.Resources.Resources.View
        Me.ToolBarTreeSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarTreeSearch.Name = "ToolBarTreeSearch"
        Me.ToolBarTreeSearch.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarTreeSearch.Text = "Chercher"
        Me.ToolBarTreeSearch.ToolTipText = "Chercher une information..."
        '
        'ToolBarTreeSearchBarcode
        '
        Me.ToolBarTreeSearchBarcode.TextBox.MinimumSize = New System.Drawing.Size(100, 0)
        Me.ToolBarTreeSearchBarcode.HideSelection = False
        Me.ToolBarTreeSearchBarcode.Name = "ToolBarTreeSearchBarcode"
        Me.ToolBarTreeSearchBarcode.Size = New System.Drawing.Size(100, 25)
        Me.ToolBarTreeSearchBarcode.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolBarTreeLabelBarcode
        '
        Me.ToolBarTreeLabelBarcode.Image = My.Resources.Resources.barcode_16x16
        Me.ToolBarTreeLabelBarcode.Name = "ToolBarTreeLabelBarcode"
        Me.ToolBarTreeLabelBarcode.Size = New System.Drawing.Size(16, 22)
        '
        'PictureOfStock
        '
        Me.PictureOfStock.BackColor = System.Drawing.Color.Transparent
        Me.PictureOfStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureOfStock.Location = New System.Drawing.Point(3, 92)
        Me.PictureOfStock.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureOfStock.Name = "PictureOfStock"
        Me.PictureOfStock.Size = New System.Drawing.Size(262, 107)
        Me.PictureOfStock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureOfStock.TabIndex = 10
        Me.PictureOfStock.TabStop = False
        Me.ToolTipLanguage.SetToolTip(Me.PictureOfStock, "Image du Composant")
        '
        'PictureBarcode
        '
        Me.PictureBarcode.BackColor = System.Drawing.Color.White
        Me.PictureBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBarcode.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBarcode.Location = New System.Drawing.Point(3, 28)
        Me.PictureBarcode.Name = "PictureBarcode"
        Me.PictureBarcode.Padding = New System.Windows.Forms.Padding(3)
        Me.PictureBarcode.Size = New System.Drawing.Size(262, 64)
        Me.PictureBarcode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBarcode.TabIndex = 17
        Me.PictureBarcode.TabStop = False
        Me.PictureBarcode.Visible = False
        '
        'ToolBarDescription
        '
        Me.ToolBarDescription.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarDescription.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarDescriptionLinkImage, Me.ToolBarDescriptionLinkFile, Me.ToolBarDescriptionLinkWeb})
        Me.ToolBarDescription.Location = New System.Drawing.Point(3, 3)
        Me.ToolBarDescription.Name = "ToolBarDescription"
        Me.ToolBarDescription.Size = New System.Drawing.Size(262, 25)
        Me.ToolBarDescription.TabIndex = 11
        '
        'ToolBarDescriptionLinkImage
        '
        Me.ToolBarDescriptionLinkImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarDescriptionLinkImage.Image = CType(resources.GetObject("ToolBarDescriptionLinkImage.Image"), System.Drawing.Image)
        Me.ToolBarDescriptionLinkImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarDescriptionLinkImage.Name = "ToolBarDescriptionLinkImage"
        Me.ToolBarDescriptionLinkImage.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarDescriptionLinkImage.ToolTipText = "Image du Composant"
        '
        'ToolBarDescriptionLinkFile
        '
        Me.ToolBarDescriptionLinkFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarDescriptionLinkFile.Image = My.Resources.Resources.File
        Me.ToolBarDescriptionLinkFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarDescriptionLinkFile.Name = "ToolBarDescriptionLinkFile"
        Me.ToolBarDescriptionLinkFile.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarDescriptionLinkFile.ToolTipText = "Fichier associé au Composant"
        '
        'ToolBarDescriptionLinkWeb
        '
        Me.ToolBarDescriptionLinkWeb.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarDescriptionLinkWeb.Image = My.Resources.Resources.world
        Me.ToolBarDescriptionLinkWeb.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarDescriptionLinkWeb.Name = "ToolBarDescriptionLinkWeb"
        Me.ToolBarDescriptionLinkWeb.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarDescriptionLinkWeb.ToolTipText = "Page Web du Composant"
        '
        'TabDatabase
        '
        Me.TabDatabase.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabDatabase.Controls.Add(Me.TabDatabaseAbout)
        Me.TabDatabase.Controls.Add(Me.TabDatabaseInformation)
        Me.TabDatabase.Controls.Add(Me.TabDatabaseProperties)
        Me.TabDatabase.Controls.Add(Me.TabDatabaseOptions)
        Me.TabDatabase.Controls.Add(Me.TabDatabaseStatistics)
        Me.TabDatabase.Controls.Add(Me.TabDatabaseProductsList)
        Me.TabDatabase.Controls.Add(Me.TabDatabaseProduct)
        Me.TabDatabase.Controls.Add(Me.TabDatabaseComponentsList)
        Me.TabDatabase.Controls.Add(Me.TabDatabaseComponent)
        Me.TabDatabase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabDatabase.Location = New System.Drawing.Point(3, 3)
        Me.TabDatabase.Name = "TabDatabase"
        Me.TabDatabase.Padding = New System.Drawing.Point(3, 3)
        Me.TabDatabase.SelectedIndex = 0
        Me.TabDatabase.Size = New System.Drawing.Size(751, 481)
        Me.TabDatabase.TabIndex = 0
        '
        'TabDatabaseAbout
        '
        Me.TabDatabaseAbout.BackColor = System.Drawing.Color.White
        Me.TabDatabaseAbout.BackgroundImage = CType(resources.GetObject("TabDatabaseAbout.BackgroundImage"), System.Drawing.Image)
        Me.TabDatabaseAbout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.TabDatabaseAbout.Controls.Add(Me.SplitAbout)
        Me.TabDatabaseAbout.Controls.Add(Me.PanelAboutHeader)
        Me.TabDatabaseAbout.Location = New System.Drawing.Point(4, 25)
        Me.TabDatabaseAbout.Name = "TabDatabaseAbout"
        Me.TabDatabaseAbout.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDatabaseAbout.Size = New System.Drawing.Size(743, 452)
        Me.TabDatabaseAbout.TabIndex = 0
        Me.TabDatabaseAbout.Text = "About"
        '
        'SplitAbout
        '
        Me.SplitAbout.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitAbout.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitAbout.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitAbout.Location = New System.Drawing.Point(3, 76)
        Me.SplitAbout.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitAbout.Name = "SplitAbout"
        Me.SplitAbout.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitAbout.Panel1
        '
        Me.SplitAbout.Panel1.Controls.Add(Me.WebCopyright)
        Me.SplitAbout.Panel1MinSize = 100
        '
        'SplitAbout.Panel2
        '
        Me.SplitAbout.Panel2.Controls.Add(Me.WebAbout)
        Me.SplitAbout.Panel2MinSize = 100
        Me.SplitAbout.Size = New System.Drawing.Size(737, 373)
        Me.SplitAbout.SplitterDistance = 100
        Me.SplitAbout.SplitterWidth = 9
        Me.SplitAbout.TabIndex = 16
        '
        'WebCopyright
        '
        Me.WebCopyright.AllowWebBrowserDrop = False
        Me.WebCopyright.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebCopyright.IsWebBrowserContextMenuEnabled = False
        Me.WebCopyright.Location = New System.Drawing.Point(0, 0)
        Me.WebCopyright.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebCopyright.Name = "WebCopyright"
        Me.WebCopyright.ScriptErrorsSuppressed = True
        Me.WebCopyright.Size = New System.Drawing.Size(733, 96)
        Me.WebCopyright.TabIndex = 9
        Me.WebCopyright.TabStop = False
        Me.WebCopyright.Url = New System.Uri("", System.UriKind.Relative)
        Me.WebCopyright.WebBrowserShortcutsEnabled = False
        '
        'WebAbout
        '
        Me.WebAbout.AllowWebBrowserDrop = False
        Me.WebAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebAbout.Location = New System.Drawing.Point(0, 0)
        Me.WebAbout.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebAbout.Name = "WebAbout"
        Me.WebAbout.ScriptErrorsSuppressed = True
        Me.WebAbout.Size = New System.Drawing.Size(733, 265)
        Me.WebAbout.TabIndex = 8
        Me.WebAbout.TabStop = False
        Me.WebAbout.Url = New System.Uri("", System.UriKind.Relative)
        Me.WebAbout.WebBrowserShortcutsEnabled = False
        '
        'PanelAboutHeader
        '
        Me.PanelAboutHeader.BackColor = System.Drawing.Color.White
        Me.PanelAboutHeader.Controls.Add(Me.LabelNewRelease)
        Me.PanelAboutHeader.Controls.Add(Me.PictureApplication)
        Me.PanelAboutHeader.Controls.Add(Me.ApplicationTitle)
        Me.PanelAboutHeader.Controls.Add(Me.ApplicationCopyright)
        Me.PanelAboutHeader.Controls.Add(Me.ApplicationVersion)
        Me.PanelAboutHeader.Controls.Add(Me.ApplicationDescription)
        Me.PanelAboutHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAboutHeader.Location = New System.Drawing.Point(3, 3)
        Me.PanelAboutHeader.Name = "PanelAboutHeader"
        Me.PanelAboutHeader.Size = New System.Drawing.Size(737, 73)
        Me.PanelAboutHeader.TabIndex = 15
        '
        'LabelNewRelease
        '
        Me.LabelNewRelease.AutoEllipsis = True
        Me.LabelNewRelease.BackColor = System.Drawing.Color.Transparent
        Me.LabelNewRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNewRelease.ForeColor = System.Drawing.Color.Red
        Me.LabelNewRelease.Location = New System.Drawing.Point(59, 35)
        Me.LabelNewRelease.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelNewRelease.Name = "LabelNewRelease"
        Me.LabelNewRelease.Size = New System.Drawing.Size(231, 19)
        Me.LabelNewRelease.TabIndex = 13
        Me.LabelNewRelease.Text = "Nouvelle Version Disponible"
        Me.LabelNewRelease.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelNewRelease.Visible = False
        '
        'PictureApplication
        '
        Me.PictureApplication.BackColor = System.Drawing.Color.Transparent
        Me.PictureApplication.Image = CType(resources.GetObject("PictureApplication.Image"), System.Drawing.Image)
        Me.PictureApplication.Location = New System.Drawing.Point(2, 2)
        Me.PictureApplication.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureApplication.Name = "PictureApplication"
        Me.PictureApplication.Size = New System.Drawing.Size(48, 48)
        Me.PictureApplication.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureApplication.TabIndex = 0
        Me.PictureApplication.TabStop = False
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.AutoEllipsis = True
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ApplicationTitle.Location = New System.Drawing.Point(54, 5)
        Me.ApplicationTitle.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(217, 42)
        Me.ApplicationTitle.TabIndex = 3
        Me.ApplicationTitle.Text = TitleLabel
        Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ApplicationCopyright
        '
        Me.ApplicationCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplicationCopyright.AutoEllipsis = True
        Me.ApplicationCopyright.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationCopyright.Location = New System.Drawing.Point(330, 28)
        Me.ApplicationCopyright.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ApplicationCopyright.Name = "ApplicationCopyright"
        Me.ApplicationCopyright.Size = New System.Drawing.Size(402, 19)
        Me.ApplicationCopyright.TabIndex = 5
        Me.ApplicationCopyright.Text = "Copyright"
        '
        'ApplicationVersion
        '
        Me.ApplicationVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplicationVersion.AutoEllipsis = True
        Me.ApplicationVersion.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationVersion.Location = New System.Drawing.Point(330, 4)
        Me.ApplicationVersion.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ApplicationVersion.Name = "ApplicationVersion"
        Me.ApplicationVersion.Size = New System.Drawing.Size(402, 24)
        Me.ApplicationVersion.TabIndex = 4
        Me.ApplicationVersion.Text = "Version"
        '
        'ApplicationDescription
        '
        Me.ApplicationDescription.AutoEllipsis = True
        Me.ApplicationDescription.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationDescription.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ApplicationDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationDescription.Location = New System.Drawing.Point(0, 54)
        Me.ApplicationDescription.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ApplicationDescription.Name = "ApplicationDescription"
        Me.ApplicationDescription.Size = New System.Drawing.Size(737, 19)
        Me.ApplicationDescription.TabIndex = 6
        Me.ApplicationDescription.Text = "Aide au Suivi de Stocks et d'Inventaires pour la gestion d'Articles et Composant" &
    "s"
        Me.ApplicationDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabDatabaseInformation
        '
        Me.TabDatabaseInformation.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabDatabaseInformation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabDatabaseInformation.Controls.Add(Me.WebBrowserInfo)
        Me.TabDatabaseInformation.Controls.Add(Me.PanelHeaderInformation)
        Me.TabDatabaseInformation.Location = New System.Drawing.Point(4, 25)
        Me.TabDatabaseInformation.Name = "TabDatabaseInformation"
        Me.TabDatabaseInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDatabaseInformation.Size = New System.Drawing.Size(743, 452)
        Me.TabDatabaseInformation.TabIndex = 3
        Me.TabDatabaseInformation.Text = "Information"
        '
        'WebBrowserInfo
        '
        Me.WebBrowserInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserInfo.Location = New System.Drawing.Point(3, 66)
        Me.WebBrowserInfo.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserInfo.Name = "WebBrowserInfo"
        Me.WebBrowserInfo.ScriptErrorsSuppressed = True
        Me.WebBrowserInfo.Size = New System.Drawing.Size(733, 379)
        Me.WebBrowserInfo.TabIndex = 6
        Me.WebBrowserInfo.TabStop = False
        Me.WebBrowserInfo.Url = New System.Uri("", System.UriKind.Relative)
        Me.WebBrowserInfo.WebBrowserShortcutsEnabled = False
        '
        'PanelHeaderInformation
        '
        Me.PanelHeaderInformation.Controls.Add(Me.ButtonInfoVersion)
        Me.PanelHeaderInformation.Controls.Add(Me.ButtonInfoDonation)
        Me.PanelHeaderInformation.Controls.Add(Me.PictureInfo)
        Me.PanelHeaderInformation.Controls.Add(Me.ButtonInfoInfo)
        Me.PanelHeaderInformation.Controls.Add(Me.ButtonInfoHelp)
        Me.PanelHeaderInformation.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeaderInformation.Location = New System.Drawing.Point(3, 3)
        Me.PanelHeaderInformation.Name = "PanelHeaderInformation"
        Me.PanelHeaderInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelHeaderInformation.Size = New System.Drawing.Size(733, 63)
        Me.PanelHeaderInformation.TabIndex = 12
        '
        'ButtonInfoVersion
        '
        Me.ButtonInfoVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonInfoVersion.AutoEllipsis = True
        Me.ButtonInfoVersion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonInfoVersion.Image = My.Resources.Resources.StockConso
        Me.ButtonInfoVersion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonInfoVersion.Location = New System.Drawing.Point(632, 27)
        Me.ButtonInfoVersion.Name = "ButtonInfoVersion"
        Me.ButtonInfoVersion.Size = New System.Drawing.Size(95, 30)
        Me.ButtonInfoVersion.TabIndex = 11
        Me.ButtonInfoVersion.Text = "Version"
        Me.ButtonInfoVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonInfoVersion.UseVisualStyleBackColor = True
        '
        'ButtonInfoDonation
        '
        Me.ButtonInfoDonation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonInfoDonation.AutoEllipsis = True
        Me.ButtonInfoDonation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonInfoDonation.Image = My.Resources.Resources.Paypalx16
        Me.ButtonInfoDonation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonInfoDonation.Location = New System.Drawing.Point(430, 27)
        Me.ButtonInfoDonation.Name = "ButtonInfoDonation"
        Me.ButtonInfoDonation.Size = New System.Drawing.Size(95, 30)
        Me.ButtonInfoDonation.TabIndex = 8
        Me.ButtonInfoDonation.Text = "Faire un Don"
        Me.ButtonInfoDonation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonInfoDonation, "Faites un don de soutien du montant de votre choix")
        Me.ButtonInfoDonation.UseVisualStyleBackColor = True
        '
        'PictureInfo
        '
        Me.PictureInfo.BackColor = System.Drawing.Color.Transparent
        Me.PictureInfo.Image = CType(resources.GetObject("PictureInfo.Image"), System.Drawing.Image)
        Me.PictureInfo.Location = New System.Drawing.Point(3, 3)
        Me.PictureInfo.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureInfo.Name = "PictureInfo"
        Me.PictureInfo.Size = New System.Drawing.Size(48, 48)
        Me.PictureInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureInfo.TabIndex = 7
        Me.PictureInfo.TabStop = False
        '
        'ButtonInfoInfo
        '
        Me.ButtonInfoInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonInfoInfo.AutoEllipsis = True
        Me.ButtonInfoInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonInfoInfo.Image = My.Resources.Resources.IxneZa
        Me.ButtonInfoInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonInfoInfo.Location = New System.Drawing.Point(531, 27)
        Me.ButtonInfoInfo.Name = "ButtonInfoInfo"
        Me.ButtonInfoInfo.Size = New System.Drawing.Size(95, 30)
        Me.ButtonInfoInfo.TabIndex = 9
        Me.ButtonInfoInfo.Text = "Information"
        Me.ButtonInfoInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonInfoInfo.UseVisualStyleBackColor = True
        '
        'ButtonInfoHelp
        '
        Me.ButtonInfoHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonInfoHelp.AutoEllipsis = True
        Me.ButtonInfoHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonInfoHelp.Image = My.Resources.Resources.IcoHelp
        Me.ButtonInfoHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonInfoHelp.Location = New System.Drawing.Point(329, 27)
        Me.ButtonInfoHelp.Name = "ButtonInfoHelp"
        Me.ButtonInfoHelp.Size = New System.Drawing.Size(95, 30)
        Me.ButtonInfoHelp.TabIndex = 6
        Me.ButtonInfoHelp.Text = "Aide"
        Me.ButtonInfoHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonInfoHelp, "Afficher l'aide en ligne sur le logiciel")
        Me.ButtonInfoHelp.UseVisualStyleBackColor = True
        '
        'TabDatabaseProperties
        '
        Me.TabDatabaseProperties.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabDatabaseProperties.Controls.Add(Me.TextPropertyNote)
        Me.TabDatabaseProperties.Controls.Add(Me.ToolPropertyNote)
        Me.TabDatabaseProperties.Controls.Add(Me.PanelPropertyInformation)
        Me.TabDatabaseProperties.Controls.Add(Me.PanelPropertyCommand)
        Me.TabDatabaseProperties.Location = New System.Drawing.Point(4, 25)
        Me.TabDatabaseProperties.Name = "TabDatabaseProperties"
        Me.TabDatabaseProperties.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDatabaseProperties.Size = New System.Drawing.Size(743, 452)
        Me.TabDatabaseProperties.TabIndex = 1
        Me.TabDatabaseProperties.Text = TableProperties
        '
        'TextPropertyNote
        '
        Me.TextPropertyNote.AcceptsReturn = True
        Me.TextPropertyNote.AcceptsTab = True
        Me.TextPropertyNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextPropertyNote.Location = New System.Drawing.Point(3, 206)
        Me.TextPropertyNote.Multiline = True
        Me.TextPropertyNote.Name = "TextPropertyNote"
        Me.TextPropertyNote.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextPropertyNote.Size = New System.Drawing.Size(737, 203)
        Me.TextPropertyNote.TabIndex = 9
        '
        'ToolPropertyNote
        '
        Me.ToolPropertyNote.BackColor = System.Drawing.SystemColors.Control
        Me.ToolPropertyNote.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolPropertyNote.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolPropertyLabelNote, Me.ToolNotePropertyFile, Me.ToolNotePropertyDate, Me.ToolNotePropertyHour})
        Me.ToolPropertyNote.Location = New System.Drawing.Point(3, 181)
        Me.ToolPropertyNote.Name = "ToolPropertyNote"
        Me.ToolPropertyNote.Size = New System.Drawing.Size(737, 25)
        Me.ToolPropertyNote.TabIndex = 9
        '
        'ToolPropertyLabelNote
        '
        Me.ToolPropertyLabelNote.Name = "ToolPropertyLabelNote"
        Me.ToolPropertyLabelNote.Size = New System.Drawing.Size(38, 22)
        Me.ToolPropertyLabelNote.Text = "Notes"
        '
        'ToolNotePropertyFile
        '
        Me.ToolNotePropertyFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolNotePropertyFile.Image = CType(resources.GetObject("ToolNotePropertyFile.Image"), System.Drawing.Image)
        Me.ToolNotePropertyFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolNotePropertyFile.Name = "ToolNotePropertyFile"
        Me.ToolNotePropertyFile.Size = New System.Drawing.Size(23, 22)
        Me.ToolNotePropertyFile.Text = "Importer Fichier"
        Me.ToolNotePropertyFile.ToolTipText = "Ajouter le contenu d'un fichier texte"
        '
        'ToolNotePropertyDate
        '
        Me.ToolNotePropertyDate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolNotePropertyDate.Image = CType(resources.GetObject("ToolNotePropertyDate.Image"), System.Drawing.Image)
        Me.ToolNotePropertyDate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolNotePropertyDate.Name = "ToolNotePropertyDate"
        Me.ToolNotePropertyDate.Size = New System.Drawing.Size(23, 22)
        Me.ToolNotePropertyDate.Text = "Insérer Date"
        Me.ToolNotePropertyDate.ToolTipText = "Insérer la date du jour dans la Note"
        '
        'ToolNotePropertyHour
        '
        Me.ToolNotePropertyHour.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolNotePropertyHour.Image = CType(resources.GetObject("ToolNotePropertyHour.Image"), System.Drawing.Image)
        Me.ToolNotePropertyHour.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolNotePropertyHour.Name = "ToolNotePropertyHour"
        Me.ToolNotePropertyHour.Size = New System.Drawing.Size(23, 22)
        Me.ToolNotePropertyHour.Text = "Insérer Heure"
        Me.ToolNotePropertyHour.ToolTipText = "Ajouter l'heure actuelle dans la Note"
        '
        'PanelPropertyInformation
        '
        Me.PanelPropertyInformation.AutoScroll = True
        Me.PanelPropertyInformation.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.PanelPropertyInformation.Controls.Add(Me.LabelApplicationInfo)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateInfoOpen)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDatabaseFile)
        Me.PanelPropertyInformation.Controls.Add(Me.PicturePasswordStrength)
        Me.PanelPropertyInformation.Controls.Add(Me.PicturePasswordConfirm)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyConfirm)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyPassword)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyPassword)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyTitle)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyName)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyUser)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyUser)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyConfirm)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateInfoChange)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateChange)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateInfoCreate)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateCreate)
        Me.PanelPropertyInformation.Controls.Add(Me.PictureProperty)
        Me.PanelPropertyInformation.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPropertyInformation.Location = New System.Drawing.Point(3, 3)
        Me.PanelPropertyInformation.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelPropertyInformation.Name = "PanelPropertyInformation"
        Me.PanelPropertyInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelPropertyInformation.Size = New System.Drawing.Size(737, 178)
        Me.PanelPropertyInformation.TabIndex = 8
        '
        'LabelApplicationInfo
        '
        Me.LabelApplicationInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelApplicationInfo.BackColor = System.Drawing.Color.Transparent
        Me.LabelApplicationInfo.Location = New System.Drawing.Point(535, 32)
        Me.LabelApplicationInfo.Name = "LabelApplicationInfo"
        Me.LabelApplicationInfo.Size = New System.Drawing.Size(194, 19)
        Me.LabelApplicationInfo.TabIndex = 28
        Me.LabelApplicationInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelApplicationInfo.Visible = False
        '
        'LabelDateInfoOpen
        '
        Me.LabelDateInfoOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDateInfoOpen.BackColor = System.Drawing.Color.Transparent
        Me.LabelDateInfoOpen.Location = New System.Drawing.Point(535, 54)
        Me.LabelDateInfoOpen.Name = "LabelDateInfoOpen"
        Me.LabelDateInfoOpen.Size = New System.Drawing.Size(194, 19)
        Me.LabelDateInfoOpen.TabIndex = 27
        Me.LabelDateInfoOpen.Text = "01/01/2016"
        Me.LabelDateInfoOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelDateInfoOpen.Visible = False
        '
        'LabelDatabaseFile
        '
        Me.LabelDatabaseFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDatabaseFile.AutoEllipsis = True
        Me.LabelDatabaseFile.BackColor = System.Drawing.Color.Transparent
        Me.LabelDatabaseFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDatabaseFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelDatabaseFile.Location = New System.Drawing.Point(56, 3)
        Me.LabelDatabaseFile.Name = "LabelDatabaseFile"
        Me.LabelDatabaseFile.Size = New System.Drawing.Size(677, 20)
        Me.LabelDatabaseFile.TabIndex = 26
        Me.LabelDatabaseFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PicturePasswordStrength
        '
        Me.PicturePasswordStrength.BackColor = System.Drawing.Color.Transparent
        Me.PicturePasswordStrength.Image = CType(resources.GetObject("PicturePasswordStrength.Image"), System.Drawing.Image)
        Me.PicturePasswordStrength.Location = New System.Drawing.Point(410, 132)
        Me.PicturePasswordStrength.Name = "PicturePasswordStrength"
        Me.PicturePasswordStrength.Size = New System.Drawing.Size(16, 16)
        Me.PicturePasswordStrength.TabIndex = 25
        Me.PicturePasswordStrength.TabStop = False
        Me.ToolTipLanguage.SetToolTip(Me.PicturePasswordStrength, "Estimation de resistance du mot de passe")
        Me.PicturePasswordStrength.Visible = False
        '
        'PicturePasswordConfirm
        '
        Me.PicturePasswordConfirm.BackColor = System.Drawing.Color.Transparent
        Me.PicturePasswordConfirm.Image = CType(resources.GetObject("PicturePasswordConfirm.Image"), System.Drawing.Image)
        Me.PicturePasswordConfirm.Location = New System.Drawing.Point(410, 154)
        Me.PicturePasswordConfirm.Name = "PicturePasswordConfirm"
        Me.PicturePasswordConfirm.Size = New System.Drawing.Size(16, 16)
        Me.PicturePasswordConfirm.TabIndex = 24
        Me.PicturePasswordConfirm.TabStop = False
        Me.ToolTipLanguage.SetToolTip(Me.PicturePasswordConfirm, "Indicateur de bonne confirmation du mot de passe")
        Me.PicturePasswordConfirm.Visible = False
        '
        'LabelPropertyConfirm
        '
        Me.LabelPropertyConfirm.AutoEllipsis = True
        Me.LabelPropertyConfirm.BackColor = System.Drawing.Color.Transparent
        Me.LabelPropertyConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPropertyConfirm.Location = New System.Drawing.Point(4, 152)
        Me.LabelPropertyConfirm.Name = "LabelPropertyConfirm"
        Me.LabelPropertyConfirm.Size = New System.Drawing.Size(187, 20)
        Me.LabelPropertyConfirm.TabIndex = 10
        Me.LabelPropertyConfirm.Text = "Confirmation du mot de passe"
        Me.LabelPropertyConfirm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelPropertyConfirm.Visible = False
        '
        'TextPropertyPassword
        '
        Me.TextPropertyPassword.Location = New System.Drawing.Point(204, 130)
        Me.TextPropertyPassword.Name = "TextPropertyPassword"
        Me.TextPropertyPassword.Size = New System.Drawing.Size(203, 20)
        Me.TextPropertyPassword.TabIndex = 7
        Me.ToolTipLanguage.SetToolTip(Me.TextPropertyPassword, "Mot de passe d'accès à la base")
        Me.TextPropertyPassword.UseSystemPasswordChar = True
        Me.TextPropertyPassword.Visible = False
        '
        'LabelPropertyPassword
        '
        Me.LabelPropertyPassword.AutoEllipsis = True
        Me.LabelPropertyPassword.BackColor = System.Drawing.Color.Transparent
        Me.LabelPropertyPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPropertyPassword.Location = New System.Drawing.Point(4, 130)
        Me.LabelPropertyPassword.Name = "LabelPropertyPassword"
        Me.LabelPropertyPassword.Size = New System.Drawing.Size(187, 20)
        Me.LabelPropertyPassword.TabIndex = 8
        Me.LabelPropertyPassword.Text = "Mot de passe principal"
        Me.LabelPropertyPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelPropertyPassword.Visible = False
        '
        'LabelPropertyTitle
        '
        Me.LabelPropertyTitle.AutoEllipsis = True
        Me.LabelPropertyTitle.BackColor = System.Drawing.Color.Transparent
        Me.LabelPropertyTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPropertyTitle.Location = New System.Drawing.Point(4, 76)
        Me.LabelPropertyTitle.Name = "LabelPropertyTitle"
        Me.LabelPropertyTitle.Size = New System.Drawing.Size(187, 20)
        Me.LabelPropertyTitle.TabIndex = 4
        Me.LabelPropertyTitle.Text = "Titre / Nom base"
        Me.LabelPropertyTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPropertyName
        '
        Me.TextPropertyName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPropertyName.Location = New System.Drawing.Point(204, 76)
        Me.TextPropertyName.Name = "TextPropertyName"
        Me.TextPropertyName.Size = New System.Drawing.Size(525, 20)
        Me.TextPropertyName.TabIndex = 5
        '
        'LabelPropertyUser
        '
        Me.LabelPropertyUser.AutoEllipsis = True
        Me.LabelPropertyUser.BackColor = System.Drawing.Color.Transparent
        Me.LabelPropertyUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPropertyUser.Location = New System.Drawing.Point(4, 102)
        Me.LabelPropertyUser.Name = "LabelPropertyUser"
        Me.LabelPropertyUser.Size = New System.Drawing.Size(187, 20)
        Me.LabelPropertyUser.TabIndex = 6
        Me.LabelPropertyUser.Text = "Propriétaire"
        Me.LabelPropertyUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPropertyUser
        '
        Me.TextPropertyUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPropertyUser.Location = New System.Drawing.Point(204, 102)
        Me.TextPropertyUser.Name = "TextPropertyUser"
        Me.TextPropertyUser.Size = New System.Drawing.Size(525, 20)
        Me.TextPropertyUser.TabIndex = 6
        '
        'TextPropertyConfirm
        '
        Me.TextPropertyConfirm.Enabled = False
        Me.TextPropertyConfirm.Location = New System.Drawing.Point(204, 152)
        Me.TextPropertyConfirm.Name = "TextPropertyConfirm"
        Me.TextPropertyConfirm.Size = New System.Drawing.Size(203, 20)
        Me.TextPropertyConfirm.TabIndex = 8
        Me.ToolTipLanguage.SetToolTip(Me.TextPropertyConfirm, "Confirmation du mot de passe d'accès à la base")
        Me.TextPropertyConfirm.UseSystemPasswordChar = True
        Me.TextPropertyConfirm.Visible = False
        '
        'LabelDateInfoChange
        '
        Me.LabelDateInfoChange.AutoSize = True
        Me.LabelDateInfoChange.BackColor = System.Drawing.Color.Transparent
        Me.LabelDateInfoChange.Location = New System.Drawing.Point(204, 54)
        Me.LabelDateInfoChange.Name = "LabelDateInfoChange"
        Me.LabelDateInfoChange.Size = New System.Drawing.Size(65, 13)
        Me.LabelDateInfoChange.TabIndex = 3
        Me.LabelDateInfoChange.Text = "01/01/2016"
        Me.LabelDateInfoChange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipLanguage.SetToolTip(Me.LabelDateInfoChange, "Date de dernière modification de la base")
        '
        'LabelDateChange
        '
        Me.LabelDateChange.AutoEllipsis = True
        Me.LabelDateChange.BackColor = System.Drawing.Color.Transparent
        Me.LabelDateChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDateChange.Location = New System.Drawing.Point(59, 51)
        Me.LabelDateChange.Name = "LabelDateChange"
        Me.LabelDateChange.Size = New System.Drawing.Size(132, 19)
        Me.LabelDateChange.TabIndex = 2
        Me.LabelDateChange.Text = "Base modifiée le"
        Me.LabelDateChange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelDateInfoCreate
        '
        Me.LabelDateInfoCreate.AutoSize = True
        Me.LabelDateInfoCreate.BackColor = System.Drawing.Color.Transparent
        Me.LabelDateInfoCreate.Location = New System.Drawing.Point(204, 35)
        Me.LabelDateInfoCreate.Name = "LabelDateInfoCreate"
        Me.LabelDateInfoCreate.Size = New System.Drawing.Size(65, 13)
        Me.LabelDateInfoCreate.TabIndex = 1
        Me.LabelDateInfoCreate.Text = "01/01/2016"
        Me.LabelDateInfoCreate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipLanguage.SetToolTip(Me.LabelDateInfoCreate, "Date de création de la base")
        '
        'LabelDateCreate
        '
        Me.LabelDateCreate.AutoEllipsis = True
        Me.LabelDateCreate.BackColor = System.Drawing.Color.Transparent
        Me.LabelDateCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDateCreate.Location = New System.Drawing.Point(59, 31)
        Me.LabelDateCreate.Name = "LabelDateCreate"
        Me.LabelDateCreate.Size = New System.Drawing.Size(132, 20)
        Me.LabelDateCreate.TabIndex = 0
        Me.LabelDateCreate.Text = "Base créée le"
        Me.LabelDateCreate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureProperty
        '
        Me.PictureProperty.BackColor = System.Drawing.Color.Transparent
        Me.PictureProperty.Image = CType(resources.GetObject("PictureProperty.Image"), System.Drawing.Image)
        Me.PictureProperty.Location = New System.Drawing.Point(3, 3)
        Me.PictureProperty.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureProperty.Name = "PictureProperty"
        Me.PictureProperty.Size = New System.Drawing.Size(48, 48)
        Me.PictureProperty.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureProperty.TabIndex = 11
        Me.PictureProperty.TabStop = False
        '
        'PanelPropertyCommand
        '
        Me.PanelPropertyCommand.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.PanelPropertyCommand.Controls.Add(Me.ButtonOkProperty)
        Me.PanelPropertyCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelPropertyCommand.Location = New System.Drawing.Point(3, 409)
        Me.PanelPropertyCommand.Name = "PanelPropertyCommand"
        Me.PanelPropertyCommand.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelPropertyCommand.Size = New System.Drawing.Size(737, 40)
        Me.PanelPropertyCommand.TabIndex = 11
        '
        'ButtonOkProperty
        '
        Me.ButtonOkProperty.AutoEllipsis = True
        Me.ButtonOkProperty.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonOkProperty.Enabled = False
        Me.ButtonOkProperty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOkProperty.Image = CType(resources.GetObject("ButtonOkProperty.Image"), System.Drawing.Image)
        Me.ButtonOkProperty.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOkProperty.Location = New System.Drawing.Point(569, 5)
        Me.ButtonOkProperty.Name = "ButtonOkProperty"
        Me.ButtonOkProperty.Size = New System.Drawing.Size(163, 30)
        Me.ButtonOkProperty.TabIndex = 10
        Me.ButtonOkProperty.Text = "Valider les modifications"
        Me.ButtonOkProperty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonOkProperty.UseVisualStyleBackColor = True
        '
        'TabDatabaseOptions
        '
        Me.TabDatabaseOptions.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabDatabaseOptions.Controls.Add(Me.TabControlOption)
        Me.TabDatabaseOptions.Controls.Add(Me.PanelOptionCommand)
        Me.TabDatabaseOptions.Location = New System.Drawing.Point(4, 25)
        Me.TabDatabaseOptions.Name = "TabDatabaseOptions"
        Me.TabDatabaseOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDatabaseOptions.Size = New System.Drawing.Size(743, 452)
        Me.TabDatabaseOptions.TabIndex = 2
        Me.TabDatabaseOptions.Text = TableOptions
        '
        'TabControlOption
        '
        Me.TabControlOption.Controls.Add(Me.TabControlOptionDisplay)
        Me.TabControlOption.Controls.Add(Me.TabControlOptionBackup)
        Me.TabControlOption.Controls.Add(Me.TabControlOptionManagement)
        Me.TabControlOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlOption.ImageList = Me.ImageListTree
        Me.TabControlOption.Location = New System.Drawing.Point(3, 3)
        Me.TabControlOption.Name = "TabControlOption"
        Me.TabControlOption.SelectedIndex = 0
        Me.TabControlOption.Size = New System.Drawing.Size(737, 406)
        Me.TabControlOption.TabIndex = 2
        '
        'TabControlOptionDisplay
        '
        Me.TabControlOptionDisplay.AutoScroll = True
        Me.TabControlOptionDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.TabControlOptionDisplay.Controls.Add(Me.ButtonOptionBackcolor)
        Me.TabControlOptionDisplay.Controls.Add(Me.CheckBoxDatabasePlusMinor)
        Me.TabControlOptionDisplay.Controls.Add(Me.RadioDatabaseFontLarge)
        Me.TabControlOptionDisplay.Controls.Add(Me.RadioDatabaseFontMedium)
        Me.TabControlOptionDisplay.Controls.Add(Me.RadioDatabaseFontSmall)
        Me.TabControlOptionDisplay.Controls.Add(Me.LabelDatabaseFont)
        Me.TabControlOptionDisplay.Controls.Add(Me.CheckBoxDatabaseBackcolor)
        Me.TabControlOptionDisplay.Controls.Add(Me.BackcolorDatabaseView)
        Me.TabControlOptionDisplay.Controls.Add(Me.CheckBoxDatabaseAutoCloseSound)
        Me.TabControlOptionDisplay.Controls.Add(Me.OptionDurationAutoCloseValue)
        Me.TabControlOptionDisplay.Controls.Add(Me.OptionDurationAutoClose)
        Me.TabControlOptionDisplay.Controls.Add(Me.CheckBoxDatabaseAutoClose)
        Me.TabControlOptionDisplay.Controls.Add(Me.PictureOptionDisplay)
        Me.TabControlOptionDisplay.ImageKey = "Folder"
        Me.TabControlOptionDisplay.Location = New System.Drawing.Point(4, 23)
        Me.TabControlOptionDisplay.Name = "TabControlOptionDisplay"
        Me.TabControlOptionDisplay.Padding = New System.Windows.Forms.Padding(3)
        Me.TabControlOptionDisplay.Size = New System.Drawing.Size(729, 379)
        Me.TabControlOptionDisplay.TabIndex = 0
        Me.TabControlOptionDisplay.Text = "Affichage"
        '
        'ButtonOptionBackcolor
        '
        Me.ButtonOptionBackcolor.Enabled = False
        Me.ButtonOptionBackcolor.FlatAppearance.BorderSize = 0
        Me.ButtonOptionBackcolor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOptionBackcolor.Image = My.Resources.Resources.Color
        Me.ButtonOptionBackcolor.Location = New System.Drawing.Point(119, 156)
        Me.ButtonOptionBackcolor.Name = "ButtonOptionBackcolor"
        Me.ButtonOptionBackcolor.Size = New System.Drawing.Size(27, 24)
        Me.ButtonOptionBackcolor.TabIndex = 26
        Me.ToolTipLanguage.SetToolTip(Me.ButtonOptionBackcolor, "Affichage de la fenêtre de sélection d'une couleur")
        Me.ButtonOptionBackcolor.UseVisualStyleBackColor = True
        '
        'CheckBoxDatabasePlusMinor
        '
        Me.CheckBoxDatabasePlusMinor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxDatabasePlusMinor.AutoEllipsis = True
        Me.CheckBoxDatabasePlusMinor.Location = New System.Drawing.Point(18, 209)
        Me.CheckBoxDatabasePlusMinor.Name = "CheckBoxDatabasePlusMinor"
        Me.CheckBoxDatabasePlusMinor.Size = New System.Drawing.Size(657, 18)
        Me.CheckBoxDatabasePlusMinor.TabIndex = 20
        Me.CheckBoxDatabasePlusMinor.Text = "Afficher les + et - d'une sous arborescence présente et éventuellement accessible"
        Me.CheckBoxDatabasePlusMinor.UseVisualStyleBackColor = True
        '
        'RadioDatabaseFontLarge
        '
        Me.RadioDatabaseFontLarge.AutoSize = True
        Me.RadioDatabaseFontLarge.Location = New System.Drawing.Point(242, 279)
        Me.RadioDatabaseFontLarge.Name = "RadioDatabaseFontLarge"
        Me.RadioDatabaseFontLarge.Size = New System.Drawing.Size(52, 17)
        Me.RadioDatabaseFontLarge.TabIndex = 25
        Me.RadioDatabaseFontLarge.TabStop = True
        Me.RadioDatabaseFontLarge.Text = "Large"
        Me.RadioDatabaseFontLarge.UseVisualStyleBackColor = True
        '
        'RadioDatabaseFontMedium
        '
        Me.RadioDatabaseFontMedium.AutoSize = True
        Me.RadioDatabaseFontMedium.Checked = True
        Me.RadioDatabaseFontMedium.Location = New System.Drawing.Point(144, 279)
        Me.RadioDatabaseFontMedium.Name = "RadioDatabaseFontMedium"
        Me.RadioDatabaseFontMedium.Size = New System.Drawing.Size(69, 17)
        Me.RadioDatabaseFontMedium.TabIndex = 23
        Me.RadioDatabaseFontMedium.TabStop = True
        Me.RadioDatabaseFontMedium.Text = "Moyenne"
        Me.RadioDatabaseFontMedium.UseVisualStyleBackColor = True
        '
        'RadioDatabaseFontSmall
        '
        Me.RadioDatabaseFontSmall.AutoSize = True
        Me.RadioDatabaseFontSmall.Location = New System.Drawing.Point(59, 280)
        Me.RadioDatabaseFontSmall.Name = "RadioDatabaseFontSmall"
        Me.RadioDatabaseFontSmall.Size = New System.Drawing.Size(52, 17)
        Me.RadioDatabaseFontSmall.TabIndex = 22
        Me.RadioDatabaseFontSmall.TabStop = True
        Me.RadioDatabaseFontSmall.Text = "Petite"
        Me.RadioDatabaseFontSmall.UseVisualStyleBackColor = True
        '
        'LabelDatabaseFont
        '
        Me.LabelDatabaseFont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDatabaseFont.AutoEllipsis = True
        Me.LabelDatabaseFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDatabaseFont.Location = New System.Drawing.Point(15, 257)
        Me.LabelDatabaseFont.Name = "LabelDatabaseFont"
        Me.LabelDatabaseFont.Size = New System.Drawing.Size(657, 20)
        Me.LabelDatabaseFont.TabIndex = 21
        Me.LabelDatabaseFont.Text = "Taille de la police à utiliser pour l'arbre des mots de passe"
        Me.LabelDatabaseFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBoxDatabaseBackcolor
        '
        Me.CheckBoxDatabaseBackcolor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxDatabaseBackcolor.AutoEllipsis = True
        Me.CheckBoxDatabaseBackcolor.Location = New System.Drawing.Point(18, 133)
        Me.CheckBoxDatabaseBackcolor.Name = "CheckBoxDatabaseBackcolor"
        Me.CheckBoxDatabaseBackcolor.Size = New System.Drawing.Size(657, 18)
        Me.CheckBoxDatabaseBackcolor.TabIndex = 19
        Me.CheckBoxDatabaseBackcolor.Text = "Utiliser une couleur personnalisée pour le fond de la liste des mots de passe :"
        Me.CheckBoxDatabaseBackcolor.UseVisualStyleBackColor = True
        '
        'BackcolorDatabaseView
        '
        Me.BackcolorDatabaseView.BackColor = System.Drawing.Color.White
        Me.BackcolorDatabaseView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BackcolorDatabaseView.Location = New System.Drawing.Point(62, 157)
        Me.BackcolorDatabaseView.Name = "BackcolorDatabaseView"
        Me.BackcolorDatabaseView.Size = New System.Drawing.Size(51, 23)
        Me.BackcolorDatabaseView.TabIndex = 24
        Me.BackcolorDatabaseView.TabStop = False
        '
        'CheckBoxDatabaseAutoCloseSound
        '
        Me.CheckBoxDatabaseAutoCloseSound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxDatabaseAutoCloseSound.AutoEllipsis = True
        Me.CheckBoxDatabaseAutoCloseSound.Checked = True
        Me.CheckBoxDatabaseAutoCloseSound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxDatabaseAutoCloseSound.Location = New System.Drawing.Point(62, 84)
        Me.CheckBoxDatabaseAutoCloseSound.Name = "CheckBoxDatabaseAutoCloseSound"
        Me.CheckBoxDatabaseAutoCloseSound.Size = New System.Drawing.Size(601, 18)
        Me.CheckBoxDatabaseAutoCloseSound.TabIndex = 12
        Me.CheckBoxDatabaseAutoCloseSound.Text = "Jouer un son à la fermeture automatique de la base."
        Me.CheckBoxDatabaseAutoCloseSound.UseVisualStyleBackColor = True
        '
        'OptionDurationAutoCloseValue
        '
        Me.OptionDurationAutoCloseValue.AutoSize = True
        Me.OptionDurationAutoCloseValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptionDurationAutoCloseValue.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.OptionDurationAutoCloseValue.Location = New System.Drawing.Point(284, 58)
        Me.OptionDurationAutoCloseValue.Name = "OptionDurationAutoCloseValue"
        Me.OptionDurationAutoCloseValue.Size = New System.Drawing.Size(21, 13)
        Me.OptionDurationAutoCloseValue.TabIndex = 11
        Me.OptionDurationAutoCloseValue.Text = "10"
        '
        'OptionDurationAutoClose
        '
        Me.OptionDurationAutoClose.Location = New System.Drawing.Point(62, 42)
        Me.OptionDurationAutoClose.Maximum = 30
        Me.OptionDurationAutoClose.Name = "OptionDurationAutoClose"
        Me.OptionDurationAutoClose.Size = New System.Drawing.Size(210, 45)
        Me.OptionDurationAutoClose.TabIndex = 10
        Me.ToolTipLanguage.SetToolTip(Me.OptionDurationAutoClose, "Durée en minutes avant une fermeture automatique de la base courante")
        Me.OptionDurationAutoClose.Value = 10
        '
        'CheckBoxDatabaseAutoClose
        '
        Me.CheckBoxDatabaseAutoClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxDatabaseAutoClose.AutoEllipsis = True
        Me.CheckBoxDatabaseAutoClose.Checked = True
        Me.CheckBoxDatabaseAutoClose.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxDatabaseAutoClose.Location = New System.Drawing.Point(18, 25)
        Me.CheckBoxDatabaseAutoClose.Name = "CheckBoxDatabaseAutoClose"
        Me.CheckBoxDatabaseAutoClose.Size = New System.Drawing.Size(601, 18)
        Me.CheckBoxDatabaseAutoClose.TabIndex = 9
        Me.CheckBoxDatabaseAutoClose.Text = "Fermeture automatique de la base après une non utilisation en minutes de :"
    End Sub

End Class
