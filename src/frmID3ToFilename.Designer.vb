Partial Public Class frmID3ToFilename
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbxID3Tags As System.Windows.Forms.ListBox
    Friend WithEvents txtID3FileFormat As System.Windows.Forms.TextBox
    Friend WithEvents cmdReset As System.Windows.Forms.Button

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbxID3Tags = New System.Windows.Forms.ListBox
        Me.txtID3FileFormat = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdReset = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbxID3Tags
        '
        Me.lbxID3Tags.Items.AddRange(New Object() {"Artist", _
                "Album", _
                "Track", _
                "Title", _
                "Year", _
                "Comment", _
                "Composer", _
                "OriginalArtist", _
                "Copyright", _
                "URL", _
                "EncodedBy"})
        Me.lbxID3Tags.Location = New System.Drawing.Point(8, 32)
        Me.lbxID3Tags.Name = "lbxID3Tags"
        Me.lbxID3Tags.Size = New System.Drawing.Size(128, 147)
        Me.lbxID3Tags.TabIndex = 0
        '
        'txtID3FileFormat
        '
        Me.txtID3FileFormat.Location = New System.Drawing.Point(152, 32)
        Me.txtID3FileFormat.Name = "txtID3FileFormat"
        Me.txtID3FileFormat.Size = New System.Drawing.Size(360, 20)
        Me.txtID3FileFormat.TabIndex = 1
        Me.txtID3FileFormat.Text = "<Artist> - <Album> - <Track> - <Title>.mp3"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(440, 160)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(152, 160)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(512, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Doubleclick on one of the available ID3 tags, to insert it at the current positio" & _
        "n in the textbox at the right"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(416, 56)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(96, 23)
        Me.cmdReset.TabIndex = 5
        Me.cmdReset.Text = "Reset to default"
        '
        'frmID3ToFilename
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 189)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdReset, Me.Label1, Me.cmdCancel, Me.cmdOK, Me.txtID3FileFormat, Me.lbxID3Tags})
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmID3ToFilename"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmID3ToFilename"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
