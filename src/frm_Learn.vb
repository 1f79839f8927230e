''' <summary>
''' Dialog that turns on Homegear pairing mode with a duration argument of 60 as soon as it is shown
''' and lets the button toggle pairing off and on. bPairingActive tracks whether pairing was started
''' here. While it runs, a timer polls the remaining time and resets the UI once that reaches zero.
''' Closing the form switches pairing off if it is still active.
''' </summary>
Public Class frm_Learn

    Private mHG As HomegearLib.Homegear
    Private bPairingActive As Boolean

    Public Sub New(ByRef HomeGear As HomegearLib.Homegear)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mHG = HomeGear
        InitForm()
    End Sub

    Private Sub InitForm()
        bPairingActive = False
    End Sub

    Private Sub frm_Learn_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        LearningStart()
    End Sub

    Private Sub LearningStart()
        'Start learning
        timerRemaining.Enabled = True
        mHG.EnablePairingMode(True, 60)
        bPairingActive = True

        cmdOK.Text = "Anhalten"
        lblLearnStatus.Text = "Anlernmodus, verbleibende Zeit:"

    End Sub

    Private Sub LearningStop(JustUpdateUI As Boolean)
        ' Stop learning
        timerRemaining.Enabled = False
        ' After a timeout pairing has already ended, so the timer passes True and only the UI is
        ' reset without another disable call.
        If Not JustUpdateUI Then
            mHG.EnablePairingMode(False)
        End If
        bPairingActive = False

        cmdOK.Text = "Anlernen"
        lblLearnStatus.Text = "Warte auf Anlernvorgang"
        lblRemaining.Text = ""

    End Sub

    Private Sub timerRemaining_Tick(sender As Object, e As EventArgs) Handles timerRemaining.Tick
        Dim nTimeLeft As Integer


        ' Update UI with Remaining learn time
        nTimeLeft = mHG.TimeLeftInPairingMode()

        ' The "0" format shows whole seconds, e.g. 42 becomes "42 Sekunden".
        lblRemaining.Text = Format(nTimeLeft, "0") + " Sekunden"

        ' Learn mode timeout
        If nTimeLeft <= 0 Then
            LearningStop(True)
        End If

    End Sub

    Private Sub frm_Learn_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Pairing still running when the dialog closes is switched off.
        If bPairingActive Then LearningStop(False)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click


        ' Toggles on the flag, so the button caption set by LearningStart or LearningStop always
        ' names the next action.
        If bPairingActive Then
            LearningStop(False)
        Else
            LearningStart()
        End If

    End Sub
End Class
