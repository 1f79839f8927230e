Imports HomegearLib
Imports System.IO

Module mod_openHABTemplateFiles
    Private Const copenHABFileExt As String = ".oht"

    Public Sub SetopenHABTemplateFolder(ByRef ParentForm As Form)

        Dim folder As String = My.Settings.openHABTemplateFolder
        Dim fbd As New FolderBrowserDialog

        With fbd
            .Description = "Bitte wählen Sie den Ordner aus, in welchem die openHAB Item Vorlagendateien gespeichert sind"
            .SelectedPath = folder
            .ShowNewFolderButton = True
        End With

        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            folder = fbd.SelectedPath

            If folder = "" Then
                MsgBox("Es wurde kein gültiger Ordner für openHAB Item Vorlagen übergeben", MsgBoxStyle.Critical, "Fehler")
                Exit Sub
            End If
            ' The folder is stored only after it is non-empty and exists. Any failed check leaves
            ' the old setting in place.
            Try
                If Not Directory.Exists(folder) Then
                    MsgBox("Der Ordner '" & folder & "' konnte nicht gefunden werden.", MsgBoxStyle.Critical, "Ordner nicht gefunden")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Fehler bei Prüfung des Ordners '" & folder & "': " & ex.Message, MsgBoxStyle.Critical, "Fehler")
                Exit Sub
            End Try
            'folder ist ok, sichern
            My.Settings.openHABTemplateFolder = folder
            ' The setting is saved right away instead of waiting for the save on exit, which only
            ' runs if SaveMySettingsOnExit is set.
            My.Settings.Save()
        End If

    End Sub
    ''' <summary>
    ''' Prüft, ob für die übergebene Device-Type-Kennung ein Vorlage existiert. Wenn ja, dann Rückgabe von Pfad&Dateiname
    ''' ansonsten Empty.
    ''' </summary>
    Private Function openHABTemplateExists(ByVal DeviceTypeIdentifier As String) As String

        If DeviceTypeIdentifier = "" Then Return ""

        Try
            ' For example, folder C:\oht and identifier "1_00FF" give "C:\oht\1_00FF.oht".
            Dim myopenHABTemplateFileName As String = My.Settings.openHABTemplateFolder & "\" & DeviceTypeIdentifier & copenHABFileExt

            If File.Exists(myopenHABTemplateFileName) Then
                Return myopenHABTemplateFileName
            End If

        Catch ex As Exception
        End Try
        ' An empty string means no template. GetopenHABTemplate turns it into empty text without
        ' touching the disk.
        Return ""
    End Function
    Private Function GetopenHABTemplate(ByVal TemplateFileName As String) As String

        If TemplateFileName = "" Then Return ""
        Try
            Return File.ReadAllText(TemplateFileName)
        Catch ex As Exception
            ' A file that cannot be read gives the same empty text as a missing one.
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Ermittelt aus den Daten eines Devices einen Device identifizierenden String und sucht nach einer passenen Definitionsdatei. 
    ''' Wenn gefunden, Rückgabe des Inhaltes oder Empty.
    ''' </summary>
    Public Function GetopenHABItemTemplatetext(ByRef HGServer As Homegear, ByVal DeviceID As Integer) As String

        Dim DeviceTypeString As String = ""
        Try
            DeviceTypeString = GetDeviceTypeString(HGServer, DeviceID)
        Catch ex As Exception

        End Try
        ' Each step passes on an empty string when it fails, so the result is either the template
        ' text or "".
        Return GetopenHABTemplate(openHABTemplateExists(DeviceTypeString))
    End Function
    ''' <summary>
    ''' Erstellt ein Define für openHAB mit den übergebenen Geräteinformationen und zeigt es in einem Viewfenster an.
    ''' </summary>
    ''' <param name="ParentForm">Das aufrufende Fenster.</param>
    ''' <param name="HGServer">Das homegeart RPC Objekt.</param>
    ''' <param name="DeviceID">Die Geräte-ID.</param>
    Public Sub ShowopenHABItemDefinition(ByRef ParentForm As Form, ByRef HGServer As Homegear, ByVal DeviceID As Integer)
        Dim DeviceIDs As New List(Of Integer)
        ' The single ID is wrapped in a list so both overloads share one dialog.
        DeviceIDs.Add(DeviceID)
        ShowopenHABItemDefinition(ParentForm, HGServer, DeviceIDs)
    End Sub
    ''' <summary>
    ''' Erstellt für jedes übergebene Device eine openHAB Item Konfigurationszeile aus dieser Information
    ''' </summary>
    ''' <param name="ParentForm">Das aufrufende Fenster.</param>
    ''' <param name="HGServer">Das homegeart RPC Objekt.</param>
    ''' <param name="DeviceIDs">Die Geräte-IDs.</param>
    Public Sub ShowopenHABItemDefinition(ByRef ParentForm As Form, ByRef HGServer As Homegear, ByVal DeviceIDs As List(Of Integer))

        ' Only Nothing is rejected here. An empty list is still passed to the dialog.
        If IsNothing(DeviceIDs) Then Exit Sub
        Dim frm As New frm_CreateopenHABTemplate(HGServer, DeviceIDs)
        frm.ShowDialog(ParentForm)
        frm.Dispose()
    End Sub

End Module
