' Keeps the main form's file list and its live rename preview in step with the user's choices.
' Files reach the list by drag and drop or the two add buttons, and each item keeps its full path
' in Tag; the preview, column reset and collection builder read the original name back from there.
' Most option controls' change events call UpdateExample. UpdateExample picks the active tab by
' its caption and takes the selected path, the first listed path or a built-in sample. It then
' shows what the Ren object would make of that path. The remaining helpers rebuild columns, store
' new names in subitems and advance the progress bar by a 1-based item number that the caller
' passes in.
Option Strict On

Imports System.IO
Imports System.Runtime
Imports System.Text
Imports ElraVan.Common.FileUtilities
Imports ElraVan.Common.StringUtilities
Imports ElraVan.MP3Rename.ID3v2
Imports ElraVan.Common.ListviewUtilities

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub cmdID3ShowCurrent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdID3ShowCurrent.Click
        CreateID3TagFromFileName(ID3TagMode.ReadCurrent)
    End Sub

#Region "Form events"
    Private Sub frmMain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Ctrl+A
        If e.KeyChar.GetHashCode = 65537 Then
            ' SelectAllFilesInListView hides the list while it selects, so
            ' lvwFiles_SelectedIndexChanged does not rebuild the preview once for every item.
            SelectAllFilesInListView()
        End If
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyData = Keys.Delete Then
            ' The menu handler never reads its sender or event arguments, so the Delete key can
            ' reuse it by passing Nothing for both.
            mnuFilesDeleteSelected_Click(Nothing, Nothing)
        End If
    End Sub
#End Region

#Region "Listview drag and drop"
    Private Sub lvwFiles_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragEnter
        ' Only a file-drop payload gets the Link effect. Any other data leaves Effect at None, so
        ' Windows refuses the drop and lvwFiles_DragDrop never runs for it.
        If e.Data.GetData(DataFormats.FileDrop, False) IsNot Nothing Then
            e.Effect = DragDropEffects.Link
        End If
    End Sub

    Private Sub lvwFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragDrop
        ' The FileDrop data is an array of full paths, one for each dropped file or folder.
        Dim arrFiles() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        Dim intLoop As Integer
        Dim intInnerLoop As Integer

        Dim hshAllDirFiles As SortedList(Of String, String)

        For intLoop = 0 To arrFiles.Length - 1
            ' Each dropped entry goes to GetAllFileNames, and every value of the sorted list it
            ' returns is added in key order. Because of this, the items from one dropped entry
            ' arrive sorted.
            hshAllDirFiles = GetAllFileNames(arrFiles(intLoop))
            For intInnerLoop = 0 To hshAllDirFiles.Count - 1
                AddToFileList(hshAllDirFiles.Values(intInnerLoop), lvwFiles)
            Next
        Next

        ' The base directory is checked only after all new items are in, so it is judged against
        ' whatever item is first at that point.
        FixBaseDir()

        ' The preview is refreshed before the resize, so the column widths are measured against
        ' the final item set.
        UpdateExample()
        ResizeListView(lvwFiles)

    End Sub
#End Region

