' Part of the stand-in for the Homegear client library: the server's devices, interfaces, system
' variables and timed events, as the server reports them.
Imports HomegearLib.RPC

Public Enum ReloadType
    Devices
    Events
    SystemVariables
End Enum

Public Enum DeviceReloadType
    Variables
End Enum

''' <summary>
''' One Homegear server. It connects in the background and raises Reloaded once all is loaded.
''' </summary>
Public Class Homegear
    Implements IDisposable

    Public Event ConnectError(sender As Homegear, Message As String, StackTrace As String)
    Public Event Reloaded(sender As Homegear)
    Public Event ReloadRequired(sender As Homegear, ReloadType As ReloadType)
    Public Event DeviceReloadRequired(sender As Homegear, Device As Device, Channel As Channel, ReloadType As DeviceReloadType)

    Private ReadOnly mRPC As RPCController
    Public ReadOnly Property Devices As Devices
    Public ReadOnly Property Interfaces As Interfaces
    Public ReadOnly Property SystemVariables As SystemVariables
    Public ReadOnly Property TimedEvents As TimedEvents

    Public Sub New(RPC As RPCController)
        mRPC = RPC
        SystemVariables = New SystemVariables(RPC)
        TimedEvents = New TimedEvents(RPC)
        RPC.Homegear = Me
        ThreadPool.QueueUserWorkItem(
            Sub(state)
                Try
                    RPC.Register()
                    Reload()
                Catch ex As Exception
                    RPC.Raise(Sub() RaiseEvent ConnectError(Me, ex.Message, ex.StackTrace))
                End Try
            End Sub)
    End Sub

    Public Sub Reload()
        Dim newInterfaces As New Interfaces
        For Each info As IDictionary(Of String, Object) In CType(mRPC.Invoke("listInterfaces"), Object())
            newInterfaces(CStr(info("ID"))) = New [Interface] With {.ID = CStr(info("ID"))}
        Next
        Dim newDevices As New Devices(mRPC)
        For Each info As IDictionary(Of String, Object) In CType(mRPC.Invoke("listDevices"), Object())
            newDevices(CInt(info("ID"))) = New Device(mRPC, info)
        Next
        SystemVariables.Reload()
        _Interfaces = newInterfaces
        _Devices = newDevices
        mRPC.Raise(Sub() RaiseEvent Reloaded(Me))
    End Sub

    Public Sub EnablePairingMode(Value As Boolean, Optional Duration As Integer = 60)
        mRPC.Invoke("setInstallMode", Value, Duration)
    End Sub

    Public Function TimeLeftInPairingMode() As Integer
        Return CInt(mRPC.Invoke("getInstallMode"))
    End Function

    Public Function RunScript(Filename As String, Arguments As String) As Integer
        Return CInt(mRPC.Invoke("runScript", Filename, Arguments))
    End Function

    ''' <summary>
    ''' The server's calls: new, deleted or updated devices, and events. An event of peer 0 is a
    ''' system variable's, of peer -1 a timed event's, of any other peer that device's channel's.
    ''' </summary>
    Friend Sub ServerCalled(Method As String, Params As Object())
        Dim type As ReloadType = ReloadType.Devices
        If Method = "event" Then
            Dim peer As Integer = CInt(Params(1))
            If peer > 0 Then
                Dim dev As Device = Nothing, chan As Channel = Nothing
                If Devices IsNot Nothing AndAlso Devices.TryGetValue(peer, dev) Then dev.Channels.TryGetValue(CInt(Params(2)), chan)
                mRPC.Raise(Sub() RaiseEvent DeviceReloadRequired(Me, dev, chan, DeviceReloadType.Variables))
                Exit Sub
            End If
            type = If(peer = 0, ReloadType.SystemVariables, ReloadType.Events)
        ElseIf Method <> "newDevices" AndAlso Method <> "deleteDevices" AndAlso Method <> "updateDevice" Then
            Exit Sub
        End If
        mRPC.Raise(Sub() RaiseEvent ReloadRequired(Me, type))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mRPC.Homegear = Nothing
    End Sub
End Class

Public Class [Interface]
    Public ID As String
End Class

Public Class Interfaces
    Inherits Dictionary(Of String, [Interface])
End Class

Public Class Family
    Public ID As Integer
End Class

Public Class Devices
    Inherits Dictionary(Of Integer, Device)

    Private ReadOnly mRPC As RPCController

    Friend Sub New(RPC As RPCController)
        mRPC = RPC
    End Sub

    ''' <summary>
    ''' Pairs the device with this serial number.
    ''' </summary>
    Public Overloads Sub Add(SerialNumber As String)
        mRPC.Invoke("addDevice", SerialNumber)
    End Sub
End Class

