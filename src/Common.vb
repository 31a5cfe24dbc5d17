' Option Compare Text makes string comparisons with operators such as = ignore case in every file
' of this project. Compression recognises ACE, RAR, ZIP and self-extracting EXE archives. It runs
' an external unpack command built from the application's Uncompress settings into an UnpackTemp
' folder next to the executable. It then renames the largest extracted file after the archive.
' DeleteUncompressDir removes that folder afterwards. AppMain creates the main form and shows it
' modally.
Option Compare Text

Imports ElraVan.Common


Public Class ID3Tags
    Public Const Artist As String = "Artist"
    Public Const Album As String = "Album"
    Public Const Title As String = "Title"
End Class


Friend Class AppMain
    Public frm As frmMain
    Private MyAppl As Application

#Region "Constructors"
    ''' <summary>
    ''' The form is created here with the same Application, so UpdateStatusBar works before ShowMain
    ''' as well.
    ''' </summary>
    Public Sub New(ByRef objA As Application)
        MyAppl = objA
        frm = New frmMain(MyAppl)
    End Sub

#End Region

#Region "Methods"

    Friend Sub ShowMain()
        frm.ShowDialog()
    End Sub

    Public Sub UpdateStatusBar(ByVal strText As String)
        frm.UpdateStatusBar(strText)
    End Sub
#End Region

End Class


''' <summary>
''' Pairs a file's current name with the name it is to receive.
''' </summary>
Public Class FileInformation
    Private strOriginalFileName As String
    Private strNewFileName As String

#Region "Properties"
    Public Property OriginalFileName() As String
        Get
            Return strOriginalFileName
        End Get
        Set(ByVal value As String)
            strOriginalFileName = value
        End Set
    End Property
#End Region

    Public Property NewFileName() As String
        Get
            Return strNewFileName
        End Get
        Set(ByVal value As String)
            strNewFileName = value
        End Set
    End Property


End Class


Public Class Compression
    Private FU As ElraVan.Common.FileUtilities
    Private MyAppl As Application

    Friend Sub New(ByVal obj As Application)
        FU = New ElraVan.Common.FileUtilities()
        MyAppl = obj
    End Sub


#Region "Methods"
    ''' <summary>
    ''' Uses Or rather than OrElse, so all four format checks run even after one matches.
    ''' </summary>
    Public Function FileIsCompressed(ByVal strFileName As String) As Boolean
        Dim blnReturn As Boolean

        blnReturn = FU.IsRealAceFile(strFileName)
        blnReturn = blnReturn Or FU.IsRealExeFile(strFileName)
        blnReturn = blnReturn Or FU.IsRealRarFile(strFileName)
        blnReturn = blnReturn Or FU.IsRealZipFile(strFileName)
        FileIsCompressed = blnReturn
    End Function

    Public Function UncompressFile(ByVal strCompressedFileName As String) As String
        Dim strTempDir As String = ElraVan.Common.StringUtilities.ExtractPath(System.Windows.Forms.Application.ExecutablePath) & "UnpackTemp"
        Dim strTextFile As String
        Dim strExecute As String = String.Empty
        Dim strTempUncompressedFile As String
        Dim strNewFileName As String

        ' ACE is tested first, so an ACE file always gets the ACE command.
        If (FU.IsRealAceFile(strCompressedFileName)) Then
            strExecute = MyAppl.Uncompress.ACE
        ElseIf (FU.IsRealRarFile(strCompressedFileName)) Then
            strExecute = MyAppl.Uncompress.RAR
        ElseIf (FU.IsRealZipFile(strCompressedFileName)) Then
            strExecute = MyAppl.Uncompress.ZIP
        ElseIf (FU.IsRealExeFile(strCompressedFileName)) Then
            ' A self-extracting archive goes to the RAR command, whose WinRAR default also opens
            ' the zip kind.
            strExecute = MyAppl.Uncompress.RAR
        End If

        ' The placeholder names in the configured command are replaced with the archive path,
        ' quoted, and with the temp folder.
        strExecute = SubstituteQuotedArgument(strExecute, "TheCompressedFile", strCompressedFileName)
        strExecute = Replace(strExecute, "MP3RenameTempDir", strTempDir)
        ElraVan.Common.ProcessUtilities.ShellWait(strExecute)

        ' The largest file in the temp folder is taken as the extracted content.
        strTempUncompressedFile = strTempDir & "\" & FU.FindLargestFile(strTempDir)
        strTextFile = ElraVan.Common.StringUtilities.ExtractExtension(strTempUncompressedFile)
        strNewFileName = ElraVan.Common.StringUtilities.ExtractFilename(strCompressedFileName)
        ' For example, archive "Song.zip" holding "track01.mp3" gives "Song.mp3" in the temp
        ' folder, whether or not ExtractExtension keeps the dot.
        strNewFileName = ElraVan.Common.StringUtilities.ExtractPath(strTempUncompressedFile) & Left(strNewFileName, Len(strNewFileName) - Len(ElraVan.Common.StringUtilities.ExtractExtension(strNewFileName))) & strTextFile

        ' File.Move throws if the target name already exists in the temp folder.
        System.IO.File.Move(strTempUncompressedFile, strNewFileName)

        UncompressFile = strNewFileName
    End Function

    ''' <summary>
    ''' The quoted token is replaced first, so the command ends up with one pair of quotes whether
    ''' or not the template had them.
    ''' </summary>
    Private Shared Function SubstituteQuotedArgument(ByVal strCommand As String, ByVal strToken As String, ByVal strValue As String) As String
        Dim strQuoted As String = """" & strValue & """"
        strCommand = Replace(strCommand, """" & strToken & """", strQuoted)
        Return Replace(strCommand, strToken, strQuoted)
    End Function

    ''' <summary>
    ''' Deletes the UnpackTemp folder that UncompressFile extracts into.
    ''' </summary>
    Public Sub DeleteUncompressDir()
        FU.Deltree(ElraVan.Common.StringUtilities.ExtractPath(System.Windows.Forms.Application.ExecutablePath) & "UnpackTemp")
    End Sub
#End Region
End Class
