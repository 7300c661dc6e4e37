' Holds the names the main window works with: string constants for the database file, table and
' column names, help-page addresses and image keys, plus the designer's control fields. The
' constants are compile-time values, so every use of a table or column name has one spelling. The
' product and component column sets use the same column strings except for the ID column. The
' WithEvents fields hold toolbar, menu, tab, list, chart and grid-column controls. Any handler
' declared with Handles on one of them is attached to whatever control is assigned to that field.
Option Explicit On
Option Infer Off
Imports BarcodeLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ' ##############################################################################
    ' Global application defines

    Private Const InfoLabel As String = "StockPosition"
    ''' <summary>
    ''' InfoLabel and TitleLabel spell the same words, one without the space and one with it, so a
    ''' change to the program name has to be made in both.
    ''' </summary>
    Private Const TitleLabel As String = "Stock Position"

#Region "Database Defines"

    ''' <summary>
    ''' The base name and the extension are separate constants, and the extension carries its own
    ''' leading dot, so joining the two needs no separator.
    ''' </summary>
    Private Const cDb As String = "db"
    Private Const cDbExt As String = ".db"
    ''' <summary>
    ''' The two settings tables are named here, and the Prop constants below are the lowercase key
    ''' strings that go with them.
    ''' </summary>
    Private Const TableProperties As String = "Properties"
    Private Const TableOptions As String = "Options"
    Private Const PropTitle As String = "title"
    Private Const PropAuthor As String = "author"
    Private Const PropPassword As String = "password"
    Private Const PropVersion As String = "version"

    ' Database Component values for Table definitions

    Private Const TableProducts As String = "Products"
    ''' <summary>
    ''' Each movement table name is the base table name plus the suffix "In" or "Out", and the
    ''' component tables follow the same pattern.
    ''' </summary>
    Private Const TableProductsIn As String = "ProductsIn"
    Private Const TableProductsOut As String = "ProductsOut"
    ''' <summary>
    ''' ProductID is the only product column constant whose value differs from its component
    ''' counterpart: "productid" against "componentid".
    ''' </summary>
    Private Const ProductID As String = "productid"
    ''' <summary>
    ''' ProductLabel and ComponentLabel both hold "namelabel", so code that builds a column list
    ''' from either family gets the same string here.
    ''' </summary>
    Private Const ProductLabel As String = "namelabel"
    Private Const ProductBarcode As String = "barcode"
    Private Const ProductInternal As String = "refinternal"
    Private Const ProductExternal As String = "refexternal"
    Private Const ProductHouse As String = "warehouse"
    ''' <summary>
    ''' The alert columns come as a pair, one holding a date and one holding a quantity.
    ''' </summary>
    Private Const ProductAlert As String = "alertdate"
    Private Const ProductAlertQuantity As String = "alertquantity"
    ''' <summary>
    ''' The two category levels are the main and sub columns, and the component set repeats the same
    ''' two names.
    ''' </summary>
    Private Const ProductCategory1 As String = "categorymain"
    Private Const ProductCategory2 As String = "categorysub"
    Private Const ProductMargin As String = "margin"
    ''' <summary>
    ''' The three link columns store a photo, a file and a URL link as text column names.
    ''' </summary>
    Private Const ProductPhoto As String = "photolink"
    Private Const ProductFile As String = "filelink"
    Private Const ProductURL As String = "urllink"

    ''' <summary>
    ''' The component tables mirror the product tables name for name, with "Components" in place of
    ''' "Products".
    ''' </summary>
    Private Const TableComponents As String = "Components"
    Private Const TableComponentsIn As String = "ComponentsIn"
    Private Const TableComponentsOut As String = "ComponentsOut"
    ''' <summary>
    ''' Apart from this ID column, every component column constant has the same value as the
    ''' matching product constant, from "namelabel" to "urllink".
    ''' </summary>
    Private Const ComponentID As String = "componentid"
    Private Const ComponentLabel As String = "namelabel"
    Private Const ComponentBarcode As String = "barcode"
    Private Const ComponentInternal As String = "refinternal"
    Private Const ComponentExternal As String = "refexternal"
    Private Const ComponentHouse As String = "warehouse"
    Private Const ComponentAlert As String = "alertdate"
    Private Const ComponentAlertQuantity As String = "alertquantity"
    Private Const ComponentCategory1 As String = "categorymain"
    Private Const ComponentCategory2 As String = "categorysub"
    Private Const ComponentMargin As String = "margin"
    Private Const ComponentPhoto As String = "photolink"
    Private Const ComponentFile As String = "filelink"
    Private Const ComponentURL As String = "urllink"

    ''' <summary>
    ''' These column names are not tied to the product or component family, so both families can use
    ''' them.
    ''' </summary>
    Private Const ColIcon As String = "icon"
    Private Const ColColor As String = "color"
    Private Const ColOptions As String = "options"
    Private Const ColInputOptions As String = "inputoptions"
    Private Const ColOutputOptions As String = "outputoptions"
    ''' <summary>
    ''' ColID is "uniqid", which is a different column name from the productid and componentid keys
    ''' above.
    ''' </summary>
    Private Const ColID As String = "uniqid"
    Private Const ColQuantity As String = "quantity"
    Private Const ColCreated As String = "created"
    Private Const ColChanged As String = "changed"
    Private Const ColOpened As String = "opened"
    ''' <summary>
    ''' The in and out date columns sit next to "autoout", a third column name in the same group.
    ''' </summary>
    Private Const ColDateIn As String = "indate"
    Private Const ColDateOut As String = "outdate"
    Private Const ColAutoOut As String = "autoout"
    Private Const ColCost As String = "cost"
    Private Const ColAverage As String = "average"
    Private Const ColReminder As String = "reminder"
    Private Const ColReason As String = "reason"
    Private Const ColSupplier As String = "supplier"
    Private Const ColConsumer As String = "consumer"
    Private Const ColNotes As String = "notes"

    ''' <summary>
    ''' ChartPrefs holds the single key string "Chart".
    ''' </summary>
    Private Const ChartPrefs As String = "Chart"

