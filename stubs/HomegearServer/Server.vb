' Stand-in for the Homegear server, which commands real radio devices: a console program on
' 127.0.0.1 that answers the client library's XML-RPC calls. Its interfaces, devices (paired and
' in range), system variables and timed events come from a data file and are held in memory.
' Start: HomegearServer.exe [port, default 2001] [data file, default HomegearServer.xml beside it]
Imports System.IO
Imports System.Threading
Imports HomegearLib.RPC

Module Program
    Sub Main(args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 2001)
        Dim dataFile As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HomegearServer.xml"))
        Using New Server(port, dataFile)
            Console.WriteLine("Homegear stand-in server on 127.0.0.1:" & port)
            Thread.Sleep(Timeout.Infinite)
        End Using
    End Sub
End Module

Public Class Server
    Implements IDisposable

    Private ReadOnly mLock As New Object
    Private ReadOnly mVersion As String
    Private ReadOnly mScripts As String
    Private ReadOnly mListener As XmlRpcServer
    Public ReadOnly Clients As New Dictionary(Of String, String)
    Private mPairingEnds As Date
    Public ReadOnly Interfaces As Object()
    Public ReadOnly Devices, InRange, Events As List(Of IDictionary(Of String, Object))
    Public ReadOnly SystemVariables As IDictionary(Of String, Object)

    Public Sub New(Port As Integer, DataFile As String)
        Dim data = CType(XmlRpc.FromValue(XElement.Load(DataFile)), IDictionary(Of String, Object))
        mVersion = CStr(data("VERSION"))
        Interfaces = CType(data("INTERFACES"), Object())
        Devices = CType(data("DEVICES"), Object()).Cast(Of IDictionary(Of String, Object)).ToList()
        InRange = CType(data("IN_RANGE"), Object()).Cast(Of IDictionary(Of String, Object)).ToList()
        Events = CType(data("EVENTS"), Object()).Cast(Of IDictionary(Of String, Object)).ToList()
        SystemVariables = CType(data("SYSTEM_VARIABLES"), IDictionary(Of String, Object))
        mScripts = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(DataFile)), "scripts")
        mListener = New XmlRpcServer("127.0.0.1", Port, AddressOf Answer)
    End Sub

    Private Function Answer(Method As String, P As Object()) As Object
        SyncLock mLock
            Select Case Method
                Case "init"
                    If CStr(P(1)) = "" Then
                        Clients.Remove(CStr(P(0)))
                    Else
                        Clients(CStr(P(0))) = CStr(P(1))
                        CallClient(CStr(P(0)), "listDevices", P(1))
                    End If
                Case "getVersion" : Return mVersion
                Case "listInterfaces" : Return Interfaces
                Case "listDevices" : Return Devices.Select(AddressOf Describe).ToArray()
                Case "getParamset" : Return Paramset(P)
                Case "putParamset"
                    Dim target = Paramset(P)
                    For Each entry In CType(P(3), IDictionary(Of String, Object))
                        target(entry.Key) = entry.Value
                    Next
                    Changed("updateDevice", P(0), P(1), 0)
                Case "setName"
                    Device(P(0))("NAME") = P(1)
                    Changed("updateDevice", P(0), 0, 0)
                Case "setInterface"
                    If Not Interfaces.Any(Function(i) CType(i, IDictionary(Of String, Object))("ID").Equals(P(1))) Then Throw New Exception("Unknown interface " & CStr(P(1)))
                    Device(P(0))("INTERFACE") = P(1)
                    Changed("updateDevice", P(0), 0, 0)
                Case "addDevice"
                    Dim found = InRange.FirstOrDefault(Function(d) d("ADDRESS").Equals(P(0)))
                    If found Is Nothing Then Throw New Exception("No device with serial number " & CStr(P(0)) & " in range")
                    Pair(found)
                Case "deleteDevice"
                    ' The flags argument P(1) is ignored here, so a reset and a plain unpair act
                    ' alike; the real Homegear server reads it, and flag 1 asks the device to
                    ' reset itself.
                    Dim dev = Device(P(0))
                    Devices.Remove(dev)
                    InRange.Add(dev)
                    Changed("deleteDevices", New Object() {dev("ADDRESS")})
                Case "setInstallMode"
                    mPairingEnds = If(CBool(P(0)), Now.AddSeconds(CInt(P(1))), Date.MinValue)
                    ' Unlike the real Homegear server, where pairing mode only accepts devices
                    ' that send a pairing request before it ends, this stub pairs every device in
                    ' InRange at once.
                    If CBool(P(0)) Then InRange.ToList().ForEach(AddressOf Pair)
                Case "getInstallMode" : Return If(mPairingEnds > Now, CInt(Math.Ceiling((mPairingEnds - Now).TotalSeconds)), 0)
                Case "runScript"
                    ' Unlike the real Homegear server, which executes the named script from its
                    ' scripts directory, this stub only checks that the file exists, prints the
                    ' call and returns 0 without running anything.
                    If Not File.Exists(Path.Combine(mScripts, CStr(P(0)))) Then Throw New Exception("Script " & CStr(P(0)) & " not found")
                    Console.WriteLine("runScript " & CStr(P(0)) & " " & CStr(P(1)))
                    Return 0
                Case "getAllSystemVariables" : Return SystemVariables
                Case "setSystemVariable"
                    SystemVariables(CStr(P(0))) = P(1)
                    Changed("event", 0, -1, P(0), P(1))
                Case "deleteSystemVariable"
                    SystemVariables.Remove(CStr(P(0)))
                    Changed("event", 0, -1, P(0), Nothing)
                Case "listEvents" : Return Events
                Case "enableEvent"
                    Events.First(Function(e) e("ID").Equals(P(0)))("ENABLED") = P(1)
                    Changed("event", -1, -1, P(0), P(1))
                Case Else : Throw New Exception("Unknown method " & Method)
            End Select
            Return ""
        End SyncLock
    End Function

    Private Function Device(ID As Object) As IDictionary(Of String, Object)
        Return Devices.First(Function(d) d("ID").Equals(ID))
    End Function

    Private Function Paramset(P As Object()) As IDictionary(Of String, Object)
        Return CType(CType(Device(P(0))("CHANNELS"), Object())(CInt(P(1))), IDictionary(Of String, Object))(CStr(P(2)))
    End Function

    ''' <summary>
    ''' A device as listDevices reports it: its channels by number, AES active where any channel has it.
    ''' </summary>
    Private Function Describe(Dev As IDictionary(Of String, Object)) As IDictionary(Of String, Object)
        Dim channels = CType(Dev("CHANNELS"), Object()).Cast(Of IDictionary(Of String, Object)).ToList()
        Dim info = Dev.Where(Function(e) e.Key <> "CHANNELS").ToDictionary(Function(e) e.Key, Function(e) e.Value)
        info("CHANNELS") = Enumerable.Range(0, channels.Count).Cast(Of Object).ToArray()
        info("AES_ACTIVE") = channels.Any(Function(c) CType(c("MASTER"), IDictionary(Of String, Object)).Contains(New KeyValuePair(Of String, Object)("AES_ACTIVE", True)))
        Return info
    End Function

    Private Sub Pair(Dev As IDictionary(Of String, Object))
        InRange.Remove(Dev)
        Dev("ID") = Devices.Select(Function(d) CInt(d("ID"))).DefaultIfEmpty(0).Max() + 1
        Devices.Add(Dev)
        Changed("newDevices", New Object() {Describe(Dev)})
    End Sub

    ''' <summary>
    ''' Tells every registered client what changed, each call preceded by the client's ID.
    ''' </summary>
    Private Sub Changed(Method As String, ParamArray Params As Object())
        For Each client In Clients
            CallClient(client.Key, Method, New Object() {client.Value}.Concat(Params).ToArray())
        Next
    End Sub

    Private Shared Sub CallClient(Url As String, Method As String, ParamArray Params As Object())
        Dim target As New Uri(Url)
        ThreadPool.QueueUserWorkItem(
            Sub(state)
                Try
                    XmlRpc.Invoke(target.Host, target.Port, Method, Params)
                Catch ex As Exception
                    Console.WriteLine("Client " & Url & " not reached: " & ex.Message)
                End Try
            End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mListener.Dispose()
    End Sub
End Class
