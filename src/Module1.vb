Module Module1
    ''' <summary>The radio's memory: 32 rows of 16 bytes. Row 5 is channel 1, row 27 the general settings.</summary>
    Public ReadData(31, 15) As Byte
    ''' <summary>MHz limits of the band chosen in ComboBox1, and the number of bands there.</summary>
    Public RXFQMin, RXFQMax As Double
    Public Com1Max As Integer
    ''' <summary>True when the user interface language is Chinese.</summary>
    Public LangFlag As Boolean = Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "zh"

    ''' <summary>
    ''' The octal digits of n, three at least, as DCS codes are shown. For example, 19 gives "023".
    ''' </summary>
    Public Function TenToEight(ByVal n As Integer) As String
        TenToEight = Oct(n).PadLeft(3, "0"c)
    End Function
End Module

Module Adim
    ''' <summary>True only while ReadtoLoad sets ComboBox3 and ComboBox5.</summary>
    Public Forminit As Boolean = False
    ''' <summary>Byte offsets in row 27 of ReadData.</summary>
    Public Const KD2 = 6, KD3 = 7, KD6 = &HD
End Module
