''' <summary>
''' Checks the first start: the default Form1 instance is the main form and shows the default
''' settings, and the port list follows the COM links in the working directory.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsDefaultInstanceWithDefaultSettings()
        Using app As New App()
            Dim w = app.Window
            ' Window is the application's main form, so the tests drive the default instance.
            Assert.Same(w, app.Run(Function() Global.SerialCommandTester.My.MyProject.Application.ApplicationContext.MainForm))
            Assert.True(app.Run(Function() w.Visible AndAlso w.BtnStart.Enabled AndAlso Not w.BtnSend.Enabled))
            ' No ini was left behind, so these are the defaults.
            Assert.Equal({"57600", "8", "なし", "1", "なし", "無効"},
                         app.Run(Function() {w.cmbBaudRate.Text, w.cmbDataBits.Text, w.cmbParity.Text, w.cmbStopBits.Text, w.cmbHandshake.Text, w.cmbRts.Text}))
        End Using
    End Sub

    <Fact>
    Public Sub PortListShowsComLinksPresentAndClickListsAgain()
        Dim empty = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Try
            Using line As New Line(), app As New App()
                Dim w = app.Window
                Assert.Equal({"COM1"}, app.Run(Function() w.cmbPortNum.Items.Cast(Of String)().ToArray()))
                Assert.Equal("COM1", app.Run(Function() w.cmbPortNum.Text))
                ' The WMI query lists the working directory, so an empty one yields no port.
                Environment.CurrentDirectory = empty
                ' A click, routed to the MouseClick handler off Windows, lists the ports again.
                app.Run(Sub() App.Raise(w.cmbPortNum, "OnClick", EventArgs.Empty))
                Assert.Equal(0, app.Run(Function() w.cmbPortNum.Items.Count))
            End Using
        Finally
            IO.Directory.Delete(empty)
        End Try
    End Sub

End Class
