''' <summary>
''' Opens the code chart from the main window, checks its rows, and double-clicks one row's codes
''' into the send box, all inside one call on the UI thread.
''' </summary>
Public Class CodeChartTests

    <Fact>
    Public Sub ChartOpensWithRowsAndDoubleClickedCodesGoToTheSendBox()
        Using app As New App()
            Dim w = app.Window
            Dim sendText = app.Run(Function()
                                       w.Button1.PerformClick()
                                       Dim grid = Application.OpenForms.OfType(Of Form2)().Single().DataGridView1
                                       Assert.Equal(191, grid.Rows.Count)
                                       ' Row 65 reads 65, 41, 01000001 and A in the decimal, hex,
                                       ' binary and character columns.
                                       Assert.Equal({"65", "41", "01000001", "A"}, Enumerable.Range(0, 4).Select(Function(c) CStr(grid(c, 65).Value)))
                                       For Each column In {0, 1, 3}
                                           grid.CurrentCell = grid(column, 65)
                                           App.Raise(grid, "OnCellDoubleClick", New DataGridViewCellEventArgs(column, 65))
                                       Next
                                       Return w.SendText.Text
                                   End Function)
            ' Decimal comes in as <65> and hex as [41]; the character column, double-clicked last,
            ' adds nothing.
            Assert.Equal("<65>[41]", sendText)
        End Using
    End Sub

End Class
