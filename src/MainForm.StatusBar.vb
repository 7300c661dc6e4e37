' Handles the form's toolbar choices for the input and output statistic charts, the custom
' painting of its splitter grips, and the status-bar buttons that switch global options. Most
' handlers follow one pattern: update the Checked state of menu items, save that state through
' PreferencesMgnt under the ChartPrefs or "Global" section, then refresh what depends on it. Chart
' handlers end by calling DisplayStatisticComponent, so the chart is rebuilt from the state they
' have just saved. The splitter paint handlers read the "Splitter" preference that
' ButtonStatusSeparator writes, so the grip image follows that button once the form repaints.
' Every handler catches its own exceptions and reports them to ErrorListMgnt as a context text, a
' "|" separator, and the exception message, so a failed click never reaches the message loop.
Imports System.IO

Imports ControlTabLess
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

Imports LibraryGlobal
Imports LibrarySQLite


Partial Class MainForm
    Inherits System.Windows.Forms.Form


#Region "Fields"

#End Region

#Region "Constructor - Destructor"

    ''' <summary>
    ''' Releases the designer components only when called with disposing True; the base Dispose sits
    ''' in Finally so it still runs if disposing components throws.
    ''' </summary>
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region "Properties"





#End Region

#Region "Graph Menu for in / out"

    ''' <summary>
    ''' Makes Cost the single checked input measure by clearing the other two items by hand, since
    ''' these menu items do not exclude each other on their own.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceInCost_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceInCost.Click
        Try
            ToolBarComponentChartChoiceInQuantity.Checked = False
            ToolBarComponentChartChoiceInCost.Checked = True
            ToolBarComponentChartChoiceInAverage.Checked = False

            ' The preference key is ColInputOptions and the value is the chosen item's Name, so
            ' the saved choice identifies one item by its name; DisplayStatisticComponent is
            ' called after the save so it redraws with the new choice.
            PreferencesMgnt.SetPreferences(ColInputOptions, ToolBarComponentChartChoiceInCost.Name, ChartPrefs)

            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Input Cost graph operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same exclusive selection as Cost, here choosing Average as the input measure and saving its
    ''' name under ColInputOptions.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceInAverage_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceInAverage.Click
        Try
            ToolBarComponentChartChoiceInQuantity.Checked = False
            ToolBarComponentChartChoiceInCost.Checked = False
            ToolBarComponentChartChoiceInAverage.Checked = True

            PreferencesMgnt.SetPreferences(ColInputOptions, ToolBarComponentChartChoiceInAverage.Name, ChartPrefs)

            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Input Average graph operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles whether the input series is shown, while keeping at least one of the input and
    ''' output series visible.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceInDisplay_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceInDisplay.Click
        Try
            ToolBarComponentChartChoiceInDisplay.Checked = Not ToolBarComponentChartChoiceInDisplay.Checked
            ' Both flags are checked after the toggle. Example: input shown and output hidden; a
            ' click hides input, both are now off, so output is forced on and saved, leaving one
            ' series on the chart.
            If Not ToolBarComponentChartChoiceInDisplay.Checked And Not ToolBarComponentChartChoiceOutDisplay.Checked Then
                ToolBarComponentChartChoiceOutDisplay.Checked = True
                ' The forced output state is saved under its own item name so the stored
                ' preferences match the menu.
                PreferencesMgnt.SetPreferences(ToolBarComponentChartChoiceOutDisplay.Name, ToolBarComponentChartChoiceOutDisplay.Checked, ChartPrefs)
            End If

            ' Each display flag is stored under the item's Name with the Boolean Checked value,
            ' unlike the measure choice, which stores a name under one shared key.
            PreferencesMgnt.SetPreferences(ToolBarComponentChartChoiceInDisplay.Name, ToolBarComponentChartChoiceInDisplay.Checked, ChartPrefs)

            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Input display graph operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes Quantity the single checked output measure; the output choice is stored under
    ''' ColOutputOptions, apart from the input choice.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceOutQuantity_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceOutQuantity.Click
        Try
            ToolBarComponentChartChoiceOutQuantity.Checked = True
            ToolBarComponentChartChoiceOutCost.Checked = False
            ToolBarComponentChartChoiceOutAverage.Checked = False

            PreferencesMgnt.SetPreferences(ColOutputOptions, ToolBarComponentChartChoiceOutQuantity.Name, ChartPrefs)

            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Output Quantity graph operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exclusive selection of Cost as the output measure, saved by item name under
    ''' ColOutputOptions.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceOutCost_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceOutCost.Click
        Try
            ToolBarComponentChartChoiceOutQuantity.Checked = False
            ToolBarComponentChartChoiceOutCost.Checked = True
            ToolBarComponentChartChoiceOutAverage.Checked = False

            PreferencesMgnt.SetPreferences(ColOutputOptions, ToolBarComponentChartChoiceOutCost.Name, ChartPrefs)

            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Output Cost graph operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exclusive selection of Average as the output measure, saved by item name under
    ''' ColOutputOptions.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceOutAverage_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceOutAverage.Click
        Try
            ToolBarComponentChartChoiceOutQuantity.Checked = False
            ToolBarComponentChartChoiceOutCost.Checked = False
            ToolBarComponentChartChoiceOutAverage.Checked = True

            PreferencesMgnt.SetPreferences(ColOutputOptions, ToolBarComponentChartChoiceOutAverage.Name, ChartPrefs)

            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Output Average graph operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the input display toggle: hiding output when input is already hidden turns input
    ''' back on, so at least one series stays visible.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceOutDisplay_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceOutDisplay.Click
        Try
            ToolBarComponentChartChoiceOutDisplay.Checked = Not ToolBarComponentChartChoiceOutDisplay.Checked
            If Not ToolBarComponentChartChoiceInDisplay.Checked And Not ToolBarComponentChartChoiceOutDisplay.Checked Then
                ToolBarComponentChartChoiceInDisplay.Checked = True
                PreferencesMgnt.SetPreferences(ToolBarComponentChartChoiceInDisplay.Name, ToolBarComponentChartChoiceInDisplay.Checked, ChartPrefs)
            End If

            PreferencesMgnt.SetPreferences(ToolBarComponentChartChoiceOutDisplay.Name, ToolBarComponentChartChoiceOutDisplay.Checked, ChartPrefs)

            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Output display graph operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

#End Region

#Region "Control"

    ''' <summary>
    ''' Draws the grip image centered along the width of a splitter whose bar runs horizontally,
    ''' which lies across the width of the container.
    ''' </summary>
    Private Sub HorizontalPaint(sender As Object, e As PaintEventArgs)
        Try
            Dim tmpSplitRectangle As Rectangle
            Dim pnt As Point
            Dim theNewSplitRect As Rectangle

            Dim sc As SplitContainer = DirectCast(sender, SplitContainer)
            ' Forces a 9-pixel splitter bar on every paint. It is assigned only when it differs,
            ' so a paint that already has that width leaves the control unchanged.
            If sc.SplitterWidth <> 9 Then sc.SplitterWidth = 9
            ' The image is drawn only when the global "Splitter" preference is on, defaulting to
            ' True; ButtonStatusSeparator toggles that preference.
            If PreferencesMgnt.GetPreferences("Splitter", True, "Global") Then
                Dim theImage As Drawing.Image = My.Resources.SplitHorizontal
                'showing the arrows in splitter grip
                tmpSplitRectangle = sc.SplitterRectangle
                pnt = tmpSplitRectangle.Location
                ' Centers the image on X. The "/" gives a Double that is converted back to an
                ' Integer on assignment. Example: bar width 500 and image width 40 give an offset
                ' of 230 from the bar's left edge.
                pnt.X += (tmpSplitRectangle.Width - theImage.Width) / 2
                theNewSplitRect = New Rectangle With {
                    .Location = pnt,
                    .Size = theImage.Size
                }
                ' The full source image is drawn into a rectangle of the image's own size, so it
                ' is not scaled, and it starts at the top of the splitter bar.
                e.Graphics.DrawImage(theImage, theNewSplitRect, 0, 0, theImage.Width, theImage.Height, GraphicsUnit.Pixel)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- painting horizontal splitter operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Vertical counterpart of HorizontalPaint: same width rule and preference check, with the grip
    ''' image centered along the height of the splitter bar.
    ''' </summary>
    Private Sub VerticalPaint(sender As Object, e As PaintEventArgs)
        Try
            Dim tmpSplitRectangle As Rectangle
            Dim pnt As Point
            Dim theNewSplitRect As Rectangle

            Dim sc As SplitContainer = DirectCast(sender, SplitContainer)
            If sc.SplitterWidth <> 9 Then sc.SplitterWidth = 9
            If PreferencesMgnt.GetPreferences("Splitter", True, "Global") Then
                Dim theImage As Drawing.Image = My.Resources.SplitVertical
                'showing the arrows in splitter grip
                tmpSplitRectangle = sc.SplitterRectangle
                pnt = tmpSplitRectangle.Location
                ' Centers on Y. Example: bar height 300 and image height 40 put the image 130
                ' pixels below the bar's top.
                pnt.Y += (tmpSplitRectangle.Height - theImage.Height) / 2
                theNewSplitRect = New Rectangle With {
                    .Location = pnt,
                    .Size = theImage.Size
                }
                e.Graphics.DrawImage(theImage, theNewSplitRect, 0, 0, theImage.Width, theImage.Height, GraphicsUnit.Pixel)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- painting vertical splitter operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub SplitVertical_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitMainForm.SplitterMoved, SplitContainerComponents.SplitterMoved
    End Sub

    ''' <summary>
    ''' These containers always have vertical splitter bars here, so their grip is centered along
    ''' the bar's height.
    ''' </summary>
    Private Sub SplitVertical_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles SplitMainForm.Paint, SplitContainerComponents.Paint
        Try
            VerticalPaint(sender, e)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- painting Main splitter operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub SplitHorizontal_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitAbout.SplitterMoved, SplitContainerComponent.SplitterMoved, SplitDataTree.SplitterMoved
    End Sub

    ''' <summary>
    ''' Containers with horizontal splitter bars get the grip centered along the bar's width.
    ''' </summary>
    Private Sub SplitHorizontal_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles SplitAbout.Paint, SplitDataTree.Paint
        Try
            HorizontalPaint(sender, e)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- painting About splitter content operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This container is painted by its own handler because its orientation can vary; the current
    ''' Orientation picks the matching grip routine, so the grip follows the bar's direction.
    ''' </summary>
    Private Sub SplitContainerComponent_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles SplitContainerComponent.Paint
        Try
            Select Case SplitContainerComponent.Orientation
                Case Orientation.Horizontal
                    HorizontalPaint(sender, e)
                Case Orientation.Vertical
                    VerticalPaint(sender, e)
            End Select
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- painting Component splitter operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub SplitContainerComponent_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainerComponent.SplitterMoved
    End Sub

