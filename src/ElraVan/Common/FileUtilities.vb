Imports System.IO

Namespace Global.ElraVan.Common

''' <summary>
''' File helpers. Binary content travels as strings of one character per byte (values 0-255), so
''' Mid positions are byte offsets and AscW gives byte values.
''' </summary>
Public Class FileUtilities

    ''' <summary>
    ''' Maps each byte to the character of the same value and back.
    ''' </summary>
    Friend Shared ReadOnly objByteEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)

#Region "Reading and writing"
    Public Function GetFirstBytesFromFile(ByVal strFileName As String, ByVal intCount As Integer) As String
        Return ReadBytes(strFileName, intCount, False)
    End Function

    Public Function GetLastBytesFromFile(ByVal strFileName As String, ByVal intCount As Integer) As String
        Return ReadBytes(strFileName, intCount, True)
    End Function

    ''' <summary>
    ''' The first or, with blnFromEnd, the last intCount bytes, or the whole file when shorter.
    ''' </summary>
    Private Function ReadBytes(ByVal strFileName As String, ByVal intCount As Integer, ByVal blnFromEnd As Boolean) As String
        Using objStream As New FileStream(strFileName, FileMode.Open, FileAccess.Read)
            Dim arrBytes(CInt(Math.Min(intCount, objStream.Length)) - 1) As Byte
            If blnFromEnd Then
                objStream.Seek(-arrBytes.Length, SeekOrigin.End)
            End If
            objStream.Read(arrBytes, 0, arrBytes.Length)
            Return objByteEncoding.GetString(arrBytes)
        End Using
    End Function

    ''' <summary>
    ''' Replaces the file's content with one byte per character of strText.
    ''' </summary>
    Public Sub WriteBytesToFile(ByVal strFileName As String, ByVal strText As String)
        File.WriteAllBytes(strFileName, objByteEncoding.GetBytes(strText))
    End Sub

    ''' <summary>
    ''' The whole text of a text file.
    ''' </summary>
    Public Function GetFileString(ByVal strFileName As String) As String
        Return File.ReadAllText(strFileName)
    End Function
#End Region

#Region "File types by content"
    Public Function IsRealZipFile(ByVal strFileName As String) As Boolean
        Return GetFirstBytesFromFile(strFileName, 4) = "PK" & ChrW(3) & ChrW(4)
    End Function

    Public Function IsRealRarFile(ByVal strFileName As String) As Boolean
        Return GetFirstBytesFromFile(strFileName, 4) = "Rar!"
    End Function

    Public Function IsRealAceFile(ByVal strFileName As String) As Boolean
        Return Mid(GetFirstBytesFromFile(strFileName, 14), 8) = "**ACE**"
    End Function

    Public Function IsRealExeFile(ByVal strFileName As String) As Boolean
        Return GetFirstBytesFromFile(strFileName, 2) = "MZ"
    End Function
#End Region

#Region "Folders"
    ''' <summary>
    ''' The name, without folder, of the largest file directly in strFolder.
    ''' </summary>
    Public Function FindLargestFile(ByVal strFolder As String) As String
        Dim objLargest As FileInfo = Nothing
        Dim objFile As FileInfo
        For Each objFile In New DirectoryInfo(strFolder).GetFiles()
            If objLargest Is Nothing OrElse objFile.Length > objLargest.Length Then
                objLargest = objFile
            End If
        Next
        Return objLargest.Name
    End Function

    ''' <summary>
    ''' Creates the folder and its missing parents.
    ''' </summary>
    Public Sub CreateTree(ByVal strFolder As String)
        Directory.CreateDirectory(strFolder)
    End Sub

    ''' <summary>
    ''' Deletes the folder and all it holds.
    ''' </summary>
    Public Sub Deltree(ByVal strFolder As String)
        Directory.Delete(strFolder, True)
    End Sub

    ''' <summary>
    ''' A file gives itself; a folder gives every file below it, subfolders included. Key and
    ''' value are the full path, built with "\" below the given folder.
    ''' </summary>
    Public Shared Function GetAllFileNames(ByVal strPath As String) As SortedList(Of String, String)
        Dim hshFiles As New SortedList(Of String, String)
        If File.Exists(strPath) Then
            hshFiles.Add(strPath, strPath)
        ElseIf Directory.Exists(strPath) Then
            AddAllFileNames(strPath, hshFiles)
        End If
        Return hshFiles
    End Function

    Private Shared Sub AddAllFileNames(ByVal strFolder As String, ByVal hshFiles As SortedList(Of String, String))
        Dim strEntry As String
        Dim strName As String
        For Each strEntry In Directory.GetFiles(strFolder)
            strName = StringUtilities.CheckPathEnding(strFolder) & Path.GetFileName(strEntry)
            hshFiles.Add(strName, strName)
        Next
        For Each strEntry In Directory.GetDirectories(strFolder)
            AddAllFileNames(StringUtilities.CheckPathEnding(strFolder) & Path.GetFileName(strEntry), hshFiles)
        Next
    End Sub
#End Region

End Class

End Namespace