Public Class Device
    Private ReadOnly mRPC As RPCController
    Private mName As String
    Private mInterface As [Interface]

    Public ReadOnly Property ID As Integer
    Public ReadOnly Property SerialNumber As String
    Public ReadOnly Property TypeString As String
    Public ReadOnly Property TypeID As Integer
    Public ReadOnly Property Family As Family
    Public ReadOnly Property AESActive As Boolean
    Public ReadOnly Property Firmware As String
    Public ReadOnly Property AvailableFirmware As String
    Public ReadOnly Property Channels As New Dictionary(Of Integer, Channel)

    Friend Sub New(RPC As RPCController, Info As IDictionary(Of String, Object))
        mRPC = RPC
        ID = CInt(Info("ID"))
        mName = CStr(Info("NAME"))
        SerialNumber = CStr(Info("ADDRESS"))
        TypeString = CStr(Info("TYPE"))
        TypeID = CInt(Info("TYPE_ID"))
        Family = New Family With {.ID = CInt(Info("FAMILY"))}
        mInterface = New [Interface] With {.ID = CStr(Info("INTERFACE"))}
        AESActive = CBool(Info("AES_ACTIVE"))
        Firmware = CStr(Info("FIRMWARE"))
        AvailableFirmware = CStr(Info("AVAILABLE_FIRMWARE"))
        For Each index As Integer In CType(Info("CHANNELS"), Object())
            Channels(index) = New Channel With {
                .Config = New Parameters(RPC, ID, index, "MASTER"),
                .Variables = New Parameters(RPC, ID, index, "VALUES")}
        Next
    End Sub

    Public Property Name As String
        Get
            Return mName
        End Get
        Set(value As String)
            mRPC.Invoke("setName", ID, value)
            mName = value
        End Set
    End Property

    Public Property [Interface] As [Interface]
        Get
            Return mInterface
        End Get
        Set(value As [Interface])
            mRPC.Invoke("setInterface", ID, value.ID)
            mInterface = value
        End Set
    End Property

    Public Sub Reset()
        mRPC.Invoke("deleteDevice", ID, 1)
    End Sub

    Public Sub Unpair()
        mRPC.Invoke("deleteDevice", ID, 0)
    End Sub
End Class

Public Class Channel
    Public Config As Parameters
    Public Variables As Parameters
End Class

''' <summary>
''' One paramset of a channel: MASTER holds its config, VALUES its variables.
''' </summary>
Public Class Parameters
    Inherits Dictionary(Of String, Variable)

    Private ReadOnly mRPC As RPCController
    Private ReadOnly mKey As Object()

    Friend Sub New(RPC As RPCController, Peer As Integer, Channel As Integer, Type As String)
        mRPC = RPC
        mKey = {Peer, Channel, Type}
        For Each entry In CType(RPC.Invoke("getParamset", mKey), IDictionary(Of String, Object))
            Me(entry.Key) = New Variable With {.Value = entry.Value}
        Next
    End Sub

    ''' <summary>
    ''' Sends the whole paramset to the server.
    ''' </summary>
    Public Sub Put()
        mRPC.Invoke("putParamset", mKey.Concat({ToDictionary(Function(p) p.Key, Function(p) p.Value.Value)}).ToArray())
    End Sub
End Class

Public Class Variable
    Friend Value As Object

    Public Property BooleanValue As Boolean
        Get
            Return CBool(Value)
        End Get
        Set(value As Boolean)
            Me.Value = value
        End Set
    End Property

    Public ReadOnly Property IntegerValue As Integer
        Get
            Return CInt(Value)
        End Get
    End Property
End Class

Public Class SystemVariables
    Inherits Dictionary(Of String, SystemVariable)

    Private ReadOnly mRPC As RPCController

    Friend Sub New(RPC As RPCController)
        mRPC = RPC
    End Sub

    Public Overloads Sub Add(Variable As SystemVariable)
        Variable.Attach(mRPC)
        Variable.Write(Variable.Value)
        Me(Variable.Name) = Variable
    End Sub

    Public Sub Reload()
        Dim values = CType(mRPC.Invoke("getAllSystemVariables"), IDictionary(Of String, Object))
        Clear()
        For Each entry In values
            Me(entry.Key) = New SystemVariable(entry.Key, entry.Value)
            Me(entry.Key).Attach(mRPC)
        Next
    End Sub
End Class

''' <summary>
''' A system variable of the server; setting its value writes it to the server.
''' </summary>
Public Class SystemVariable
    Private mRPC As RPCController
    Friend Value As Object

    Public ReadOnly Property Name As String

    Public Sub New(Name As String, Value As Object)
        Me.Name = Name
        Me.Value = Value
    End Sub

    Friend Sub Attach(RPC As RPCController)
        mRPC = RPC
    End Sub

    Friend Sub Write(NewValue As Object)
        mRPC.Invoke("setSystemVariable", Name, NewValue)
        Value = NewValue
    End Sub

    Public ReadOnly Property Type As RPCVariableType
        Get
            If TypeOf Value Is String Then Return RPCVariableType.rpcString
            If TypeOf Value Is Boolean Then Return RPCVariableType.rpcBoolean
            If TypeOf Value Is Integer Then Return RPCVariableType.rpcInteger
            If TypeOf Value Is Double Then Return RPCVariableType.rpcFloat
            Return RPCVariableType.rpcVoid
        End Get
    End Property

    Public Property StringValue As String
        Get
            Return CStr(Value)
        End Get
        Set(value As String)
            Write(value)
        End Set
    End Property

    Public Property BooleanValue As Boolean
        Get
            Return CBool(Value)
        End Get
        Set(value As Boolean)
            Write(value)
        End Set
    End Property

    Public Property IntegerValue As Integer
        Get
            Return CInt(Value)
        End Get
        Set(value As Integer)
            Write(value)
        End Set
    End Property

    Public Property FloatValue As Double
        Get
            Return CDbl(Value)
        End Get
        Set(value As Double)
            Write(value)
        End Set
    End Property

    Public Sub Remove()
        mRPC.Invoke("deleteSystemVariable", Name)
    End Sub
End Class

''' <summary>
''' The server's timed events by ID, each as the server describes it.
''' </summary>
Public Class TimedEvents
    Inherits Dictionary(Of String, IDictionary(Of String, Object))

    Private ReadOnly mRPC As RPCController

    Friend Sub New(RPC As RPCController)
        mRPC = RPC
    End Sub

    Public Sub Reload()
        Dim events = CType(mRPC.Invoke("listEvents"), Object())
        Clear()
        For Each info As IDictionary(Of String, Object) In events
            Me(CStr(info("ID"))) = info
        Next
    End Sub
End Class
