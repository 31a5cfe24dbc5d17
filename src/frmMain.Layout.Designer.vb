Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvwFiles = New System.Windows.Forms.ListView
        Me.cnmLvwFilesMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilesDeleteSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilesClearList = New System.Windows.Forms.ToolStripMenuItem
        Me.rbtRenameRemixToParanthesis = New System.Windows.Forms.RadioButton
        Me.rbtRenameRemixToBrackets = New System.Windows.Forms.RadioButton
        Me.chkExtendMinus = New System.Windows.Forms.CheckBox
        Me.chkUnderScoreToSpace = New System.Windows.Forms.CheckBox
        Me.chkLowercaseExtension = New System.Windows.Forms.CheckBox
        Me.chkAdvancedTwoTexts = New System.Windows.Forms.CheckBox
        Me.chkAdvancedDeleteText = New System.Windows.Forms.CheckBox
        Me.chkAdvancedInsertText = New System.Windows.Forms.CheckBox
        Me.chkAdvancedReplaceText = New System.Windows.Forms.CheckBox
        Me.chkAdvancedOnlyNthInstance = New System.Windows.Forms.CheckBox
        Me.chkChangeCase = New System.Windows.Forms.CheckBox
        Me.chkAdvancedMoveCopyAndNotMove = New System.Windows.Forms.CheckBox
        Me.chkAdvancedMoveText = New System.Windows.Forms.CheckBox
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsUseExample = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsCheckForUpdatesNow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsCheckForUpdatesEveryMonth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.sbInfo = New System.Windows.Forms.StatusBar
        Me.Info = New System.Windows.Forms.StatusBarPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdAddFiles = New System.Windows.Forms.Button
        Me.tabGeneralSelection = New System.Windows.Forms.TabControl
        Me.tabRename = New System.Windows.Forms.TabPage
        Me.lblRenameExample = New System.Windows.Forms.Label
        Me.cmdRenamePreview = New System.Windows.Forms.Button
        Me.chkRenameForceToMP3 = New System.Windows.Forms.CheckBox
        Me.gbxRenameID3 = New System.Windows.Forms.GroupBox
        Me.cmdRenameChangeID3 = New System.Windows.Forms.Button
        Me.chkRenameUseID3 = New System.Windows.Forms.CheckBox
        Me.gbxRenameZip = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdRenameZip = New System.Windows.Forms.Button
        Me.chkRenameUnzip = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkRenameChangeRemixes = New System.Windows.Forms.CheckBox
        Me.cmdRenameRename = New System.Windows.Forms.Button
        Me.tabAdvanced = New System.Windows.Forms.TabPage
        Me.lblAdvancedExample = New System.Windows.Forms.Label
        Me.cmdAdvancedPreview = New System.Windows.Forms.Button
        Me.cmdAdvancedRename = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtAdvancedSecondText = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAdvancedFirstText = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtAdvancedTwoTextsResult = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.numAdvancedNthInstance = New System.Windows.Forms.NumericUpDown
        Me.txtAdvancedFromText = New System.Windows.Forms.TextBox
        Me.txtAdvancedToText = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.numAdvancedDeleteLength = New System.Windows.Forms.NumericUpDown
        Me.numAdvancedDeleteFrom = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.numAdvancedInsertPos = New System.Windows.Forms.NumericUpDown
        Me.txtAdvancedInsertText = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.numAdvancedMoveDestinationPos = New System.Windows.Forms.NumericUpDown
        Me.Label17 = New System.Windows.Forms.Label
        Me.numAdvancedMoveLengthPos = New System.Windows.Forms.NumericUpDown
        Me.numAdvancedMoveStartPos = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.tabID3 = New System.Windows.Forms.TabPage
        Me.cmdID3ShowCurrent = New System.Windows.Forms.Button
        Me.lblID3Example = New System.Windows.Forms.Label
        Me.cmdID3Preview = New System.Windows.Forms.Button
        Me.cmdID3Rename = New System.Windows.Forms.Button
        Me.cmdID3FileToID3 = New System.Windows.Forms.Button
        Me.chkID3IgnoreExistingID3 = New System.Windows.Forms.CheckBox
        Me.tabDirToFile = New System.Windows.Forms.TabPage
        Me.tabctrlDirsToFiles = New System.Windows.Forms.TabControl
        Me.TabBaseDir = New System.Windows.Forms.TabPage
        Me.cmdBasedirPreview = New System.Windows.Forms.Button
        Me.lblBasedirExample = New System.Windows.Forms.Label
        Me.txtBasedirSeparator = New System.Windows.Forms.TextBox
        Me.txtBasedirDir = New System.Windows.Forms.TextBox
        Me.lblBasedirDir = New System.Windows.Forms.Label
        Me.cmdBasedirRename = New System.Windows.Forms.Button
        Me.lblBasedirSeparator = New System.Windows.Forms.Label
        Me.tabSubDirLevels = New System.Windows.Forms.TabPage
        Me.cmdSubdirPreview = New System.Windows.Forms.Button
        Me.lblSubdirExample = New System.Windows.Forms.Label
        Me.txtSubdirSeparator = New System.Windows.Forms.TextBox
        Me.numSubdirLevels = New System.Windows.Forms.NumericUpDown
        Me.cmdSubdirRename = New System.Windows.Forms.Button
        Me.lblSubdirLevels = New System.Windows.Forms.Label
        Me.lblSubdirSeparator = New System.Windows.Forms.Label
        Me.tabFileToDir = New System.Windows.Forms.TabPage
        Me.cmdCreateDirPreview = New System.Windows.Forms.Button
        Me.chkCreateDirRemoveDirFromFile = New System.Windows.Forms.CheckBox
        Me.lblCreateDirExample = New System.Windows.Forms.Label
        Me.txtCreateDirSeparator = New System.Windows.Forms.TextBox
        Me.numCreateDirLevels = New System.Windows.Forms.NumericUpDown
        Me.cmdCreateDirRename = New System.Windows.Forms.Button
        Me.lblCreateDirSeparatorText = New System.Windows.Forms.Label
        Me.lblCreateDirLevels = New System.Windows.Forms.Label
        Me.chkUseRenamingRules = New System.Windows.Forms.CheckBox
        Me.cmdAddFolders = New System.Windows.Forms.Button
        Me.gbxCapital = New System.Windows.Forms.GroupBox
        Me.rbtCapitalFirstOnly = New System.Windows.Forms.RadioButton
        Me.rbtCapitalEveryWord = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkRenamingCase = New System.Windows.Forms.CheckBox
        Me.prbMainProgressBar = New System.Windows.Forms.ProgressBar
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.pnlLine = New System.Windows.Forms.Panel
        Me.cnmLvwFilesMenu.SuspendLayout()
        CType(Me.Info, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGeneralSelection.SuspendLayout()
        Me.tabRename.SuspendLayout()
        Me.gbxRenameID3.SuspendLayout()
        Me.gbxRenameZip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.numAdvancedNthInstance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.numAdvancedDeleteLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAdvancedDeleteFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.numAdvancedInsertPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.numAdvancedMoveDestinationPos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAdvancedMoveLengthPos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAdvancedMoveStartPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabID3.SuspendLayout()
        Me.tabDirToFile.SuspendLayout()
        Me.tabctrlDirsToFiles.SuspendLayout()
        Me.TabBaseDir.SuspendLayout()
        Me.tabSubDirLevels.SuspendLayout()
        CType(Me.numSubdirLevels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFileToDir.SuspendLayout()
        CType(Me.numCreateDirLevels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxCapital.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwFiles
        '
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwFiles.ContextMenuStrip = Me.cnmLvwFilesMenu
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.Location = New System.Drawing.Point(8, 60)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(840, 184)
        Me.lvwFiles.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lvwFiles, "To remove files from the list, select them and press delete.")
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        '
        'cnmLvwFilesMenu
        '
        Me.cnmLvwFilesMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilesDeleteSelected, Me.mnuFilesClearList})
        Me.cnmLvwFilesMenu.Name = "cnmLvwFilesMenu"
        Me.cnmLvwFilesMenu.Size = New System.Drawing.Size(238, 48)
        '
        'mnuFilesDeleteSelected
        '
        Me.mnuFilesDeleteSelected.Name = "mnuFilesDeleteSelected"
        Me.mnuFilesDeleteSelected.Size = New System.Drawing.Size(237, 22)
        Me.mnuFilesDeleteSelected.Text = "Remove selected files from list "
        '
        'mnuFilesClearList
        '
        Me.mnuFilesClearList.Name = "mnuFilesClearList"
        Me.mnuFilesClearList.Size = New System.Drawing.Size(237, 22)
        Me.mnuFilesClearList.Text = "Clear List"
        '
        'rbtRenameRemixToParanthesis
        '
        Me.rbtRenameRemixToParanthesis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtRenameRemixToParanthesis.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtRenameRemixToParanthesis.Location = New System.Drawing.Point(8, 64)
        Me.rbtRenameRemixToParanthesis.Name = "rbtRenameRemixToParanthesis"
        Me.rbtRenameRemixToParanthesis.Size = New System.Drawing.Size(208, 24)
        Me.rbtRenameRemixToParanthesis.TabIndex = 0
        Me.rbtRenameRemixToParanthesis.Text = "Change [] to () around remixes"
        Me.ToolTip1.SetToolTip(Me.rbtRenameRemixToParanthesis, "Roxette - The Look (Headdrum mix).mp3 will be Roxette - The Look [Headdrum mix]." & _
                "mp3")
        '
        'rbtRenameRemixToBrackets
        '
        Me.rbtRenameRemixToBrackets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtRenameRemixToBrackets.Checked = True
        Me.rbtRenameRemixToBrackets.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtRenameRemixToBrackets.Location = New System.Drawing.Point(8, 40)
        Me.rbtRenameRemixToBrackets.Name = "rbtRenameRemixToBrackets"
        Me.rbtRenameRemixToBrackets.Size = New System.Drawing.Size(208, 24)
        Me.rbtRenameRemixToBrackets.TabIndex = 1
        Me.rbtRenameRemixToBrackets.TabStop = True
        Me.rbtRenameRemixToBrackets.Text = "Change () to [] around remixes"
        Me.ToolTip1.SetToolTip(Me.rbtRenameRemixToBrackets, "Roxette - The Look [Headdrum mix].mp3 will be Roxette - The Look (Headdrum mix)." & _
                "mp3")
        '
        'chkExtendMinus
        '
        Me.chkExtendMinus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkExtendMinus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExtendMinus.Location = New System.Drawing.Point(288, 263)
        Me.chkExtendMinus.Name = "chkExtendMinus"
        Me.chkExtendMinus.Size = New System.Drawing.Size(112, 24)
        Me.chkExtendMinus.TabIndex = 7
        Me.chkExtendMinus.Text = "Change ""-"" to "" - """
        Me.ToolTip1.SetToolTip(Me.chkExtendMinus, "Roxette-Look Sharp will become  Roxette - Look Sharp")
        '
        'chkUnderScoreToSpace
        '
        Me.chkUnderScoreToSpace.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkUnderScoreToSpace.Checked = True
        Me.chkUnderScoreToSpace.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUnderScoreToSpace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUnderScoreToSpace.Location = New System.Drawing.Point(288, 287)
        Me.chkUnderScoreToSpace.Name = "chkUnderScoreToSpace"
        Me.chkUnderScoreToSpace.Size = New System.Drawing.Size(112, 24)
        Me.chkUnderScoreToSpace.TabIndex = 8
        Me.chkUnderScoreToSpace.Text = "Change ""_"" to "" """
        Me.ToolTip1.SetToolTip(Me.chkUnderScoreToSpace, "Roxette_-_Look_Sharp will become  Roxette - Look Sharp")
        '
        'chkLowercaseExtension
        '
        Me.chkLowercaseExtension.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkLowercaseExtension.Checked = True
        Me.chkLowercaseExtension.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLowercaseExtension.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLowercaseExtension.Location = New System.Drawing.Point(288, 327)
        Me.chkLowercaseExtension.Name = "chkLowercaseExtension"
        Me.chkLowercaseExtension.Size = New System.Drawing.Size(176, 24)
        Me.chkLowercaseExtension.TabIndex = 9
        Me.chkLowercaseExtension.Text = "Change extension to lowercase"
        Me.ToolTip1.SetToolTip(Me.chkLowercaseExtension, "Hello.Mp3 will be Hello.mp3")
        '
        'chkAdvancedTwoTexts
        '
        Me.chkAdvancedTwoTexts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedTwoTexts.Location = New System.Drawing.Point(8, 16)
        Me.chkAdvancedTwoTexts.Name = "chkAdvancedTwoTexts"
        Me.chkAdvancedTwoTexts.Size = New System.Drawing.Size(208, 24)
        Me.chkAdvancedTwoTexts.TabIndex = 1
        Me.chkAdvancedTwoTexts.Text = "Replace text between 2 known texts"
        Me.ToolTip1.SetToolTip(Me.chkAdvancedTwoTexts, "Roxette - The Look [Headdrum Mix].mp3. can become Roxette - The New Look [Headdru" & _
                "m Mix].mp3")
        '
        'chkAdvancedDeleteText
        '
        Me.chkAdvancedDeleteText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedDeleteText.Location = New System.Drawing.Point(8, 16)
        Me.chkAdvancedDeleteText.Name = "chkAdvancedDeleteText"
        Me.chkAdvancedDeleteText.Size = New System.Drawing.Size(216, 24)
        Me.chkAdvancedDeleteText.TabIndex = 17
        Me.chkAdvancedDeleteText.Text = "Delete characters between 2 positions"
        Me.ToolTip1.SetToolTip(Me.chkAdvancedDeleteText, "Roxette - The Look [Headdrum Mix].mp3. can become Roxette - The New Look [Headdru" & _
                "m Mix].mp3")
        '
        'chkAdvancedInsertText
        '
        Me.chkAdvancedInsertText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedInsertText.Location = New System.Drawing.Point(8, 16)
        Me.chkAdvancedInsertText.Name = "chkAdvancedInsertText"
        Me.chkAdvancedInsertText.Size = New System.Drawing.Size(120, 24)
        Me.chkAdvancedInsertText.TabIndex = 23
        Me.chkAdvancedInsertText.Text = "Insert text at position"
        Me.ToolTip1.SetToolTip(Me.chkAdvancedInsertText, "Roxette - The Look [Headdrum Mix].mp3. can become Roxette - The New Look [Headdru" & _
                "m Mix].mp3")
        '
        'chkAdvancedReplaceText
        '
        Me.chkAdvancedReplaceText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedReplaceText.Location = New System.Drawing.Point(8, 16)
        Me.chkAdvancedReplaceText.Name = "chkAdvancedReplaceText"
        Me.chkAdvancedReplaceText.Size = New System.Drawing.Size(128, 24)
        Me.chkAdvancedReplaceText.TabIndex = 28
        Me.chkAdvancedReplaceText.Text = "Replace text with text"
        Me.ToolTip1.SetToolTip(Me.chkAdvancedReplaceText, "Roxette - The Look [Headdrum Mix].mp3. can become Roxette - The New Look [Headdru" & _
                "m Mix].mp3")
        '
        'chkAdvancedOnlyNthInstance
        '
        Me.chkAdvancedOnlyNthInstance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedOnlyNthInstance.Location = New System.Drawing.Point(440, 16)
        Me.chkAdvancedOnlyNthInstance.Name = "chkAdvancedOnlyNthInstance"
        Me.chkAdvancedOnlyNthInstance.Size = New System.Drawing.Size(272, 24)
        Me.chkAdvancedOnlyNthInstance.TabIndex = 33
        Me.chkAdvancedOnlyNthInstance.Text = "Replace only 1st, 2nd or 3rd (etc) instance found."
        Me.ToolTip1.SetToolTip(Me.chkAdvancedOnlyNthInstance, "Roxette - The Look [Headdrum Mix].mp3. can become Roxette - The New Look [Headdru" & _
                "m Mix].mp3")
        '
        'chkChangeCase
        '
        Me.chkChangeCase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkChangeCase.Checked = True
        Me.chkChangeCase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChangeCase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChangeCase.Location = New System.Drawing.Point(8, 16)
        Me.chkChangeCase.Name = "chkChangeCase"
        Me.chkChangeCase.Size = New System.Drawing.Size(256, 24)
        Me.chkChangeCase.TabIndex = 8
        Me.chkChangeCase.Text = "Change case on file"
        Me.ToolTip1.SetToolTip(Me.chkChangeCase, "Roxette-Look Sharp will become  Roxette - Look Sharp")
        '
        'chkAdvancedMoveCopyAndNotMove
        '
        Me.chkAdvancedMoveCopyAndNotMove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedMoveCopyAndNotMove.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdvancedMoveCopyAndNotMove.Location = New System.Drawing.Point(456, 16)
        Me.chkAdvancedMoveCopyAndNotMove.Name = "chkAdvancedMoveCopyAndNotMove"
        Me.chkAdvancedMoveCopyAndNotMove.Size = New System.Drawing.Size(128, 24)
        Me.chkAdvancedMoveCopyAndNotMove.TabIndex = 28
        Me.chkAdvancedMoveCopyAndNotMove.Text = "Copy instead of Move"
        Me.ToolTip1.SetToolTip(Me.chkAdvancedMoveCopyAndNotMove, "Roxette - The Look [Headdrum Mix].mp3. can become Roxette - The New Look [Headdru" & _
                "m Mix].mp3")
        '
        'chkAdvancedMoveText
        '
        Me.chkAdvancedMoveText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedMoveText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdvancedMoveText.Location = New System.Drawing.Point(8, 16)
        Me.chkAdvancedMoveText.Name = "chkAdvancedMoveText"
        Me.chkAdvancedMoveText.Size = New System.Drawing.Size(96, 24)
        Me.chkAdvancedMoveText.TabIndex = 43
        Me.chkAdvancedMoveText.Text = "Move/copy text"
        Me.ToolTip1.SetToolTip(Me.chkAdvancedMoveText, "Roxette - The Look [Headdrum Mix].mp3. can become Roxette - The New Look [Headdru" & _
                "m Mix].mp3")
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(92, 22)
        Me.mnuFileExit.Text = "&Exit"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsUseExample, Me.ToolStripSeparator1, Me.mnuToolsCheckForUpdatesNow, Me.mnuToolsCheckForUpdatesEveryMonth})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(48, 20)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolsUseExample
        '
        Me.mnuToolsUseExample.Checked = True
        Me.mnuToolsUseExample.CheckOnClick = True
        Me.mnuToolsUseExample.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToolsUseExample.Name = "mnuToolsUseExample"
        Me.mnuToolsUseExample.Size = New System.Drawing.Size(291, 22)
        Me.mnuToolsUseExample.Text = "Use Example (makes the program slower)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(288, 6)
        '
        'mnuToolsCheckForUpdatesNow
        '
        Me.mnuToolsCheckForUpdatesNow.Name = "mnuToolsCheckForUpdatesNow"
        Me.mnuToolsCheckForUpdatesNow.Size = New System.Drawing.Size(291, 22)
        Me.mnuToolsCheckForUpdatesNow.Text = "&Check for updates now"
        '
        'mnuToolsCheckForUpdatesEveryMonth
        '
        Me.mnuToolsCheckForUpdatesEveryMonth.Name = "mnuToolsCheckForUpdatesEveryMonth"
        Me.mnuToolsCheckForUpdatesEveryMonth.Size = New System.Drawing.Size(291, 22)
        Me.mnuToolsCheckForUpdatesEveryMonth.Text = "Check for updates every &month"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(116, 22)
        Me.mnuHelpAbout.Text = "&About..."
        '
        'sbInfo
        '
        Me.sbInfo.Location = New System.Drawing.Point(0, 666)
        Me.sbInfo.Name = "sbInfo"
        Me.sbInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.Info})
        Me.sbInfo.ShowPanels = True
        Me.sbInfo.Size = New System.Drawing.Size(856, 22)
        Me.sbInfo.TabIndex = 0
        '
        'Info
        '
        Me.Info.Name = "Info"
        Me.Info.Width = 2000
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(12, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(408, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Drag'n'Drop your files/folders here. Or select the files, using the button to th" & _
            "e right"
        '
        'cmdAddFiles
        '
        Me.cmdAddFiles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddFiles.Location = New System.Drawing.Point(426, 31)
        Me.cmdAddFiles.Name = "cmdAddFiles"
        Me.cmdAddFiles.Size = New System.Drawing.Size(64, 23)
        Me.cmdAddFiles.TabIndex = 3
        Me.cmdAddFiles.Text = "Files ..."
        '
        'tabGeneralSelection
        '
        Me.tabGeneralSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabGeneralSelection.Controls.Add(Me.tabRename)
        Me.tabGeneralSelection.Controls.Add(Me.tabAdvanced)
        Me.tabGeneralSelection.Controls.Add(Me.tabID3)
        Me.tabGeneralSelection.Controls.Add(Me.tabDirToFile)
        Me.tabGeneralSelection.Controls.Add(Me.tabFileToDir)
        Me.tabGeneralSelection.Location = New System.Drawing.Point(8, 351)
        Me.tabGeneralSelection.Name = "tabGeneralSelection"
        Me.tabGeneralSelection.SelectedIndex = 0
        Me.tabGeneralSelection.Size = New System.Drawing.Size(840, 312)
        Me.tabGeneralSelection.TabIndex = 4
        '
        'tabRename
        '
        Me.tabRename.Controls.Add(Me.lblRenameExample)
        Me.tabRename.Controls.Add(Me.cmdRenamePreview)
        Me.tabRename.Controls.Add(Me.chkRenameForceToMP3)
        Me.tabRename.Controls.Add(Me.gbxRenameID3)
        Me.tabRename.Controls.Add(Me.gbxRenameZip)
        Me.tabRename.Controls.Add(Me.GroupBox1)
        Me.tabRename.Controls.Add(Me.cmdRenameRename)
        Me.tabRename.Location = New System.Drawing.Point(4, 23)
        Me.tabRename.Name = "tabRename"
        Me.tabRename.Size = New System.Drawing.Size(832, 285)
        Me.tabRename.TabIndex = 2
        Me.tabRename.Text = "Rename files"
        '
        'lblRenameExample
        '
        Me.lblRenameExample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRenameExample.Location = New System.Drawing.Point(168, 124)
        Me.lblRenameExample.Name = "lblRenameExample"
        Me.lblRenameExample.Size = New System.Drawing.Size(656, 144)
        Me.lblRenameExample.TabIndex = 12
        Me.lblRenameExample.Text = "Example: C:\My Music\Full Albums\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3 " & _
            "will become C:\My Music\Full Albums\Roxette\Roxette - Look Sharp (1990) - 13 Look" & _
            " Sharp.mp3"
        Me.lblRenameExample.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmdRenamePreview
        '
        Me.cmdRenamePreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRenamePreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRenamePreview.Location = New System.Drawing.Point(8, 252)
        Me.cmdRenamePreview.Name = "cmdRenamePreview"
        Me.cmdRenamePreview.Size = New System.Drawing.Size(64, 23)
        Me.cmdRenamePreview.TabIndex = 6
        Me.cmdRenamePreview.Text = "Preview"
        '
        'chkRenameForceToMP3
        '
        Me.chkRenameForceToMP3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRenameForceToMP3.Location = New System.Drawing.Point(8, 88)
        Me.chkRenameForceToMP3.Name = "chkRenameForceToMP3"
        Me.chkRenameForceToMP3.Size = New System.Drawing.Size(232, 24)
        Me.chkRenameForceToMP3.TabIndex = 3
        Me.chkRenameForceToMP3.Text = "Force extension to .mp3 on the renamed file"
        '
        'gbxRenameID3
        '
        Me.gbxRenameID3.Controls.Add(Me.cmdRenameChangeID3)
        Me.gbxRenameID3.Controls.Add(Me.chkRenameUseID3)
        Me.gbxRenameID3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxRenameID3.Location = New System.Drawing.Point(8, 8)
        Me.gbxRenameID3.Name = "gbxRenameID3"
        Me.gbxRenameID3.Size = New System.Drawing.Size(192, 72)
        Me.gbxRenameID3.TabIndex = 2
        Me.gbxRenameID3.TabStop = False
        Me.gbxRenameID3.Text = "ID3"
        '
        'cmdRenameChangeID3
        '
        Me.cmdRenameChangeID3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRenameChangeID3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRenameChangeID3.Location = New System.Drawing.Point(8, 40)
        Me.cmdRenameChangeID3.Name = "cmdRenameChangeID3"
        Me.cmdRenameChangeID3.Size = New System.Drawing.Size(176, 23)
        Me.cmdRenameChangeID3.TabIndex = 2
        Me.cmdRenameChangeID3.Text = "Change the ID3 to Filename rules"
        '
        'chkRenameUseID3
        '
        Me.chkRenameUseID3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRenameUseID3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRenameUseID3.Location = New System.Drawing.Point(8, 16)
        Me.chkRenameUseID3.Name = "chkRenameUseID3"
        Me.chkRenameUseID3.Size = New System.Drawing.Size(176, 24)
        Me.chkRenameUseID3.TabIndex = 1
        Me.chkRenameUseID3.Text = "Use ID3 info from the file"
        '
        'gbxRenameZip
        '
        Me.gbxRenameZip.Controls.Add(Me.Label12)
        Me.gbxRenameZip.Controls.Add(Me.cmdRenameZip)
        Me.gbxRenameZip.Controls.Add(Me.chkRenameUnzip)
        Me.gbxRenameZip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxRenameZip.Location = New System.Drawing.Point(248, 8)
        Me.gbxRenameZip.Name = "gbxRenameZip"
        Me.gbxRenameZip.Size = New System.Drawing.Size(288, 112)
        Me.gbxRenameZip.TabIndex = 3
        Me.gbxRenameZip.TabStop = False
        Me.gbxRenameZip.Text = "Compressed Files (like zip, rar and ace)"
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(8, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(272, 32)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Note: The Example below is wrong when the above checkbox is checked. Use the Prev" & _
            "iew button instead."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdRenameZip
        '
        Me.cmdRenameZip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRenameZip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRenameZip.Location = New System.Drawing.Point(8, 40)
        Me.cmdRenameZip.Name = "cmdRenameZip"
        Me.cmdRenameZip.Size = New System.Drawing.Size(272, 23)
        Me.cmdRenameZip.TabIndex = 2
        Me.cmdRenameZip.Text = "Specify unpacking programs"
        '
        'chkRenameUnzip
        '
        Me.chkRenameUnzip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRenameUnzip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRenameUnzip.Location = New System.Drawing.Point(8, 16)
        Me.chkRenameUnzip.Name = "chkRenameUnzip"
        Me.chkRenameUnzip.Size = New System.Drawing.Size(272, 24)
        Me.chkRenameUnzip.TabIndex = 0
        Me.chkRenameUnzip.Text = "unpack and rename compressed files"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtRenameRemixToBrackets)
        Me.GroupBox1.Controls.Add(Me.rbtRenameRemixToParanthesis)
        Me.GroupBox1.Controls.Add(Me.chkRenameChangeRemixes)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(544, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(224, 96)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "[] <-> ()"
        '
        'chkRenameChangeRemixes
        '
        Me.chkRenameChangeRemixes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRenameChangeRemixes.Checked = True
        Me.chkRenameChangeRemixes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRenameChangeRemixes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRenameChangeRemixes.Location = New System.Drawing.Point(8, 16)
        Me.chkRenameChangeRemixes.Name = "chkRenameChangeRemixes"
        Me.chkRenameChangeRemixes.Size = New System.Drawing.Size(208, 24)
        Me.chkRenameChangeRemixes.TabIndex = 3
        Me.chkRenameChangeRemixes.Text = "Change ""("","")"" or ""["",""]"" around remixes"
        '
        'cmdRenameRename
        '
        Me.cmdRenameRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRenameRename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRenameRename.Location = New System.Drawing.Point(96, 252)
        Me.cmdRenameRename.Name = "cmdRenameRename"
        Me.cmdRenameRename.Size = New System.Drawing.Size(64, 23)
        Me.cmdRenameRename.TabIndex = 5
        Me.cmdRenameRename.Text = "Rename"
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.lblAdvancedExample)
        Me.tabAdvanced.Controls.Add(Me.cmdAdvancedPreview)
        Me.tabAdvanced.Controls.Add(Me.cmdAdvancedRename)
        Me.tabAdvanced.Controls.Add(Me.GroupBox2)
        Me.tabAdvanced.Controls.Add(Me.GroupBox3)
        Me.tabAdvanced.Controls.Add(Me.GroupBox5)
        Me.tabAdvanced.Controls.Add(Me.GroupBox6)
        Me.tabAdvanced.Controls.Add(Me.GroupBox7)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Size = New System.Drawing.Size(832, 286)
        Me.tabAdvanced.TabIndex = 4
        Me.tabAdvanced.Text = "Advanced Renaming"
        '
        'lblAdvancedExample
        '
        Me.lblAdvancedExample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdvancedExample.Location = New System.Drawing.Point(168, 207)
        Me.lblAdvancedExample.Name = "lblAdvancedExample"
        Me.lblAdvancedExample.Size = New System.Drawing.Size(656, 72)
        Me.lblAdvancedExample.TabIndex = 30
        Me.lblAdvancedExample.Text = "Example: C:\My Music\Full Albums\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3 " & _
            "will become C:\My Music\Full Albums\Roxette\Roxette - Look Sharp (1990) - 13 Look" & _
            " Sharp.mp3"
        Me.lblAdvancedExample.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmdAdvancedPreview
        '
        Me.cmdAdvancedPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdvancedPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdvancedPreview.Location = New System.Drawing.Point(8, 255)
        Me.cmdAdvancedPreview.Name = "cmdAdvancedPreview"
        Me.cmdAdvancedPreview.Size = New System.Drawing.Size(64, 23)
        Me.cmdAdvancedPreview.TabIndex = 29
        Me.cmdAdvancedPreview.Text = "Preview"
        '
        'cmdAdvancedRename
        '
        Me.cmdAdvancedRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdvancedRename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdvancedRename.Location = New System.Drawing.Point(96, 255)
        Me.cmdAdvancedRename.Name = "cmdAdvancedRename"
        Me.cmdAdvancedRename.Size = New System.Drawing.Size(64, 23)
        Me.cmdAdvancedRename.TabIndex = 28
        Me.cmdAdvancedRename.Text = "Rename"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAdvancedTwoTexts)
        Me.GroupBox2.Controls.Add(Me.txtAdvancedSecondText)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtAdvancedFirstText)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtAdvancedTwoTextsResult)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(392, 96)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Replace, using 2 known texts"
        '
        'txtAdvancedSecondText
        '
        Me.txtAdvancedSecondText.Location = New System.Drawing.Point(128, 56)
        Me.txtAdvancedSecondText.Name = "txtAdvancedSecondText"
        Me.txtAdvancedSecondText.Size = New System.Drawing.Size(100, 20)
        Me.txtAdvancedSecondText.TabIndex = 11
        Me.txtAdvancedSecondText.Text = "arp"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "First text"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(248, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "New text"
        '
        'txtAdvancedFirstText
        '
        Me.txtAdvancedFirstText.Location = New System.Drawing.Point(8, 56)
        Me.txtAdvancedFirstText.Name = "txtAdvancedFirstText"
        Me.txtAdvancedFirstText.Size = New System.Drawing.Size(100, 20)
        Me.txtAdvancedFirstText.TabIndex = 10
        Me.txtAdvancedFirstText.Text = "- Lo"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(128, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Second text"
        '
        'txtAdvancedTwoTextsResult
        '
        Me.txtAdvancedTwoTextsResult.Location = New System.Drawing.Point(248, 56)
        Me.txtAdvancedTwoTextsResult.Name = "txtAdvancedTwoTextsResult"
        Me.txtAdvancedTwoTextsResult.Size = New System.Drawing.Size(136, 20)
        Me.txtAdvancedTwoTextsResult.TabIndex = 12
        Me.txtAdvancedTwoTextsResult.Text = "(Live at Wembley)"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkAdvancedOnlyNthInstance)
        Me.GroupBox3.Controls.Add(Me.numAdvancedNthInstance)
        Me.GroupBox3.Controls.Add(Me.txtAdvancedFromText)
        Me.GroupBox3.Controls.Add(Me.txtAdvancedToText)
        Me.GroupBox3.Controls.Add(Me.chkAdvancedReplaceText)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(816, 48)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Replace, using Single known text"
        '
        'numAdvancedNthInstance
        '
        Me.numAdvancedNthInstance.Location = New System.Drawing.Point(768, 18)
        Me.numAdvancedNthInstance.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numAdvancedNthInstance.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numAdvancedNthInstance.Name = "numAdvancedNthInstance"
        Me.numAdvancedNthInstance.Size = New System.Drawing.Size(40, 20)
        Me.numAdvancedNthInstance.TabIndex = 36
        Me.numAdvancedNthInstance.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtAdvancedFromText
        '
        Me.txtAdvancedFromText.Location = New System.Drawing.Point(184, 16)
        Me.txtAdvancedFromText.Name = "txtAdvancedFromText"
        Me.txtAdvancedFromText.Size = New System.Drawing.Size(100, 20)
        Me.txtAdvancedFromText.TabIndex = 29
        Me.txtAdvancedFromText.Text = "Look"
        '
        'txtAdvancedToText
        '
        Me.txtAdvancedToText.Location = New System.Drawing.Point(320, 16)
        Me.txtAdvancedToText.Name = "txtAdvancedToText"
        Me.txtAdvancedToText.Size = New System.Drawing.Size(100, 20)
        Me.txtAdvancedToText.TabIndex = 31
        Me.txtAdvancedToText.Text = "Looking"
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(144, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Change"
        '
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(304, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "To"
        '
        'Label11
        '
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(712, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Instance"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkAdvancedDeleteText)
        Me.GroupBox5.Controls.Add(Me.numAdvancedDeleteLength)
        Me.GroupBox5.Controls.Add(Me.numAdvancedDeleteFrom)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(408, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(416, 48)
        Me.GroupBox5.TabIndex = 17
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Delete text"
        '
        'numAdvancedDeleteLength
        '
        Me.numAdvancedDeleteLength.Location = New System.Drawing.Point(368, 18)
        Me.numAdvancedDeleteLength.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numAdvancedDeleteLength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numAdvancedDeleteLength.Name = "numAdvancedDeleteLength"
        Me.numAdvancedDeleteLength.Size = New System.Drawing.Size(40, 20)
        Me.numAdvancedDeleteLength.TabIndex = 20
        Me.numAdvancedDeleteLength.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'numAdvancedDeleteFrom
        '
        Me.numAdvancedDeleteFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numAdvancedDeleteFrom.Location = New System.Drawing.Point(280, 18)
        Me.numAdvancedDeleteFrom.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numAdvancedDeleteFrom.Name = "numAdvancedDeleteFrom"
        Me.numAdvancedDeleteFrom.Size = New System.Drawing.Size(40, 20)
        Me.numAdvancedDeleteFrom.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(232, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Starting"
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(328, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 16)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Length"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.numAdvancedInsertPos)
        Me.GroupBox6.Controls.Add(Me.txtAdvancedInsertText)
        Me.GroupBox6.Controls.Add(Me.chkAdvancedInsertText)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(408, 56)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(416, 48)
        Me.GroupBox6.TabIndex = 26
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Insert text"
        '
        'numAdvancedInsertPos
        '
        Me.numAdvancedInsertPos.Location = New System.Drawing.Point(136, 18)
        Me.numAdvancedInsertPos.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numAdvancedInsertPos.Name = "numAdvancedInsertPos"
        Me.numAdvancedInsertPos.Size = New System.Drawing.Size(40, 20)
        Me.numAdvancedInsertPos.TabIndex = 18
        '
        'txtAdvancedInsertText
        '
        Me.txtAdvancedInsertText.Location = New System.Drawing.Point(224, 16)
        Me.txtAdvancedInsertText.Name = "txtAdvancedInsertText"
        Me.txtAdvancedInsertText.Size = New System.Drawing.Size(176, 20)
        Me.txtAdvancedInsertText.TabIndex = 26
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(192, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 16)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Text"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkAdvancedMoveText)
        Me.GroupBox7.Controls.Add(Me.numAdvancedMoveDestinationPos)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.numAdvancedMoveLengthPos)
        Me.GroupBox7.Controls.Add(Me.numAdvancedMoveStartPos)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.chkAdvancedMoveCopyAndNotMove)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(592, 48)
        Me.GroupBox7.TabIndex = 37
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Move/copy text within the filename"
        '
        'numAdvancedMoveDestinationPos
        '
        Me.numAdvancedMoveDestinationPos.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numAdvancedMoveDestinationPos.Location = New System.Drawing.Point(400, 18)
        Me.numAdvancedMoveDestinationPos.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numAdvancedMoveDestinationPos.Name = "numAdvancedMoveDestinationPos"
        Me.numAdvancedMoveDestinationPos.Size = New System.Drawing.Size(40, 20)
        Me.numAdvancedMoveDestinationPos.TabIndex = 41
        Me.numAdvancedMoveDestinationPos.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(296, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Destination position"
        '
        'numAdvancedMoveLengthPos
        '
        Me.numAdvancedMoveLengthPos.Location = New System.Drawing.Point(248, 18)
        Me.numAdvancedMoveLengthPos.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numAdvancedMoveLengthPos.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numAdvancedMoveLengthPos.Name = "numAdvancedMoveLengthPos"
        Me.numAdvancedMoveLengthPos.Size = New System.Drawing.Size(40, 20)
        Me.numAdvancedMoveLengthPos.TabIndex = 37
        Me.numAdvancedMoveLengthPos.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'numAdvancedMoveStartPos
        '
        Me.numAdvancedMoveStartPos.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numAdvancedMoveStartPos.Location = New System.Drawing.Point(160, 18)
        Me.numAdvancedMoveStartPos.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numAdvancedMoveStartPos.Name = "numAdvancedMoveStartPos"
        Me.numAdvancedMoveStartPos.Size = New System.Drawing.Size(40, 20)
        Me.numAdvancedMoveStartPos.TabIndex = 39
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(112, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 16)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "Starting"
        '
        'Label16
        '
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(208, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 16)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Length"
        '
        'tabID3
        '
        Me.tabID3.Controls.Add(Me.cmdID3ShowCurrent)
        Me.tabID3.Controls.Add(Me.lblID3Example)
        Me.tabID3.Controls.Add(Me.cmdID3Preview)
        Me.tabID3.Controls.Add(Me.cmdID3Rename)
        Me.tabID3.Controls.Add(Me.cmdID3FileToID3)
        Me.tabID3.Controls.Add(Me.chkID3IgnoreExistingID3)
        Me.tabID3.Location = New System.Drawing.Point(4, 22)
        Me.tabID3.Name = "tabID3"
        Me.tabID3.Size = New System.Drawing.Size(832, 286)
        Me.tabID3.TabIndex = 3
        Me.tabID3.Text = "ID3v2 tagging"
        '
        'cmdID3ShowCurrent
        '
        Me.cmdID3ShowCurrent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdID3ShowCurrent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdID3ShowCurrent.Location = New System.Drawing.Point(8, 222)
        Me.cmdID3ShowCurrent.Name = "cmdID3ShowCurrent"
        Me.cmdID3ShowCurrent.Size = New System.Drawing.Size(176, 23)
        Me.cmdID3ShowCurrent.TabIndex = 34
        Me.cmdID3ShowCurrent.Text = "Show the current ID3 tags"
        '
        'lblID3Example
        '
        Me.lblID3Example.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblID3Example.Location = New System.Drawing.Point(192, 72)
        Me.lblID3Example.Name = "lblID3Example"
        Me.lblID3Example.Size = New System.Drawing.Size(632, 208)
        Me.lblID3Example.TabIndex = 33
        Me.lblID3Example.Text = "Example:"
        Me.lblID3Example.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmdID3Preview
        '
        Me.cmdID3Preview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdID3Preview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdID3Preview.Location = New System.Drawing.Point(8, 256)
        Me.cmdID3Preview.Name = "cmdID3Preview"
        Me.cmdID3Preview.Size = New System.Drawing.Size(64, 23)
        Me.cmdID3Preview.TabIndex = 32
        Me.cmdID3Preview.Text = "Preview"
        '
        'cmdID3Rename
        '
        Me.cmdID3Rename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdID3Rename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdID3Rename.Location = New System.Drawing.Point(96, 256)
        Me.cmdID3Rename.Name = "cmdID3Rename"
        Me.cmdID3Rename.Size = New System.Drawing.Size(88, 23)
        Me.cmdID3Rename.TabIndex = 31
        Me.cmdID3Rename.Text = "Update ID3 Tag"
        '
        'cmdID3FileToID3
        '
        Me.cmdID3FileToID3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdID3FileToID3.Location = New System.Drawing.Point(8, 40)
        Me.cmdID3FileToID3.Name = "cmdID3FileToID3"
        Me.cmdID3FileToID3.Size = New System.Drawing.Size(224, 23)
        Me.cmdID3FileToID3.TabIndex = 1
        Me.cmdID3FileToID3.Text = "Change ""Filename to ID3"" detection format."
        '
        'chkID3IgnoreExistingID3
        '
        Me.chkID3IgnoreExistingID3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkID3IgnoreExistingID3.Location = New System.Drawing.Point(8, 8)
        Me.chkID3IgnoreExistingID3.Name = "chkID3IgnoreExistingID3"
        Me.chkID3IgnoreExistingID3.Size = New System.Drawing.Size(376, 24)
        Me.chkID3IgnoreExistingID3.TabIndex = 0
        Me.chkID3IgnoreExistingID3.Text = "Ignore current ID3v2 tag, and  overwrite completely"
        '
        'tabDirToFile
        '
        Me.tabDirToFile.Controls.Add(Me.tabctrlDirsToFiles)
        Me.tabDirToFile.Location = New System.Drawing.Point(4, 22)
        Me.tabDirToFile.Name = "tabDirToFile"
        Me.tabDirToFile.Size = New System.Drawing.Size(832, 286)
        Me.tabDirToFile.TabIndex = 0
        Me.tabDirToFile.Text = "Directories -> Files"
        '
        'tabctrlDirsToFiles
        '
        Me.tabctrlDirsToFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabctrlDirsToFiles.Controls.Add(Me.TabBaseDir)
        Me.tabctrlDirsToFiles.Controls.Add(Me.tabSubDirLevels)
        Me.tabctrlDirsToFiles.Location = New System.Drawing.Point(8, 8)
        Me.tabctrlDirsToFiles.Name = "tabctrlDirsToFiles"
        Me.tabctrlDirsToFiles.SelectedIndex = 0
        Me.tabctrlDirsToFiles.Size = New System.Drawing.Size(816, 272)
        Me.tabctrlDirsToFiles.TabIndex = 0
        '
        'TabBaseDir
        '
        Me.TabBaseDir.Controls.Add(Me.cmdBasedirPreview)
        Me.TabBaseDir.Controls.Add(Me.lblBasedirExample)
        Me.TabBaseDir.Controls.Add(Me.txtBasedirSeparator)
        Me.TabBaseDir.Controls.Add(Me.txtBasedirDir)
        Me.TabBaseDir.Controls.Add(Me.lblBasedirDir)
        Me.TabBaseDir.Controls.Add(Me.cmdBasedirRename)
        Me.TabBaseDir.Controls.Add(Me.lblBasedirSeparator)
        Me.TabBaseDir.Location = New System.Drawing.Point(4, 23)
        Me.TabBaseDir.Name = "TabBaseDir"
        Me.TabBaseDir.Size = New System.Drawing.Size(808, 245)
        Me.TabBaseDir.TabIndex = 1
        Me.TabBaseDir.Text = "Base directory"
        '
        'cmdBasedirPreview
        '
        Me.cmdBasedirPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBasedirPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBasedirPreview.Location = New System.Drawing.Point(8, 216)
        Me.cmdBasedirPreview.Name = "cmdBasedirPreview"
        Me.cmdBasedirPreview.Size = New System.Drawing.Size(64, 23)
        Me.cmdBasedirPreview.TabIndex = 7
        Me.cmdBasedirPreview.Text = "Preview"
        '
        'lblBasedirExample
        '
        Me.lblBasedirExample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBasedirExample.Location = New System.Drawing.Point(176, 56)
        Me.lblBasedirExample.Name = "lblBasedirExample"
        Me.lblBasedirExample.Size = New System.Drawing.Size(624, 176)
        Me.lblBasedirExample.TabIndex = 6
        Me.lblBasedirExample.Text = "Example: C:\My Music\Full Albums\Roxette\Look Sharp (1990)\13 Look Sharp.mp3 will" & _
            " become C:\My Music\Full Albums\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3"
        Me.lblBasedirExample.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtBasedirSeparator
        '
        Me.txtBasedirSeparator.Location = New System.Drawing.Point(8, 64)
        Me.txtBasedirSeparator.Name = "txtBasedirSeparator"
        Me.txtBasedirSeparator.Size = New System.Drawing.Size(100, 20)
        Me.txtBasedirSeparator.TabIndex = 4
        Me.txtBasedirSeparator.Text = " - "
        '
        'txtBasedirDir
        '
        Me.txtBasedirDir.AllowDrop = True
        Me.txtBasedirDir.Location = New System.Drawing.Point(8, 24)
        Me.txtBasedirDir.Name = "txtBasedirDir"
        Me.txtBasedirDir.Size = New System.Drawing.Size(456, 20)
        Me.txtBasedirDir.TabIndex = 1
        Me.txtBasedirDir.Text = "C:\My Music\Full Albums"
        '
        'lblBasedirDir
        '
        Me.lblBasedirDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBasedirDir.Location = New System.Drawing.Point(8, 8)
        Me.lblBasedirDir.Name = "lblBasedirDir"
        Me.lblBasedirDir.Size = New System.Drawing.Size(304, 23)
        Me.lblBasedirDir.TabIndex = 0
        Me.lblBasedirDir.Text = "Enter/Drag'n'Drop the base directory here"
        '
        'cmdBasedirRename
        '
        Me.cmdBasedirRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBasedirRename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBasedirRename.Location = New System.Drawing.Point(96, 216)
        Me.cmdBasedirRename.Name = "cmdBasedirRename"
        Me.cmdBasedirRename.Size = New System.Drawing.Size(64, 23)
        Me.cmdBasedirRename.TabIndex = 5
        Me.cmdBasedirRename.Text = "Rename"
        '
        'lblBasedirSeparator
        '
        Me.lblBasedirSeparator.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBasedirSeparator.Location = New System.Drawing.Point(8, 48)
        Me.lblBasedirSeparator.Name = "lblBasedirSeparator"
        Me.lblBasedirSeparator.Size = New System.Drawing.Size(100, 23)
        Me.lblBasedirSeparator.TabIndex = 5
        Me.lblBasedirSeparator.Text = "Separator Text"
        '
        'tabSubDirLevels
        '
        Me.tabSubDirLevels.Controls.Add(Me.cmdSubdirPreview)
        Me.tabSubDirLevels.Controls.Add(Me.lblSubdirExample)
        Me.tabSubDirLevels.Controls.Add(Me.txtSubdirSeparator)
        Me.tabSubDirLevels.Controls.Add(Me.numSubdirLevels)
        Me.tabSubDirLevels.Controls.Add(Me.cmdSubdirRename)
        Me.tabSubDirLevels.Controls.Add(Me.lblSubdirLevels)
        Me.tabSubDirLevels.Controls.Add(Me.lblSubdirSeparator)
        Me.tabSubDirLevels.Location = New System.Drawing.Point(4, 22)
        Me.tabSubDirLevels.Name = "tabSubDirLevels"
        Me.tabSubDirLevels.Size = New System.Drawing.Size(808, 246)
        Me.tabSubDirLevels.TabIndex = 0
        Me.tabSubDirLevels.Text = "Levels of subdirectories"
        '
        'cmdSubdirPreview
        '
        Me.cmdSubdirPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSubdirPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSubdirPreview.Location = New System.Drawing.Point(8, 217)
        Me.cmdSubdirPreview.Name = "cmdSubdirPreview"
        Me.cmdSubdirPreview.Size = New System.Drawing.Size(64, 23)
        Me.cmdSubdirPreview.TabIndex = 6
        Me.cmdSubdirPreview.Text = "Preview"
        '
        'lblSubdirExample
        '
        Me.lblSubdirExample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubdirExample.Location = New System.Drawing.Point(176, 41)
        Me.lblSubdirExample.Name = "lblSubdirExample"
        Me.lblSubdirExample.Size = New System.Drawing.Size(624, 192)
        Me.lblSubdirExample.TabIndex = 4
        Me.lblSubdirExample.Text = "Example: C:\My Music\Full Albums\Roxette\Look Sharp (1990)\13 Look Sharp.mp3 will" & _
            " become C:\My Music\Full Albums\Roxette\Look Sharp (1990) - 13 Look Sharp.mp3"
        Me.lblSubdirExample.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtSubdirSeparator
        '
        Me.txtSubdirSeparator.Location = New System.Drawing.Point(8, 64)
        Me.txtSubdirSeparator.Name = "txtSubdirSeparator"
        Me.txtSubdirSeparator.Size = New System.Drawing.Size(100, 20)
        Me.txtSubdirSeparator.TabIndex = 2
        Me.txtSubdirSeparator.Text = " - "
        '
        'numSubdirLevels
        '
        Me.numSubdirLevels.Location = New System.Drawing.Point(8, 24)
        Me.numSubdirLevels.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numSubdirLevels.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numSubdirLevels.Name = "numSubdirLevels"
        Me.numSubdirLevels.Size = New System.Drawing.Size(40, 20)
        Me.numSubdirLevels.TabIndex = 0
        Me.numSubdirLevels.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdSubdirRename
        '
        Me.cmdSubdirRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSubdirRename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSubdirRename.Location = New System.Drawing.Point(96, 217)
        Me.cmdSubdirRename.Name = "cmdSubdirRename"
        Me.cmdSubdirRename.Size = New System.Drawing.Size(64, 23)
        Me.cmdSubdirRename.TabIndex = 5
        Me.cmdSubdirRename.Text = "Rename"
        '
        'lblSubdirLevels
        '
        Me.lblSubdirLevels.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSubdirLevels.Location = New System.Drawing.Point(8, 8)
        Me.lblSubdirLevels.Name = "lblSubdirLevels"
        Me.lblSubdirLevels.Size = New System.Drawing.Size(368, 23)
        Me.lblSubdirLevels.TabIndex = 1
        Me.lblSubdirLevels.Text = "Specify how many subdirectories that will be part of the filename."
        '
        'lblSubdirSeparator
        '
        Me.lblSubdirSeparator.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSubdirSeparator.Location = New System.Drawing.Point(8, 48)
        Me.lblSubdirSeparator.Name = "lblSubdirSeparator"
        Me.lblSubdirSeparator.Size = New System.Drawing.Size(100, 23)
        Me.lblSubdirSeparator.TabIndex = 3
        Me.lblSubdirSeparator.Text = "Separator Text"
        '
        'tabFileToDir
        '
        Me.tabFileToDir.Controls.Add(Me.cmdCreateDirPreview)
        Me.tabFileToDir.Controls.Add(Me.chkCreateDirRemoveDirFromFile)
        Me.tabFileToDir.Controls.Add(Me.lblCreateDirExample)
        Me.tabFileToDir.Controls.Add(Me.txtCreateDirSeparator)
        Me.tabFileToDir.Controls.Add(Me.numCreateDirLevels)
        Me.tabFileToDir.Controls.Add(Me.cmdCreateDirRename)
        Me.tabFileToDir.Controls.Add(Me.lblCreateDirSeparatorText)
        Me.tabFileToDir.Controls.Add(Me.lblCreateDirLevels)
        Me.tabFileToDir.Location = New System.Drawing.Point(4, 22)
        Me.tabFileToDir.Name = "tabFileToDir"
        Me.tabFileToDir.Size = New System.Drawing.Size(832, 286)
        Me.tabFileToDir.TabIndex = 1
        Me.tabFileToDir.Text = "Files -> Directories"
        '
        'cmdCreateDirPreview
        '
        Me.cmdCreateDirPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCreateDirPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCreateDirPreview.Location = New System.Drawing.Point(8, 256)
        Me.cmdCreateDirPreview.Name = "cmdCreateDirPreview"
        Me.cmdCreateDirPreview.Size = New System.Drawing.Size(64, 23)
        Me.cmdCreateDirPreview.TabIndex = 14
        Me.cmdCreateDirPreview.Text = "Preview"
        '
        'chkCreateDirRemoveDirFromFile
        '
        Me.chkCreateDirRemoveDirFromFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCreateDirRemoveDirFromFile.Location = New System.Drawing.Point(8, 88)
        Me.chkCreateDirRemoveDirFromFile.Name = "chkCreateDirRemoveDirFromFile"
        Me.chkCreateDirRemoveDirFromFile.Size = New System.Drawing.Size(416, 24)
        Me.chkCreateDirRemoveDirFromFile.TabIndex = 13
        Me.chkCreateDirRemoveDirFromFile.Text = "Remove the new directory name from the new filename (e.g. the artist name etc.)."
        '
        'lblCreateDirExample
        '
        Me.lblCreateDirExample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCreateDirExample.Location = New System.Drawing.Point(168, 120)
        Me.lblCreateDirExample.Name = "lblCreateDirExample"
        Me.lblCreateDirExample.Size = New System.Drawing.Size(656, 152)
        Me.lblCreateDirExample.TabIndex = 11
        Me.lblCreateDirExample.Text = "Example: C:\My Music\Full Albums\Roxette - Look Sharp (1990) - 13 Look Sharp.mp3 " & _
            "will become C:\My Music\Full Albums\Roxette\Roxette - Look Sharp (1990) - 13 Look" & _
            " Sharp.mp3"
        Me.lblCreateDirExample.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtCreateDirSeparator
        '
        Me.txtCreateDirSeparator.Location = New System.Drawing.Point(8, 24)
        Me.txtCreateDirSeparator.Name = "txtCreateDirSeparator"
        Me.txtCreateDirSeparator.Size = New System.Drawing.Size(100, 20)
        Me.txtCreateDirSeparator.TabIndex = 9
        Me.txtCreateDirSeparator.Text = " - "
        '
        'numCreateDirLevels
        '
        Me.numCreateDirLevels.Location = New System.Drawing.Point(8, 64)
        Me.numCreateDirLevels.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numCreateDirLevels.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCreateDirLevels.Name = "numCreateDirLevels"
        Me.numCreateDirLevels.Size = New System.Drawing.Size(40, 20)
        Me.numCreateDirLevels.TabIndex = 7
        Me.numCreateDirLevels.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'cmdCreateDirRename
        '
        Me.cmdCreateDirRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCreateDirRename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCreateDirRename.Location = New System.Drawing.Point(96, 256)
        Me.cmdCreateDirRename.Name = "cmdCreateDirRename"
        Me.cmdCreateDirRename.Size = New System.Drawing.Size(64, 23)
        Me.cmdCreateDirRename.TabIndex = 5
        Me.cmdCreateDirRename.Text = "Rename"
        '
        'lblCreateDirSeparatorText
        '
        Me.lblCreateDirSeparatorText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCreateDirSeparatorText.Location = New System.Drawing.Point(8, 8)
        Me.lblCreateDirSeparatorText.Name = "lblCreateDirSeparatorText"
        Me.lblCreateDirSeparatorText.Size = New System.Drawing.Size(360, 23)
        Me.lblCreateDirSeparatorText.TabIndex = 10
        Me.lblCreateDirSeparatorText.Text = "Separator Text (Separating for example the artist from the album or song)"
        '
        'lblCreateDirLevels
        '
        Me.lblCreateDirLevels.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCreateDirLevels.Location = New System.Drawing.Point(8, 48)
        Me.lblCreateDirLevels.Name = "lblCreateDirLevels"
        Me.lblCreateDirLevels.Size = New System.Drawing.Size(392, 24)
        Me.lblCreateDirLevels.TabIndex = 8
        Me.lblCreateDirLevels.Text = "Specify how many directories to create from the filename (using the separator)"
        '
        'chkUseRenamingRules
        '
        Me.chkUseRenamingRules.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUseRenamingRules.Checked = True
        Me.chkUseRenamingRules.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRenamingRules.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseRenamingRules.Location = New System.Drawing.Point(8, 16)
        Me.chkUseRenamingRules.Name = "chkUseRenamingRules"
        Me.chkUseRenamingRules.Size = New System.Drawing.Size(184, 24)
        Me.chkUseRenamingRules.TabIndex = 5
        Me.chkUseRenamingRules.Text = "Use RenamingRules.txt"
        '
        'cmdAddFolders
        '
        Me.cmdAddFolders.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddFolders.Location = New System.Drawing.Point(496, 31)
        Me.cmdAddFolders.Name = "cmdAddFolders"
        Me.cmdAddFolders.Size = New System.Drawing.Size(64, 23)
        Me.cmdAddFolders.TabIndex = 3
        Me.cmdAddFolders.Text = "Folders ..."
        '
        'gbxCapital
        '
        Me.gbxCapital.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxCapital.Controls.Add(Me.chkChangeCase)
        Me.gbxCapital.Controls.Add(Me.rbtCapitalFirstOnly)
        Me.gbxCapital.Controls.Add(Me.rbtCapitalEveryWord)
        Me.gbxCapital.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxCapital.Location = New System.Drawing.Point(8, 255)
        Me.gbxCapital.Name = "gbxCapital"
        Me.gbxCapital.Size = New System.Drawing.Size(272, 90)
        Me.gbxCapital.TabIndex = 6
        Me.gbxCapital.TabStop = False
        Me.gbxCapital.Text = "Capital Letters"
        '
        'rbtCapitalFirstOnly
        '
        Me.rbtCapitalFirstOnly.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtCapitalFirstOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtCapitalFirstOnly.Location = New System.Drawing.Point(8, 64)
        Me.rbtCapitalFirstOnly.Name = "rbtCapitalFirstOnly"
        Me.rbtCapitalFirstOnly.Size = New System.Drawing.Size(256, 24)
        Me.rbtCapitalFirstOnly.TabIndex = 1
        Me.rbtCapitalFirstOnly.Text = "Rename files with capital letter in first word only"
        '
        'rbtCapitalEveryWord
        '
        Me.rbtCapitalEveryWord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtCapitalEveryWord.Checked = True
        Me.rbtCapitalEveryWord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtCapitalEveryWord.Location = New System.Drawing.Point(8, 40)
        Me.rbtCapitalEveryWord.Name = "rbtCapitalEveryWord"
        Me.rbtCapitalEveryWord.Size = New System.Drawing.Size(256, 24)
        Me.rbtCapitalEveryWord.TabIndex = 0
        Me.rbtCapitalEveryWord.TabStop = True
        Me.rbtCapitalEveryWord.Text = "Rename Files With Capital Letter In Each Word"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.chkRenamingCase)
        Me.GroupBox4.Controls.Add(Me.chkUseRenamingRules)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(408, 247)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(200, 72)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "RenamingRules.txt"
        '
        'chkRenamingCase
        '
        Me.chkRenamingCase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRenamingCase.Checked = True
        Me.chkRenamingCase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRenamingCase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRenamingCase.Location = New System.Drawing.Point(8, 40)
        Me.chkRenamingCase.Name = "chkRenamingCase"
        Me.chkRenamingCase.Size = New System.Drawing.Size(184, 24)
        Me.chkRenamingCase.TabIndex = 6
        Me.chkRenamingCase.Text = "Renaming rules ignores the case"
        '
        'prbMainProgressBar
        '
        Me.prbMainProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbMainProgressBar.Location = New System.Drawing.Point(8, 60)
        Me.prbMainProgressBar.Name = "prbMainProgressBar"
        Me.prbMainProgressBar.Size = New System.Drawing.Size(840, 23)
        Me.prbMainProgressBar.TabIndex = 10
        Me.prbMainProgressBar.Visible = False
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTools, Me.mnuHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(856, 24)
        Me.mnuMain.TabIndex = 11
        Me.mnuMain.Text = "MenuStrip1"
        '
        'pnlLine
        '
        Me.pnlLine.BackColor = System.Drawing.Color.Black
        Me.pnlLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine.ForeColor = System.Drawing.Color.Black
        Me.pnlLine.Location = New System.Drawing.Point(0, 24)
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.Size = New System.Drawing.Size(856, 1)
        Me.pnlLine.TabIndex = 12
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(856, 688)
        Me.Controls.Add(Me.pnlLine)
        Me.Controls.Add(Me.prbMainProgressBar)
        Me.Controls.Add(Me.chkLowercaseExtension)
        Me.Controls.Add(Me.chkUnderScoreToSpace)
        Me.Controls.Add(Me.chkExtendMinus)
        Me.Controls.Add(Me.gbxCapital)
        Me.Controls.Add(Me.tabGeneralSelection)
        Me.Controls.Add(Me.cmdAddFiles)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvwFiles)
        Me.Controls.Add(Me.sbInfo)
        Me.Controls.Add(Me.cmdAddFolders)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.mnuMain)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(11, 49)
        Me.MinimumSize = New System.Drawing.Size(864, 544)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MP3 Rename"
        Me.cnmLvwFilesMenu.ResumeLayout(False)
        CType(Me.Info, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGeneralSelection.ResumeLayout(False)
        Me.tabRename.ResumeLayout(False)
        Me.gbxRenameID3.ResumeLayout(False)
        Me.gbxRenameZip.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabAdvanced.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.numAdvancedNthInstance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.numAdvancedDeleteLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAdvancedDeleteFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.numAdvancedInsertPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.numAdvancedMoveDestinationPos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAdvancedMoveLengthPos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAdvancedMoveStartPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabID3.ResumeLayout(False)
        Me.tabDirToFile.ResumeLayout(False)
        Me.tabctrlDirsToFiles.ResumeLayout(False)
        Me.TabBaseDir.ResumeLayout(False)
        Me.TabBaseDir.PerformLayout()
        Me.tabSubDirLevels.ResumeLayout(False)
        Me.tabSubDirLevels.PerformLayout()
        CType(Me.numSubdirLevels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFileToDir.ResumeLayout(False)
        Me.tabFileToDir.PerformLayout()
        CType(Me.numCreateDirLevels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxCapital.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
