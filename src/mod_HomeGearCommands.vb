Imports HomegearLib

Module mod_HomeGearCommands

    ''' <summary>
    ''' Kopiert die Seriennummer(n) der angegebenen Geräte ins Clipboard
    ''' </summary>
    Public Sub DeviceCopySerialToClipboard(ByRef HGServer As Homegear, ByVal DeviceIDs As List(Of Integer))

        Dim SerNum As String = ""
        For Each dev As Integer In DeviceIDs
            Try
                ' A device that cannot be looked up is skipped without a message, before its line
                ' break is added, so the clipboard may hold fewer lines than DeviceIDs has entries.
                Dim Serial As String = HGServer.Devices(dev).SerialNumber
                If SerNum <> "" Then
                    SerNum &= vbNewLine
                End If
                SerNum &= Serial
            Catch ex As Exception

            End Try
        Next

        ' Clipboard.SetText throws on an empty string, so nothing is copied when no serial number
        ' could be read. The clipboard then keeps its old content.
        If SerNum <> "" Then
            Clipboard.SetText(SerNum)
        End If
    End Sub

    ''' <summary>
    ''' Benennt das angegebene Gerät um und stoßt nach erfolgter Namensänderung einen Reload des HomeGear Servers an. 
    ''' </summary>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    ''' <param name="DeviceID">Id des umzubenennendes Ziel-Device</param>
    Public Sub DeviceRename(ByRef HGServer As Homegear, ByVal DeviceID As Integer)

        Dim oldName As String = HGServer.Devices(DeviceID).Name
        Dim newName As String = InputBox("Neuer Name", "Gerät umbenennen", oldName)

        ' InputBox returns an empty string on Cancel. Cancelling and clearing the name therefore
        ' both leave the device unchanged and skip the reload.
        If newName <> "" Then
            HGServer.Devices(DeviceID).Name = newName
            HGServer.Reload()
        End If
    End Sub
    ''' <summary>
    ''' [Experimentell] Ändert den Interface-Eintrag zu welchem das Device zugeordnet ist.
    ''' </summary>
    Public Sub DeviceSetInterface(ByRef ParentForm As Form, ByRef HGServer As Homegear, ByVal DeviceID As Integer)

        Dim DeviceName As String = HGServer.Devices(DeviceID).Name
        Dim curInterface As String = HGServer.Devices(DeviceID).Interface.ID
        Dim SerNum As String = HGServer.Devices(DeviceID).SerialNumber

        Dim frm As New frm_DeviceChangeInterface(DeviceID, DeviceName, SerNum, curInterface, HGServer.Interfaces)
        frm.ShowDialog(ParentForm)

        If frm.DialogResult <> DialogResult.OK Then
            frm.Dispose()
            frm = Nothing
            Exit Sub
        Else
            ' SelectedInterface is read before Dispose and used as the key into
            ' HGServer.Interfaces.
            HGServer.Devices(DeviceID).Interface = HGServer.Interfaces(frm.SelectedInterface)
            frm.Dispose()
            HGServer.Reload()
        End If

    End Sub
    ''' <summary>
    ''' Ermöglicht es Geräte mit bekannter Funkadresse anzulernen. 
    ''' </summary>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    Public Sub DevicesLearnByAddress(ByRef ParentForm As Form, ByRef HGServer As Homegear)

        Dim frm As New frm_LearnByAddress

        frm.ShowDialog(ParentForm)

        If frm.DialogResult <> DialogResult.OK Then
            frm.Dispose()
            Exit Sub
        Else
            ' The address has to be copied out before the dialog is disposed.
            Dim Address As String = frm.DeviceAddress
            frm.Dispose()
            Try
                Call HGServer.Devices.Add(Address)
            Catch ex As Exception
                MsgBox("Fehler beim Versuch, das Gerät mit der Adresse '" & Address & "' anzulernen: " & ex.Message, MsgBoxStyle.Critical, "Fehler")
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Gibt einen Typstrings für das Device zurück
    ''' </summary>
    Public Function FamilyIDTypeIDString(ByVal FamilyID As Integer, ByVal TypeID As Integer) As String
        ' The type ID is written as at least four uppercase hex digits, so FamilyID 1 and TypeID
        ' 255 give "1_00FF". The openHAB template lookup uses this string as the file name.
        Return FamilyID.ToString & "_" & TypeID.ToString("X4")
    End Function
    ''' <summary>
    ''' Versucht eine Typbezeichnung zu erzeugen und zurückzugeben.
    ''' </summary>
    Public Function GetDeviceTypeString(ByRef HGServer As Homegear, ByVal DeviceID As Integer) As String
        Try
            Return FamilyIDTypeIDString(HGServer.Devices(DeviceID).Family.ID, HGServer.Devices(DeviceID).TypeID)
        Catch ex As Exception
        End Try
        ' Any failure while reading the family or type yields an empty string, which the template
        ' lookup treats as "no type known".
        Return ""
    End Function

    ''' <summary>
    ''' Erlaubt das Anlegen neuer Geräte und definitive Änderung.
    ''' </summary>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    Public Sub DevicesLearn(ByRef ParentForm As Form, ByRef HGServer As Homegear)

        Dim frm As New frm_Learn(HGServer)

        frm.ShowDialog(ParentForm)
        frm.Dispose()

        'Auch in solchen Fällen Reloaden, da Geräte bausgetauscht , verloren gehen können aber auch existieren können. In diesem Fall könnte unterschlagen werden, das sich was an der Datenlage 
        'geändert hat (Kann jetzt ganz sicher nicht ausgeschlossen werden).
        HGServer.Reload()
    End Sub
    ''' <summary>
    ''' Ändert das Roaming Flag für das angegebene Device.
    ''' </summary>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    ''' <param name="DeviceID">Id des angegebesenen Devices.</param>
    Public Sub DevicesToggleRoaming(ByRef ParentForm As Form, ByRef HGServer As Homegear, ByVal DeviceID As Integer)
        Try
            ' The current value is read and written back inverted, so each call flips ROAMING on
            ' channel 0. Put follows so the changed config is sent. An exception from the lookup,
            ' the flip or Put is shown in the message box.
            HGServer.Devices(DeviceID).Channels(0).Config("ROAMING").BooleanValue = Not HGServer.Devices(DeviceID).Channels(0).Config("ROAMING").BooleanValue
            Call HGServer.Devices(DeviceID).Channels(0).Config.Put()
        Catch ex As Exception
            MsgBox("Fehler beim Versuch, die Roaming-Eigenschaft des Gerätes zu ändern: " & ex.Message, MsgBoxStyle.Critical, "Fehler")
        End Try
    End Sub
    ''' <summary>
    ''' Ändert die Verschlüsselung des angegebenen Channels.
    ''' </summary>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    ''' <param name="DeviceID">Id des angegebesenen Devices.</param>
    ''' <param name="ChannelID">Id des angegebesenen Channels.</param>
    Public Sub DeviceToggleAES(ByRef HGServer As Homegear, ByVal DeviceID As Integer, ByVal ChannelID As Integer)
        Try
            ' This is the same flip as for roaming, but on AES_ACTIVE of the given channel.
            HGServer.Devices(DeviceID).Channels(ChannelID).Config("AES_ACTIVE").BooleanValue = Not HGServer.Devices(DeviceID).Channels(ChannelID).Config("AES_ACTIVE").BooleanValue
            Call HGServer.Devices(DeviceID).Channels(ChannelID).Config.Put()
        Catch ex As Exception
            MsgBox("Fehler beim Versuch, die AES-Eigenschaft des Gerätekanals " & ChannelID & " zu ändern: " & ex.Message, MsgBoxStyle.Critical, "Fehler")
        End Try
    End Sub
    ''' <summary>
    ''' Versetzt das angegebene Device in Werkzustand.
    ''' </summary>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    ''' <param name="DeviceID">Id des angegebesenen Devices.</param>
    Public Sub DeviceFactoryReset(ByRef HGServer As Homegear, ByVal DeviceID As Integer)
        ' The name lookup sits outside the Try, so an unknown DeviceID raises to the caller before
        ' any question is shown.
        Dim DeviceName As String = HGServer.Devices(DeviceID).Name

        ' DefaultButton2 makes No the default, so pressing Enter does not reset the device. Any
        ' answer other than Yes aborts.
        If MsgBoxResult.Yes <> MsgBox("Sind Sie sicher, das Gerät '" & DeviceName & "' in den Werkzustand zurückgesetzt und abgelernt werden soll?", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Gerät in den Werkzustand zurücksetzen") Then
            Exit Sub
        End If
        Try
            HGServer.Devices(DeviceID).Reset()
        Catch ex As Exception
            MsgBox("Fehler beim Zurücksetzen: " & ex.Message, MsgBoxStyle.Critical, "Fehler")
            Exit Sub
        End Try
        MsgBox("Gerät wurde in den Werkzustand zurückgesetzt.", MsgBoxStyle.Information, "Gerät zurückgesetzt")
    End Sub
    ''' <summary>
    ''' Entfernt das angegebe Device aus der Datenbank.
    ''' </summary>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    ''' <param name="DeviceID">Id des angegebesenen Devices.</param>
    Public Sub DeviceUnpair(ByRef HGServer As Homegear, ByVal DeviceID As Integer)

        Dim DeviceName As String = HGServer.Devices(DeviceID).Name

        If MsgBoxResult.Yes <> MsgBox("Sind Sie sicher, das Gerät '" & DeviceName & "' abgelernt werden soll?", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Gerät ablernen") Then
            Exit Sub
        End If
        Try
            HGServer.Devices(DeviceID).Unpair()
        Catch ex As Exception
            MsgBox("Fehler beim Zurücksetzen: " & ex.Message, MsgBoxStyle.Critical, "Fehler")
            Exit Sub
        End Try
        MsgBox("Gerät wurde abgelernt.", MsgBoxStyle.Information, "Gerät abgelernt")
    End Sub
    ''' <summary>
    ''' Startet eine PHP Script auf dem Homegear Server.
    ''' </summary>
    ''' <param name="ParentForm">Aufrufende Form</param>
    ''' <param name="HGServer">Homegear Server Objekt</param>
    Public Sub RunScript(ByRef ParentForm As Form, ByRef HGServer As Homegear)

        Dim frm As New frmRunScript

        frm.ShowDialog(ParentForm)

        If frm.DialogResult <> DialogResult.OK Then
            frm.Dispose()
            Exit Sub
        Else
            Dim Scriptfilename, strParams As String

            ' ShowDialog does not dispose the form when it closes, so its text boxes can still be
            ' read here.
            Scriptfilename = frm.tbFileName.Text
            strParams = frm.tbParams.Text
            frm.Dispose()
            Try
                Call HGServer.RunScript(Scriptfilename, strParams)
            Catch ex As Exception
                MsgBox("Fehler bei Scriptausführung: " & ex.Message, MsgBoxStyle.Critical, "Fehler")
            End Try
        End If
    End Sub

