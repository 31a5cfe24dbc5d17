' Stand-in for System.Windows.Forms.Design.FolderNameEditor, whose FolderBrowser.ShowDialog Mono
' does not implement. Compiled only when not building on Windows (see ElraVanMP3Rename.vbproj);
' FolderBrowser.vb sits in ElraVan.Common, so its "Inherits FolderNameEditor" binds to this class.
' It picks the folder with WinForms' FolderBrowserDialog.
Namespace Global.ElraVan.Common

Public Class FolderNameEditor

    Protected Enum FolderBrowserStyles
        RestrictToFilesystem
    End Enum

    Protected Class FolderBrowser
        Public Description As String
        Public Style As FolderBrowserStyles
        Public DirectoryPath As String = ""

        Public Function ShowDialog() As DialogResult
            Using dlgFolder As New FolderBrowserDialog
                dlgFolder.Description = Description
                ShowDialog = dlgFolder.ShowDialog()
                If ShowDialog = DialogResult.OK Then
                    DirectoryPath = dlgFolder.SelectedPath
                End If
            End Using
        End Function
    End Class

End Class

End Namespace
