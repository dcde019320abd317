Imports System.Diagnostics
Imports System.IO
Imports System.Xml.Linq

''' <summary>
''' The Queue tab: clearing, FTP publishing and the TFT screens.
''' </summary>
<Collection("Program")>
Public Class QueueTabTests
    Private ReadOnly Program As RunningProgram

    Public Sub New(program As RunningProgram)
        Me.Program = program
        program.Reset()
    End Sub

    ''' <summary>
    ''' category is the tree index, one less than the category number, so 1 means Category 2. Sets
    ''' the called number and the issued number under it.
    ''' </summary>
    Private Sub SetNumbers(category As Integer, called As String, issued As String)
        Program.Ui(Sub()
                       Program.Form.TreeView1.Nodes(0).Nodes(category).Nodes(0).Text = called
                       Program.Form.TreeView1.Nodes(0).Nodes(category).Nodes(0).Nodes(0).Text = issued
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClearTreeZeroesTheNumbersAndClearAllTheMemoriesAndDisplaysToo()
        ' Category 1 is set to 0005 called and 0009 issued, and the memories are filled before
        ' Clear Tree.
        SetNumbers(0, "0005", "0009")
        Program.Ui(Sub()
                       RecallMemory(3) = "5"
                       CenterDisplayMemory1(0) = "0005"
                       AverageSamplesQueue1.Enqueue(5)
                       Program.Click(Program.Form.BtnClearTree)
                   End Sub)
        ' Clear Tree zeroes both numbers but keeps console 3's recall memory.
        Assert.Equal({"0000", "0000", "5"}, Program.Ui(Function() {Program.Form.TreeView1.Nodes(0).Nodes(0).Nodes(0).Text, Program.Form.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Text, RecallMemory(3)}))
        SetNumbers(0, "0005", "0009")
        Program.Ui(Sub() checkDisplay(2).CheckState = CheckState.Checked)
        Using led3 As New Device(Program, "LED.03")
            ' Clear All also sends 0000 to LED.03 and empties the recall memory, the center
            ' display memory and the average samples.
            Program.Click(Program.Form.ButClearAll)
            Assert.Equal("0000", led3.Receive(Of ModOldClasses.Display).display)
        End Using
        Assert.Equal({"0000", "0000", Nothing, Nothing, "0"}, Program.Ui(Function() {Program.Form.TreeView1.Nodes(0).Nodes(0).Nodes(0).Text, Program.Form.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Text,
                                                                                 RecallMemory(3), CenterDisplayMemory1(0), AverageSamplesQueue1.Count.ToString}))
    End Sub

    <Fact>
    Public Sub PublishingUploadsEachCategorysNumbersToTheFtpServer()
        Dim served As String = Path.Combine(Program.Folder, "ftp")
        Directory.CreateDirectory(served)
        Dim port As Integer = RunningProgram.FreePort()
        ' pyftpdlib serves the folder on localhost with write access (-w) so that the upload can
        ' land there.
        Using ftp As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & port & " -w -d " & served) With {.UseShellExecute = False})
            Try
                SetNumbers(1, "0004", "0006")
                Program.Ui(Sub()
                               Program.Form.TextFTPClientAddress.Text = "127.0.0.1:" & port
                               Program.Form.TextFTPFile.Text = "queue.xml"
                               Program.Form.TextFTPClientTitle.Text = "Branch 1"
                               ' CheckFTP starts cleared; the loop below treats its becoming
                               ' checked as a finished upload.
                               Program.Form.CheckFTP.Checked = False
                           End Sub)
                ' Clicks again every half second, because the FTP server may not be listening yet
                ' at first.
                RunningProgram.WaitUntil(Function()
                                             Program.Click(Program.Form.ButtonDoFTP)
                                             Thread.Sleep(500)
                                             Return Program.Ui(Function() Program.Form.CheckFTP.Checked)
                                         End Function)
                Dim categories = XDocument.Load(Path.Combine(served, "queue.xml")).Root.Elements("Category").ToList
                ' One Category element per category, eight in all.
                Assert.Equal(8, categories.Count)
                ' Category 2 has 0004 called, 6 - 4 = 2 people waiting, and the title as
                ' ClientInfo.
                Assert.Equal({"Category 2", "0004", "2", "Branch 1"}, {"CategoryName", "Queue", "PeopleWaiting", "ClientInfo"}.Select(Function(field) categories(1).Element(field).Value))
            Finally
                ' Killing the server in Finally stops it even when an assert fails.
                ftp.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AScreenReceivesItsRowsAfterAQueueChange()
        Program.Ui(Sub()
                       checkReader(2).CheckState = CheckState.Checked
                       ' Screen 1 is switched on along with console 3.
                       Program.Form.CheckScreen1.Checked = True
                   End Sub)
        Using keypad As New Device(Program, "CONSOLE.03"), screen As New Device(Program, "SCREEN.01")
            ' A queue change sends the screen a header, then eight rows, one per category.
            keypad.Key("QUEUE", "12")
            Assert.Equal("Welcome", screen.Receive(Of clsPOSinfo.ScreenHeader).Title)
            Dim rows = Enumerable.Range(1, 8).Select(Function(row) screen.Receive(Of clsPOSinfo.ScreenRow)()).ToList
            ' Category 1's row shows the new 12; Category 8, which was never touched, shows 0.
            Assert.Equal({12, 0}, {rows(0).Queue, rows(7).Queue})
            Assert.Equal("Category 8", rows(7).Category)
        End Using
    End Sub
End Class
