Namespace Global.ElraVan.Common

''' <summary>
''' The common dialogs that pick files and folders.
''' </summary>
Public Class NSCommonControls

    ''' <summary>
    ''' The full paths chosen in a multi-select open-file dialog; an empty array when cancelled.
    ''' </summary>
    Public Function OpenFiles() As String()
        Using dlgOpen As New OpenFileDialog
            dlgOpen.Multiselect = True
            If dlgOpen.ShowDialog() = DialogResult.OK Then
                Return dlgOpen.FileNames
            End If
        End Using
        Return New String() {}
    End Function

    Public Function OpenFolder() As String
        Return FolderBrowser.SelectFolder()
    End Function

End Class

End Namespace
