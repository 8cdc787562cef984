Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Stand-in, off Windows, for the raising of SerialPort.DataReceived: Mono's SerialPort keeps the
''' handlers but never raises the event on Unix, so nothing would show what arrives. A background
''' thread started with the form raises it through Mono's own OnDataReceived whenever bytes wait in
''' the open port, on that thread as .NET raises it on a thread of its own. Only the handlers
''' attached at that moment run, so the register commands, which detach theirs, read their answers.
''' </summary>
Partial Class Form1

    Private Sub RaiseDataReceivedOffWindows(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim raise = GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(SerialDataReceivedEventArgs)}, Nothing)
        Dim args = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {SerialData.Chars}, Nothing)
        Dim watcher As New Thread(Sub()
                                      Do Until IsDisposed
                                          Try
                                              If sptComPort.IsOpen AndAlso sptComPort.BytesToRead > 0 Then raise.Invoke(sptComPort, {args})
                                          Catch ex As Exception When IsDisposed OrElse Not sptComPort.IsOpen
                                              ' The port was closed, or the window, while the bytes were read.
                                          End Try
                                          Thread.Sleep(20)
                                      Loop
                                  End Sub) With {.IsBackground = True}
        watcher.Start()
    End Sub

End Class
