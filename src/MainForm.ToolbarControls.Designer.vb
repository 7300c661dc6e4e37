Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolBarComponentInNotes As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarComponentOutNotes As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarComponentOutOption As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolBarComponentOutOptionDates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarComponentOutOptionAmount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarComponentOutOptionNotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarComponentInExportJSON As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarComponentInImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarComponentAlertQuantity As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarComponentInOptionReminder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarComponentDetails As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolBarComponentDetailsInit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarComponentDetailsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBarcode As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarBarCode As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolBarBarCodeType As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolBarBarCodeTypeType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarBarCodeTypeSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarComponentOutImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarComponentOutExportJSON As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControlOptionManagement As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxDatabaseLessThanQuantity As System.Windows.Forms.CheckBox
    Friend WithEvents PictureOptionBackup As System.Windows.Forms.PictureBox
    Friend WithEvents PictureOptionManagement As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxDatabaseAlertLowQuantity As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDatabaseAlertDate As System.Windows.Forms.CheckBox
    Friend WithEvents LabelTitleComponents As System.Windows.Forms.Label
    Friend WithEvents DataGridComponents As System.Windows.Forms.DataGridView
    Friend WithEvents ToolBarAllComponents As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolBarAllComponentsExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolBarAllComponentsExportCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsExportJSON As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsRecords As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolBarAllComponentsSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolBarAllComponentsQuantity As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolBarAllComponentsSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolBarAllComponentsOptionWhere As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolBarAllComponentsOptionDateChanged As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsOptionAmount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsOptionBarcode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsOptionRefInternal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsOptionRefExternal As System.Windows.Forms.ToolStripMenuItem
End Class
