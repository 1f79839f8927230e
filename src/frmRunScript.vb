''' <summary>
''' Script dialog that opens with the last accepted file name and parameters and saves the fields to
''' the settings only when it closes with OK.
''' </summary>
Public Class frmRunScript

    Public Sub New()
        InitializeComponent()
        ' Dateiname und Parameter des letzten Aufrufs vorbelegen
        tbFileName.Text = My.Settings.ScriptLastFilename
        tbParams.Text = My.Settings.ScriptLastParams
    End Sub

    Private Sub frmRunScript_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub
        My.Settings.ScriptLastFilename = tbFileName.Text
        My.Settings.ScriptLastParams = tbParams.Text
    End Sub
End Class
