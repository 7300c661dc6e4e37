' Stand-in for the third-party BarcodeLib library, which no registry here serves: only the
' members StockPosition calls. The drawing is handed on to ZXing.Net.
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

End Namespace
