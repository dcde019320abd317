Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Keypads (CONSOLE.nn) through the dispatcher, ModOldServer's console jobs and the Console tab.
''' Console 3 calls category 1; its display is LED.03.
''' </summary>
<Collection("Program")>
Public Class KeypadTests
    Private ReadOnly Program As RunningProgram

    Public Sub New(program As RunningProgram)
        Me.Program = program
        program.Reset()
        ' Every test in this class starts with console 3 and display 3 switched on.
        program.Ui(Sub()
                       checkReader(2).CheckState = CheckState.Checked
                       checkDisplay(2).CheckState = CheckState.Checked
                   End Sub)
    End Sub

    ''' <summary>
    ''' Category 1's called number, as the tree shows it.
    ''' </summary>
    Private Function Called() As String
        Return Program.Ui(Function() Program.Form.TreeView1.Nodes(0).Nodes(0).Nodes(0).Text)
    End Function

    <Fact>
    Public Sub NextShowsTheNextNumberOnTheKeypadAndItsDisplay()
        Using keypad As New Device(Program, "CONSOLE.03"), led As New Device(Program, "LED.03")
            keypad.Key("NEXT")
            ' The keypad's two LCD lines come back joined by " / ".
            Assert.Equal("Category 1 / Number: 0001", keypad.Lcd())
            ' LED.03 gets the number first, then a FLASH record.
            Assert.Equal("0001", led.Receive(Of ModOldClasses.Display).display)
            Assert.Equal("FLASH", led.Receive(Of ModOldClasses.Display).instruction)
            Assert.Equal("0001", Called())
            ' After this call, console 3's recall memory holds "1", not the padded "0001".
            Assert.Equal("1", Program.Ui(Function() RecallMemory(3)))
        End Using
    End Sub

    <Fact>
    Public Sub RecallShowsTheLastCallAgainOrSaysThereIsNone()
        Using keypad As New Device(Program, "CONSOLE.03"), led As New Device(Program, "LED.03")
            ' Before any call there is nothing to recall.
            keypad.Key("RECALL")
            Assert.Equal("No Recall / Memory...", keypad.Lcd())
            keypad.Key("NEXT")
            keypad.Lcd()
            keypad.Key("RECALL")
            Assert.Equal("Succesfull! / Number: 0001", keypad.Lcd())
            ' Skips the NEXT's number and FLASH records; the third record is the recall's number.
            led.Receive()
            led.Receive()
            Assert.Equal("0001", led.Receive(Of ModOldClasses.Display).display)
        End Using
    End Sub

    <Fact>
    Public Sub BackQueueAndRefreshChangeAndShowTheNumber()
        Using keypad As New Device(Program, "CONSOLE.03")
            ' Display 3 is switched off, so these keys need no display device.
            Program.Ui(Sub() checkDisplay(2).CheckState = CheckState.Unchecked)
            ' QUEUE sets the number to 12, and BACK then takes one off.
            keypad.Key("QUEUE", "12")
            Assert.Equal("Category 1 / Queue Nr: 12", keypad.Lcd())
            keypad.Key("BACK")
            Assert.Equal("Category 1 / Queue Nr: 11", keypad.Lcd())
            Assert.Equal("11", Called())
            ' Marks category 1's issued node and sets it to 15 issued. REFRESH then reports 15 -
            ' 11 = 4 waiting.
            Program.Ui(Sub() Program.Form.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Checked = True)
            Program.Ui(Sub() Program.Form.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Text = "0015")
            keypad.Key("REFRESH")
            Assert.Equal("Queue Nr: 11 / Waiting:  4", keypad.Lcd())
        End Using
    End Sub

    <Fact>
    Public Sub ACallIsRefusedWhileDisplaysAreOffOrNotConnectedAndIgnoredWhileTheConsoleIsOff()
        Using keypad As New Device(Program, "CONSOLE.03")
            ' Display 3 is on but LED.03 is not connected, so the call fails, the number stays
            ' 0000 and the failure is logged.
            keypad.Key("NEXT")
            Assert.Equal("Category 1 / Error....", keypad.Lcd())
            Assert.Equal("0000", Called())
            Assert.Contains("Error while sending to Display 3", Program.Ui(Function() Program.Form.ListBox1.Items(0).ToString))
            ' A red display box counts as switched off.
            Program.Ui(Sub() checkDisplay(2).ForeColor = Color.Red)
            keypad.Key("NEXT")
            Assert.Equal("Category 1 / Displays are Off", keypad.Lcd())
            ' With console 3 switched off, its keys get no answer at all.
            Program.Ui(Sub() checkReader(2).CheckState = CheckState.Unchecked)
            keypad.Key("NEXT")
            Assert.True(keypad.NothingWithin(1))
        End Using
    End Sub

    <Fact>
    Public Sub InOldServerModeTheOldServerAnswers()
        ' Port 0 lets the system pick a free port. The terminal is pointed at that port through
        ' the OldServerIP and OldServerPort settings.
        Dim peer As New TcpListener(IPAddress.Loopback, 0)
        peer.Start()
        SaveSetting("Queue_Terminal", "StartUp", "OldServerIP", "127.0.0.1")
        SaveSetting("Queue_Terminal", "StartUp", "OldServerPort", CType(peer.LocalEndpoint, IPEndPoint).Port.ToString)
        ' Queue mode 1 sends each console job to the old server.
        Program.Ui(Sub() Program.Form.QueueModeCombo.SelectedIndex = 1)
        Using keypad As New Device(Program, "CONSOLE.03"), led As New Device(Program, "LED.03")
            keypad.Key("NEXT")
            Using terminal As TcpClient = peer.AcceptTcpClient()
                Dim buffer(4095) As Byte
                Dim asked As String = Encoding.UTF8.GetString(buffer, 0, terminal.GetStream.Read(buffer, 0, buffer.Length))
                ' Line breaks are removed because the XML may span several lines; the request must
                ' end with the "|" separator.
                Assert.Matches("^<Console>.*<id>3</id>.*<instruction>NEXT</instruction>.*<opendevice>true</opendevice>.*</Console>\|$", asked.Replace(vbLf, "").Replace(vbCr, ""))
                ' Two records in one write: the console answer and the display record.
                Dim answer() As Byte = Encoding.UTF8.GetBytes("<Console><id>3</id><category>1</category><display>Number: 0007</display><queue>0007</queue><instruction>NEXT</instruction><opendevice>true</opendevice></Console>|" &
                                                             "<Display><id>3</id><display>0007</display></Display>|")
                terminal.GetStream.Write(answer, 0, answer.Length)
                ' This answer's LCD text has its own "Category:" form. The local tree stays at
                ' 0000 because the old server keeps the count.
                Assert.Equal("Category: 1 / Number: 0007", keypad.Lcd())
                Assert.Equal("0007", led.Receive(Of ModOldClasses.Display).display)
                Assert.Equal("0000", Called())
                ' A lettered number with a Greek capital alpha, its two bytes split between two
                ' reads, is kept whole; back in the local mode, a recall shows its number.
                keypad.Key("NEXT")
                ' Reads and drops the second NEXT request.
                terminal.GetStream.Read(buffer, 0, buffer.Length)
                Dim lettered As String = ChrW(&H391) & "008"
                ' "<Display><id>3</id><display>" is 28 bytes and the alpha takes 2 bytes in UTF-8,
                ' so the first write of 29 bytes ends inside that character. The pause lets the
                ' rest arrive in a later read.
                answer = Encoding.UTF8.GetBytes("<Display><id>3</id><display>" & lettered & "</display></Display>|")
                terminal.GetStream.Write(answer, 0, 29)
                Thread.Sleep(300)
                terminal.GetStream.Write(answer, 29, answer.Length - 29)
                ' Waits until the lettered number replaces 0007 in console 3's recall memory.
                RunningProgram.WaitUntil(Function() Program.Ui(Function() RecallMemory(3)) <> "0007")
                Assert.Equal(lettered, Program.Ui(Function() RecallMemory(3)))
                Program.Ui(Sub() Program.Form.QueueModeCombo.SelectedIndex = 0)
                keypad.Key("RECALL")
                ' Back in local mode (index 0), the recall shows the lettered number as 0008.
                Assert.Equal("Succesfull! / Number: 0008", keypad.Lcd())
            End Using
        End Using
        peer.Stop()
    End Sub

    <Fact>
    Public Sub TheConsoleTabsButtonsReachTheConsole()
        Using keypad As New Device(Program, "CONSOLE.03")
            Program.Ui(Sub()
                           ' Set Reader asks console 3 to take address 7 with CRC16, and the
                           ' keypad receives this as a Display record.
                           Program.Form.TextBox_Addr.Text = "3"
                           Program.Form.TextNewAddr.Text = "7"
                           Program.Form.CheckCRC16.Checked = True
                           Program.Click(Program.Form.Button_Set_Reader)
                           Program.Click(Program.Form.Button_Test)
                       End Sub)
            Dim setup As ModOldClasses.Display = keypad.Receive(Of ModOldClasses.Display)()
            Assert.Equal({"ADDRESS", "7", "CRC16"}, {setup.instruction, setup.display, setup.line1})
            ' Test writes "Test / Console 3" on the keypad.
            Assert.Equal("Test / Console 3", keypad.Lcd())
            ' Button2's click is expected to send console 3 its category with queue number 0.
            Program.Click(Program.Form.Button2)
            Assert.Equal("Category 1 / Queue Nr: 0", keypad.Lcd())
        End Using
    End Sub
End Class
