Imports ElraVan.Common
Imports System.Text

Public Class Renaming

#Region " Variables "

    Private MyAppl As Application
    Private FU As New FileUtilities ' Filemanager
    Private colRenamingRules As Collection ' Renamingrules

#End Region

#Region " Modes "

    ''' <summary>
    ''' The values are the intChangeCase numbers that ChangeNameGlobal reads.
    ''' </summary>
    Public Enum CapitalizeNameMode
        NoChange
        EveryWord
        FirstWordOnly
    End Enum

    ''' <summary>
    ''' The values are the intUseRenamingRules numbers that ChangeNameGlobal reads.
    ''' </summary>
    Public Enum CaseMode
        NoChange
        RespectCase
        IgnoreCase
    End Enum

    ''' <summary>
    ''' The values are the intChangeRemixes numbers that NewFileFromFile reads.
    ''' </summary>
    Public Enum RenameRemixMode
        NoChange
        ToBrackets
        ToParentheses
    End Enum

#End Region

    Friend Sub New(ByVal objMyAppl As Application)
        FU = New FileUtilities
        MyAppl = objMyAppl
    End Sub

#Region " Subserver "

    ''' <summary>
    ''' Creates a directory from a filename, and must not end with a \ (e.g \\server\test\file.txt) and (\\test\file.txt)
    ''' </summary>
    ''' <param name="strOriginalFileName"></param>
    ''' <param name="strSeparator"></param>
    ''' <param name="intLevels"></param>
    ''' <param name="blnRemoveDirName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateDirectoryFromFile(ByVal strOriginalFileName As String, _
                                             ByVal strSeparator As String, _
                                             ByVal intLevels As Integer, _
                                             ByVal blnRemoveDirName As Boolean _
                                            ) As String
        Dim strBasedir As String
        Dim intPos As Integer
        Dim strNewDirName As String
        Dim strReturn As String
        Dim strNewDirPart As String
        Try
            strBasedir = strOriginalFileName
            strNewDirName = StringUtilities.ExtractFilename(strBasedir)
            strReturn = StringUtilities.ExtractPath(strBasedir)
            ' number of dirs to the left of the name (excluding the part before: \\server\)
            For intPos = 1 To intLevels
                If InStr(strNewDirName, strSeparator) > 0 Then ' when separator = "\", then the replace will work with several subdirs
                    ' Each level turns occurrence 1 of the separator into "\", making the leading
                    ' name segment a folder. Levels beyond the number of separators do nothing.
                    strNewDirName = StringUtilities.ReplaceNthOccuranceOfString(strNewDirName, strSeparator, "\", 1)
                End If
            Next
            ' Add new name to base folder
            ' NOTE: All alphabetical characters up to the last \ is added to the path
            strNewDirPart = Left(strNewDirName, InStrRev(strNewDirName, "\"))
            ' Everything up to the last "\" becomes new folders under the original path. With " -
            ' " and one level, "C:\Music\Madonna - Prayer - 01.mp3" gives the folder
            ' "C:\Music\Madonna\". With no separator the folder part is empty and the path is
            ' kept.
            strReturn = StringUtilities.CheckPathEnding(strReturn) & strNewDirPart
            ' Add original file to base folder (everything after last \ to strBasedir)
            If blnRemoveDirName Then
                ' The file keeps only "Prayer - 01.mp3" here. Otherwise it keeps its full original
                ' name inside the new folder.
                strBasedir = Right(strNewDirName, Len(strNewDirName) - Len(strNewDirPart))
            Else
                strBasedir = StringUtilities.ExtractFilename(strOriginalFileName)
            End If
            Return StringUtilities.CheckPathEnding(strReturn) & strBasedir
        Catch ex As Exception
            ' A failure shows one message for this file and returns the original name, so a batch
            ' continues and leaves that file where it is.
            strBasedir = strOriginalFileName
            MsgBox("Could not rename " & strOriginalFileName & vbNewLine & "Error: " & ex.Message)
        End Try
        Return strBasedir
    End Function

    ''' <summary>
    ''' Creates a filename from original filename and new directory.
    ''' </summary>
    ''' <param name="strOriginalFileName">Original filename (C:\Volume1\test\test02.txt)</param>
    ''' <param name="strBaseDir">New location (C:\MyLib\)</param>
    ''' <param name="strSeparator"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateFileNameFromDirectory(ByVal strOriginalFileName As String, _
                                                 ByVal strBaseDir As String, _
                                                 ByVal strSeparator As String _
                                                ) As String
        Dim strNewFileName As String
        Try
            ' Get A copy of the original file name
            strNewFileName = strOriginalFileName

            ' Last (original) part of the name: (Volume01\test02.txt)
            strNewFileName = Right(strNewFileName, Len(strNewFileName) - Len(strBaseDir))
            ' Every folder below the base is merged into the name. "C:\Music\" and
            ' "C:\Music\Madonna\1 - Song.mp3" with " - " give "C:\Music\Madonna - 1 - Song.mp3".
            strNewFileName = Replace(strNewFileName, "\", strSeparator)

            ' Add new base dir in front (C:\MyLib\Volume01\test02.txt)
            strNewFileName = strBaseDir & strNewFileName
        Catch ex As Exception
            strNewFileName = strOriginalFileName
            MsgBox("Could not rename " & strOriginalFileName & vbNewLine & "Error: " & ex.Message)
        End Try
        Return strNewFileName
    End Function

    ''' <summary>
    ''' Moves a directory in filename to top-folder
    ''' </summary>
    ''' <param name="strOriginalFileName"></param>
    ''' <param name="intSubDirs"></param>
    ''' <param name="strSeparator"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateFileNameFromDirectory(ByVal strOriginalFileName As String, _
                                                 ByVal intSubDirs As Integer, _
                                                 ByVal strSeparator As String _
                                                ) As String
        Try
            Dim strReturn As String = strOriginalFileName ' Works on a copy
            Dim intPos As Integer = intSubDirs ' Number of subdirs
            Dim intPosNum As Integer
            If strReturn.StartsWith("\\") Then
                ' IndexOf is zero-based and "+ 2" gives the one-based position just past the found
                ' backslash. For "\\server\share\a\b.mp3", these two lines give 10 and then 16,
                ' just past the backslash after the share.
                intPosNum = strReturn.IndexOf("\", 2) + 2            ' First \ after server -- only works on server files...
                intPosNum = strReturn.IndexOf("\", intPosNum) + 2    ' Go through subdir #1 and skip \
            Else
                intPosNum = 4      ' Go past first \ and subdir #1
            End If

            ' Runs at most intSubDirs times, so zero or less leaves the name unchanged. It also
            ' stops when no backslash remains at or after intPosNum. Each pass turns one backslash
            ' into strSeparator.
            While intPos >= 1 And InStr(intPosNum, strReturn, "\") > 0
                ' Replace Subdir #1\
                strReturn = StringUtilities.ReplaceNthOccuranceOfString(strReturn, "\", strSeparator, StringUtilities.GetPosNum(strReturn, "\") - 1)
                intPos -= 1
            End While
            Return strReturn
        Catch ex As Exception
            MsgBox("Could not rename " & strOriginalFileName & vbNewLine & "Error: " & ex.Message)
            Return strOriginalFileName
        End Try
    End Function

#End Region

#Region " Change to Mixed Casing "

    ''' <summary>
    ''' Changes a text to mixed casing between words
    ''' </summary>
    ''' <param name="strText">A text string, e.g. filename (c:\test\test-number 1.txt)</param>
    ''' <param name="strSeparator">Word separator (- )</param>
    ''' <returns>A string (C:\Test\Test - Number 1.txt)</returns>
    ''' <remarks></remarks>
    Private Function ChangeToEveryWordUpper(ByVal strText As String, ByVal strSeparator As String) As String
        Dim strOrgText As String
        If String.IsNullOrEmpty(strText) Then
            Return String.Empty
        End If
        ' The text is lowered once, and each pass only raises letters after its separator, so the
        ' order of the passes does not change the result. With the default " - ", the first two
        ' passes are the same.
        strOrgText = StrConv(strText, VbStrConv.Lowercase)
        strText = FromLowerToProperCase(strOrgText, strSeparator)
        strText = FromLowerToProperCase(strText, " - ")
        strText = FromLowerToProperCase(strText, ".")
        strText = FromLowerToProperCase(strText, "[")
        strText = FromLowerToProperCase(strText, "(")
        strText = FromLowerToProperCase(strText, " ")
        Return strText
    End Function

    ''' <summary>
    ''' Changes a text to NormalCasing between words (no whitespace after spaces)
    ''' </summary>
    ''' <param name="strText">A text (e.g c:\test\test- number 1.txt)</param>
    ''' <param name="strSeparator">Word separator (e.g -)</param>
    ''' <returns>Normalcased text (e.g c:\Test\Test-Number 1.txt)</returns>
    ''' <remarks></remarks>
    Private Function ChangeToNormalCasing(ByVal strText As String, ByVal strSeparator As String) As String
        Dim strOrgText As String
        ' Unlike ChangeToEveryWordUpper, there is no pass on " ", "[" or "(", so words after a
        ' space stay lower case. There is also no check for an empty or Nothing text.
        strOrgText = StrConv(strText, VbStrConv.Lowercase)
        strText = FromLowerToProperCase(strOrgText, strSeparator)
        strText = FromLowerToProperCase(strText, " - ")
        strText = FromLowerToProperCase(strText, ".")
        Return strText
    End Function

    ''' <summary>
    ''' Helpfunction that changes e.g abc-def to Abc-Def
    ''' </summary>
    ''' <param name="strString">Text to change (e.g all lowercase text) - called in loop from strString</param>
    ''' <param name="strSeparator">Separator (Word separator)</param>
    ''' <returns>Changed text (e.g al-DEF shold BECOME Al-Def)</returns>
    ''' <remarks>IE: resulting text</remarks>
    Private Function FromLowerToProperCase(ByVal strString As String, ByVal strSeparator As String) As String
        ' A separator like "-", is not needed if forcelowercase = false, and every word upper is = true
        Dim arrSplitText() As String = Split(strString, strSeparator)
        Dim sbReturnValue As New StringBuilder
        ' Only the first character of each piece is raised and the rest is kept, so callers lower
        ' the text first. Empty pieces keep their separator, so leading or doubled separators
        ' survive: "-abc--def" with "-" gives "-Abc--Def".
        For Each str As String In arrSplitText
            If Len(str) = 0 Then
                sbReturnValue.Append(strSeparator)
            Else
                ' Uppercase first letter in str, remove separator, and add to returntext
                sbReturnValue.Append(UCase(Left(str, 1)))
                sbReturnValue.Append(Right(str, Len(str) - 1))
                sbReturnValue.Append(strSeparator)
            End If
        Next
        ' Every piece appends one separator, so the last one is always trailing and removed here.
        ' An empty input gives one empty piece and comes back empty.
        sbReturnValue.Remove(sbReturnValue.Length - Len(strSeparator), Len(strSeparator))
        Return sbReturnValue.ToString
    End Function

#End Region

#Region " Change with Renaming Rules "

    Public Function ChangeNameGlobal(ByVal strFileName As String, _
                                     ByVal blnChangeUnderscore As Boolean, _
                                     ByVal blnExtendDash As Boolean, _
                                     ByVal intChangeCase As Integer, _
                                     ByVal blnLowerCaseExtension As Boolean, _
                                     ByVal intUseRenamingRules As Integer, _
                                     Optional ByVal strSeparator As String = " - " _
                                    ) As String
        ' Changes a filename from global settings
        ' Ext = txt, mp3, jpg, v.s.
        ' Path = c:\madonna - 1993 - like a prayer\

        Dim strMyFilename As String
        Dim strFilePath As String
        Dim strExt As String

        If String.IsNullOrEmpty(strFileName) Then
            Return String.Empty
        End If

        ' Only the name part is changed. The path is passed through, so casing and rules never
        ' touch folder names.
        strMyFilename = StringUtilities.ExtractFilename(strFileName)
        strFilePath = StringUtilities.ExtractPath(strFileName)

        If blnChangeUnderscore = True Then
            strMyFilename = Replace(strMyFilename, "_", " ")
        End If

        If blnExtendDash = True Then
            strMyFilename = Replace(strMyFilename, "-", " - ")
        End If
        ' This is a single pass, so two spaces become one but three become two. Extending "a - b"
        ' gives "a  -  b", which this step restores to "a - b".
        strMyFilename = Replace(strMyFilename, "  ", " ")

        If intChangeCase = CapitalizeNameMode.EveryWord Then
            strMyFilename = ChangeToEveryWordUpper(strMyFilename, strSeparator)
        ElseIf intChangeCase = CapitalizeNameMode.FirstWordOnly Then
            strMyFilename = ChangeToNormalCasing(strMyFilename, strSeparator)
        End If
        ' Must come after the case change. The "." pass capitalises the extension ("song.mp3"
        ' becomes "Song.Mp3"), and this step lowers it again.
        If blnLowerCaseExtension Then
            strExt = StringUtilities.ExtractExtension(strMyFilename)
            strMyFilename = Left(strMyFilename, Len(strMyFilename) - Len(strExt)) & LCase(strExt)
        End If
        ' Rules run after casing. With RespectCase, a rule only matches the casing produced
        ' above. colRenamingRules must be filled by ReloadRenamingRules before either rule
        ' setting is used.
        If intUseRenamingRules = CaseMode.RespectCase Then
            strMyFilename = ChangeToRenamingRules(strMyFilename, False)
        ElseIf intUseRenamingRules = CaseMode.IgnoreCase Then
            strMyFilename = ChangeToRenamingRules(strMyFilename, True)
        End If
        Return StringUtilities.CheckPathEnding(strFilePath) & strMyFilename
    End Function

    ''' <summary>
    ''' Changes Incorrect names to Correct names, from text file.
    ''' </summary>
    ''' <param name="strFileName">Original filename</param>
    ''' <param name="blnCaseInsensitive">CaseSensitive</param>
    ''' <returns>New filename</returns>
    ''' <remarks></remarks>
    Private Function ChangeToRenamingRules(ByVal strFileName As String, ByVal blnCaseInsensitive As Boolean) As String
        'Called by: ChangeNameGlobal
        ' Changes a filename to renamingrules
        ' No check is made for extension
        Dim strTmp As String
        Dim objRenamingRules As RenamingRule
        If blnCaseInsensitive = True Then
            ' Rules run in file order and each replacement feeds the next, so a later rule can
            ' match text an earlier one produced. An empty incorrect name passes the InStr check,
            ' but Replace leaves the text unchanged.
            For Each objRenamingRules In colRenamingRules
                For Each strTmp In objRenamingRules.colIncorrectNames
                    ' strFilePath (e.g c:\test\test1.txt) is compared to strTmp (e.g Test.txt)
                    ' if the string exists in the strMyFilePath, then do the rename
                    If InStr(strFileName, strTmp, CompareMethod.Text) > 0 Then
                        strFileName = Replace(strFileName, strTmp, objRenamingRules.CorrectName, 1, -1, CompareMethod.Text)
                    End If
                Next
            Next
        Else
            For Each objRenamingRules In colRenamingRules
                For Each strTmp In objRenamingRules.colIncorrectNames
                    ' strFilePath (e.g c:\test\test1.txt) is compared to strTmp (e.g Test.txt)
                    ' if the string exists in the strMyFilePath, then do the rename
                    If InStr(strFileName, strTmp, CompareMethod.Binary) > 0 Then
                        strFileName = Replace(strFileName, strTmp, objRenamingRules.CorrectName, 1, -1, CompareMethod.Binary)
                    End If
                Next
            Next
        End If
        Return strFileName
    End Function

    ''' <summary>
    ''' Calls createfilenamefromdirectory and changenameglobal
    ''' </summary>
    ''' <param name="strOriginalFileName"></param>
    ''' <param name="strBaseDir"></param>
    ''' <param name="strSeparator"></param>
    ''' <param name="blnChangeUnderscore"></param>
    ''' <param name="blnExtendDash"></param>
    ''' <param name="intChangeCase"></param>
    ''' <param name="blnLowerCaseExtension"></param>
    ''' <param name="intUseRenamingRulesTxt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NewFileUsingBaseDir(ByVal strOriginalFileName As String, _
                                        ByVal strBaseDir As String, _
                                        ByVal strSeparator As String, _
                                        ByVal blnChangeUnderscore As Boolean, _
                                        ByVal blnExtendDash As Boolean, _
                                        ByVal intChangeCase As Integer, _
                                        ByVal blnLowerCaseExtension As Boolean, _
                                        ByVal intUseRenamingRulesTxt As Integer _
                                       ) As String
        Dim strNew As String

        ' C:\Music\Madonna - 1993 - Like a Prayer\
        ' 1 - Like a prayer.mp3
        ' =>
        ' C:\Hits\1993 - Like a Prayer - 1 - Like a prayer.mp3
        strNew = CreateFileNameFromDirectory(strOriginalFileName, strBaseDir, strSeparator)
        ' The folders are merged into the name first, so casing and rules also reach the folder
        ' names now inside it.
        strNew = ChangeNameGlobal(strNew, blnChangeUnderscore, blnExtendDash, intChangeCase, blnLowerCaseExtension, intUseRenamingRulesTxt, strSeparator)
        Return strNew
    End Function

    ''' <summary>
    ''' Creates a new filename from original, using a subdirectory as basefolder
    ''' </summary>
    ''' <param name="strOriginalFileName">Original filename</param>
    ''' <param name="intSubDirs">Number of subdirs to move to FileName</param>
    ''' <param name="strSeparator">Separator</param>
    ''' <param name="blnChangeUnderscore">Change Underscore</param>
    ''' <param name="blnExtendDash">Extend Dash (#)</param>
    ''' <param name="intChangeCase">Change Case</param>
    ''' <param name="blnLowerCaseExtension">Lower Case Extension</param>
    ''' <returns>New Filename</returns>
    ''' <remarks></remarks>
    Public Function NewFileUsingSubDir(ByVal strOriginalFileName As String, _
                                       ByVal intSubDirs As Integer, _
                                       ByVal strSeparator As String, _
                                       ByVal blnChangeUnderscore As Boolean, _
                                       ByVal blnExtendDash As Boolean, _
                                       ByVal intChangeCase As Integer, _
                                       ByVal blnLowerCaseExtension As Boolean, _
                                       ByVal intUseRenamingRulesTxt As Integer _
                                      ) As String

        Dim strMyNewFileName As String

        strMyNewFileName = CreateFileNameFromDirectory(strOriginalFileName, intSubDirs, strSeparator)
        strMyNewFileName = ChangeNameGlobal(strMyNewFileName, blnChangeUnderscore, blnExtendDash, intChangeCase, blnLowerCaseExtension, intUseRenamingRulesTxt, strSeparator)

        Return strMyNewFileName
    End Function

    ''' <summary>
    ''' Creates a new directory based on subfoldernames
    ''' </summary>
    ''' <param name="strOriginalFileName">Original Filename e.g. c:\test\SubDir1\subDir2\Filename.JPG</param>
    ''' <param name="intSubDirs">Number of subdirs to move to foldername</param>
    ''' <param name="strSeparator">Separator for movement</param>
    ''' <param name="blnRemoveDir">Removes last folder in path from Name (\NewFolder\SUbDir1\SubDir2) instead of (\NewFolder\SUbDir2)</param>
    ''' <param name="blnChangeUnderscore">Change Underscore?</param>
    ''' <param name="blnExtendDash">Extend Dash?</param>
    ''' <param name="intChangeCase">Change Case?</param>
    ''' <param name="blnLowerCaseExtension">Lower Case Extension?</param>
    ''' <returns>New Directory (e.g c:\NewFolder\Subdir1\Filename.JPG)</returns>
    ''' <remarks></remarks>
    Public Function NewDirUsingSubDir(ByVal strOriginalFileName As String, _
                                      ByVal intSubDirs As Integer, _
                                      ByVal strSeparator As String, _
                                      ByVal blnRemoveDir As Boolean, _
                                      ByVal blnChangeUnderscore As Boolean, _
                                      ByVal blnExtendDash As Boolean, _
                                      ByVal intChangeCase As Integer, _
                                      ByVal blnLowerCaseExtension As Boolean, _
                                      ByVal intUseRenamingRulesTxt As Integer _
                                     ) As String
        Dim strMyNewFileName As String
        strMyNewFileName = CreateDirectoryFromFile(strOriginalFileName, strSeparator, intSubDirs, blnRemoveDir)
        ' ChangeNameGlobal only changes the part ExtractFilename returns, so the folders created
        ' above keep their case and underscores.
        strMyNewFileName = ChangeNameGlobal(strMyNewFileName, blnChangeUnderscore, blnExtendDash, intChangeCase, blnLowerCaseExtension, intUseRenamingRulesTxt, strSeparator)

        Return strMyNewFileName
    End Function

    Public Function NewFileFromFileAdvanced(ByVal strOriginalFileName As String, _
                                            ByVal blnChangeUnderscore As Boolean, _
                                            ByVal blnExtendDash As Boolean, _
                                            ByVal intChangeCase As Integer, _
                                            ByVal blnLowerCaseExtension As Boolean, _
                                            ByVal intUseRenamingRulesTxt As Integer, _
                                            ByVal blnRenameTwoTexts As Boolean, _
                                            ByVal strTwoTextsFrom As String, _
                                            ByVal strTwoTextsUntil As String, _
                                            ByVal strTwoTextsNewString As String, _
                                            ByVal blnReplaceSingleString As Boolean, _
                                            ByVal strSingleFrom As String, _
                                            ByVal strSingleTo As String, _
                                            ByVal intSingleOccurance As Integer, _
                                            ByVal blnRemoveStringAtPos As Boolean, _
                                            ByVal intRemoveStart As Integer, _
                                            ByVal intRemoveLength As Integer, _
                                            ByVal blnInsertString As Boolean, _
                                            ByVal intInsertPos As Integer, _
                                            ByVal strInsert As String, _
                                            ByVal p_blnMove As Boolean, _
                                            ByVal p_intMoveStart As Integer, _
                                            ByVal p_intMoveLength As Integer, _
                                            ByVal p_intMoveDestination As Integer, _
                                            ByVal p_blnMoveCopyInsteadOfMove As Boolean _
                                           ) As String

        Dim strMyFilename As String
        Dim intPos1 As Integer
        Dim intPos2 As Integer
        Dim strNewFilename As String
        Dim sbString As StringBuilder

        ' The steps below work on the name only, in this order. Each position counts in the result
        ' of the step before it. Positions are zero-based, meaning the number of characters kept
        ' to the left.
        strMyFilename = StringUtilities.ExtractFilename(strOriginalFileName)

        If blnRenameTwoTexts = True Then
            intPos1 = InStr(strMyFilename, strTwoTextsFrom)
            intPos2 = InStr(strMyFilename, strTwoTextsUntil)
            ' Both texts are taken at their first occurrence. The change is made only when the
            ' from text comes before the until text, which also requires the until text to exist.
            If intPos1 > 0 And intPos1 < intPos2 Then
                ' Change Name between tags and add newstring in between (adds also \)
                strMyFilename = StringUtilities.ReplaceStringBetween(strMyFilename, strTwoTextsFrom, strTwoTextsUntil, strTwoTextsNewString)
            End If
        End If

        If blnReplaceSingleString = True Then
            ' A positive intSingleOccurance replaces only that occurrence, and only when GetPosNum
            ' reports more than that number. Zero or less hands the whole name to ReplaceString.
            If intSingleOccurance > 0 Then
                If StringUtilities.GetPosNum(strMyFilename, strSingleFrom) > intSingleOccurance Then
                    strMyFilename = StringUtilities.ReplaceNthOccuranceOfString(strMyFilename, strSingleFrom, strSingleTo, intSingleOccurance)
                End If
            Else
                strMyFilename = StringUtilities.ReplaceString(strMyFilename, strSingleFrom, strSingleTo)
            End If
        End If

        If blnRemoveStringAtPos = True Then
            sbString = New StringBuilder
            ' Keeps the first intRemoveStart characters and drops the next intRemoveLength. "01
            ' Song.mp3" with 0 and 3 gives "Song.mp3". A negative start makes Left throw.
            sbString.Append(Left(strMyFilename, intRemoveStart))
            sbString.Append(Mid(strMyFilename, intRemoveStart + 1 + intRemoveLength))
            strMyFilename = sbString.ToString
        End If

        If blnInsertString = True Then
            sbString = New StringBuilder
            sbString.Append(Left(strMyFilename, intInsertPos))
            sbString.Append(strInsert)
            ' intInsertPos must lie between 0 and the name length. Beyond the length, Right gets a
            ' negative count and throws.
            sbString.Append(Right(strMyFilename, Len(strMyFilename) - intInsertPos))
            strMyFilename = sbString.ToString
        End If

        If p_blnMove = True Then
            Dim strTempString As String
            ' A move cuts the text first, then inserts it at p_intMoveDestination counted in the
            ' shortened name: "abcdef" with start 1, length 2 and destination 3 gives "adebcf". A
            ' copy cuts nothing, so the same values give "abcbcdef".
            strTempString = Mid(strMyFilename, p_intMoveStart + 1, p_intMoveLength)
            If p_blnMoveCopyInsteadOfMove = False Then
                sbString = New StringBuilder
                sbString.Append(Left(strMyFilename, p_intMoveStart))
                sbString.Append(Mid(strMyFilename, p_intMoveStart + 1 + p_intMoveLength))
                strMyFilename = sbString.ToString
            End If
            sbString = New StringBuilder
            sbString.Append(Left(strMyFilename, p_intMoveDestination))
            sbString.Append(strTempString)
            sbString.Append(Mid(strMyFilename, p_intMoveDestination + 1))
            strMyFilename = sbString.ToString
        End If


        ' No separator is passed, so the casing passes use the default " - ".
        strNewFilename = ChangeNameGlobal(StringUtilities.ExtractPath(strOriginalFileName) & strMyFilename, _
                                    blnChangeUnderscore, _
                                    blnExtendDash, _
                                    intChangeCase, _
                                    blnLowerCaseExtension, _
                                    intUseRenamingRulesTxt)
        Return strNewFilename
    End Function

    ''' <summary>
    ''' Changes a filename based on filename values
    ''' </summary>
    ''' <param name="strOriginalFileName">Original file name</param>
    ''' <returns>New filename</returns>
    ''' <remarks></remarks>
    Public Function NewFileFromFile(ByVal strOriginalFileName As String, _
                                    ByVal blnChangeUnderscore As Boolean, _
                                    ByVal blnExtendDash As Boolean, _
                                    ByVal intChangeCase As Integer, _
                                    ByVal blnLowerCaseExtension As Boolean, _
                                    ByVal blnForceExtToMP3 As Boolean, _
                                    ByVal intUseRenamingRulesTxt As Integer, _
                                    ByVal intChangeRemixes As Integer, _
                                    ByVal blnUseID3 As Boolean, _
                                    ByVal strID3Format As String _
                                   ) As String
        Dim strMyNewName As String
        Dim objID3 As ID3v2
        Dim objID3v2Tag As ID3v2.ID3v2Tag
        Dim strNewHeader As String

        ' First check for id3, then cut base of id3
        ' Else change filename
        ' Then Clip to filename again
        ' Then change to remixes and correct casing (inside brackets)

        If blnUseID3 Then
            ' Any failure while reading the tag or building the name, including CInt on a track
            ' value, falls back silently to renaming from the file name.
            Try
                objID3 = New ID3v2
                objID3v2Tag = objID3.GetID3v2TagFromFile(strOriginalFileName)
                strNewHeader = CreateFilenameFromID3(objID3v2Tag, strID3Format)
                If strNewHeader <> "" Then
                    strMyNewName = StringUtilities.ExtractPath(strOriginalFileName)
                    ' The ID3 result replaces the whole file name, so the extension comes only
                    ' from strID3Format.
                    strMyNewName = strMyNewName & CreateFilenameFromID3(objID3v2Tag, strID3Format)
                    strMyNewName = ChangeNameGlobal(strMyNewName, blnChangeUnderscore, blnExtendDash, intChangeCase, blnLowerCaseExtension, intUseRenamingRulesTxt)
                Else
                    strMyNewName = ChangeNameGlobal(strOriginalFileName, blnChangeUnderscore, blnExtendDash, intChangeCase, blnLowerCaseExtension, intUseRenamingRulesTxt)
                End If
            Catch
                strMyNewName = ChangeNameGlobal(strOriginalFileName, blnChangeUnderscore, blnExtendDash, intChangeCase, blnLowerCaseExtension, intUseRenamingRulesTxt)
            End Try
        Else
            strMyNewName = ChangeNameGlobal(strOriginalFileName, blnChangeUnderscore, blnExtendDash, intChangeCase, blnLowerCaseExtension, intUseRenamingRulesTxt)
        End If
        If blnForceExtToMP3 Then
            ' Keeps everything up to the last dot in the full name and puts "mp3" after it, so
            ' "Song.MP3" and "Song.wav" both end as "Song.mp3"; a file name with no dot gets one.
            If InStr(StringUtilities.ExtractFilename(strMyNewName), ".") = 0 Then strMyNewName = strMyNewName & "."
            strMyNewName = Left(strMyNewName, InStrRev(strMyNewName, ".")) & "mp3"
        End If

        Dim blnUseBracket As Boolean
        If intChangeRemixes <> RenameRemixMode.NoChange Then
            ' Only ToBrackets means parentheses to brackets; any other value but NoChange turns
            ' brackets into parentheses.
            blnUseBracket = (intChangeRemixes = RenameRemixMode.ToBrackets)
            ' Each call converts at most one bracket pair, the one around the first match of its
            ' word.
            strMyNewName = ChangeRemixes(strMyNewName, blnUseBracket, "rmx")
            strMyNewName = ChangeRemixes(strMyNewName, blnUseBracket, "mix")
            strMyNewName = ChangeRemixes(strMyNewName, blnUseBracket, "version")
            strMyNewName = ChangeRemixes(strMyNewName, blnUseBracket, "edit")
        End If

        Return strMyNewName
    End Function

    ''' <summary>
    ''' Works only on the first match of strRemixName, found without regard to case, so "mix" also
    ''' matches inside "Remix". With blnFromParanthesisToBracket True, "Song (Club Mix).mp3" becomes
    ''' "Song [Club Mix].mp3". The word is at 12, ")" at 15 and "(" at 6, so the result is the first
    ''' 5 characters, "[", 8 characters, "]" and ".mp3".
    ''' </summary>
    Private Function ChangeRemixes(ByVal strFileName As String, ByVal blnFromParanthesisToBracket As Boolean, ByVal strRemixName As String) As String
        Dim intCloseTag As Integer
        Dim intOpenTag As Integer
        Dim strOpenTag As String
        Dim strCloseTag As String
        Dim strOldOpenTag As String
        Dim strOldCloseTag As String
        Dim strFilenameNoFilepath As String
        Dim sbString As StringBuilder

        strFilenameNoFilepath = StringUtilities.ExtractFilename(strFileName)

        intOpenTag = InStr(strFilenameNoFilepath, strRemixName, CompareMethod.Text)

        If intOpenTag > 0 Then
            If blnFromParanthesisToBracket = True Then
                ' Go from ( to [
                strOpenTag = "("
                strCloseTag = ")"
                strOldOpenTag = "["
                strOldCloseTag = "]"
            Else
                ' go from [ to (
                strOpenTag = "["
                strCloseTag = "]"
                strOldOpenTag = "("
                strOldCloseTag = ")"
            End If

            ' The closing tag is searched forwards from the word and the opening tag backwards
            ' from it, so the pair taken is the nearest one around the word. Nesting is not
            ' checked.
            intCloseTag = InStr(intOpenTag, strFilenameNoFilepath, strCloseTag, CompareMethod.Text)
            intOpenTag = InStrRev(strFilenameNoFilepath, strOpenTag, intOpenTag, CompareMethod.Text)
            If intCloseTag > 0 And intOpenTag > 0 Then
                ' Got to change
                ' fa Noia (Original) (Canais Version) - Ivete Sangalo
                ' when do reversed search: fa Noia (Original) [Canais Version - Ivete Sangalo]
                ' NOW look for other embraces, then embrace again
                sbString = New StringBuilder
                sbString.Append(Left(strFilenameNoFilepath, intOpenTag - 1))
                sbString.Append(strOldOpenTag)
                sbString.Append(Mid(strFilenameNoFilepath, intOpenTag + 1, intCloseTag - intOpenTag - 1))
                sbString.Append(strOldCloseTag)
                sbString.Append(Mid(strFilenameNoFilepath, intCloseTag + 1))
                Return StringUtilities.ExtractPath(strFileName) & sbString.ToString
            Else
                Return strFileName
            End If
        Else
            Return strFileName
        End If
    End Function

    ''' <summary>
    ''' Similar to constructionid3
    ''' </summary>
    ''' <param name="ID3Tag">ID3v2 Tag</param>
    ''' <param name="strID3FileFormat">Filename (e.g Test.txt)</param>
    ''' <returns>New Filename</returns>
    ''' <remarks></remarks>
    Private Function CreateFilenameFromID3(ByVal ID3Tag As ID3v2.ID3v2Tag, ByVal strID3FileFormat As String) As String
        ' Change a filename format from user formatpattern
        ' <Year> - <Artist> - <Album> - <Title>
        ' Formates name based on tag <Year> - <Artist> - <Title>
        ' Makes sure that track info is only two numbers
        ' Changes from ID3Tag to Filename
        If ID3Tag.ID3v2Artist <> "" And ID3Tag.ID3v2Title <> "" Then
            ' Only reached when artist and title are both set. Otherwise "" tells NewFileFromFile
            ' to rename from the file name instead. Tokens not listed here stay in the name as
            ' literal text.
            strID3FileFormat = Replace(strID3FileFormat, "<Album>", TagValueForFileName(ID3Tag.ID3v2Album))
            strID3FileFormat = Replace(strID3FileFormat, "<Artist>", TagValueForFileName(ID3Tag.ID3v2Artist))
            strID3FileFormat = Replace(strID3FileFormat, "<Comment>", TagValueForFileName(ID3Tag.ID3v2Comment))
            strID3FileFormat = Replace(strID3FileFormat, "<Composer>", TagValueForFileName(ID3Tag.ID3v2Composer))
            strID3FileFormat = Replace(strID3FileFormat, "<Copyright>", TagValueForFileName(ID3Tag.ID3v2Copyright))
            strID3FileFormat = Replace(strID3FileFormat, "<EncodedBy>", TagValueForFileName(ID3Tag.ID3v2EncodedBy))
            strID3FileFormat = Replace(strID3FileFormat, "<OriginalArtist>", TagValueForFileName(ID3Tag.ID3v2OriginalArtist))
            strID3FileFormat = Replace(strID3FileFormat, "<Title>", TagValueForFileName(ID3Tag.ID3v2Title))
            If Len(ID3Tag.ID3v2Track) = 1 Then
                ' A one-character track is padded to two digits, so "7" becomes "07". CInt throws
                ' on a non-digit such as "A".
                strID3FileFormat = Replace(strID3FileFormat, "<Track>", Format(CInt(ID3Tag.ID3v2Track), "00"))
            Else
                ' Longer track values go through TagValueForFileName, so "3/12" becomes "312".
                strID3FileFormat = Replace(strID3FileFormat, "<Track>", TagValueForFileName(ID3Tag.ID3v2Track))
            End If
            strID3FileFormat = Replace(strID3FileFormat, "<Url>", TagValueForFileName(ID3Tag.ID3v2Url))
            strID3FileFormat = Replace(strID3FileFormat, "<Year>", TagValueForFileName(ID3Tag.ID3v2Year))
            Return strID3FileFormat
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Removes every character listed by Path.GetInvalidFileNameChars, so "AC/DC" becomes "ACDC". A
    ''' value left with only dots, or with nothing, becomes "". Nothing or "" is returned as given.
    ''' </summary>
    Private Function TagValueForFileName(ByVal strValue As String) As String
        If String.IsNullOrEmpty(strValue) Then
            Return strValue
        End If
        For Each chInvalid As Char In System.IO.Path.GetInvalidFileNameChars()
            strValue = strValue.Replace(chInvalid.ToString, "")
        Next
        If strValue.Trim("."c).Length = 0 Then
            Return ""
        End If
        Return strValue
    End Function

#End Region

#Region " Renamingrules "

    Public Sub ReloadRenamingRules()
        ' Load Renamingrules
        Dim collMyTemp As Collection
        Dim objMyRule As RenamingRule
        Dim arrMyDataTemp() As String
        Dim arrMyDataRead() As String
        Dim intMyPos As Integer
        Dim strMyRow As String
        ' Replaces the whole rule set, so rules removed from the file are gone after a reload.
        colRenamingRules = New Collection
        ' Lines are split on vbNewLine (CR LF), so a file with bare LF endings is read as one
        ' rule. Fields are not trimmed, so spaces around ";" are part of the text matched.
        arrMyDataRead = Split(FU.GetFileString(StringUtilities.CheckPathEnding(System.Windows.Forms.Application.StartupPath) & "RenamingRules.txt"), vbNewLine)
        For Each strMyRow In arrMyDataRead
            If Left(strMyRow, 1) <> "'" Then
                ' Use only lines not beginning with '
                arrMyDataTemp = Split(strMyRow, ";")
                collMyTemp = New Collection
                objMyRule = New RenamingRule
                ' Field 0 is the replacement and every further field is a text to replace.
                ' "<nothing>" makes the replacement empty, so matches are deleted. A blank line
                ' gives a rule with no incorrect names, which does nothing.
                If arrMyDataTemp(0) = "<nothing>" Then
                    objMyRule.CorrectName = ""
                Else
                    objMyRule.CorrectName = arrMyDataTemp(0)
                End If
                objMyRule.colIncorrectNames = New Collection
                For intMyPos = 1 To arrMyDataTemp.Length - 1
                    objMyRule.colIncorrectNames.Add(arrMyDataTemp(intMyPos))
                Next
                colRenamingRules.Add(objMyRule)
            End If
        Next
    End Sub

#End Region

End Class

''' <summary>
''' One line of RenamingRules.txt. CorrectName may be "" to delete matches, and colIncorrectNames
''' holds the texts to replace in file order.
''' </summary>
Public Class RenamingRule

#Region " Variables "

    Public CorrectName As String
    Public colIncorrectNames As Collection
#End Region

End Class
