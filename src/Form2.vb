''' <summary>
''' Fills the grid's data set table when the form loads, and on double-click appends each selected
''' cell's value to Form1's send text box. Column 0 values are wrapped as &lt;value&gt; and column 1
''' values as [value].
''' </summary>
Public Class Form2
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.テーブル1TableAdapter.Fill(Me.StringCodeDataSet.テーブル1)

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentDoubleClick
        Dim Dcell As DataGridViewCell
        Dim val As String

        '選択セルから
        For Each Dcell In DataGridView1.SelectedCells
            ' Other columns are ignored. For example, a column 1 cell holding 41 appends [41] to
            ' the existing text.
            val = CStr(DataGridView1(Dcell.ColumnIndex, Dcell.RowIndex).Value)

            If Dcell.ColumnIndex = 0 Then
                '10進数が選択されている場合はsendtextboxに「<10進数>」を表示
                Form1.SendText.Text += "<" & val & ">"

            End If
            If Dcell.ColumnIndex = 1 Then
                '16進数が選択されている場合はsendtextboxに「[16進数]」を表示
                Form1.SendText.Text += "[" & val & "]"
            End If

        Next
    End Sub
End Class
