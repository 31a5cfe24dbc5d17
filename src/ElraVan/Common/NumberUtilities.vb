Namespace Global.ElraVan.Common

''' <summary>
''' Numbers stored in byte strings: one character per byte, values 0-255, most significant first.
''' </summary>
Public Class NumberUtilities

    ''' <summary>
    ''' Reads a big-endian number with intBits bits per character: 00 00 02 01 with 7 bits gives
    ''' 257.
    ''' </summary>
    Public Shared Function NBitByteStringToLong(ByVal strBytes As String, ByVal intBits As Integer) As Integer
        Dim intValue As Integer = 0
        Dim chrByte As Char
        For Each chrByte In strBytes
            intValue = (intValue << intBits) Or AscW(chrByte)
        Next
        Return intValue
    End Function

    ''' <summary>
    ''' Reads a big-endian number with 8 bits per character.
    ''' </summary>
    Public Shared Function ByteStringToLong(ByVal strBytes As String) As Integer
        Return NBitByteStringToLong(strBytes, 8)
    End Function

    ''' <summary>
    ''' Writes lngValue as intCount characters of intBits bits each, most significant first: 300,
    ''' 4, 7 gives 00 00 02 2C.
    ''' </summary>
    Public Shared Function LongToBytestring(ByVal lngValue As Long, ByVal intCount As Integer, ByVal intBits As Integer) As String
        Dim sbBytes As New System.Text.StringBuilder
        Dim intPos As Integer
        For intPos = intCount - 1 To 0 Step -1
            sbBytes.Append(ChrW(CInt((lngValue >> (intPos * intBits)) And ((1L << intBits) - 1))))
        Next
        Return sbBytes.ToString
    End Function

End Class

End Namespace
