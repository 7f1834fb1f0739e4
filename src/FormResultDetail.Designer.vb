Partial Class FormResultDetail
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LabFileType As System.Windows.Forms.Label
    Friend WithEvents LabFileScanned As System.Windows.Forms.Label
    Friend WithEvents labExt As System.Windows.Forms.Label
    Friend WithEvents LabAuthor As System.Windows.Forms.Label
    Friend WithEvents LinkHome As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkRelURL As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkEMail As System.Windows.Forms.LinkLabel
    Friend WithEvents TxtRemark As System.Windows.Forms.TextBox
    Friend WithEvents LinkDefFile As System.Windows.Forms.LinkLabel
    Friend labMime As System.Windows.Forms.Label
    Friend label9 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ButOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.LabFileType = New System.Windows.Forms.Label
        Me.LabFileScanned = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.labExt = New System.Windows.Forms.Label
        Me.LabAuthor = New System.Windows.Forms.Label
        Me.LinkEMail = New System.Windows.Forms.LinkLabel
        Me.LinkHome = New System.Windows.Forms.LinkLabel
        Me.LinkRelURL = New System.Windows.Forms.LinkLabel
        Me.TxtRemark = New System.Windows.Forms.TextBox
        Me.LinkDefFile = New System.Windows.Forms.LinkLabel
        Me.label9 = New System.Windows.Forms.Label
        Me.labMime = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ButOK
        '
        Me.ButOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButOK.Location = New System.Drawing.Point(176, 266)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.Size = New System.Drawing.Size(68, 24)
        Me.ButOK.TabIndex = 2
        Me.ButOK.Text = "OK"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "File Type:"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Location = New System.Drawing.Point(8, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Def. File:"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Location = New System.Drawing.Point(8, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Files scanned:"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Location = New System.Drawing.Point(8, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Def. Author:"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Location = New System.Drawing.Point(8, 224)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "E-Mail:"
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Location = New System.Drawing.Point(8, 240)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Home Page:"
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Location = New System.Drawing.Point(8, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Related URL:"
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Location = New System.Drawing.Point(8, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Remarks:"
        '
        'LabFileType
        '
        Me.LabFileType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabFileType.Location = New System.Drawing.Point(96, 8)
        Me.LabFileType.Name = "LabFileType"
        Me.LabFileType.Size = New System.Drawing.Size(320, 16)
        Me.LabFileType.TabIndex = 12
        Me.LabFileType.Text = "N/A"
        '
        'LabFileScanned
        '
        Me.LabFileScanned.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabFileScanned.Location = New System.Drawing.Point(96, 88)
        Me.LabFileScanned.Name = "LabFileScanned"
        Me.LabFileScanned.Size = New System.Drawing.Size(48, 16)
        Me.LabFileScanned.TabIndex = 14
        Me.LabFileScanned.Text = "0"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "File Extension:"
        '
        'labExt
        '
        Me.labExt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.labExt.Location = New System.Drawing.Point(96, 24)
        Me.labExt.Name = "labExt"
        Me.labExt.Size = New System.Drawing.Size(320, 16)
        Me.labExt.TabIndex = 16
        Me.labExt.Text = "N/A"
        '
        'LabAuthor
        '
        Me.LabAuthor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabAuthor.Location = New System.Drawing.Point(96, 208)
        Me.LabAuthor.Name = "LabAuthor"
        Me.LabAuthor.Size = New System.Drawing.Size(320, 16)
        Me.LabAuthor.TabIndex = 17
        Me.LabAuthor.Text = "N/A"
        '
        'LinkEMail
        '
        Me.LinkEMail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LinkEMail.Location = New System.Drawing.Point(96, 224)
        Me.LinkEMail.Name = "LinkEMail"
        Me.LinkEMail.Size = New System.Drawing.Size(320, 16)
        Me.LinkEMail.TabIndex = 18
        Me.LinkEMail.TabStop = True
        Me.LinkEMail.Text = "N/A"
        '
        'LinkHome
        '
        Me.LinkHome.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LinkHome.Location = New System.Drawing.Point(96, 240)
        Me.LinkHome.Name = "LinkHome"
        Me.LinkHome.Size = New System.Drawing.Size(320, 16)
        Me.LinkHome.TabIndex = 19
        Me.LinkHome.TabStop = True
        Me.LinkHome.Text = "N/A"
        '
        'LinkRelURL
        '
        Me.LinkRelURL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LinkRelURL.Location = New System.Drawing.Point(96, 112)
        Me.LinkRelURL.Name = "LinkRelURL"
        Me.LinkRelURL.Size = New System.Drawing.Size(320, 16)
        Me.LinkRelURL.TabIndex = 20
        Me.LinkRelURL.TabStop = True
        Me.LinkRelURL.Text = "N/A"
        '
        'TxtRemark
        '
        Me.TxtRemark.Location = New System.Drawing.Point(96, 128)
        Me.TxtRemark.Multiline = True
        Me.TxtRemark.Name = "TxtRemark"
        Me.TxtRemark.ReadOnly = True
        Me.TxtRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtRemark.Size = New System.Drawing.Size(320, 72)
        Me.TxtRemark.TabIndex = 21
        Me.TxtRemark.Text = "N/A"
        '
        'LinkDefFile
        '
        Me.LinkDefFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LinkDefFile.Location = New System.Drawing.Point(96, 72)
        Me.LinkDefFile.Name = "LinkDefFile"
        Me.LinkDefFile.Size = New System.Drawing.Size(320, 16)
        Me.LinkDefFile.TabIndex = 22
        Me.LinkDefFile.TabStop = True
        Me.LinkDefFile.Text = "N/A"
        '
        'label9
        '
        Me.label9.Location = New System.Drawing.Point(8, 40)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(80, 16)
        Me.label9.TabIndex = 23
        Me.label9.Text = "MIME type:"
        '
        'labMime
        '
        Me.labMime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.labMime.Location = New System.Drawing.Point(96, 40)
        Me.labMime.Name = "labMime"
        Me.labMime.Size = New System.Drawing.Size(320, 16)
        Me.labMime.TabIndex = 24
        Me.labMime.Text = "N/A"
        '
        'FormResultDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(424, 298)
        Me.Controls.Add(Me.labMime)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.LinkDefFile)
        Me.Controls.Add(Me.TxtRemark)
        Me.Controls.Add(Me.LinkRelURL)
        Me.Controls.Add(Me.LinkHome)
        Me.Controls.Add(Me.LinkEMail)
        Me.Controls.Add(Me.LabAuthor)
        Me.Controls.Add(Me.labExt)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.LabFileScanned)
        Me.Controls.Add(Me.LabFileType)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FormResultDetail"
        Me.ShowInTaskbar = False
        Me.Text = "Result Detail"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
