' Applies batch rename and ID3 tag operations to the files listed in lvwFiles, and shows each
' result in that list view. Each worker routine reads its options from the form's controls into
' locals, reloads the renaming rules only when rules are enabled, and rebuilds MyAppl.colFiles
' from the list view. It then replaces the columns and starts the progress bar. Next it walks the
' collection by 1-based index, asks Ren (or the ID3 classes) for a new name or tag, and either
' applies it on disk or only displays it when previewing. A setup failure returns before the loop,
' while EndProgressBar runs from the loop's Finally to restore the list view and cursor.
Imports System.Collections.Generic
Imports System.IO
Imports ElraVan.Common

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses what CreateID3TagFromFileName does per file: Rename builds the tag from the file
    ''' name and writes it, Preview builds and displays it only, ReadCurrent just displays the tag
    ''' already in the file.
    ''' </summary>
    Private Enum ID3TagMode
        Rename
        Preview
        ReadCurrent
    End Enum

#Region "Progress bar methods"
    ''' <summary>
    ''' Restores the UI after a batch; each processing routine calls it from the Finally of its
    ''' loop, so it runs whether the loop completed, returned from its Catch or was left by an
    ''' exception.
    ''' </summary>
    Private Sub EndProgressBar()
        Dim i As Integer

        'Maximize view columns width
        For i = 0 To lvwFiles.Columns.Count - 1
            ' A ColumnHeader width of -2 makes the ListView auto-size the column to its header
            ' text, so columns added by AddColumn for the new names or tag fields become readable.
            lvwFiles.Columns(i).Width = -2
        Next i

        'Hide progress bar and show list view
        prbMainProgressBar.Visible = False
        lvwFiles.Visible = True

        'Restore cursor
        Me.Cursor = Cursors.Default

        ' The batch runs on the UI thread, so pumping pending messages here lets the visibility,
        ' width and cursor changes repaint before control returns to the caller.
        System.Windows.Forms.Application.DoEvents()
    End Sub
#End Region

