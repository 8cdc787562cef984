''' <summary>
''' Sends text through the main window to the MT84G program, which echoes anything that does not
''' start a 7E 00 frame, and checks how the received bytes are shown.
''' </summary>
Public Class SendReceiveTests

    Private Shared Function SendAndReceive(app As App, data As String) As String()
        Dim w = app.Window
        app.Run(Sub()
                    w.RecvText.Text = ""
                    w.SendText.Text = data
                    w.BtnSend.PerformClick()
                End Sub)
        ' WaitFor returns at the first text received, so this pause gives the whole echo time to
        ' arrive.
        Threading.Thread.Sleep(1000)
        Return App.WaitFor(Function() app.Run(Function() If(w.RecvText.Text = "", Nothing, w.RecvText.Lines)))
    End Function

    <Fact>
    Public Sub SendWritesCodesAndTextAndShowsTheEcho()
        Using line As New Line(), app As New App()
            Dim w = app.Window
            app.Run(Sub() w.BtnStart.PerformClick())
            ' [0D] and <10> go out as bytes 13 and 10, and {5} puts no byte into the echo; with
            ' the first option, received codes show in decimal and each code ends a line.
            Assert.Equal({"AT<13>", "<10>", ""}, SendAndReceive(app, "AT[0D]{5}<10>"))
            app.Run(Sub() w.RadioButton2.Checked = True)
            ' The second option shows the same bytes as hex in brackets.
            Assert.Equal({"AT[0D]", "[0A]", ""}, SendAndReceive(app, "AT[0D]{5}<10>"))
        End Using
    End Sub

    <Fact>
    Public Sub ReceiveShowsPrintableCodesAsCharactersAndOthersAsCodes()
        Using line As New Line(), app As New App()
            app.Run(Sub() app.Window.BtnStart.PerformClick())
            ' Codes 33 to 126 and the tested 177 and 223 show as characters; 32, 127, 160 and 224
            ' show as codes, as do the two bytes that あ is sent as.
            Assert.Equal({"<32>A~<127><160>ｱﾟ<224><130><160>"}, SendAndReceive(app, "<32>A<126><127><160>ｱ<223><224>あ"))
            Dim w = app.Window, burst = New String("A"c, 30000)
            SendAndReceive(app, burst)
            ' A 30000-byte burst must arrive whole, however many reads it takes.
            Assert.Equal(burst, App.WaitFor(Function() app.Run(Function() If(w.RecvText.TextLength < burst.Length, Nothing, w.RecvText.Text))))
            ' As the port's own thread would, while 切断 closes the port during the handler's wait.
            Dim receive = GetType(Form1).GetMethod("sptComPort_DataReceived", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim serialThread = Tasks.Task.Run(Sub() receive.Invoke(w, {w.sptComPort, Nothing}))
            Thread.Sleep(100)
            app.Run(Sub() w.BtnStop.PerformClick())
            ' Wait throws if the handler threw, so the handler must end without error once the
            ' port is closed under it.
            serialThread.Wait()
        End Using
    End Sub

    <Fact>
    Public Sub SendReportsABadEntry()
        Using line As New Line(), app As New App()
            Dim w = app.Window
            app.Run(Sub() w.BtnStart.PerformClick())
            ' A value over 255 is reported in the receive box, and nothing comes back.
            Assert.Equal({"Serial Port Write Error -- <300>"}, SendAndReceive(app, "<300>"))
        End Using
    End Sub

    <Fact>
    Public Sub ClearButtonsEmptyTheirBoxes()
        Using app As New App()
            Dim w = app.Window
            Assert.Equal({"", "", ""}, app.Run(Function()
                                                    w.RecvText.Text = "r"
                                                    w.SendText.Text = "s"
                                                    w.txtLog.Text = "l"
                                                    w.BtnClear.PerformClick()
                                                    w.Button2.PerformClick()
                                                    ' Button3 sits on the second tab, which must be
                                                    ' selected for PerformClick to act.
                                                    w.TabControl1.SelectedTab = w.TabPage2
                                                    w.Button3.PerformClick()
                                                    Return {w.RecvText.Text, w.SendText.Text, w.txtLog.Text}
                                                End Function))
        End Using
    End Sub

End Class
