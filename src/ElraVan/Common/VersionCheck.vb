Imports System.Globalization

Namespace Global.ElraVan.Common

''' <summary>
''' Asks the update server for the newest version of the program, now or once a month. Its
''' address is the appSettings value UpdateAddress in the program's App.config.
''' </summary>
Public Class VersionCheck

    Private Const strSection As String = "VersionCheck"
    Private Const strDateFormat As String = "yyyy-MM-dd"

#Region "Settings"
    Public Function GetMonthlyVersionCheck(ByVal blnDefault As Boolean) As Boolean
        Return CBool(GetSetting(System.Windows.Forms.Application.ProductName, strSection, "Monthly", CStr(blnDefault)))
    End Function

    Public Sub SetMonthlyVersionCheck(ByVal blnCheck As Boolean)
        SaveSetting(System.Windows.Forms.Application.ProductName, strSection, "Monthly", CStr(blnCheck))
    End Sub
#End Region

#Region "Checks"
    ''' <summary>
    ''' Reads the newest version from the first line of the update address, keeps the date of
    ''' this check and tells whether it is newer than the running program. Errors go to the
    ''' caller.
    ''' </summary>
    Public Sub CheckNewVersion()
        Dim verRunning As Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
        Dim verNewest As Version
        Using objClient As New System.Net.WebClient
            verNewest = New Version(Split(objClient.DownloadString(System.Configuration.ConfigurationManager.AppSettings("UpdateAddress")), vbLf)(0).Trim)
        End Using
        SaveSetting(System.Windows.Forms.Application.ProductName, strSection, "LastCheck", Date.Today.ToString(strDateFormat, CultureInfo.InvariantCulture))

        If verNewest > verRunning Then
            MsgBox("A newer version exists: " & verNewest.ToString & " (you have " & verRunning.ToString & ").", MsgBoxStyle.Information)
        Else
            MsgBox("You have the newest version: " & verRunning.ToString & " (the newest is " & verNewest.ToString & ").", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Runs CheckNewVersion when the monthly check is on and the last check is a month old or
    ''' was never made. It also runs on a thread with no handler, so a failure stays silent.
    ''' </summary>
    Public Sub ScheduleCheckNewVersion()
        Try
            Dim strLastCheck As String = GetSetting(System.Windows.Forms.Application.ProductName, strSection, "LastCheck", "")
            If GetMonthlyVersionCheck(False) AndAlso (strLastCheck = "" OrElse _
                Date.ParseExact(strLastCheck, strDateFormat, CultureInfo.InvariantCulture).AddMonths(1) <= Date.Today) Then
                CheckNewVersion()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class

End Namespace
