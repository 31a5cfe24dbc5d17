Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports ElraVan.Common

''' <summary>
''' The update checks, on the paths that end without a message box. The tests' App.config points
''' the update address at a local port where nothing listens unless a test listens there.
''' </summary>
Public Class VersionCheckTests

    ''' <summary>
    ''' The port comes from the same UpdateAddress setting the check uses, so a test listener binds
    ''' where the check connects.
    ''' </summary>
    Private Shared ReadOnly intPort As Integer = New Uri(System.Configuration.ConfigurationManager.AppSettings("UpdateAddress")).Port

    ''' <summary>
    ''' A thread that takes one request on the listener and, after intDelay milliseconds, answers
    ''' it with a server error.
    ''' </summary>
    Private Shared Function AnswerWithAnError(ByVal objListener As TcpListener, ByVal intDelay As Integer) As Threading.Thread
        ' Reads up to 1024 bytes of the request before answering, so the reply comes after the
        ' client has sent. The delay lets a test see whether its caller waited for the answer.
        Dim thrServer As New Threading.Thread(Sub()
                                                  Using objClient As TcpClient = objListener.AcceptTcpClient()
                                                      ' A 500 status line followed by a blank line, which
                                                      ' ends the headers of an otherwise empty response.
                                                      Dim arrAnswer As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.0 500 Error" & vbCrLf & vbCrLf)
                                                      objClient.GetStream().Read(New Byte(1023) {}, 0, 1024)
                                                      Threading.Thread.Sleep(intDelay)
                                                      objClient.GetStream().Write(arrAnswer, 0, arrAnswer.Length)
                                                  End Using
                                              End Sub)
        ' Joining the returned thread succeeds only once one connection has been accepted and
        ' answered.
        thrServer.Start()
        Return thrServer
    End Function

    <Fact>
    Public Sub CheckingNowWithoutAServerRaisesTheError()
        ' With nothing listening on the port, the connection fails, and an immediate check lets
        ' the WebException out.
        Assert.Throws(Of WebException)(Sub() Call New VersionCheck().CheckNewVersion())
    End Sub

    <Fact>
    Public Sub MonthlyCheckIsKeptAndAsksOnlyWhenDue()
        Dim objCheck As New VersionCheck
        ' Saved first so the Finally block can put the user's choice back.
        Dim blnMonthly As Boolean = objCheck.GetMonthlyVersionCheck(False)
        Dim objListener As New TcpListener(IPAddress.Loopback, intPort)
        Try
            objCheck.SetMonthlyVersionCheck(True)
            Assert.True(objCheck.GetMonthlyVersionCheck(False))
            objListener.Start()

            ' Checked today: the server is not asked.
            SaveSetting(Application.ProductName, "VersionCheck", "LastCheck", Date.Today.ToString("yyyy-MM-dd"))
            objCheck.ScheduleCheckNewVersion()
            ' No pending connection shows that the check made no request when the last check was
            ' today.
            Assert.False(objListener.Pending())

            ' Due: the server is asked, and its failure stays silent.
            SaveSetting(Application.ProductName, "VersionCheck", "LastCheck", Date.Today.AddMonths(-1).ToString("yyyy-MM-dd"))
            Dim thrServer As Threading.Thread = AnswerWithAnError(objListener, 0)
            objCheck.ScheduleCheckNewVersion()
            ' A join within 10 seconds shows the request arrived. Reaching this line without an
            ' exception shows the 500 answer stayed silent.
            Assert.True(thrServer.Join(10000))
        Finally
            objListener.Stop()
            objCheck.SetMonthlyVersionCheck(blnMonthly)
        End Try
    End Sub

    <Fact>
    Public Sub TheFirstActivationChecksWithoutHoldingTheWindow()
        Dim objCheck As New VersionCheck
        Dim blnMonthly As Boolean = objCheck.GetMonthlyVersionCheck(False)
        Dim objListener As New TcpListener(IPAddress.Loopback, intPort)
        Dim frm As frmMain = ShowMainForm(New Application)
        Try
            objCheck.SetMonthlyVersionCheck(True)
            SaveSetting(Application.ProductName, "VersionCheck", "LastCheck", Date.Today.AddMonths(-1).ToString("yyyy-MM-dd"))
            objListener.Start()
            Dim thrServer As Threading.Thread = AnswerWithAnError(objListener, 3000)
            Dim objWatch As Stopwatch = Stopwatch.StartNew()
            ' Clears the private flag so the handler treats this call as the first activation,
            ' even though Show may already have activated the window.
            GetType(frmMain).GetField("ActivatedBefore", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, False)
            GetType(frmMain).GetMethod("frmMain_Activated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm, EventArgs.Empty})
            ' The server waits 3000 ms before answering, so returning within 2000 ms shows the
            ' handler did not wait for the check.
            Assert.InRange(objWatch.ElapsedMilliseconds, 0, 2000)
            Assert.True(thrServer.Join(10000))
        Finally
            objListener.Stop()
            objCheck.SetMonthlyVersionCheck(blnMonthly)
            frm.Close()
        End Try
    End Sub

End Class
