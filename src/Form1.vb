Imports System.Net

Public Class Form1
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles DownloadButton.Click
        TextBox1.Text = "http://files.example/d/sample/onetap.jar"
        Dim webClient As New WebClient
        Dim saveFile As New SaveFileDialog

        If saveFile.ShowDialog = DialogResult.OK Then
            webClient.DownloadFile(TextBox1.Text, saveFile.FileName)
            MessageBox.Show("Put the jar file in your mods.")
        End If


    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles TwitterLinkLabel.LinkClicked
        Process.Start("https://twitter.com/SampleAuthor")
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    Private Sub LinkLabel1_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("https://discordapp.com/invite/SampleInvite")
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs)

    End Sub
End Class
