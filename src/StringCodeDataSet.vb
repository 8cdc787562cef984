''' <summary>
''' The code chart's rows. The chart was an Access table read through OleDb; here the rows come
''' from StringCode.txt beside the exe, one tab-separated line per code.
''' </summary>
Public Class StringCodeDataSet
    Inherits DataSet

    Public ReadOnly Property テーブル1 As DataTable

    Public Sub New()
        テーブル1 = Tables.Add("テーブル1")
        For Each column As String In {"10進数", "16進数", "2進数", "文字", "備考", "備考1"}
            テーブル1.Columns.Add(column)
        Next
    End Sub

End Class

Namespace StringCodeDataSetTableAdapters

    Public Class テーブル1TableAdapter
        Inherits System.ComponentModel.Component

        Public Property ClearBeforeFill As Boolean

        ''' <summary>
        ''' Adds one row per line of StringCode.txt and returns the number of rows added.
        ''' </summary>
        Public Function Fill(dataTable As DataTable) As Integer
            If ClearBeforeFill Then
                dataTable.Clear()
            End If
            Dim lines As String() = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "StringCode.txt"))
            For Each line As String In lines
                dataTable.Rows.Add(line.Split(ControlChars.Tab))
            Next
            Return lines.Length
        End Function

    End Class

End Namespace
