' Shared helpers empty a combo box or a list box by removing item 0 until none remain; a control
' that is already empty skips the loop.
Imports ElraVan.MP3Rename
#Region "Imports Section"
Imports System
Imports System.Windows.Forms
#End Region

Namespace Global.ElraVan.Common

#Region "Class FormComboBox"
Public Class FormComboBoxHelper
    Public Shared Sub Clear(ByVal Combox As ComboBox)
        ' Debug.Assert checks for Nothing only in debug builds.
        System.Diagnostics.Debug.Assert(Not Combox Is Nothing)
        While (Combox.Items.Count) > 0
            Combox.Items.RemoveAt(0)
        End While
    End Sub
End Class
#End Region

#Region "Class FormListBox"
Public Class FormListBoxHelper
    Public Shared Sub Clear(ByVal ListBox As ListBox)
        ' Same debug-only check as the combo box helper.
        System.Diagnostics.Debug.Assert(Not ListBox Is Nothing)
        While (ListBox.Items.Count) > 0
            ListBox.Items.RemoveAt(0)
        End While
    End Sub
End Class
#End Region

End Namespace
