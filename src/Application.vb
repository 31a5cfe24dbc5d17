''' <summary>
''' Holds what the forms and classes share as MyAppl, and starts the program.
''' </summary>
Public Class Application

#Region "Variables"
    ''' <summary>
    ''' Command lines that unpack each kind of archive, holding the placeholders
    ''' TheCompressedFile and MP3RenameTempDir.
    ''' </summary>
    Public Structure UncompressCommands
        Public ZIP As String
        Public ACE As String
        Public RAR As String
    End Structure

    Public Uncompress As UncompressCommands
    Public ID3ToFileNameFormat As String
    Public ID3DetectionFormats As String()
    Public colFiles As Collection
#End Region

#Region "Start"
    <STAThread()> _
    Public Shared Sub Main()
        Dim objApplication As New Application
        Dim objAppMain As New AppMain(objApplication)
        objAppMain.ShowMain()
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' This class hides System.Windows.Forms.Application in the root namespace, so the members
    ''' the forms call on that name are handed on to it.
    ''' </summary>
    Public Shared ReadOnly Property ProductName() As String
        Get
            Return System.Windows.Forms.Application.ProductName
        End Get
    End Property

    Public Shared Sub DoEvents()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub ShowAboutBox()
        MsgBox(ProductName & vbNewLine & "Version " & GetType(Application).Assembly.GetName.Version.ToString, MsgBoxStyle.Information, "About " & ProductName)
    End Sub
#End Region

End Class
