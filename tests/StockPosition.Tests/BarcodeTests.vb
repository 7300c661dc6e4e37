Imports System.Reflection

''' <summary>
''' The BarcodeLib stand-in, reached only through MainForm's own barcode members.
''' </summary>
Public Class BarcodeTests

    Private Shared Function NewForm() As StockPosition.MainForm
        Dim home As String = Path.Combine(Path.GetTempPath(), "bartest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(home)
        Environment.SetEnvironmentVariable("HOME", home)
        Return New StockPosition.MainForm()
    End Function

    Private Shared Function CallPrivate(form As Object, name As String, ParamArray args() As Object) As Object
        Return GetType(StockPosition.MainForm).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
    End Function

    ''' <summary>Counts the dark pixels, so a blank or disposed image fails.</summary>
    Private Shared Function DarkPixels(img As Image) As Integer
        Dim n As Integer = 0
        Using bmp As New Bitmap(img)
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then n += 1
                Next
            Next
        End Using
        Return n
    End Function

    ''' <summary>Draws the text typed in the barcode field with the type named, as DisplayBarCode does.</summary>
    Private Shared Function Display(form As StockPosition.MainForm, text As String, typeName As String) As Boolean
        form.TextBarCodeComponent.Text = text
        Return CBool(CallPrivate(form, "DisplayBarCode", CallPrivate(form, "GetBarCodeType", typeName), False))
    End Function

    <Fact>
    Public Sub DisplayBarCodeDrawsValidCodesAndRefusesOthers()
        Using form = NewForm()
            For Each code In {"400638133393", "4006381333931"}
                Assert.True(Display(form, code, "EAN-13"))
                Assert.True(DarkPixels(form.PictureBarcode.Image) > 0)
            Next
            Dim ean As Image = form.PictureBarcode.Image
            Assert.True(Display(form, "ABC-123", "Code 128"))
            Assert.NotSame(ean, form.PictureBarcode.Image)

            ' Letters with EAN-13, a wrong check digit, a type ZXing.Net cannot write and an
            ' unknown name all end on the error path without an exception.
            Assert.False(Display(form, "ABCDEFGHIJKL", "EAN-13"))
            Assert.False(Display(form, "4006381333932", "EAN-13"))
            Assert.False(Display(form, "123456", "Telepen"))
            Assert.False(Display(form, "123456", "no such type"))
        End Using
    End Sub

    ''' <summary>EAN13Barcode paints a full 13-digit code as the 12 digits before its check digit.</summary>
    <Fact>
    Public Sub EAN13BarcodePaintsAFullCodeAsItsTwelveFirstDigits()
        Dim painted As New List(Of Bitmap)
        For Each code In {"400638133393", "4006381333931"}
            Using box As New PictureBox With {.Size = New Size(160, 60)}
                Dim bmp As New Bitmap(box.Width, box.Height)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Assert.True(New StockPosition.EAN13Barcode(box, code).EAN13BarcodePaint(New PaintEventArgs(g, box.ClientRectangle)))
                End Using
                painted.Add(bmp)
            End Using
        Next
        Assert.True(DarkPixels(painted(0)) > 0)
        Assert.True(Enumerable.Range(0, 160 * 60).All(Function(i) painted(0).GetPixel(i Mod 160, i \ 160) = painted(1).GetPixel(i Mod 160, i \ 160)))
    End Sub

    ''' <summary>Save As, answered with a PNG path, writes a PNG holding the bars.</summary>
    <Fact>
    Public Sub SaveAsWritesThePngOfTheBarcode()
        Using form = NewForm()
            Dim target As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "code.png")
            form.TreeViewData.Nodes.Add(New TreeNode("Blue Widget") With {.ImageKey = "Option"})
            form.TreeViewData.SelectedNode = form.TreeViewData.Nodes(0)
            form.TextBarCodeComponent.Text = "400638133393"
            form.TextBarCodeComponent.Tag = "EAN-13"

            ' The file dialog is modal: a timer types the path into it and accepts it.
            Dim answer As New Timer With {.Interval = 200}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms
                                            If dialog Is form OrElse dialog.AcceptButton Is Nothing Then Continue For
                                            answer.Stop()
                                            Dim names = dialog.Controls.OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                            names.First().Text = target
                                            dialog.AcceptButton.PerformClick()
                                            Exit For
                                        Next
                                    End Sub
            answer.Start()
            CallPrivate(form, "ToolBarBarCodeTypeSaveAs_Click", Nothing, EventArgs.Empty)
            answer.Dispose()

            Using saved = Image.FromFile(target)
                Assert.Equal(Imaging.ImageFormat.Png, saved.RawFormat)
                Assert.True(DarkPixels(saved) > 0)
            End Using
        End Using
    End Sub

End Class
