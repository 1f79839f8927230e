''' <summary>
''' Connection dialog for the Homegear server and the callback listener. It opens with the saved
''' settings and, on any close but Cancel, keeps itself open until the server address is non-empty
''' and both ports are numbers within Integer range.
''' </summary>
Public Class frm_Connect

    Private Sub InitForm()
        ' Die zuletzt gespeicherten Verbindungsdaten vorbelegen
        tbHomgearIP.Text = My.Settings.HomegearIP
        tbHomgearPort.Text = CStr(My.Settings.HomgearPort)
        tbCallbackHostname.Text = My.Settings.CallbackHostname
        tbCallbackIP.Text = My.Settings.CallbackIP
        tbCallbackPort.Text = CStr(My.Settings.CallbackPort)
    End Sub

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub frm_Connect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' The caller applies CInt to both ports, so the dialog stays open until both are numbers
        ' within its range.
        e.Cancel = True
        ' Written back so that the caller reads the trimmed address.
        tbHomgearIP.Text = tbHomgearIP.Text.Trim

        If tbHomgearIP.Text.Length = 0 Then
            MsgBox("Ungültige Server-Adresse / Server address is invalid", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Fehler / Error")
            Exit Sub
        End If

        ' The OrElse chain reaches CDbl only after both IsNumeric tests pass, so text that isn't
        ' numeric is never converted.
        If Not IsNumeric(tbHomgearPort.Text) Or Not IsNumeric(tbCallbackPort.Text) OrElse Math.Abs(CDbl(tbHomgearPort.Text)) > Integer.MaxValue OrElse Math.Abs(CDbl(tbCallbackPort.Text)) > Integer.MaxValue Then
            MsgBox("Ungültiger Port / Invalid port", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Fehler / Error")
            Exit Sub
        End If

        e.Cancel = False
    End Sub
End Class
