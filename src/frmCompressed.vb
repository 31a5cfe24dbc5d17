' Builds unpack command templates for ACE, RAR and ZIP archives from archiver paths read with
' GetKeyValue, which returns the supplied default "EMPTY" when a registry value is absent. Each
' builder adds extract switches and the placeholder tokens TheCompressedFile and MP3RenameTempDir,
' which frmCompressedFiles requires. With no archiver found, a dummy path under C:\ is used so the
' template still carries both tokens.
Imports ElraVan.Common.RegUtilities
Public Class frmCompressed
#Region " Uncompressers "
    Function CreateUncompressAceString() As String
        'Directory in registry
        Dim temp As String = GetKeyValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\WinAce\shell\open\command", "", "EMPTY")

        If temp <> "EMPTY" Then
            ' The WinAce open command is kept with its own quoting but loses its last five
            ' characters, so the value must be at least five characters long.
            temp = Left(temp, Len(temp) - 5) & " e ""TheCompressedFile"" ""MP3RenameTempDir"""

        Else
            temp = """C:\CouldNotFindWinACE\winace.exe"" e ""TheCompressedFile"" ""MP3RenameTempDir"""
        End If

        'Return string
        Return (temp)
    End Function
    Function CreateUncompressRarString() As String
        'Directory in registry
        Dim temp As String = GetKeyValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\WinRAR.exe", "", "EMPTY")

        If temp <> "EMPTY" Then
            ' The App Paths value is a bare executable path, so it is quoted; only this RAR form
            ' ends the target folder with a backslash.
            temp = """" & temp & """ E ""TheCompressedFile"" ""MP3RenameTempDir\"""
        Else
            temp = GetKeyValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\WinAce\shell\open\command", "", "EMPTY")
            If temp <> "EMPTY" Then
                ' Without WinRAR, WinAce's command is trimmed as in CreateUncompressAceString and
                ' also wrapped in quotes.
                temp = """" & Left(temp, Len(temp) - 5) & """ E ""TheCompressedFile"" ""MP3RenameTempDir"""

            Else
                temp = """C:\CouldNotFindWinRAR\winrar.exe"" E ""TheCompressedFile"" ""MP3RenameTempDir\"""
            End If
        End If

        'Return string
        Return (temp)
    End Function
    Function CreateUncompressZipString() As String
        'Directory in registry
        Dim temp As String = GetKeyValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\winzip.exe", "", "EMPTY")

        If temp <> "EMPTY" Then
            temp = """" & temp & """ -e -o ""TheCompressedFile"" ""MP3RenameTempDir"""
        Else
            temp = GetKeyValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Applications\winzip32.exe\shell\open\command", "", "EMPTY")
            ' Only a value containing a backslash is trimmed and given WinZip switches; "EMPTY"
            ' has none, so it reaches the fallbacks below.
            If InStr(temp, "\") > 0 Then
                temp = """" & Left(temp, Len(temp) - 5) & """ -e -o ""TheCompressedFile"" ""MP3RenameTempDir"""
            End If
            If temp = "EMPTY" Then
                ' The fallback order is WinAce, then WinRAR, then the dummy WinZip path.
                temp = GetKeyValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\WinAce\shell\open\command", "", "EMPTY")
                If temp <> "EMPTY" Then
                    temp = """" & Left(temp, Len(temp) - 5) & """ e ""TheCompressedFile"" ""MP3RenameTempDir""" 'The winace.exe directory
                End If
                If temp = "EMPTY" Then
                    temp = GetKeyValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\WinRAR.exe", "", "EMPTY")
                    If temp <> "EMPTY" Then
                        temp = """" & temp & """ E ""TheCompressedFile"" ""MP3RenameTempDir\"""

                    Else
                        temp = """C:\CouldNotFindWinZip\Winzip32.exe"" -e -o ""TheCompressedFile"" ""MP3RenameTempDir"""
                    End If
                End If
            End If
        End If

        'Return the program's string
        Return (temp)
    End Function
#End Region

End Class