#Region "Listview manipulation helper functions"
    ''' <summary>
    ''' Adds one path as a new item, using it as both the displayed text and the Tag.
    ''' GetOriginalFileName, AddFilesToCollection and RemoveListviewColumns read Tag, not Text, so
    ''' Tag must keep the untouched path even after Text changes.
    ''' </summary>
    Private Sub AddToFileList(ByVal p_strText As String, ByVal p_lstListView As ListView)
        Dim strText As String
        ' When the list holds one item and the control's Text is wrapped in square brackets, Clear
        ' is called before the add. Clear removes the columns as well as the items, so the list is
        ' left without its File column.
        If p_lstListView.Items.Count = 1 Then
            strText = p_lstListView.Text
            If Strings.Left(strText, 1) = "[" And Strings.Right(strText, 1) = "]" Then
                p_lstListView.Clear()
            End If
        End If
        Dim newListViewItem As New ListViewItem
        newListViewItem.Tag = p_strText
        newListViewItem.Text = p_strText
        p_lstListView.Items.Add(newListViewItem)
    End Sub

    ''' <summary>
    ''' Sets every column to the wider of two auto-sizes. For example, if the contents need 180
    ''' pixels and the header needs 60, the column gets 180.
    ''' </summary>
    Private Sub ResizeListView(ByVal p_lvwListView As ListView)
        Dim intLoop As Integer
        Dim intWidth1, intWidth2, intWidth3 As Integer

        ' Hiding the control and bracketing the loop with BeginUpdate and EndUpdate stops it from
        ' repainting each time a width changes. Hiding it also keeps lvwFiles_SelectedIndexChanged
        ' from refreshing the preview during the loop.
        p_lvwListView.Visible = False
        p_lvwListView.BeginUpdate()

        For intLoop = 0 To p_lvwListView.Columns.Count - 1
            ' A width of -1 makes the ListView size the column to its longest item, and the result
            ' is read back at once.
            p_lvwListView.Columns(intLoop).Width = -1
            intWidth1 = p_lvwListView.Columns(intLoop).Width

            ' A width of -2 sizes the column to its header text instead. The larger of the two
            ' sizes is kept so that neither the header nor the items are cut off.
            p_lvwListView.Columns(intLoop).Width = -2
            intWidth2 = p_lvwListView.Columns(intLoop).Width

            intWidth3 = Math.Max(intWidth1, intWidth2)

            p_lvwListView.Columns(intLoop).Width = intWidth3
        Next

        p_lvwListView.EndUpdate()
        p_lvwListView.Visible = True

        ' DoEvents lets the form repaint the list before the caller carries on with further work.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns the list to a single column. Every extra subitem is dropped and each item's text is
    ''' restored from its Tag, which holds the original path.
    ''' </summary>
    Private Sub RemoveListviewColumns(ByVal p_lvwListView As ListView)
        Dim lviTemp As ListViewItem

        'First we remove the subitems
        For Each lviTemp In p_lvwListView.Items
            ' Subitem 0 is the item's own text, so removal starts at index 1 and stops when only
            ' that one remains.
            Do While lviTemp.SubItems.Count > 1
                lviTemp.SubItems.RemoveAt(1)
            Loop
            ' Restoring from Tag matters because AddNewFileNameToListview may have inserted a new
            ' name at subitem 0 and pushed the original text to the right.
            lviTemp.SubItems(0).Text = CStr(lviTemp.Tag)
        Next

        ' Column 0 is kept, so the list still has a first column for ReInitListView and the
        ' File-header check to work with.
        Do While p_lvwListView.Columns.Count > 1
            p_lvwListView.Columns.RemoveAt(1)
        Loop

    End Sub

    ''' <summary>
    ''' Adds a column at -1 width, which sizes it to its contents. With p_blnLast the column goes to
    ''' the right end; otherwise it becomes column 0, to match subitems that
    ''' AddNewFileNameToListview inserts at index 0.
    ''' </summary>
    Private Sub AddColumn(ByVal p_lvwListView As ListView, ByVal strColumnName As String, ByVal p_blnLast As Boolean)
        If p_blnLast Then
            p_lvwListView.Columns.Add(strColumnName, -1, HorizontalAlignment.Left)
        Else
            p_lvwListView.Columns.Insert(0, strColumnName, -1, HorizontalAlignment.Left)
        End If
    End Sub

    Private Sub mnuFilesDeleteSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilesDeleteSelected.Click
        ' The preview is rebuilt afterwards, because the removed items may include the one it was
        ' showing.
        RemoveAllSelectedItems(lvwFiles)
        UpdateExample()
    End Sub

    Private Sub mnuFilesClearList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilesClearList.Click
        ' ResetListView also brings back the File column that the preview and
        ' tabGeneralSelection_SelectedIndexChanged rely on.
        ResetListView(lvwFiles)
        UpdateExample()
    End Sub

    Private Sub SelectAllFilesInListView()
        Dim lviTemp As ListViewItem

        lvwFiles.BeginUpdate()
        ' With the list hidden, the SelectedIndexChanged events raised by each Selected assignment
        ' do not reach UpdateExample.
        lvwFiles.Visible = False

        For Each lviTemp In lvwFiles.Items
            lviTemp.Selected = True
            ' EnsureVisible scrolls each item into view in turn, so the list ends up scrolled to
            ' the last item.
            lviTemp.EnsureVisible()
        Next

        lvwFiles.EndUpdate()
        lvwFiles.Visible = True
        ' Focus is given back to the list so the selection is shown as active and later Delete
        ' presses act on it.
        lvwFiles.Focus()
        Application.DoEvents()

    End Sub

    Private Sub RemoveAllSelectedItems(ByVal p_lvwListView As ListView)
        Dim intLoop As Integer
        ' The index collection is tied to the list view's current selection, not a stored copy.
        Dim colIndexes As New ListView.SelectedIndexCollection(p_lvwListView)

        ' The loop runs once for each index that was selected when it started, and reads each
        ' index at position Count minus the loop counter.
        For intLoop = colIndexes.Count To 1 Step -1
            p_lvwListView.Items.RemoveAt(colIndexes(colIndexes.Count - intLoop))
        Next
    End Sub

    ''' <summary>
    ''' Empties lvwFiles completely and rebuilds it as an ascending-sorted details view with a
    ''' single File column.
    ''' </summary>
    Private Sub ResetListView(ByVal p_lvwListView As ListView)
        lvwFiles.Clear()
        lvwFiles.View = View.Details
        lvwFiles.GridLines = False
        lvwFiles.Sorting = SortOrder.Ascending

        ' The header text "File" is the marker that tabGeneralSelection_SelectedIndexChanged
        ' checks to tell whether the list has been rebuilt with other columns.
        lvwFiles.Columns.Add("File", -2, HorizontalAlignment.Left)
        ResizeListView(p_lvwListView)
    End Sub

    ''' <summary>
    ''' Rebuilds the list so that it shows only the paths kept in the Tags, dropping any extra
    ''' columns and subitems.
    ''' </summary>
    Private Sub ReInitListView(ByVal p_lvwListView As ListView)
        Dim objFile As Object

        ' The paths are copied out of the Tags into MyAppl.colFiles first, because ResetListView
        ' clears every item and its Tag.
        MyAppl.colFiles = AddFilesToCollection(p_lvwListView)
        ResetListView(p_lvwListView)

        ' The items are re-added from the saved collection in its stored order. Because Sorting is
        ' set to Ascending, they are then displayed in path order.
        For Each objFile In MyAppl.colFiles
            AddToFileList(DirectCast(objFile, FileInformation).OriginalFileName, p_lvwListView)
        Next

    End Sub

