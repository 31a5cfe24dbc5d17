Imports System.IO
Imports System.IO.Compression

''' <summary>
''' The jobs of the main window, run through its own buttons on files in a temp folder.
''' </summary>
Public Class MainFormTests

    ''' <summary>
    ''' Lists strOld on a new main window, checks that the tab's Preview shows strNew, then that
    ''' its Rename moves the file there and keeps the new path in the list.
    ''' </summary>
    Private Shared Sub PreviewAndRename(ByVal frm As frmMain, ByVal cmdPreview As Button, ByVal cmdRename As Button, ByVal strOld As String, ByVal strNew As String)
        MakeFile(strOld, {1, 2, 3})
        DropOnFileList(frm, strOld)
        cmdPreview.PerformClick()
        ' Preview changes only the text shown in the first row; the new path may appear in any of
        ' its columns.
        Assert.Contains(strNew, frm.lvwFiles.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(objSub) objSub.Text))
        cmdRename.PerformClick()
        Assert.Equal({strNew}, ListedPaths(frm))
        ' The old path must be gone too, so the file was moved, not copied.
        Assert.True(File.Exists(strNew))
        Assert.False(File.Exists(strOld))
    End Sub

    <Fact>
    Public Sub AddingAFolderListsEveryFileBelowItSorted()
        Dim strFolder As String = NewTempFolder()
        ' The names are made out of order and one sits in a subfolder, so both the walk below the
        ' folder and the sorting are checked.
        For Each strName As String In {"\b.mp3", "\sub\c.mp3", "\a.mp3"}
            MakeFile(strFolder & strName, {1})
        Next
        Dim frm As frmMain = ShowMainForm(New Application)
        DropOnFileList(frm, strFolder)
        ' The order is that of the full paths, so "sub\c.mp3" comes after "b.mp3".
        Assert.Equal({strFolder & "\a.mp3", strFolder & "\b.mp3", strFolder & "\sub\c.mp3"}, ListedPaths(frm))
    End Sub

    <Fact>
    Public Sub DirectoriesToFilesRenamesOnDisk()
        Dim strFolder As String = NewTempFolder()
        Dim frm As frmMain = ShowMainForm(New Application)
        frm.tabGeneralSelection.SelectedTab = frm.tabDirToFile
        frm.tabctrlDirsToFiles.SelectedTab = frm.TabBaseDir
        ' Every folder between this base and the file is joined into the name with " - ", and the
        ' file moves up into the base folder.
        frm.txtBasedirDir.Text = strFolder
        PreviewAndRename(frm, frm.cmdBasedirPreview, frm.cmdBasedirRename, _
            strFolder & "\Roxette\Look Sharp (1990)\13 Look Sharp.mp3", strFolder & "\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3")

        ' A fresh window starts with an empty list, so the helper's check that the list holds just
        ' the new path still holds for the second file.
        frm = ShowMainForm(New Application)
        frm.tabGeneralSelection.SelectedTab = frm.tabDirToFile
        frm.tabctrlDirsToFiles.SelectedTab = frm.tabSubDirLevels
        ' With one level, only the folder nearest the file is joined into its name, and the file
        ' stays in the folder above it.
        frm.numSubdirLevels.Value = 1
        PreviewAndRename(frm, frm.cmdSubdirPreview, frm.cmdSubdirRename, _
            strFolder & "\Roxette\Joyride (1991)\01 Joyride.mp3", strFolder & "\Roxette\Joyride (1991) - 01 Joyride.mp3")
    End Sub

    <Fact>
    Public Sub FilesToDirectoriesMovesTheFileIntoNewFolders()
        Dim strFolder As String = NewTempFolder()
        Dim frm As frmMain = ShowMainForm(New Application)
        frm.tabGeneralSelection.SelectedTab = frm.tabFileToDir
        ' The first two " - " parts of the name become nested folders, and the checked box takes
        ' them out of the file name.
        frm.numCreateDirLevels.Value = 2
        frm.chkCreateDirRemoveDirFromFile.Checked = True
        PreviewAndRename(frm, frm.cmdCreateDirPreview, frm.cmdCreateDirRename, _
            strFolder & "\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3", strFolder & "\Roxette\Look Sharp (1990)\13 Look Sharp.mp3")
    End Sub

    <Fact>
    Public Sub RenameFilesRenamesOnDisk()
        Dim strFolder As String = NewTempFolder()
        Dim frm As frmMain = ShowMainForm(New Application)
        frm.tabGeneralSelection.SelectedTab = frm.tabRename
        frm.chkUnderScoreToSpace.Checked = True
        frm.chkLowercaseExtension.Checked = True
        ' Only underscores and the extension's case change; "roxette" keeps its lower case.
        PreviewAndRename(frm, frm.cmdRenamePreview, frm.cmdRenameRename, strFolder & "\roxette_-_the_look.MP3", strFolder & "\roxette - the look.mp3")
    End Sub

    <Fact>
    Public Sub AdvancedRenamingReplacesEveryInstanceOrOnlyTheChosenOne()
        Dim strFolder As String = NewTempFolder()
        ' 0 stands for replacing every x; 2 replaces only the second x of x-x-x, giving x-y-x, and
        ' each round names its own file.
        For Each intNth As Integer In {0, 2}
            Dim frm As frmMain = ShowMainForm(New Application)
            frm.tabGeneralSelection.SelectedTab = frm.tabAdvanced
            frm.chkAdvancedReplaceText.Checked = True
            frm.txtAdvancedFromText.Text = "x"
            frm.txtAdvancedToText.Text = "y"
            frm.chkAdvancedOnlyNthInstance.Checked = intNth > 0
            ' The replace-every-instance round still sets the control, to 1.
            frm.numAdvancedNthInstance.Value = Math.Max(intNth, 1)
            PreviewAndRename(frm, frm.cmdAdvancedPreview, frm.cmdAdvancedRename, strFolder & "\x-x-x" & intNth & ".mp3", _
                strFolder & If(intNth = 0, "\y-y-y", "\x-y-x") & intNth & ".mp3")
        Next
    End Sub

    <Fact>
    Public Sub RenamingRulesApplyTheShippedRulesWithTheChosenCase()
        ' The program reads the rules beside its executable; under the test host that is the
        ' host's folder, so the shipped file is put there for this test.
        Dim strRules As String = Path.Combine(System.Windows.Forms.Application.StartupPath, "RenamingRules.txt")
        ' The rules file is copied only when none is there, and only a file copied here is deleted
        ' afterwards.
        Dim blnCopied As Boolean = Not File.Exists(strRules)
        If blnCopied Then File.Copy("RenamingRules.txt", strRules)
        Try
            Dim strFolder As String = NewTempFolder()
            Dim frm As frmMain = ShowMainForm(New Application)
            frm.tabGeneralSelection.SelectedTab = frm.tabRename
            MakeFile(strFolder & "\song (club rmx).mp3", {1})
            DropOnFileList(frm, strFolder & "\song (club rmx).mp3")
            frm.chkUseRenamingRules.Checked = True
            ' With chkRenamingCase unchecked the name keeps "rmx"; checked, the rule turns it into
            ' "Remix".
            For Each blnIgnoreCase As Boolean In {False, True}
                frm.chkRenamingCase.Checked = blnIgnoreCase
                frm.cmdRenamePreview.PerformClick()
                Assert.Equal(strFolder & If(blnIgnoreCase, "\song (club Remix).mp3", "\song (club rmx).mp3"), frm.lvwFiles.Items(0).Text)
            Next
        Finally
            If blnCopied Then File.Delete(strRules)
        End Try
    End Sub

    <Fact>
    Public Sub UseExampleTogglesTheLiveExample()
        Dim frm As frmMain = ShowMainForm(New Application)
        frm.tabGeneralSelection.SelectedTab = frm.tabDirToFile
        frm.tabctrlDirsToFiles.SelectedTab = frm.tabSubDirLevels
        frm.txtSubdirSeparator.Text = " = "
        Assert.Contains("look_sharp_(1990) = 10-the look.mp3", frm.lblSubdirExample.Text)
        ' After the menu item is clicked, a changed separator no longer updates the example, which
        ' still shows " = ".
        frm.mnuToolsUseExample.PerformClick()
        frm.txtSubdirSeparator.Text = " + "
        Assert.Contains("look_sharp_(1990) = 10-the look.mp3", frm.lblSubdirExample.Text)
    End Sub

    <Fact>
    Public Sub UpdateID3TagWritesTheTagsFromTheNamesAndShowsThem()
        Dim strFolder As String = NewTempFolder()
        Dim objID3 As New ID3v2
        MakeFile(strFolder & "\Roxette - Look Sharp - 13 - The Look.mp3", {1, 2, 3})
        MakeFile(strFolder & "\Roxette - Joyride - 01 - Joyride.mp3", {1, 2, 3})
        ' This file gets a tag holding only an artist, so the names and the existing tag disagree.
        objID3.WriteID3V2TagToFile(strFolder & "\Roxette - Joyride - 01 - Joyride.mp3", New ID3v2.ID3v2Tag With {.ID3v2Artist = "Per Gessle"})

        Dim frm As frmMain = ShowMainForm(New Application)
        frm.tabGeneralSelection.SelectedTab = frm.tabID3
        ' Existing tags are not ignored, so a field already set in a file is kept.
        frm.chkID3IgnoreExistingID3.Checked = False
        DropOnFileList(frm, strFolder)
        frm.cmdID3Rename.PerformClick()
        ' The tags are read back from the files into the list's columns after they were written.
        frm.cmdID3ShowCurrent.PerformClick()

        ' Columns after the file: <Artist>, <Album>, <Title>, <Track>. The artist already in the
        ' file wins over the one in its name.
        Dim arrShown = frm.lvwFiles.Items.Cast(Of ListViewItem)().Select(Function(lviItem) _
            String.Join("|", lviItem.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Take(4).Select(Function(objSub) objSub.Text))).ToArray()
        ' The rows follow path order, so Joyride comes before Look Sharp.
        Assert.Equal({"Per Gessle|Joyride|Joyride|01", "Roxette|Look Sharp|The Look|13"}, arrShown)
        ' Reading the file directly shows the title was written to disk, not only shown in the
        ' list.
        Assert.Equal("The Look", objID3.GetID3v2TagFromFile(strFolder & "\Roxette - Look Sharp - 13 - The Look.mp3").ID3v2Title)
    End Sub

    <Fact>
    Public Sub UnpackAndRenameReplacesTheArchiveWithItsRenamedContent()
        Dim strFolder As String = NewTempFolder()
        Dim arrSong As Byte() = {9, 8, 7, 6, 5, 4, 3, 2, 1}
        Dim objZipBytes As New MemoryStream
        Using objZip As New ZipArchive(objZipBytes, ZipArchiveMode.Create)
            Using objEntry As Stream = objZip.CreateEntry("track01.mp3").Open()
                objEntry.Write(arrSong, 0, arrSong.Length)
            End Using
            Using objEntry As Stream = objZip.CreateEntry("info.txt").Open()
                objEntry.WriteByte(1)
            End Using
        End Using
        ' The bytes are taken only after the archive is disposed, which is when ZipArchive writes
        ' its central directory.
        Dim arrZip As Byte() = objZipBytes.ToArray()

        ' A zip archive, a self-extracting one (the same behind "MZ"), which goes to the RAR
        ' command, one whose content takes its own name, then the first again, whose new name is
        ' taken by then.
        Dim arrArchives As String() = {"\roxette_-_the_look.zip", "\joyride.exe", "\look.mp3", "\roxette_-_the_look.zip"}
        For intCase As Integer = 0 To 3
            Dim strArchive As String = arrArchives(intCase)
            ' The self-extracting case is the same zip bytes with "MZ" put in front.
            MakeFile(strFolder & strArchive, If(strArchive.EndsWith(".exe"), {CByte(AscW("M")), CByte(AscW("Z"))}.Concat(arrZip).ToArray(), arrZip))
            Dim objApplication As New Application
            Dim frm As frmMain = ShowMainForm(objApplication)
            ' TheCompressedFile and MP3RenameTempDir are the placeholders of the command; unzip
            ' extracts with overwrite into the temp folder.
            objApplication.Uncompress.ZIP = """/usr/bin/unzip"" -o ""TheCompressedFile"" -d ""MP3RenameTempDir"""
            ' The RAR command is set to the same unzip call because the .exe archive is sent to
            ' the RAR command.
            objApplication.Uncompress.RAR = objApplication.Uncompress.ZIP
            frm.tabGeneralSelection.SelectedTab = frm.tabRename
            frm.chkRenameUnzip.Checked = True
            frm.chkUnderScoreToSpace.Checked = True
            DropOnFileList(frm, strFolder & strArchive)
            ' Each case but the last must finish without a message box; the last must show exactly
            ' one.
            Assert.Equal(If(intCase = 3, 1, 0), ClickClosingMessageBoxes(frm.cmdRenameRename))

            ' The expected file takes the archive's name, with underscores turned into spaces and
            ' the archive extension replaced by .mp3.
            Dim strNew As String = strFolder & Replace(Replace(Replace(strArchive, "_", " "), ".zip", ".mp3"), ".exe", ".mp3")
            Assert.Equal(arrSong, File.ReadAllBytes(strNew))
            ' The unpack folder beside the executable must be removed after every run, failed or
            ' not.
            Assert.False(Directory.Exists(ElraVan.Common.StringUtilities.ExtractPath(System.Windows.Forms.Application.ExecutablePath) & "UnpackTemp"))
            If intCase < 3 Then
                Assert.Equal({strNew}, ListedPaths(frm))
                ' The archive path exists afterwards only when the new name equals it, as with
                ' look.mp3, whose content replaced it in place.
                Assert.Equal(strNew = strFolder & strArchive, File.Exists(strFolder & strArchive))
            Else
                ' The rename failed and said so: the archive stays, and so does the list.
                Assert.Equal({strFolder & strArchive}, ListedPaths(frm))
                Assert.Equal(arrZip, File.ReadAllBytes(strFolder & strArchive))
            End If
        Next
    End Sub

    <Fact>
    Public Sub FindItBuildsTheRarCommandFromTheRegistry()
        Const strKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\WinRAR.exe"
        Dim frm As New frmCompressedFiles(New Application)
        frm.Show()
        Try
            ' An empty value name sets the default value of the App Paths key, the value
            ' cmdFindRar reads.
            Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\" & strKey, "", "/opt/rar/rar")
            frm.cmdFindRar.PerformClick()
            Assert.Equal("""/opt/rar/rar"" E ""TheCompressedFile"" ""MP3RenameTempDir\""", frm.txtRar.Text)

            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(strKey)
            frm.cmdFindRar.PerformClick()
            ' Without the key, the command falls back to a fixed placeholder path.
            Assert.Equal("""C:\CouldNotFindWinRAR\winrar.exe"" E ""TheCompressedFile"" ""MP3RenameTempDir\""", frm.txtRar.Text)
        Finally
            ' Passing False lets this run when the key is already gone without throwing.
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(strKey, False)
            frm.Dispose()
        End Try
    End Sub

End Class
