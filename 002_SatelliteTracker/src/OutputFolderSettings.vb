' Lets the user pick an output folder, saves it to My.Settings.OutputFolder and shows it in
' TextBox1. The Ustawione flag is set on load and after a choice, and both close paths check it:
' while no folder is known, closing asks whether to exit the whole application.
Imports System.ComponentModel

Public Class OutputFolderSettings
    Private Ustawione As Boolean ' czy ustawiono output'

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Open dialog, user specify dir, then write to settings file
        Dim DialogOpenDir As New FolderBrowserDialog
        ' Cancelling the dialog leaves the setting and the flag unchanged.
        If DialogOpenDir.ShowDialog() = DialogResult.OK Then
            My.Settings.OutputFolder = DialogOpenDir.SelectedPath
            TextBox1.Text = My.Settings.OutputFolder
            Ustawione = True
        End If
    End Sub

    Private Sub OutputFolderSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BringToFront()
        ' In VB, Nothing also compares equal to "", so an unset value counts as missing.
        If My.Settings.OutputFolder = "" Then
            ' first run
            Ustawione = False
        Else
            Ustawione = True
        End If

        TextBox1.Text = My.Settings.OutputFolder

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Ustawione = False Then
            Dim res As DialogResult

            res = MessageBox.Show("Output directory is not specified. Do you want to close the application?", "Output directory is not specified", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If res = DialogResult.Yes Then
                Application.Exit()
            End If

        Else
            ' The flag is True here, so FormIsClosing lets this close through without asking.
            Me.Close()
        End If

    End Sub

    Private Sub FormIsClosing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        If Ustawione = False Then
            Dim res As DialogResult

            res = MessageBox.Show("Output directory is not specified. Do you want to close the application?", "Output directory is not specified", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If res = DialogResult.Yes Then
                Application.Exit()
            Else
                ' Answering No keeps the form open so that a folder can still be chosen.
                e.Cancel = True
            End If
        End If

    End Sub

End Class
