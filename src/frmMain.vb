' Runs the main window of a Windows Forms client for a Homegear server. It opens a connection
' through an RPCController, wraps it in a Homegear object, and shows that object's devices and
' system variables in two ListViews whose context menus hand the actual work to
' mod_HomeGearCommands and mod_openHABTemplateFiles. On first display a connect dialog collects
' the server and callback addresses, and Connect builds the two library objects behind a wait
' panel. The library's Reloaded or ConnectError event later hides that panel, and Reloaded also
' fills the lists. When called from another thread, the list refreshers, the panel hider and the
' dialog opener re-enter themselves through Invoke. A right-click records the item under the
' cursor in mSelectedDeviceID or mSelectedSysVarID, and the menu handlers act on those fields;
' each row's Name is clvItemKey plus its ID, which GetDBID and GetIDString cut apart again.
Imports HomegearLib
Imports HomegearLib.RPC
Imports System.ComponentModel

Public Class frmMain

    '#############################################################################################
    '### SECTION Globals
    '#############################################################################################

    Const clvItemKey As String = "itm"

    ' Homegear Objekt
    Private WithEvents mHGServer As HomegearLib.RPC.RPCController
    ''' <summary>
    ''' Created in Connect on top of mHGServer and released in HomeGearDisconnect. While it is
    ''' Nothing, the lists stay empty and the system-variable Add entry is disabled.
    ''' </summary>
    Private WithEvents mHG As HomegearLib.Homegear

    'Wird intern benötigt um abzufangen, daß gewisse CheckBox-Properties auf Form-Ebene beim Init auf False gesetzt werden
    Private bSettingsbyApp As Boolean

    Private clvColumnSorter As cls_ListViewColumnSorter ' fuer ListView-Spaltensortierung
    ''' <summary>
    ''' Created in InitListView together with the sorter and used only in lvDevices_ColumnClick to
    ''' draw sort arrows in the headers.
    ''' </summary>
    Private clvColumnImage As cls_ListViewColumnImage ' fuer Pfeilsetzung im Spaltenheader

    ''' <summary>
    ''' ID of the device under the last right-click or double-click, or -1 when a right-click hit
    ''' empty space. The device menu handlers act on this value, not on the current selection.
    ''' </summary>
    Private mSelectedDeviceID As Integer
    ''' <summary>
    ''' Name of the variable under the last right-click or double-click; it is empty when the click
    ''' missed an item, which disables Edit and Delete in conMnuSysVar_Opening.
    ''' </summary>
    Private mSelectedSysVarID As String

    Private mLastConnectionStatus As Boolean = False

    '#############################################################################################
    '### SECTION Connect
    '#############################################################################################

    Private Sub Reconnect()
        ' Uses only the saved settings and does not save them again. Nothing happens while no
        ' address is stored or the stored port is zero or less.
        If (My.Settings.HomegearIP <> "") And (My.Settings.HomgearPort > 0) Then Connect(My.Settings.HomegearIP, My.Settings.HomgearPort, My.Settings.CallbackHostname, My.Settings.CallbackIP, My.Settings.CallbackPort, False)
    End Sub

    ''' <summary>
    ''' Replaces any current connection with one built from the given addresses. If a constructor
    ''' fails, the wait panel is hidden, the message is shown and the connect dialog reopens; that
    ''' dialog calls Connect again, so the cycle repeats until both objects are built or the dialog
    ''' is cancelled. On success the wait panel stays up until EventHomeGearReloaded or
    ''' EventHandler_ConnectError hides it.
    ''' </summary>
    Private Sub Connect(ByVal HomeGearIP As String, ByVal HomeGearPort As Integer, ByVal CallbackHostname As String, ByVal CallbackIP As String, ByVal CallbackPort As Integer, ByVal SaveAfterSuccessfulConnection As Boolean)

        PanelWaitShow("Verbinde mit Homegear Server", "Einen Augenblick bitte...")

        ' Trennung von existierendem Server
        If mHGServer IsNot Nothing Then
            ' An error while tearing down the old connection is only logged, so it cannot stop the
            ' new attempt below.
            Try
                HomeGearDisconnect()
            Catch ex As Exception
                Debug.Print("Fehler bei Verbindungstrennung")
            End Try
        End If

        Try
            ' mHG is built on mHGServer, so the controller has to exist first; an exception from
            ' either constructor lands in the Catch below.
            mHGServer = New HomegearLib.RPC.RPCController(HomeGearIP, HomeGearPort, CallbackHostname, CallbackIP, CallbackPort, Nothing, Nothing)
            mHG = New HomegearLib.Homegear(mHGServer)
        Catch ex As Exception
            PanelWaitHide()
            MsgBox("Fehler beim Verbindungsaufbau: " & ex.Message, MsgBoxStyle.Critical, "Verbindungsfehler")
            ShowDlgConnect()
            Exit Sub
        End Try

        ' Settings are stored only for values that came from the connect dialog, and only once
        ' both objects were built. A later ConnectError does not undo the save.
        If SaveAfterSuccessfulConnection Then
            My.Settings.HomegearIP = HomeGearIP
            My.Settings.HomgearPort = HomeGearPort
            My.Settings.CallbackHostname = CallbackHostname
            My.Settings.CallbackIP = CallbackIP
            My.Settings.CallbackPort = CallbackPort
            My.Settings.Save()
        End If

    End Sub

    ''' <summary>
    ''' Both controller connection events only refresh the status bar text; the lists are redrawn by
    ''' the reload events instead.
    ''' </summary>
    Private Sub EventHandler_ClientConnected() Handles mHGServer.ClientConnected
        Debug.Print("Verbunden")

        ' GUI Status aktualisieren
        UpdateConnectionAndVersion()

    End Sub

    Private Sub EventHandler_ClientDisconnected() Handles mHGServer.ClientDisconnected
        Debug.Print("Keine Verbindung zu Homegear")

        ' GUI Status aktualisieren
        UpdateConnectionAndVersion()

    End Sub

    ''' <summary>
    ''' Raised by the Homegear object after construction succeeded. The connect dialog reopens so
    ''' the addresses can be corrected, and cancelling it closes the form.
    ''' </summary>
    Private Sub EventHandler_ConnectError(sender As HomegearLib.Homegear, Message As String, StackTrace As String) Handles mHG.ConnectError

        PanelWaitHide()
        MsgBox("Fehler beim Verbinden mit Homegear: " & Message & "." & vbNewLine & vbNewLine & StackTrace, MsgBoxStyle.Critical, "Fehler")
        ShowDlgConnect()

    End Sub

    ''' <summary>
    ''' Per-device reload requests are only logged; no list is redrawn here.
    ''' </summary>
    Private Sub EventHomeGearDeviceReloadRequired(sender As HomegearLib.Homegear, Device As Device, Channel As HomegearLib.Channel, ReloadType As DeviceReloadType) Handles mHG.DeviceReloadRequired

        Debug.Print("Jetzt")

    End Sub


    ''' <summary>
    ''' Picks one branch by reload type and returns. Devices reloads everything and redraws both
    ''' lists, Events reloads only the timed events and has no list to redraw, and SystemVariables
    ''' reloads and redraws only the variable list; any other type is ignored. Errors in the device
    ''' and variable branches are only logged, and the list is then not redrawn.
    ''' </summary>
    Private Sub EventHomeGearReloadRequired(sender As HomegearLib.Homegear, ReloadType As HomegearLib.ReloadType) Handles mHG.ReloadRequired

        If ReloadType = HomegearLib.ReloadType.Devices Then
            Try
                mHG.Reload()
                UpdateDeviceList()
                UpdateSysVarList()
            Catch ex As Exception
                Debug.Print("Fehler bei Reload")
            End Try
            Exit Sub
        End If
        If ReloadType = HomegearLib.ReloadType.Events Then
            mHG.TimedEvents.Reload()
            Exit Sub
        End If
        If ReloadType = HomegearLib.ReloadType.SystemVariables Then
            Try
                mHG.SystemVariables.Reload()
                UpdateSysVarList()
            Catch ex As Exception
                Debug.Print("Fehler bei Reload der Systemvariablen")
            End Try
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Parents the panel to the form, brings it to the front and centers it, then disables the menu
    ''' and tab control until PanelWaitHide. Example: an 800-pixel form and a 300-pixel panel give
    ''' Left = 400 - 150 = 250. Top is centered the same way and then raised by the menu height.
    ''' </summary>
    Private Sub PanelWaitShow(ByVal ActionText As String, ByVal WaitText As String)

        lblAction.Text = ActionText
        lblPleaseWait.Text = WaitText
        PanelWait.Parent = Me
        PanelWait.BringToFront()
        PanelWait.Show()
        PanelWait.Left = CInt(Me.Width / 2) - CInt(PanelWait.Width / 2)
        PanelWait.Top = CInt(Me.Height / 2) - CInt(PanelWait.Height / 2) - TSMenu.Height
        TSMenu.Enabled = False
        TControl.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        ' Lets the form repaint the panel and cursor before the caller goes on with blocking work
        ' on this thread.
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Lets PanelWaitHide hand itself to Invoke.
    ''' </summary>
    Public Delegate Sub PanelWaitHideCallback()

    ''' <summary>
    ''' Undoes PanelWaitShow. A call from another thread is routed through Invoke, which runs this
    ''' method again on the UI thread and waits for it. It is also called at start-up and after
    ''' closing; hiding and re-enabling change nothing when the panel is already hidden.
    ''' </summary>
    Private Sub PanelWaitHide()

        ' Threadübergreifender Aufruf wird hier abgehandelt
        If Me.PanelWait.InvokeRequired Then
            Dim d As New PanelWaitHideCallback(AddressOf PanelWaitHide)
            Me.Invoke(d, New Object() {})
        Else
            PanelWait.Hide()
            TSMenu.Enabled = True
            TControl.Enabled = True
            Me.Cursor = Cursors.Default
        End If

    End Sub


    ''' <summary>
    ''' Redraws both lists from the freshly loaded data and then hides the wait panel left up by
    ''' Connect.
    ''' </summary>
    Private Sub EventHomeGearReloaded(sender As HomegearLib.Homegear) Handles mHG.Reloaded

        Debug.Print("Reload completed")

        UpdateDeviceList()
        UpdateSysVarList()

        ' Panel Wait ausblenden
        PanelWaitHide()

    End Sub

    '#############################################################################################
    '### SECTION ListView Devices
    '#############################################################################################

    Public Delegate Sub UpdateDeviceListCallback()

    ''' <summary>
    ''' Rebuilds the device list from scratch. The list is cleared first, so a missing connection
    ''' leaves it empty. Each row is keyed clvItemKey plus the device ID, and Sort applies the
    ''' column and order last chosen in lvDevices_ColumnClick.
    ''' </summary>
    Private Sub UpdateDeviceList()

        ' Threadübergreifender Aufruf wird hier abgehandelt
        If Me.lvDevices.InvokeRequired Then
            Dim d As New UpdateDeviceListCallback(AddressOf UpdateDeviceList)
            ' Invoke blocks until the UI-thread run of this method has finished.
            Me.Invoke(d, New Object() {})
        Else

            lvDevices.Items.Clear()

            If mHG Is Nothing Then
                Exit Sub
            End If

            For Each DeviceID As Integer In mHG.Devices.Keys
                Dim device As HomegearLib.Device = mHG.Devices(DeviceID)
                ' Signal strength and roaming are read from channel 0 of each device. A device
                ' without either entry shows it blank.
                Dim rssi As Integer = 0
                Dim roaming As Boolean = False
                If device.Channels(0).Variables.ContainsKey("RSSI_DEVICE") Then rssi = device.Channels(0).Variables("RSSI_DEVICE").IntegerValue
                If device.Channels(0).Config.ContainsKey("ROAMING") Then roaming = device.Channels(0).Config("ROAMING").BooleanValue
                ' The Unreach column gets the fixed text n/a for every device.
                AddlvItem(device.ID, device.Name, device.SerialNumber, device.TypeString, device.Interface.ID, rssi, roaming, device.AESActive, device.Firmware, device.AvailableFirmware, "n/a")

            Next
            lvDevices.Sort()


            '' Breiten der Spalten anpassen
            If lvDevices.Items.Count > 0 Then
                ' Widths are fitted only when there are rows. ID, AES and Unreach keep their start
                ' widths, while Roaming and Firmware are fitted to their header text rather than
                ' their content.
                lvDevices.Columns("colName").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns("colAddress").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns("colTypeString").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns("colInterface").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns("colRSSI").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns("colRoaming").AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
                lvDevices.Columns("colFirmware").AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            End If


        End If

    End Sub

    ''' <summary>
    ''' Appends one device row. Sub-items are matched to columns by position, so they must be added
    ''' in the order set up in InitListView: ID, Name, Address, Type, Interface, Signal, Roaming,
    ''' AES, Firmware, Unreach. Firmware gets a star when it differs from AvailableFirmware; for
    ''' example, 1.4 with 1.5 available shows 1.4*.
    ''' </summary>
    Private Sub AddlvItem(ID As Integer, Name As String, Serial As String, TypeString As String, HMInterface As String, RSSI As Integer, Roaming As Boolean, AESActive As Boolean, Firmware As String, AvailableFirmware As String, Unreach As String)

        Dim item As ListViewItem = lvDevices.Items.Add(clvItemKey & ID, ID.ToString, 0)
        item.SubItems.Add(Name)
        item.SubItems.Add(Serial)
        item.SubItems.Add(TypeString)
        item.SubItems.Add(HMInterface)

        ' RSSI_DEVICE
        If RSSI <> 0 Then
            ' An RSSI of 0, which is the default when channel 0 has no RSSI_DEVICE, shows blank.
            ' Example: -65 becomes -65.0 dB.
            item.SubItems.Add(Format(RSSI, "0.0") & " dB")
        Else
            item.SubItems.Add("")
        End If

        ' Roaming
        If Roaming = True Then
            item.SubItems.Add("x")
        Else
            item.SubItems.Add("")
        End If

        ' AESActive
        If AESActive = True Then
            item.SubItems.Add("x")
        Else
            item.SubItems.Add("")
        End If

        ' Firmware
        item.SubItems.Add(Firmware & IIf(Firmware <> AvailableFirmware, "*", "")) ' * wenn nicht aktuell

        item.SubItems.Add(Unreach) ' Erreichbarkeit

    End Sub

    ''' <summary>
    ''' Opens rename for the first selected device and also records it as mSelectedDeviceID for the
    ''' context menu.
    ''' </summary>
    Private Sub lvDevices_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvDevices.DoubleClick

        If Me.lvDevices.SelectedItems.Count = 0 Then Exit Sub

        mSelectedDeviceID = GetDBID(Me.lvDevices.SelectedItems.Item(0))

        mod_HomeGearCommands.DeviceRename(mHG, mSelectedDeviceID)

    End Sub

    ''' <summary>
    ''' Acts on the device recorded by the last right-click or double-click.
    ''' </summary>
    Private Sub conMnuDeviceRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMnuDeviceRename.Click

        mod_HomeGearCommands.DeviceRename(mHG, mSelectedDeviceID)

    End Sub

    Private Sub conMnuDeviceRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMnuDeviceRefresh.Click
        UpdateDeviceList()
    End Sub


    ''' <summary>
    ''' Actions that change one device need exactly one selected row, while the openHAB item and
    ''' copy entries also allow several. The roaming tick is read from channel 0's ROAMING setting.
    ''' When that read fails, the tick is cleared with bSettingsbyApp raised, and
    ''' conMnuDeviceRoaming_Click returns early while the flag is up.
    ''' </summary>
    Private Sub conMnuDevice_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles conMnuDevice.Opening

        conMnuDeviceRename.Enabled = (mSelectedDeviceID >= 0) And (Me.lvDevices.SelectedItems.Count = 1)
        conMnuDeviceChangeInterface.Enabled = (mSelectedDeviceID >= 0) And (Me.lvDevices.SelectedItems.Count = 1)
        conMnuDeviceCreateOHItem.Enabled = (mSelectedDeviceID >= 0)
        conMnuDeviceRoaming.Enabled = (mSelectedDeviceID >= 0) And (Me.lvDevices.SelectedItems.Count = 1)
        conMnuDeviceRemove.Enabled = (mSelectedDeviceID >= 0) And (Me.lvDevices.SelectedItems.Count = 1)
        conMnuDeviceCopy.Enabled = (mSelectedDeviceID >= 0)
        conMnuDeviceToggleAES.Enabled = (mSelectedDeviceID >= 0) And (Me.lvDevices.SelectedItems.Count = 1)

        If mSelectedDeviceID > 0 Then
            Try
                conMnuDeviceRoaming.Checked = mHG.Devices(mSelectedDeviceID).Channels(0).Config("ROAMING").BooleanValue
            Catch ex As Exception
                Debug.Print("Fehler bei Ermittlung der Roaming-Eigenschaft")
                bSettingsbyApp = True
                Me.conMnuDeviceRoaming.Checked = False
                bSettingsbyApp = False
            End Try
        End If

    End Sub

    Private Sub conMnuDeviceChangeInterface_Click(sender As Object, e As EventArgs) Handles conMnuDeviceChangeInterface.Click

        mod_HomeGearCommands.DeviceSetInterface(Me, mHG, mSelectedDeviceID)

    End Sub


    ''' <summary>
    ''' After the toggle, the whole Homegear data is reloaded, so the next opening of the menu reads
    ''' the new ROAMING value.
    ''' </summary>
    Private Sub conMnuDeviceRoaming_Click(sender As Object, e As EventArgs) Handles conMnuDeviceRoaming.Click

        If bSettingsbyApp Then Exit Sub
        mod_HomeGearCommands.DevicesToggleRoaming(Me, mHG, mSelectedDeviceID)
        mHG.Reload()

    End Sub

    ''' <summary>
    ''' Collects the IDs of all selected device rows; a row whose key holds no number adds -1.
    ''' </summary>
    Private Function GetSelectedDeviceDBIDs(theListView As ListView) As List(Of Integer)

        Dim SelectedDeviceIDs As New List(Of Integer)

        Dim lvItem As ListViewItem
        For Each lvItem In lvDevices.SelectedItems
            SelectedDeviceIDs.Add(GetDBID(lvItem))
        Next

        Return SelectedDeviceIDs

    End Function

    ''' <summary>
    ''' Several selected rows go to the list overload and a single row goes to the single-ID
    ''' overload; with nothing selected, nothing happens.
    ''' </summary>
    Private Sub conMnuDeviceCreateOHItem_Click(sender As Object, e As EventArgs) Handles conMnuDeviceCreateOHItem.Click

        If Me.lvDevices.SelectedItems.Count > 1 Then
            mod_openHABTemplateFiles.ShowopenHABItemDefinition(Me, mHG, GetSelectedDeviceDBIDs(lvDevices))
        ElseIf Me.lvDevices.SelectedItems.Count = 1 Then
            mod_openHABTemplateFiles.ShowopenHABItemDefinition(Me, mHG, GetDBID(Me.lvDevices.SelectedItems.Item(0)))
        End If

    End Sub

    ''' <summary>
    ''' Passes every selected device, so copying also works with several rows selected.
    ''' </summary>
    Private Sub conMnuDeviceCopyAddress_Click(sender As Object, e As EventArgs) Handles conMnuDeviceCopyAddress.Click

        mod_HomeGearCommands.DeviceCopySerialToClipboard(mHG, GetSelectedDeviceDBIDs(lvDevices))

    End Sub

#Region "REMOVE"

    ''' <summary>
    ''' Reset and unpair run only when exactly one row is selected, and then act on
    ''' mSelectedDeviceID.
    ''' </summary>
    Private Sub conMnuDeviceReset_Click(sender As Object, e As EventArgs) Handles conMnuDeviceReset.Click

        If Me.lvDevices.SelectedItems.Count <> 1 Then Exit Sub

        mod_HomeGearCommands.DeviceFactoryReset(mHG, mSelectedDeviceID)

    End Sub

    Private Sub conMnuDeviceUnpair_Click(sender As Object, e As EventArgs) Handles conMnuDeviceUnpair.Click

        If Me.lvDevices.SelectedItems.Count <> 1 Then Exit Sub

        mod_HomeGearCommands.DeviceUnpair(mHG, mSelectedDeviceID)

    End Sub

#End Region

    '#############################################################################################
    '### SECTION ListView SysVar
    '#############################################################################################

    Public Delegate Sub UpdateSysVarListCallback()

    ''' <summary>
    ''' Rebuilds the variable list and turns each value into text by its RPC type. For example, an
    ''' integer 5 gives type Integer and value 5, and a boolean true gives Boolean and True; any
    ''' other type shows as unknown with an empty value. Rows are keyed clvItemKey plus the variable
    ''' name, so GetIDString returns the name.
    ''' </summary>
    Private Sub UpdateSysVarList()

        ' Threadübergreifender Aufruf wird hier abgehandelt
        If Me.lvDevices.InvokeRequired Then
            Dim d As New UpdateSysVarListCallback(AddressOf UpdateSysVarList)
            Me.Invoke(d, New Object() {})
        Else

            lvSysVar.Items.Clear()

            If mHG Is Nothing Then
                Exit Sub
            End If

            Dim sSysVarValue As String = ""
            Dim sSysVarType As String = ""
            For Each key As String In mHG.SystemVariables.Keys
                Dim SysVar As SystemVariable = mHG.SystemVariables(key)
                Dim varType As RPC.RPCVariableType = SysVar.Type

                ' Every branch of the Select sets both texts, so nothing carries over from the
                ' previous variable.
                sSysVarType = ""
                Select Case varType
                    Case RPCVariableType.rpcString
                        sSysVarValue = SysVar.StringValue
                        sSysVarType = "String"
                    Case RPCVariableType.rpcBoolean
                        sSysVarValue = SysVar.BooleanValue.ToString
                        sSysVarType = "Boolean"
                    Case RPCVariableType.rpcInteger
                        sSysVarValue = SysVar.IntegerValue.ToString
                        sSysVarType = "Integer"
                    Case RPCVariableType.rpcFloat
                        sSysVarValue = SysVar.FloatValue.ToString
                        sSysVarType = "Float"
                    Case Else
                        sSysVarValue = ""
                        sSysVarType = "unknown"
                End Select


                AddlvItem(SysVar.Name, sSysVarType, sSysVarValue)
            Next

            '' Breiten der Spalten anpassen
            If lvSysVar.Items.Count > 0 Then
                lvSysVar.Columns("colName").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvSysVar.Columns("colType").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvSysVar.Columns("colValue").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Overload for the variable list. IndexOfKey returns -1 when the image list has no Speedometer
    ''' entry, which leaves the row without an icon.
    ''' </summary>
    Private Sub AddlvItem(Name As String, TypeDescription As String, Value As String)

        Dim idx As Integer = imgListSmall.Images.IndexOfKey("Speedometer")
        Dim item As ListViewItem = lvSysVar.Items.Add(clvItemKey & Name, Name, idx)
        item.SubItems.Add(TypeDescription)
        item.SubItems.Add(Value)

    End Sub

    ''' <summary>
    ''' Opens the editor for the first selected variable and records its name for the context menu.
    ''' </summary>
    Private Sub lvSysVar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSysVar.DoubleClick

        If Me.lvSysVar.SelectedItems.Count = 0 Then Exit Sub
        mSelectedSysVarID = GetIDString(Me.lvSysVar.SelectedItems.Item(0))

        mod_HomeGearCommands.SysVarEdit(Me, mHG, mSelectedSysVarID)

    End Sub


    ''' <summary>
    ''' Add needs only a connection, while Edit and Delete need a variable name from the last
    ''' right-click or double-click.
    ''' </summary>
    Private Sub conMnuSysVar_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles conMnuSysVar.Opening

        conMnuSysVarAddNew.Enabled = Not IsNothing(mHG)
        conMnuSysVarValueEdit.Enabled = (mSelectedSysVarID <> "")
        conMnuSysVarDelete.Enabled = (mSelectedSysVarID <> "")

    End Sub

    Private Sub conMnuSysVarRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMnuSysVarRefresh.Click
        UpdateSysVarList()
    End Sub

    ''' <summary>
    ''' The list is redrawn as soon as the add dialog returns.
    ''' </summary>
    Private Sub conMnuSysVarAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMnuSysVarAddNew.Click
        mod_HomeGearCommands.SysVarAdd(Me, mHG)
        UpdateSysVarList()
    End Sub

    Private Sub conMnuSysVarDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMnuSysVarDelete.Click
        mod_HomeGearCommands.SysVarDelete(mHG, mSelectedSysVarID)
    End Sub

    Private Sub conMnuSysVarValueEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMnuSysVarValueEdit.Click
        mod_HomeGearCommands.SysVarEdit(Me, mHG, mSelectedSysVarID)
    End Sub

    '#############################################################################################
    '### SECTION ContextMenus
    '#############################################################################################

    Private Sub ListView_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvDevices.MouseDown, lvSysVar.MouseDown

        ' Show Contextmenu via right mouse button
        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            ' One handler serves both lists, and Select Case True runs the branch whose list
            ' raised the event. The item under the cursor is recorded before its menu shows; a
            ' click on empty space records -1 or an empty name, which disables the single-item
            ' entries.
            Select Case True

                Case sender Is lvDevices
                    Dim lvItem As ListViewItem = lvDevices.GetItemAt(e.X, e.Y)
                    mSelectedDeviceID = GetDBID(lvItem)
                    conMnuDevice.Show(lvDevices, e.X, e.Y)

                Case sender Is lvSysVar
                    Dim lvItem As ListViewItem = lvSysVar.GetItemAt(e.X, e.Y)
                    mSelectedSysVarID = GetIDString(lvItem)
                    conMnuSysVar.Show(lvSysVar, e.X, e.Y)

            End Select

        End If

    End Sub

    '#############################################################################################
    '### SECTION Disconnect on Application Shutdown
    '#############################################################################################

    Private Sub HomeGearDisconnect()

        ' mHG is disposed before mHGServer because it was created on top of it. Both are set to
        ' Nothing so later Nothing checks see no connection. mHGServer is disposed even when mHG
        ' could not be created on it.
        If Not IsNothing(mHG) Then
            mHG.Dispose()
            mHG = Nothing
        End If
        If Not IsNothing(mHGServer) Then
            mHGServer.Dispose()
            mHGServer = Nothing
        End If

    End Sub


    ''' <summary>
    ''' Hides the wait panel that FormClosing showed once the form has closed.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        PanelWaitHide()

    End Sub

    ''' <summary>
    ''' Closing is refused while the wait panel is visible, so the form cannot close in the middle
    ''' of a connect or disconnect. Otherwise the panel is shown and the connection is torn down
    ''' before the form goes away.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If PanelWait.Visible Then
            e.Cancel = True
            Exit Sub
        End If

        ' Show WaitPanel
        PanelWaitShow("Trenne Verbindung zum Homegear Server", "Einen Augenblick bitte...")

        HomeGearDisconnect()

    End Sub

    '#############################################################################################
    '### SECTION ApplicationInit
    '#############################################################################################

    Private Function ErmittleVersionsnummer() As String

        Dim sVersion As String = ""

        Try
            sVersion = "V" & My.Application.Deployment.CurrentVersion.ToString
        Catch ex As Exception
            sVersion = "asm" & Application.ProductVersion
        End Try

        Return sVersion

    End Function

    ''' <summary>
    ''' The window title is the product name plus the version, with a marker appended when a
    ''' debugger is attached.
    ''' </summary>
    Private Sub InitApp()

        ' Versionsnummer für Anzeige zusammenbauen
        Me.Text = Application.ProductName & " " & ErmittleVersionsnummer()
        If Debugger.IsAttached Then Me.Text = Me.Text & " | Dev-Environment"

    End Sub

    ''' <summary>
    ''' Applies the shared settings to a list and then adds its own columns. Clear also removes
    ''' existing columns, so a second call does not duplicate them. The column keys given here are
    ''' the names UpdateDeviceList and UpdateSysVarList use for AutoResize.
    ''' </summary>
    Private Sub InitListView(ByRef theListview As ListView)

        With theListview
            .Clear()
            .FullRowSelect = True
            .GridLines = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .HideSelection = False
            .MultiSelect = False
            .View = System.Windows.Forms.View.Details

            ' ListView für Bildchen konfigurieren
            .SmallImageList = imgListSmall
        End With

        ' Only the device list gets clickable headers, a sorter and multi-select; the variable
        ' list keeps single selection and fixed headers.
        If theListview Is lvDevices Then

            theListview.HeaderStyle = ColumnHeaderStyle.Clickable
            clvColumnSorter = New cls_ListViewColumnSorter
            theListview.ListViewItemSorter = clvColumnSorter
            clvColumnImage = New cls_ListViewColumnImage

            ' Listview für MultiSelect konfigurieren
            theListview.MultiSelect = True

            '### Initialisierung ListView Devices ###

            With theListview.Columns
                .Add("colID", "ID", 40)
                .Add("colName", "Name", 150)
                .Add("colAddress", "Address", 100)
                .Add("colTypeString", "Type", 50)
                .Add("colInterface", "Interface", 50)
                ' The trailing -1 is the header image index, so these columns start without an
                ' image until lvDevices_ColumnClick sets the arrows.
                .Add("colRSSI", "Signal", 50, HorizontalAlignment.Right, -1)
                .Add("colRoaming", "Roaming", 50, HorizontalAlignment.Center, -1)
                .Add("colAESActive", "AES", 50, HorizontalAlignment.Center, -1)
                .Add("colFirmware", "Firmware", 50, HorizontalAlignment.Right, -1)
                .Add("colUnreach", "Unreach", 50, HorizontalAlignment.Center, -1)
            End With

        ElseIf theListview Is lvSysVar Then
            '### Initialisierung ListView SysVar ###

            With theListview.Columns
                ' This order must match the variable overload of AddlvItem, which adds name, type
                ' text and value.
                .Add("colName", "Name", 40)
                .Add("colType", "Type", 150)
                .Add("colValue", "Value", 50, HorizontalAlignment.Right, -1)
            End With

        End If


    End Sub

    ''' <summary>
    ''' No controller exists yet at this point, so the status bar shows the not-connected text and
    ''' the wait panel starts hidden.
    ''' </summary>
    Private Sub InitForm()

        InitListView(lvDevices)
        InitListView(lvSysVar)

        UpdateConnectionAndVersion()

        ' Wartepanel starten und Fortschritt anzeigen
        PanelWaitHide()

    End Sub


    ''' <summary>
    ''' InitializeComponent must run first because InitApp and InitForm use the controls it creates.
    ''' The connection itself starts later from frmMain_Shown.
    ''' </summary>
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        InitApp()
        InitForm()

    End Sub


    ''' <summary>
    ''' Recovers a numeric ID from a row's Name by cutting off clvItemKey; for example, itm42 gives
    ''' 42. A missing row, a name of under 4 characters (nothing after the key), or a non-numeric
    ''' rest such as itmABC gives -1.
    ''' </summary>
    Private Function GetDBID(ByVal Eintrag As ListViewItem) As Integer

        ' In einer ListView kann nur eine Spalte als Identifikator infungieren.
        ' Der Identifikator wird hier als String vorgehalten und besteht aus einer festen Zeichenkette,
        ' welche anschliessend den Identifikator beinhaltet

        If Eintrag Is Nothing Then Return -1

        Dim _id As String = Eintrag.Name
        If _id.Length < 4 Then Return -1

        _id = Mid(_id, Len(clvItemKey) + 1)
        If IsNumeric(_id) Then
            Return CInt(_id)
        Else
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Same key scheme for text IDs: itmFoo gives Foo, and a missing row or a name with nothing
    ''' after the key gives an empty string.
    ''' </summary>
    Private Function GetIDString(ByVal Eintrag As ListViewItem) As String

        ' In einer ListView kann nur eine Spalte als Identifikator infungieren.
        ' Der Identifikator wird hier als String vorgehalten und besteht aus einer festen Zeichenkette,
        ' welche anschliessend den Identifikator beinhaltet

        If Eintrag Is Nothing Then Return ""

        Dim _id As String = Eintrag.Name
        If _id.Length < 4 Then Return ""
        Return Mid(_id, Len(clvItemKey) + 1)

    End Function

    ''' <summary>
    ''' Shows the server version and address when a controller exists, or the not-connected text
    ''' otherwise. The address is read from the saved settings, and a failed version query leaves
    ''' the version label blank instead of raising.
    ''' </summary>
    Private Sub UpdateConnectionAndVersion()

        If IsNothing(mHGServer) Then

            ' Keine Connection
            TSlblHomegearVersion.Text = ""
            TSLabelHomegearIP.Text = "nicht verbunden"

        Else

            Try
                TSlblHomegearVersion.Text = mHGServer.GetVersion()
            Catch ex As Exception
                TSlblHomegearVersion.Text = ""
            End Try

            TSLabelHomegearIP.Text = "verbunden mit " & My.Settings.HomegearIP & ":" & My.Settings.HomgearPort

        End If

    End Sub

    '#############################################################################################
    '### SECTION ConnectDialog
    '#############################################################################################

    Private Delegate Sub ShowDlgConnectCallback()
    ''' <summary>
    ''' Asks for the server and callback addresses and connects with them, saving them on success.
    ''' Any result other than OK closes the main form. A call from another thread re-enters through
    ''' Invoke so the dialog runs on the UI thread. The port boxes must hold whole numbers, since
    ''' CInt converts their text.
    ''' </summary>
    Private Sub ShowDlgConnect()

        ' Threadübergreifender Aufruf wird hier abgehandelt
        If Me.InvokeRequired Then
            Dim d As New ShowDlgConnectCallback(AddressOf ShowDlgConnect)
            Me.Invoke(d, New Object() {})
        Else

            Dim dlg As New frm_Connect
            dlg.ShowDialog(Me)
            If dlg.DialogResult <> Windows.Forms.DialogResult.OK Then
                dlg.Dispose()
                Me.Close()
                Exit Sub
            End If

            Dim HomeGearIP As String = dlg.tbHomgearIP.Text
            Dim HomeGearPort As Integer = CInt(dlg.tbHomgearPort.Text)
            Dim CallbackHostname As String = dlg.tbCallbackHostname.Text
            Dim CallbackIP As String = dlg.tbCallbackIP.Text
            Dim CallbackPort As Integer = CInt(dlg.tbCallbackPort.Text)

            ' The dialog is released once its values are copied, before Connect may open a new
            ' one.
            dlg.Dispose()

            Connect(HomeGearIP, HomeGearPort, CallbackHostname, CallbackIP, CallbackPort, True)

        End If

    End Sub

    '#############################################################################################
    '### SECTION frmMain
    '#############################################################################################

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Opening the dialog here rather than in New lets the main window appear before the modal
        ' connect dialog.
        ShowDlgConnect()

    End Sub

    ''' <summary>
    ''' Private event whose handler below refreshes the status bar.
    ''' </summary>
    Private Event HGConnectionStatusChanged()

    Private Sub EventConnectionStatusChanged() Handles Me.HGConnectionStatusChanged

        UpdateConnectionAndVersion()

    End Sub

    '#############################################################################################
    '### SECTION ToolbarMenu
    '#############################################################################################

    Private Sub TSButtonRunScript_Click(sender As Object, e As EventArgs) Handles TSButtonRunScript.Click

        ' The toolbar and menu commands pass the form and the current Homegear object to the
        ' command module.
        mod_HomeGearCommands.RunScript(Me, mHG)

    End Sub

    Private Sub TSMenuItmAnlernmodus_Click(sender As Object, e As EventArgs) Handles TSMenuItmAnlernmodus.Click

        mod_HomeGearCommands.DevicesLearn(Me, mHG)

    End Sub

    Private Sub TSMenuItmAnlernmodusSeriennr_Click(sender As Object, e As EventArgs) Handles TSMenuItmAnlernmodusSeriennr.Click

        mod_HomeGearCommands.DevicesLearnByAddress(Me, mHG)

    End Sub

    Private Sub TSBtnOHTFolder_Click(sender As Object, e As EventArgs) Handles TSBtnOHTFolder.Click

        mod_openHABTemplateFiles.SetopenHABTemplateFolder(Me)

    End Sub

    '#############################################################################################
    '### SECTION ListView Sortierung und Mouse Event
    '#############################################################################################

    Private Sub lvDevices_ColumnClick( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ColumnClickEventArgs _
        ) Handles lvDevices.ColumnClick

        ' Set the Column image
        With clvColumnSorter
            ' selben Button geklickt
            If e.Column = .SortColumn Then
                ' Auf- oder absteigend
                ' Clicking the same column again flips the order. Clicking a new column always
                ' starts ascending.
                If .Order = SortOrder.Ascending Then
                    .Order = SortOrder.Descending
                Else
                    .Order = SortOrder.Ascending
                End If
            Else
                ' Neue Spalte
                .SortColumn = e.Column
                .Order = SortOrder.Ascending
            End If

            ' Bildchen in den Headern richten
            For i As Integer = 0 To DirectCast(sender, ListView).Columns.Count - 1
                ' Only the clicked column gets an arrow, up for ascending and down for descending;
                ' every other column is passed -1 and no arrow.
                If i = e.Column Then
                    If .Order = SortOrder.Ascending Then
                        clvColumnImage.SetColumnHeaderImage(DirectCast(sender, ListView), i, _
                            cls_ListViewColumnImage.HorizontalImageAlignment.Right, 1024, _
                            True, Nothing, cls_ListViewColumnImage.WindowsArrow.WIN_ARROW_UP)
                    ElseIf .Order = SortOrder.Descending Then
                        clvColumnImage.SetColumnHeaderImage(DirectCast(sender, ListView), i, _
                            cls_ListViewColumnImage.HorizontalImageAlignment.Right, 512, _
                            True, Nothing, cls_ListViewColumnImage.WindowsArrow.WIN_ARROW_DOWN)
                    End If
                Else
                    ' kein Pfeil
                    clvColumnImage.SetColumnHeaderImage(DirectCast(sender, ListView), i, _
                            cls_ListViewColumnImage.HorizontalImageAlignment.Right, -1, True, Nothing, Nothing)
                End If
            Next ' Alle Spalten durchlaufen und Pfeile richten

        End With ' clvColumnSorter.xxx ....

        ' Dünnbrett sortieren
        DirectCast(sender, ListView).Sort()

    End Sub

    '#############################################################################################
    '### SECTION sonstiges Toolbar-Buttons
    '#############################################################################################

    Private Sub TSBtnAbout_Click(sender As Object, e As EventArgs) Handles TSBtnAbout.Click
        ' Shown modally over the main form.
        Dim dlg As New frm_About
        dlg.ShowDialog(Me)
    End Sub

    '#############################################################################################
    '### SECTION ContextMenu SubItems AES Options
    '#############################################################################################

    Private Sub conMnuDeviceToggleAES_DropDownOpening(sender As Object, e As EventArgs) Handles conMnuDeviceToggleAES.DropDownOpening

        ' Shows one AES entry per channel after channel 0, up to four, and ticks each by that
        ' channel's AES_ACTIVE setting. Example: a device with three channel entries gives
        ' ChannelCount 2, so entries 1 and 2 show while 3 and 4 hide. If the device cannot be
        ' looked up, the entries stay as they were.
        Dim ChannelCount As Integer

        Try
            ChannelCount = mHG.Devices(mSelectedDeviceID).Channels.Count - 1 ' ohne Channel 0
        Catch ex As Exception
            Exit Sub
        End Try

        conMnuDeviceToggleAESChannel1.Visible = (ChannelCount >= 1)
        conMnuDeviceToggleAESChannel2.Visible = (ChannelCount >= 2)
        conMnuDeviceToggleAESChannel3.Visible = (ChannelCount >= 3)
        conMnuDeviceToggleAESChannel4.Visible = (ChannelCount >= 4)

        ' Channel 1
        Dim Exists As Boolean
        Dim Value As Boolean
        Try
            ' Exists and Value are reset before each channel, so a failed lookup shows that
            ' channel disabled and unchecked rather than repeating the previous channel's state.
            Exists = False
            Value = False
            Exists = mHG.Devices(mSelectedDeviceID).Channels(1).Config.ContainsKey("AES_ACTIVE")
            If Exists = True Then
                Value = mHG.Devices(mSelectedDeviceID).Channels(1).Config("AES_ACTIVE").BooleanValue
            End If
        Catch ex As Exception
        End Try
        Me.conMnuDeviceToggleAESChannel1.Enabled = Exists
        Me.conMnuDeviceToggleAESChannel1.Checked = Value

        ' Channel 2
        Try
            Exists = False
            Value = False
            Exists = mHG.Devices(mSelectedDeviceID).Channels(2).Config.ContainsKey("AES_ACTIVE")
            If Exists = True Then
                Value = mHG.Devices(mSelectedDeviceID).Channels(2).Config("AES_ACTIVE").BooleanValue
            End If
        Catch ex As Exception
        End Try
        Me.conMnuDeviceToggleAESChannel2.Enabled = Exists
        Me.conMnuDeviceToggleAESChannel2.Checked = Value

        ' Channel 3
        Try
            Exists = False
            Value = False
            Exists = mHG.Devices(mSelectedDeviceID).Channels(3).Config.ContainsKey("AES_ACTIVE")
            If Exists = True Then
                Value = mHG.Devices(mSelectedDeviceID).Channels(3).Config("AES_ACTIVE").BooleanValue
            End If
        Catch ex As Exception
        End Try
        Me.conMnuDeviceToggleAESChannel3.Enabled = Exists
        Me.conMnuDeviceToggleAESChannel3.Checked = Value

        ' Channel 4
        Try
            Exists = False
            Value = False
            Exists = mHG.Devices(mSelectedDeviceID).Channels(4).Config.ContainsKey("AES_ACTIVE")
            If Exists = True Then
                Value = mHG.Devices(mSelectedDeviceID).Channels(4).Config("AES_ACTIVE").BooleanValue
            End If
        Catch ex As Exception
        End Try
        Me.conMnuDeviceToggleAESChannel4.Enabled = Exists
        Me.conMnuDeviceToggleAESChannel4.Checked = Value

    End Sub

    ''' <summary>
    ''' Each entry passes its own channel number, 1 to 4, with the device from the last right-click.
    ''' </summary>
    Private Sub conMnuDeviceToggleAESChannel1_Click(sender As Object, e As EventArgs) Handles conMnuDeviceToggleAESChannel1.Click
        mod_HomeGearCommands.DeviceToggleAES(mHG, mSelectedDeviceID, 1)
    End Sub

    Private Sub conMnuDeviceToggleAESChannel2_Click(sender As Object, e As EventArgs) Handles conMnuDeviceToggleAESChannel2.Click
        mod_HomeGearCommands.DeviceToggleAES(mHG, mSelectedDeviceID, 2)
    End Sub

    Private Sub conMnuDeviceToggleAESChannel3_Click(sender As Object, e As EventArgs) Handles conMnuDeviceToggleAESChannel3.Click
        mod_HomeGearCommands.DeviceToggleAES(mHG, mSelectedDeviceID, 3)
    End Sub

    Private Sub conMnuDeviceToggleAESChannel4_Click(sender As Object, e As EventArgs) Handles conMnuDeviceToggleAESChannel4.Click
        mod_HomeGearCommands.DeviceToggleAES(mHG, mSelectedDeviceID, 4)
    End Sub


End Class