#End Region

    ''' <summary>
    ''' All of the option handlers from here down only re-run UpdateExample, so the preview label
    ''' follows every edit straight away.
    ''' </summary>
    Private Sub SubDirsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numSubdirLevels.ValueChanged
        UpdateExample()
    End Sub

    Private Sub txtSubdirSeparator_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubdirSeparator.TextChanged
        UpdateExample()
    End Sub

    ''' <summary>
    ''' As with the list, the textbox accepts only file-drop data.
    ''' </summary>
    Private Sub txtBasedirDir_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtBasedirDir.DragEnter
        If e.Data.GetData(DataFormats.FileDrop, False) IsNot Nothing Then
            e.Effect = DragDropEffects.Link
        End If
    End Sub

    Private Sub txtBasedirDir_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtBasedirDir.DragDrop
        Dim arrFiles() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        ' Only the first dropped path is used. Setting Text raises txtBaseDir_TextChanged, which
        ' runs UpdateExample, and the explicit call below runs it a second time.
        txtBasedirDir.Text = arrFiles(0)
        UpdateExample()
    End Sub

    ''' <summary>
    ''' Sets the base directory to the first item's folder when the first path does not already
    ''' contain the current base-directory text.
    ''' </summary>
    Private Sub FixBaseDir()
        Dim strFileName As String
        ' An empty list leaves the base directory unchanged.
        If lvwFiles.Items.Count = 0 Then
            Exit Sub
        End If
        strFileName = lvwFiles.Items(0).SubItems(0).Text

        ' The InStr check ignores case. An empty base-dir box counts as contained, because InStr
        ' returns 1 for an empty search string, so an empty box is not filled in here.
        If InStr(strFileName, txtBasedirDir.Text, CompareMethod.Text) = 0 Then
            ' The folder comes from ExtractPath. Assigning it raises txtBaseDir_TextChanged, which
            ' refreshes the preview.
            txtBasedirDir.Text = ExtractPath(lvwFiles.Items(0).SubItems(0).Text)
        End If
    End Sub

    Private Sub rbtCapitalEveryWord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtCapitalEveryWord.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub chkExtendMinus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExtendMinus.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub chkUnderScoreToSpace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnderScoreToSpace.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub chkRenamingCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRenamingCase.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub tabctrlDirsToFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabctrlDirsToFiles.SelectedIndexChanged
        UpdateExample()
    End Sub

    Private Sub chkLowercaseExtension_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLowercaseExtension.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub txtBaseDir_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBasedirDir.TextChanged
        UpdateExample()
    End Sub

    Private Sub txtBasedirSeparator_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBasedirSeparator.TextChanged
        UpdateExample()
    End Sub

    Private Sub numCreateDirLevels_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numCreateDirLevels.ValueChanged
        UpdateExample()
    End Sub

    Private Sub txtCreateDirSeparator_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCreateDirSeparator.TextChanged
        UpdateExample()
    End Sub

    Private Sub chkCreateDirRemoveDirFromFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreateDirRemoveDirFromFile.CheckedChanged
        UpdateExample()
    End Sub

#Region "Advanced Tab changes"
    ''' <summary>
    ''' The Advanced-tab settings feed into Ren.NewFileFromFileAdvanced inside UpdateExample, so
    ''' every change to them rebuilds that preview.
    ''' </summary>
    Private Sub chkAdvancedTwoTexts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvancedTwoTexts.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub txtAdvancedFirstText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdvancedFirstText.TextChanged
        UpdateExample()
    End Sub

    Private Sub txtAdvancedSecondText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdvancedSecondText.TextChanged
        UpdateExample()
    End Sub

    Private Sub txtAdvancedTwoTextsResult_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdvancedTwoTextsResult.TextChanged
        UpdateExample()
    End Sub

    Private Sub chkAdvancedReplaceText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvancedReplaceText.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub txtAdvancedFromText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdvancedFromText.TextChanged
        UpdateExample()
    End Sub

    Private Sub txtAdvancedToText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdvancedToText.TextChanged
        UpdateExample()
    End Sub

    Private Sub chkAdvancedOnlyNthInstance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvancedOnlyNthInstance.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub numAdvancedNthInstance_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAdvancedNthInstance.ValueChanged
        UpdateExample()
    End Sub

    Private Sub chkAdvancedDeleteText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvancedDeleteText.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub numAdvancedDeleteFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAdvancedDeleteFrom.ValueChanged
        UpdateExample()
    End Sub

    Private Sub numAdvancedDeleteLength_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAdvancedDeleteLength.ValueChanged
        UpdateExample()
    End Sub

    Private Sub chkAdvancedInsertText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvancedInsertText.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub numAdvancedInsertPos_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAdvancedInsertPos.ValueChanged
        UpdateExample()
    End Sub

    Private Sub txtAdvancedInsertText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdvancedInsertText.TextChanged
        UpdateExample()
    End Sub

#End Region

    Private Sub chkRenameForceToMP3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRenameForceToMP3.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub rbtRenameRemixToBrackets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtRenameRemixToBrackets.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub rbtRenameRemixToParanthesis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtRenameRemixToParanthesis.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub chkID3IgnoreExistingID3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkID3IgnoreExistingID3.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub chkRenameUseID3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRenameUseID3.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub chkAdvancedMoveCopyAndNotMove_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvancedMoveCopyAndNotMove.CheckStateChanged
        UpdateExample()
    End Sub

    Private Sub chkAdvancedMoveText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvancedMoveText.CheckedChanged
        UpdateExample()
    End Sub

    Private Sub numAdvancedMoveDestinationPos_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAdvancedMoveDestinationPos.ValueChanged
        UpdateExample()
    End Sub

    Private Sub numAdvancedMoveLengthPos_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAdvancedMoveLengthPos.ValueChanged
        UpdateExample()
    End Sub

    Private Sub numAdvancedMoveStartPos_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAdvancedMoveStartPos.ValueChanged
        UpdateExample()
    End Sub

    Private Sub lvwFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwFiles.SelectedIndexChanged
        ' The visibility check suppresses the refresh while SelectAllFilesInListView,
        ' ResizeListView or InitProgressBar have the list hidden.
        If lvwFiles.Visible Then
            UpdateExample()
        End If
    End Sub

    Private Sub tabGeneralSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabGeneralSelection.SelectedIndexChanged
        Try
            ' The first header differs from "File" only after columns have been inserted in front
            ' of it, for example with AddColumn and p_blnLast False. In that case the list is
            ' rebuilt from the Tags before the preview is shown.
            If lvwFiles.Columns(0).Text <> "File" Then
                'User possibly wants to change
                ReInitListView(lvwFiles)
            End If
            UpdateExample()

        Catch ex As Exception
            Dim strMsg As String = String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the preview label of the visible tab, using the current option settings and one
    ''' path from the list.
    ''' </summary>
    Private Sub UpdateExample()
        ' Nothing happens until the Ren object exists, so change events that fire before then are
        ' ignored.
        If Ren Is Nothing Then
            Exit Sub
        End If

        Dim blnHasID3 As Boolean
        Dim tagID3 As ID3v2.ID3v2Tag
        Dim objID3Detection As ID3Detection
        Dim intChangeCase As Integer
        Dim intOnlyNthInstance As Integer
        Dim intChangeRemixes As Integer
        Dim intUseRenamingRules As Integer
        Dim sbExample As System.Text.StringBuilder
        Dim strNewFileName As String
        Dim strBaseDir As String
        Dim strPreFileName As String
        Dim id3 As ID3v2

        Try

            ' When the menu option is unchecked the labels keep their last text and no renaming
            ' call is made.
            If mnuToolsUseExample.Checked Then

                ' Each option group is converted to its Renaming enum value and stored in an
                ' Integer. Every tab's call receives these same case and rule values.
                If chkChangeCase.Checked Then
                    If rbtCapitalEveryWord.Checked Then
                        intChangeCase = Renaming.CapitalizeNameMode.EveryWord
                    Else
                        intChangeCase = Renaming.CapitalizeNameMode.FirstWordOnly
                    End If
                Else
                    intChangeCase = Renaming.CapitalizeNameMode.NoChange
                End If

                ' When rules are used, they are reloaded from storage on every refresh, so editing
                ' the rules while the form is open changes the next preview. This costs one reload
                ' for each keystroke or click.
                If chkUseRenamingRules.Checked Then
                    If chkRenamingCase.Checked Then
                        intUseRenamingRules = Renaming.CaseMode.IgnoreCase
                    Else
                        intUseRenamingRules = Renaming.CaseMode.RespectCase
                    End If
                    'reload the rules here just in case we are playing with the file
                    'that we will need within the tool,
                    Ren.ReloadRenamingRules()
                Else
                    intUseRenamingRules = Renaming.CaseMode.NoChange
                End If

                sbExample = New StringBuilder
                'Select the appropriate Tab
                Select Case tabGeneralSelection.SelectedTab.Text
                    ' The tabs are matched by their captions, so two tabs with the same caption
                    ' would always take the first matching Case.
                    Case tabDirToFile.Text
                        Select Case tabctrlDirsToFiles.SelectedTab.Text
                            ' The base-directory preview needs both a path and a base directory.
                            ' When either one is missing or fails, the sample pair is used.
                            Case TabBaseDir.Text
                                'Use base dir
                                Try
                                    ' An empty base-dir box makes the code leave the Try at once
                                    ' with the sample base directory and sample path. Exit Try
                                    ' skips the list lookup altogether.
                                    If String.IsNullOrEmpty(txtBasedirDir.Text) Then
                                        strBaseDir = "C:\My Music"
                                        strPreFileName = "C:\My Music\Roxette\look_sharp_(1990)\10-the look.mp3"
                                        Exit Try
                                    End If
                                    strPreFileName = GetOriginalFileName()
                                    ' CheckPathEnding is applied to the typed base directory
                                    ' before it is passed to NewFileUsingBaseDir.
                                    strBaseDir = CheckPathEnding(txtBasedirDir.Text)
                                Catch ex As Exception
                                    strBaseDir = "C:\My Music"
                                    strPreFileName = "C:\My Music\Roxette\look_sharp_(1990)\10-the look.mp3"
                                End Try
                                ' The underscore, dash, case, extension and rule settings are
                                ' passed the same way in every tab. Only the leading arguments
                                ' vary.
                                strNewFileName = Ren.NewFileUsingBaseDir(strPreFileName, strBaseDir, txtBasedirSeparator.Text, chkUnderScoreToSpace.Checked, _
                                                                                              chkExtendMinus.Checked, intChangeCase, chkLowercaseExtension.Checked, intUseRenamingRules)
                                sbExample.Append("Example: (Base Directory is " & strBaseDir & "")
                                sbExample.Append(vbNewLine)
                                sbExample.Append(strPreFileName)
                                sbExample.Append(vbNewLine)
                                sbExample.Append("Will become")
                                sbExample.Append(vbNewLine)
                                sbExample.Append(strNewFileName)
                                ' A Label treats "&" as a mnemonic prefix, so each ampersand is
                                ' doubled to show it literally. For example, "Rock & Roll" is
                                ' shown unchanged instead of underlining a letter.
                                lblBasedirExample.Text = sbExample.ToString.Replace("&", "&&")
                            Case tabSubDirLevels.Text
                                Try
                                    ' On an empty list, GetOriginalFileName throws, and the catch
                                    ' falls back to the sample path.
                                    strPreFileName = GetOriginalFileName()
                                Catch ex As Exception
                                    strPreFileName = "C:\My Music\Roxette\look_sharp_(1990)\10-the look.mp3"
                                End Try

                                ' The NumericUpDown value is a Decimal, and Convert.ToInt32 rounds
                                ' it. Whole-number settings pass through unchanged.
                                strNewFileName = Ren.NewFileUsingSubDir(strPreFileName, Convert.ToInt32(numSubdirLevels.Value), txtSubdirSeparator.Text, chkUnderScoreToSpace.Checked, _
                                                                                      chkExtendMinus.Checked, intChangeCase, chkLowercaseExtension.Checked, intUseRenamingRules)
                                sbExample.Append("Example:")
                                sbExample.Append(vbNewLine)
                                sbExample.Append(strPreFileName)
                                sbExample.Append(vbNewLine)
                                sbExample.Append("Will become")
                                sbExample.Append(vbNewLine)
                                sbExample.Append(strNewFileName)
                                lblSubdirExample.Text = sbExample.ToString.Replace("&", "&&")
                        End Select

                    ' This tab does its own lookup and uses a different sample path from the
                    ' sub-directory tabs. The order is the same as GetOriginalFileName: the empty
                    ' list first, then the first selected item, then the first item.
                    Case tabFileToDir.Text
                        Try
                            ' Same choice as GetOriginalFileName; an empty list gives the sample
                            ' path.
                            If lvwFiles.Items.Count = 0 Then
                                strPreFileName = "C:\My Music\Full Albums\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3"
                            ElseIf lvwFiles.SelectedItems.Count > 0 Then
                                strPreFileName = CStr(lvwFiles.SelectedItems(0).Tag)
                            Else
                                strPreFileName = CStr(lvwFiles.Items(0).Tag)
                            End If
                        Catch ex As Exception
                            strPreFileName = "C:\My Music\Full Albums\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3"
                        End Try
                        ' The returned value is a new directory-based path, but it is shown in the
                        ' same "Will become" layout as the other tabs.
                        strNewFileName = Ren.NewDirUsingSubDir(strPreFileName, Convert.ToInt32(numCreateDirLevels.Value), txtCreateDirSeparator.Text, chkCreateDirRemoveDirFromFile.Checked, chkUnderScoreToSpace.Checked, _
                                                               chkExtendMinus.Checked, intChangeCase, chkLowercaseExtension.Checked, intUseRenamingRules)
                        sbExample.Append("Example:")
                        sbExample.Append(vbNewLine)
                        sbExample.Append(strPreFileName)
                        sbExample.Append(vbNewLine)
                        sbExample.Append("Will become")
                        sbExample.Append(vbNewLine)
                        sbExample.Append(strNewFileName)
                        lblCreateDirExample.Text = sbExample.ToString.Replace("&", "&&")
                    Case tabAdvanced.Text
                        Try
                            strPreFileName = GetOriginalFileName()
                        Catch ex As Exception
                            strPreFileName = "C:\My Music\Full Albums\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3"
                        End Try

                        ' With the checkbox cleared, 0 is passed as the instance number.
                        If chkAdvancedOnlyNthInstance.Checked Then
                            intOnlyNthInstance = Convert.ToInt32(numAdvancedNthInstance.Value)
                        Else
                            intOnlyNthInstance = 0
                        End If

                        ' Each Advanced operation is passed with its own enabled flag and its
                        ' numeric positions, converted from the NumericUpDown decimals.
                        strNewFileName = Ren.NewFileFromFileAdvanced(strPreFileName, chkUnderScoreToSpace.Checked, chkExtendMinus.Checked, intChangeCase, _
                                                               chkLowercaseExtension.Checked, intUseRenamingRules, chkAdvancedTwoTexts.Checked, _
                                                               txtAdvancedFirstText.Text, txtAdvancedSecondText.Text, txtAdvancedTwoTextsResult.Text, _
                                                               chkAdvancedReplaceText.Checked, txtAdvancedFromText.Text, txtAdvancedToText.Text, intOnlyNthInstance, _
                                                               chkAdvancedDeleteText.Checked, Convert.ToInt32(numAdvancedDeleteFrom.Value), Convert.ToInt32(numAdvancedDeleteLength.Value), _
                                                               chkAdvancedInsertText.Checked, Convert.ToInt32(numAdvancedInsertPos.Value), txtAdvancedInsertText.Text, _
                                                               chkAdvancedMoveText.Checked, Convert.ToInt32(numAdvancedMoveStartPos.Value), Convert.ToInt32(numAdvancedMoveLengthPos.Value), Convert.ToInt32(numAdvancedMoveDestinationPos.Value), _
                                                               chkAdvancedMoveCopyAndNotMove.Checked)

                        sbExample.Append("Example:")
                        sbExample.Append(vbNewLine)
                        sbExample.Append(strPreFileName)
                        sbExample.Append(vbNewLine)
                        sbExample.Append("Will become")
                        sbExample.Append(vbNewLine)
                        sbExample.Append(strNewFileName)
                        lblAdvancedExample.Text = sbExample.ToString.Replace("&", "&&")

                    Case tabRename.Text
                        Try
                            strPreFileName = GetOriginalFileName()
                        Catch ex As Exception
                            strPreFileName = "C:\My Music\Full Albums\Roxette-look_sharp_(1990)-13 Look sharp (HeadDrum mix).mepg3"
                        End Try

                        ' Remix handling becomes one of three enum values, and NoChange is used
                        ' when the checkbox is cleared.
                        If chkRenameChangeRemixes.Checked Then
                            If rbtRenameRemixToBrackets.Checked Then
                                intChangeRemixes = Renaming.RenameRemixMode.ToBrackets
                            Else
                                intChangeRemixes = Renaming.RenameRemixMode.ToParentheses
                            End If
                        Else
                            intChangeRemixes = Renaming.RenameRemixMode.NoChange
                        End If

                        Dim strPattern As String
                        ' Without MyAppl, an empty pattern is passed on to NewFileFromFile.
                        If MyAppl IsNot Nothing Then
                            strPattern = MyAppl.ID3ToFileNameFormat
                        Else
                            strPattern = String.Empty
                        End If
                        strNewFileName = Ren.NewFileFromFile(strPreFileName, chkUnderScoreToSpace.Checked, chkExtendMinus.Checked, intChangeCase, _
                                                              chkLowercaseExtension.Checked, chkRenameForceToMP3.Checked, intUseRenamingRules, intChangeRemixes, chkRenameUseID3.Checked, strPattern)

                        sbExample.Append("Example:")
                        sbExample.Append(vbNewLine)
                        sbExample.Append(strPreFileName)
                        sbExample.Append(vbNewLine)
                        sbExample.Append("Will become")
                        sbExample.Append(vbNewLine)
                        sbExample.Append(strNewFileName)
                        lblRenameExample.Text = sbExample.ToString.Replace("&", "&&")

                    Case tabID3.Text
                        Try
                            strPreFileName = GetOriginalFileName()
                        Catch ex As Exception
                            strPreFileName = "C:\My Music\Full Albums\Roxette - Look sharp (1990) - 13 - Look sharp (HeadDrum mix).mp3"
                        End Try

                        ' This tab shows tag fields instead of a new file name. The file name is
                        ' normalised first, and the tag is then built from the cleaned name.
                        objID3Detection = New ID3Detection(MyAppl)
                        id3 = New ID3v2

                        ' " - " is passed as the separator, so the cleaned name has a fixed layout
                        ' for GenerateID3TagFromFileName to read.
                        strNewFileName = Ren.ChangeNameGlobal(strPreFileName, chkUnderScoreToSpace.Checked, chkExtendMinus.Checked, intChangeCase, _
                                                      chkLowercaseExtension.Checked, intUseRenamingRules, " - ")

                        tagID3 = objID3Detection.GenerateID3TagFromFileName(strNewFileName)

                        'update tag in case it exists already
                        blnHasID3 = id3.ID3TagExists(strPreFileName)
                        ' A tag already in the file is merged in through GetUpdatedID3, unless the
                        ' user chose to ignore existing tags. When the file has no tag, the tag
                        ' built from the name is shown as it is.
                        If blnHasID3 And chkID3IgnoreExistingID3.Checked = False Then
                            tagID3 = id3.GetUpdatedID3(strPreFileName, tagID3)
                        End If

                        ' The field order here is the label's own layout and differs from the
                        ' subitem order in AddID3InfoToListview.
                        sbExample.Append("Example:" & vbNewLine)
                        sbExample.Append("<Artist>: " & tagID3.ID3v2Artist & vbNewLine)
                        sbExample.Append("<Album>: " & tagID3.ID3v2Album & vbNewLine)
                        sbExample.Append("<Track>: " & tagID3.ID3v2Track & vbNewLine)
                        sbExample.Append("<Title>: " & tagID3.ID3v2Title & vbNewLine)
                        sbExample.Append("<Year>: " & tagID3.ID3v2Year & vbNewLine)
                        sbExample.Append("<URL>: " & tagID3.ID3v2Url & vbNewLine)
                        sbExample.Append("<OriginalArtist>: " & tagID3.ID3v2OriginalArtist & vbNewLine)
                        sbExample.Append("<EncodedBy>: " & tagID3.ID3v2EncodedBy & vbNewLine)
                        sbExample.Append("<Copyright>: " & tagID3.ID3v2Copyright & vbNewLine)
                        sbExample.Append("<Composer>: " & tagID3.ID3v2Composer & vbNewLine)
                        sbExample.Append("<Comment>: " & tagID3.ID3v2Comment & vbNewLine)
                        ' Ampersands in tag values are doubled for the same Label mnemonic reason
                        ' as in the other tabs.
                        lblID3Example.Text = sbExample.ToString.Replace("&", "&&")

                End Select
            End If
        Catch ex As Exception
            Dim strMsg As String = String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the path whose conversion is previewed. An empty list throws, and the callers
    ''' then preview their sample path.
    ''' </summary>
    Private Function GetOriginalFileName() As String
        ' With several items selected, SelectedItems(0) is previewed, which is the selected item
        ' with the lowest index.
        If lvwFiles.SelectedItems.Count > 0 Then
            Return CStr(lvwFiles.SelectedItems(0).Tag)
        Else
            Return CStr(lvwFiles.Items(0).Tag)
        End If
    End Function

    ''' <summary>
    ''' Adds the picked files, keeping only rooted paths. Unlike a drop, this handler does not call
    ''' FixBaseDir or UpdateExample itself.
    ''' </summary>
    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim selFiles As ElraVan.Common.NSCommonControls
            Dim strFileName As String

            selFiles = New ElraVan.Common.NSCommonControls
            Dim strFiles() As String = selFiles.OpenFiles()
            For Each strFileName In strFiles
                'Only add full paths
                If Path.IsPathRooted(strFileName) Then
                    ' A relative name is skipped because every later step treats the Tag as a full
                    ' path.
                    AddToFileList(strFileName, lvwFiles)
                End If
            Next
            ResizeListView(lvwFiles)
        Catch ex As Exception
            Dim strMsg As String = String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message)
            MsgBox(strMsg)
        Finally
            ' The Finally block restores the cursor whether the add finished or failed.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAddFolders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFolders.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim intLoop As Integer

            Dim selFolder As ElraVan.Common.NSCommonControls

            selFolder = New ElraVan.Common.NSCommonControls
            ' The chosen folder goes through GetAllFileNames, and the values of the sorted list
            ' are added in key order, as with a drop.
            Dim hshAllDirFiles As SortedList(Of String, String) = GetAllFileNames(selFolder.OpenFolder)
            For intLoop = 0 To hshAllDirFiles.Count - 1
                AddToFileList(hshAllDirFiles.Values(intLoop), lvwFiles)
            Next
            ResizeListView(lvwFiles)
        Catch ex As Exception
            Dim strMsg As String = String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message)
            ' As in cmdAddFiles_Click, a failure here is shown to the user.
            MsgBox(strMsg)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Moves a file to its new name, first creating the target directory tree so that File.Move has
    ''' a folder to write into.
    ''' </summary>
    Private Sub RenameFile(ByVal strOldFileName As String, ByVal strNewFileName As String)
        Try
            FU.CreateTree(ExtractPath(strNewFileName))
            ' File.Move throws when the destination file already exists or the source is missing,
            ' and that error is shown in the message box.
            File.Move(strOldFileName, strNewFileName)
        Catch ex As Exception
            MsgBox("Unable to create file " & strNewFileName & vbNewLine & "Error: " & ex.Message)
            ' After the message, a new generic exception is thrown so the caller sees the failure,
            ' but without the original exception attached.
            Throw New Exception("Error:-789")
        End Try
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Records the new name for item number intCurrentFile, which is 1-based and so is reduced by 1
    ''' for the Items index. That same number is used as the progress value.
    ''' </summary>
    Private Sub AddNewFileNameToListview(ByVal strNewFileName As String, ByVal intCurrentFile As Integer, ByVal p_blnLast As Boolean, ByVal p_blnPreview As Boolean)
        Dim subNewFileName As New System.Windows.Forms.ListViewItem.ListViewSubItem
        subNewFileName.Text = strNewFileName
        lvwFiles.BeginUpdate()
        If p_blnLast Then
            ' Appending keeps the original text first. Inserting at 0 puts the new name in the
            ' first column and moves the old text one column to the right, to match AddColumn with
            ' p_blnLast False.
            lvwFiles.Items(intCurrentFile - 1).SubItems.Add(subNewFileName)
        Else
            lvwFiles.Items(intCurrentFile - 1).SubItems.Insert(0, subNewFileName)
        End If
        ' In preview mode the Tag still holds the old path, so RemoveListviewColumns and later
        ' runs start from the original. After a real rename the Tag follows the new file.
        If Not p_blnPreview Then
            lvwFiles.Items(intCurrentFile - 1).Tag = strNewFileName
        End If
        lvwFiles.EndUpdate()
        ' Setting a progress value above Maximum throws, so InitProgressBar must have been given
        ' at least the item count.
        prbMainProgressBar.Value = intCurrentFile
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Appends eleven tag fields as subitems of item number intCurrentFile, which is 1-based. They
    ''' must line up with columns that the caller added in this same order.
    ''' </summary>
    Private Sub AddID3InfoToListview(ByVal id3Tag As ID3v2.ID3v2Tag, ByVal intCurrentFile As Integer)
        lvwFiles.BeginUpdate()
        ' All the subitems are appended after the existing ones, so any earlier subitems stay to
        ' the left of the tag fields.
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2Artist)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2Album)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2Title)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2Track)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2Year)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2Comment)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2Composer)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2Copyright)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2EncodedBy)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2OriginalArtist)
        lvwFiles.Items(intCurrentFile - 1).SubItems.Add(id3Tag.ID3v2Url)
        lvwFiles.EndUpdate()
        prbMainProgressBar.Value = intCurrentFile
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds a new collection with one FileInformation for each list item, in list order.
    ''' ReInitListView relies on this to survive the reset.
    ''' </summary>
    Public Function AddFilesToCollection(ByVal p_lvwListView As ListView) As Collection
        Dim objCollection As New Collection()
        Dim objTempFile As FileInformation
        Dim lviTemp As ListViewItem

        For Each lviTemp In p_lvwListView.Items
            objTempFile = New FileInformation
            ' OriginalFileName comes from the Tag, so a renamed item contributes its new path, not
            ' its displayed text.
            objTempFile.OriginalFileName = CStr(lviTemp.Tag)
            ' No key or position is given, so the items are stored in order and duplicate paths
            ' are all kept.
            objCollection.Add(objTempFile, Nothing, Nothing, Nothing)
        Next

        Return objCollection

    End Function

    ''' <summary>
    ''' Prepares a run over intMax items, with 0 as Minimum. AddNewFileNameToListview and
    ''' AddID3InfoToListview then set the value to each item number from 1 to intMax.
    ''' </summary>
    Private Sub InitProgressBar(ByVal intMax As Integer)
        Me.Cursor = Cursors.WaitCursor
        ' Hiding the list speeds up the subitem updates and, through the visibility check in
        ' lvwFiles_SelectedIndexChanged, stops preview refreshes during the run.
        lvwFiles.Visible = False
        prbMainProgressBar.Minimum = 0
        prbMainProgressBar.Maximum = intMax
        prbMainProgressBar.Visible = True
        ' DoEvents lets the wait cursor and the progress bar appear before the caller's loop takes
        ' over the UI thread.
        Application.DoEvents()
    End Sub

End Class
