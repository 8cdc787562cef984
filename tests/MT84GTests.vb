''' <summary>
''' Drives the register commands on the second tab against the MT84G program at the far end, which
''' answers 7E 00 T hi lo V S. Checks the logged frames, a timeout, a rejected value and the message
''' shown while the port is closed.
''' </summary>
Public Class MT84GTests

    ''' <summary>
    ''' Each call selects the tab so that its buttons take a click, empties the log, targets
    ''' register 0012 and returns the log lines, the last one empty after the final line break.
    ''' </summary>
    Private Shared Function Command(app As App, button As Func(Of Form1, Button), Optional data As String = "F4") As String()
        Dim w = app.Window
        Return app.Run(Function()
                           w.TabControl1.SelectedTab = w.TabPage2
                           w.txtLog.Text = ""
                           w.txtAddress.Text = "0012"
                           w.txtWriteData.Text = data
                           button(w).PerformClick()
                           Return w.txtLog.Lines
                       End Function)
    End Function

    <Fact>
    Public Sub RegisterWriteThenReadLogsFramesAndAnswers()
        Using line As New Line(), app As New App()
            app.Run(Sub() app.Window.BtnStart.PerformClick())
            ' Write sends type 08 with F4; the answer's V of F4 and S of 00 show that the far end
            ' stored the value and accepted the CRC.
            Assert.Equal({"送信: 7E 00 08 01 00 12 F4 BE 13", "応答: 7E 00 08 00 12 F4 00", ""}, Command(app, Function(w) w.btnWrite))
            Assert.Equal({"送信: 7E 00 07 01 00 12 01 64 50", "応答: 7E 00 07 00 12 F4 00", ""}, Command(app, Function(w) w.btnRead))
        End Using
        ' A device that does not answer: the read gives up and logs why, and the window goes on.
        Using line As New Line("sleep 60"), app As New App()
            app.Run(Sub() app.Window.BtnStart.PerformClick())
            ' Run blocks until the read gives up, so it runs on a task that the test can time out.
            Dim read = Tasks.Task.Run(Function() Command(app, Function(w) w.btnRead))
            Assert.True(read.Wait(30000))
            Assert.StartsWith("読み取りエラー: ", read.Result(1))
        End Using
    End Sub

    <Fact>
    Public Sub WriteDataOverFFLogsAnErrorAndSendsNothing()
        Using line As New Line(), app As New App()
            app.Run(Sub() app.Window.BtnStart.PerformClick())
            Command(app, Function(w) w.btnWrite)
            ' 100 does not fit one byte, so only an error and the empty tail are logged, and the
            ' later read still finds F4.
            Dim log = Command(app, Function(w) w.btnWrite, data:="100")
            Assert.Equal(2, log.Length)
            Assert.StartsWith("書き込みエラー: ", log(0))
            Assert.Equal("応答: 7E 00 07 00 12 F4 00", Command(app, Function(w) w.btnRead)(1))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultResetAndFlashWriteLogTheirFrames()
        Using line As New Line(), app As New App()
            app.Run(Sub() app.Window.BtnStart.PerformClick())
            Command(app, Function(w) w.btnWrite)
            ' Type 09 with FF clears every register, so 0012 then reads 00.
            Assert.Equal({"送信: 7E 00 09 01 00 00 FF C0 38", "応答: 7E 00 09 00 00 00 00", ""}, Command(app, Function(w) w.btnDefult))
            Assert.Equal("応答: 7E 00 07 00 12 00 00", Command(app, Function(w) w.btnRead)(1))
            ' Type 09 with 00 leaves the registers as they are.
            Assert.Equal({"送信: 7E 00 09 01 00 00 00 DE C8", "応答: 7E 00 09 00 00 00 00", ""}, Command(app, Function(w) w.btnFWrite))
        End Using
    End Sub

    <Fact>
    Public Sub CommandsWithThePortClosedLogNotConnected()
        ' No line is open, so the port is never connected.
        Using app As New App()
            For Each button As Func(Of Form1, Button) In {Function(w As Form1) w.btnRead, Function(w As Form1) w.btnWrite, Function(w As Form1) w.btnFWrite, Function(w As Form1) w.btnDefult}
                Assert.Equal({"シリアルポートが接続されていません。", ""}, Command(app, button))
            Next
        End Using
    End Sub

End Class
