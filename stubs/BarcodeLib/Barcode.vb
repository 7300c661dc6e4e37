' Stand-in for the third-party BarcodeLib library, which no registry here serves: only the
' members StockPosition calls. The drawing is handed on to ZXing.Net.
Imports System.Drawing.Imaging
Imports ZXing
Imports ZXing.OneD
Imports ZXing.Rendering

Namespace BarcodeLib

    ''' <summary>Symbologies the program names; 0 means no type.</summary>
    Public Enum TYPE
        UNSPECIFIED = 0
        UPCA
        UPCE
        UPC_SUPPLEMENTAL_2DIGIT
        UPC_SUPPLEMENTAL_5DIGIT
        EAN13
        JAN13
        EAN8
        ITF14
        CODABAR
        PostNet
        BOOKLAND
        CODE11
        CODE39
        CODE39Extended
        CODE39_MOD43
        CODE93
        LOGMARS
        MSI_Mod10
        Interleaved2of5
        Standard2of5
        CODE128
        CODE128_A
        CODE128_B
        CODE128_C
        TELEPEN
        FIM
        Pharmacode
    End Enum

    Public Enum SaveTypes
        JPG
        BMP
        PNG
        GIF
        TIFF
    End Enum

    ''' <summary>
    ''' Draws one barcode and keeps the last image drawn for SaveImage.
    ''' </summary>
    Public Class Barcode
        Implements IDisposable

        Private lastImage As Image

        ''' <summary>Width divided by height of the image Encode draws; 0 keeps the height given.</summary>
        Public Property AspectRatio As Double

        ''' <summary>
        ''' Returns the barcode drawn in the given colours and size, or Nothing for type 0, a type
        ''' ZXing.Net cannot write, or data the symbology rejects.
        ''' </summary>
        Public Function Encode(iType As TYPE, data As String, foreColor As Color, backColor As Color, width As Integer, height As Integer) As Image

            Dim options As New Code128EncodingOptions With {.PureBarcode = True, .Width = width, .Height = If(AspectRatio > 0, CInt(width / AspectRatio), height)}
            Dim format As BarcodeFormat

            Select Case iType
                Case TYPE.UPCA : format = BarcodeFormat.UPC_A
                Case TYPE.UPCE : format = BarcodeFormat.UPC_E
                Case TYPE.EAN13, TYPE.JAN13, TYPE.BOOKLAND : format = BarcodeFormat.EAN_13
                Case TYPE.EAN8 : format = BarcodeFormat.EAN_8
                Case TYPE.ITF14, TYPE.Interleaved2of5 : format = BarcodeFormat.ITF
                Case TYPE.CODABAR : format = BarcodeFormat.CODABAR
                Case TYPE.CODE39, TYPE.CODE39Extended, TYPE.CODE39_MOD43, TYPE.LOGMARS : format = BarcodeFormat.CODE_39
                Case TYPE.CODE93 : format = BarcodeFormat.CODE_93
                Case TYPE.MSI_Mod10 : format = BarcodeFormat.MSI
                Case TYPE.CODE128 : format = BarcodeFormat.CODE_128
                Case TYPE.CODE128_A : format = BarcodeFormat.CODE_128 : options.ForceCodeset = Code128EncodingOptions.Codesets.A
                Case TYPE.CODE128_B : format = BarcodeFormat.CODE_128 : options.ForceCodeset = Code128EncodingOptions.Codesets.B
                Case TYPE.CODE128_C : format = BarcodeFormat.CODE_128 : options.ForceCodeset = Code128EncodingOptions.Codesets.C
                Case Else : Return Nothing
            End Select

            Try
                Dim writer As New BarcodeWriter With {.Format = format, .Options = options, .Renderer = New BitmapRenderer With {.Foreground = foreColor, .Background = backColor}}
                lastImage = writer.Write(data)
            Catch ex As Exception
                ' ZXing.Net throws on data the symbology cannot hold; the program expects Nothing.
                lastImage = Nothing
            End Try

            Return lastImage

        End Function

        ''' <summary>Writes the last image Encode returned.</summary>
        Public Sub SaveImage(fileName As String, saveType As SaveTypes)
            lastImage.Save(fileName, {ImageFormat.Jpeg, ImageFormat.Bmp, ImageFormat.Png, ImageFormat.Gif, ImageFormat.Tiff}(saveType))
        End Sub

        ''' <summary>Drops the last image without disposing it: the program keeps showing it.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            lastImage = Nothing
        End Sub

    End Class

End Namespace
