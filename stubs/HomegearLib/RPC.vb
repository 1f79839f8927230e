' Stand-in for the Homegear client library (HomegearLib), written from its callers in the program
' alone. It speaks XML-RPC over HTTP to the Homegear server at the address the user gives and
' listens on the callback address for the server's calls. It keeps no data of its own.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

Namespace RPC

    Public Enum RPCVariableType
        rpcVoid
        rpcString
        rpcBoolean
        rpcInteger
        rpcFloat
    End Enum

    ''' <summary>
    ''' Connection to one Homegear server, and the listener for the server's calls back.
    ''' </summary>
    Public Class RPCController
        Implements IDisposable

        Public Event ClientConnected()
        Public Event ClientDisconnected()

        Private ReadOnly mIP As String
        Private ReadOnly mPort As Integer
        Private ReadOnly mCallbackUrl As String
        Private ReadOnly mClientID As String = "HomegearLib-" & Guid.NewGuid().ToString("N")
        Private ReadOnly mListener As XmlRpcServer
        Private mConnected As Boolean
        Friend ReadOnly Context As SynchronizationContext = If(SynchronizationContext.Current, New SynchronizationContext)
        Friend Homegear As Homegear

        ''' <param name="ServerSecurity">No TLS here: the server is reached over plain HTTP.</param>
        ''' <param name="CallbackSecurity">No TLS here: the callback listener speaks plain HTTP.</param>
        Public Sub New(IP As String, Port As Integer, CallbackHostname As String, CallbackIP As String, CallbackPort As Integer, ServerSecurity As Object, CallbackSecurity As Object)
            mIP = IP
            mPort = Port
            mCallbackUrl = "http://" & If(CallbackHostname <> "", CallbackHostname, CallbackIP) & ":" & CallbackPort
            mListener = New XmlRpcServer(CallbackIP, CallbackPort, AddressOf ServerCalled)
        End Sub

        Public Function GetVersion() As String
            Return CStr(Invoke("getVersion"))
        End Function

        Friend Sub Raise(Action As Action)
            Context.Post(Sub(state) Action(), Nothing)
        End Sub

        ''' <summary>
        ''' Calls the server. A server that can't be reached any more ends the connection.
        ''' </summary>
        Friend Function Invoke(Method As String, ParamArray Params As Object()) As Object
            Try
                Return XmlRpc.Invoke(mIP, mPort, Method, Params)
            Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is IOException
                If mConnected Then
                    mConnected = False
                    Raise(Sub() RaiseEvent ClientDisconnected())
                End If
                Throw
            End Try
        End Function

        Friend Sub Register()
            Invoke("init", mCallbackUrl, mClientID)
        End Sub

        Private Function ServerCalled(Method As String, Params As Object()) As Object
            If Not mConnected Then
                mConnected = True
                Raise(Sub() RaiseEvent ClientConnected())
            End If
            If Method = "listDevices" Then Return New Object() {}
            Dim hg As Homegear = Homegear
            If hg IsNot Nothing Then hg.ServerCalled(Method, Params)
            Return ""
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                Invoke("init", mCallbackUrl, "")
            Catch ex As Exception
            End Try
            mListener.Dispose()
            mConnected = False
            Raise(Sub() RaiseEvent ClientDisconnected())
        End Sub
    End Class

    ''' <summary>
    ''' XML-RPC over HTTP: the calls, the values and the faults.
    ''' </summary>
    Public Class XmlRpc

        Public Shared Function Invoke(Host As String, Port As Integer, Method As String, ParamArray Params As Object()) As Object
            Dim body As Byte() = Encoding.UTF8.GetBytes(New XElement("methodCall", New XElement("methodName", Method),
                New XElement("params", Params.Select(Function(p) New XElement("param", ToValue(p))))).ToString())
            Using client As New TcpClient(Host, Port), stream As NetworkStream = client.GetStream()
                Dim head As Byte() = Encoding.ASCII.GetBytes("POST /RPC2 HTTP/1.1" & vbCrLf & "Host: " & Host & vbCrLf & "Content-Type: text/xml" & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
                Dim answer As String = New StreamReader(stream, Encoding.UTF8).ReadToEnd()
                Dim response As XElement = XElement.Parse(answer.Substring(answer.IndexOf(vbCrLf & vbCrLf) + 4))
                If response.Element("fault") IsNot Nothing Then
                    Throw New Exception(CStr(CType(FromValue(response.Element("fault").Element("value")), IDictionary(Of String, Object))("faultString")))
                End If
                Return FromValue(response.Element("params").Element("param").Element("value"))
            End Using
        End Function

        Public Shared Function ToValue(Value As Object) As XElement
            Dim content As Object
            If Value Is Nothing Then
                content = New XElement("nil")
            ElseIf TypeOf Value Is Boolean Then
                content = New XElement("boolean", If(CBool(Value), "1", "0"))
            ElseIf TypeOf Value Is Integer Then
                content = New XElement("i4", Value)
            ElseIf TypeOf Value Is Double Then
                content = New XElement("double", CDbl(Value).ToString("R", Globalization.CultureInfo.InvariantCulture))
            ElseIf TypeOf Value Is String Then
                content = New XElement("string", Value)
            ElseIf TypeOf Value Is IDictionary(Of String, Object) Then
                content = New XElement("struct", CType(Value, IDictionary(Of String, Object)).Select(
                    Function(m) New XElement("member", New XElement("name", m.Key), ToValue(m.Value))))
            Else
                content = New XElement("array", New XElement("data", CType(Value, IEnumerable).Cast(Of Object).Select(AddressOf ToValue)))
            End If
            Return New XElement("value", content)
        End Function

        ''' <summary>
        ''' Arrays come back as Object(), structs as Dictionary(Of String, Object).
        ''' </summary>
        Public Shared Function FromValue(Value As XElement) As Object
            Dim content As XElement = Value.Elements().FirstOrDefault()
            If content Is Nothing Then Return Value.Value
            Select Case content.Name.LocalName
                Case "i4", "int" : Return Integer.Parse(content.Value)
                Case "boolean" : Return content.Value.Trim() = "1"
                Case "double" : Return Double.Parse(content.Value, Globalization.CultureInfo.InvariantCulture)
                Case "nil" : Return Nothing
                Case "array" : Return content.Element("data").Elements("value").Select(AddressOf FromValue).ToArray()
                Case "struct" : Return content.Elements("member").ToDictionary(Function(m) m.Element("name").Value, Function(m) FromValue(m.Element("value")))
                Case Else : Return content.Value
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Answers XML-RPC calls over HTTP on one address; a handler's exception becomes a fault.
    ''' </summary>
    Public Class XmlRpcServer
        Implements IDisposable

        Private ReadOnly mListener As TcpListener
        Private ReadOnly mHandler As Func(Of String, Object(), Object)

        Public Sub New(IP As String, Port As Integer, Handler As Func(Of String, Object(), Object))
            mHandler = Handler
            mListener = New TcpListener(IPAddress.Parse(IP), Port)
            mListener.Start()
            Dim acceptThread As New Thread(AddressOf Accept) With {.IsBackground = True}
            acceptThread.Start()
        End Sub

        Private Sub Accept()
            Do
                Dim client As TcpClient
                Try
                    client = mListener.AcceptTcpClient()
                Catch ex As Exception
                    Exit Sub
                End Try
                ThreadPool.QueueUserWorkItem(Sub(state) Serve(client))
            Loop
        End Sub

        Private Sub Serve(Client As TcpClient)
            Using connection As TcpClient = Client, stream As NetworkStream = Client.GetStream()
                Dim head As New StringBuilder
                Do Until head.ToString().EndsWith(vbCrLf & vbCrLf)
                    Dim b As Integer = stream.ReadByte()
                    If b < 0 Then Exit Sub
                    head.Append(ChrW(b))
                Loop
                Dim length As Integer = CInt(Regex.Match(head.ToString(), "Content-Length:\s*(\d+)", RegexOptions.IgnoreCase).Groups(1).Value)
                Dim request As XElement = XElement.Parse(Encoding.UTF8.GetString(New BinaryReader(stream).ReadBytes(length)))
                Dim answer As XElement
                Try
                    Dim params As Object() = request.Elements("params").Elements("param").Select(Function(p) XmlRpc.FromValue(p.Element("value"))).ToArray()
                    answer = New XElement("params", New XElement("param", XmlRpc.ToValue(mHandler(request.Element("methodName").Value, params))))
                Catch ex As Exception
                    answer = New XElement("fault", XmlRpc.ToValue(New Dictionary(Of String, Object) From {{"faultCode", -1}, {"faultString", ex.Message}}))
                End Try
                Dim body As Byte() = Encoding.UTF8.GetBytes(New XElement("methodResponse", answer).ToString())
                Dim reply As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/xml" & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(reply, 0, reply.Length)
                stream.Write(body, 0, body.Length)
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mListener.Stop()
        End Sub
    End Class

End Namespace
