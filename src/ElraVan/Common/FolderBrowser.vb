' Shows a modal folder-picker limited to file-system folders and returns the directory path the
' dialog holds once it closes.
Imports ElraVan.MP3Rename
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Namespace Global.ElraVan.Common
''' <summary>
''' Summary description for FolderBrowser.
''' </summary>
Class FolderBrowser
    Inherits FolderNameEditor
    ''' <summary>
    ''' Shared, so callers get a folder path without creating an instance of this class.
    ''' </summary>
    Shared Function SelectFolder() As String
        Dim dlg As New FolderNameEditor.FolderBrowser
        dlg.Description = "Select the directory"
        dlg.Style = FolderNameEditor.FolderBrowserStyles.RestrictToFilesystem
        dlg.ShowDialog()
        Return dlg.DirectoryPath
    End Function
End Class
End Namespace
