Imports System.Text

''' <summary>
''' The ticket dispenser, PRINTER.01.
''' </summary>
<Collection("Program")>
Public Class DispenserTests
    Private ReadOnly Program As RunningProgram

    Public Sub New(program As RunningProgram)
        Me.Program = program
        program.Reset()
    End Sub

    ''' <summary>
    ''' Sends the printer's PosTicket record, as if a customer took a ticket of the given category.
    ''' </summary>
    Private Shared Sub TakeTicket(printer As Device, category As Integer)
        printer.Send(FrmMain.ToXml(New clsPOSinfo.PosTicket With {.CategoryNr = category.ToString}))
    End Sub

    <Fact>
    Public Sub ATicketTakenReturnsTheNextNumberAndTheWaitingCount()
        Using printer As New Device(Program, "PRINTER.01")
            TakeTicket(printer, 2)
            TakeTicket(printer, 2)
            ' The reply to the first ticket is skipped; the reply to the second is checked.
            printer.Receive()
            Dim ticket As clsPOSinfo.PosTicket = printer.Receive(Of clsPOSinfo.PosTicket)()
            ' The second ticket of category 2 is B002, with nothing called yet (0000) and two
            ' people waiting.
            Assert.Equal({"2", "Category 2", "B002", "0000", "2", "Thank you"}, {ticket.CategoryNr, ticket.CategoryName, ticket.TicketNumber, ticket.QueueNow, ticket.PeopleWaiting, ticket.Note})
            ' The tree path runs from the root to category 2 (index = category minus one), then to
            ' its called-number node, then to the issued-number node under it.
            Dim issued As TreeNode = Program.Ui(Function() Program.Form.TreeView1.Nodes(0).Nodes(1).Nodes(0).Nodes(0))
            Assert.Equal("0002", Program.Ui(Function() issued.Text))
            Assert.True(Program.Ui(Function() issued.Checked))
        End Using
    End Sub

    <Fact>
    Public Sub InPrinterModeAConsoleCallsOnlyIssuedTickets()
        ' Console 3 and printer mode are switched on, so a call may only take a number that a
        ' ticket has issued.
        Program.Ui(Sub()
                       checkReader(2).CheckState = CheckState.Checked
                       Program.Form.CheckPrinter1.Checked = True
                   End Sub)
        Using keypad As New Device(Program, "CONSOLE.03"), printer As New Device(Program, "PRINTER.01")
            keypad.Key("NEXT")
            ' No ticket has been taken yet, so there is nothing to call.
            Assert.Equal("Category 1 / no Nr in waiting", keypad.Lcd())
            TakeTicket(printer, 1)
            ' Waiting for the printer's reply makes sure the ticket is counted before the second
            ' NEXT.
            printer.Receive()
            keypad.Key("NEXT")
            Assert.Equal("Category 1 / Number: 0001", keypad.Lcd())
        End Using
    End Sub

    <Fact>
    Public Sub AGreekPrinterLanguageSendsTheCodePagesBytes()
        Program.Ui(Sub()
                       Program.Form.ComboLanguagePrint.SelectedIndex = 1
                       Program.Form.TextBoxTicketMessage.Text = "Ευχαριστούμε"
                   End Sub)
        Try
            Using printer As New Device(Program, "PRINTER.01")
                TakeTicket(printer, 1)
                ' Each windows-1253 byte of the message is read as one ISO-8859-1 character, so
                ' the check compares the exact bytes sent.
                Dim greek As String = Encoding.GetEncoding("iso-8859-1").GetString(Encoding.GetEncoding("windows-1253").GetBytes("Ευχαριστούμε"))
                Assert.Contains("<Note>" & greek & "</Note>", printer.Receive())
            End Using
        Finally
            ' Restores the first language and the "Thank you" message, so later tests on the
            ' shared program see the defaults.
            Program.Ui(Sub()
                           Program.Form.ComboLanguagePrint.SelectedIndex = 0
                           Program.Form.TextBoxTicketMessage.Text = "Thank you"
                       End Sub)
        End Try
    End Sub
End Class
