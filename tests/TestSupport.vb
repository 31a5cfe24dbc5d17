Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Temp folders, files and the main window, as the tests need them.
''' </summary>
Friend Module TestSupport

    ''' <summary>
    ''' A new empty folder under the temp folder; the paths below it are built with "\", as the
    ''' program builds them.
    ''' </summary>
    Friend Function NewTempFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "mp3rename-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>
    ''' Creates strFile, and its folders, holding arrBytes.
    ''' </summary>
    Friend Sub MakeFile(ByVal strFile As String, ByVal arrBytes As Byte())
        Directory.CreateDirectory(Path.GetDirectoryName(Replace(strFile, "\", "/")))
        File.WriteAllBytes(strFile, arrBytes)
    End Sub

    ''' <summary>
    ''' Creates the main window the way Sub Main does and shows it, so that it loads its settings.
    ''' </summary>
    Friend Function ShowMainForm(ByVal objApplication As Application) As frmMain
        Dim objAppMain As New AppMain(objApplication)
        objAppMain.frm.Show()
        Return objAppMain.frm
    End Function

    ''' <summary>
    ''' Drops the paths on the file list, through the form's own drag and drop handler.
    ''' </summary>
    Friend Sub DropOnFileList(ByVal frm As frmMain, ByVal ParamArray arrPaths As String())
        Dim objArgs As New DragEventArgs(New DataObject(DataFormats.FileDrop, arrPaths), 0, 0, 0, DragDropEffects.Link, DragDropEffects.Link)
        GetType(frmMain).GetMethod("lvwFiles_DragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm.lvwFiles, objArgs})
    End Sub

    ''' <summary>
    ''' The Tag of each listed file: its path on disk.
    ''' </summary>
    Friend Function ListedPaths(ByVal frm As frmMain) As String()
        Return frm.lvwFiles.Items.Cast(Of ListViewItem)().Select(Function(lviItem) CStr(lviItem.Tag)).ToArray()
    End Function

    ''' <summary>
    ''' Clicks the button and closes each message box that opens meanwhile; gives how many did.
    ''' </summary>
    Friend Function ClickClosingMessageBoxes(ByVal cmdButton As Button) As Integer
        Dim intClosed As Integer = 0
        Using tmrCloser As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler tmrCloser.Tick, Sub()
                                           For Each frmOpen As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(frm) frm.Modal).ToArray()
                                               frmOpen.Close()
                                               intClosed += 1
                                           Next
                                       End Sub
            tmrCloser.Start()
            cmdButton.PerformClick()
        End Using
        Return intClosed
    End Function

End Module
