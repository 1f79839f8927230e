Imports System.IO
Imports System.Reflection
Imports HomegearLib.RPC

''' <summary>
''' One test a job, as a user does it from the program's window, against the stand-in server.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub StartAndConnect()
        Using s As New Session
            Assert.StartsWith(Application.ProductName & " asm", Ui.Run(Function() s.Main.Text))
            Assert.Equal("verbunden mit 127.0.0.1:" & s.Port, Ui.Run(Function() s.Main.TSLabelHomegearIP.Text))
            Assert.Equal("Homegear stand-in 0.1", Ui.Run(Function() s.Main.TSlblHomegearVersion.Text))
            Assert.Equal(4, Ui.Run(Function() s.Main.lvSysVar.Items.Count))
            Dim texts = Ui.Run(Function() {s.Main.TCDevices.Text, s.Main.TCVariables.Text, s.Main.lvDevices.Columns(1).Text, s.Main.TSButtonLearn.Text,
                                           s.Main.conMnuDeviceRename.Text, s.Main.conMnuDeviceToggleAESChannel4.Text, s.Main.conMnuSysVarDelete.Text})
            Assert.Equal({"Geräte", "Systemvariablen", "Name", "Anlernen", "Umbenennen", "Kanal 4", "Löschen"}, texts)
            Assert.Equal("127.0.0.1", Ui.Settings.HomegearIP)
            Assert.Equal(s.Port, Ui.Settings.HomgearPort)
        End Using
    End Sub

    <Fact>
    Public Sub DeviceList()
        ' Connect:=False leaves the connect dialog waiting, so the server's data can be changed
        ' before the window loads any device.
        Using s As New Session(Connect:=False)
            ' A device without signal and roaming entries is listed with both blank.
            s.Config(3, 0, "VALUES").Remove("RSSI_DEVICE")
            ' Without a paramset name Config reads MASTER, so this removes ROAMING from channel
            ' 0's MASTER set, while the line above removed RSSI_DEVICE from its VALUES set.
            s.Config(3, 0).Remove("ROAMING")
            s.ConnectTo(s.Port)
            Dim lv As ListView = s.Main.lvDevices
            ' Both conditions are polled together, so the test goes on only once four rows exist
            ' and the wait panel is gone.
            Ui.WaitFor(Function() lv.Items.Count = 4 And Not s.Main.PanelWait.Visible, "connected")
            ' Row gives the subitem texts in column order; indexes 5 and 6 are signal and roaming.
            ' Device 3 has both blank, while devices 1 and 2 show the signal as text such as
            ' '-65.0 dB' and device 2 has an x for roaming.
            Assert.Equal({"3", "Fenster Bad", "MEQ0345678", "HM-Sec-SC-2", "Lan-Gateway", "", "", "x", "1.0", "n/a"}, s.Row(lv, "3"))
            Assert.Equal({"1", "Heizung Wohnzimmer", "LEQ0123456", "HM-CC-RT-DN", "Lan-Gateway", "-65.0 dB", "", "x", "1.4*", "n/a"}, s.Row(lv, "1"))
            Assert.Equal({"2", "Licht Flur", "KEQ0234567", "HM-LC-Sw1-FM", "Funkmodul", "-71.0 dB", "x", "", "2.8", "n/a"}, s.Row(lv, "2"))
            ' The list is emptied first, so the count can only be 4 again if Refresh reloads it,
            ' and that has happened by the time the synchronous Ui.Run returns.
            Ui.Run(Sub() lv.Items.Clear())
            Ui.Run(Sub() s.Main.conMnuDeviceRefresh.PerformClick())
            Assert.Equal(4, Ui.Run(Function() lv.Items.Count))
        End Using
    End Sub

    <Fact>
    Public Sub SortByColumnHeader()
        ' OnColumnClick is protected, so CallProtected raises it by reflection, just as a header
        ' click does; the sorted header then gets an arrow for the direction.
        Using s As New Session
            Dim lv As ListView = s.Main.lvDevices
            ' column lists one column's texts in display order; arrows lists every header ending
            ' in ▲ or ▼, so a one-element result proves that just one header is marked.
            Dim column = Function(index As Integer) Ui.Run(Function() lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(index).Text).ToArray())
            Dim arrows = Function() Ui.Run(Function() lv.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).Where(Function(t) t.EndsWith("▲") Or t.EndsWith("▼")).ToArray())
            Ui.Run(Sub() Ui.CallProtected(lv, "OnColumnClick", New ColumnClickEventArgs(1)))
            Assert.Equal({"Aktor Keller", "Fenster Bad", "Heizung Wohnzimmer", "Licht Flur"}, column(1))
            Assert.Equal({"Name ▲"}, arrows())
            ' A second click on the same column reverses the order and flips the arrow.
            Ui.Run(Sub() Ui.CallProtected(lv, "OnColumnClick", New ColumnClickEventArgs(1)))
            Assert.Equal({"Licht Flur", "Heizung Wohnzimmer", "Fenster Bad", "Aktor Keller"}, column(1))
            Assert.Equal({"Name ▼"}, arrows())
            ' Another column starts ascending again, and the arrow moves off the Name header.
            Ui.Run(Sub() Ui.CallProtected(lv, "OnColumnClick", New ColumnClickEventArgs(2)))
            Assert.Equal({"KEQ0234567", "LEQ0123456", "MEQ0345678", "NEQ0456789"}, column(2))
            Assert.Equal({"Address ▲"}, arrows())
            ' Sorted by Name, a reload from the server and a refresh keep every row in order.
            Ui.Run(Sub() Ui.CallProtected(lv, "OnColumnClick", New ColumnClickEventArgs(1)))
            ' Device 1's ID is changed only in the server's data, so a row keyed itm12 can appear
            ' only through a reload from the server.
            s.Device(1)("ID") = 12
            ' Row itm4 is Aktor Keller, the one name missing from the list afterwards; renaming it
            ' is what reloads the list.
            Ui.Run(Sub() lv.Items("itm4").Selected = True)
            ' Ui.Post is used because the double-click opens a modal InputBox, which would block a
            ' synchronous Ui.Run until it is answered.
            Ui.Post(Sub() Ui.CallProtected(lv, "OnDoubleClick", EventArgs.Empty))
            Ui.Input("Zentrale")
            Ui.WaitFor(Function() s.Row(lv, "12") IsNot Nothing, "reloaded")
            Ui.Run(Sub() s.Main.conMnuDeviceRefresh.PerformClick())
            Assert.Equal({"Fenster Bad", "Heizung Wohnzimmer", "Licht Flur", "Zentrale"}, column(1))
            Ui.Run(Sub() Ui.CallProtected(lv, "OnColumnClick", New ColumnClickEventArgs(0)))
            ' IDs sort as numbers, since text order would put 12 before 2.
            Assert.Equal({"2", "3", "4", "12"}, column(0))
        End Using
    End Sub

    <Fact>
    Public Sub RenameDevice()
        ' Double-clicking the selected row opens the rename InputBox; Ui.Input fills its only text
        ' box and presses its accept button.
        Using s As New Session
            Dim lv As ListView = s.Main.lvDevices
            Ui.Run(Sub() lv.Items("itm2").Selected = True)
            Ui.Post(Sub() Ui.CallProtected(lv, "OnDoubleClick", EventArgs.Empty))
            Ui.Input("Licht Küche")
            Ui.WaitFor(Function() s.Row(lv, "2")(1) = "Licht Küche", "renamed")
            ' The server's NAME entry is checked too, so the new name is known to be written and
            ' not only shown.
            Assert.Equal("Licht Küche", s.Device(2)("NAME"))
            ' An empty name changes nothing.
            Ui.Run(Sub() lv.Items("itm2").Selected = True)
            Ui.Post(Sub() Ui.CallProtected(lv, "OnDoubleClick", EventArgs.Empty))
            Ui.Input("")
            ' The InputBox is the only open form whose type is exactly Form, so once none is left
            ' the empty answer has been taken; there is no list change to wait for.
            Ui.WaitFor(Function() Not Application.OpenForms.OfType(Of Form).Any(Function(f) f.GetType() Is GetType(Form)), "input closed")
            Assert.Equal("Licht Küche", s.Device(2)("NAME"))
        End Using
    End Sub

    <Fact>
    Public Sub ChangeInterface()
        ' RightClick selects device 1's row and raises a right mouse-down on it to open the
        ' context menu; Click posts the item's click because it opens a modal dialog.
        Using s As New Session
            s.RightClick(s.Main.lvDevices, "1")
            s.Click(s.Main.conMnuDeviceChangeInterface)
            Ui.Answer(Of frm_DeviceChangeInterface)(Sub(d)
                                                        Assert.Equal("Lan-Gateway", d.lblCurrentInterface.Text)
                                                        d.combNewInterface.SelectedItem = "Funkmodul"
                                                        d.cmdOK.PerformClick()
                                                    End Sub)
            ' Index 4 of the row is the interface, and the server's INTERFACE entry must match it.
            Ui.WaitFor(Function() s.Row(s.Main.lvDevices, "1")(4) = "Funkmodul", "moved")
            Assert.Equal("Funkmodul", s.Device(1)("INTERFACE"))
        End Using
    End Sub

    <Fact>
    Public Sub ToggleRoaming()
        ' The Roaming item starts unchecked for device 1, matching its blank roaming column, and
        ' one click turns roaming on.
        Using s As New Session
            s.RightClick(s.Main.lvDevices, "1")
            Assert.False(Ui.Run(Function() s.Main.conMnuDeviceRoaming.Checked))
            s.Click(s.Main.conMnuDeviceRoaming)
            Ui.WaitFor(Function() s.Row(s.Main.lvDevices, "1")(6) = "x", "roaming shown")
            ' Config(1, 0) is channel 0's MASTER set, where ROAMING is stored.
            Assert.Equal(True, s.Config(1, 0)("ROAMING"))
        End Using
    End Sub

    <Fact>
    Public Sub ToggleAES()
        Using s As New Session
            Dim items = {s.Main.conMnuDeviceToggleAESChannel1, s.Main.conMnuDeviceToggleAESChannel2, s.Main.conMnuDeviceToggleAESChannel3, s.Main.conMnuDeviceToggleAESChannel4}
            s.RightClick(s.Main.lvDevices, "1")
            Ui.Run(Sub() s.Main.conMnuDeviceToggleAES.ShowDropDown())
            ' Once the AES submenu is open for device 1, all four channel items are shown, channel
            ' 3 is disabled, and channels 1 and 4 are checked.
            Assert.Equal({True, True, True, True}, Ui.Run(Function() items.Select(Function(i) i.Available).ToArray()))
            Assert.Equal({True, True, False, True}, Ui.Run(Function() items.Select(Function(i) i.Enabled).ToArray()))
            Assert.Equal({True, False, False, True}, Ui.Run(Function() items.Select(Function(i) i.Checked).ToArray()))
            ' items(1) is channel 2, which is unchecked, so clicking it switches AES on in channel
            ' 2's MASTER set.
            s.Click(items(1))
            ' True.Equals compares the boxed server value without a cast, giving False until it is
            ' the Boolean True.
            Ui.WaitFor(Function() True.Equals(s.Config(1, 2)("AES_ACTIVE")), "AES on")
            ' The open menu is closed before the next right-click, so the submenu then belongs to
            ' device 4, where channel 4 is not offered.
            Ui.Run(Sub() s.Main.conMnuDevice.Close())
            s.RightClick(s.Main.lvDevices, "4")
            Ui.Run(Sub() s.Main.conMnuDeviceToggleAES.ShowDropDown())
            Assert.Equal({True, True, True, False}, Ui.Run(Function() items.Select(Function(i) i.Available).ToArray()))
        End Using
    End Sub

    <Fact>
    Public Sub FactoryReset()
        Using s As New Session
            ' The reset asks first and names the device in quotes; answering No keeps the device,
            ' so the item is clicked again and answered Yes.
            s.RightClick(s.Main.lvDevices, "3")
            s.Click(s.Main.conMnuDeviceReset)
            Assert.Contains("'Fenster Bad'", Ui.Message(DialogResult.No))
            s.Click(s.Main.conMnuDeviceReset)
            Ui.Message(DialogResult.Yes)
            ' By the time the success message has been answered, device 3 is already gone from the
            ' server's data, so no wait is needed.
            Assert.Equal("Gerät wurde in den Werkzustand zurückgesetzt.", Ui.Message(DialogResult.OK))
            Assert.Null(s.Device(3))
        End Using
    End Sub

    <Fact>
    Public Sub Unpair()
        Using s As New Session
            s.RightClick(s.Main.lvDevices, "2")
            s.Click(s.Main.conMnuDeviceUnpair)
            Assert.Contains("'Licht Flur' abgelernt", Ui.Message(DialogResult.Yes))
            Assert.Equal("Gerät wurde abgelernt.", Ui.Message(DialogResult.OK))
            ' The row leaves the list only after a reload, so it is awaited; the server's data is
            ' checked after that.
            Ui.WaitFor(Function() s.Row(s.Main.lvDevices, "2") Is Nothing, "left the list")
            Assert.Null(s.Device(2))
        End Using
    End Sub

    <Fact>
    Public Sub CopySerialNumbers()
        Using s As New Session
            ' Both rows are selected, and their serial numbers are copied joined by CRLF, device
            ' 1's first.
            s.RightClick(s.Main.lvDevices, "1", "3")
            Ui.Run(Sub() s.Main.conMnuDeviceCopyAddress.PerformClick())
            ' The clipboard is read on the UI thread, which runs in the single-threaded apartment
            ' that clipboard access needs.
            Assert.Equal("LEQ0123456" & vbCrLf & "MEQ0345678", Ui.Run(Function() Clipboard.GetText()))
        End Using
    End Sub

    <Fact>
    Public Sub OpenHABItemDefinition()
        Using s As New Session
            Dim folder As String = Directory.CreateDirectory(Path.Combine(s.Folder, "oht")).FullName
            ' The template file is named by family and type ID, in the form FamilyIDTypeIDString
            ' produces, here 0_0095 for device 1; its placeholders are filled per device.
            File.WriteAllText(Path.Combine(folder, "0_0095.oht"), "Number <*ITEMNAME*> ""<*DISPLAYNAME*>"" (<*GROUP*>) {homematic=""<*HMADDRESS*>""}")
            ' Settings are shared by every test in the process, so the folder and the last group
            ' are set here to known values.
            Ui.Settings.openHABTemplateFolder = folder
            Ui.Settings.openHABItemLastGrp = "All"
            s.RightClick(s.Main.lvDevices, "1")
            s.Click(s.Main.conMnuDeviceCreateOHItem)
            Ui.Answer(Of frm_CreateopenHABTemplate)(
                Sub(d)
                    ' ITEMNAME becomes itm plus the name with its space turned into an underscore,
                    ' GROUP comes from the stored last group, and HMADDRESS becomes the serial
                    ' number.
                    Assert.Equal("Number itmHeizung_Wohnzimmer ""Heizung Wohnzimmer"" (All) {homematic=""LEQ0123456""}", d.tbTemplateText.Text)
                    ' The group is trimmed: ' Heizung ' ends up as (Heizung) in the text and as
                    ' the stored last group.
                    d.tbGroup.Text = " Heizung "
                    d.cmdUpdateItemDefinition.PerformClick()
                    Assert.Contains("(Heizung)", d.tbTemplateText.Text)
                    d.cmdCopyToClipboard.PerformClick()
                End Sub)
            Assert.Equal("Heizung", Ui.Settings.openHABItemLastGrp)
            Assert.Equal("Number itmHeizung_Wohnzimmer ""Heizung Wohnzimmer"" (Heizung) {homematic=""LEQ0123456""}", Ui.Run(Function() Clipboard.GetText()))
        End Using
    End Sub

    <Fact>
    Public Sub ChooseTemplateFolder()
        Using s As New Session
            Dim folder As String = Directory.CreateDirectory(Path.Combine(s.Folder, "vorlagen")).FullName
            s.Click(s.Main.TSBtnOHTFolder)
            ' The toolbar button opens a folder browser whose shown form is of type DialogForm and
            ' keeps the FolderBrowserDialog in its private owner field.
            Ui.Answer(Of Form)(Sub(d)
                                   ' Setting SelectedPath there and closing with OK acts as the
                                   ' user picking the folder, which the program then stores in
                                   ' settings.
                                   CType(d.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), FolderBrowserDialog).SelectedPath = folder
                                   d.DialogResult = DialogResult.OK
                               End Sub, Function(f) f.GetType().Name = "DialogForm")
            Ui.WaitFor(Function() Ui.Settings.openHABTemplateFolder = folder, "folder stored")
        End Using
    End Sub

    <Fact>
    Public Sub PairingMode()
        Using s As New Session
            Dim learn As frm_Learn = Nothing
            s.Click(s.Main.TSMenuItmAnlernmodus)
            ' The learn dialog is kept in a local so the test can press its buttons later while it
            ' stays open.
            Ui.Answer(Of frm_Learn)(Sub(d) learn = d)
            ' Once the countdown reads 59 seconds, install mode is running and the server has
            ' added two devices to its four.
            Ui.WaitFor(Function() learn.lblRemaining.Text = "59 Sekunden", "counting down")
            Assert.Equal(6, s.Server.Devices.Count)
            Ui.Run(Sub() learn.cmdOK.PerformClick())
            ' The first OK stops install mode, after which the server's getInstallMode, asked over
            ' XML-RPC, returns 0; pressing again restarts it, with more than 50 returned.
            Assert.Equal(0, XmlRpc.Invoke("127.0.0.1", s.Port, "getInstallMode"))
            Assert.Equal("Anlernen", Ui.Run(Function() learn.cmdOK.Text))
            Ui.Run(Sub() learn.cmdOK.PerformClick())
            Assert.True(CInt(XmlRpc.Invoke("127.0.0.1", s.Port, "getInstallMode")) > 50)
            Ui.Run(Sub() learn.cmdCancel.PerformClick())
            ' Cancel closes the dialog, and the list reloads to show all six devices.
            Ui.WaitFor(Function() s.Main.lvDevices.Items.Count = 6, "paired devices listed")
        End Using
    End Sub

    <Fact>
    Public Sub PairBySerialNumber()
        Using s As New Session
            s.Click(s.Main.TSMenuItmAnlernmodusSeriennr)
            Ui.Answer(Of frm_LearnByAddress)(Sub(d)
                                                 ' The spaces around the serial number are trimmed
                                                 ' before pairing; the new device gets ID 5, so its
                                                 ' row key is itm5.
                                                 d.tbDeviceAddress.Text = " PEQ0567890 "
                                                 d.cmdOK.PerformClick()
                                             End Sub)
            Ui.WaitFor(Function() s.Main.lvDevices.Items.Count = 5, "paired device listed")
            Assert.Equal("PEQ0567890", s.Row(s.Main.lvDevices, "5")(2))
        End Using
    End Sub

    <Fact>
    Public Sub RunScript()
        Using s As New Session
            ' The server writes runScript, the file name and the parameters to the console, so
            ' console output is captured in a StringWriter to detect the call.
            Dim log As New StringWriter
            Dim console As TextWriter = System.Console.Out
            System.Console.SetOut(log)
            Try
                s.Click(s.Main.TSButtonRunScript)
                Ui.Answer(Of frmRunScript)(Sub(d)
                                               d.tbFileName.Text = "sample.php"
                                               d.tbParams.Text = "Flur 5"
                                               d.cmdOK.PerformClick()
                                           End Sub)
                Ui.WaitFor(Function() log.ToString().Contains("runScript sample.php Flur 5"), "script run")
            Finally
                ' The console is restored even when the test fails, so later tests don't write
                ' into this writer.
                System.Console.SetOut(console)
            End Try
            s.Click(s.Main.TSButtonRunScript)
            Ui.Answer(Of frmRunScript)(Sub(d)
                                           ' Reopened, the dialog shows the last file name and
                                           ' parameters, and Cancel closes it without running
                                           ' anything.
                                           Assert.Equal({"sample.php", "Flur 5"}, {d.tbFileName.Text, d.tbParams.Text})
                                           d.cmdCancel.PerformClick()
                                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AddSystemVariables()
        Using s As New Session
            ' Each entry holds a name, the index of the type's radio button and input (0 string, 1
            ' boolean, 2 integer, 3 float), the text typed and the value the server must end up
            ' with.
            For Each added In {New With {.Name = "Text", .Radio = 0, .Value = "Hallo", .Expected = CObj("Hallo")},
                               New With {.Name = "Schalter", .Radio = 1, .Value = "false", .Expected = CObj(False)},
                               New With {.Name = "Anzahl", .Radio = 2, .Value = "7", .Expected = CObj(7)},
                               New With {.Name = "Faktor", .Radio = 3, .Value = "2.5", .Expected = CObj(2.5)}}
                s.Click(s.Main.conMnuSysVarAddNew)
                Ui.Answer(Of frm_SysVarAdd)(Sub(d)
                                                d.tbVariableName.Text = added.Name
                                                Dim radios = {d.RadioSysVarString, d.RadioSysVarBoolean, d.RadioSysVarInteger, d.RadioSysVarFloat}
                                                Dim inputs As Control() = {d.tbValString, d.combBoolean, d.tbValInteger, d.tbValFloat}
                                                radios(added.Radio).Checked = True
                                                inputs(added.Radio).Text = added.Value
                                                d.cmdOK.PerformClick()
                                            End Sub)
                Ui.WaitFor(Function() s.Row(s.Main.lvSysVar, added.Name) IsNot Nothing, added.Name & " listed")
                ' Assert.Equal compares as objects, so the type counts: '7' must arrive as Integer
                ' 7, '2.5' as Double 2.5 and 'false' as Boolean False.
                Assert.Equal(added.Expected, s.Server.SystemVariables(added.Name))
            Next
            ' A listed variable shows its name, type name and value text.
            Assert.Equal({"Anzahl", "Integer", "7"}, s.Row(s.Main.lvSysVar, "Anzahl"))
        End Using
    End Sub

    <Fact>
    Public Sub EditSystemVariables()
        Using s As New Session
            For Each edit In {New With {.Name = "Modus", .Shown = "Urlaub", .Value = "Zuhause", .Expected = CObj("Zuhause")},
                              New With {.Name = "Anwesend", .Shown = "true", .Value = "false", .Expected = CObj(False)},
                              New With {.Name = "Zaehler", .Shown = "42", .Value = "43", .Expected = CObj(43)},
                              New With {.Name = "Solltemperatur", .Shown = "21.5", .Value = "19.5", .Expected = CObj(19.5)}}
                ' Numeric variables first get a non-number, which is refused, and integers also
                ' get 3000000000, which is above Int32's 2147483647.
                Dim numeric As Boolean = TypeOf edit.Expected Is Integer Or TypeOf edit.Expected Is Double
                s.RightClick(s.Main.lvSysVar, edit.Name)
                s.Click(s.Main.conMnuSysVarValueEdit)
                Ui.Answer(Of frm_SysVarEdit)(Sub(d)
                                                 Assert.Equal(edit.Shown, d.lblCurrentValue.Text)
                                                 ' Booleans are chosen from a combo box, while other
                                                 ' types are typed, numeric ones first as 'keine
                                                 ' Zahl'.
                                                 If TypeOf edit.Expected Is Boolean Then d.combBoolean.SelectedItem = edit.Value Else d.tbNewValue.Text = If(numeric, "keine Zahl", edit.Value)
                                                 ' OK is posted because the click may open a modal
                                                 ' message box.
                                                 Ui.Post(Sub() d.cmdOK.PerformClick())
                                             End Sub)
                If numeric Then
                    Assert.StartsWith("Ungültige", Ui.Message(DialogResult.OK))
                    If TypeOf edit.Expected Is Integer Then Assert.StartsWith("Ungültige Ganzzahl", RuleTests.Refused(Of frm_SysVarEdit)(Sub(d) d.tbNewValue.Text = "3000000000"))
                    ' The refused dialog is still open with DialogResult None; the filter finds
                    ' it, and the real value is entered and accepted.
                    Ui.Answer(Of frm_SysVarEdit)(Sub(d)
                                                     d.tbNewValue.Text = edit.Value
                                                     d.cmdOK.PerformClick()
                                                 End Sub, Function(d) d.DialogResult = DialogResult.None)
                End If
                ' Equals on the expected object fails for a value of another type, so the wait
                ' lasts until the typed value arrives.
                Ui.WaitFor(Function() edit.Expected.Equals(s.Server.SystemVariables(edit.Name)), edit.Name & " written")
            Next
        End Using
    End Sub

    <Fact>
    Public Sub DeleteSystemVariable()
        Using s As New Session
            s.RightClick(s.Main.lvSysVar, "Modus")
            s.Click(s.Main.conMnuSysVarDelete)
            ' The question text must match exactly; after Yes the row leaves the list and the key
            ' leaves the server's variables.
            Assert.Equal("Möchten Sie 'Modus' löschen?", Ui.Message(DialogResult.Yes))
            Ui.WaitFor(Function() s.Row(s.Main.lvSysVar, "Modus") Is Nothing, "deleted")
            Assert.False(s.Server.SystemVariables.ContainsKey("Modus"))
        End Using
    End Sub

    <Fact>
    Public Sub LiveUpdates()
        Using s As New Session
            ' The change is made on the server over XML-RPC, with nothing done in the window,
            ' which must still show 99 at index 2.
            XmlRpc.Invoke("127.0.0.1", s.Port, "setSystemVariable", "Zaehler", 99)
            Ui.WaitFor(Function() s.Row(s.Main.lvSysVar, "Zaehler")(2) = "99", "system variable reloaded")
            ' A serial number added on the server must make a fifth device row appear.
            XmlRpc.Invoke("127.0.0.1", s.Port, "addDevice", "QEQ0678901")
            Ui.WaitFor(Function() s.Main.lvDevices.Items.Count = 5, "devices reloaded")
            XmlRpc.Invoke("127.0.0.1", s.Port, "enableEvent", "Nachtabsenkung", False)
            ' Timed events are read from the window's private connection object through
            ' Session.Homegear, and AndAlso reads the entry only once the key exists.
            Dim hg As HomegearLib.Homegear = s.Homegear
            Ui.WaitFor(Function() hg.TimedEvents.ContainsKey("Nachtabsenkung") AndAlso False.Equals(hg.TimedEvents("Nachtabsenkung")("ENABLED")), "events reloaded")
        End Using
    End Sub

    <Fact>
    Public Sub About()
        Using s As New Session
            ' The About dialog shows the product name, and after OK no frm_About may remain open.
            s.Click(s.Main.TSBtnAbout)
            Ui.Answer(Of frm_About)(Sub(d)
                                        Assert.Equal(Application.ProductName, d.lblProduct.Text)
                                        d.cmdOK.PerformClick()
                                    End Sub)
            Ui.WaitFor(Function() Not Application.OpenForms.OfType(Of frm_About).Any(), "closed")
        End Using
    End Sub

    <Fact>
    Public Sub CloseDisconnects()
        Using s As New Session
            ' Connecting registers one client on the server; closing the main window disposes it
            ' and removes that client, while the port stays in settings.
            Assert.Single(s.Server.Clients)
            Ui.Run(Sub() s.Main.Close())
            Assert.True(Ui.Run(Function() s.Main.IsDisposed))
            Assert.Empty(s.Server.Clients)
            Assert.Equal(s.Port, Ui.Settings.HomgearPort)
        End Using
    End Sub

End Class
