Imports System.Globalization

Namespace Global.LibraryGlobal

    Public Module StringMgnt

        ''' <summary>
        ''' The number in theText, with "." or "," as decimal mark (the last one present; the other
        ''' is taken as thousands separator, as is a mark that appears several times). 0 when empty
        ''' or invalid.
        ''' </summary>
        Public Function StringToDecimal(theText As String) As Decimal
            Dim theValue As Decimal = 0
            If Len(theText) <= 0 Then Return 0
            Dim s As String = New String(theText.Where(Function(c) Not Char.IsWhiteSpace(c)).ToArray())
            Dim mark As Char = If(s.LastIndexOf("."c) > s.LastIndexOf(","c), "."c, ","c)
            s = s.Replace(If(mark = "."c, ",", "."), "")
            If s.Split(mark).Length > 2 Then s = s.Replace(mark.ToString(), "")
            If Decimal.TryParse(s.Replace(mark, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, theValue) Then Return theValue
            Return 0
        End Function

        ''' <summary>
        ''' theValue in the current culture, rounded to theDecimals; with fixedDecimals always that
        ''' many decimals (9.5 gives "9.50"), otherwise without trailing zeros. No thousands separator.
        ''' </summary>
        Public Function DecimalToString(theValue As Decimal, Optional theDecimals As Integer = 2, Optional fixedDecimals As Boolean = False) As String
            If theDecimals < 0 Then theDecimals = 0
            If fixedDecimals Then Return theValue.ToString("F" & theDecimals, CultureInfo.CurrentCulture)
            Return Math.Round(theValue, theDecimals).ToString("0." & New String("#"c, theDecimals), CultureInfo.CurrentCulture)
        End Function

        ''' <summary>The text before the first theSeparator; the whole text when it is absent.</summary>
        Public Function StrBefore(theText As String, theSeparator As String) As String
            If Len(theText) <= 0 OrElse Len(theSeparator) <= 0 Then Return theText
            Dim thePos As Integer = theText.IndexOf(theSeparator, StringComparison.Ordinal)
            Return If(thePos < 0, theText, theText.Substring(0, thePos))
        End Function

    End Module

End Namespace
