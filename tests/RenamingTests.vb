''' <summary>
''' The new names that each renaming tab computes, through Renaming as frmMain calls it.
''' </summary>
Public Class RenamingTests

    ''' <summary>
    ''' xUnit builds a new class instance for each test, so every test gets its own Renaming, made
    ''' on a fresh Application.
    ''' </summary>
    Private ReadOnly Ren As New Renaming(New Application)
    ''' <summary>
    ''' Passed wherever capitalisation must leave the name alone, so each expected name differs from
    ''' its input only by the operation under test.
    ''' </summary>
    Private Const intNoCase As Integer = Renaming.CapitalizeNameMode.NoChange
    Private Const intNoRules As Integer = Renaming.CaseMode.NoChange

    <Fact>
    Public Sub BaseDirectoryMergesTheFoldersBelowItIntoTheName()
        ' Both folders between the base folder and the file, Roxette and Look Sharp (1990), are
        ' joined in order before the file name with " - ", and the file lands directly in the base
        ' folder.
        Assert.Equal("C:\My Music\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3", _
            Ren.NewFileUsingBaseDir("C:\My Music\Roxette\Look Sharp (1990)\13 Look Sharp.mp3", "C:\My Music\", " - ", False, False, intNoCase, False, intNoRules))
    End Sub

    <Fact>
    Public Sub SubdirectoryLevelsMergeTheInnermostFolders()
        Dim strFile As String = "C:\My Music\Full Albums\Roxette\Look Sharp (1990)\13 Look Sharp.mp3"
        ' Level 1 merges only the innermost folder, Look Sharp (1990), into the name and keeps
        ' Roxette as a folder.
        Assert.Equal("C:\My Music\Full Albums\Roxette\Look Sharp (1990) - 13 Look Sharp.mp3", _
            Ren.NewFileUsingSubDir(strFile, 1, " - ", False, False, intNoCase, False, intNoRules))
        ' Level 2 merges the two innermost folders, giving Roxette - Look Sharp (1990) - 13 Look
        ' Sharp.mp3 under Full Albums.
        Assert.Equal("C:\My Music\Full Albums\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3", _
            Ren.NewFileUsingSubDir(strFile, 2, " - ", False, False, intNoCase, False, intNoRules))
        ' The server and share of a UNC path stay folders.
        Assert.Equal("\\server\share\Roxette - 13 Look Sharp.mp3", _
            Ren.NewFileUsingSubDir("\\server\share\Roxette\13 Look Sharp.mp3", 2, " - ", False, False, intNoCase, False, intNoRules))
    End Sub

    <Fact>
    Public Sub FilesToDirectoriesMakesFoldersFromTheName()
        ' The name splits at " - " into Roxette, Look Sharp (1990) and 13 Look Sharp.mp3.
        Dim strFile As String = "C:\My Music\Full Albums\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3"
        ' The first 2 parts become nested folders, and with the fourth argument False the file
        ' keeps its full name.
        Assert.Equal("C:\My Music\Full Albums\Roxette\Look Sharp (1990)\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3", _
            Ren.NewDirUsingSubDir(strFile, 2, " - ", False, False, False, intNoCase, False, intNoRules))
        ' With the fourth argument True, the parts turned into folders are cut from the name,
        ' leaving 13 Look Sharp.mp3.
        Assert.Equal("C:\My Music\Full Albums\Roxette\Look Sharp (1990)\13 Look Sharp.mp3", _
            Ren.NewDirUsingSubDir(strFile, 2, " - ", True, False, False, intNoCase, False, intNoRules))
    End Sub

    <Fact>
    Public Sub RenameFilesAppliesEachOption()
        ' Underscores, dashes, every word capitalised, lowercase and forced .mp3 extension, and
        ' parentheses to brackets around the remix.
        Assert.Equal("C:\My Music\Roxette - Look Sharp (1990) - 13 Look Sharp [Headdrum Mix].mp3", _
            Ren.NewFileFromFile("C:\My Music\Roxette-look_sharp_(1990)-13 Look sharp (HeadDrum mix).mepg3", True, True, _
                Renaming.CapitalizeNameMode.EveryWord, True, True, intNoRules, Renaming.RenameRemixMode.ToBrackets, False, ""))
        ' Only the first word and the words after the separator capitalised, and brackets back to
        ' parentheses.
        Assert.Equal("C:\My Music\Roxette - Look sharp (club mix).mp3", _
            Ren.NewFileFromFile("C:\My Music\roxette-LOOK SHARP [club MIX].MP3", False, True, _
                Renaming.CapitalizeNameMode.FirstWordOnly, True, False, intNoRules, Renaming.RenameRemixMode.ToParentheses, False, ""))
        ' Remixes left alone, and .mp3 forced onto a name with no extension.
        Assert.Equal("C:\My.Music\Roxette - The Look [Club Mix].mp3", _
            Ren.NewFileFromFile("C:\My.Music\Roxette - The Look [Club Mix]", False, False, intNoCase, False, True, intNoRules, Renaming.RenameRemixMode.NoChange, False, ""))
    End Sub

    <Fact>
    Public Sub AdvancedRenamingAppliesEachOperation()
        Dim strFile As String = "C:\My Music\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3"
        ' Fixes every text and position, so each assertion below switches on one operation.
        ' Positions count within the file name only, not within C:\My Music\.
        Dim Advanced = Function(blnTwoTexts As Boolean, blnReplace As Boolean, intNth As Integer, blnDelete As Boolean, blnInsert As Boolean, blnMove As Boolean, blnCopy As Boolean) _
            Ren.NewFileFromFileAdvanced(strFile, False, False, intNoCase, False, intNoRules, _
                blnTwoTexts, "- Lo", "arp", "(Live at Wembley)", blnReplace, "Look", "Looking", intNth, _
                blnDelete, 0, 10, blnInsert, 8, "1a2b3c ", blnMove, 10, 5, 0, blnCopy)

        ' The span from "- Lo" through "arp" is "- Look Sharp", and it is replaced whole by (Live
        ' at Wembley).
        Assert.Equal("C:\My Music\Roxette (Live at Wembley) (1990) - 13 Look Sharp.mp3", Advanced(True, False, 0, False, False, False, False))
        ' With intNth 0, every "Look" becomes "Looking".
        Assert.Equal("C:\My Music\Roxette - Looking Sharp (1990) - 13 Looking Sharp.mp3", Advanced(False, True, 0, False, False, False, False))
        ' With intNth 2, only the second "Look" is replaced.
        Assert.Equal("C:\My Music\Roxette - Look Sharp (1990) - 13 Looking Sharp.mp3", Advanced(False, True, 2, False, False, False, False))
        ' The name holds only two "Look"s, so asking for the third leaves it unchanged.
        Assert.Equal(strFile, Advanced(False, True, 3, False, False, False, False))
        ' Deleting 10 characters from position 0 removes "Roxette - ", which is 7 letters plus 3.
        Assert.Equal("C:\My Music\Look Sharp (1990) - 13 Look Sharp.mp3", Advanced(False, False, 0, True, False, False, False))
        ' Position 8 falls just after "Roxette ", so the inserted text lands before the dash.
        Assert.Equal("C:\My Music\Roxette 1a2b3c - Look Sharp (1990) - 13 Look Sharp.mp3", Advanced(False, False, 0, False, True, False, False))
        ' The 5 characters from position 10, "Look ", are cut and placed at position 0.
        Assert.Equal("C:\My Music\Look Roxette - Sharp (1990) - 13 Look Sharp.mp3", Advanced(False, False, 0, False, False, True, False))
        ' Copy puts the same "Look " at position 0 but keeps the original in place.
        Assert.Equal("C:\My Music\Look Roxette - Look Sharp (1990) - 13 Look Sharp.mp3", Advanced(False, False, 0, False, False, True, True))
    End Sub

End Class
