Partial Class FormAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents llEMail As System.Windows.Forms.LinkLabel
    Friend WithEvents llHome As System.Windows.Forms.LinkLabel
    Friend WithEvents labVersion As System.Windows.Forms.Label
    Friend WithEvents labCheck As System.Windows.Forms.Label
    Friend WithEvents labTEVer As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents llForum As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ButOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.labVersion = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.llEMail = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.llHome = New System.Windows.Forms.LinkLabel
        Me.labCheck = New System.Windows.Forms.Label
        Me.labTEVer = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.llForum = New System.Windows.Forms.LinkLabel
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 56)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ButOK
        '
        Me.ButOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButOK.Location = New System.Drawing.Point(87, 160)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.Size = New System.Drawing.Size(68, 24)
        Me.ButOK.TabIndex = 4
        Me.ButOK.Text = "OK"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(88, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "TrID File Identifier for .NET"
        '
        'labVersion
        '
        Me.labVersion.Location = New System.Drawing.Point(88, 24)
        Me.labVersion.Name = "labVersion"
        Me.labVersion.Size = New System.Drawing.Size(184, 16)
        Me.labVersion.TabIndex = 3
        Me.labVersion.Text = "Version"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(88, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "(C) 2003-2016 Jane Doe"
        AddHandler Me.Label3.Click, AddressOf Me.Label3Click
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "E-Mail:"
        '
        'llEMail
        '
        Me.llEMail.Location = New System.Drawing.Point(56, 112)
        Me.llEMail.Name = "llEMail"
        Me.llEMail.Size = New System.Drawing.Size(168, 16)
        Me.llEMail.TabIndex = 3
        Me.llEMail.TabStop = True
        Me.llEMail.Text = "jane.doe@example-soft.example"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Home:"
        '
        'llHome
        '
        Me.llHome.Location = New System.Drawing.Point(56, 80)
        Me.llHome.Name = "llHome"
        Me.llHome.Size = New System.Drawing.Size(168, 16)
        Me.llHome.TabIndex = 1
        Me.llHome.TabStop = True
        Me.llHome.Text = "http://example-soft.example/soft-trid-e.html"
        '
        'labCheck
        '
        Me.labCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCheck.Location = New System.Drawing.Point(8, 136)
        Me.labCheck.Name = "labCheck"
        Me.labCheck.Size = New System.Drawing.Size(248, 16)
        Me.labCheck.TabIndex = 10
        Me.labCheck.Text = "Check the home page for updated defs!"
        '
        'labTEVer
        '
        Me.labTEVer.Location = New System.Drawing.Point(88, 40)
        Me.labTEVer.Name = "labTEVer"
        Me.labTEVer.Size = New System.Drawing.Size(184, 16)
        Me.labTEVer.TabIndex = 11
        Me.labTEVer.Text = "(TrIDEngine v1.0)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Forum:"
        '
        'llForum
        '
        Me.llForum.Location = New System.Drawing.Point(56, 96)
        Me.llForum.Name = "llForum"
        Me.llForum.Size = New System.Drawing.Size(168, 16)
        Me.llForum.TabIndex = 2
        Me.llForum.TabStop = True
        Me.llForum.Text = "http://example-soft.example/forum"
        '
        'FormAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(247, 190)
        Me.Controls.Add(Me.llForum)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.labTEVer)
        Me.Controls.Add(Me.labCheck)
        Me.Controls.Add(Me.llHome)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.llEMail)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.labVersion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FormAbout"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TrID.NET"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
