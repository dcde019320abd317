Imports System.IO

''' <summary>
''' The calls database: one row for each call (structAllCalls), kept as an XML file under
''' DB_Folder and read back at start.
''' </summary>
Friend Class dbManagement

    Private ReadOnly FileName As String = Path.Combine(DB_Folder, "AllCalls.xml")
    Private ReadOnly AllCalls As New DataTable("AllCalls")

    Public Sub New()
        For Each column As String In {"AA", "RecTime", "CategoryNr", "ConsolePC", "Console", "TicketNr"}
            AllCalls.Columns.Add(column, GetType(Integer))
        Next
        AllCalls.Columns.Add("Category", GetType(String))
        ' Through a stream: given a name, ReadXml takes it for a URI.
        If File.Exists(FileName) Then
            Using reader As New StreamReader(FileName)
                AllCalls.ReadXml(reader)
            End Using
        End If
    End Sub

    Public Sub SaveCall(NewCall As structAllCalls)
        NewCall.AA = AllCalls.Rows.Count + 1
        AllCalls.Rows.Add(NewCall.AA, NewCall.RecTime, NewCall.CategoryNr, NewCall.ConsolePC, NewCall.Console, NewCall.TicketNr, NewCall.Category)
        Directory.CreateDirectory(DB_Folder)
        Using writer As New StreamWriter(FileName)
            AllCalls.WriteXml(writer, XmlWriteMode.WriteSchema)
        End Using
    End Sub

    ''' <summary>
    ''' The calls from FromTime up to, not including, ToTime. View 1 counts them per category,
    ''' view 2 per console, any other view lists every call.
    ''' </summary>
    Public Function GetCalls(FromTime As Date, ToTime As Date, View As Integer) As DataTable
        Dim result As New DataTable("Calls")
        Dim counts As New Dictionary(Of String, Integer)
        Dim first As Integer = TimeToUnix(FromTime), last As Integer = TimeToUnix(ToTime)
        Select Case View
            Case 1
                result.Columns.Add("Category")
                result.Columns.Add("Calls", GetType(Integer))
            Case 2
                result.Columns.Add("Console")
                result.Columns.Add("Calls", GetType(Integer))
            Case Else
                For Each column As String In {"AA", "Time", "Category", "Console", "Ticket"}
                    result.Columns.Add(column)
                Next
        End Select
        For Each row As DataRow In AllCalls.Rows
            If row("RecTime") >= first AndAlso row("RecTime") < last Then
                If View = 1 OrElse View = 2 Then
                    Dim key As String = If(View = 1, row("Category"), row("Console")).ToString
                    counts(key) = If(counts.ContainsKey(key), counts(key), 0) + 1
                Else
                    result.Rows.Add(row("AA"), Format(UnixToTime(row("RecTime")), "dd/MM/yyyy HH:mm:ss"), row("Category"), row("Console"), row("TicketNr"))
                End If
            End If
        Next
        For Each count As KeyValuePair(Of String, Integer) In counts
            result.Rows.Add(count.Key, count.Value)
        Next
        Return result
    End Function

End Class
