''' <summary>
''' Dialog asking for a device's serial number. Unless it is cancelled, it refuses to close while
''' the trimmed number is empty, and DeviceAddress then returns that trimmed text.
''' </summary>
Public Class frm_LearnByAddress

    Public ReadOnly Property DeviceAddress() As String
        Get
            Return tbDeviceAddress.Text
        End Get
    End Property

    Private Sub frm_LearnByAddress_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Written back so DeviceAddress returns the trimmed serial number.
        tbDeviceAddress.Text = tbDeviceAddress.Text.Trim

        ' Whitespace-only input, such as two spaces, trims to length 0 and is refused here.
        If tbDeviceAddress.Text.Length = 0 Then
            e.Cancel = True
            MsgBox("Ungültige Seriennummer / Serial number is invalid", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Fehler / Error")
        End If
    End Sub
End Class
