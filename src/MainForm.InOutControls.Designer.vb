Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainerComponent As SplitContainer
    Friend WithEvents ToolBarComponentIn As ToolStrip
    Friend WithEvents DataGridComponentIn As DataGridView
    Friend WithEvents CheckBoxDatabaseAutoCloseSound As CheckBox
    Friend WithEvents OptionDurationAutoCloseValue As Label
    Friend WithEvents OptionDurationAutoClose As TrackBar
    Friend WithEvents CheckBoxDatabaseAutoClose As CheckBox
    Friend WithEvents CheckBoxDatabasePlusMinor As CheckBox
    Friend WithEvents RadioDatabaseFontLarge As RadioButton
    Friend WithEvents RadioDatabaseFontMedium As RadioButton
    Friend WithEvents RadioDatabaseFontSmall As RadioButton
    Friend WithEvents LabelDatabaseFont As Label
    Friend WithEvents CheckBoxDatabaseBackcolor As CheckBox
    Friend WithEvents BackcolorDatabaseView As PictureBox
    Friend WithEvents ButtonOptionBackcolor As Button
    Friend WithEvents PanelProductHeader As Panel
    Friend WithEvents PictureProduct As PictureBox
    Friend WithEvents PanelHeaderInformation As Panel
    Friend WithEvents ToolBarComponentInSeparator1 As ToolStripSeparator
    Friend WithEvents ToolBarComponentInRemind As ToolStripButton
    Friend WithEvents ToolBarComponentInSeparator2 As ToolStripSeparator
    Friend WithEvents ToolBarComponentInExport As ToolStripSplitButton
    Friend WithEvents ToolBarComponentInExportCSV As ToolStripMenuItem
    Friend WithEvents ToolBarComponentInRecords As ToolStripLabel
    Friend WithEvents ToolBarComponentInSeparator3 As ToolStripSeparator
    Friend WithEvents ToolBarComponentInQuantity As ToolStripLabel
    Friend WithEvents ToolBarComponentInLabel As ToolStripLabel
    Friend WithEvents ToolBarComponentOut As ToolStrip
    Friend WithEvents ToolBarComponentOutLabel As ToolStripLabel
    Friend WithEvents ToolBarComponentOutSeparator1 As ToolStripSeparator
    Friend WithEvents ToolBarComponentOutExport As ToolStripSplitButton
    Friend WithEvents ToolBarComponentOutExportCSV As ToolStripMenuItem
    Friend WithEvents ToolBarComponentOutRecords As ToolStripLabel
    Friend WithEvents ToolBarComponentOutSeparator2 As ToolStripSeparator
    Friend WithEvents ToolBarComponentOutQuantity As ToolStripLabel
    Friend WithEvents DataGridComponentOut As DataGridView
    Friend WithEvents PanelComponentIn As TableLayoutPanel
    Friend WithEvents LabelComponentAverageIn As Label
    Friend WithEvents LabelComponentInAverage As Label
    Friend WithEvents LabelComponentSumIn As Label
End Class
