''' <summary>
''' Stand-in, off Windows, for two mouse events that Mono's Windows Forms never raises: MouseClick
''' on a ComboBox (a click raises Click alone) and CellContentDoubleClick on a DataGridView text
''' cell (a double-click raises CellDoubleClick alone). Each handler here hands what Mono raises on
''' to the form's own handler of the missing event.
''' </summary>
Partial Class Form1

    Private Sub cmbPortNum_ClickOffWindows(sender As Object, e As EventArgs) Handles cmbPortNum.Click
        cmbPortNum_MouseClick(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

End Class

Partial Class Form2

    Private Sub DataGridView1_CellDoubleClickOffWindows(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then DataGridView1_CellContentDoubleClick(sender, e)
    End Sub

End Class
