Partial Class frmCompressedFiles
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

	'This call is required by the Windows Form Designer.
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtAce As System.Windows.Forms.TextBox
    Public WithEvents txtRar As System.Windows.Forms.TextBox
    Public WithEvents txtZip As System.Windows.Forms.TextBox
    Public WithEvents lblACE As System.Windows.Forms.Label
    Public WithEvents lblRAR As System.Windows.Forms.Label
    Public WithEvents lblZip As System.Windows.Forms.Label
    Public WithEvents cmdFindAce As System.Windows.Forms.Button
    Public WithEvents cmdFindRar As System.Windows.Forms.Button
    Public WithEvents cmdFindZip As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdFindAce = New System.Windows.Forms.Button
        Me.cmdFindRar = New System.Windows.Forms.Button
        Me.cmdFindZip = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtAce = New System.Windows.Forms.TextBox
        Me.txtRar = New System.Windows.Forms.TextBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.lblACE = New System.Windows.Forms.Label
        Me.lblRAR = New System.Windows.Forms.Label
        Me.lblZip = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdFindAce
        '
        Me.cmdFindAce.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFindAce.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindAce.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFindAce.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFindAce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindAce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFindAce.Location = New System.Drawing.Point(360, 120)
        Me.cmdFindAce.Name = "cmdFindAce"
        Me.cmdFindAce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFindAce.Size = New System.Drawing.Size(65, 25)
        Me.cmdFindAce.TabIndex = 21
        Me.cmdFindAce.Text = "Find it"
        '
        'cmdFindRar
        '
        Me.cmdFindRar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFindRar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindRar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFindRar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFindRar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindRar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFindRar.Location = New System.Drawing.Point(360, 72)
        Me.cmdFindRar.Name = "cmdFindRar"
        Me.cmdFindRar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFindRar.Size = New System.Drawing.Size(65, 25)
        Me.cmdFindRar.TabIndex = 20
        Me.cmdFindRar.Text = "Find it"
        '
        'cmdFindZip
        '
        Me.cmdFindZip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFindZip.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindZip.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFindZip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFindZip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindZip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFindZip.Location = New System.Drawing.Point(360, 24)
        Me.cmdFindZip.Name = "cmdFindZip"
        Me.cmdFindZip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFindZip.Size = New System.Drawing.Size(65, 25)
        Me.cmdFindZip.TabIndex = 19
        Me.cmdFindZip.Text = "Find it"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(112, 152)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(8, 152)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 17
        Me.cmdOK.Text = "OK"
        '
        'txtAce
        '
        Me.txtAce.AcceptsReturn = True
        Me.txtAce.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAce.AutoSize = False
        Me.txtAce.BackColor = System.Drawing.SystemColors.Window
        Me.txtAce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAce.Location = New System.Drawing.Point(8, 120)
        Me.txtAce.MaxLength = 0
        Me.txtAce.Name = "txtAce"
        Me.txtAce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAce.Size = New System.Drawing.Size(344, 25)
        Me.txtAce.TabIndex = 16
        Me.txtAce.Text = "c:\winace.exe"
        '
        'txtRar
        '
        Me.txtRar.AcceptsReturn = True
        Me.txtRar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRar.AutoSize = False
        Me.txtRar.BackColor = System.Drawing.SystemColors.Window
        Me.txtRar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRar.Location = New System.Drawing.Point(8, 72)
        Me.txtRar.MaxLength = 0
        Me.txtRar.Name = "txtRar"
        Me.txtRar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRar.Size = New System.Drawing.Size(344, 25)
        Me.txtRar.TabIndex = 14
        Me.txtRar.Text = "c:\winace.exe"
        '
        'txtZip
        '
        Me.txtZip.AcceptsReturn = True
        Me.txtZip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZip.AutoSize = False
        Me.txtZip.BackColor = System.Drawing.SystemColors.Window
        Me.txtZip.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZip.Location = New System.Drawing.Point(8, 24)
        Me.txtZip.MaxLength = 0
        Me.txtZip.Name = "txtZip"
        Me.txtZip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZip.Size = New System.Drawing.Size(344, 25)
        Me.txtZip.TabIndex = 12
        Me.txtZip.Text = "c:\winzip.exe"
        '
        'lblACE
        '
        Me.lblACE.BackColor = System.Drawing.SystemColors.Control
        Me.lblACE.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblACE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblACE.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblACE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblACE.Location = New System.Drawing.Point(8, 104)
        Me.lblACE.Name = "lblACE"
        Me.lblACE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblACE.Size = New System.Drawing.Size(144, 17)
        Me.lblACE.TabIndex = 15
        Me.lblACE.Text = "Uncompress Ace files"
        '
        'lblRAR
        '
        Me.lblRAR.BackColor = System.Drawing.SystemColors.Control
        Me.lblRAR.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRAR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRAR.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRAR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRAR.Location = New System.Drawing.Point(8, 56)
        Me.lblRAR.Name = "lblRAR"
        Me.lblRAR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRAR.Size = New System.Drawing.Size(144, 17)
        Me.lblRAR.TabIndex = 13
        Me.lblRAR.Text = "Uncompress Rar files"
        '
        'lblZip
        '
        Me.lblZip.BackColor = System.Drawing.SystemColors.Control
        Me.lblZip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblZip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZip.Location = New System.Drawing.Point(8, 8)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZip.Size = New System.Drawing.Size(144, 17)
        Me.lblZip.TabIndex = 11
        Me.lblZip.Text = "Uncompress Zip files"
        '
        'frmCompressedFiles
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 189)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdFindAce, Me.cmdFindRar, Me.cmdFindZip, Me.cmdCancel, Me.cmdOK, Me.txtAce, Me.txtRar, Me.txtZip, Me.lblACE, Me.lblRAR, Me.lblZip})
        Me.Name = "frmCompressedFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "(Un)Compression programs"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
