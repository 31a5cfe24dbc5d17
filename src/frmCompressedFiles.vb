''' <summary>
''' Dialog for editing the three unpack command templates kept in the shared Application object's
''' Uncompress settings. On load the ZIP, ACE and RAR templates fill their text boxes, and each Find
''' button replaces one box with a template rebuilt from the registry by frmCompressed. OK writes
''' all three back only after every box passes the placeholder check, while Cancel closes without
''' writing, so the settings change only on a successful OK.
''' </summary>
Public Class frmCompressedFiles
    Private MyAppl As Application

#Region " Initialization "

    Friend Sub New(ByRef obj As Application)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        MyAppl = obj


    End Sub

#End Region
#Region " Buttons "

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' InStr is 1-based and returns 0 for a missing token. Checks run Zip, Ace, Rar, testing
        ' MP3RenameTempDir before TheCompressedFile in each, and stop at the first failure, which
        ' is reported and focused while the dialog stays open.
        If InStr(Me.txtZip.Text, "MP3RenameTempDir") <= 0 Then
            Me.Alert_NotCompleted("Zip", "MP3RenameTempDir")
            Me.txtZip.Focus()
        ElseIf InStr(Me.txtZip.Text, "TheCompressedFile") <= 0 Then
            Me.Alert_NotCompleted("Zip", "TheCompressedFile")
            Me.txtZip.Focus()
        ElseIf InStr(Me.txtAce.Text, "MP3RenameTempDir") <= 0 Then
            Me.Alert_NotCompleted("Ace", "MP3RenameTempDir")
            Me.txtAce.Focus()
        ElseIf InStr(Me.txtAce.Text, "TheCompressedFile") <= 0 Then
            Me.Alert_NotCompleted("Ace", "TheCompressedFile")
            Me.txtAce.Focus()
        ElseIf InStr(Me.txtRar.Text, "MP3RenameTempDir") <= 0 Then
            Me.Alert_NotCompleted("Rar", "MP3RenameTempDir")
            Me.txtRar.Focus()
        ElseIf InStr(Me.txtRar.Text, "TheCompressedFile") <= 0 Then
            Me.Alert_NotCompleted("Rar", "TheCompressedFile")
            Me.txtRar.Focus()
        Else
            ' Reached only when all three boxes hold both tokens, so the settings are written
            ' together.
            MyAppl.Uncompress.ZIP = txtZip.Text
            MyAppl.Uncompress.ACE = txtAce.Text
            MyAppl.Uncompress.RAR = txtRar.Text
            Me.Close()
        End If
    End Sub

#End Region
#Region " Find Zip, Ace, or Rar Programs "

    Private Sub cmdFindZip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindZip.Click
        ' The frmCompressed instance is created only to call its template builder and is never
        ' shown.
        Dim obj As New frmCompressed

        Me.txtZip.Text = obj.CreateUncompressZipString
    End Sub
    Private Sub cmdFindAce_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindAce.Click
        Dim obj As New frmCompressed

        Me.txtAce.Text = obj.CreateUncompressAceString
    End Sub
    Private Sub cmdFindRar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindRar.Click
        Dim obj As New frmCompressed

        Me.txtRar.Text = obj.CreateUncompressRarString
    End Sub

#End Region
#Region " Loads / Saves "

    Private Sub frmCompressedFiles_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtZip.Text = MyAppl.Uncompress.ZIP
        txtAce.Text = MyAppl.Uncompress.ACE
        txtRar.Text = MyAppl.Uncompress.RAR
    End Sub

#End Region
#Region " Utilities "

    Private Sub Alert_NotCompleted(ByRef strCompressionType As String, ByRef strWhatToInclude As String)
        ' For example, a Zip template missing the folder token gives "Unpack Zip name must include
        ' MP3RenameTempDir!".
        MsgBox("Unpack " & strCompressionType & " name must include " & strWhatToInclude & "!")
    End Sub

#End Region
End Class
