' Declares the main window's controls and its form-level state, and builds the form. The
' constructor creates the designer controls first, then stores the caller's application object,
' then runs the form's own initialization, so later setup can rely on both controls and MyAppl
' already being set. Dispose releases the designer component container along with the form.
Imports System
Imports ElraVan.Common
Imports System.ComponentModel

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Unlike most fields below, this one is not declared WithEvents, so no Handles clause can
    ''' attach to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Declaring a control WithEvents means any handler with a matching Handles clause is attached
    ''' whenever the field is assigned and detached if it is reassigned.
    ''' </summary>
    Public WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The panel declared next is a separate StatusBarPanel field, so code can change that panel's
    ''' text directly rather than going through the status bar's Panels collection.
    ''' </summary>
    Friend WithEvents sbInfo As System.Windows.Forms.StatusBar
    Friend WithEvents Info As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsCheckForUpdatesNow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsCheckForUpdatesEveryMonth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabSubDirLevels As System.Windows.Forms.TabPage
    Friend WithEvents TabBaseDir As System.Windows.Forms.TabPage
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents lblSubdirSeparator As System.Windows.Forms.Label
    Friend WithEvents lblSubdirLevels As System.Windows.Forms.Label
    Friend WithEvents numSubdirLevels As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSubdirExample As System.Windows.Forms.Label
    Friend WithEvents txtSubdirSeparator As System.Windows.Forms.TextBox
    Friend WithEvents lblBasedirExample As System.Windows.Forms.Label
    Friend WithEvents lblBasedirSeparator As System.Windows.Forms.Label
    Friend WithEvents txtBasedirSeparator As System.Windows.Forms.TextBox
    Friend WithEvents txtBasedirDir As System.Windows.Forms.TextBox
    Friend WithEvents lblBasedirDir As System.Windows.Forms.Label
    Friend WithEvents lblCreateDirExample As System.Windows.Forms.Label
    Friend WithEvents lblCreateDirSeparatorText As System.Windows.Forms.Label
    Friend WithEvents lblCreateDirLevels As System.Windows.Forms.Label
    Friend WithEvents numCreateDirLevels As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkCreateDirRemoveDirFromFile As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The tab pages declared around it are separate fields, so code can refer to a page by name
    ''' rather than by its index within this control.
    ''' </summary>
    Friend WithEvents tabGeneralSelection As System.Windows.Forms.TabControl
    Friend WithEvents chkRenameForceToMP3 As System.Windows.Forms.CheckBox
    Friend WithEvents gbxRenameID3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRenameChangeID3 As System.Windows.Forms.Button
    Friend WithEvents chkRenameUseID3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRenameUnzip As System.Windows.Forms.CheckBox
    Friend WithEvents gbxRenameZip As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRenameZip As System.Windows.Forms.Button
    Friend WithEvents chkID3IgnoreExistingID3 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdID3FileToID3 As System.Windows.Forms.Button
    Friend WithEvents chkUseRenamingRules As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAddFiles As System.Windows.Forms.Button
    Friend WithEvents cmdAddFolders As System.Windows.Forms.Button
    Friend WithEvents gbxCapital As System.Windows.Forms.GroupBox
    Friend WithEvents rbtCapitalEveryWord As System.Windows.Forms.RadioButton
    Friend WithEvents rbtCapitalFirstOnly As System.Windows.Forms.RadioButton
    Friend WithEvents chkExtendMinus As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnderScoreToSpace As System.Windows.Forms.CheckBox
    Friend WithEvents chkLowercaseExtension As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkChangeCase As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents tabDirToFile As System.Windows.Forms.TabPage
    Friend WithEvents tabID3 As System.Windows.Forms.TabPage
    Friend WithEvents tabFileToDir As System.Windows.Forms.TabPage
    Friend WithEvents tabRename As System.Windows.Forms.TabPage
    Friend WithEvents tabAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents chkRenamingCase As System.Windows.Forms.CheckBox
    Friend WithEvents txtCreateDirSeparator As System.Windows.Forms.TextBox
    Friend WithEvents rbtRenameRemixToParanthesis As System.Windows.Forms.RadioButton
    Friend WithEvents rbtRenameRemixToBrackets As System.Windows.Forms.RadioButton
    Friend WithEvents chkRenameChangeRemixes As System.Windows.Forms.CheckBox
    Friend WithEvents tabctrlDirsToFiles As System.Windows.Forms.TabControl
    Friend WithEvents mnuToolsUseExample As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A context menu for the file list; its two items are also WithEvents fields, so their click
    ''' handlers bind the same way as the main menu's.
    ''' </summary>
    Friend WithEvents cnmLvwFilesMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilesDeleteSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilesClearList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdBasedirRename As System.Windows.Forms.Button
    Friend WithEvents cmdBasedirPreview As System.Windows.Forms.Button
    Friend WithEvents cmdSubdirRename As System.Windows.Forms.Button
    Friend WithEvents cmdSubdirPreview As System.Windows.Forms.Button
    Friend WithEvents cmdCreateDirRename As System.Windows.Forms.Button
    Friend WithEvents cmdRenameRename As System.Windows.Forms.Button
    Friend WithEvents cmdCreateDirPreview As System.Windows.Forms.Button
    Friend WithEvents cmdRenamePreview As System.Windows.Forms.Button
    Friend WithEvents lblRenameExample As System.Windows.Forms.Label
    Friend WithEvents lblAdvancedExample As System.Windows.Forms.Label
    Friend WithEvents cmdAdvancedPreview As System.Windows.Forms.Button
    Friend WithEvents cmdAdvancedRename As System.Windows.Forms.Button
    Friend WithEvents cmdID3Preview As System.Windows.Forms.Button

    'Globals
    Dim MyAppl As Application
    ''' <summary>
    ''' A class-level Dim declares a Private field, so this and the next two are reachable only from
    ''' the partial parts of frmMain.
    ''' </summary>
    Dim SY As SysUtilities
    Dim FU As FileUtilities
    Dim Ren As Renaming
    ' Set on the first activation, so the version check runs once.
    Dim ActivatedBefore As Boolean


#Region "Initializing and closing"

    ''' <summary>
    ''' The application object arrives through the only constructor shown, so the form cannot be
    ''' built with this signature without supplying one.
    ''' </summary>
    Public Sub New(ByRef objA As Application)
        ' The base Form is constructed before any control exists, as the designer-generated
        ' controls are added to it afterwards.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Stored after InitializeComponent and before InitMyself, so anything that initialization
        ' reads from MyAppl already has the caller's object.
        MyAppl = objA

        'Add any initialization after the InitializeComponent() call
        InitMyself()

    End Sub

    ''' <summary>
    ''' Disposing is True for an explicit Dispose call and False when called during finalization,
    ''' where other managed objects must not be touched.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' The container is tested for Nothing before use, as it is only created when the
            ' designer adds components that need it, and calling Dispose on Nothing would throw.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs last and in both cases, so the form's own window and controls are
        ' released even when Disposing is False.
        MyBase.Dispose(Disposing)
    End Sub

#End Region


End Class
