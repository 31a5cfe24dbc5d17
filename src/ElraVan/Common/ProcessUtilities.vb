Namespace Global.ElraVan.Common

''' <summary>
''' Process helpers.
''' </summary>
Public Class ProcessUtilities

    ''' <summary>
    ''' Runs a command line (quoted program, then its arguments) and returns when the program has
    ''' ended. Mono maps the "\" in the program's own paths (MONO_IOMAP); the program started
    ''' here gets the same mapping. Where the separator is "\" nothing changes.
    ''' </summary>
    Public Shared Sub ShellWait(ByVal strCommandLine As String)
        Shell(Replace(strCommandLine, "\", System.IO.Path.DirectorySeparatorChar), AppWinStyle.Hide, True)
    End Sub

End Class

End Namespace
