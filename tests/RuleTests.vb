Imports System.IO

''' <summary>
''' The rules and error paths that the jobs rest on.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Fills the open dialog, presses OK and returns the message that refuses it.
    ''' </summary>
    Friend Shared Function Refused(Of F As Form)(Fill As Action(Of F)) As String
        ' The filter takes only a dialog whose DialogResult is None, so a closing one is skipped
        ' and a refused one is found again by the next call.
        Ui.Answer(Of F)(Sub(d)
                            Fill(d)
                            ' The accept click is posted because the refusal opens a modal message
                            ' box, which would block a synchronous call; the dialog stays open
                            ' with its entries.
                            Ui.Post(Sub() d.AcceptButton.PerformClick())
                        End Sub, Function(d) d.DialogResult = DialogResult.None)
        ' The message box is answered with OK and its text returned, and the caller checks how it
        ' starts.
        Return Ui.Message(DialogResult.OK)
    End Function

    <Fact>
    Public Sub ConnectDialogChecksAddressAndPorts()
        ' Each Refused call leaves the dialog open with what was typed, so later fills build on
        ' earlier ones; the 99999999999 case keeps the address 127.0.0.1.
        Using s As New Session(Connect:=False)
            Assert.StartsWith("Ungültige Server-Adresse", Refused(Of frm_Connect)(Sub(d) d.tbHomgearIP.Text = " "))
            Assert.StartsWith("Ungültiger Port", Refused(Of frm_Connect)(Sub(d)
                                                                          d.tbHomgearIP.Text = "127.0.0.1"
                                                                          d.tbHomgearPort.Text = "abc"
                                                                      End Sub))
            Assert.StartsWith("Ungültiger Port", Refused(Of frm_Connect)(Sub(d) d.tbHomgearPort.Text = "99999999999"))
            Assert.StartsWith("Ungültiger Port", Refused(Of frm_Connect)(Sub(d)
                                                                          ' A valid server port with an empty callback port is
                                                                          ' refused too, so both ports are checked.
                                                                          d.tbHomgearPort.Text = "2001"
                                                                          d.tbCallbackPort.Text = ""
                                                                      End Sub))
            ' Cancel ends the program.
            Ui.Answer(Of frm_Connect)(Sub(d) d.cmdCancel.PerformClick(), Function(d) d.DialogResult = DialogResult.None)
            ' Cancel on the first connect dialog closes the main window, so Session.Dispose then
            ' finds it already disposed.
            Ui.WaitFor(Function() s.Main.IsDisposed, "program ended")
        End Using
    End Sub

    <Fact>
    Public Sub ConnectWhereNothingListensAsksAgain()
        Using s As New Session(Connect:=False)
            ' FreePort returns a port that has just been released, so nothing listens there and
            ' connecting fails; the connect dialog comes back, and the real port then succeeds.
            s.ConnectTo(Ui.FreePort())
            Assert.StartsWith("Fehler beim Verbinden mit Homegear: ", Ui.Message(DialogResult.OK))
            s.ConnectTo(s.Port)
            Ui.WaitFor(Function() s.Main.lvDevices.Items.Count = 4, "connected after all")
        End Using
    End Sub

    <Fact>
    Public Sub PairUnknownSerialNumber()
        Using s As New Session
            s.Click(s.Main.TSMenuItmAnlernmodusSeriennr)
            ' An empty serial number is refused in the dialog, while an unknown one goes to the
            ' server, whose error text ends the program's message.
            Assert.StartsWith("Ungültige Seriennummer", Refused(Of frm_LearnByAddress)(Sub(d) d.tbDeviceAddress.Text = ""))
            Ui.Answer(Of frm_LearnByAddress)(Sub(d)
                                                 d.tbDeviceAddress.Text = "XYZ0000000"
                                                 d.cmdOK.PerformClick()
                                             End Sub, Function(d) d.DialogResult = DialogResult.None)
            Assert.Equal("Fehler beim Versuch, das Gerät mit der Adresse 'XYZ0000000' anzulernen: No device with serial number XYZ0000000 in range", Ui.Message(DialogResult.OK))
            ' The server still holds its four devices.
            Assert.Equal(4, s.Server.Devices.Count)
        End Using
    End Sub

    <Fact>
    Public Sub TemplateNamesAndMissingTemplates()
        ' FamilyIDTypeIDString writes the family, an underscore and the type as four uppercase hex
        ' digits, so 1 and 255 give 1_00FF.
        Assert.Equal("1_00FF", mod_HomeGearCommands.FamilyIDTypeIDString(1, 255))
        Using s As New Session
            Dim hg As HomegearLib.Homegear = s.Homegear
            ' GetDeviceTypeString gives the same form for a device of the connected server, and an
            ' empty string for an unknown ID such as 99.
            Assert.Equal("1_001A", mod_HomeGearCommands.GetDeviceTypeString(hg, 4))
            Assert.Equal("", mod_HomeGearCommands.GetDeviceTypeString(hg, 99))
            Ui.Settings.openHABTemplateFolder = Directory.CreateDirectory(Path.Combine(s.Folder, "oht")).FullName
            ' Only 0_0004 has a template, the type device 2 uses, so device 3 has none.
            File.WriteAllText(Path.Combine(Ui.Settings.openHABTemplateFolder, "0_0004.oht"), "Switch <*ITEMNAME*>")
            ' One of two without a template: the other's definition, and a warning.
            s.RightClick(s.Main.lvDevices, "2", "3")
            s.Click(s.Main.conMnuDeviceCreateOHItem)
            ' The warning about one missing template comes first, and the dialog then holds only
            ' device 2's definition.
            Assert.Equal("Eine Vorlage konnte nicht gefunden werden.", Ui.Message(DialogResult.OK))
            Ui.Answer(Of frm_CreateopenHABTemplate)(Sub(d)
                                                        Assert.Equal("Switch itmLicht_Flur", d.tbTemplateText.Text)
                                                        d.cmdCancel.PerformClick()
                                                    End Sub)
            ' None with a template: the dialog closes itself after the warning.
            s.RightClick(s.Main.lvDevices, "1", "3")
            s.Click(s.Main.conMnuDeviceCreateOHItem)
            ' Devices 1 and 3 both lack a template in this folder, so the plural warning appears
            ' and the dialog closes by itself.
            Assert.Equal("2 Vorlagen konnten nicht gefunden werden.", Ui.Message(DialogResult.OK))
            Ui.WaitFor(Function() Not Application.OpenForms.OfType(Of frm_CreateopenHABTemplate).Any(), "dialog closed")
        End Using
    End Sub

    <Fact>
    Public Sub AddSystemVariableChecksNameAndNumbers()
        Using s As New Session
            s.Click(s.Main.conMnuSysVarAddNew)
            ' A name of blanks is refused; each later fill keeps the name Neu and the chosen radio
            ' button from the one before.
            Assert.StartsWith("Ungültiger Variablenname", Refused(Of frm_SysVarAdd)(Sub(d) d.tbVariableName.Text = "  "))
            Assert.StartsWith("Ungültige Ganzzahl", Refused(Of frm_SysVarAdd)(Sub(d)
                                                                                d.tbVariableName.Text = "Neu"
                                                                                d.RadioSysVarInteger.Checked = True
                                                                                d.tbValInteger.Text = "sieben"
                                                                            End Sub))
            ' 3000000000 is above Int32's largest value 2147483647, so it counts as an invalid
            ' integer.
            Assert.StartsWith("Ungültige Ganzzahl", Refused(Of frm_SysVarAdd)(Sub(d) d.tbValInteger.Text = "3000000000"))
            Assert.StartsWith("Ungültige Dezimalzahl", Refused(Of frm_SysVarAdd)(Sub(d)
                                                                                   d.RadioSysVarFloat.Checked = True
                                                                                   d.tbValFloat.Text = "zwei"
                                                                               End Sub))
            Ui.Answer(Of frm_SysVarAdd)(Sub(d) d.cmdCancel.PerformClick(), Function(d) d.DialogResult = DialogResult.None)
            Ui.WaitFor(Function() Not Application.OpenForms.OfType(Of frm_SysVarAdd).Any(), "dialog closed")
            ' After Cancel the server still holds its four variables.
            Assert.Equal(4, s.Server.SystemVariables.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RunMissingScript()
        Using s As New Session
            s.Click(s.Main.TSButtonRunScript)
            Ui.Answer(Of frmRunScript)(Sub(d)
                                           d.tbFileName.Text = "fehlt.php"
                                           d.cmdOK.PerformClick()
                                       End Sub)
            ' The server's error text follows the program's own prefix.
            Assert.Equal("Fehler bei Scriptausführung: Script fehlt.php not found", Ui.Message(DialogResult.OK))
        End Using
    End Sub

End Class