#Region "Systemvariablen"
    ''' <summary>
    ''' Prüft, ob CInt den Text ohne Überlauf umwandelt: IsNumeric nimmt ihn an, und auf eine ganze
    ''' Zahl gerundet (half to even, wie CInt) liegt er im 32-Bit-Bereich.
    ''' </summary>
    Public Function IsIntegerText(ByVal Text As String) As Boolean
        If Not IsNumeric(Text) Then Return False
        Dim Value As Double = Math.Round(CDbl(Text))
        Return Value >= Integer.MinValue And Value <= Integer.MaxValue
    End Function
    ''' <summary>
    ''' Erlaubt das Löschen von zuvor erzeugten Systemvariablen.
    ''' </summary>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    ''' <param name="ID">Id der zu löschenden Systemvariable.</param>
    Public Sub SysVarDelete(ByRef HGServer As Homegear, ByVal ID As String)

        Dim VarName As String

        ' An empty ID means no variable is selected, so the method returns before the lookup.
        If ID = "" Then Exit Sub

        VarName = HGServer.SystemVariables(ID).Name

        If MsgBoxResult.Yes = MsgBox("Möchten Sie '" & VarName & "' löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Systemvariable löschen") Then
            HGServer.SystemVariables(ID).Remove()
            ' Reload so the removed variable disappears from the local list.
            HGServer.SystemVariables.Reload()
        End If
    End Sub
    ''' <summary>
    ''' Ermöglicht das Anlegen von Systemvariablen.
    ''' </summary>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    Public Sub SysVarAdd(ByRef ParentForm As Form, ByRef HGServer As Homegear)

        Dim frm As New frm_SysVarAdd

        frm.ShowDialog(ParentForm)
        If frm.DialogResult <> DialogResult.OK Then
            frm.Dispose()
            frm = Nothing
            Exit Sub
        Else
            Dim NewSysVar As SystemVariable = Nothing
            ' The initial value is converted to the chosen type. CInt rounds to even, so "2.5"
            ' becomes 2 and "3.5" becomes 4. A value that cannot be converted throws here, with no
            ' Try around it.
            If frm.SysVarType = RPC.RPCVariableType.rpcString Then
                NewSysVar = New SystemVariable(frm.SysVarName, CStr(frm.SysVarInitValue))
            ElseIf frm.SysVarType = RPC.RPCVariableType.rpcBoolean Then
                NewSysVar = New SystemVariable(frm.SysVarName, CBool(frm.SysVarInitValue))
            ElseIf frm.SysVarType = RPC.RPCVariableType.rpcInteger Then
                NewSysVar = New SystemVariable(frm.SysVarName, CInt(frm.SysVarInitValue))
            ElseIf frm.SysVarType = RPC.RPCVariableType.rpcFloat Then
                NewSysVar = New SystemVariable(frm.SysVarName, CDbl(frm.SysVarInitValue))
            End If
            frm.Dispose()
            frm = Nothing
            ' Reload after Add refreshes the local list so the new variable shows up.
            HGServer.SystemVariables.Add(NewSysVar)
            HGServer.SystemVariables.Reload()
        End If
    End Sub
    ''' <summary>
    ''' Ermöglicht es die Werte  von Systemvariablen zu ändern.
    ''' </summary>
    ''' <param name="ParentForm">Das aufrufende Fenster.</param>
    ''' <param name="HGServer">Instanz des Homegear-Servers mit dem interagiert werden soll.</param>
    ''' <param name="SysVarID">Interne Id der Systemvariable</param>
    Public Sub SysVarEdit(ByRef ParentForm As Form, ByRef HGServer As Homegear, ByVal SysVarID As String)
        Dim SysVarType As RPC.RPCVariableType = Nothing
        Dim SysVarValue As Object = Nothing
        ' The current value is read through the accessor that matches the stored type, so the edit
        ' form receives a value of the right kind.
        SysVarType = HGServer.SystemVariables(SysVarID).Type
        Select Case SysVarType
            Case RPC.RPCVariableType.rpcString : SysVarValue = HGServer.SystemVariables(SysVarID).StringValue
            Case RPC.RPCVariableType.rpcBoolean : SysVarValue = HGServer.SystemVariables(SysVarID).BooleanValue
            Case RPC.RPCVariableType.rpcInteger : SysVarValue = HGServer.SystemVariables(SysVarID).IntegerValue
            Case RPC.RPCVariableType.rpcFloat : SysVarValue = HGServer.SystemVariables(SysVarID).FloatValue
        End Select
        Dim frm As New frm_SysVarEdit(SysVarID, SysVarType, SysVarValue)
        frm.ShowDialog(ParentForm)
        If frm.DialogResult <> DialogResult.OK Then
            frm.Dispose()
            frm = Nothing
            Exit Sub
        Else
            ' The value is written with the type reported by the form, not the type read at the
            ' start.
            If frm.SysVarType = RPC.RPCVariableType.rpcString Then
                HGServer.SystemVariables(SysVarID).StringValue = CStr(frm.NewValue)
            ElseIf frm.SysVarType = RPC.RPCVariableType.rpcBoolean Then
                HGServer.SystemVariables(SysVarID).BooleanValue = CBool(frm.NewValue)
            ElseIf frm.SysVarType = RPC.RPCVariableType.rpcInteger Then
                HGServer.SystemVariables(SysVarID).IntegerValue = CInt(frm.NewValue)
            ElseIf frm.SysVarType = RPC.RPCVariableType.rpcFloat Then
                HGServer.SystemVariables(SysVarID).FloatValue = CDbl(frm.NewValue)
            End If
            frm.Dispose()
            frm = Nothing
            HGServer.SystemVariables.Reload()
        End If
    End Sub
#End Region
End Module