#End Region

#Region "Status"

    ''' <summary>
    ''' Shows the form's language message number 8 in a dialog box.
    ''' </summary>
    Private Sub ButtonStatusAlert_Click(sender As Object, e As EventArgs) Handles ButtonStatusAlert.Click
        Try
            DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(TheFormName, 8, Nothing, False), Nothing)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- status alert displaying operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' StopTimer is raised while the error list is shown and lowered in Finally, so the flag is
    ''' cleared even if the display throws.
    ''' </summary>
    Private Sub ButtonStatusError_Click(sender As Object, e As EventArgs) Handles ButtonStatusError.Click
        Try
            StopTimer = True

            If Not ErrorListMgnt.theErrorList Is Nothing Then
                ErrorListMgnt.theErrorList.Display()
                ' After the list is shown, the button stays enabled only if stateErrorList reports
                ' True. Without an error list the button is simply disabled.
                ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
            Else
                ButtonStatusError.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying status Error operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        Finally
            StopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' Flips the option and saves it in the "Global" section under the button's name; nothing else
    ''' happens at click time.
    ''' </summary>
    Private Sub ButtonStatusClearClipboard_Click(sender As Object, e As EventArgs) Handles ButtonStatusClearClipboard.Click
        Try
            ButtonStatusClearClipboard.Checked = Not ButtonStatusClearClipboard.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusClearClipboard.Name, ButtonStatusClearClipboard.Checked, "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting clear clipboard operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The checked state drives three things in order: the LogActivity flag, whether the
    ''' trace-display button is usable, and the logger, which receives the negated flag.
    ''' </summary>
    Private Sub ButtonStatusTraceActivate_Click(sender As Object, e As EventArgs) Handles ButtonStatusTraceActivate.Click
        Try
            ButtonStatusTraceActivate.Checked = Not ButtonStatusTraceActivate.Checked
            LogActivity = ButtonStatusTraceActivate.Checked
            ButtonStatusTraceDisplay.Enabled = LogActivity
            LogEventManagement.StartOrStopLog(Not LogActivity)
            PreferencesMgnt.SetPreferences(ButtonStatusTraceActivate.Name, ButtonStatusTraceActivate.Checked, "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting trace activity operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ButtonStatusTraceDisplay_Click(sender As Object, e As EventArgs) Handles ButtonStatusTraceDisplay.Click
        Try
            ' Opens the log display, passing the text of the database backup folder box.
            LogEventManagement.DisplayLog(False, DatabaseBackupFolderText.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- display log status operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Besides saving the toggle, this stores which database counts as the last one:
    ''' DefaultDatabase when it is not empty, otherwise the result of GetRecentFile for the first
    ''' recent-file menu text with its first three characters dropped.
    ''' </summary>
    Private Sub ButtonStatusOpenLastFile_Click(sender As Object, e As EventArgs) Handles ButtonStatusOpenLastFile.Click
        Try
            ButtonStatusOpenLastFile.Checked = Not ButtonStatusOpenLastFile.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusOpenLastFile.Name, ButtonStatusOpenLastFile.Checked, "Global")
            ' Substring(3) throws if that menu text has fewer than three characters; the Catch
            ' below then reports it, and LastDatabase is left as it was.
            PreferencesMgnt.SetPreferences("LastDatabase", If(Len(DefaultDatabase) > 0, DefaultDatabase, PreferencesMgnt.GetRecentFile(FileMenuRecentFile1.Text.Substring(3), True, -1)), "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting open last password file operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The branch depends on the state before the toggle. When checked, the user picks a custom
    ''' folder, starting from the default database's folder if one is set, else from the shown
    ''' directory. When unchecked, the folder becomes one under MyDocuments named after the
    ''' application title.
    ''' </summary>
    Private Sub ButtonStatusMyDocuments_Click(sender As Object, e As EventArgs) Handles ButtonStatusMyDocuments.Click
        Try
            If ButtonStatusMyDocuments.Checked Then
                Dim ThePathCase As String = LabelStatusDir.Text
                If Len(DefaultDatabase) > 0 Then
                    ThePathCase = Path.GetDirectoryName(DefaultDatabase)
                End If

                ThePathCase = DialogMgnt.DialogFolderSelect(Nothing, Environment.SpecialFolder.Desktop, ThePathCase, True, LogActivity)
                ' An empty result from the folder dialog ends the click early, leaving the
                ' directory, the log location, the button and the preferences unchanged.
                If Len(ThePathCase) <= 0 Then Return

                DefaultMainDir = ThePathCase
            Else
                DefaultMainDir = FileSystemLib.CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), False, Nothing) & My.Application.Info.Title
            End If
            ' Both branches pass through CheckPath here before "Log" is appended to form the log
            ' directory, so the log moves with the main directory.
            DefaultMainDir = FileSystemLib.CheckPath(DefaultMainDir, False, Nothing)
            LogEventManagement.ChangeLogDirectory(DefaultMainDir & "Log", False, Nothing, Nothing)
            ' The toggle comes only after the new directory is applied, so a cancelled selection
            ' never changes the button state.
            ButtonStatusMyDocuments.Checked = Not ButtonStatusMyDocuments.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusMyDocuments.Name, ButtonStatusMyDocuments.Checked, "Global")
            PreferencesMgnt.SetPreferences("DefaultMainDirectory", DefaultMainDir, "Global")
            LabelStatusDir.Text = DefaultMainDir
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting MyDocuments operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The toggle happens first, so an unchecked state afterwards means the user is choosing a
    ''' browser program. A checked state keeps ThePathCase empty, which clears the stored browser
    ''' path.
    ''' </summary>
    Private Sub ButtonStatusBrowser_Click(sender As Object, e As EventArgs) Handles ButtonStatusBrowser.Click
        Try
            Dim ThePathCase As String = ""

            ButtonStatusBrowser.Checked = Not ButtonStatusBrowser.Checked
            If Not ButtonStatusBrowser.Checked Then
                Dim TitleFilter As String = LanguageMgnt.GetMessage(25, Nothing)
                ' The previous path kept in Tag seeds the file dialog.
                If ButtonStatusBrowser.Tag IsNot Nothing Then ThePathCase = ButtonStatusBrowser.Tag.ToString
                ' A built-in executable filter is used when language message 25 is empty.
                ThePathCase = DialogMgnt.DialogFileOpen(If(Len(TitleFilter) > 0, TitleFilter, "Internet Application (*.exe)|*.exe"), ".exe", ThePathCase, LanguageMgnt.GetMessage(10, Nothing), Nothing, False, False, True, True)
                ' A cancelled or invalid choice fails File.Exists, so the button reverts to
                ' checked and the path is cleared; a browser path is kept only when the button is
                ' unchecked and the file exists.
                If Not File.Exists(ThePathCase) Then
                    ButtonStatusBrowser.Checked = True
                    ThePathCase = ""
                End If
            End If
            ' Tag holds the browser path in memory; it is always set here, so the ToString call
            ' below has a value.
            ButtonStatusBrowser.Tag = ThePathCase
            PreferencesMgnt.SetPreferences(ButtonStatusBrowser.Name, ButtonStatusBrowser.Checked, "Global")
            PreferencesMgnt.SetPreferences("DefaultBrowser", ButtonStatusBrowser.Tag.ToString, "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting default browser operation failed: " & CStr(ButtonStatusBrowser.Checked) & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ButtonStatusLoadWeb_Click(sender As Object, e As EventArgs) Handles ButtonStatusLoadWeb.Click
        Try
            ' While AdvertizingView is True, the click is ignored and the option cannot be
            ' changed.
            If LibraryGlobal.LicenceKeyManagement.AdvertizingView Then Return

            ButtonStatusLoadWeb.Checked = Not ButtonStatusLoadWeb.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusLoadWeb.Name, ButtonStatusLoadWeb.Checked, "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting load web page on startup operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ButtonStatusCheckRelease_Click(sender As Object, e As EventArgs) Handles ButtonStatusCheckRelease.Click
        Try
            ButtonStatusCheckRelease.Checked = Not ButtonStatusCheckRelease.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusCheckRelease.Name, ButtonStatusCheckRelease.Checked, "Global")
            ' Saves today's date with the toggle. In this custom format "/" is the current
            ' culture's date separator, so the stored text follows the machine's regional
            ' settings.
            PreferencesMgnt.SetPreferences("LastCheckRelease", Format(Date.Now, "yyyy/MM/dd"), "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting automatic release check operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same "Splitter" key that the paint routines read, then Refresh repaints the form
    ''' so grip images appear or disappear at once.
    ''' </summary>
    Private Sub ButtonStatusSeparator_Click(sender As Object, e As EventArgs) Handles ButtonStatusSeparator.Click
        Try
            ButtonStatusSeparator.Checked = Not ButtonStatusSeparator.Checked
            PreferencesMgnt.SetPreferences("Splitter", ButtonStatusSeparator.Checked, "Global")
            Refresh()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting image in separator operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the status text in a dialog box, so text too long for the label can be read; an
    ''' empty label does nothing.
    ''' </summary>
    Private Sub LabelStatusInfo_DoubleClick(sender As Object, e As EventArgs) Handles LabelStatusInfo.DoubleClick
        Try
            If Len(LabelStatusInfo.Text) <= 0 Then Return

            DialogMgnt.DialogMessage(LabelStatusInfo.Text, Nothing)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying label status operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the shown directory through the shell; a missing directory makes the click do nothing,
    ''' so Process.Start only gets an existing path.
    ''' </summary>
    Private Sub LabelStatusDir_Click(sender As Object, e As EventArgs) Handles LabelStatusDir.Click
        Try
            If Not Directory.Exists(LabelStatusDir.Text) Then Return

            Process.Start(LabelStatusDir.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening default folder link operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

#End Region

End Class
