' Shows one grid row for each channel 1 to 8, with the clash count and two IP addresses read from
' Form1.NoteArray, and refreshes those values on a timer. Load builds the table, binds it to the
' grid and fills the rows. Only then is the timer started, so each tick indexes rows that already
' exist.
Imports System.Data
Public Class Form2

    Public dt As DataTable

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dt = New DataTable
        Dim col As DataColumn
        col = New DataColumn()

        col.ColumnName = "Channel"
        col.DataType = GetType(Integer)
        dt.Columns.Add(col)

        col = New DataColumn()
        col.ColumnName = "Clash Count"
        col.DataType = GetType(Integer)
        dt.Columns.Add(col)

        col = New DataColumn()
        col.ColumnName = "IP1"
        col.DataType = GetType(String)
        dt.Columns.Add(col)

        col = New DataColumn()
        col.ColumnName = "IP2"
        col.DataType = GetType(String)
        dt.Columns.Add(col)

        col = New DataColumn()
        col.ColumnName = "Result"
        col.DataType = GetType(String)
        dt.Columns.Add(col)

        ' Binding generates the grid columns from the table, so their sort modes can only be set
        ' after this line.
        DataGridView1.DataSource = dt
        DataGridView1.RowHeadersVisible = False

        For Each col2 As DataGridViewColumn In DataGridView1.Columns
            col2.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Dim Row As DataRow
        For i As Integer = 1 To 8
            Row = dt.NewRow()
            Row("Channel") = i
            Row("Clash Count") = Form1.NoteArray(i).IPClashes
            Row("IP1") = Form1.NoteArray(i).RemoteIP.ToString()
            Row("IP2") = Form1.NoteArray(i).PreviousIP.ToString()
            dt.Rows.Add(Row)
        Next
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        For i As Integer = 1 To 8
            dt.Rows(i - 1)("Clash Count") = Form1.NoteArray(i).IPClashes
            If Form1.NoteArray(i).RemoteIP.ToString() <> "0.0.0.0" Then dt.Rows(i - 1)("IP1") = Form1.NoteArray(i).RemoteIP.ToString()
            If Form1.NoteArray(i).PreviousIP.ToString() <> "0.0.0.0" Then dt.Rows(i - 1)("IP2") = Form1.NoteArray(i).PreviousIP.ToString()
        Next
    End Sub
End Class
