Public Class FormAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        ' Ending the dialog through its result closes it without disposing it, so the form
        ' instance stays alive and can be shown again, and the owner is enabled again under Mono.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub llHome_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llHome.LinkClicked
        llHome.LinkVisited = True
        ' The label's text is the address opened, so editing the displayed text changes where the
        ' link goes.
        Process.Start(llHome.Text)
    End Sub

    Private Sub llEMail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llEMail.LinkClicked
        llEMail.LinkVisited = True
        ' The mailto URI carries a fixed subject and opens in the default mail client.
        System.Diagnostics.Process.Start("mailto:" & llEMail.Text & "?Subject=TrIDNET")
    End Sub

    Private Sub llForum_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llForum.LinkClicked
        llForum.LinkVisited = True
        System.Diagnostics.Process.Start(llForum.Text)
    End Sub

    Private Sub labTEVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labTEVer.Click

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Public Sub Label3Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class
