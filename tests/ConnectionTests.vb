''' <summary>
''' Connects through a socat line, then disconnects. Checks that the next start restores the saved
''' settings and shows the messages when no port is chosen or the open fails. Also checks that the
''' window will not close while connected and that BtnEnd ends it.
''' </summary>
Public Class ConnectionTests

    <Fact>
    Public Sub ConnectOpensPortAndSavesSettingsThatTheNextStartRestores()
        Dim chosen = {"COM1", "115200", "8", "なし", "2", "XON/XOFF", "有効"}
        ' The line comes first so that COM1 exists when the window lists ports at load.
        Using line As New Line()
            Using app As New App()
                Dim w = app.Window
                app.Run(Sub()
                            w.cmbBaudRate.Text = chosen(1)
                            w.cmbDataBits.Text = chosen(2)
                            w.cmbParity.Text = chosen(3)
                            w.cmbStopBits.Text = chosen(4)
                            w.cmbHandshake.Text = chosen(5)
                            w.cmbRts.Text = chosen(6)
                            w.BtnStart.PerformClick()
                        End Sub)
                Dim port = w.sptComPort
                Assert.True(app.Run(Function() port.IsOpen AndAlso w.BtnStop.Enabled AndAlso Not w.BtnStart.Enabled AndAlso Not w.cmbPortNum.Enabled))
                ' The combo texts become SerialPort values: なし parity is None, 2 is Two stop bits,
                ' and 有効 sets RtsEnable.
                Assert.Equal({"COM1", "115200", "8", "None", "Two", "XOnXOff", "True"},
                             app.Run(Function() {port.PortName, CStr(port.BaudRate), CStr(port.DataBits), port.Parity.ToString(), port.StopBits.ToString(), port.Handshake.ToString(), CStr(port.RtsEnable)}))
                app.Run(Sub() w.BtnStop.PerformClick())
                Assert.True(app.Run(Function() Not port.IsOpen AndAlso w.BtnStart.Enabled AndAlso Not w.BtnStop.Enabled AndAlso w.cmbPortNum.Enabled))
            End Using
            ' keepIni keeps the ini written on connect, so this start must restore every choice,
            ' COM1 included, since the line is still open.
            Using app As New App(keepIni:=True)
                Dim w = app.Window
                Assert.Equal(chosen, app.Run(Function() {w.cmbPortNum.Text, w.cmbBaudRate.Text, w.cmbDataBits.Text, w.cmbParity.Text, w.cmbStopBits.Text, w.cmbHandshake.Text, w.cmbRts.Text}))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ConnectWarnsWithoutPortAndShowsWhyAnOpenFailed()
        Using app As New App()
            Dim w = app.Window
            Assert.Equal("ポート番号を設定してください", app.ClickForMessage(Function() w.BtnStart))
            ' The refused connect opens nothing and writes no ini.
            Assert.False(app.Run(Function() w.sptComPort.IsOpen OrElse IO.File.Exists("SerialCommandTester.ini")))
        End Using
        Dim missing = IO.Path.Combine(App.Folder, "COM9")
        ' An empty file named COM9 is listed as a port, but it cannot be opened as one, so any
        ' error text is accepted.
        IO.File.WriteAllText(missing, "")
        Try
            Using app As New App()
                Dim w = app.Window
                Assert.NotEmpty(app.ClickForMessage(Function() w.BtnStart))
                Assert.True(app.Run(Function() Not w.sptComPort.IsOpen AndAlso w.BtnStart.Enabled AndAlso Not w.BtnSend.Enabled))
            End Using
        Finally
            ' Removed here so that later starts do not list COM9.
            IO.File.Delete(missing)
        End Try
    End Sub

    <Fact>
    Public Sub CloseBoxIsRefusedWhileConnectedAndEndClosesTheWindow()
        Using line As New Line(), app As New App()
            Dim w = app.Window
            app.Run(Sub() w.BtnStart.PerformClick())
            app.Run(Sub() w.Close())
            ' Closing while connected is refused: the port stays open and the window stays shown.
            Assert.True(app.Run(Function() w.sptComPort.IsOpen AndAlso w.Visible))
            app.Run(Sub() w.BtnStop.PerformClick())
            app.Run(Sub() w.BtnEnd.PerformClick())
            ' Ended waits for the UI thread, so BtnEnd must let the application's Main return
            ' within 30 s.
            Assert.True(app.Ended)
            Assert.True(w.IsDisposed)
        End Using
    End Sub

End Class
