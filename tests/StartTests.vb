''' <summary>
''' Shows the main window the way startup does, checks its title and its five tabs, then changes two
''' settings and exits through the File menu. A second window shown afterwards must come up with the
''' changed values. The Finally block sets the original values back on whichever window is open and
''' closes it.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowLoadsAndKeepsItsValuesAcrossAStart()
        Dim frm As frmMain = ShowMainForm(New Application)
        Dim strSeparator As String = frm.txtSubdirSeparator.Text
        Dim blnLowercase As Boolean = frm.chkLowercaseExtension.Checked
        Try
            Assert.Equal(GetType(Application).Assembly.GetName().Name, frm.Text)
            Assert.Equal(5, frm.tabGeneralSelection.TabPages.Count)
            frm.txtSubdirSeparator.Text = " + "
            frm.chkLowercaseExtension.Checked = Not blnLowercase
            frm.mnuFileExit.PerformClick()

            frm = ShowMainForm(New Application)
            Assert.Equal(" + ", frm.txtSubdirSeparator.Text)
            Assert.Equal(Not blnLowercase, frm.chkLowercaseExtension.Checked)
        Finally
            frm.txtSubdirSeparator.Text = strSeparator
            frm.chkLowercaseExtension.Checked = blnLowercase
            frm.Close()
        End Try
    End Sub

End Class
