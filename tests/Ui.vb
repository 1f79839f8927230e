Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One UI thread with a message loop for the program's forms. A test answers the program's modal
''' dialogs and message boxes itself, from its own thread.
''' </summary>
Friend NotInheritable Class Ui
    Private Shared ReadOnly Invoker As Control = Start()
    Private Shared mError As Exception

    Public Shared ReadOnly Property Settings As HomegearKickstart.My.MySettings = HomegearKickstart.My.MySettings.Default

    Private Shared Function Start() As Control
        Dim ready As New ManualResetEvent(False), invoker As Control = Nothing
        Dim uiThread As New Thread(
            Sub()
                Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                AddHandler Application.ThreadException, Sub(sender, e) mError = e.Exception
                invoker = New Control
                invoker.CreateControl()
                ready.Set()
                Application.Run()
            End Sub) With {.IsBackground = True}
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        ready.WaitOne()
        Return invoker
    End Function

    Public Shared Function Run(Of T)(Work As Func(Of T)) As T
        Return CType(Invoker.Invoke(Work), T)
    End Function

    Public Shared Sub Run(Work As Action)
        Invoker.Invoke(Work)
    End Sub

    ''' <summary>
    ''' Starts work that opens a modal dialog, without waiting for it.
    ''' </summary>
    Public Shared Sub Post(Work As Action)
        Invoker.BeginInvoke(Work)
    End Sub

    Public Shared Sub WaitFor(Condition As Func(Of Boolean), What As String)
        Dim deadline As Date = Now.AddSeconds(20)
        Do Until Run(Condition)
            If mError IsNot Nothing Then
                Dim e As Exception = mError
                mError = Nothing
                Throw New Exception("UI thread: " & e.ToString())
            End If
            If Now > deadline Then Throw New TimeoutException(What & "; open: " & Run(Function() String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType().Name & " '" & f.Text & "'" & f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))))
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Waits for a shown form that the filter takes, then answers it on the UI thread.
    ''' </summary>
    Public Shared Sub Answer(Of F As Form)(Answering As Action(Of F), Optional Filter As Func(Of F, Boolean) = Nothing)
        Dim found As F = Nothing
        WaitFor(Function()
                    found = Application.OpenForms.OfType(Of F).FirstOrDefault(Function(x) x.Visible AndAlso (Filter Is Nothing OrElse Filter(x)))
                    Return found IsNot Nothing
                End Function, "no " & GetType(F).Name)
        Run(Sub() Answering(found))
    End Sub

    ''' <summary>
    ''' Answers the open message box and returns its text.
    ''' </summary>
    Public Shared Function Message(Result As DialogResult) As String
        Dim text As String = Nothing
        Answer(Of Form)(Sub(box)
                            text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                            box.DialogResult = Result
                        End Sub, Function(x) x.GetType().Name = "MessageBoxForm")
        Return text
    End Function

    ''' <summary>
    ''' Answers the open InputBox with this text.
    ''' </summary>
    Public Shared Sub Input(Text As String)
        Answer(Of Form)(Sub(box)
                            box.Controls.OfType(Of TextBox).Single().Text = Text
                            box.AcceptButton.PerformClick()
                        End Sub, Function(x) x.GetType() Is GetType(Form))
    End Sub

    Public Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Public Shared Sub CallProtected(Target As Object, Method As String, ParamArray Args As Object())
        Target.GetType().GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, Args)
    End Sub
End Class

''' <summary>
''' The stand-in server on a free port with its own copy of the data file, and the program's main
''' window, created as My.MyApplication creates it, connected to it through the connect dialog.
''' </summary>
Friend Class Session
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "hgk-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As Integer = Ui.FreePort()
    Public ReadOnly Server As HomegearServer.Server
    Public ReadOnly Main As frmMain

    Public Sub New(Optional Connect As Boolean = True)
        Dim source As String = Path.GetDirectoryName(GetType(Session).Assembly.Location)
        Directory.CreateDirectory(Path.Combine(Folder, "scripts"))
        File.Copy(Path.Combine(source, "HomegearServer.xml"), Path.Combine(Folder, "HomegearServer.xml"))
        File.Copy(Path.Combine(source, "scripts", "sample.php"), Path.Combine(Folder, "scripts", "sample.php"))
        Server = New HomegearServer.Server(Port, Path.Combine(Folder, "HomegearServer.xml"))
        Main = Ui.Run(Function()
                          Dim app As New HomegearKickstart.My.MyApplication
                          Ui.CallProtected(app, "OnCreateMainForm")
                          Return CType(app.GetType().GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app), frmMain)
                      End Function)
        ' Under Mono, Show raises Shown at once, and Shown opens the connect dialog.
        Ui.Post(Sub() Main.Show())
        If Connect Then
            ConnectTo(Port)
            Ui.WaitFor(Function() Main.lvDevices.Items.Count > 0 And Main.TSlblHomegearVersion.Text <> "", "connected")
        End If
    End Sub

    Public Sub ConnectTo(ServerPort As Integer)
        Ui.Answer(Of frm_Connect)(Sub(d)
                                      d.tbHomgearIP.Text = "127.0.0.1"
                                      d.tbHomgearPort.Text = CStr(ServerPort)
                                      d.tbCallbackIP.Text = "127.0.0.1"
                                      d.tbCallbackPort.Text = CStr(Ui.FreePort())
                                      d.cmdOK.PerformClick()
                                  End Sub)
    End Sub

    ''' <summary>
    ''' The main window's connection to the server.
    ''' </summary>
    Public ReadOnly Property Homegear As HomegearLib.Homegear
        Get
            Return CType(GetType(frmMain).GetProperty("mHG", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main), HomegearLib.Homegear)
        End Get
    End Property

    Public Function Device(ID As Integer) As IDictionary(Of String, Object)
        Return Server.Devices.FirstOrDefault(Function(d) CInt(d("ID")) = ID)
    End Function

    Public Function Config(ID As Integer, Channel As Integer, Optional Paramset As String = "MASTER") As IDictionary(Of String, Object)
        Return CType(CType(Device(ID)("CHANNELS"), Object())(Channel), IDictionary(Of String, Object))(Paramset)
    End Function

    Public Function Row(List As ListView, Key As String) As String()
        Return Ui.Run(Function() List.Items.Cast(Of ListViewItem).Where(Function(i) i.Name = "itm" & Key).Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).FirstOrDefault())
    End Function

    ''' <summary>
    ''' Right-clicks a row of the list, as a user opens its context menu.
    ''' </summary>
    Public Sub RightClick(List As ListView, ParamArray Keys As String())
        Ui.Run(Sub()
                   For Each item As ListViewItem In List.Items
                       item.Selected = Keys.Contains(item.Name.Substring(3))
                   Next
                   Dim spot As Rectangle = List.Items("itm" & Keys(0)).Bounds
                   Ui.CallProtected(List, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, spot.X + 5, spot.Y + 3, 0))
               End Sub)
    End Sub

    ''' <summary>
    ''' Clicks a menu item; what it opens is answered by the test.
    ''' </summary>
    Public Sub Click(Item As ToolStripItem)
        Ui.Post(Sub() Item.PerformClick())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Whatever a failed test left open is closed first.
        Ui.WaitFor(Function()
                       Main.conMnuDevice.Close()
                       Main.conMnuSysVar.Close()
                       Application.OpenForms.Cast(Of Form).LastOrDefault()?.Close()
                       Return Main.IsDisposed
                   End Function, "main window closed")
        Server.Dispose()
        Directory.Delete(Folder, True)
    End Sub
End Class
