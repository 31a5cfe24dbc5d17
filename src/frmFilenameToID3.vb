' Lets the user edit the ordered list of patterns kept in the Application's ID3DetectionFormats.
' Load copies that array into the list box, which then holds every edit. OK copies the list back
' into a new array, while Cancel closes without writing anything. Double-clicking a tag name
' inserts it as "<Tag>" at the caret of the pattern box, Add appends the box text to the list, and
' the scroll bar moves the selected entry up or down.
Partial Public Class frmFilenameToID3
    Private myappl As Application

    Friend Sub New(ByVal obj As Application)
        InitializeComponent()
        myappl = obj
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        lstID3Format.Items.Add(txtID3Format.Text)
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        lstID3Format.Items.Remove(lstID3Format.SelectedItem)
    End Sub

    Private Sub lstID3Tags_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstID3Tags.DoubleClick
        Dim s As String
        Dim i As Integer
        Dim sb As Text.StringBuilder
        ' Splits the text at the caret and puts the bracketed tag between the halves; for "a - b"
        ' with the caret at 2 and tag Title, the result is "a <Title>- b".
        s = txtID3Format.Text
        i = txtID3Format.SelectionStart
        sb = New Text.StringBuilder
        sb.Append(s.Substring(0, i))
        sb.Append("<") : sb.Append(lstID3Tags.SelectedItem) : sb.Append(">")
        sb.Append(s.Substring(i, s.Length - i))
        txtID3Format.Text = sb.ToString
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim I As Integer
        ' With no entries the bounds are 0 To -1, which gives an empty array; otherwise positions
        ' 1 to Count fill indexes 0 to Count-1.
        Dim tmparr(0 To lstID3Format.Items.Count - 1) As String
        For I = 1 To lstID3Format.Items.Count
            tmparr(I - 1) = DirectCast(lstID3Format.Items(I - 1), String)
        Next
        myappl.ID3DetectionFormats = tmparr
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmFilenameToID3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        lstID3Format.Items.Clear()
        For i = 1 To myappl.ID3DetectionFormats.Length
            lstID3Format.Items.Add(myappl.ID3DetectionFormats(i - 1))
        Next
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        Dim i As Integer
        Dim s As String
        ' Skips the EndScroll event that follows each arrow click, so that one click moves the
        ' entry only once.
        If e.Type = ScrollEventType.EndScroll Then Exit Sub
        ' At the highest value the down arrow leaves the value as it is.
        If e.NewValue > VScrollBar1.Value OrElse e.Type = ScrollEventType.SmallIncrement Then
            ' Move down
            s = DirectCast(lstID3Format.SelectedItem, String)
            ' IndexOf returns the first equal string, so with duplicate entries that one is moved;
            ' with nothing selected it returns -1 and the list stays unchanged.
            i = lstID3Format.Items.IndexOf(s)
            ' The last entry cannot move further down.
            If i >= 0 AndAlso i < lstID3Format.Items.Count - 1 Then
                lstID3Format.Items.RemoveAt(i)
                lstID3Format.Items.Insert(i + 1, s)

                ' Reselecting the moved entry keeps it as the target of the next click.
                lstID3Format.SelectedIndex = i + 1
            End If
        Else
            ' Move up
            s = DirectCast(lstID3Format.SelectedItem, String)
            i = lstID3Format.Items.IndexOf(s)
            ' The first entry cannot move further up.
            If i > 0 Then
                lstID3Format.Items.RemoveAt(i)
                lstID3Format.Items.Insert(i - 1, s)

                lstID3Format.SelectedIndex = i - 1
            End If
        End If
    End Sub
End Class
