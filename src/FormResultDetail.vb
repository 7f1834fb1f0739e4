' Shows a result's details in a dialog whose link labels open through the operating system shell.
' Web links go through GetWebUri, which adds an http scheme when none is given and rejects any
' non-web scheme. The e-mail label becomes a mailto link with a preset subject, and the definition
' file label is opened as a path. A label reading "N/A" has no value, and launch failures are
' ignored without any message.
Imports System.Windows.Forms

Public Class FormResultDetail

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        ' Ending the dialog through its result keeps the form instance alive for reuse and enables
        ' the owner again under Mono. The form is not disposed here.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub LinkHome_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkHome.LinkClicked
        If LinkHome.Text <> "N/A" Then
            ' The link is marked visited before the launch is tried, so it changes color even if
            ' the launch then fails.
            LinkHome.LinkVisited = True
            Try
                Dim Target As Uri = GetWebUri(LinkHome.Text)
                If Target IsNot Nothing Then
                    System.Diagnostics.Process.Start(Target.AbsoluteUri)
                End If
            Catch ex As Exception
                'failed
            End Try
        End If
    End Sub

    Private Sub LinkRelURL_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkRelURL.LinkClicked
        If LinkRelURL.Text <> "N/A" Then
            LinkRelURL.LinkVisited = True
            Try
                Dim Target As Uri = GetWebUri(LinkRelURL.Text)
                If Target IsNot Nothing Then
                    System.Diagnostics.Process.Start(Target.AbsoluteUri)
                End If
            Catch ex As Exception
                'failed
            End Try
        End If
    End Sub

    Private Sub LinkEMail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkEMail.LinkClicked
        If LinkEMail.Text <> "N/A" Then
            LinkEMail.LinkVisited = True
            Try
                ' The subject is already percent-encoded, but the address text is inserted as it
                ' is.
                System.Diagnostics.Process.Start("mailto:" & LinkEMail.Text & "?Subject=About%20your%20TrID's%20def")
            Catch ex As Exception
                'failed
            End Try
        End If
    End Sub

    Private Shared Function GetWebUri(ByVal Text As String) As Uri
        Dim Result As Uri = Nothing
        Dim Link As String = Text.Trim()
        If Not Uri.TryCreate(Link, UriKind.Absolute, Result) Then
            If Not Uri.TryCreate(Uri.UriSchemeHttp & Uri.SchemeDelimiter & Link, UriKind.Absolute, Result) Then
                Return Nothing
            End If
        End If
        ' The scheme check keeps the shell from launching other URI types, such as file or ftp,
        ' that the label text might contain.
        If Result.Scheme <> Uri.UriSchemeHttp AndAlso Result.Scheme <> Uri.UriSchemeHttps Then
            Return Nothing
        End If
        Return Result
    End Function

    Private Sub LinkDefFile_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkDefFile.LinkClicked
        LinkDefFile.LinkVisited = True
        Try
            ' The text goes to the shell unchanged, so the file opens in whatever program is
            ' associated with it.
            System.Diagnostics.Process.Start(LinkDefFile.Text)
        Catch ex As Exception
            'failed
        End Try
    End Sub
End Class