#Region "Renaming Functions"
    ''' <summary>
    ''' Renames each listed file by handing its path and the base directory to
    ''' Ren.NewFileUsingBaseDir; with blnPreview True only the computed names are shown, otherwise
    ''' RenameFile is called file by file.
    ''' </summary>
    Private Sub CreateFileFromDir(ByVal blnPreview As Boolean)
        Dim fiTempFileInfo As FileInformation
        Dim i As Integer
        Dim blnPreserveUnderscores As Boolean
        Dim blnExtendMinus As Boolean
        Dim blnLowerCaseExtension As Boolean
        Dim intCapitalize As Renaming.CapitalizeNameMode
        Dim intUseRules As Renaming.CaseMode
        Dim strSeparator As String
        Dim strBaseDir As String

        Try
            ' Checked before the list view is touched, so an empty base directory leaves the
            ' current list and columns unchanged.
            If Me.txtBasedirDir.Text = "" Then
                MessageBox.Show("You must specify a base directory.", "No base directory specified", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            'Evaluates needed parameters
            blnPreserveUnderscores = Me.chkUnderScoreToSpace.Checked

            ' Three-way rules mode: rules off gives NoChange; rules on gives IgnoreCase or
            ' RespectCase from the case checkbox. Reloading only when rules are on means edits to
            ' the rules template take effect on the next run.
            If Me.chkUseRenamingRules.Checked = True Then
                If Me.chkRenamingCase.Checked Then
                    intUseRules = Renaming.CaseMode.IgnoreCase
                Else
                    intUseRules = Renaming.CaseMode.RespectCase
                End If

                'Reload renaming rules from template file
                Ren.ReloadRenamingRules()
            Else
                intUseRules = Renaming.CaseMode.NoChange
            End If

            blnExtendMinus = Me.chkExtendMinus.Checked

            blnLowerCaseExtension = Me.chkLowercaseExtension.Checked

            ' Capitalization: NoChange unless the change-case box is ticked, then EveryWord when
            ' its radio button is selected, otherwise FirstWordOnly.
            If Me.chkChangeCase.Checked Then
                If rbtCapitalEveryWord.Checked Then
                    intCapitalize = Renaming.CapitalizeNameMode.EveryWord
                Else
                    intCapitalize = Renaming.CapitalizeNameMode.FirstWordOnly
                End If
            Else
                intCapitalize = Renaming.CapitalizeNameMode.NoChange
            End If


            'Evaluates data about basedir
            strSeparator = Me.txtBasedirSeparator.Text
            ' The value returned by CheckPathEnding is used both for the containment test in the
            ' loop and as the base passed to Ren.NewFileUsingBaseDir, so both work on the same
            ' string.
            strBaseDir = StringUtilities.CheckPathEnding(Me.txtBasedirDir.Text)

            'Reinit collection of files and insert proper column headers
            RemoveListviewColumns(Me.lvwFiles)
            ' The collection is rebuilt from the list view on every run, so it holds exactly the
            ' rows currently shown, in list order; the old columns are removed first and the
            ' result column is added afterwards.
            MyAppl.colFiles = AddFilesToCollection(Me.lvwFiles)
            AddColumn(Me.lvwFiles, "New File", False)

            'Initialize progress bar
            InitProgressBar(MyAppl.colFiles.Count)
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error setting up parameters! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        End Try

        Try
            ' The collection is indexed from 1 to Count, and the same i is passed to
            ' AddNewFileNameToListview, so each result goes to the row the file came from.
            For i = 1 To MyAppl.colFiles.Count
                ' InStr below returns the 1-based position of strBaseDir in the full path, or 0
                ' when absent, so a match anywhere counts; e.g. base "C:\Music\" against
                ' "C:\Music\Rock\a.mp3" gives 1 and the file is processed.
                fiTempFileInfo = CType(MyAppl.colFiles.Item(i), FileInformation)

                'Checks if file is in current dir
                If InStr(fiTempFileInfo.OriginalFileName, strBaseDir) > 0 Then
                    'Replace current base directory with new separator 
                    fiTempFileInfo.NewFileName = Ren.NewFileUsingBaseDir(fiTempFileInfo.OriginalFileName, strBaseDir, strSeparator, blnPreserveUnderscores, blnExtendMinus, intCapitalize, blnLowerCaseExtension, intUseRules)

                    ' Preview stops after computing the name; only the rename path touches the
                    ' disk.
                    If Not blnPreview Then
                        'Save Changes
                        Try
                            ' A failed rename is caught per file: the row shows the original name,
                            ' and the loop continues with the next file.
                            RenameFile(fiTempFileInfo.OriginalFileName, fiTempFileInfo.NewFileName)
                            AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, False, blnPreview)
                        Catch
                            AddNewFileNameToListview(fiTempFileInfo.OriginalFileName, i, False, blnPreview)
                        End Try
                    Else
                        AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, False, blnPreview)
                    End If
                Else
                    ' A file outside the base directory gets one message box, no new name and no
                    ' list view update, and the loop moves on, so many such files mean many boxes.
                    MsgBox("File" & ControlChars.CrLf & fiTempFileInfo.OriginalFileName & ControlChars.CrLf & "is not in" & ControlChars.CrLf & strBaseDir & ControlChars.CrLf & "Can't rename file")
                End If
            Next i
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error processing files! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            ' Return inside the Catch still runs the Finally, so the progress bar is hidden and
            ' the cursor restored after a mid-batch failure; files renamed before the failure stay
            ' renamed.
            Return
        Finally
            'Reset application and restore listview
            EndProgressBar()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CreateFileFromDir, but with no base directory check: every file gets a name
    ''' from Ren.NewFileUsingSubDir, built from the chosen number of parent directory levels and the
    ''' separator.
    ''' </summary>
    Private Sub CreateFileFromSubDirLevels(ByVal blnPreview As Boolean)
        Dim fiTempFileInfo As FileInformation
        Dim i As Integer
        Dim blnPreserveUnderscores As Boolean
        Dim blnExtendMinus As Boolean
        Dim blnLowerCaseExtension As Boolean
        Dim intCapitalize As Renaming.CapitalizeNameMode
        Dim intUseRules As Renaming.CaseMode
        Dim strSeparator As String
        Dim intSubLevels As Integer

        Try
            blnPreserveUnderscores = Me.chkUnderScoreToSpace.Checked

            If Me.chkUseRenamingRules.Checked = True Then
                If Me.chkRenamingCase.Checked Then
                    intUseRules = Renaming.CaseMode.IgnoreCase
                Else
                    intUseRules = Renaming.CaseMode.RespectCase
                End If

                'Reload renaming rules from template file
                Ren.ReloadRenamingRules()
            Else
                intUseRules = Renaming.CaseMode.NoChange
            End If

            blnExtendMinus = Me.chkExtendMinus.Checked

            blnLowerCaseExtension = Me.chkLowercaseExtension.Checked

            If Me.chkChangeCase.Checked Then
                If Me.rbtCapitalEveryWord.Checked Then
                    intCapitalize = Renaming.CapitalizeNameMode.EveryWord
                Else
                    intCapitalize = Renaming.CapitalizeNameMode.FirstWordOnly
                End If
            Else
                intCapitalize = Renaming.CapitalizeNameMode.NoChange
            End If

            strSeparator = Me.txtSubdirSeparator.Text
            ' NumericUpDown.Value is a Decimal; the assignment converts it implicitly to Integer.
            intSubLevels = Me.numSubdirLevels.Value

            'Reinit collection of files and insert proper column headers
            RemoveListviewColumns(Me.lvwFiles)
            MyAppl.colFiles = AddFilesToCollection(Me.lvwFiles)
            AddColumn(Me.lvwFiles, "New File", False)

            'Initialize progress bar
            InitProgressBar(MyAppl.colFiles.Count)
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error setting up parameters! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        End Try

        Try
            For i = 1 To MyAppl.colFiles.Count
                ' Any exception from Ren.NewFileUsingSubDir is outside the per-file Try, so it
                ' ends the whole batch through the outer Catch.
                fiTempFileInfo = CType(MyAppl.colFiles.Item(i), FileInformation)

                'Replace subdir levels with new separator 
                fiTempFileInfo.NewFileName = Ren.NewFileUsingSubDir(fiTempFileInfo.OriginalFileName, intSubLevels, strSeparator, blnPreserveUnderscores, blnExtendMinus, intCapitalize, blnLowerCaseExtension, intUseRules)

                ' In preview the computed name is only displayed; otherwise RenameFile applies it.
                If Not blnPreview Then
                    'Save Changes
                    Try
                        RenameFile(fiTempFileInfo.OriginalFileName, fiTempFileInfo.NewFileName)

                        ' The new name is written to the row only after RenameFile returns; on
                        ' failure the Catch below shows the unchanged original path.
                        AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, False, blnPreview)
                    Catch
                        AddNewFileNameToListview(fiTempFileInfo.OriginalFileName, i, False, blnPreview)
                    End Try
                Else
                    AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, False, blnPreview)
                End If
            Next i
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error processing files! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        Finally
            'Reset application and restore listview
            EndProgressBar()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new path for each file with Ren.NewDirUsingSubDir from the directory level count,
    ''' separator and the remove-directory-from-name flag. That path is then applied with RenameFile
    ''' like any other new name, or only shown in preview.
    ''' </summary>
    Private Sub CreateDirFromFile(ByVal blnPreview As Boolean)
        Dim fiTempFileInfo As FileInformation
        Dim i As Integer
        Dim blnPreserveUnderscores As Boolean
        Dim blnExtendMinus As Boolean
        Dim blnLowerCaseExtension As Boolean
        Dim intCapitalize As Renaming.CapitalizeNameMode
        Dim intUseRules As Renaming.CaseMode
        Dim strSeparator As String
        Dim intCreateDirLevels As Integer
        Dim blnRemoveDirFromFileName As Boolean

        Try
            blnPreserveUnderscores = Me.chkUnderScoreToSpace.Checked

            If Me.chkUseRenamingRules.Checked = True Then
                If Me.chkRenamingCase.Checked Then
                    intUseRules = Renaming.CaseMode.IgnoreCase
                Else
                    intUseRules = Renaming.CaseMode.RespectCase
                End If

                'Reload renaming rules from template file
                Ren.ReloadRenamingRules()
            Else
                intUseRules = Renaming.CaseMode.NoChange
            End If

            blnExtendMinus = Me.chkExtendMinus.Checked

            blnLowerCaseExtension = Me.chkLowercaseExtension.Checked

            If Me.chkChangeCase.Checked Then
                If Me.rbtCapitalEveryWord.Checked Then
                    intCapitalize = Renaming.CapitalizeNameMode.EveryWord
                Else
                    intCapitalize = Renaming.CapitalizeNameMode.FirstWordOnly
                End If
            Else
                intCapitalize = Renaming.CapitalizeNameMode.NoChange
            End If

            strSeparator = Me.txtCreateDirSeparator.Text
            ' Decimal from the NumericUpDown, converted implicitly to Integer.
            intCreateDirLevels = Me.numCreateDirLevels.Value
            ' Passed through to Ren.NewDirUsingSubDir unchanged.
            blnRemoveDirFromFileName = Me.chkCreateDirRemoveDirFromFile.Checked

            'Reinit collection of files and insert proper column headers
            RemoveListviewColumns(Me.lvwFiles)
            MyAppl.colFiles = AddFilesToCollection(Me.lvwFiles)
            AddColumn(Me.lvwFiles, "New File", False)

            'Initialize progress bar
            InitProgressBar(MyAppl.colFiles.Count)
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error setting up parameters! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        End Try

        Try
            For i = 1 To MyAppl.colFiles.Count
                fiTempFileInfo = CType(MyAppl.colFiles.Item(i), FileInformation)

                'Add directory from directory levels with new separator 
                fiTempFileInfo.NewFileName = Ren.NewDirUsingSubDir( _
                    fiTempFileInfo.OriginalFileName, intCreateDirLevels, _
                    strSeparator, blnRemoveDirFromFileName, blnPreserveUnderscores, _
                    blnExtendMinus, intCapitalize, blnLowerCaseExtension, intUseRules)

                ' The returned path is handed to RenameFile as is; its failures are caught per
                ' file just as in the other rename routines.
                If Not blnPreview Then
                    'Save Changes
                    Try
                        RenameFile(fiTempFileInfo.OriginalFileName, fiTempFileInfo.NewFileName)

                        AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, False, blnPreview)
                    Catch
                        AddNewFileNameToListview(fiTempFileInfo.OriginalFileName, i, False, blnPreview)
                    End Try
                Else
                    AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, False, blnPreview)
                End If
            Next i
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error processing files! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        Finally
            'Reset application and restore listview
            EndProgressBar()
        End Try
    End Sub

    ''' <summary>
    ''' Renames each file with Ren.NewFileFromFile, which can also force an .mp3 extension, reformat
    ''' remixes and name from ID3 data. When unzipping is enabled, a compressed file is first
    ''' extracted and the extracted file is named and moved beside the archive.
    ''' </summary>
    Private Sub SimpleRenameFile(ByVal blnPreview As Boolean)
        Dim fiTempFileInfo As FileInformation
        Dim i As Integer
        Dim blnPreserveUnderscores As Boolean
        Dim blnExtendMinus As Boolean
        Dim blnLowerCaseExtension As Boolean
        Dim blnForceExtensionToMP3 As Boolean
        Dim blnUseID3 As Boolean
        Dim intCapitalize As Renaming.CapitalizeNameMode
        Dim intUseRules As Renaming.CaseMode
        Dim intRenameRemixes As Renaming.RenameRemixMode
        Dim strID3ToFileNameFormat As String
        Dim cmpCompressionHandler As Compression
        'Specifies if renaming has to be done after compression
        Dim blnUnzipFile As Boolean
        Dim strTempCompressedFile As String
        'Whether the extracted file takes the archive's own name
        Dim blnSameName As Boolean

        Try
            'Instantiate Compression object
            cmpCompressionHandler = New Compression(MyAppl)

            'Evaluates needed parameters
            blnPreserveUnderscores = Me.chkUnderScoreToSpace.Checked

            If Me.chkUseRenamingRules.Checked = True Then
                If Me.chkRenamingCase.Checked Then
                    intUseRules = Renaming.CaseMode.IgnoreCase
                Else
                    intUseRules = Renaming.CaseMode.RespectCase
                End If

                'Reload renaming rules from template file
                Ren.ReloadRenamingRules()
            Else
                intUseRules = Renaming.CaseMode.NoChange
            End If

            blnExtendMinus = Me.chkExtendMinus.Checked

            blnLowerCaseExtension = Me.chkLowercaseExtension.Checked

            If Me.chkChangeCase.Checked Then
                If Me.rbtCapitalEveryWord.Checked Then
                    intCapitalize = Renaming.CapitalizeNameMode.EveryWord
                Else
                    intCapitalize = Renaming.CapitalizeNameMode.FirstWordOnly
                End If
            Else
                intCapitalize = Renaming.CapitalizeNameMode.NoChange
            End If

            ' Remix mode: NoChange unless the remix box is ticked, then ToBrackets or
            ' ToParentheses from the radio button.
            If Me.chkRenameChangeRemixes.Checked Then
                If Me.rbtRenameRemixToBrackets.Checked Then
                    intRenameRemixes = Renaming.RenameRemixMode.ToBrackets
                Else
                    intRenameRemixes = Renaming.RenameRemixMode.ToParentheses
                End If
            Else
                intRenameRemixes = Renaming.RenameRemixMode.NoChange
            End If

            blnForceExtensionToMP3 = Me.chkRenameForceToMP3.Checked
            blnUseID3 = Me.chkRenameUseID3.Checked
            ' The ID3 name format comes from application settings, not from a control on this
            ' form; it is passed to every call along with blnUseID3.
            strID3ToFileNameFormat = MyAppl.ID3ToFileNameFormat
            blnUnzipFile = Me.chkRenameUnzip.Checked

            'Reinit collection of files and insert proper column headers
            RemoveListviewColumns(Me.lvwFiles)
            MyAppl.colFiles = AddFilesToCollection(Me.lvwFiles)
            AddColumn(Me.lvwFiles, "New File", False)

            'Initialize progress bar
            InitProgressBar(MyAppl.colFiles.Count)
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error setting up renaming parameters! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        End Try

        Try
            For i = 1 To MyAppl.colFiles.Count
                fiTempFileInfo = CType(MyAppl.colFiles.Item(i), FileInformation)
                ' VB's And evaluates both sides, so FileIsCompressed is called for every file even
                ' when the unzip option is off; only the combined result picks the branch.
                If blnUnzipFile And cmpCompressionHandler.FileIsCompressed(fiTempFileInfo.OriginalFileName) Then
                    'Unzip file before renaming
                    strTempCompressedFile = cmpCompressionHandler.UncompressFile(fiTempFileInfo.OriginalFileName)

                    ' Try/Finally, so the extraction directory is deleted even when naming or
                    ' renaming throws; the exception itself still reaches the outer Catch.
                    Try
                        'Rename uncompressed file
                        fiTempFileInfo.NewFileName = Ren.NewFileFromFile(strTempCompressedFile, blnPreserveUnderscores, blnExtendMinus, intCapitalize, blnLowerCaseExtension, blnForceExtensionToMP3, intUseRules, intRenameRemixes, blnUseID3, strID3ToFileNameFormat)

                        ' In preview the archive has already been extracted so its content can be
                        ' named; nothing is renamed or deleted, and the Finally still removes the
                        ' extracted copy.
                        If Not blnPreview Then
                            'Save Changes

                            'Delete compressed file: first only when the extracted file takes its
                            'name, else once the extracted file has its new name
                            blnSameName = (String.Compare(StringUtilities.ExtractFilename(fiTempFileInfo.NewFileName), StringUtilities.ExtractFilename(fiTempFileInfo.OriginalFileName), True) = 0)
                            ' File names only are compared, case-insensitively; e.g. archive
                            ' "D:\In\Song.zip" and new name "...\song.zip" match, so the archive
                            ' is deleted first to free the target path.
                            If blnSameName Then File.Delete(fiTempFileInfo.OriginalFileName)

                            'Try to rename file
                            Try
                                ' The target is the archive's own directory plus the new file
                                ' name, so the extracted file leaves the temporary directory and
                                ' lands beside the archive.
                                RenameFile(strTempCompressedFile, StringUtilities.ExtractPath(fiTempFileInfo.OriginalFileName) & StringUtilities.ExtractFilename(fiTempFileInfo.NewFileName))
                                ' When the names differ, the archive is deleted only after the
                                ' rename succeeded, so a failed rename keeps the archive.
                                If Not blnSameName Then File.Delete(fiTempFileInfo.OriginalFileName)

                                'Add file to listview
                                AddNewFileNameToListview(StringUtilities.ExtractPath(fiTempFileInfo.OriginalFileName) & StringUtilities.ExtractFilename(fiTempFileInfo.NewFileName), i, False, blnPreview)
                            Catch
                                'Add original file to listview
                                AddNewFileNameToListview(fiTempFileInfo.OriginalFileName, i, False, blnPreview)
                            End Try
                        Else
                            'Add file to listview
                            AddNewFileNameToListview(StringUtilities.ExtractPath(fiTempFileInfo.OriginalFileName) & StringUtilities.ExtractFilename(fiTempFileInfo.NewFileName), i, False, blnPreview)
                        End If

                    Finally
                        'Delete uncompressed directory
                        cmpCompressionHandler.DeleteUncompressDir()
                    End Try
                Else
                    'Rename original file
                    fiTempFileInfo.NewFileName = Ren.NewFileFromFile(fiTempFileInfo.OriginalFileName, blnPreserveUnderscores, blnExtendMinus, intCapitalize, blnLowerCaseExtension, blnForceExtensionToMP3, intUseRules, intRenameRemixes, blnUseID3, strID3ToFileNameFormat)

                    ' Uncompressed files, or any file when unzipping is off, follow the plain
                    ' rename path used by the other routines.
                    If Not blnPreview Then
                        'Save Changes
                        Try
                            RenameFile(fiTempFileInfo.OriginalFileName, fiTempFileInfo.NewFileName)

                            ' Only reached when RenameFile did not throw; otherwise the Catch
                            ' below shows the untouched original path for this row.
                            AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, False, blnPreview)
                        Catch
                            AddNewFileNameToListview(fiTempFileInfo.OriginalFileName, i, False, blnPreview)
                        End Try
                    Else
                        AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, False, blnPreview)
                    End If
                End If
            Next i
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error renaming files! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        Finally
            'Reset application and restore listview
            EndProgressBar()
        End Try
    End Sub

    ''' <summary>
    ''' Computes every new name with a single Ren.NewFileFromFileAdvanced call carrying all options;
    ''' each bln flag tells that call whether its own edit (two texts, replace, delete, insert, move
    ''' or copy) applies, while the values beside it are read even when the flag is off.
    ''' </summary>
    Private Sub AdvancedRenameFile(ByVal blnPreview As Boolean)
        Dim fiTempFileInfo As FileInformation
        Dim i As Integer

        Dim intCapitalize As Renaming.CapitalizeNameMode
        Dim intUseRules As Renaming.CaseMode
        Dim strFirstText As String
        Dim strSecondText As String
        Dim strTwoTextsResult As String
        Dim strReplaceFrom As String
        Dim strReplaceTo As String
        Dim intNthInstance As Integer
        Dim intDeleteFrom As Integer
        Dim intDeleteLength As Integer
        Dim intInsertPos As Integer
        Dim strInsertText As String
        Dim intMoveStartPos As Integer
        Dim intMoveLengthPos As Integer
        Dim intMoveDestinationPos As Integer

        Dim blnPreserveUnderscores As Boolean
        Dim blnExtendMinus As Boolean
        Dim blnLowerCaseExtension As Boolean
        Dim blnTwoTexts As Boolean
        Dim blnReplaceText As Boolean
        Dim blnDeleteText As Boolean
        Dim blnInsertText As Boolean
        Dim blnMoveText As Boolean
        Dim blnCopyAndNotMove As Boolean

        Try
            'Evaluates needed parameters
            blnPreserveUnderscores = Me.chkUnderScoreToSpace.Checked

            If Me.chkUseRenamingRules.Checked = True Then
                If Me.chkRenamingCase.Checked Then
                    intUseRules = Renaming.CaseMode.IgnoreCase
                Else
                    intUseRules = Renaming.CaseMode.RespectCase
                End If

                'Reload renaming rules from template file
                Ren.ReloadRenamingRules()
            Else
                intUseRules = Renaming.CaseMode.NoChange
            End If

            blnExtendMinus = Me.chkExtendMinus.Checked

            blnLowerCaseExtension = Me.chkLowercaseExtension.Checked

            If Me.chkChangeCase.Checked Then
                If Me.rbtCapitalEveryWord.Checked Then
                    intCapitalize = Renaming.CapitalizeNameMode.EveryWord
                Else
                    intCapitalize = Renaming.CapitalizeNameMode.FirstWordOnly
                End If
            Else
                intCapitalize = Renaming.CapitalizeNameMode.NoChange
            End If

            blnTwoTexts = Me.chkAdvancedTwoTexts.Checked
            strFirstText = Me.txtAdvancedFirstText.Text
            strSecondText = Me.txtAdvancedSecondText.Text
            strTwoTextsResult = Me.txtAdvancedTwoTextsResult.Text

            blnReplaceText = Me.chkAdvancedReplaceText.Checked
            strReplaceFrom = Me.txtAdvancedFromText.Text
            strReplaceTo = Me.txtAdvancedToText.Text

            blnDeleteText = Me.chkAdvancedDeleteText.Checked

            blnInsertText = Me.chkAdvancedInsertText.Checked
            ' When restricting to the nth instance is off, 0 is passed; IIf returns Object, which
            ' is converted to Integer on assignment.
            intNthInstance = IIf(Me.chkAdvancedOnlyNthInstance.Checked, Me.numAdvancedNthInstance.Value, 0)
            ' The delete, insert and move positions and lengths are NumericUpDown Decimals,
            ' converted to Integer here and passed through unchanged.
            intDeleteFrom = Me.numAdvancedDeleteFrom.Value
            intDeleteLength = Me.numAdvancedDeleteLength.Value
            intInsertPos = Me.numAdvancedInsertPos.Value
            strInsertText = Me.txtAdvancedInsertText.Text

            blnMoveText = Me.chkAdvancedMoveText.Checked
            intMoveStartPos = Me.numAdvancedMoveStartPos.Value
            intMoveLengthPos = Me.numAdvancedMoveLengthPos.Value
            intMoveDestinationPos = Me.numAdvancedMoveDestinationPos.Value
            blnCopyAndNotMove = Me.chkAdvancedMoveCopyAndNotMove.Checked

            'Reinit collection of files and insert proper column headers
            RemoveListviewColumns(Me.lvwFiles)
            MyAppl.colFiles = AddFilesToCollection(Me.lvwFiles)
            ' Unlike the simple routines, this column is added with True, and the same True is
            ' passed to AddNewFileNameToListview in the loop below.
            AddColumn(Me.lvwFiles, "New File", True)

            'Initialize progress bar
            InitProgressBar(MyAppl.colFiles.Count)
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error setting up renaming parameters! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        End Try

        Try
            For i = 1 To MyAppl.colFiles.Count
                fiTempFileInfo = CType(MyAppl.colFiles.Item(i), FileInformation)

                'Rename original file
                fiTempFileInfo.NewFileName = _
                    Ren.NewFileFromFileAdvanced(fiTempFileInfo.OriginalFileName, blnPreserveUnderscores, _
                        blnExtendMinus, intCapitalize, blnLowerCaseExtension, intUseRules, _
                        blnTwoTexts, strFirstText, strSecondText, strTwoTextsResult, _
                        blnReplaceText, strReplaceFrom, strReplaceTo, _
                        intNthInstance, blnDeleteText, intDeleteFrom, intDeleteLength, _
                        blnInsertText, intInsertPos, strInsertText, _
                        blnMoveText, intMoveStartPos, intMoveLengthPos, intMoveDestinationPos, blnCopyAndNotMove)

                ' As elsewhere, preview only displays; otherwise the per-file Try keeps one failed
                ' rename from stopping the batch.
                If Not blnPreview Then
                    'Save Changes
                    Try
                        RenameFile(fiTempFileInfo.OriginalFileName, fiTempFileInfo.NewFileName)

                        AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, True, blnPreview)
                    Catch
                        AddNewFileNameToListview(fiTempFileInfo.OriginalFileName, i, True, blnPreview)
                    End Try
                Else
                    AddNewFileNameToListview(fiTempFileInfo.NewFileName, i, True, blnPreview)
                End If
            Next i
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error renaming files! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        Finally
            'Reset application and restore listview
            EndProgressBar()
        End Try
    End Sub

#End Region

#Region "ID3 Manipulation Methods"

    ''' <summary>
    ''' Builds or reads an ID3v2 tag for each listed file and shows its fields in one column per
    ''' field. In Preview and Rename the tag comes from a cleaned-up file name, merged with an
    ''' existing tag unless told to ignore it. Only Rename writes it back to the file.
    ''' </summary>
    Private Sub CreateID3TagFromFileName(ByVal p_TagMode As ID3TagMode)
        Dim fiTempFileInfo As FileInformation
        Dim i As Integer
        Dim blnPreserveUnderscores As Boolean
        Dim blnExtendMinus As Boolean
        Dim blnLowerCaseExtension As Boolean
        Dim blnCleanPreviousID3 As Boolean
        Dim tagNewTagFromFile As ID3v2.ID3v2Tag
        Dim blnIDExists As Boolean
        Dim id3detTagDetectionClass As ID3Detection

        Dim intCapitalize As Renaming.CapitalizeNameMode
        Dim intUseRules As Renaming.CaseMode

        Dim id3v2ID3Class As ID3v2
        Try
            'Evaluates needed parameters
            blnPreserveUnderscores = Me.chkUnderScoreToSpace.Checked

            If Me.chkUseRenamingRules.Checked = True Then
                If Me.chkRenamingCase.Checked Then
                    intUseRules = Renaming.CaseMode.IgnoreCase
                Else
                    intUseRules = Renaming.CaseMode.RespectCase
                End If

                'Reload renaming rules from template file
                Ren.ReloadRenamingRules()
            Else
                intUseRules = Renaming.CaseMode.NoChange
            End If

            blnExtendMinus = Me.chkExtendMinus.Checked

            blnLowerCaseExtension = Me.chkLowercaseExtension.Checked

            If Me.chkChangeCase.Checked Then
                If Me.rbtCapitalEveryWord.Checked Then
                    intCapitalize = Renaming.CapitalizeNameMode.EveryWord
                Else
                    intCapitalize = Renaming.CapitalizeNameMode.FirstWordOnly
                End If
            Else
                intCapitalize = Renaming.CapitalizeNameMode.NoChange
            End If

            ' When ticked, an existing tag is not merged, so the tag built from the file name is
            ' used alone.
            blnCleanPreviousID3 = Me.chkID3IgnoreExistingID3.Checked

            'Reinit collection of files and insert proper column headers
            RemoveListviewColumns(Me.lvwFiles)
            MyAppl.colFiles = AddFilesToCollection(Me.lvwFiles)
            ' One column per tag field; AddID3InfoToListview fills them for row i.
            AddColumn(Me.lvwFiles, "<Artist>", True)
            AddColumn(Me.lvwFiles, "<Album>", True)
            AddColumn(Me.lvwFiles, "<Title>", True)
            AddColumn(Me.lvwFiles, "<Track>", True)
            AddColumn(Me.lvwFiles, "<Year>", True)
            AddColumn(Me.lvwFiles, "<Comment>", True)
            AddColumn(Me.lvwFiles, "<Composer>", True)
            AddColumn(Me.lvwFiles, "<Copyright>", True)
            AddColumn(Me.lvwFiles, "<EncodedBy>", True)
            AddColumn(Me.lvwFiles, "<OriginalArtist>", True)
            AddColumn(Me.lvwFiles, "<URL>", True)

            'Initialize ID3 class
            id3v2ID3Class = New ID3v2

            'Initialize progress bar
            InitProgressBar(MyAppl.colFiles.Count)
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error setting up parameters! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            Return
        End Try

        Try
            For i = 1 To MyAppl.colFiles.Count
                'Instantiate tag detection method
                id3detTagDetectionClass = New ID3Detection(MyAppl)

                fiTempFileInfo = CType(MyAppl.colFiles.Item(i), FileInformation)

                ' Both modes build the tag the same way; the only difference is the write at the
                ' end of the loop body.
                If p_TagMode = ID3TagMode.Preview Or p_TagMode = ID3TagMode.Rename Then
                    'Rename file name with options directly, then generate ID3 tag
                    fiTempFileInfo.NewFileName = _
                        Ren.ChangeNameGlobal(fiTempFileInfo.OriginalFileName, _
                            blnPreserveUnderscores, blnExtendMinus, intCapitalize, _
                            blnLowerCaseExtension, intUseRules, " - ")

                    ' The tag is generated from the cleaned name, which is kept in NewFileName;
                    ' the file on disk is not renamed here, and tag writing below still targets
                    ' the original path.
                    tagNewTagFromFile = id3detTagDetectionClass.GenerateID3TagFromFileName(fiTempFileInfo.NewFileName)
                    'Check if a file already has an ID3 tag
                    blnIDExists = id3v2ID3Class.ID3TagExists(fiTempFileInfo.OriginalFileName)
                    ' The existence check reads the original file; when it has a tag and ignoring
                    ' is off, the file and the generated tag go to GetUpdatedID3 and its result
                    ' replaces the generated tag.
                    If blnIDExists And Not blnCleanPreviousID3 Then
                        'Update tag of existing file
                        tagNewTagFromFile = id3v2ID3Class.GetUpdatedID3( _
                            fiTempFileInfo.OriginalFileName, tagNewTagFromFile)
                    End If

                    'Add new ID3 data to lv (as final name of file)
                    AddID3InfoToListview(tagNewTagFromFile, i)
                Else
                    'Read existing ID3 tag
                    tagNewTagFromFile = _
                        id3v2ID3Class.GetID3v2TagFromFile(fiTempFileInfo.OriginalFileName)
                    'Add new ID3 data to lv (as final name of file)
                    AddID3InfoToListview(tagNewTagFromFile, i)
                End If

                ' Only Rename writes; Preview and ReadCurrent leave files untouched. The last
                ' argument True requests a backup before the tag is written.
                If p_TagMode = ID3TagMode.Rename Then
                    'Write ID3v2 tag, create backup
                    id3v2ID3Class.WriteID3V2TagToFile(fiTempFileInfo.OriginalFileName, tagNewTagFromFile, True)
                End If
            Next i
        Catch objException As Exception
            'Handle highest level exception handler
            MsgBox(String.Format("Error processing files! {0}{0}{1}{0}{0}{2}", Environment.NewLine, objException.Message, objException.StackTrace))
            ' A failure stops the remaining files but keeps tags already written; the Finally
            ' still restores the list view.
            Return
        Finally
            'Reset application and restore listview
            EndProgressBar()
        End Try
    End Sub

#End Region

End Class
