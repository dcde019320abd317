''' <summary>
''' One printed page of DataGridView1: its first column and row, and how many of each fit on it.
''' </summary>
Public Class pageDetails
    Public startCol As Integer
    Public columns As Integer
    Public startRow As Integer
    Public rows As Integer
End Class
