''' <summary>
''' Starts SerialCommandTester through its own start, My.MyApplication.Main, on a UI thread of its
''' own, in the output folder with no ini unless keepIni, and runs test steps on that thread, where
''' Window is Form1's default instance.
''' </summary>
Friend NotInheritable Class App
    Implements IDisposable

    Public Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly ui As Thread
    Private ReadOnly shown As New ManualResetEvent(False)
    Public Window As Form1

    Public Sub New(Optional keepIni As Boolean = False)
        Environment.CurrentDirectory = Folder
        If Not keepIni Then IO.File.Delete(IO.Path.Combine(Folder, "SerialCommandTester.ini"))
        ui = New Thread(Sub()
                            AddHandler Application.Idle, AddressOf FirstIdle
                            Global.SerialCommandTester.My.MyApplication.Main(New String() {})
                        End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not shown.WaitOne(30000) Then Throw New TimeoutException()
    End Sub

    ' The message loop idles once the main form is shown and its Load has run. Mono raises Idle on
    ' every UI thread, so that of an earlier test still ending is passed over.
    Private Sub FirstIdle(sender As Object, e As EventArgs)
        If Thread.CurrentThread IsNot ui Then Return
        RemoveHandler Application.Idle, AddressOf FirstIdle
        Window = Global.SerialCommandTester.My.MyProject.Forms.Form1
        shown.Set()
    End Sub

    Public ReadOnly Property Ended As Boolean
        Get
            Return ui.Join(30000)
        End Get
    End Property

    Public Sub Run(action As Action)
        Window.Invoke(action)
    End Sub

    Public Function Run(Of T)(getter As Func(Of T)) As T
        Return CType(Window.Invoke(getter), T)
    End Function

    ''' <summary>
    ''' Clicks a button with BeginInvoke, closes the message box it shows, and returns the box's text
    ''' once the click has returned, so that no handler is still inside MessageBox.Show when the test
    ''' goes on or ends.
    ''' </summary>
    Public Function ClickForMessage(button As Func(Of Button)) As String
        Dim click = Window.BeginInvoke(New Action(Sub() button().PerformClick()))
        Dim box = WaitFor(Function() Run(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")))
        Dim text = Run(Function()
                           Dim boxText = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                           box.Close()
                           Return CStr(boxText)
                       End Function)
        Window.EndInvoke(click)
        Return text
    End Function

    ''' <summary>Raises a protected On... event method, as a mouse action on the control would.</summary>
    Public Shared Sub Raise(target As Control, method As String, args As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>Waits up to 30 s for a value that is not Nothing or False.</summary>
    Public Shared Function WaitFor(Of T)(getter As Func(Of T)) As T
        Dim deadline = DateTime.Now.AddSeconds(30)
        Do
            Dim value = getter()
            If value IsNot Nothing AndAlso Not value.Equals(False) Then Return value
            Thread.Sleep(50)
        Loop While DateTime.Now < deadline
        Throw New TimeoutException()
    End Function

    ' Throws nothing, so that a failed assertion is what the test reports; the UI thread is a
    ' background thread, so one that does not end keeps no run from ending.
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If ui.IsAlive Then Window.BeginInvoke(New Action(AddressOf Application.Exit))
        Catch ex As InvalidOperationException
            ' The window is closed already and its thread is ending.
        End Try
        ui.Join(30000)
    End Sub

End Class

''' <summary>
''' A virtual serial pair from socat: COM1 in the output folder, the MT84G stand-in or the given
''' command at the far end.
''' </summary>
Friend NotInheritable Class Line
    Implements IDisposable

    Private ReadOnly socat As Process

    Public Sub New(Optional farEnd As String = "mono MT84G.exe")
        socat = Process.Start(New ProcessStartInfo("socat", "PTY,link=COM1,raw,echo=0 EXEC:""" & farEnd & """") With {
            .WorkingDirectory = App.Folder, .UseShellExecute = False})
        App.WaitFor(Function() IO.File.Exists(IO.Path.Combine(App.Folder, "COM1")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", CStr(socat.Id)).WaitForExit()
        socat.WaitForExit()
    End Sub

End Class
