' STAND-IN for the hardware that this machine lacks: a console keypad (CONSOLE.nn), an LED display
' (LED.nn, main displays LED.33 and LED.34), the ticket printer (PRINTER.01) or a screen
' (SCREEN.0n, DISPLAY.nn). It logs in to the program's TCP server under the name on its command
' line and prints each record it receives. What is typed is sent: on a keypad NEXT, RECALL, BACK,
' QUEUE 12 or REFRESH as its Console record, and TICKET 2 as the printer's PosTicket (a customer
' took a ticket of category 2).
'   mono Device.exe NAME [host] [port]        e.g.  mono Device.exe CONSOLE.03 127.0.0.1 8000
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Queue_Terminal

Module Device

    Sub Main(args As String())
        If args.Length = 0 Then
            Console.WriteLine("usage: Device.exe NAME [host] [port]")
            Return
        End If
        Dim link As New TcpClient(If(args.Length > 1, args(1), "127.0.0.1"), If(args.Length > 2, CInt(args(2)), 8000))
        Dim stream As NetworkStream = link.GetStream()
        Dim reader As New Thread(Sub() Receive(stream)) With {.IsBackground = True}
        reader.Start()
        Send(stream, args(0))
        Dim id As Integer = CInt(Val(args(0).Substring(args(0).IndexOf(".") + 1)))
        Do
            Dim line As String = Console.ReadLine()
            ' At the end of the input the device stays on line until the program drops it.
            If line Is Nothing Then
                reader.Join()
                Exit Do
            End If
            Dim words() As String = line.Trim.ToUpper.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length = 0 Then Continue Do
            If words(0) = "TICKET" Then
                Send(stream, FrmMain.ToXml(New clsPOSinfo.PosTicket With {.CategoryNr = words.Last}))
            Else
                Send(stream, FrmMain.ToXml(New ModOldClasses.Console With {.id = id, .instruction = words(0), .queue = If(words.Length > 1, words(1), Nothing)}))
            End If
        Loop
    End Sub

    Sub Send(stream As NetworkStream, message As String)
        Dim data() As Byte = Encoding.UTF8.GetBytes(message & "|")
        stream.Write(data, 0, data.Length)
    End Sub

    ''' <summary>
    ''' Prints each "|"-ended record as it is complete.
    ''' </summary>
    Sub Receive(stream As NetworkStream)
        Dim buffer(4095) As Byte
        Dim received As String = ""
        ' Keeps the bytes of a character that a read cut off until the next read completes it.
        Dim decoder As Decoder = Encoding.UTF8.GetDecoder()
        Do
            Dim count As Integer
            Try
                count = stream.Read(buffer, 0, buffer.Length)
            Catch ex As IO.IOException
                Exit Do
            End Try
            If count = 0 Then Exit Do
            Dim chars(count) As Char
            received &= New String(chars, 0, decoder.GetChars(buffer, 0, count, chars, 0))
            Do While received.Contains("|")
                Console.WriteLine(received.Substring(0, received.IndexOf("|")).Trim)
                received = received.Substring(received.IndexOf("|") + 1)
            Loop
        Loop
        Console.WriteLine("(disconnected)")
        Environment.Exit(0)
    End Sub

End Module
