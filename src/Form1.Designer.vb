<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ButRescanDef As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabDef As System.Windows.Forms.Label
    Friend WithEvents ButPeek As System.Windows.Forms.Button
    Friend WithEvents DiagPeekFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtFileAna As System.Windows.Forms.TextBox
    Friend WithEvents ButAnalyze As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ButAbout As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDefPath As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents gridResults As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ButRescanDef = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtDefPath = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabDef = New System.Windows.Forms.Label
        Me.ButPeek = New System.Windows.Forms.Button
        Me.DiagPeekFile = New System.Windows.Forms.OpenFileDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtFileAna = New System.Windows.Forms.TextBox
        Me.ButAnalyze = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.gridResults = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.ButAbout = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.gridResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButRescanDef
        '
        Me.ButRescanDef.Location = New System.Drawing.Point(8, 16)
        Me.ButRescanDef.Name = "ButRescanDef"
        Me.ButRescanDef.Size = New System.Drawing.Size(80, 32)
        Me.ButRescanDef.TabIndex = 0
        Me.ButRescanDef.Text = "Rescan Defs"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.txtDefPath)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.LabDef)
        Me.Panel1.Controls.Add(Me.ButRescanDef)
        Me.Panel1.Location = New System.Drawing.Point(8, 264)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 72)
        Me.Panel1.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(392, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 32)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Browse..."
        AddHandler Me.Button1.Click, AddressOf Me.Button1Click
        '
        'txtDefPath
        '
        Me.txtDefPath.Enabled = False
        Me.txtDefPath.Location = New System.Drawing.Point(96, 24)
        Me.txtDefPath.Name = "txtDefPath"
        Me.txtDefPath.Size = New System.Drawing.Size(288, 20)
        Me.txtDefPath.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(96, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Definitions path:"
        '
        'LabDef
        '
        Me.LabDef.Location = New System.Drawing.Point(96, 48)
        Me.LabDef.Name = "LabDef"
        Me.LabDef.Size = New System.Drawing.Size(336, 16)
        Me.LabDef.TabIndex = 1
        Me.LabDef.Text = "No definitions loaded"
        '
        'ButPeek
        '
        Me.ButPeek.Location = New System.Drawing.Point(304, 16)
        Me.ButPeek.Name = "ButPeek"
        Me.ButPeek.Size = New System.Drawing.Size(80, 32)
        Me.ButPeek.TabIndex = 3
        Me.ButPeek.Text = "Browse..."
        '
        'DiagPeekFile
        '
        Me.DiagPeekFile.AddExtension = False
        Me.DiagPeekFile.Title = "Peek a file to analyze"
        AddHandler Me.DiagPeekFile.FileOk, AddressOf Me.DiagPeekFileFileOk
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Select a file to analyze:"
        '
        'TxtFileAna
        '
        Me.TxtFileAna.Location = New System.Drawing.Point(8, 24)
        Me.TxtFileAna.Name = "TxtFileAna"
        Me.TxtFileAna.Size = New System.Drawing.Size(288, 20)
        Me.TxtFileAna.TabIndex = 5
        '
        'ButAnalyze
        '
        Me.ButAnalyze.Location = New System.Drawing.Point(168, 8)
        Me.ButAnalyze.Name = "ButAnalyze"
        Me.ButAnalyze.Size = New System.Drawing.Size(128, 24)
        Me.ButAnalyze.TabIndex = 6
        Me.ButAnalyze.Text = "Analyze!"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TxtFileAna)
        Me.Panel2.Controls.Add(Me.ButPeek)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(96, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(392, 64)
        Me.Panel2.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.ButAnalyze)
        Me.Panel3.Controls.Add(Me.gridResults)
        Me.Panel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel3.Location = New System.Drawing.Point(8, 80)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(480, 176)
        Me.Panel3.TabIndex = 9
        '
        'gridResults
        '
        Me.gridResults.AlternatingBackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.gridResults.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridResults.CaptionText = "Results list"
        Me.gridResults.DataMember = ""
        Me.gridResults.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridResults.Location = New System.Drawing.Point(8, 40)
        Me.gridResults.Name = "gridResults"
        Me.gridResults.ReadOnly = True
        Me.gridResults.Size = New System.Drawing.Size(464, 112)
        Me.gridResults.TabIndex = 11
        Me.gridResults.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.gridResults
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.Width = 75
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.Width = 75
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.Width = 75
        '
        'ButAbout
        '
        Me.ButAbout.Image = CType(resources.GetObject("ButAbout.Image"), System.Drawing.Image)
        Me.ButAbout.Location = New System.Drawing.Point(8, 8)
        Me.ButAbout.Name = "ButAbout"
        Me.ButAbout.Size = New System.Drawing.Size(80, 64)
        Me.ButAbout.TabIndex = 10
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(496, 344)
        Me.Controls.Add(Me.ButAbout)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "TrID.NET"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.gridResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
