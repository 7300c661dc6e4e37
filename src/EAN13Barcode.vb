' Encodes a twelve-digit value as an EAN-13 bar pattern and paints it into a PictureBox, with the
' digits beneath if requested. The digits are held in m_BarcodeText. On each paint,
' EAN13BarcodePaint calls CalculateValue, which uses the digit tables filled by InitEAN13Tables
' and the check digit from CheckSum to build a 95-character string of ones and zeros. The paint
' method then draws one narrow rectangle per character, in millimetre units. DrawBarcodeText is
' called afterwards on the same Graphics, and PrintTheBarcode copies the rendered control into a
' bitmap and scales it into a print rectangle. Failures are logged through ErrorListMgnt instead
' of being thrown, and each step reports success through its Boolean result.
Imports LibraryGlobal

Public Class EAN13Barcode
    '*****************************************************************************
    'Functional Description
    '----------------------
    'Class to barcode pod (EAN13 format).
    '
    '*****************************************************************************


    Private Structure Ean13Tables
        ''' <summary>
        ''' Holds the seven-character module patterns for one digit. CalculateValue uses TableA and
        ''' TableB for the left half, chosen per position by the first digit, and TableC for the
        ''' right half and the check digit.
        ''' </summary>
        Dim TableA As String
        Dim TableB As String
        Dim TableC As String
    End Structure

    ''' <summary>
    ''' This is the target control. The setters refresh it to get a new paint, and the paint and
    ''' print methods read its colours, font and size. The paint, text and print methods draw
    ''' nothing while it is Nothing.
    ''' </summary>
    Public graphicBarcode As PictureBox '< objet graphic contient code ean
    Private Const InfoLabel As String = "EAN13Barecode"
    ''' <summary>
    ''' Start, centre and end guard patterns. Together with twelve seven-module digits they give 3 +
    ''' 42 + 5 + 42 + 3 = 95 modules.
    ''' </summary>
    Private Const StartMark As String = "101"
    Private Const SplittingMark As String = "01010"
    Private Const EndMark As String = "101"

    ''' <summary>
    ''' Ten entries indexed by digit value 0 to 9, filled by InitEAN13Tables in the constructor
    ''' before any encoding takes place.
    ''' </summary>
    Private Tables(9) As Ean13Tables
    ''' <summary>
    ''' The module string, rebuilt by CalculateValue on every paint. It stays Nothing until the
    ''' first paint.
    ''' </summary>
    Private BarcodeValue As Text.StringBuilder = Nothing
    ''' <summary>
    ''' Kept at twelve characters: InitBarcode sets twelve zeros, and Value stores only
    ''' twelve-character text that passes IsNumeric.
    ''' </summary>
    Private m_BarcodeText As String
    Private m_ShowBarcodeText As Boolean
    Private m_ShowCheckSum As Boolean
    ''' <summary>
    ''' Holds the last result of CalculateCheckSum. It is recomputed on every read of CheckSum.
    ''' </summary>
    Private m_CheckSum As Byte

    ' value barcode 
    Public Property valueBarcode As String
        Get
            Return m_BarcodeText
        End Get
        Set
            ' Routes through Value, so the same truncation, reset and logging rules apply here.
            Me.Value = value
        End Set
    End Property

    ' montre le code barre 
    Public Property showBarcode As Boolean
        Get
            Return m_ShowBarcodeText
        End Get
        Set
            ' Writes the same field as ShowBarcodeText but requests no refresh, so the change
            ' appears only when the control next paints.
            m_ShowBarcodeText = value
        End Set
    End Property


    'The Barcode Value
    <System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All), _
    System.ComponentModel.Description("The Barcode Value" & vbCrLf & "must consist of 12 digit"), _
    System.ComponentModel.Category("Barcode")> _
    Public Property Value() As String
        Get
            Return m_BarcodeText
        End Get
        Set(ByVal Theval As String)
            ' Nothing or an empty string leaves the current value unchanged and logs nothing.
            If (Len(Theval) > 0) Then

                ' The value is stored even when graphicBarcode is Nothing. Refresh only makes the
                ' control paint again, and that paint re-encodes from the stored text.
                If ((Theval.Length = 12) And (IsNumeric(Theval))) Then
                    m_BarcodeText = Theval
                    If Not graphicBarcode Is Nothing Then
                        graphicBarcode.Refresh()
                        Exit Property
                    End If
                ElseIf (Theval.Length <> 12) Then
                    ' Longer input keeps its first twelve characters when they pass IsNumeric. For
                    ' example, thirteen digits ending in a check digit lose that last digit, and
                    ' CheckSum computes its own.
                    If (Theval.Length > 12) AndAlso (IsNumeric(Theval.Remove(12))) Then
                        m_BarcodeText = Theval.Remove(12)
                        If Not graphicBarcode Is Nothing Then
                            graphicBarcode.Refresh()
                            Exit Property
                        End If
                    Else
                        ' Shorter input, or longer input whose first twelve characters fail
                        ' IsNumeric, is reset to twelve zeros before the error is logged. The
                        ' previous value is therefore not kept.
                        InitBarcode()
                        ErrorListMgnt.AddError("EAN13Barecode- EAN13 Barcode Must Consist Of 12 Digits." & "|" & Theval, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                        Exit Property
                    End If
                ElseIf Not (IsNumeric(Theval)) Then
                    ' Reached only for twelve-character text that fails IsNumeric. As in the short
                    ' case, the text is reset to zeros.
                    InitBarcode()
                    ErrorListMgnt.AddError("EAN13Barecode- EAN13 Barcode Must Consist Of Digits Only." & "|" & Theval, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                End If
            End If

        End Set
    End Property

    'show Barcode value under barcode bars
    <System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All), _
    System.ComponentModel.Description("show Barcode value under barcode bars"), _
    System.ComponentModel.Category("Barcode")> _
    Public Property ShowBarcodeText() As Boolean
        Get
            Return m_ShowBarcodeText
        End Get
        Set(ByVal TheShow As Boolean)
            m_ShowBarcodeText = TheShow
            If Not graphicBarcode Is Nothing Then
                graphicBarcode.Refresh()
            End If
        End Set
    End Property

    'show check sum value under barcode bars
    <System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All), _
    System.ComponentModel.Description("show check sum value under barcode bars"), _
    System.ComponentModel.Category("Barcode")> _
    Public Property ShowCheckSum() As Boolean
        Get
            Return m_ShowCheckSum
        End Get
        Set(ByVal TheShow As Boolean)
            ' Affects only the printed text. CalculateValue encodes the check digit into the bars
            ' whatever this flag holds.
            m_ShowCheckSum = TheShow
            If Not graphicBarcode Is Nothing Then
                graphicBarcode.Refresh()
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Check Digit Value"), _
   System.ComponentModel.Category("Barcode")> _
    Public ReadOnly Property CheckSum() As Byte
        Get
            ' Recomputed on each read from the current text, so it always matches Value. If the
            ' calculation fails, the previous m_CheckSum is returned.
            CalculateCheckSum()
            Return m_CheckSum

        End Get
    End Property

    ''' <summary>
    ''' Resets the text and fills the digit tables first, so even a construction that fails later
    ''' leaves encodable zeros. The showEANtext flag is written to the field directly, so it
    ''' requests no refresh of its own.
    ''' </summary>
    Public Sub New(ByRef theDestination As PictureBox, Optional ByVal theCodeEAN As String = Nothing, Optional ByVal showEANtext As Boolean = False)
        Try

            InitBarcode()
            InitEAN13Tables()

            graphicBarcode = theDestination

            If (graphicBarcode Is Nothing) Then
                ErrorListMgnt.AddError("EAN13Barecode- unable to set barcode object without allocated graphic object.", True, False, True, True, LogEventManagement.TypeOfLog.Error)
            End If

            ' The code goes through the length and digit checks of Value.
            If (Len(theCodeEAN) > 0) Then
                ' Assigned only after graphicBarcode is set, so the setter's Refresh reaches the
                ' control.
                Value = theCodeEAN
            End If

            m_ShowBarcodeText = showEANtext

        Catch ex As Exception
            ErrorListMgnt.AddError("EAN13Barecode- unable to create new barcode objet." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub InitBarcode()
        Try
            ' Twelve zeros give a check digit of 0: both weighted sums are 0, and (10 - 0) Mod 10
            ' = 0.
            m_BarcodeText = "000000000000"
        Catch ex As Exception
            ErrorListMgnt.AddError("EAN13Barecode- unable to initialize barcode." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each index is the digit being encoded. Calling this again rewrites the same patterns.
    ''' </summary>
    Public Sub InitEAN13Tables()
        Try
            Tables(0).TableA = "0001101"
            Tables(0).TableB = "0100111"
            Tables(0).TableC = "1110010"

            Tables(1).TableA = "0011001"
            Tables(1).TableB = "0110011"
            Tables(1).TableC = "1100110"

            Tables(2).TableA = "0010011"
            Tables(2).TableB = "0011011"
            Tables(2).TableC = "1101100"

            Tables(3).TableA = "0111101"
            Tables(3).TableB = "0100001"
            Tables(3).TableC = "1000010"

            Tables(4).TableA = "0100011"
            Tables(4).TableB = "0011101"
            Tables(4).TableC = "1011100"

            Tables(5).TableA = "0110001"
            Tables(5).TableB = "0111001"
            Tables(5).TableC = "1001110"

            Tables(6).TableA = "0101111"
            Tables(6).TableB = "0000101"
            Tables(6).TableC = "1010000"

            Tables(7).TableA = "0111011"
            Tables(7).TableB = "0010001"
            Tables(7).TableC = "1000100"

            Tables(8).TableA = "0110111"
            Tables(8).TableB = "0001001"
            Tables(8).TableC = "1001000"

            Tables(9).TableA = "0001011"
            Tables(9).TableB = "0010111"
            Tables(9).TableC = "1110100"
        Catch ex As Exception
            ErrorListMgnt.AddError("EAN13Barecode- initializing EAN13 barcode tables operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True and leaves the digit in m_CheckSum. On failure it returns False and m_CheckSum
    ''' keeps its old value.
    ''' </summary>
    Private Function CalculateCheckSum() As Boolean
        Dim theResult As Boolean = False
        Try

            Dim EvenSum As Integer = 0
            Dim OddSum As Integer = 0
            Dim theTotal As Integer
            Dim Index As Integer = 11
            ' Digits are walked from the right, so the rightmost digit (index 11) gets weight 3
            ' and the weights alternate 3, 1 leftwards. Value keeps the text at 12 digits.
            For Counter As Integer = 1 To 12

                If Counter Mod 2 = 0 Then
                    EvenSum += Val(m_BarcodeText.Chars(Index))
                Else
                    OddSum += Val(m_BarcodeText.Chars(Index))
                End If

                Index -= 1

            Next

            theTotal = EvenSum + (3 * OddSum)

            ' For 000000000001, the rightmost 1 goes into OddSum, so the total is 3 and the check
            ' digit is (10 - 3) Mod 10 = 7. The outer Mod 10 turns a total ending in 0 into 0
            ' rather than 10.
            m_CheckSum = ((10 - (theTotal Mod 10)) Mod 10)

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError("EAN13Barecode- calculating EAN13 barcode checksum operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Builds, in order, the start guard, six left digits, the centre guard, five right digits plus
    ''' the check digit, and the end guard. The first digit gets no bars of its own; it only selects
    ''' which of positions 1 to 6 use TableA and which use TableB.
    ''' </summary>
    Private Function CalculateValue() As Boolean
        Dim theResult As Boolean = False
        Try

            BarcodeValue = New Text.StringBuilder(95)

            BarcodeValue.Append(StartMark)

            ' For example, a first digit of 1 encodes positions 1, 2 and 4 with TableA and
            ' positions 3, 5 and 6 with TableB. Any other character matches no case and the left
            ' half is left out, giving a 53-character string.
            Select Case m_BarcodeText.Chars(0)
                Case "0"
                    For Counter As Integer = 1 To 6
                        BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                    Next

                Case "1"
                    For Counter As Integer = 1 To 6
                        If Counter = 1 Or Counter = 2 Or Counter = 4 Then
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                        Else
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableB)
                        End If
                    Next

                Case "2"
                    For Counter As Integer = 1 To 6
                        If Counter = 1 Or Counter = 2 Or Counter = 5 Then
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                        Else
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableB)
                        End If
                    Next

                Case "3"
                    For Counter As Integer = 1 To 6
                        If Counter = 1 Or Counter = 2 Or Counter = 6 Then
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                        Else
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableB)
                        End If
                    Next

                Case "4"
                    For Counter As Integer = 1 To 6
                        If Counter = 1 Or Counter = 3 Or Counter = 4 Then
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                        Else
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableB)
                        End If
                    Next

                Case "5"
                    For Counter As Integer = 1 To 6
                        If Counter = 1 Or Counter = 4 Or Counter = 5 Then
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                        Else
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableB)
                        End If
                    Next

                Case "6"
                    For Counter As Integer = 1 To 6
                        If Counter = 1 Or Counter = 5 Or Counter = 6 Then
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                        Else
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableB)
                        End If
                    Next

                Case "7"
                    For Counter As Integer = 1 To 6
                        If Counter = 1 Or Counter = 3 Or Counter = 5 Then
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                        Else
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableB)
                        End If
                    Next

                Case "8"
                    For Counter As Integer = 1 To 6
                        If Counter = 1 Or Counter = 3 Or Counter = 6 Then
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                        Else
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableB)
                        End If
                    Next

                Case "9"
                    For Counter As Integer = 1 To 6
                        If Counter = 1 Or Counter = 4 Or Counter = 6 Then
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableA)
                        Else
                            BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableB)
                        End If
                    Next
            End Select

            BarcodeValue.Append(SplittingMark)

            ' Positions 7 to 11 supply five digits. The check digit appended next makes six in the
            ' right half, matching the left.
            For Counter As Integer = 7 To m_BarcodeText.Length - 1
                BarcodeValue.Append(Tables(Val(m_BarcodeText.Chars(Counter))).TableC)
            Next

            ' CheckSum recalculates from the current text, and its Byte value indexes Tables
            ' directly.
            BarcodeValue.Append(Tables(CheckSum).TableC)

            BarcodeValue.Append(EndMark)
            theResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError("EAN13Barecode- calculating EAN13 barcode value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Called from EAN13BarcodePaint after PageUnit is set to millimetres, so theX, theY and the
    ''' measured text size are all in millimetres. Returns False when either the control or the
    ''' event is missing.
    ''' </summary>
    Private Function DrawBarcodeText(ByVal theEvent As System.Windows.Forms.PaintEventArgs) As Boolean
        Dim theResult As Boolean = False
        Try

            If (graphicBarcode Is Nothing) Then
                Exit Try
            End If

            If (theEvent Is Nothing) Then
                Exit Try
            End If

            ' The font belongs to the control and is not disposed here. Only the brush and the
            ' format created in this method are disposed.
            Dim theFont As System.Drawing.Font = graphicBarcode.Font
            Dim theBrush As New System.Drawing.SolidBrush(graphicBarcode.ForeColor)
            Dim theY As Single = 31.65
            Dim theX As Single = 3.61
            Dim theText As String = m_BarcodeText

            If ShowCheckSum = True Then
                ' Appending the check digit makes the text one character longer, and theX is moved
                ' 1.2 to the left.
                theText += CheckSum.ToString
                theX -= 1.2
            End If
            Dim theSizeText As SizeF = New SizeF
            theSizeText = theEvent.Graphics.MeasureString(theText, theFont)

            ' The rectangle is exactly the measured text size, so centring acts within it, and
            ' theX alone sets where the text starts.
            Dim theTextRect As New RectangleF(theX, theY, theSizeText.Width, theSizeText.Height)

            Dim theTextFormat As StringFormat = New StringFormat()
            theTextFormat.Alignment = StringAlignment.Center

            theEvent.Graphics.DrawString(theText, theFont, theBrush, theTextRect, theTextFormat)
            theTextFormat.Dispose()
            theBrush.Dispose()
            theResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError("EAN13Barecode- drawing EAN13 barcode text operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
        Return theResult

    End Function

    ''' <summary>
    ''' This is the paint entry point and takes the control's PaintEventArgs. It returns False if
    ''' any step fails or is skipped. When text is shown, the result is whatever DrawBarcodeText
    ''' returns.
    ''' </summary>
    Public Function EAN13BarcodePaint(ByVal theEvent As System.Windows.Forms.PaintEventArgs) As Boolean
        Dim theResult As Boolean = False
        Dim DrawWidth As Single = 1
        Dim Counter As Integer = 0
        Try

            ' The module string is rebuilt before the null checks, so it reflects the current
            ' value even when nothing is drawn.
            If (CalculateValue() = False) Then
                ErrorListMgnt.AddError("EAN13Barecode- caluclating EAN13 barcode before to paint it operation failed.", False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Exit Try
            End If

            If (graphicBarcode Is Nothing) Then
                Exit Try
            End If

            If (theEvent Is Nothing) Then
                Exit Try
            End If

            ' Every size below is in millimetres. The setting stays on the Graphics, so
            ' DrawBarcodeText uses the same unit.
            theEvent.Graphics.PageUnit = Drawing.GraphicsUnit.Millimeter

            ' One brush for the bars and one for the spaces serve all 95 modules.
            Dim theBarBrush As New SolidBrush(graphicBarcode.ForeColor)
            Dim theSpaceBrush As New SolidBrush(graphicBarcode.BackColor)
            ' Each module is 0.33 wide but the x step is 0.3, so neighbours overlap by 0.03. The
            ' first module starts at 1 + 0.5 = 1.5 and the last at 1.5 + 94 × 0.3 = 29.7.
            For Counter = 0 To 94

                ' Stops when the string is shorter than 95 characters, as when the first character
                ' matched no case in CalculateValue. The index reached is logged.
                If (Counter >= BarcodeValue.Length) Then
                    ErrorListMgnt.AddError("EAN13Barecode- unable to paint EAN13 barcode over table lenght." & "|" & Counter, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                    Exit For
                End If

                If (BarcodeValue.Chars(Counter) = "1") Then
                    Select Case Counter
                        ' The start, centre and end guard modules are 11.65 tall and other modules
                        ' are 10, so the guards reach below the digit bars.
                        Case 0 To 2, 45 To 49, 92 To 94
                            theEvent.Graphics.FillRectangle(theBarBrush, DrawWidth + 0.5F, 1, 0.33F, 11.65F)
                        Case Else
                            theEvent.Graphics.FillRectangle(theBarBrush, DrawWidth + 0.5F, 1, 0.33F, 10)
                    End Select
                ElseIf (BarcodeValue.Chars(Counter) = "0") Then
                    Select Case Counter
                        Case 0 To 2, 45 To 49, 92 To 94
                            theEvent.Graphics.FillRectangle(theSpaceBrush, DrawWidth + 0.5F, 1, 0.33F, 11.65F)
                        Case Else
                            theEvent.Graphics.FillRectangle(theSpaceBrush, DrawWidth + 0.5F, 1, 0.33F, 10)
                    End Select
                End If

                DrawWidth += 0.3

            Next
            theBarBrush.Dispose()
            theSpaceBrush.Dispose()

            theResult = True

            ' The text is drawn after the bars, and its result replaces the True set above.
            If (ShowBarcodeText) Then
                theResult = DrawBarcodeText(theEvent)
            End If


        Catch ex As Exception
            ErrorListMgnt.AddError("EAN13Barecode- painting EAN13 barcode operation failed: " & Counter & " [" & DrawWidth & "]" & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

        Return theResult

    End Function
    ''' <summary>
    ''' Copies the PictureBox as it currently renders into a bitmap and draws it into theBounds. One
    ''' side is shrunk so the bitmap's aspect ratio is kept. For example, a 200×100 bitmap drawn
    ''' into 400×400 gives ratios 0.5 and 0.25, so the height becomes 400 × 0.25 / 0.5 = 200 and the
    ''' image is drawn at 400×200.
    ''' </summary>
    Public Function PrintTheBarcode(ByRef theGraphics As System.Drawing.Graphics, ByVal theBounds As System.Drawing.Rectangle) As Boolean
        Dim theResult As Boolean = False
        Try
            If (graphicBarcode Is Nothing) Then
                Exit Try
            End If

            If (theGraphics Is Nothing) Then
                Exit Try
            End If

            Dim theBitmap As New System.Drawing.Bitmap(graphicBarcode.Width, graphicBarcode.Height)
            graphicBarcode.DrawToBitmap(theBitmap, New Rectangle(0, 0, theBitmap.Width, theBitmap.Height))

            Dim theNewBounds As New System.Drawing.Rectangle(theBounds.X, theBounds.Y, theBounds.Width, theBounds.Height)

            Dim widthRatio As Double = theBitmap.Width / theBounds.Width
            Dim heightRatio As Double = theBitmap.Height / theBounds.Height

            ' Whichever ratio is smaller, the matching side of theBounds is reduced by that ratio
            ' over the larger one. A 100×200 bitmap in 400×400 therefore becomes 200×400.
            If (widthRatio < heightRatio) Then
                theNewBounds.Width = theNewBounds.Width * widthRatio / heightRatio
            Else
                theNewBounds.Height = theNewBounds.Height * heightRatio / widthRatio
            End If

            ' Resets any unit left on the Graphics, so theNewBounds is read in display units.
            theGraphics.PageUnit = System.Drawing.GraphicsUnit.Display
            theGraphics.DrawImage(theBitmap, theNewBounds)
            theBitmap.Dispose()
            theResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError("EAN13Barecode- printing EAN13 barcode operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
        Return theResult

    End Function

End Class
