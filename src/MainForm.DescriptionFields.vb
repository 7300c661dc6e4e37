' Handles edits to the detail fields of the item selected in TreeViewData: barcode, internal and
' external references, warehouse, date alert, two category lists, margin and notes. Almost every
' change handler first requires a selected tree node and then enables ToolBarComponentDetailsSave,
' so edits made with nothing selected never mark the details for saving. For the barcode,
' TextBarCodeComponent.Tag holds the chosen type name as text, and GetBarCodeType turns that name
' into a BarcodeLib TYPE. DisplayBarCode then encodes the field's text into PictureBarcode and
' records the type in theType. Failures are caught in each method and passed to ErrorListMgnt or
' LogIt instead of being raised to the caller.
Imports LibraryTool

Imports System.Windows.Forms.DataVisualization.Charting
Imports BarcodeLib
Imports LibraryGlobal
Imports LibrarySQLite
Imports System.IO
Imports System.ComponentModel
Imports System.Data.SqlClient

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'barcode

#Region "Barcode"

    ''' <summary>
    ''' Maps the type names shown to the user onto BarcodeLib TYPE values by exact match, for
    ''' example "Code 128-B" becomes TYPE.CODE128_B. A name that is not listed leaves the result as
    ''' Nothing, which DisplayBarCode treats as no type: it clears the picture and returns False.
    ''' </summary>
    Private Function GetBarCodeType(theTypeOf As String) As TYPE

        Dim theResult As TYPE = Nothing

        Try

            Select Case theTypeOf
                Case "UPC-A"
                    theResult = TYPE.UPCA
                Case "UPC-E"
                    theResult = TYPE.UPCE
                Case "UPC 2 Digit Ext."
                    theResult = TYPE.UPC_SUPPLEMENTAL_2DIGIT
                Case "UPC 5 Digit Ext."
                    theResult = TYPE.UPC_SUPPLEMENTAL_5DIGIT
                Case "EAN-13"  ' note：EAN13
                    theResult = TYPE.EAN13
                Case "JAN-13"
                    theResult = TYPE.JAN13
                Case "EAN-8"   ' note：EAN8
                    theResult = TYPE.EAN8
                Case "ITF-14"
                    theResult = TYPE.ITF14
                Case "Codabar"
                    theResult = TYPE.CODABAR
                Case "PostNet"
                    theResult = TYPE.PostNet
                Case "Bookland/ISBN"
                    theResult = TYPE.BOOKLAND
                Case "Code 11"
                    theResult = TYPE.CODE11
                Case "Code 39"
                    theResult = TYPE.CODE39
                Case "Code 39 Extended"
                    theResult = TYPE.CODE39Extended
                Case "Code 39 Mod 43"
                    theResult = TYPE.CODE39_MOD43
                Case "Code 93"
                    theResult = TYPE.CODE93
                Case "LOGMARS"
                    theResult = TYPE.LOGMARS
                Case "MSI"
                    theResult = TYPE.MSI_Mod10
                Case "Interleaved 2 of 5"
                    theResult = TYPE.Interleaved2of5
                Case "Standard 2 of 5"
                    theResult = TYPE.Standard2of5
                Case "Code 128"
                    theResult = TYPE.CODE128
                Case "Code 128-A"
                    theResult = TYPE.CODE128_A
                Case "Code 128-B"
                    theResult = TYPE.CODE128_B
                Case "Code 128-C"
                    theResult = TYPE.CODE128_C
                Case "Telepen"
                    theResult = TYPE.TELEPEN
                Case "FIM"
                    theResult = TYPE.FIM
                Case "Pharmacode"
                    theResult = TYPE.Pharmacode
            End Select

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- getting barcode type operation failed: " & theTypeOf & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Returns True only when Encode produced an image. Click_ToolBarBarCodeType and
    ''' TextBarCode_TextChanged rely on that result to decide whether to accept a type and whether
    ''' to set the tooltip. aType defaults to Nothing, and displayErr chooses whether a null image
    ''' goes to the error list or only to the log.
    ''' </summary>
    Private Function DisplayBarCode(Optional aType As TYPE = Nothing, Optional displayErr As Boolean = True) As Boolean

        Dim theResult As Boolean = False
        Dim theBarCode As Barcode = Nothing
        Dim img As Image = Nothing

        Try

            ' Hidden first so the picture shows again only when Encode returns an image or its text
            ' is drawn instead. On a thrown encode it stays hidden.
            PictureBarcode.Visible = False
            If aType <> Nothing Then

                ' Stored before encoding so that the catch handler's message names the type that
                ' was being tried.
                theType = aType

                theBarCode = New Barcode()
                If theBarCode IsNot Nothing Then

                    ' The tooltip shows the untrimmed text, while Encode receives the trimmed
                    ' text.
                    ToolTipLanguage.SetToolTip(PictureBarcode, TextBarCodeComponent.Text)
                    ' The image is requested at the picture box's current width and height, so it
                    ' fills the control as it is sized now.
                    img = theBarCode.Encode(theType, TextBarCodeComponent.Text.Trim, Color.Black, Color.White, PictureBarcode.Width, PictureBarcode.Height)
                    If img IsNot Nothing Then
                        PictureBarcode.Visible = True
                        PictureBarcode.Image = img
                        theResult = True
                    Else
                        ' With no image, the raw text is drawn into the picture box instead, so
                        ' the user still sees the value. The result stays False.
                        PictureBarcode.Image = Nothing
                        PictureBarcode.Visible = True
                        Call GraphicsMgnt.TextToPictureBox(PictureBarcode, TextBarCodeComponent.Text, 12, "Microsoft Sans Serif", 5, 5, 0)

                        ' The type-change path passes True, so a rejected choice reaches the error
                        ' list. Typing passes False, so the many partial codes that fail while the
                        ' user is still entering them only go to the log.
                        If displayErr Then
                            Call ErrorListMgnt.AddError("StockPosition- unable to display empty Barcode image operation failed." & "|" & TextBarCodeComponent.Text & " / " & theType, False, False, True, True, LogEventManagement.TypeOfLog.Application)
                        Else
                            Call LogIt("StockPosition- can not display empty Barcode image operation failed: " & TextBarCodeComponent.Text & " / " & theType, False)
                        End If

                    End If

                End If

            Else
                PictureBarcode.Image = Nothing
            End If

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- displaying Barcode value operation failed: " & " " & theType & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        Finally
            ' Runs whether or not Encode threw, so every Barcode created here is disposed on every
            ' path.
            If theBarCode IsNot Nothing Then theBarCode.Dispose()
            theBarCode = Nothing
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Asks for a type name with ChooseBarCodeType and tries to draw the current text with that
    ''' type. Tag is replaced only when the drawing succeeds, so a rejected choice keeps the
    ''' previous type. If the user chose "Code 128" for the text "ABC" and Encode returns an image,
    ''' Tag becomes "Code 128", saving is enabled and the result is True. An empty choice does
    ''' nothing and returns False.
    ''' </summary>
    Private Function Click_ToolBarBarCodeType() As Boolean

        Dim value As String = Nothing
        Dim theResult As Boolean = False

        Try

            value = ChooseBarCodeType()
            If Len(value) > 0 Then

                If DisplayBarCode(GetBarCodeType(value), True) = False Then

                    ' The message shows the rejected type next to the type still held in Tag.
                    Call LogIt("Can not display barcode image from modified value of type: " & value & " - " & TextBarCodeComponent.Text & " / " & TextBarCodeComponent.Tag.ToString, False)

                Else

                    TextBarCodeComponent.Tag = value

                    ToolBarComponentDetailsSave.Enabled = True

                    ' After a successful change, the tooltip of the text field shows the active
                    ' type name.
                    If TextBarCodeComponent.Tag IsNot Nothing Then ToolTipLanguage.SetToolTip(TextBarCodeComponent, TextBarCodeComponent.Tag.ToString)

                    theResult = True

                End If

            End If

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- clicking to change Barcode type operation failed: " & value & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Keeps the barcode preview in step with the typed text. The type button is enabled only while
    ''' the field has text, and a missing Tag falls back to "EAN-13" so that GetBarCodeType always
    ''' receives a name.
    ''' </summary>
    Private Sub TextBarCode_TextChanged(sender As Object, e As EventArgs) Handles TextBarCodeComponent.TextChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True
            ToolBarBarCodeType.Enabled = (Len(TextBarCodeComponent.Text) > 0)
            If TextBarCodeComponent.Tag Is Nothing Then TextBarCodeComponent.Tag = "EAN-13"
            ' Cleared first and set again only after a successful redraw, so a stale type tooltip
            ' never stays on text that failed to encode.
            ToolTipLanguage.SetToolTip(TextBarCodeComponent, "")

            ' The preview is redrawn only from six characters on: "12345" leaves the previous
            ' picture as it was, while "123456" triggers a redraw.
            If Len(TextBarCodeComponent.Text) > 5 Then

                ' Passing False keeps failures during typing out of the error list.
                If DisplayBarCode(GetBarCodeType(TextBarCodeComponent.Tag.ToString), False) = False Then
                    Call LogIt("Can not display barcode image from modified value of text: " & TextBarCodeComponent.Text & " / " & TextBarCodeComponent.Tag.ToString, False)
                Else
                    If TextBarCodeComponent.Tag IsNot Nothing Then ToolTipLanguage.SetToolTip(TextBarCodeComponent, TextBarCodeComponent.Tag.ToString)
                End If

            End If

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing Barcode content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

    ''' <summary>
    ''' Both toolbar entries share Click_ToolBarBarCodeType, so the main button and the menu item
    ''' behave the same way.
    ''' </summary>
    Private Sub ToolBarBarCodeType_ButtonClick(sender As Object, e As EventArgs) Handles ToolBarBarCodeType.ButtonClick

        Try
            Call Click_ToolBarBarCodeType()
        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- selecting barcode type operation failed: " & TextBarCodeComponent.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

    Private Sub ToolBarBarCodeTypeType_Click(sender As Object, e As EventArgs) Handles ToolBarBarCodeTypeType.Click

        Try
            Call Click_ToolBarBarCodeType()
        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing barcode type operation failed: " & TextBarCodeComponent.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

    ''' <summary>
    ''' Encodes the text again with a separate Barcode object set to AspectRatio 2, because
    ''' SaveImage writes the image of that object's own encoding and not the picture that is on
    ''' screen. Nothing happens without a selected node or barcode text, and a missing Tag again
    ''' falls back to "EAN-13".
    ''' </summary>
    Private Sub ToolBarBarCodeTypeSaveAs_Click(sender As Object, e As EventArgs) Handles ToolBarBarCodeTypeSaveAs.Click

        Dim theBarCode As Barcode = Nothing

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            If Len(TextBarCodeComponent.Text) <= 0 Then Exit Sub
            If TextBarCodeComponent.Tag Is Nothing Then TextBarCodeComponent.Tag = "EAN-13"

            theBarCode = New Barcode()
            If theBarCode IsNot Nothing Then

                theBarCode.AspectRatio = 2
                Dim img As Image = theBarCode.Encode(GetBarCodeType(TextBarCodeComponent.Tag.ToString), TextBarCodeComponent.Text.Trim, Color.Black, Color.White, PictureBarcode.Width, PictureBarcode.Height)
                If img IsNot Nothing Then

                    ' An empty return from the dialog means no file was chosen, and nothing is
                    ' written. The selected node's text is passed with its spaces removed.
                    Dim filename As String = DialogMgnt.DialogFileSave("PNG (*.png)|*.png|" & "BMP (*.bmp)|*.bmp|" & "GIF (*.gif)|*.gif|" & "JPG (*.jpg)|*.jpg|" & "TIFF (*.tif)|*.tif", ".png", TreeViewData.SelectedNode.Text.Replace(" ", ""), Nothing, Nothing, True)
                    If Len(filename) > 0 Then

                        ' The extension is lowercased before matching. ".jpeg" and ".tiff" are
                        ' accepted as well as the ".jpg" and ".tif" offered by the filter.
                        Dim ext As String = LCase(Path.GetExtension(filename))

                        Select Case ext
                            Case ".bmp" : theBarCode.SaveImage(filename, SaveTypes.BMP)
                            Case ".gif" : theBarCode.SaveImage(filename, SaveTypes.GIF)
                            Case ".jpeg", ".jpg" : theBarCode.SaveImage(filename, SaveTypes.JPG)
                            Case ".png" : theBarCode.SaveImage(filename, SaveTypes.PNG)
                            Case ".tif", ".tiff" : theBarCode.SaveImage(filename, SaveTypes.TIFF)
                            ' An extension outside the five formats writes no file and only
                            ' records an error.
                            Case Else : Call ErrorListMgnt.AddError("Unable to detect file type to create it from barcode." & "|" & filename, False, False, True, True, LogEventManagement.TypeOfLog.Application)
                        End Select

                    End If

                Else
                    Call ErrorListMgnt.AddError("StockPosition- unable to build barcode image." & "|" & TextBarCodeComponent.Text & " / " & TextBarCodeComponent.Tag.ToString, False, False, True, True, LogEventManagement.TypeOfLog.Application)
                End If

            Else
                Call ErrorListMgnt.AddError("StockPosition- unable to allocate barcode object." & "|" & TextBarCodeComponent.Text, True, False, True, True, LogEventManagement.TypeOfLog.Application)
            End If

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- saving barcode picture operation failed: " & TextBarCodeComponent.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        Finally
            If theBarCode IsNot Nothing Then theBarCode.Dispose()
            theBarCode = Nothing
        End Try

    End Sub

#End Region

#Region "external References"

    ''' <summary>
    ''' Only marks the details as changed. The reference text itself is not checked here.
    ''' </summary>
    Private Sub TextRefInternal_TextChanged(sender As Object, e As EventArgs) Handles TextRefInternalComponent.TextChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing Internal reference content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

    Private Sub TextRefExternal_TextChanged(sender As Object, e As EventArgs) Handles TextRefExternalComponent.TextChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing External reference content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

