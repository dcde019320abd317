' STAND-IN for the old server, the other program that the terminal talks to in its old-server
' queue mode. It listens on a port, keeps its own last called number for each category, and
' answers each Console instruction with a Console record (and, for NEXT, a Display record) as
' ModOldServer.GetXmlToConsole reads them.
'   mono OldServer.exe [port]        (the terminal's settings OldServerIP and OldServerPort)
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Queue_Terminal

Module OldServer

    Private ReadOnly Called As New Dictionary(Of Integer, Integer)

    Sub Main(args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8001)
        Dim listener As New TcpListener(IPAddress.Any, port)
        listener.Start()
        Console.WriteLine("old server listening on port " & port)
        Do
            Dim terminal As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(terminal))
            worker.Start()
        Loop
    End Sub

    Sub Serve(terminal As TcpClient)
        Dim stream As NetworkStream = terminal.GetStream()
        Dim buffer(4095) As Byte
        Dim received As String = ""
        Do
            Dim count As Integer = stream.Read(buffer, 0, buffer.Length)
            If count = 0 Then Exit Do
            received &= Encoding.UTF8.GetString(buffer, 0, count)
            Do While received.Contains("|")
                Dim data() As Byte = Encoding.UTF8.GetBytes(Answer(received.Substring(0, received.IndexOf("|"))))
                received = received.Substring(received.IndexOf("|") + 1)
                stream.Write(data, 0, data.Length)
            Loop
        Loop
    End Sub

    Function Answer(message As String) As String
        Dim keypad As ModOldClasses.Console = FrmMain.FromXml(Of ModOldClasses.Console)(message)
        Console.WriteLine("console " & keypad.id & ": " & keypad.instruction)
        SyncLock Called
            Dim number As Integer = If(Called.ContainsKey(keypad.category), Called(keypad.category), 0)
            Dim reply As New ModOldClasses.Console With {.id = keypad.id, .category = keypad.category, .instruction = keypad.instruction, .opendevice = keypad.opendevice}
            Dim shown As String = ""
            Select Case keypad.instruction
                Case "NEXT"
                    number += 1
                    reply.display = "Number: " & Format(number, "0000")
                    shown = FrmMain.ToXml(New ModOldClasses.Display With {.id = keypad.id, .display = Format(number, "0000")}) & "|"
                Case "BACK"
                    number = Math.Max(0, number - 1)
                Case "QUEUE"
                    If number = 0 Then reply.instruction = "QUEUE-No-"
            End Select
            Called(keypad.category) = number
            reply.queue = Format(number, "0000")
            Return FrmMain.ToXml(reply) & "|" & shown
        End SyncLock
    End Function

End Module
