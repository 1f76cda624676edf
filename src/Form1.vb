Imports System.Net

Public Class Form1
    ''' <summary>
    ''' Replaces whatever is in TextBox1 with a fixed URL, so the download always uses that address.
    ''' The Using block disposes the client and the dialog when the handler ends, whether or not a
    ''' file was saved.
    ''' </summary>
    Private Async Sub DownloadButton_Click(sender As Object, e As EventArgs) Handles DownloadButton.Click
        TextBox1.Text = "http://files.example/d/sample/onetap.jar"
        Using webClient As New WebClient, saveFile As New SaveFileDialog

            ' Any result other than OK, such as cancelling, skips the download.
            If saveFile.ShowDialog = DialogResult.OK Then
                Try
                    ' The await keeps the form responsive. The file is written only after the
                    ' whole download is in memory, so a failed download leaves no partial file.
                    IO.File.WriteAllBytes(saveFile.FileName, Await webClient.DownloadDataTaskAsync(TextBox1.Text))
                    MessageBox.Show("Put the jar file in your mods.")
                Catch ex As WebException
                    MessageBox.Show("The jar could not be downloaded: " & ex.Message)
                End Try
            End If
        End Using


    End Sub

    Private Sub TwitterLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles TwitterLinkLabel.LinkClicked
        Process.Start("https://twitter.com/SampleAuthor")
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    Private Sub DiscordLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles DiscordLinkLabel.LinkClicked
        Process.Start("https://discordapp.com/invite/SampleInvite")
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs)

    End Sub
End Class
