Namespace Global.ElraVan.Common

''' <summary>
''' Registry helpers.
''' </summary>
Public Class RegUtilities

    ''' <summary>
    ''' The value strValueName ("" for the default value) under the full key path, such as
    ''' "HKEY_LOCAL_MACHINE\SOFTWARE\...", or strDefault when the key or value is missing.
    ''' </summary>
    Public Shared Function GetKeyValue(ByVal strKeyPath As String, ByVal strValueName As String, ByVal strDefault As String) As String
        Dim objValue As Object = Microsoft.Win32.Registry.GetValue(strKeyPath, strValueName, strDefault)
        If objValue Is Nothing Then
            Return strDefault
        End If
        Return CStr(objValue)
    End Function

End Class

End Namespace