#End Region

    ' ###########################################################################################################
    ' Current database mode

    ' ###########################################################################################################
    ' Application options

    ' ###########################################################################################################
    ' List of default categories at creation

    ' Web site for this program
    Private Const cWebProgramSite As String = "/StockPosition/"
    ''' <summary>
    ''' The pages without a suffix are the default set, and the EN constants below are their
    ''' counterparts.
    ''' </summary>
    Private Const cWebProgramInfo As String = "index.html#operation"
    Private Const cWebProgramHelp As String = "index.html"
    ''' <summary>
    ''' cWebProgramRelease is the only page in this group with no EN constant, so one page name is
    ''' shared by both sets.
    ''' </summary>
    Private Const cWebProgramRelease As String = "release.html"
    ''' <summary>
    ''' The two history constants point to different anchors: "#version" here and "#download" in the
    ''' EN set.
    ''' </summary>
    Private Const cWebProgramHistory As String = "index.html#version"
    ''' <summary>
    ''' The two price pages are spelled differently, "licence.html" and "license.html", so each set
    ''' addresses a different file.
    ''' </summary>
    Private Const cWebProgramPrice As String = "licence.html#donate"
    Private Const cWebProgramCopyright As String = "copyright.html"
    Private Const cWebProgramAdvert As String = "pub.html"

    ''' <summary>
    ''' The EN set uses the same anchors as the default set for the info page, and only the file
    ''' name changes.
    ''' </summary>
    Private Const cWebProgramInfoEN As String = "index-EN.html#operation"
    Private Const cWebProgramHelpEN As String = "index-EN.html"
    Private Const cWebProgramHistoryEN As String = "index-EN.html#download"
    Private Const cWebProgramPriceEN As String = "license.html#donate"
    Private Const cWebProgramCopyrightEN As String = "copyright-EN.html"
    Private Const cWebProgramAdvertEN As String = "pub-EN.html"

    ' ###########################################################################################################
    ' Images used in current form

    Private Const cIcoInfo As String = "Info"
    ''' <summary>
    ''' These strings are image keys, not file paths.
    ''' </summary>
    Private Const cIcoStat As String = "Stat"
    Private Const cIcoOption As String = "Option"
    Private Const cIcoMain As String = "Main"
    ''' <summary>
    ''' The product and component keys are "Tag1" and "Tag2", which differ from their constant
    ''' names, so a lookup has to use these values as they stand.
    ''' </summary>
    Private Const cIcoProduct As String = "Tag1"
    Private Const cIcoProductFolder As String = "ProductFolder"
    Private Const cIcoComponent As String = "Tag2"
    Private Const cIcoComponentFolder As String = "ComponentFolder"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields start as Nothing until a control is assigned to them, and each new
    ''' assignment moves the Handles bindings to the new control.
    ''' </summary>
    Friend WithEvents ToolBarComponentLabelAlertDate As ToolStripLabel
    Friend WithEvents LabelDateAlertComponent As Label
    Friend WithEvents ToolBarComponentAlertDate As ToolStripButton
    Friend WithEvents ToolBarAllComponentsChartSeparator1 As ToolStripSeparator
    Friend WithEvents ToolBarAllComponentsChartWarehouse As ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsChartCategory1 As ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsChartCategory2 As ToolStripMenuItem
    Friend WithEvents ToolBarComponentInOptionFrozen As ToolStripMenuItem
    Friend WithEvents ToolBarComponentInOptionSeparator2 As ToolStripSeparator
    Friend WithEvents ToolBarComponentOutOptionFrozen As ToolStripMenuItem
    Friend WithEvents ToolBarComponentOutOptionNotesSeparator2 As ToolStripSeparator
    Friend WithEvents ToolBarTreeSearch As ToolStripButton
    Friend WithEvents ToolBarTreeSeparator2 As ToolStripSeparator
    Friend WithEvents ToolBarTreeSearchBarcode As ToolStripTextBox
    Friend WithEvents ToolBarTreeLabelBarcode As ToolStripLabel
    Friend WithEvents ToolBarComponentInSearch As ToolStripButton
    Friend WithEvents ToolBarComponentOutSearch As ToolStripButton
    Friend WithEvents ToolBarComponentOutSeparator4 As ToolStripSeparator
    Friend WithEvents ToolBarAllComponentsSearch As ToolStripButton
    Friend WithEvents ToolBarAllComponentsSeparator5 As ToolStripSeparator
    Friend WithEvents ToolBarComponentDetailsChanged As ToolStripLabel
    Friend WithEvents ToolBarComponentDetailsSeparator1 As ToolStripSeparator
    Friend WithEvents ToolBarComponentDetailsCreated As ToolStripLabel
    Friend WithEvents LabelTitleCurrentComponent As Label
    ''' <summary>
    ''' The component tab control groups the summary page and the specific view page, and each page
    ''' has its own toolbar and list.
    ''' </summary>
    Friend WithEvents TabComponents As TabControl
    Friend WithEvents TabComponentsSummary As TabPage
    Friend WithEvents TabComponentsSpecificVue As TabPage
    Friend WithEvents ToolBarAllComponentsSpecificVue As ToolStrip
    Friend WithEvents ToolBarAllComponentsSpecificVueList As ToolStripButton
    Friend WithEvents ToolBarAllComponentsSpecificVueExport As ToolStripButton
    Friend WithEvents ToolBarAllComponentsSpecificVueInterval As ToolStripButton
    Friend WithEvents ToolBarAllComponentsSpecificVueLimit As ToolStripButton
    ''' <summary>
    ''' The list view on the specific view page is driven by the List, Export, Interval and Limit
    ''' toolbar buttons declared above it.
    ''' </summary>
    Friend WithEvents ListViewAllComponentsSpecificVue As ListView
    Friend WithEvents ToolBarAllComponentsChartAmountInput As ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsChartAmountOutput As ToolStripMenuItem
    Friend WithEvents ToolBarAllComponentsChartSeparator2 As ToolStripSeparator
    Friend WithEvents ToolBarAllComponentsChartAmountMargin As ToolStripMenuItem
    Friend WithEvents FileMenuItemExport As ToolStripMenuItem
    Friend WithEvents FileMenuItemExportCSV As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents FileMenuItemImportSTP As ToolStripMenuItem
    Friend WithEvents ButtonStatusLoadWeb As ToolStripMenuItem
    Friend WithEvents FileMenuItemExportXML As ToolStripMenuItem
    Friend WithEvents TabComponentInOutStat As TabPage
    ''' <summary>
    ''' The chart control sits on the in/out statistics tab next to its own toolbar, whose split
    ''' button offers the chart choices.
    ''' </summary>
    Friend WithEvents ChartComponent As DataVisualization.Charting.Chart
    Friend WithEvents ToolBarComponentChart As ToolStrip
    Friend WithEvents ToolBarComponentChartChoice As ToolStripSplitButton
    ''' <summary>
    ''' These are grid column controls, and they share the Col prefix with the string constants but
    ''' are a separate set of members.
    ''' </summary>
    Friend WithEvents ColCostIn As DataGridViewTextBoxColumn
    Friend WithEvents ColAverageIn As DataGridViewTextBoxColumn
    Friend WithEvents ColReminderIn As DataGridViewTextBoxColumn
    Friend WithEvents ColNotesIn As DataGridViewTextBoxColumn
    Friend WithEvents ColCreatedIn As DataGridViewTextBoxColumn
    Friend WithEvents ColChangedIn As DataGridViewTextBoxColumn
    ''' <summary>
    ''' ColOutId is the identifier column of the outgoing grid, and it is followed by quantity,
    ''' output, date, reason, consumer, cost, average, notes and timestamp columns.
    ''' </summary>
    Friend WithEvents ColOutId As DataGridViewTextBoxColumn
    Friend WithEvents ColQuantityOut As DataGridViewTextBoxColumn
    Friend WithEvents ColOutputOut As DataGridViewTextBoxColumn
    Friend WithEvents ColAutoDateOut As DataGridViewTextBoxColumn
    Friend WithEvents ColReasonOut As DataGridViewTextBoxColumn
    Friend WithEvents ColConsumerOut As DataGridViewTextBoxColumn
    Friend WithEvents ColCostOut As DataGridViewTextBoxColumn
    Friend WithEvents ColAverageOut As DataGridViewTextBoxColumn
    Friend WithEvents ColNotesOut As DataGridViewTextBoxColumn
    Friend WithEvents ColCreatedOut As DataGridViewTextBoxColumn
    Friend WithEvents ColChangedOut As DataGridViewTextBoxColumn
    Friend WithEvents ToolBarComponentInSeparator4 As ToolStripSeparator
    ''' <summary>
    ''' The In and Out toolbars each get their own Delete button, and each button is placed after a
    ''' separator.
    ''' </summary>
    Friend WithEvents ToolBarComponentInDelete As ToolStripButton
    Friend WithEvents ToolBarComponentOutSeparator5 As ToolStripSeparator
    Friend WithEvents ToolBarComponentOutDelete As ToolStripButton

End Class
