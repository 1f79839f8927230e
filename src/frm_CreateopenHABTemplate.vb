' Builds openHAB item definition text for a list of Homegear device IDs and shows it in a text box
' for copying. UpdateTemplateData rebuilds the text when the form is first shown, when the form is
' clicked, and after a non-empty group name is confirmed. For each device it fetches a template,
' fills in placeholders from the device data and the group, and appends the result. Devices
' without a template are only reported as a count. The group name is kept in My.Settings and
' prefilled on opening.
Imports HomegearLib

Public Class frm_CreateopenHABTemplate
    ''' <summary>
    ''' Homegearserver
    ''' </summary>
    Private mHGServer As Homegear

    ''' <summary>
    ''' Device-IDs
    ''' </summary>
    Private mDeviceIDs As List(Of Integer)

    ''' <summary>
    ''' Neuer Konstruktor
    ''' </summary>
    ''' <param name="HGServer">Server-Instanz</param>
    ''' <param name="DeviceIDs">Device-IDs</param>
    Public Sub New(ByRef HGServer As Homegear, ByVal DeviceIDs As List(Of Integer))

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mHGServer = HGServer
        mDeviceIDs = DeviceIDs
        ' Runs after the fields are set and only prefills the group, so the first build on Shown
        ' uses the last saved group name.
        InitForm()
    End Sub

    Private Sub InitForm()
        tbGroup.Text = My.Settings.openHABItemLastGrp
    End Sub

    ''' <summary>
    ''' Parameterliste für Devices, die nicht erkannt werden 
    ''' </summary>
    Private Structure strucUnknownItemTemplates
        Public DeviceTypeString As String
        Public Name As String
        Public SerialNumber As String
        Public FamilyAndType As String
    End Structure

    ''' <summary>
    ''' Liste der unbekannten Items
    ''' </summary>
    Private unknownTemplates As New List(Of strucUnknownItemTemplates)

    ''' <summary>
    ''' Vorlagen in Textbox laden
    ''' </summary>
    Private Sub UpdateTemplateData()
        ' Both the text and the unknown list are reset, so repeated rebuilds do not pile up text
        ' or counts.
        tbTemplateText.Text = ""
        unknownTemplates.Clear()
        Dim DeviceName As String
        Dim DeviceTypeString As String
        Dim DeviceFamAndTypeString As String
        Dim DeviceSerialNumber As String
        Dim templateString As String = ""

        For Each DeviceID As Integer In mDeviceIDs
            Try
                ' An empty result is treated as "no template". The device lookups after it can
                ' still throw, and that case is handled by the Catch block below.
                templateString = GetopenHABItemTemplatetext(mHGServer, DeviceID)
                DeviceSerialNumber = mHGServer.Devices(DeviceID).SerialNumber.ToString
                DeviceName = mHGServer.Devices(DeviceID).Name
                DeviceFamAndTypeString = GetDeviceTypeString(mHGServer, DeviceID)
                DeviceTypeString = mHGServer.Devices(DeviceID).TypeString
                If templateString <> "" Then
                    ' The raw name is passed twice: once formatted for the item name and once
                    ' unchanged as the display name.
                    templateString = ReplaceDefinitionPlaceholders(templateString, FormatDeviceName(DeviceName), DeviceName, tbGroup.Text, DeviceSerialNumber)
                Else
                    Dim TempItem As New strucUnknownItemTemplates
                    TempItem.DeviceTypeString = DeviceTypeString
                    TempItem.Name = DeviceName
                    TempItem.SerialNumber = DeviceSerialNumber
                    TempItem.FamilyAndType = DeviceFamAndTypeString
                    unknownTemplates.Add(TempItem)
                End If

            Catch ex As Exception
                ' A device that cannot be looked up adds no text, and is counted as one without a
                ' template.
                templateString = ""
                unknownTemplates.Add(New strucUnknownItemTemplates)
            End Try

            If templateString <> "" Then
                ' A newline is added only between entries, so the text never starts with a blank
                ' line.
                If tbTemplateText.Text.Length > 0 Then tbTemplateText.AppendText(vbNewLine)
                tbTemplateText.AppendText(templateString)
            End If

        Next

        ' Moves the caret to the start and scrolls there, so the view opens at the first item
        ' rather than the last appended one.
        tbTemplateText.Select(0, 0)
        tbTemplateText.ScrollToCaret()
        If unknownTemplates.Count > 0 Then
            ' When no device produced a template, the form is closed before the message appears,
            ' as there is no text to show.
            If unknownTemplates.Count = mDeviceIDs.Count Then
                Me.Hide()
                Me.Close()
            End If
            ' The message is shown whether or not the form was closed above.
            ShowUnknowDeviceTypes(unknownTemplates)
        End If
    End Sub

    ''' <summary>
    ''' Anzeige von gefundenen Devices, zu denen keine openHAB-vorlage hinterlegt ist
    ''' </summary>
    ''' <param name="UnknownDevices">Ungültige Ergebnisse</param>
    Private Sub ShowUnknowDeviceTypes(ByVal UnknownDevices As List(Of strucUnknownItemTemplates))
        ' A single missing template gets its own wording. Larger counts are formatted with group
        ' separators, such as 1,234 under an English culture.
        If UnknownDevices.Count = 1 Then
            MsgBox("Eine Vorlage konnte nicht gefunden werden.", MsgBoxStyle.Exclamation, "Gerätevorlage nicht gefunden")
        Else
            MsgBox(Format(UnknownDevices.Count, "#,##0") & " Vorlagen konnten nicht gefunden werden.", MsgBoxStyle.Exclamation, "Gerätevorlage nicht gefunden")
        End If
    End Sub

    ''' <summary>
    ''' Funktion zum Formatieren des Item-Namens in ein gültiges Format
    ''' </summary>
    ''' <param name="DeviceName"></param>
    ''' <returns></returns>
    Private Function FormatDeviceName(ByVal DeviceName As String) As String
        ' For example, " Living Room|Lamp " becomes "Living_Room_Lamp".
        DeviceName = DeviceName.Trim
        DeviceName = Replace(DeviceName, " ", "_")
        DeviceName = Replace(DeviceName, "|", "_")
        Return DeviceName
    End Function

    Private Function ReplaceDefinitionPlaceholders(ByVal openHABTemplateString As String, ByVal DeviceName As String, ByVal DisplayName As String, ByVal GroupID As String, ByVal DeviceSerial As String) As String
        '<*HMADDRESS*> durch DeviceSerial ersetzen
        '<*GROUP*> durch GroupID ersetzen
        '<*ITEMNAME*> durch "itm" & DeviceName ersetzen
        '<*DISPLAYNAME*> durch DisplayName ersetzen
        Dim ReturnString As String
        ' Replace compares case-sensitively by default, so only exact tokens are filled. For
        ' example, with name "Lamp_1", "<*ITEMNAME*>" becomes "itmLamp_1".
        ReturnString = Replace(openHABTemplateString, "<*HMADDRESS*>", DeviceSerial)
        ReturnString = Replace(ReturnString, "<*GROUP*>", GroupID)
        ReturnString = Replace(ReturnString, "<*ITEMNAME*>", "itm" & DeviceName)
        ReturnString = Replace(ReturnString, "<*DISPLAYNAME*>", DisplayName)
        Return ReturnString
    End Function

    Private Sub frm_CreateopenHABTemplate_Click(sender As Object, e As EventArgs) Handles Me.Click
        UpdateTemplateData()
    End Sub

    Private Sub cmdUpdateItemDefinition_Click(sender As Object, e As EventArgs) Handles cmdUpdateItemDefinition.Click
        ' The trimmed value is written back, so the saved group has no surrounding spaces. An
        ' empty group stops here without saving or rebuilding.
        tbGroup.Text = tbGroup.Text.Trim
        If tbGroup.Text.Length = 0 Then
            MsgBox("Bitte geben Sie einen gültigen Gruppennamen an.", MsgBoxStyle.Critical, "Fehler")
            Exit Sub
        End If
        ' The group is saved before the rebuild, so the next opening of the form prefills it.
        My.Settings.openHABItemLastGrp = tbGroup.Text
        My.Settings.Save()
        UpdateTemplateData()
    End Sub

    Private Sub frm_CreateopenHABTemplate_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        UpdateTemplateData()
    End Sub

    Private Sub cmdCopyToClipboard_Click(sender As Object, e As EventArgs) Handles cmdCopyToClipboard.Click
        ' Copies the whole text box, including any edits the user made after generation.
        Clipboard.SetText(tbTemplateText.Text)
        Me.Close()
    End Sub
End Class
