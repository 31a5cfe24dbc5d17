' Restores the form's options when it loads and writes them back when it closes, using the Visual
' Basic GetSetting/SaveSetting store under the application's product name, grouped by section
' (Global, BaseDir, SubDir, CreateDir, ID3, Renaming, Advanced, Compressed, ID3Detection). Each
' checkbox state is stored as the text "True"/"False" and each number as text, so the load side's
' CBool and CInt can read back exactly what the save side wrote. The file also wires the
' update-check menu items and a one-time background update check on first activation. Each
' Preview/Rename button pair calls one worker with a preview flag or mode, and option checkboxes
' enable their dependent radio buttons and refresh the example.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Text
Imports System.Threading
Imports System.Reflection

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the helper objects the renaming code works with and clears the file list; Ren is
    ''' constructed from the shared MyAppl instance, so it sees the same settings object that
    ''' GetAllSettingsSinceLastTime fills in.
    ''' </summary>
    Private Sub InitMyself()
        FU = New ElraVan.Common.FileUtilities


        Ren = New Renaming(MyAppl)

        ResetListView(lvwFiles)

    End Sub

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' MONTHLY CHECK FOR A NEW VERSION OF THIS PROGRAM:
        Try
            Dim objVersionCheck As New ElraVan.Common.VersionCheck
            ' The menu tick mirrors the stored monthly-check preference, so the toggle handler
            ' below starts from the persisted state.
            mnuToolsCheckForUpdatesEveryMonth.Checked = objVersionCheck.GetMonthlyVersionCheck(False)

            ' An exception thrown while restoring settings, such as CBool or CInt on a malformed
            ' stored value, jumps to the Catch, so the remaining settings keep their designer
            ' values and the window title is not set.
            GetAllSettingsSinceLastTime()

            ' The window title is the executing assembly's simple name, with no version or path.
            Me.Text = Assembly.GetExecutingAssembly.GetName.Name
        Catch ex As Exception
            ' Builds a message such as "ElraVan.MP3Rename.frmMain.frmMain_Load: <error text>"
            ' so the failing method is named in the box.
            Dim ErrMsg As String = String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message)
            MsgBox(ErrMsg)
        End Try

    End Sub

    Private Sub frmMain_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Runs on every close path, including mnuFileExit_Click; no Try surrounds it, so a failure
        ' while saving propagates out of the Closing event.
        SaveAllUserSettings()
    End Sub

    Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
        Me.MyAppl.ShowAboutBox()
    End Sub


    ''' <summary>
    ''' Runs the check synchronously on the UI thread, which is why the wait cursor is shown;
    ''' Finally restores the cursor even if the check throws.
    ''' </summary>
    Private Sub mnuToolsCheckForUpdatesNow_Click(sender As Object, e As EventArgs) Handles mnuToolsCheckForUpdatesNow.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            'CHECK FOR A NEW VERSION OF THIS PROGRAM:
            Dim objVersionCheck As New ElraVan.Common.VersionCheck
            objVersionCheck.CheckNewVersion()
        Catch ex As Exception
            Dim ErrMsg As String = String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message)
            MsgBox(ErrMsg)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuToolsCheckForUpdatesEveryMonth_Click(sender As Object, e As EventArgs) Handles mnuToolsCheckForUpdatesEveryMonth.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The tick is flipped before saving, so the stored value is the new state the user
            ' just chose; the same value is read back at the next load.
            mnuToolsCheckForUpdatesEveryMonth.Checked = Not mnuToolsCheckForUpdatesEveryMonth.Checked
            Dim objVersionCheck As New ElraVan.Common.VersionCheck
            objVersionCheck.SetMonthlyVersionCheck(mnuToolsCheckForUpdatesEveryMonth.Checked)
        Catch ex As Exception
            Dim ErrMsg As String = String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message)
            MsgBox(ErrMsg)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmMain_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the window regains focus; the ActivatedBefore flag restricts
        ' the scheduled check to the first activation of this form.
        If ActivatedBefore = False Then
            'LETS ASK FOR THE ONE AND ONLY TIME, IF THIS PROGRAM HAS THE LAST VERSION:
            ActivatedBefore = True
            Try
                Cursor.Current = Cursors.WaitCursor
                ' DoEvents lets the wait cursor appear before the check thread starts.
                System.Windows.Forms.Application.DoEvents()
                Dim objVersionCheck As New ElraVan.Common.VersionCheck
                ' The check runs on its own thread so the form stays responsive while it works.
                Dim Thread1 As System.Threading.Thread = New Thread(AddressOf objVersionCheck.ScheduleCheckNewVersion)
                ' As a background thread it does not keep the process alive after the main form
                ' closes.
                Thread1.IsBackground = True
                Thread1.Start()
            Finally
                ' Thread.Start returns at once, so the wait cursor is only visible briefly, while
                ' the thread is being created and started.
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the text into the first status bar panel; callers can use it to report progress.
    ''' </summary>
    Public Sub UpdateStatusBar(ByVal strText As String)
        Try
            sbInfo.Panels.Item(0).Text = strText
        Catch ex As Exception
            Dim ErrMsg As String = String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message)
        Finally
            ' Refresh repaints the status bar immediately, so the new text shows even when the
            ' caller is busy in a loop on the UI thread; being in Finally, it also runs if setting
            ' the panel text failed.
            sbInfo.Refresh()
        End Try
    End Sub

    Private Sub GetAllSettingsSinceLastTime()
        ' Each GetSetting call takes a default that is used when no value has been stored yet, for
        ' example on first run; booleans are stored as "True"/"False" text and parsed back with
        ' CBool.
        chkLowercaseExtension.Checked = CBool(GetSetting(Application.ProductName, "Global", "chkLowercaseExtension", "False"))

        ' When a restored value differs from the checkbox's current state, assigning Checked
        ' raises the CheckedChanged handlers further down, so the enabled state of dependent
        ' controls follows the loaded settings.
        chkChangeCase.Checked = CBool(GetSetting(Application.ProductName, "Global", "chkChangeCase", "False"))
        rbtCapitalEveryWord.Checked = CBool(GetSetting(Application.ProductName, "Global", "rbtCapitalEveryWord", "True"))
        ' Only rbtCapitalEveryWord is persisted; its partner is always set to the opposite value
        ' here.
        rbtCapitalFirstOnly.Checked = Not rbtCapitalEveryWord.Checked
        chkExtendMinus.Checked = CBool(GetSetting(Application.ProductName, "Global", "chkExtendMinus", "False"))
        chkUnderScoreToSpace.Checked = CBool(GetSetting(Application.ProductName, "Global", "chkUnderScoreToSpace", "False"))
        chkUseRenamingRules.Checked = CBool(GetSetting(Application.ProductName, "Global", "chkUseRenamingRules", "False"))
        chkRenamingCase.Checked = CBool(GetSetting(Application.ProductName, "Global", "chkRenamingCase", "False"))

        txtBasedirDir.Text = GetSetting(Application.ProductName, "BaseDir", "txtBasedirDir", "")
        txtBasedirSeparator.Text = GetSetting(Application.ProductName, "BaseDir", "txtBasedirSeparator", " - ")

        ' Assigning NumericUpDown.Value throws ArgumentOutOfRangeException if the stored number is
        ' outside the control's Minimum/Maximum, which ends the restore through the Catch in
        ' frmMain_Load.
        numSubdirLevels.Value = CInt(GetSetting(Application.ProductName, "SubDir", "numSubdirLevels", "1"))
        txtSubdirSeparator.Text = GetSetting(Application.ProductName, "SubDir", "txtSubdirSeparator", " - ")

        txtCreateDirSeparator.Text = GetSetting(Application.ProductName, "CreateDir", "txtCreateDirSeparator", " - ")
        numCreateDirLevels.Value = CInt(GetSetting(Application.ProductName, "CreateDir", "numCreateDirLevels", "2"))
        chkCreateDirRemoveDirFromFile.Checked = CBool(GetSetting(Application.ProductName, "CreateDir", "chkCreateDirRemoveDirFromFile", "False"))

        chkID3IgnoreExistingID3.Checked = CBool(GetSetting(Application.ProductName, "ID3", "chkID3IgnoreExistingID3", "False"))

        chkRenameUseID3.Checked = CBool(GetSetting(Application.ProductName, "Renaming", "chkRenameUseID3", "False"))
        chkRenameForceToMP3.Checked = CBool(GetSetting(Application.ProductName, "Renaming", "chkRenameForceToMP3", "False"))
        chkRenameUnzip.Checked = CBool(GetSetting(Application.ProductName, "Renaming", "chkRenameUnzip", "False"))

        chkRenameChangeRemixes.Checked = CBool(GetSetting(Application.ProductName, "Renaming", "chkRenameChangeRemixes", "False"))
        ' Only the brackets option of this pair is stored and restored;
        ' rbtRenameRemixToParanthesis is not assigned here.
        rbtRenameRemixToBrackets.Checked = CBool(GetSetting(Application.ProductName, "Renaming", "rbtRenameRemixToBrackets", "True"))

        chkAdvancedTwoTexts.Checked = CBool(GetSetting(Application.ProductName, "Advanced", "chkAdvancedTwoTexts", "False"))
        txtAdvancedFirstText.Text = GetSetting(Application.ProductName, "Advanced", "txtAdvancedFirstText", "- Lo")
        txtAdvancedSecondText.Text = GetSetting(Application.ProductName, "Advanced", "txtAdvancedSecondText", "arp")
        txtAdvancedTwoTextsResult.Text = GetSetting(Application.ProductName, "Advanced", "txtAdvancedTwoTextsResult", "(Live at Wembley)")

        chkAdvancedReplaceText.Checked = CBool(GetSetting(Application.ProductName, "Advanced", "chkAdvancedReplaceText", "False"))
        txtAdvancedFromText.Text = GetSetting(Application.ProductName, "Advanced", "txtAdvancedFromText", "Look")
        txtAdvancedToText.Text = GetSetting(Application.ProductName, "Advanced", "txtAdvancedToText", "Looking")

        chkAdvancedOnlyNthInstance.Checked = CBool(GetSetting(Application.ProductName, "Advanced", "chkAdvancedOnlyNthInstance", "False"))
        numAdvancedNthInstance.Value = CInt(GetSetting(Application.ProductName, "Advanced", "numAdvancedNthInstance", "1"))

        chkAdvancedDeleteText.Checked = CBool(GetSetting(Application.ProductName, "Advanced", "chkAdvancedDeleteText", "False"))
        numAdvancedDeleteFrom.Value = CInt(GetSetting(Application.ProductName, "Advanced", "numAdvancedDeleteFrom", "0"))
        numAdvancedDeleteLength.Value = CInt(GetSetting(Application.ProductName, "Advanced", "numAdvancedDeleteLength", "15"))

        chkAdvancedInsertText.Checked = CBool(GetSetting(Application.ProductName, "Advanced", "chkAdvancedInsertText", "False"))
        numAdvancedInsertPos.Value = CInt(GetSetting(Application.ProductName, "Advanced", "numAdvancedInsertPos", "0"))
        txtAdvancedInsertText.Text = GetSetting(Application.ProductName, "Advanced", "txtAdvancedInsertText", "1a2b3c")

        chkAdvancedMoveCopyAndNotMove.Checked = CBool(GetSetting(Application.ProductName, "Advanced", "chkAdvancedMoveCopyAndNotMove", "False"))
        chkAdvancedMoveText.Checked = CBool(GetSetting(Application.ProductName, "Advanced", "chkAdvancedMoveText", "False"))
        numAdvancedMoveDestinationPos.Value = CInt(GetSetting(Application.ProductName, "Advanced", "numAdvancedMoveDestinationPos", "12"))
        numAdvancedMoveLengthPos.Value = CInt(GetSetting(Application.ProductName, "Advanced", "numAdvancedMoveLengthPos", "5"))
        numAdvancedMoveStartPos.Value = CInt(GetSetting(Application.ProductName, "Advanced", "numAdvancedMoveStartPos", "1"))

        ' These values live on MyAppl rather than on a control, so dialogs given MyAppl and
        ' SaveAllUserSettings work with the same object.
        MyAppl.ID3ToFileNameFormat = GetSetting(Application.ProductName, "ID3", "ID3ToFileNameFormat", "<Artist> - <Album> - <Track> - <Title>.mp3")

        ' Doubled quotes produce literal quote marks, so the default command keeps the program
        ' path, TheCompressedFile and MP3RenameTempDir each as one quoted argument even when they
        ' contain spaces.
        MyAppl.Uncompress.ZIP = GetSetting(Application.ProductName, "Compressed", "ZIP", _
             """C:\Program Files\WINZIP\winzip32.exe"" -e -o ""TheCompressedFile"" ""MP3RenameTempDir""")
        MyAppl.Uncompress.ACE = GetSetting(Application.ProductName, "Compressed", "ACE", _
            """C:\Program Files\WinAce\WinAce.exe"" e ""TheCompressedFile"" ""MP3RenameTempDir""")
        MyAppl.Uncompress.RAR = GetSetting(Application.ProductName, "Compressed", "RAR", _
            """C:\Program Files\WinRAR\WinRAR.exe"" E ""TheCompressedFile"" ""MP3RenameTempDir\""")

        ' The formats are stored as one semicolon-separated string and split into an array; the
        ' default yields nine patterns, and a semicolon cannot appear inside a single pattern
        ' because it would split it.
        MyAppl.ID3DetectionFormats = Split(GetSetting(Application.ProductName, "ID3Detection", "Formats", _
            "<Artist> - <Album> - <Track> - <Title>;<Artist> - <Album> <Track> - <Title>;<Artist> - <Track> - <Title>;(<Track>) <Artist> - <Title>;<Artist>\<Album>\<Track>. <Title>;<Artist>\<Album> (<Year>)\<Track> - <Title>;<Artist>\<Album>\<Track> - <Title>;<Artist> - <Album> - <Title>;<Artist> - <Title>"), ";")

    End Sub

    Private Sub SaveAllUserSettings()
        ' Mirrors GetAllSettingsSinceLastTime key for key; CStr of a Boolean gives "True" or
        ' "False", which CBool reads back at the next load.
        SaveSetting(Application.ProductName, "Global", "chkLowercaseExtension", CStr(chkLowercaseExtension.Checked))

        SaveSetting(Application.ProductName, "Global", "chkChangeCase", CStr(chkChangeCase.Checked))
        SaveSetting(Application.ProductName, "Global", "rbtCapitalEveryWord", CStr(rbtCapitalEveryWord.Checked))
        SaveSetting(Application.ProductName, "Global", "chkExtendMinus", CStr(chkExtendMinus.Checked))
        SaveSetting(Application.ProductName, "Global", "chkUnderScoreToSpace", CStr(chkUnderScoreToSpace.Checked))
        SaveSetting(Application.ProductName, "Global", "chkUseRenamingRules", CStr(chkUseRenamingRules.Checked))
        SaveSetting(Application.ProductName, "Global", "chkRenamingCase", CStr(chkRenamingCase.Checked))

        SaveSetting(Application.ProductName, "BaseDir", "txtBasedirDir", txtBasedirDir.Text)
        SaveSetting(Application.ProductName, "BaseDir", "txtBasedirSeparator", txtBasedirSeparator.Text)

        ' CStr of the NumericUpDown Decimal value gives text such as "2" that CInt parses on load.
        SaveSetting(Application.ProductName, "SubDir", "numSubdirLevels", CStr(numSubdirLevels.Value))
        SaveSetting(Application.ProductName, "SubDir", "txtSubdirSeparator", txtSubdirSeparator.Text)

        SaveSetting(Application.ProductName, "CreateDir", "txtCreateDirSeparator", txtCreateDirSeparator.Text)
        SaveSetting(Application.ProductName, "CreateDir", "numCreateDirLevels", CStr(numCreateDirLevels.Value))
        SaveSetting(Application.ProductName, "CreateDir", "chkCreateDirRemoveDirFromFile", CStr(chkCreateDirRemoveDirFromFile.Checked))

        SaveSetting(Application.ProductName, "ID3", "chkID3IgnoreExistingID3", CStr(chkID3IgnoreExistingID3.Checked))

        SaveSetting(Application.ProductName, "Renaming", "chkRenameUseID3", CStr(chkRenameUseID3.Checked))
        SaveSetting(Application.ProductName, "Renaming", "chkRenameForceToMP3", CStr(chkRenameForceToMP3.Checked))
        SaveSetting(Application.ProductName, "Renaming", "chkRenameUnzip", CStr(chkRenameUnzip.Checked))

        SaveSetting(Application.ProductName, "Renaming", "chkRenameChangeRemixes", CStr(chkRenameChangeRemixes.Checked))
        SaveSetting(Application.ProductName, "Renaming", "rbtRenameRemixToBrackets", CStr(rbtRenameRemixToBrackets.Checked))

        SaveSetting(Application.ProductName, "Advanced", "chkAdvancedTwoTexts", CStr(chkAdvancedTwoTexts.Checked))
        SaveSetting(Application.ProductName, "Advanced", "txtAdvancedFirstText", txtAdvancedFirstText.Text)
        SaveSetting(Application.ProductName, "Advanced", "txtAdvancedSecondText", txtAdvancedSecondText.Text)
        SaveSetting(Application.ProductName, "Advanced", "txtAdvancedTwoTextsResult", txtAdvancedTwoTextsResult.Text)

        SaveSetting(Application.ProductName, "Advanced", "chkAdvancedReplaceText", CStr(chkAdvancedReplaceText.Checked))
        SaveSetting(Application.ProductName, "Advanced", "txtAdvancedFromText", txtAdvancedFromText.Text)
        SaveSetting(Application.ProductName, "Advanced", "txtAdvancedToText", txtAdvancedToText.Text)

        SaveSetting(Application.ProductName, "Advanced", "chkAdvancedOnlyNthInstance", CStr(chkAdvancedOnlyNthInstance.Checked))
        SaveSetting(Application.ProductName, "Advanced", "numAdvancedNthInstance", CStr(numAdvancedNthInstance.Value))

        SaveSetting(Application.ProductName, "Advanced", "chkAdvancedDeleteText", CStr(chkAdvancedDeleteText.Checked))
        SaveSetting(Application.ProductName, "Advanced", "numAdvancedDeleteFrom", CStr(numAdvancedDeleteFrom.Value))
        SaveSetting(Application.ProductName, "Advanced", "numAdvancedDeleteLength", CStr(numAdvancedDeleteLength.Value))

        SaveSetting(Application.ProductName, "Advanced", "chkAdvancedInsertText", CStr(chkAdvancedInsertText.Checked))
        SaveSetting(Application.ProductName, "Advanced", "numAdvancedInsertPos", CStr(numAdvancedInsertPos.Value))
        SaveSetting(Application.ProductName, "Advanced", "txtAdvancedInsertText", txtAdvancedInsertText.Text)

        SaveSetting(Application.ProductName, "Advanced", "chkAdvancedMoveCopyAndNotMove", CStr(chkAdvancedMoveCopyAndNotMove.Checked))
        SaveSetting(Application.ProductName, "Advanced", "chkAdvancedMoveText", CStr(chkAdvancedMoveText.Checked))
        SaveSetting(Application.ProductName, "Advanced", "numAdvancedMoveDestinationPos", CStr(numAdvancedMoveDestinationPos.Value))
        SaveSetting(Application.ProductName, "Advanced", "numAdvancedMoveLengthPos", CStr(numAdvancedMoveLengthPos.Value))
        SaveSetting(Application.ProductName, "Advanced", "numAdvancedMoveStartPos", CStr(numAdvancedMoveStartPos.Value))

        SaveSetting(Application.ProductName, "ID3", "ID3ToFileNameFormat", MyAppl.ID3ToFileNameFormat)

        SaveSetting(Application.ProductName, "Compressed", "ZIP", MyAppl.Uncompress.ZIP)
        SaveSetting(Application.ProductName, "Compressed", "RAR", MyAppl.Uncompress.RAR)
        SaveSetting(Application.ProductName, "Compressed", "ACE", MyAppl.Uncompress.ACE)

        Dim DLCount As Integer
        Dim strID3DetectionFormat As New StringBuilder
        ' Rebuilds the semicolon-separated string that GetAllSettingsSinceLastTime splits; for the
        ' array {"A","B"} the loop produces "A;B;".
        For DLCount = 0 To MyAppl.ID3DetectionFormats.Length - 1
            strID3DetectionFormat.Append(MyAppl.ID3DetectionFormats(DLCount) & ";")
        Next
        ' Drops the trailing separator, turning "A;B;" into "A;B"; with an empty array the builder
        ' has length 0 and Remove(-1, 1) raises an exception, so at least one format is expected.
        strID3DetectionFormat.Remove(strID3DetectionFormat.Length - 1, 1)
        SaveSetting(Application.ProductName, "ID3Detection", "Formats", strID3DetectionFormat.ToString)

    End Sub

    ''' <summary>
    ''' The capitalisation style choices only apply when case changing is on, so they are enabled
    ''' only while chkChangeCase is checked.
    ''' </summary>
    Private Sub chkChangeCase_CheckedChanged(sender As Object, e As EventArgs) Handles chkChangeCase.CheckedChanged
        If chkChangeCase.Checked = True Then
            rbtCapitalEveryWord.Enabled = True
            rbtCapitalFirstOnly.Enabled = True
        Else
            rbtCapitalEveryWord.Enabled = False
            rbtCapitalFirstOnly.Enabled = False
        End If
        ' Refreshes the example so the preview reflects the new option right away.
        UpdateExample()
    End Sub

    ''' <summary>
    ''' chkRenamingCase only applies to the renaming rules, so it is enabled only while those rules
    ''' are on.
    ''' </summary>
    Private Sub chkUseRenamingRules_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseRenamingRules.CheckedChanged
        If chkUseRenamingRules.Checked = True Then
            chkRenamingCase.Enabled = True
        Else
            chkRenamingCase.Enabled = False
        End If
        UpdateExample()
    End Sub

    ''' <summary>
    ''' The parenthesis and bracket choices only apply when remix changing is on, so both are
    ''' enabled only while chkRenameChangeRemixes is checked.
    ''' </summary>
    Private Sub chkRenameChangeRemixes_CheckedChanged(sender As Object, e As EventArgs) Handles chkRenameChangeRemixes.CheckedChanged
        If chkRenameChangeRemixes.Checked = True Then
            rbtRenameRemixToParanthesis.Enabled = True
            rbtRenameRemixToBrackets.Enabled = True
        Else
            rbtRenameRemixToParanthesis.Enabled = False
            rbtRenameRemixToBrackets.Enabled = False
        End If
        UpdateExample()
    End Sub

    Private Sub cmdRenameChangeID3_Click(sender As Object, e As EventArgs) Handles cmdRenameChangeID3.Click
        ' The dialog gets the same MyAppl whose ID3ToFileNameFormat is saved on close; ShowDialog
        ' blocks until it closes, so the UpdateExample call below sees whatever it changed.
        Dim tmpForm = New frmID3ToFilename(MyAppl)
        tmpForm.ShowDialog()
        UpdateExample()
    End Sub

    Private Sub cmdRenameZip_Click(sender As Object, e As EventArgs) Handles cmdRenameZip.Click
        ' Opened with MyAppl, which holds the archive commands that SaveAllUserSettings writes
        ' under the Compressed section.
        Dim tmpForm = New frmCompressedFiles(MyAppl)
        tmpForm.ShowDialog()
    End Sub

    Private Sub cmdID3FileToID3_Click(sender As Object, e As EventArgs) Handles cmdID3FileToID3.Click
        Dim tmpForm = New frmFilenameToID3(MyAppl)
        tmpForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each tab's Rename and Preview buttons call the same worker; False performs the change, True
    ''' only previews it.
    ''' </summary>
    Private Sub cmdBasedirRename_Click(sender As Object, e As EventArgs) Handles cmdBasedirRename.Click
        CreateFileFromDir(False)
    End Sub

    Private Sub cmdBasedirPreview_Click(sender As Object, e As EventArgs) Handles cmdBasedirPreview.Click
        CreateFileFromDir(True)
    End Sub

    Private Sub cmdSubdirRename_Click(sender As Object, e As EventArgs) Handles cmdSubdirRename.Click
        CreateFileFromSubDirLevels(False)
    End Sub

    Private Sub cmdSubdirPreview_Click(sender As Object, e As EventArgs) Handles cmdSubdirPreview.Click
        CreateFileFromSubDirLevels(True)
    End Sub

    Private Sub cmdCreateDirRename_Click(sender As Object, e As EventArgs) Handles cmdCreateDirRename.Click
        CreateDirFromFile(False)
    End Sub

    Private Sub cmdCreateDirPreview_Click(sender As Object, e As EventArgs) Handles cmdCreateDirPreview.Click
        CreateDirFromFile(True)
    End Sub

    Private Sub cmdRenameRename_Click(sender As Object, e As EventArgs) Handles cmdRenameRename.Click
        SimpleRenameFile(False)
    End Sub

    Private Sub cmdRenamePreview_Click(sender As Object, e As EventArgs) Handles cmdRenamePreview.Click
        SimpleRenameFile(True)
    End Sub

    Private Sub cmdAdvancedRename_Click(sender As Object, e As EventArgs) Handles cmdAdvancedRename.Click
        AdvancedRenameFile(False)
    End Sub

    Private Sub cmdAdvancedPreview_Click(sender As Object, e As EventArgs) Handles cmdAdvancedPreview.Click
        AdvancedRenameFile(True)
    End Sub

    Private Sub cmdID3Preview_Click(sender As Object, e As EventArgs) Handles cmdID3Preview.Click
        ' The ID3 pair passes an ID3TagMode value instead of a Boolean flag, with Preview and
        ' Rename matching the two buttons.
        CreateID3TagFromFileName(ID3TagMode.Preview)
    End Sub

    Private Sub cmdID3Rename_Click(sender As Object, e As EventArgs) Handles cmdID3Rename.Click
        CreateID3TagFromFileName(ID3TagMode.Rename)
    End Sub


End Class