#End Region

#Region "warehouses"

    ''' <summary>
    ''' Like the reference fields, a warehouse edit only enables saving.
    ''' </summary>
    Private Sub TextWarehouse_TextChanged(sender As Object, e As EventArgs) Handles TextWarehouseComponent.TextChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing Warehouse content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

#End Region

#Region "Alerts"

    ''' <summary>
    ''' The date picker can be used only while the alert box is checked, so the checkbox controls
    ''' whether an alert date is entered at all.
    ''' </summary>
    Private Sub CheckDateAlert_CheckedChanged(sender As Object, e As EventArgs) Handles CheckDateAlertComponent.CheckedChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

            DateTimeAlertComponent.Enabled = CheckDateAlertComponent.Checked

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing Alert status operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

    Private Sub DateTimeAlert_ValueChanged(sender As Object, e As EventArgs) Handles DateTimeAlertComponent.ValueChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            ' Date changes while the picker is disabled are ignored, so moving the date while the
            ' alert is off does not mark the details for saving.
            If DateTimeAlertComponent.Enabled = False Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing Alert value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

#End Region

#Region "categories"

    ''' <summary>
    ''' Both a list selection and typed text mark the main category as changed, so picking an entry
    ''' and editing it by hand count alike.
    ''' </summary>
    Private Sub ListCategory1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListCategory1Component.SelectedIndexChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing main Category list operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

    Private Sub ListCategory1_TextChanged(sender As Object, e As EventArgs) Handles ListCategory1Component.TextChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing main Category content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

    ''' <summary>
    ''' The sub category follows the same two-event pattern as the main category.
    ''' </summary>
    Private Sub ListCategory2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListCategory2Component.SelectedIndexChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing sub Category list operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

    Private Sub ListCategory2_TextChanged(sender As Object, e As EventArgs) Handles ListCategory2Component.TextChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing sub Category content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

