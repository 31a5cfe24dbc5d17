Namespace Global.ElraVan.Common

''' <summary>
''' System helpers; frmMain declares one and calls nothing on it yet.
''' </summary>
Public Class SysUtilities
End Class

End Namespace
