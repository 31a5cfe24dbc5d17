Partial Public Class frmFilenameToID3
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents lstID3Format As System.Windows.Forms.ListBox
    Friend WithEvents txtID3Format As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstID3Tags As System.Windows.Forms.ListBox
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFilenameToID3))
        Me.lstID3Format = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtID3Format = New System.Windows.Forms.TextBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lstID3Tags = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstID3Format
        '
        Me.lstID3Format.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstID3Format.Items.AddRange(New Object() {"<Artist> - <Album> - <Track> - <Title>", _
            "<Artist> - <Album> <Track> - <Title>", _
            "<Artist> - <Track> - <Title>", _
            "(<Track>) <Artist> - <Title>", _
            "<Artist>\<Album>\<Track>. <Title>", _
            "<Artist>\<Album> (<Year>)\<Track> - <Title>", _
            "<Artist>\<Album>\<Track> - <Title>", _
            "<Artist> - <Album> - <Title>", _
            "<Artist> - <Title>"})
        Me.lstID3Format.Location = New System.Drawing.Point(8, 40)
        Me.lstID3Format.Name = "lstID3Format"
        Me.lstID3Format.Size = New System.Drawing.Size(296, 134)
        Me.lstID3Format.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "These are the formats that I have my MP3s in: (ALL these apply, and the top one i" & _
        "s tried for a match first, then the 2nd etc)"
        '
        'txtID3Format
        '
        Me.txtID3Format.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtID3Format.Location = New System.Drawing.Point(8, 193)
        Me.txtID3Format.Name = "txtID3Format"
        Me.txtID3Format.Size = New System.Drawing.Size(296, 20)
        Me.txtID3Format.TabIndex = 2
        Me.txtID3Format.Text = "<Artist> - <Album> - <Track> - <Title>"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(304, 193)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(64, 23)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "Add"
        '
        'lstID3Tags
        '
        Me.lstID3Tags.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstID3Tags.Items.AddRange(New Object() {"Artist", _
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
        Me.lstID3Tags.Location = New System.Drawing.Point(400, 32)
        Me.lstID3Tags.Name = "lstID3Tags"
        Me.lstID3Tags.Size = New System.Drawing.Size(128, 147)
        Me.lstID3Tags.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(400, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Available tags"
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VScrollBar1.Location = New System.Drawing.Point(304, 40)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 32)
        Me.VScrollBar1.TabIndex = 6
        '
        'cmdRemove
        '
        Me.cmdRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRemove.Location = New System.Drawing.Point(304, 88)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(64, 23)
        Me.cmdRemove.TabIndex = 7
        Me.cmdRemove.Text = "Remove"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(464, 193)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 23)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(392, 193)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(64, 23)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Cancel"
        '
        'frmFilenameToID3
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(536, 230)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstID3Tags)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.txtID3Format)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstID3Format)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(544, 256)
        Me.Name = "frmFilenameToID3"
        Me.Text = "Filename to ID3 detection rules"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
