' Edits the single pattern in the Application's ID3ToFileNameFormat. Load shows it in the text
' box, double-clicking a tag inserts "<Tag>" at the caret, and Reset puts back a built-in default.
' Only OK writes the text back, while Cancel closes without saving.
Partial Public Class frmID3ToFilename
    Private MyAppl As Application

    Friend Sub New(ByRef objA As Application)
        InitializeComponent()
        MyAppl = objA
    End Sub

    Private Sub lbxID3Tags_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxID3Tags.DoubleClick
        Dim s As String
        Dim i As Integer
        Dim sb As Text.StringBuilder
        s = txtID3FileFormat.Text
        i = txtID3FileFormat.SelectionStart
        sb = New Text.StringBuilder
        ' Text before SelectionStart, the bracketed tag, then the rest; with an empty box and the
        ' caret at 0 the result is just the tag, such as "<Artist>".
        sb.Append(s.Substring(0, i))
        sb.Append("<") : sb.Append(lbxID3Tags.SelectedItem) : sb.Append(">")
        sb.Append(s.Substring(i, s.Length - i))
        txtID3FileFormat.Text = sb.ToString
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MyAppl.ID3ToFileNameFormat = txtID3FileFormat.Text
        Me.Close()
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ' Each tag name sits in angle brackets, the same form the tag list inserts.
        txtID3FileFormat.Text = "<Artist> - <Album> - <Track> - <Title>.mp3"
    End Sub

    Private Sub frmID3ToFilename_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtID3FileFormat.Text = MyAppl.ID3ToFileNameFormat
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
