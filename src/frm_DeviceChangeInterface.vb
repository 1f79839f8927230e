''' <summary>
''' Dialog that shows a device's name, ID, serial number and current interface, and lists the ID of
''' each interface in the passed collection in a combo box to pick a new one. The constructor stores
''' its arguments in fields before calling InitForm, which reads them to fill the labels and list.
''' Callers read SelectedInterface after the dialog closes.
''' </summary>
Public Class frm_DeviceChangeInterface

    Private mDeviceID As Integer
    Private mDeviceName As String
    Private mDeviceSerialNumber As String
    Private mDeviceCurrentInterface As String
    Private mInterfaces As HomegearLib.Interfaces

    Public ReadOnly Property SelectedInterface() As String
        Get
            SelectedInterface = combNewInterface.SelectedItem.ToString()
        End Get
    End Property

    Private Sub InitForm()

        Dim iFace As HomegearLib.Interface

        ' Builds a label such as "Lamp (ID: 5, X1)" from the stored name, ID and serial number.
        lblDeviceName.Text = mDeviceName + " (ID: " + CStr(mDeviceID) + ", " + mDeviceSerialNumber & ")"
        lblCurrentInterface.Text = mDeviceCurrentInterface

        ' Items follow the collection's enumeration order, and the current interface can only be
        ' preselected below if its ID is among them.
        For Each iFace In mInterfaces.Values
            combNewInterface.Items.Add(iFace.ID)
        Next

        ' Initialize
        combNewInterface.SelectedItem = mDeviceCurrentInterface

    End Sub

    Public Sub New(ByVal DeviceID As Integer, ByVal DeviceName As String, ByVal SerialNumber As String, ByVal DeviceCurrentInterface As String, ByVal Interfaces As HomegearLib.Interfaces)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mDeviceID = DeviceID
        mDeviceName = DeviceName
        mDeviceSerialNumber = SerialNumber
        mDeviceCurrentInterface = DeviceCurrentInterface
        mInterfaces = Interfaces

        InitForm()

    End Sub

End Class
