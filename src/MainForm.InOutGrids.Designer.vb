Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim DataGridViewCellStyleInQuantite As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleInParticuliereEntree As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleInCout As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleInAverage As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleInDate As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleInCree As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleInModif As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleOutQuantity As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleOutSortie As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleOutCost As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleOutAverage As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleOutCree As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleOutModif As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridComponentIn.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColInId, Me.ColQuantityIn, Me.ColEntryIn, Me.ColReasonIn, Me.ColSupplierIn, Me.ColCostIn, Me.ColAverageIn, Me.ColReminderIn, Me.ColNotesIn, Me.ColCreatedIn, Me.ColChangedIn})
        Me.DataGridComponentIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridComponentIn.Location = New System.Drawing.Point(3, 28)
        Me.DataGridComponentIn.MultiSelect = False
        Me.DataGridComponentIn.Name = "DataGridComponentIn"
        Me.DataGridComponentIn.Size = New System.Drawing.Size(347, 247)
        Me.DataGridComponentIn.TabIndex = 1
        '
        'ColInId
        '
        Me.ColInId.Frozen = True
        Me.ColInId.HeaderText = "ID"
        Me.ColInId.Name = "ColInId"
        Me.ColInId.ReadOnly = True
        Me.ColInId.Visible = False
        '
        'ColQuantityIn
        '
        DataGridViewCellStyleInQuantite.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyleInQuantite.NullValue = "0"
        Me.ColQuantityIn.DefaultCellStyle = DataGridViewCellStyleInQuantite
        Me.ColQuantityIn.Frozen = True
        Me.ColQuantityIn.HeaderText = "Quantité"
        Me.ColQuantityIn.Name = "ColQuantityIn"
        '
        'ColEntryIn
        '
        DataGridViewCellStyleInParticuliereEntree.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleInParticuliereEntree.NullValue = Nothing
        Me.ColEntryIn.DefaultCellStyle = DataGridViewCellStyleInParticuliereEntree
        Me.ColEntryIn.Frozen = True
        Me.ColEntryIn.HeaderText = "Entrée"
        Me.ColEntryIn.Name = "ColEntryIn"
        '
        'ColReasonIn
        '
        Me.ColReasonIn.HeaderText = "Raison"
        Me.ColReasonIn.Name = "ColReasonIn"
        '
        'ColSupplierIn
        '
        Me.ColSupplierIn.HeaderText = "Fournisseur"
        Me.ColSupplierIn.Name = "ColSupplierIn"
        '
        'ColCostIn
        '
        DataGridViewCellStyleInCout.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyleInCout.Format = "N2"
        DataGridViewCellStyleInCout.NullValue = "0"
        Me.ColCostIn.DefaultCellStyle = DataGridViewCellStyleInCout
        Me.ColCostIn.HeaderText = "Débit (Achat)"
        Me.ColCostIn.Name = "ColCostIn"
        '
        'ColAverageIn
        '
        DataGridViewCellStyleInAverage.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyleInAverage.Format = "N2"
        DataGridViewCellStyleInAverage.NullValue = "0"
        Me.ColAverageIn.DefaultCellStyle = DataGridViewCellStyleInAverage
        Me.ColAverageIn.HeaderText = "Moyenne"
        Me.ColAverageIn.Name = "ColAverageIn"
        '
        'ColReminderIn
        '
        DataGridViewCellStyleInDate.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleInDate.Format = "d"
        DataGridViewCellStyleInDate.NullValue = Nothing
        Me.ColReminderIn.DefaultCellStyle = DataGridViewCellStyleInDate
        Me.ColReminderIn.HeaderText = "Rappel"
        Me.ColReminderIn.Name = "ColReminderIn"
        '
        'ColNotesIn
        '
        Me.ColNotesIn.HeaderText = "Notes"
        Me.ColNotesIn.Name = "ColNotesIn"
        Me.ColNotesIn.Visible = False
        '
        'ColCreatedIn
        '
        DataGridViewCellStyleInCree.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleInCree.NullValue = Nothing
        Me.ColCreatedIn.DefaultCellStyle = DataGridViewCellStyleInCree
        Me.ColCreatedIn.HeaderText = "Créé"
        Me.ColCreatedIn.Name = "ColCreatedIn"
        Me.ColCreatedIn.Visible = False
        '
        'ColChangedIn
        '
        DataGridViewCellStyleInModif.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleInModif.NullValue = Nothing
        Me.ColChangedIn.DefaultCellStyle = DataGridViewCellStyleInModif
        Me.ColChangedIn.HeaderText = "Modifié"
        Me.ColChangedIn.Name = "ColChangedIn"
        Me.ColChangedIn.Visible = False
        '
        'PanelComponentIn
        '
        Me.PanelComponentIn.ColumnCount = 2
        Me.PanelComponentIn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PanelComponentIn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PanelComponentIn.Controls.Add(Me.LabelComponentAverageIn, 1, 1)
        Me.PanelComponentIn.Controls.Add(Me.LabelComponentInAverage, 0, 1)
        Me.PanelComponentIn.Controls.Add(Me.LabelComponentSumIn, 1, 0)
        Me.PanelComponentIn.Controls.Add(Me.LabelComponentInSum, 0, 0)
        Me.PanelComponentIn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelComponentIn.Location = New System.Drawing.Point(3, 275)
        Me.PanelComponentIn.Name = "PanelComponentIn"
        Me.PanelComponentIn.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelComponentIn.RowCount = 2
        Me.PanelComponentIn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 54.05405!))
        Me.PanelComponentIn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.94595!))
        Me.PanelComponentIn.Size = New System.Drawing.Size(347, 47)
        Me.PanelComponentIn.TabIndex = 12
        '
        'LabelComponentAverageIn
        '
        Me.LabelComponentAverageIn.AutoEllipsis = True
        Me.LabelComponentAverageIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentAverageIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelComponentAverageIn.Location = New System.Drawing.Point(176, 25)
        Me.LabelComponentAverageIn.Name = "LabelComponentAverageIn"
        Me.LabelComponentAverageIn.Size = New System.Drawing.Size(165, 19)
        Me.LabelComponentAverageIn.TabIndex = 14
        Me.LabelComponentAverageIn.Text = "0,00"
        Me.LabelComponentAverageIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelComponentInAverage
        '
        Me.LabelComponentInAverage.AutoEllipsis = True
        Me.LabelComponentInAverage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentInAverage.Location = New System.Drawing.Point(6, 25)
        Me.LabelComponentInAverage.Name = "LabelComponentInAverage"
        Me.LabelComponentInAverage.Size = New System.Drawing.Size(164, 19)
        Me.LabelComponentInAverage.TabIndex = 13
        Me.LabelComponentInAverage.Text = "Moyenne Débits"
        Me.LabelComponentInAverage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelComponentSumIn
        '
        Me.LabelComponentSumIn.AutoEllipsis = True
        Me.LabelComponentSumIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentSumIn.Location = New System.Drawing.Point(176, 3)
        Me.LabelComponentSumIn.Name = "LabelComponentSumIn"
        Me.LabelComponentSumIn.Size = New System.Drawing.Size(165, 22)
        Me.LabelComponentSumIn.TabIndex = 12
        Me.LabelComponentSumIn.Text = "0,00"
        Me.LabelComponentSumIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelComponentInSum
        '
        Me.LabelComponentInSum.AutoEllipsis = True
        Me.LabelComponentInSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentInSum.Location = New System.Drawing.Point(6, 3)
        Me.LabelComponentInSum.Name = "LabelComponentInSum"
        Me.LabelComponentInSum.Size = New System.Drawing.Size(164, 22)
        Me.LabelComponentInSum.TabIndex = 11
        Me.LabelComponentInSum.Text = "Somme Débits"
        Me.LabelComponentInSum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolBarComponentIn
        '
        Me.ToolBarComponentIn.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarComponentIn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentInLabel, Me.ToolBarComponentInNotes, Me.ToolBarComponentInRemind, Me.ToolBarComponentInSearch, Me.ToolBarComponentInSeparator1, Me.ToolBarComponentInImport, Me.ToolBarComponentInExport, Me.ToolBarComponentInRecords, Me.ToolBarComponentInSeparator3, Me.ToolBarComponentInQuantity, Me.ToolBarComponentInSeparator2, Me.ToolBarComponentInOption, Me.ToolBarComponentInSeparator4, Me.ToolBarComponentInDelete})
        Me.ToolBarComponentIn.Location = New System.Drawing.Point(3, 3)
        Me.ToolBarComponentIn.Name = "ToolBarComponentIn"
        Me.ToolBarComponentIn.Size = New System.Drawing.Size(347, 25)
        Me.ToolBarComponentIn.TabIndex = 0
        '
        'ToolBarComponentInLabel
        '
        Me.ToolBarComponentInLabel.Name = "ToolBarComponentInLabel"
        Me.ToolBarComponentInLabel.Size = New System.Drawing.Size(45, 22)
        Me.ToolBarComponentInLabel.Text = "Entrées"
        '
        'ToolBarComponentInNotes
        '
        Me.ToolBarComponentInNotes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentInNotes.Image = My.Resources.Resources.Notes
        Me.ToolBarComponentInNotes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentInNotes.Name = "ToolBarComponentInNotes"
        Me.ToolBarComponentInNotes.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentInNotes.Text = "Notes"
        Me.ToolBarComponentInNotes.ToolTipText = "Editer une Note..."
        '
        'ToolBarComponentInRemind
        '
        Me.ToolBarComponentInRemind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentInRemind.Image = My.Resources.Resources.AlarmDate
        Me.ToolBarComponentInRemind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentInRemind.Name = "ToolBarComponentInRemind"
        Me.ToolBarComponentInRemind.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentInRemind.Text = "Rappel"
        Me.ToolBarComponentInRemind.ToolTipText = "Sélectionner une date de Rappel sur un enregistrement..."
        '
        'ToolBarComponentInSearch
        '
        Me.ToolBarComponentInSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentInSearch.Image = My.Resources.Resources.View
        Me.ToolBarComponentInSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentInSearch.Name = "ToolBarComponentInSearch"
        Me.ToolBarComponentInSearch.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentInSearch.Text = "Chercher"
        Me.ToolBarComponentInSearch.ToolTipText = "Chercher une information dans le tableau..."
        '
        'ToolBarComponentInSeparator1
        '
        Me.ToolBarComponentInSeparator1.Name = "ToolBarComponentInSeparator1"
        Me.ToolBarComponentInSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentInImport
        '
        Me.ToolBarComponentInImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentInImport.Image = My.Resources.Resources.Import
        Me.ToolBarComponentInImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentInImport.Name = "ToolBarComponentInImport"
        Me.ToolBarComponentInImport.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentInImport.Text = "Import"
        Me.ToolBarComponentInImport.ToolTipText = "Importer dans le tableau..."
        '
        'ToolBarComponentInExport
        '
        Me.ToolBarComponentInExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentInExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentInExportCSV, Me.ToolBarComponentInExportJSON, Me.ToolBarComponentInExportExcel, Me.ToolBarComponentInExportXML})
        Me.ToolBarComponentInExport.Image = My.Resources.Resources.Export
        Me.ToolBarComponentInExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentInExport.Name = "ToolBarComponentInExport"
        Me.ToolBarComponentInExport.Size = New System.Drawing.Size(32, 22)
        Me.ToolBarComponentInExport.Text = "Export"
        Me.ToolBarComponentInExport.ToolTipText = "Exporter dans un fichier..."
        '
        'ToolBarComponentInExportCSV
        '
        Me.ToolBarComponentInExportCSV.Name = "ToolBarComponentInExportCSV"
        Me.ToolBarComponentInExportCSV.Size = New System.Drawing.Size(164, 22)
        Me.ToolBarComponentInExportCSV.Text = "&CSV..."
        '
        'ToolBarComponentInExportJSON
        '
        Me.ToolBarComponentInExportJSON.Name = "ToolBarComponentInExportJSON"
        Me.ToolBarComponentInExportJSON.Size = New System.Drawing.Size(164, 22)
        Me.ToolBarComponentInExportJSON.Text = "&JSON..."
        '
        'ToolBarComponentInExportExcel
        '
        Me.ToolBarComponentInExportExcel.Name = "ToolBarComponentInExportExcel"
        Me.ToolBarComponentInExportExcel.Size = New System.Drawing.Size(164, 22)
        Me.ToolBarComponentInExportExcel.Text = "&Microsoft Excel..."
        '
        'ToolBarComponentInExportXML
        '
        Me.ToolBarComponentInExportXML.Name = "ToolBarComponentInExportXML"
        Me.ToolBarComponentInExportXML.Size = New System.Drawing.Size(164, 22)
        Me.ToolBarComponentInExportXML.Text = "&XML..."
        '
        'ToolBarComponentInRecords
        '
        Me.ToolBarComponentInRecords.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentInRecords.Name = "ToolBarComponentInRecords"
        Me.ToolBarComponentInRecords.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentInRecords.Text = "# 0"
        Me.ToolBarComponentInRecords.ToolTipText = "Nombre d'enregistrements du Tableau"
        '
        'ToolBarComponentInSeparator3
        '
        Me.ToolBarComponentInSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentInSeparator3.Name = "ToolBarComponentInSeparator3"
        Me.ToolBarComponentInSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentInQuantity
        '
        Me.ToolBarComponentInQuantity.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentInQuantity.Name = "ToolBarComponentInQuantity"
        Me.ToolBarComponentInQuantity.Size = New System.Drawing.Size(13, 22)
        Me.ToolBarComponentInQuantity.Text = "0"
        Me.ToolBarComponentInQuantity.ToolTipText = "Somme des quantités en Entrée"
        '
        'ToolBarComponentInSeparator2
        '
        Me.ToolBarComponentInSeparator2.Name = "ToolBarComponentInSeparator2"
        Me.ToolBarComponentInSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentInOption
        '
        Me.ToolBarComponentInOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentInOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentInOptionFrozen, Me.ToolBarComponentInOptionSeparator1, Me.ToolBarComponentInOptionDates, Me.ToolBarComponentInOptionAmount, Me.ToolBarComponentInOptionNotes, Me.ToolBarComponentInOptionReminder, Me.ToolBarComponentInOptionSeparator2, Me.ToolBarComponentInOptionDeleteAll})
        Me.ToolBarComponentInOption.Image = My.Resources.Resources.Options
        Me.ToolBarComponentInOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentInOption.Name = "ToolBarComponentInOption"
        Me.ToolBarComponentInOption.Size = New System.Drawing.Size(32, 22)
        Me.ToolBarComponentInOption.Text = cIcoOption
        Me.ToolBarComponentInOption.ToolTipText = "Option affichage et suppression"
        '
        'ToolBarComponentInOptionFrozen
        '
        Me.ToolBarComponentInOptionFrozen.Checked = True
        Me.ToolBarComponentInOptionFrozen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentInOptionFrozen.Name = "ToolBarComponentInOptionFrozen"
        Me.ToolBarComponentInOptionFrozen.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentInOptionFrozen.Text = "&Figer la première colonne"
        '
        'ToolBarComponentInOptionSeparator1
        '
        Me.ToolBarComponentInOptionSeparator1.Name = "ToolBarComponentInOptionSeparator1"
        Me.ToolBarComponentInOptionSeparator1.Size = New System.Drawing.Size(247, 6)
        '
        'ToolBarComponentInOptionDates
        '
        Me.ToolBarComponentInOptionDates.Name = "ToolBarComponentInOptionDates"
        Me.ToolBarComponentInOptionDates.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentInOptionDates.Text = "&Dates Création-Modification"
        '
        'ToolBarComponentInOptionAmount
        '
        Me.ToolBarComponentInOptionAmount.Checked = True
        Me.ToolBarComponentInOptionAmount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentInOptionAmount.Name = "ToolBarComponentInOptionAmount"
        Me.ToolBarComponentInOptionAmount.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentInOptionAmount.Text = "&Montants"
        '
        'ToolBarComponentInOptionNotes
        '
        Me.ToolBarComponentInOptionNotes.Name = "ToolBarComponentInOptionNotes"
        Me.ToolBarComponentInOptionNotes.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentInOptionNotes.Text = "&Notes"
        '
        'ToolBarComponentInOptionReminder
        '
        Me.ToolBarComponentInOptionReminder.Name = "ToolBarComponentInOptionReminder"
        Me.ToolBarComponentInOptionReminder.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentInOptionReminder.Text = "&Rappel Date Limite"
        '
        'ToolBarComponentInOptionSeparator2
        '
        Me.ToolBarComponentInOptionSeparator2.Name = "ToolBarComponentInOptionSeparator2"
        Me.ToolBarComponentInOptionSeparator2.Size = New System.Drawing.Size(247, 6)
        '
        'ToolBarComponentInOptionDeleteAll
        '
        Me.ToolBarComponentInOptionDeleteAll.Image = My.Resources.Resources.Danger
        Me.ToolBarComponentInOptionDeleteAll.Name = "ToolBarComponentInOptionDeleteAll"
        Me.ToolBarComponentInOptionDeleteAll.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentInOptionDeleteAll.Text = "&Effacer tous les enregistrements..."
        '
        'DataGridComponentOut
        '
        Me.DataGridComponentOut.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridComponentOut.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridComponentOut.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColOutId, Me.ColQuantityOut, Me.ColOutputOut, Me.ColAutoDateOut, Me.ColReasonOut, Me.ColConsumerOut, Me.ColCostOut, Me.ColAverageOut, Me.ColNotesOut, Me.ColCreatedOut, Me.ColChangedOut})
        Me.DataGridComponentOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridComponentOut.Location = New System.Drawing.Point(3, 28)
        Me.DataGridComponentOut.MultiSelect = False
        Me.DataGridComponentOut.Name = "DataGridComponentOut"
        Me.DataGridComponentOut.Size = New System.Drawing.Size(347, 247)
        Me.DataGridComponentOut.TabIndex = 5
        '
        'ColOutId
        '
        Me.ColOutId.Frozen = True
        Me.ColOutId.HeaderText = "ID"
        Me.ColOutId.Name = "ColOutId"
        Me.ColOutId.ReadOnly = True
        Me.ColOutId.Visible = False
        '
        'ColQuantityOut
        '
        DataGridViewCellStyleOutQuantity.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyleOutQuantity.NullValue = "0"
        Me.ColQuantityOut.DefaultCellStyle = DataGridViewCellStyleOutQuantity
        Me.ColQuantityOut.Frozen = True
        Me.ColQuantityOut.HeaderText = "Quantité"
        Me.ColQuantityOut.Name = "ColQuantityOut"
        '
        'ColOutputOut
        '
        DataGridViewCellStyleOutSortie.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColOutputOut.DefaultCellStyle = DataGridViewCellStyleOutSortie
        Me.ColOutputOut.Frozen = True
        Me.ColOutputOut.HeaderText = "Sortie"
        Me.ColOutputOut.Name = "ColOutputOut"
        '
        'ColAutoDateOut
        '
        Me.ColAutoDateOut.HeaderText = "Auto"
        Me.ColAutoDateOut.Name = "ColAutoDateOut"
        '
        'ColReasonOut
        '
        Me.ColReasonOut.HeaderText = "Raison"
        Me.ColReasonOut.Name = "ColReasonOut"
        '
        'ColConsumerOut
        '
        Me.ColConsumerOut.HeaderText = "Consomateur"
        Me.ColConsumerOut.Name = "ColConsumerOut"
        '
        'ColCostOut
        '
        DataGridViewCellStyleOutCost.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyleOutCost.Format = "N2"
        DataGridViewCellStyleOutCost.NullValue = "0"
        Me.ColCostOut.DefaultCellStyle = DataGridViewCellStyleOutCost
        Me.ColCostOut.HeaderText = "Crédit (Vente)"
        Me.ColCostOut.Name = "ColCostOut"
        '
        'ColAverageOut
        '
        DataGridViewCellStyleOutAverage.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyleOutAverage.Format = "N2"
        DataGridViewCellStyleOutAverage.NullValue = "0"
        Me.ColAverageOut.DefaultCellStyle = DataGridViewCellStyleOutAverage
        Me.ColAverageOut.HeaderText = "Moyenne"
        Me.ColAverageOut.Name = "ColAverageOut"
        '
        'ColNotesOut
        '
        Me.ColNotesOut.HeaderText = "Notes"
        Me.ColNotesOut.Name = "ColNotesOut"
        Me.ColNotesOut.Visible = False
        '
        'ColCreatedOut
        '
        DataGridViewCellStyleOutCree.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColCreatedOut.DefaultCellStyle = DataGridViewCellStyleOutCree
        Me.ColCreatedOut.HeaderText = "Créé"
        Me.ColCreatedOut.Name = "ColCreatedOut"
        Me.ColCreatedOut.Visible = False
        '
        'ColChangedOut
        '
        DataGridViewCellStyleOutModif.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColChangedOut.DefaultCellStyle = DataGridViewCellStyleOutModif
        Me.ColChangedOut.HeaderText = "Modifié"
        Me.ColChangedOut.Name = "ColChangedOut"
        Me.ColChangedOut.Visible = False
        '
        'PanelComponentOut
        '
        Me.PanelComponentOut.ColumnCount = 4
        Me.PanelComponentOut.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.15249!))
        Me.PanelComponentOut.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.16716!))
        Me.PanelComponentOut.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.18182!))
        Me.PanelComponentOut.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 29.91202!))
        Me.PanelComponentOut.Controls.Add(Me.LabelComponentMarginOut, 3, 1)
        Me.PanelComponentOut.Controls.Add(Me.LabelComponentResidualOut, 3, 0)
        Me.PanelComponentOut.Controls.Add(Me.LabelComponentOutMargin, 2, 1)
        Me.PanelComponentOut.Controls.Add(Me.LabelComponentOutResidual, 2, 0)
        Me.PanelComponentOut.Controls.Add(Me.LabelComponentAverageOut, 1, 1)
        Me.PanelComponentOut.Controls.Add(Me.LabelComponentSumOut, 1, 0)
        Me.PanelComponentOut.Controls.Add(Me.LabelComponentOutAverage, 0, 1)
        Me.PanelComponentOut.Controls.Add(Me.LabelComponentOutSum, 0, 0)
        Me.PanelComponentOut.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelComponentOut.Location = New System.Drawing.Point(3, 275)
        Me.PanelComponentOut.Name = "PanelComponentOut"
        Me.PanelComponentOut.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelComponentOut.RowCount = 2
        Me.PanelComponentOut.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 48.78049!))
        Me.PanelComponentOut.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 51.21951!))
        Me.PanelComponentOut.Size = New System.Drawing.Size(347, 47)
        Me.PanelComponentOut.TabIndex = 14
        '
        'LabelComponentMarginOut
        '
        Me.LabelComponentMarginOut.AutoEllipsis = True
        Me.LabelComponentMarginOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentMarginOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelComponentMarginOut.Location = New System.Drawing.Point(243, 23)
        Me.LabelComponentMarginOut.Name = "LabelComponentMarginOut"
        Me.LabelComponentMarginOut.Size = New System.Drawing.Size(98, 21)
        Me.LabelComponentMarginOut.TabIndex = 20
        Me.LabelComponentMarginOut.Text = "0,00 %"
        Me.LabelComponentMarginOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelComponentResidualOut
        '
        Me.LabelComponentResidualOut.AutoEllipsis = True
        Me.LabelComponentResidualOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentResidualOut.Location = New System.Drawing.Point(243, 3)
        Me.LabelComponentResidualOut.Name = "LabelComponentResidualOut"
        Me.LabelComponentResidualOut.Size = New System.Drawing.Size(98, 20)
        Me.LabelComponentResidualOut.TabIndex = 19
        Me.LabelComponentResidualOut.Text = "0,00"
        Me.LabelComponentResidualOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelComponentOutMargin
        '
        Me.LabelComponentOutMargin.AutoEllipsis = True
        Me.LabelComponentOutMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentOutMargin.Location = New System.Drawing.Point(181, 23)
        Me.LabelComponentOutMargin.Name = "LabelComponentOutMargin"
        Me.LabelComponentOutMargin.Size = New System.Drawing.Size(56, 21)
        Me.LabelComponentOutMargin.TabIndex = 18
        Me.LabelComponentOutMargin.Text = "Marge"
        Me.LabelComponentOutMargin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelComponentOutResidual
        '
        Me.LabelComponentOutResidual.AutoEllipsis = True
        Me.LabelComponentOutResidual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentOutResidual.Location = New System.Drawing.Point(181, 3)
        Me.LabelComponentOutResidual.Name = "LabelComponentOutResidual"
        Me.LabelComponentOutResidual.Size = New System.Drawing.Size(56, 20)
        Me.LabelComponentOutResidual.TabIndex = 17
        Me.LabelComponentOutResidual.Text = "Restant"
        Me.LabelComponentOutResidual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelComponentAverageOut
        '
        Me.LabelComponentAverageOut.AutoEllipsis = True
        Me.LabelComponentAverageOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentAverageOut.Location = New System.Drawing.Point(102, 23)
        Me.LabelComponentAverageOut.Name = "LabelComponentAverageOut"
        Me.LabelComponentAverageOut.Size = New System.Drawing.Size(73, 21)
        Me.LabelComponentAverageOut.TabIndex = 16
        Me.LabelComponentAverageOut.Text = "0,00"
        Me.LabelComponentAverageOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelComponentSumOut
        '
        Me.LabelComponentSumOut.AutoEllipsis = True
        Me.LabelComponentSumOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentSumOut.Location = New System.Drawing.Point(102, 3)
        Me.LabelComponentSumOut.Name = "LabelComponentSumOut"
        Me.LabelComponentSumOut.Size = New System.Drawing.Size(73, 20)
        Me.LabelComponentSumOut.TabIndex = 15
        Me.LabelComponentSumOut.Text = "0,00"
        Me.LabelComponentSumOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelComponentOutAverage
        '
        Me.LabelComponentOutAverage.AutoEllipsis = True
        Me.LabelComponentOutAverage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentOutAverage.Location = New System.Drawing.Point(6, 23)
        Me.LabelComponentOutAverage.Name = "LabelComponentOutAverage"
        Me.LabelComponentOutAverage.Size = New System.Drawing.Size(90, 21)
        Me.LabelComponentOutAverage.TabIndex = 14
        Me.LabelComponentOutAverage.Text = "Moyenne Crédits"
        Me.LabelComponentOutAverage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelComponentOutSum
        '
        Me.LabelComponentOutSum.AutoEllipsis = True
        Me.LabelComponentOutSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelComponentOutSum.Location = New System.Drawing.Point(6, 3)
        Me.LabelComponentOutSum.Name = "LabelComponentOutSum"
        Me.LabelComponentOutSum.Size = New System.Drawing.Size(90, 20)
        Me.LabelComponentOutSum.TabIndex = 12
        Me.LabelComponentOutSum.Text = "Somme Crédits"
        Me.LabelComponentOutSum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolBarComponentOut
        '
        Me.ToolBarComponentOut.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarComponentOut.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentOutLabel, Me.ToolBarComponentOutNotes, Me.ToolBarComponentOutSearch, Me.ToolBarComponentOutSeparator1, Me.ToolBarComponentOutImport, Me.ToolBarComponentOutExport, Me.ToolBarComponentOutRecords, Me.ToolBarComponentOutSeparator2, Me.ToolBarComponentOutQuantity, Me.ToolBarComponentOutSeparator4, Me.ToolBarComponentOutOption, Me.ToolBarComponentOutSeparator5, Me.ToolBarComponentOutDelete})
        Me.ToolBarComponentOut.Location = New System.Drawing.Point(3, 3)
        Me.ToolBarComponentOut.Name = "ToolBarComponentOut"
        Me.ToolBarComponentOut.Size = New System.Drawing.Size(347, 25)
        Me.ToolBarComponentOut.TabIndex = 4
        '
        'ToolBarComponentOutLabel
        '
        Me.ToolBarComponentOutLabel.Name = "ToolBarComponentOutLabel"
        Me.ToolBarComponentOutLabel.Size = New System.Drawing.Size(42, 22)
        Me.ToolBarComponentOutLabel.Text = "Sorties"
        '
        'ToolBarComponentOutNotes
        '
        Me.ToolBarComponentOutNotes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentOutNotes.Image = My.Resources.Resources.Notes
        Me.ToolBarComponentOutNotes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentOutNotes.Name = "ToolBarComponentOutNotes"
        Me.ToolBarComponentOutNotes.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentOutNotes.Text = "Notes"
        Me.ToolBarComponentOutNotes.ToolTipText = "Editer une Note..."
        '
        'ToolBarComponentOutSearch
        '
        Me.ToolBarComponentOutSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentOutSearch.Image = My.Resources.Resources.View
        Me.ToolBarComponentOutSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentOutSearch.Name = "ToolBarComponentOutSearch"
        Me.ToolBarComponentOutSearch.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentOutSearch.Text = "Chercher"
        Me.ToolBarComponentOutSearch.ToolTipText = "Chercher une information dans le tableau..."
        '
        'ToolBarComponentOutSeparator1
        '
        Me.ToolBarComponentOutSeparator1.Name = "ToolBarComponentOutSeparator1"
        Me.ToolBarComponentOutSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentOutImport
        '
        Me.ToolBarComponentOutImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentOutImport.Image = My.Resources.Resources.Import
        Me.ToolBarComponentOutImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentOutImport.Name = "ToolBarComponentOutImport"
        Me.ToolBarComponentOutImport.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentOutImport.Text = "Import"
        Me.ToolBarComponentOutImport.ToolTipText = "Importer dans le tableau..."
        '
        'ToolBarComponentOutExport
        '
        Me.ToolBarComponentOutExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentOutExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentOutExportCSV, Me.ToolBarComponentOutExportJSON, Me.ToolBarComponentOutExportExcel, Me.ToolBarComponentOutExportXML})
        Me.ToolBarComponentOutExport.Image = My.Resources.Resources.Export
        Me.ToolBarComponentOutExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentOutExport.Name = "ToolBarComponentOutExport"
        Me.ToolBarComponentOutExport.Size = New System.Drawing.Size(32, 22)
        Me.ToolBarComponentOutExport.Text = "Export"
        Me.ToolBarComponentOutExport.ToolTipText = "Exporter dans un fichier..."
        '
        'ToolBarComponentOutExportCSV
        '
        Me.ToolBarComponentOutExportCSV.Name = "ToolBarComponentOutExportCSV"
        Me.ToolBarComponentOutExportCSV.Size = New System.Drawing.Size(164, 22)
        Me.ToolBarComponentOutExportCSV.Text = "&CSV..."
        '
        'ToolBarComponentOutExportJSON
        '
        Me.ToolBarComponentOutExportJSON.Name = "ToolBarComponentOutExportJSON"
        Me.ToolBarComponentOutExportJSON.Size = New System.Drawing.Size(164, 22)
        Me.ToolBarComponentOutExportJSON.Text = "&JSON..."
        '
        'ToolBarComponentOutExportExcel
        '
        Me.ToolBarComponentOutExportExcel.Name = "ToolBarComponentOutExportExcel"
        Me.ToolBarComponentOutExportExcel.Size = New System.Drawing.Size(164, 22)
        Me.ToolBarComponentOutExportExcel.Text = "&Microsoft Excel..."
        '
        'ToolBarComponentOutExportXML
        '
        Me.ToolBarComponentOutExportXML.Name = "ToolBarComponentOutExportXML"
        Me.ToolBarComponentOutExportXML.Size = New System.Drawing.Size(164, 22)
        Me.ToolBarComponentOutExportXML.Text = "&XML..."
        '
        'ToolBarComponentOutRecords
        '
        Me.ToolBarComponentOutRecords.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentOutRecords.Name = "ToolBarComponentOutRecords"
        Me.ToolBarComponentOutRecords.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentOutRecords.Text = "# 0"
        Me.ToolBarComponentOutRecords.ToolTipText = "Nombre d'enregistrements du Tableau"
        '
        'ToolBarComponentOutSeparator2
        '
        Me.ToolBarComponentOutSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentOutSeparator2.Name = "ToolBarComponentOutSeparator2"
        Me.ToolBarComponentOutSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentOutQuantity
        '
        Me.ToolBarComponentOutQuantity.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentOutQuantity.Name = "ToolBarComponentOutQuantity"
        Me.ToolBarComponentOutQuantity.Size = New System.Drawing.Size(13, 22)
        Me.ToolBarComponentOutQuantity.Text = "0"
        Me.ToolBarComponentOutQuantity.ToolTipText = "Somme des quantités en Sortie"
        '
        'ToolBarComponentOutSeparator4
        '
        Me.ToolBarComponentOutSeparator4.Name = "ToolBarComponentOutSeparator4"
        Me.ToolBarComponentOutSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentOutOption
        '
        Me.ToolBarComponentOutOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentOutOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentOutOptionFrozen, Me.ToolBarComponentOutOptionNotesSeparator2, Me.ToolBarComponentOutOptionDates, Me.ToolBarComponentOutOptionAmount, Me.ToolBarComponentOutOptionNotes, Me.ToolBarComponentOutOptionNotesSeparator1, Me.ToolBarComponentOutOptionDeleteAll})
        Me.ToolBarComponentOutOption.Image = My.Resources.Resources.Options
        Me.ToolBarComponentOutOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentOutOption.Name = "ToolBarComponentOutOption"
        Me.ToolBarComponentOutOption.Size = New System.Drawing.Size(32, 22)
        Me.ToolBarComponentOutOption.Text = cIcoOption
        Me.ToolBarComponentOutOption.ToolTipText = "Option affichage et suppression"
        '
        'ToolBarComponentOutOptionFrozen
        '
        Me.ToolBarComponentOutOptionFrozen.Checked = True
        Me.ToolBarComponentOutOptionFrozen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentOutOptionFrozen.Name = "ToolBarComponentOutOptionFrozen"
        Me.ToolBarComponentOutOptionFrozen.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentOutOptionFrozen.Text = "&Figer la première colonne"
        '
        'ToolBarComponentOutOptionNotesSeparator2
        '
        Me.ToolBarComponentOutOptionNotesSeparator2.Name = "ToolBarComponentOutOptionNotesSeparator2"
        Me.ToolBarComponentOutOptionNotesSeparator2.Size = New System.Drawing.Size(247, 6)
        '
        'ToolBarComponentOutOptionDates
        '
        Me.ToolBarComponentOutOptionDates.Name = "ToolBarComponentOutOptionDates"
        Me.ToolBarComponentOutOptionDates.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentOutOptionDates.Text = "&Dates Création Modification"
        '
        'ToolBarComponentOutOptionAmount
        '
        Me.ToolBarComponentOutOptionAmount.Checked = True
        Me.ToolBarComponentOutOptionAmount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarComponentOutOptionAmount.Name = "ToolBarComponentOutOptionAmount"
        Me.ToolBarComponentOutOptionAmount.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentOutOptionAmount.Text = "&Montants"
        '
        'ToolBarComponentOutOptionNotes
        '
        Me.ToolBarComponentOutOptionNotes.Name = "ToolBarComponentOutOptionNotes"
        Me.ToolBarComponentOutOptionNotes.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentOutOptionNotes.Text = "&Notes"
        '
        'ToolBarComponentOutOptionNotesSeparator1
        '
        Me.ToolBarComponentOutOptionNotesSeparator1.Name = "ToolBarComponentOutOptionNotesSeparator1"
        Me.ToolBarComponentOutOptionNotesSeparator1.Size = New System.Drawing.Size(247, 6)
        '
        'ToolBarComponentOutOptionDeleteAll
        '
        Me.ToolBarComponentOutOptionDeleteAll.Image = My.Resources.Resources.Danger
        Me.ToolBarComponentOutOptionDeleteAll.Name = "ToolBarComponentOutOptionDeleteAll"
        Me.ToolBarComponentOutOptionDeleteAll.Size = New System.Drawing.Size(250, 22)
        Me.ToolBarComponentOutOptionDeleteAll.Text = "&Effacer tous les enregistrements..."
        '
        'ToolBarComponent
        '
        Me.ToolBarComponent.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarComponent.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentSplitInvert, Me.ToolBarComponentsSeparator2, Me.ToolBarComponentSplitRight, Me.ToolBarComponentSplitAmount, Me.ToolBarComponentSplitLeft, Me.ToolBarComponentLabelQuantity, Me.ToolBarComponentQuantity, Me.ToolBarComponentsSeparator1, Me.ToolBarComponentLabelAlertQuantity, Me.ToolBarComponentAlertQuantity, Me.ToolBarComponentsSeparator3, Me.ToolBarComponentLabelAlertDate, Me.ToolBarComponentAlertDate})
        Me.ToolBarComponent.Location = New System.Drawing.Point(3, 3)
        Me.ToolBarComponent.Name = "ToolBarComponent"
        Me.ToolBarComponent.Size = New System.Drawing.Size(723, 25)
        Me.ToolBarComponent.TabIndex = 10
        '
        'ToolBarComponentSplitInvert
        '
        Me.ToolBarComponentSplitInvert.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentSplitInvert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentSplitInvert.Image = My.Resources.Resources.SplitInvert
        Me.ToolBarComponentSplitInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentSplitInvert.Name = "ToolBarComponentSplitInvert"
        Me.ToolBarComponentSplitInvert.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentSplitInvert.Text = "Inverser"
        Me.ToolBarComponentSplitInvert.ToolTipText = "Inverser Affichage des Tableaux"
        '
        'ToolBarComponentsSeparator2
        '
        Me.ToolBarComponentsSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentsSeparator2.Name = "ToolBarComponentsSeparator2"
        Me.ToolBarComponentsSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentSplitRight
        '
        Me.ToolBarComponentSplitRight.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentSplitRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentSplitRight.Image = My.Resources.Resources.SplitRigh
        Me.ToolBarComponentSplitRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentSplitRight.Name = "ToolBarComponentSplitRight"
        Me.ToolBarComponentSplitRight.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentSplitRight.Text = "Sorties"
        Me.ToolBarComponentSplitRight.ToolTipText = "Afficher-Masquer Sorties"
        '
        'ToolBarComponentSplitAmount
        '
        Me.ToolBarComponentSplitAmount.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentSplitAmount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentSplitAmount.Image = My.Resources.Resources.SplitBottom
        Me.ToolBarComponentSplitAmount.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentSplitAmount.Name = "ToolBarComponentSplitAmount"
        Me.ToolBarComponentSplitAmount.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentSplitAmount.Text = "Somme"
        Me.ToolBarComponentSplitAmount.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ToolBarComponentSplitAmount.ToolTipText = "Afficher-Masquer zone des Sommes"
        '
        'ToolBarComponentSplitLeft
        '
        Me.ToolBarComponentSplitLeft.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentSplitLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentSplitLeft.Image = My.Resources.Resources.SplitLeft
        Me.ToolBarComponentSplitLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentSplitLeft.Name = "ToolBarComponentSplitLeft"
        Me.ToolBarComponentSplitLeft.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentSplitLeft.Text = "Entrées"
        Me.ToolBarComponentSplitLeft.ToolTipText = "Afficher-Masquer Entrées"
        '
        'ToolBarComponentLabelQuantity
        '
        Me.ToolBarComponentLabelQuantity.Name = "ToolBarComponentLabelQuantity"
        Me.ToolBarComponentLabelQuantity.Size = New System.Drawing.Size(53, 22)
        Me.ToolBarComponentLabelQuantity.Text = "Quantité"
        '
        'ToolBarComponentQuantity
        '
        Me.ToolBarComponentQuantity.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBarComponentQuantity.Name = "ToolBarComponentQuantity"
        Me.ToolBarComponentQuantity.Size = New System.Drawing.Size(14, 22)
        Me.ToolBarComponentQuantity.Text = "0"
        '
        'ToolBarComponentsSeparator1
        '
        Me.ToolBarComponentsSeparator1.Name = "ToolBarComponentsSeparator1"
        Me.ToolBarComponentsSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentLabelAlertQuantity
        '
        Me.ToolBarComponentLabelAlertQuantity.Name = "ToolBarComponentLabelAlertQuantity"
        Me.ToolBarComponentLabelAlertQuantity.Size = New System.Drawing.Size(119, 22)
        Me.ToolBarComponentLabelAlertQuantity.Text = "Alerte Quantité Basse"
        '
        'ToolBarComponentAlertQuantity
        '
        Me.ToolBarComponentAlertQuantity.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBarComponentAlertQuantity.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.ToolBarComponentAlertQuantity.Image = My.Resources.Resources.Alert
        Me.ToolBarComponentAlertQuantity.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentAlertQuantity.Name = "ToolBarComponentAlertQuantity"
        Me.ToolBarComponentAlertQuantity.Size = New System.Drawing.Size(34, 22)
        Me.ToolBarComponentAlertQuantity.Text = "0"
        Me.ToolBarComponentAlertQuantity.ToolTipText = "Seuil de la quantité minimale avant alerte"
        '
        'ToolBarComponentsSeparator3
        '
        Me.ToolBarComponentsSeparator3.Name = "ToolBarComponentsSeparator3"
        Me.ToolBarComponentsSeparator3.Size = New System.Drawing.Size(6, 25)
        Me.ToolBarComponentsSeparator3.Visible = False
        '
        'ToolBarComponentLabelAlertDate
        '
        Me.ToolBarComponentLabelAlertDate.Name = "ToolBarComponentLabelAlertDate"
        Me.ToolBarComponentLabelAlertDate.Size = New System.Drawing.Size(98, 22)
        Me.ToolBarComponentLabelAlertDate.Text = "Alerte Date Sortie"
        Me.ToolBarComponentLabelAlertDate.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ToolBarComponentLabelAlertDate.ToolTipText = "Alerte de sortie sur une Date"
        Me.ToolBarComponentLabelAlertDate.Visible = False
        '
        'ToolBarComponentAlertDate
        '
        Me.ToolBarComponentAlertDate.Image = My.Resources.Resources.AlarmDate
        Me.ToolBarComponentAlertDate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentAlertDate.Name = "ToolBarComponentAlertDate"
        Me.ToolBarComponentAlertDate.Size = New System.Drawing.Size(85, 22)
        Me.ToolBarComponentAlertDate.Text = "01/01/2018"
        Me.ToolBarComponentAlertDate.ToolTipText = "Sélectioner une Alerte de Sortie"
        Me.ToolBarComponentAlertDate.Visible = False
        '
        'TabComponentDescription
        '
        Me.TabComponentDescription.Controls.Add(Me.LabelMarginComponentPercent)
        Me.TabComponentDescription.Controls.Add(Me.TextMarginComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelMarginComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelDateAlertComponent)
        Me.TabComponentDescription.Controls.Add(Me.ButtonComponentInserContent)
        Me.TabComponentDescription.Controls.Add(Me.ButtonComponentSelectFile)
        Me.TabComponentDescription.Controls.Add(Me.ButtonComponentSelectImage)
        Me.TabComponentDescription.Controls.Add(Me.TextLinkWebComponent)
        Me.TabComponentDescription.Controls.Add(Me.TextLinkFileComponent)
        Me.TabComponentDescription.Controls.Add(Me.TextLinkImageComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelBarCodeComponent)
        Me.TabComponentDescription.Controls.Add(Me.ToolBarBarCode)
        Me.TabComponentDescription.Controls.Add(Me.TextBarCodeComponent)
        Me.TabComponentDescription.Controls.Add(Me.CheckDateAlertComponent)
        Me.TabComponentDescription.Controls.Add(Me.ToolBarComponentDetails)
        Me.TabComponentDescription.Controls.Add(Me.DateTimeAlertComponent)
        Me.TabComponentDescription.Controls.Add(Me.ListCategory2Component)
        Me.TabComponentDescription.Controls.Add(Me.GlobalNotesComponent)
        Me.TabComponentDescription.Controls.Add(Me.ListCategory1Component)
        Me.TabComponentDescription.Controls.Add(Me.TextRefInternalComponent)
        Me.TabComponentDescription.Controls.Add(Me.TextWarehouseComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelRefExternalComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelWarehouseComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelRefInternalComponent)
        Me.TabComponentDescription.Controls.Add(Me.TextRefExternalComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelLinkWebComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelLinkFileComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelLinkImageComponent)
        Me.TabComponentDescription.Controls.Add(Me.LabelCategory2Component)
        Me.TabComponentDescription.Controls.Add(Me.LabelCategory1Component)
        Me.TabComponentDescription.Location = New System.Drawing.Point(4, 22)
        Me.TabComponentDescription.Name = "TabComponentDescription"
        Me.TabComponentDescription.Padding = New System.Windows.Forms.Padding(3)
        Me.TabComponentDescription.Size = New System.Drawing.Size(729, 360)
        Me.TabComponentDescription.TabIndex = 1
        Me.TabComponentDescription.Text = "Description"
        Me.TabComponentDescription.UseVisualStyleBackColor = True
        '
        'LabelMarginComponentPercent
        '
        Me.LabelMarginComponentPercent.AutoSize = True
        Me.LabelMarginComponentPercent.Location = New System.Drawing.Point(170, 335)
        Me.LabelMarginComponentPercent.Name = "LabelMarginComponentPercent"
        Me.LabelMarginComponentPercent.Size = New System.Drawing.Size(15, 13)
        Me.LabelMarginComponentPercent.TabIndex = 74
        Me.LabelMarginComponentPercent.Text = "%"
        Me.LabelMarginComponentPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelMarginComponentPercent.Visible = False
        '
        'TextMarginComponent
        '
        Me.TextMarginComponent.Location = New System.Drawing.Point(130, 331)
        Me.TextMarginComponent.Name = "TextMarginComponent"
        Me.TextMarginComponent.Size = New System.Drawing.Size(34, 20)
        Me.TextMarginComponent.TabIndex = 73
        Me.TextMarginComponent.Visible = False
        '
        'LabelMarginComponent
        '
        Me.LabelMarginComponent.AutoEllipsis = True
        Me.LabelMarginComponent.Location = New System.Drawing.Point(14, 330)
        Me.LabelMarginComponent.Name = "LabelMarginComponent"
        Me.LabelMarginComponent.Size = New System.Drawing.Size(110, 22)
        Me.LabelMarginComponent.TabIndex = 72
        Me.LabelMarginComponent.Text = "Marge fixe sur Vente"
        Me.LabelMarginComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelMarginComponent.Visible = False
        '
        'LabelDateAlertComponent
        '
        Me.LabelDateAlertComponent.AutoEllipsis = True
        Me.LabelDateAlertComponent.Image = My.Resources.Resources.AlarmDate
        Me.LabelDateAlertComponent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelDateAlertComponent.Location = New System.Drawing.Point(14, 224)
        Me.LabelDateAlertComponent.Name = "LabelDateAlertComponent"
        Me.LabelDateAlertComponent.Size = New System.Drawing.Size(110, 22)
        Me.LabelDateAlertComponent.TabIndex = 71
        Me.LabelDateAlertComponent.Text = "Date Alerte Sortie"
        Me.LabelDateAlertComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonComponentInserContent
        '
        Me.ButtonComponentInserContent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonComponentInserContent.AutoSize = True
        Me.ButtonComponentInserContent.FlatAppearance.BorderSize = 0
        Me.ButtonComponentInserContent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonComponentInserContent.Image = My.Resources.Resources.SelectFile
        Me.ButtonComponentInserContent.Location = New System.Drawing.Point(698, 117)
        Me.ButtonComponentInserContent.Name = "ButtonComponentInserContent"
        Me.ButtonComponentInserContent.Size = New System.Drawing.Size(25, 24)
        Me.ButtonComponentInserContent.TabIndex = 70
        Me.ToolTipLanguage.SetToolTip(Me.ButtonComponentInserContent, "Ajouter le contenu d'un fichier texte...")
        Me.ButtonComponentInserContent.UseVisualStyleBackColor = True
        '
        'ButtonComponentSelectFile
        '
        Me.ButtonComponentSelectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonComponentSelectFile.AutoSize = True
        Me.ButtonComponentSelectFile.FlatAppearance.BorderSize = 0
        Me.ButtonComponentSelectFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonComponentSelectFile.Image = My.Resources.Resources.SelectFile
        Me.ButtonComponentSelectFile.Location = New System.Drawing.Point(697, 55)
        Me.ButtonComponentSelectFile.Name = "ButtonComponentSelectFile"
        Me.ButtonComponentSelectFile.Size = New System.Drawing.Size(25, 24)
        Me.ButtonComponentSelectFile.TabIndex = 69
        Me.ToolTipLanguage.SetToolTip(Me.ButtonComponentSelectFile, "Sélection d'un Fichier générique...")
        Me.ButtonComponentSelectFile.UseVisualStyleBackColor = True
        '
        'ButtonComponentSelectImage
        '
        Me.ButtonComponentSelectImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonComponentSelectImage.AutoSize = True
        Me.ButtonComponentSelectImage.FlatAppearance.BorderSize = 0
        Me.ButtonComponentSelectImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonComponentSelectImage.Image = My.Resources.Resources.SelectFile
        Me.ButtonComponentSelectImage.Location = New System.Drawing.Point(697, 31)
        Me.ButtonComponentSelectImage.Name = "ButtonComponentSelectImage"
        Me.ButtonComponentSelectImage.Size = New System.Drawing.Size(25, 24)
        Me.ButtonComponentSelectImage.TabIndex = 68
        Me.ToolTipLanguage.SetToolTip(Me.ButtonComponentSelectImage, "Sélection d'un fichier Image...")
        Me.ButtonComponentSelectImage.UseVisualStyleBackColor = True
        '
        'TextLinkWebComponent
        '
        Me.TextLinkWebComponent.AcceptsReturn = True
        Me.TextLinkWebComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextLinkWebComponent.HideSelection = False
        Me.TextLinkWebComponent.Location = New System.Drawing.Point(130, 83)
        Me.TextLinkWebComponent.Name = "TextLinkWebComponent"
        Me.TextLinkWebComponent.Size = New System.Drawing.Size(561, 20)
        Me.TextLinkWebComponent.TabIndex = 67
        Me.TextLinkWebComponent.Tag = ""
        '
        'TextLinkFileComponent
        '
        Me.TextLinkFileComponent.AcceptsReturn = True
        Me.TextLinkFileComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextLinkFileComponent.HideSelection = False
        Me.TextLinkFileComponent.Location = New System.Drawing.Point(130, 57)
        Me.TextLinkFileComponent.Name = "TextLinkFileComponent"
        Me.TextLinkFileComponent.Size = New System.Drawing.Size(561, 20)
        Me.TextLinkFileComponent.TabIndex = 66
        Me.TextLinkFileComponent.Tag = ""
        '
        'TextLinkImageComponent
        '
        Me.TextLinkImageComponent.AcceptsReturn = True
        Me.TextLinkImageComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextLinkImageComponent.HideSelection = False
        Me.TextLinkImageComponent.Location = New System.Drawing.Point(130, 33)
        Me.TextLinkImageComponent.Name = "TextLinkImageComponent"
        Me.TextLinkImageComponent.Size = New System.Drawing.Size(561, 20)
        Me.TextLinkImageComponent.TabIndex = 65
        Me.TextLinkImageComponent.Tag = ""
        '
        'LabelBarCodeComponent
        '
        Me.LabelBarCodeComponent.AutoEllipsis = True
        Me.LabelBarCodeComponent.Location = New System.Drawing.Point(14, 116)
        Me.LabelBarCodeComponent.Name = "LabelBarCodeComponent"
        Me.LabelBarCodeComponent.Size = New System.Drawing.Size(110, 22)
        Me.LabelBarCodeComponent.TabIndex = 16
        Me.LabelBarCodeComponent.Text = "Code-Barres"
        Me.LabelBarCodeComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolBarBarCode
        '
        Me.ToolBarBarCode.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBarBarCode.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarBarCode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarBarCodeType})
        Me.ToolBarBarCode.Location = New System.Drawing.Point(322, 115)
        Me.ToolBarBarCode.Name = "ToolBarBarCode"
        Me.ToolBarBarCode.Size = New System.Drawing.Size(35, 25)
        Me.ToolBarBarCode.TabIndex = 61
        '
        'ToolBarBarCodeType
        '
        Me.ToolBarBarCodeType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarBarCodeTypeType, Me.ToolBarBarCodeTypeSaveAs})
        Me.ToolBarBarCodeType.Enabled = False
        Me.ToolBarBarCodeType.Image = My.Resources.Resources.barcode_16x16
        Me.ToolBarBarCodeType.Name = "ToolBarBarCodeType"
        Me.ToolBarBarCodeType.Size = New System.Drawing.Size(32, 22)
        Me.ToolBarBarCodeType.ToolTipText = "Type du Code à Barres"
        '
        'ToolBarBarCodeTypeType
        '
        Me.ToolBarBarCodeTypeType.Image = My.Resources.Resources.barcode_16x16
        Me.ToolBarBarCodeTypeType.Name = "ToolBarBarCodeTypeType"
        Me.ToolBarBarCodeTypeType.Size = New System.Drawing.Size(147, 22)
        Me.ToolBarBarCodeTypeType.Text = "&Type..."
        '
        'ToolBarBarCodeTypeSaveAs
        '
        Me.ToolBarBarCodeTypeSaveAs.Image = My.Resources.Resources.saveSous
        Me.ToolBarBarCodeTypeSaveAs.Name = "ToolBarBarCodeTypeSaveAs"
        Me.ToolBarBarCodeTypeSaveAs.Size = New System.Drawing.Size(147, 22)
        Me.ToolBarBarCodeTypeSaveAs.Text = "&Créer Image..."
        '
        'TextBarCodeComponent
        '
        Me.TextBarCodeComponent.AcceptsReturn = True
        Me.TextBarCodeComponent.HideSelection = False
        Me.TextBarCodeComponent.Location = New System.Drawing.Point(130, 117)
        Me.TextBarCodeComponent.Name = "TextBarCodeComponent"
        Me.TextBarCodeComponent.Size = New System.Drawing.Size(189, 20)
        Me.TextBarCodeComponent.TabIndex = 0
        Me.TextBarCodeComponent.Tag = "EAN-13"
        '
        'CheckDateAlertComponent
        '
        Me.CheckDateAlertComponent.Location = New System.Drawing.Point(130, 224)
        Me.CheckDateAlertComponent.Name = "CheckDateAlertComponent"
        Me.CheckDateAlertComponent.Size = New System.Drawing.Size(21, 22)
        Me.CheckDateAlertComponent.TabIndex = 25
        Me.ToolTipLanguage.SetToolTip(Me.CheckDateAlertComponent, "Rappel sur une date, par exemple une péremtion")
        Me.CheckDateAlertComponent.UseVisualStyleBackColor = True
        '
        'ToolBarComponentDetails
        '
        Me.ToolBarComponentDetails.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarComponentDetails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarComponentDetailsInit, Me.ToolBarComponentDetailsSave, Me.ToolBarComponentDetailsCreated, Me.ToolBarComponentDetailsSeparator1, Me.ToolBarComponentDetailsChanged, Me.ToolBarComponentDetailsSeparator2, Me.ToolBarComponentDetailsOpened})
        Me.ToolBarComponentDetails.Location = New System.Drawing.Point(3, 3)
        Me.ToolBarComponentDetails.Name = "ToolBarComponentDetails"
        Me.ToolBarComponentDetails.Size = New System.Drawing.Size(723, 25)
        Me.ToolBarComponentDetails.TabIndex = 26
        '
        'ToolBarComponentDetailsInit
        '
        Me.ToolBarComponentDetailsInit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentDetailsInit.Image = My.Resources.Resources.No
        Me.ToolBarComponentDetailsInit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentDetailsInit.Name = "ToolBarComponentDetailsInit"
        Me.ToolBarComponentDetailsInit.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentDetailsInit.Text = "Initialiser"
        Me.ToolBarComponentDetailsInit.ToolTipText = "Initialise tous les champs de saisie"
        '
        'ToolBarComponentDetailsSave
        '
        Me.ToolBarComponentDetailsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarComponentDetailsSave.Enabled = False
        Me.ToolBarComponentDetailsSave.Image = My.Resources.Resources.saveEdit
        Me.ToolBarComponentDetailsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarComponentDetailsSave.Name = "ToolBarComponentDetailsSave"
        Me.ToolBarComponentDetailsSave.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarComponentDetailsSave.Text = "Enregistrer"
        Me.ToolBarComponentDetailsSave.ToolTipText = "Enregistrer les changements"
        '
        'ToolBarComponentDetailsCreated
        '
        Me.ToolBarComponentDetailsCreated.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentDetailsCreated.Name = "ToolBarComponentDetailsCreated"
        Me.ToolBarComponentDetailsCreated.Size = New System.Drawing.Size(65, 22)
        Me.ToolBarComponentDetailsCreated.Text = "01/01/2017"
        Me.ToolBarComponentDetailsCreated.ToolTipText = "Date de création"
        '
        'ToolBarComponentDetailsSeparator1
        '
        Me.ToolBarComponentDetailsSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentDetailsSeparator1.Name = "ToolBarComponentDetailsSeparator1"
        Me.ToolBarComponentDetailsSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarComponentDetailsChanged
        '
        Me.ToolBarComponentDetailsChanged.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentDetailsChanged.Name = "ToolBarComponentDetailsChanged"
        Me.ToolBarComponentDetailsChanged.Size = New System.Drawing.Size(65, 22)
        Me.ToolBarComponentDetailsChanged.Text = "01/01/2017"
        Me.ToolBarComponentDetailsChanged.ToolTipText = "Date de dernière modification"
        '
        'ToolBarComponentDetailsSeparator2
        '
        Me.ToolBarComponentDetailsSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentDetailsSeparator2.Name = "ToolBarComponentDetailsSeparator2"
        Me.ToolBarComponentDetailsSeparator2.Size = New System.Drawing.Size(6, 25)
        Me.ToolBarComponentDetailsSeparator2.Visible = False
        '
        'ToolBarComponentDetailsOpened
        '
        Me.ToolBarComponentDetailsOpened.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolBarComponentDetailsOpened.Name = "ToolBarComponentDetailsOpened"
        Me.ToolBarComponentDetailsOpened.Size = New System.Drawing.Size(65, 22)
        Me.ToolBarComponentDetailsOpened.Text = "01/01/2017"
        Me.ToolBarComponentDetailsOpened.ToolTipText = "Date de dernière accès (affichage des données)"
        Me.ToolBarComponentDetailsOpened.Visible = False
        '
        'DateTimeAlertComponent
        '
        Me.DateTimeAlertComponent.Enabled = False
        Me.DateTimeAlertComponent.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeAlertComponent.Location = New System.Drawing.Point(157, 225)
        Me.DateTimeAlertComponent.Name = "DateTimeAlertComponent"
        Me.DateTimeAlertComponent.Size = New System.Drawing.Size(111, 20)
        Me.DateTimeAlertComponent.TabIndex = 24
        Me.ToolTipLanguage.SetToolTip(Me.DateTimeAlertComponent, "Rappel sur une date, par exemple un approvionnement utile")
        '
        'ListCategory2Component
        '
        Me.ListCategory2Component.FormattingEnabled = True
        Me.ListCategory2Component.Location = New System.Drawing.Point(130, 294)
        Me.ListCategory2Component.Name = "ListCategory2Component"
        Me.ListCategory2Component.Size = New System.Drawing.Size(230, 21)
        Me.ListCategory2Component.TabIndex = 23
        '
        'GlobalNotesComponent
        '
        Me.GlobalNotesComponent.AcceptsReturn = True
        Me.GlobalNotesComponent.AcceptsTab = True
    End Sub

End Class