#End Region

#Region "Margin"

    ''' <summary>
    ''' Keeps the margin as a number from 0 to 100, or empty. "45" is kept, while "150", "-3" and
    ''' "abc" are cleared. CInt rounds before the range check, so "100.4" becomes 100 and is kept,
    ''' but "100.6" becomes 101 and is cleared.
    ''' </summary>
    Private Sub TextMarginComponent_TextChanged(sender As Object, e As EventArgs) Handles TextMarginComponent.TextChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

            ' An empty field is accepted as no margin. Clearing the text below raises this handler
            ' again, which then stops at this check after enabling saving.
            If Len(TextMarginComponent.Text) <= 0 Then Exit Sub

            If IsNumeric(TextMarginComponent.Text) = True Then
                ' A value too large for Integer makes CInt throw. The catch handler then records
                ' the error and leaves the text as it is.
                If CInt(TextMarginComponent.Text) < 0 Or CInt(TextMarginComponent.Text) > 100 Then
                    TextMarginComponent.Text = ""
                End If
            Else
                TextMarginComponent.Text = ""
            End If

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing Margin content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

#End Region

#Region "Notes"

    ''' <summary>
    ''' Loads file content into the notes box through DialogMgnt. If that changes the text,
    ''' GlobalNotes_TextChanged marks the details as changed when a node is selected.
    ''' </summary>
    Private Sub ButtonComponentInserContent_Click(sender As Object, e As EventArgs) Handles ButtonComponentInserContent.Click

        Try

            Call DialogMgnt.InsertNotesFromFile(GlobalNotesComponent)

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- adding content file to notes field operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

    ''' <summary>
    ''' Every notes edit enables saving as long as a tree node is selected.
    ''' </summary>
    Private Sub GlobalNotes_TextChanged(sender As Object, e As EventArgs) Handles GlobalNotesComponent.TextChanged

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("StockPosition- changing Notes content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try

    End Sub

#End Region

End Class
