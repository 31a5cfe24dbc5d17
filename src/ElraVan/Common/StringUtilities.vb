Namespace Global.ElraVan.Common

''' <summary>
''' Text and path helpers. Paths are split on "\", as every caller builds them (and on a later "/").
''' </summary>
Public Class StringUtilities

#Region "Paths"
    ''' <summary>
    ''' The position of the last "\", or of a later "/" as in the paths that Mono gives for the
    ''' program's own files; 0 when there is none.
    ''' </summary>
    Private Shared Function LastSeparatorPos(ByVal strFileName As String) As Integer
        Return Math.Max(InStrRev(strFileName, "\"), InStrRev(strFileName, "/"))
    End Function

    ''' <summary>
    ''' The text up to and including the last separator, or "" when there is none.
    ''' </summary>
    Public Shared Function ExtractPath(ByVal strFileName As String) As String
        Return Left(strFileName, LastSeparatorPos(strFileName))
    End Function

    ''' <summary>
    ''' The text after the last separator, or all of it when there is none.
    ''' </summary>
    Public Shared Function ExtractFilename(ByVal strFileName As String) As String
        Return Mid(strFileName, LastSeparatorPos(strFileName) + 1)
    End Function

    ''' <summary>
    ''' The text after the last "." of the file name part, without the dot; "" when there is none.
    ''' </summary>
    Public Shared Function ExtractExtension(ByVal strFileName As String) As String
        Dim strName As String = ExtractFilename(strFileName)
        Dim intDot As Integer = InStrRev(strName, ".")
        If intDot = 0 Then
            Return ""
        End If
        Return Mid(strName, intDot + 1)
    End Function

    ''' <summary>
    ''' Adds a trailing "\" unless the text is empty or already ends with one, so a bare name
    ''' stays bare.
    ''' </summary>
    Public Shared Function CheckPathEnding(ByVal strPath As String) As String
        If strPath = "" Or Right(strPath, 1) = "\" Then
            Return strPath
        End If
        Return strPath & "\"
    End Function
#End Region

#Region "Occurrences"
    ''' <summary>
    ''' The number of pieces that splitting strText on strFind gives: occurrences + 1.
    ''' </summary>
    Public Shared Function GetPosNum(ByVal strText As String, ByVal strFind As String) As Integer
        Return Split(strText, strFind).Length
    End Function

    ''' <summary>
    ''' The 1-based position of occurrence intNth of strFind, or 0 when there are fewer.
    ''' </summary>
    Public Shared Function GetSepPos(ByVal strText As String, ByVal strFind As String, ByVal intNth As Integer) As Integer
        Dim intPos As Integer = 0
        Dim intCount As Integer
        For intCount = 1 To intNth
            intPos = InStr(intPos + 1, strText, strFind)
            If intPos = 0 Then
                Exit For
            End If
        Next
        Return intPos
    End Function

    ''' <summary>
    ''' Replaces only occurrence intNth (1-based) of strFind.
    ''' </summary>
    Public Shared Function ReplaceNthOccuranceOfString(ByVal strText As String, ByVal strFind As String, ByVal strReplacement As String, ByVal intNth As Integer) As String
        Dim intPos As Integer = GetSepPos(strText, strFind, intNth)
        If intPos = 0 Then
            Return strText
        End If
        Return Left(strText, intPos - 1) & strReplacement & Mid(strText, intPos + Len(strFind))
    End Function

    ''' <summary>
    ''' Replaces every occurrence of strFrom.
    ''' </summary>
    Public Shared Function ReplaceString(ByVal strText As String, ByVal strFrom As String, ByVal strTo As String) As String
        Return Replace(strText, strFrom, strTo)
    End Function

    ''' <summary>
    ''' Replaces the text from the first strFirst through the end of the first strSecond, both
    ''' included, with strNewText.
    ''' </summary>
    Public Shared Function ReplaceStringBetween(ByVal strText As String, ByVal strFirst As String, ByVal strSecond As String, ByVal strNewText As String) As String
        Dim intStart As Integer = InStr(strText, strFirst)
        Dim intEnd As Integer = InStr(strText, strSecond)
        If intStart = 0 Or intEnd = 0 Then
            Return strText
        End If
        Return Left(strText, intStart - 1) & strNewText & Mid(strText, intEnd + Len(strSecond))
    End Function

    ''' <summary>
    ''' Removes strTail once from the end when strText ends with it.
    ''' </summary>
    Public Shared Function RTrimText(ByVal strText As String, ByVal strTail As String) As String
        If strTail <> "" And Right(strText, Len(strTail)) = strTail Then
            Return Left(strText, Len(strText) - Len(strTail))
        End If
        Return strText
    End Function
#End Region

#Region "Encoding"
    ''' <summary>
    ''' strText holds one character per byte. When it starts with a UTF-16 byte-order mark, the
    ''' rest is decoded as UTF-16 in that byte order; otherwise it is returned unchanged.
    ''' </summary>
    Public Shared Function ConvertNonAsciiTextCorrectly(ByVal strText As String) As String
        Dim objEncoding As System.Text.Encoding
        If strText.StartsWith(ChrW(255) & ChrW(254)) Then
            objEncoding = System.Text.Encoding.Unicode
        ElseIf strText.StartsWith(ChrW(254) & ChrW(255)) Then
            objEncoding = System.Text.Encoding.BigEndianUnicode
        Else
            Return strText
        End If
        Return objEncoding.GetString(FileUtilities.objByteEncoding.GetBytes(strText.Substring(2)))
    End Function
#End Region

End Class

End Namespace
