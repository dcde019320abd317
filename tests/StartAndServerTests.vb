Imports System.Diagnostics
Imports System.IO

''' <summary>
''' Joining the "Program" collection makes xUnit hand this class the same RunningProgram as the
''' other classes in that collection, and none of those tests run in parallel with each other.
''' </summary>
<Collection("Program")>
Public Class StartAndServerTests
    Private ReadOnly Program As RunningProgram

    Public Sub New(program As RunningProgram)
        Me.Program = program
        ' xUnit builds a new instance for each test, so every test starts from the state that
        ' Reset puts back.
        program.Reset()
    End Sub

    <Fact>
    Public Sub TheProgramComesUpWithTheTreeAndTheGeneratedControls()
        ' Controls belong to the program's UI thread, so every check runs inside one Ui call on
        ' that thread.
        Program.Ui(Sub()
                       Dim categories As TreeNodeCollection = Program.Form.TreeView1.Nodes(0).Nodes
                       ' The root node has eight category nodes; the last one's first child and
                       ' grandchild both read "0000".
                       Assert.Equal(8, categories.Count)
                       Assert.Equal("0000", categories(7).Nodes(0).Text)
                       Assert.Equal("0000", categories(7).Nodes(0).Nodes(0).Text)
                       Assert.Equal(7, Program.Form.MainTab.TabPages.Count)
                       Assert.Equal(20, Program.Form.GroupConsoles.Controls.OfType(Of ComboBox).Count)
                       Assert.Equal(20, Program.Form.GroupBoxDisplays.Controls.OfType(Of CheckBox).Count)
                       Assert.Equal(20, Program.Form.GroupClients.Controls.OfType(Of CheckBox).Count)
                       ' Every client and console combo is checked the same way: each must hold
                       ' eight items.
                       Assert.All(ComboClient.Concat(ComboConsole), Sub(combo) Assert.Equal(8, combo.Items.Count))
                   End Sub)
    End Sub

    <Fact>
    Public Sub AClientNamesItselfIsListedReceivesItsRecordsAndIsRemovedWhenItDrops()
        ' Because this constructor takes the program, it returns only after "CONSOLE.04" appears
        ' in lbClients.
        Dim keypad As New Device(Program, "CONSOLE.04")
        Assert.True(Program.Ui(Function() ActiveKeypad(4)))
        Assert.Equal("Keypads: 1", Program.Ui(Function() Program.Form.ToolStripKeypads.Text))
        ' Send_Message_Console returns True while keypad 4 is connected, and Lcd joins the two
        ' lines it sends as "one / two".
        Assert.True(Program.Ui(Function() Program.Form.Send_Message_Console(4, "one", "two")))
        Assert.Equal("one / two", keypad.Lcd())
        ' Dispose waits until the name has left lbClients, so the checks below see the keypad
        ' removed.
        keypad.Dispose()
        Assert.False(Program.Ui(Function() ActiveKeypad(4)))
        Assert.False(Program.Ui(Function() Program.Form.Send_Message_Console(4, "one", "two")))
    End Sub

    <Fact>
    Public Sub MessagesAreJoinedAcrossChunksAndSplitAtEachBar()
        Program.Ui(Sub() checkReader(3).CheckState = CheckState.Checked)
        Using keypad As New Device(Program, "CONSOLE.04")
            Dim refresh As String = FrmMain.ToXml(New ModOldClasses.Console With {.id = 4, .instruction = "REFRESH"})
            ' The first 40 characters go out with no bar, and the pause lets the server read them
            ' on their own as an unfinished record.
            keypad.Send(refresh.Substring(0, 40), "")
            Thread.Sleep(300)
            ' This write finishes the first record and carries a whole second one, so two REFRESH
            ' answers must come back.
            keypad.Send(refresh.Substring(40) & "|" & refresh)
            Assert.Equal("Category 1 / Queue Nr: 0", keypad.Lcd())
            Assert.Equal("Category 1 / Queue Nr: 0", keypad.Lcd())
        End Using
        ' A Greek letter whose two bytes come in two reads reaches the handler whole.
        Dim server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        server.Start()
        Using peer As New Net.Sockets.TcpClient("127.0.0.1", CType(server.LocalEndpoint, Net.IPEndPoint).Port)
            Dim received As String = ""
            ' ConnectedClient is given the accepted socket directly, without the program's server,
            ' and its callback gathers every message it passes on.
            Dim client As New ConnectedClient(server.AcceptTcpClient(), Program.Form, Sub(sender, message) received &= message)
            Dim greek() As Byte = Text.Encoding.UTF8.GetBytes("Κατηγορία|")
            ' "Κ" takes two bytes in UTF-8; writing only the first byte splits that letter across
            ' two reads.
            peer.GetStream.Write(greek, 0, 1)
            Thread.Sleep(300)
            peer.GetStream.Write(greek, 1, greek.Length - 1)
            ' The callback runs on another thread, so the test polls until the closing bar has
            ' arrived.
            RunningProgram.WaitUntil(Function() received.EndsWith("|"))
            ' An exact match shows the letters were decoded whole and the bar was kept in the
            ' message.
            Assert.Equal("Κατηγορία|", received)
        End Using
        server.Stop()
    End Sub

    <Fact>
    Public Sub AGeneratedControlsSavedStateSurvivesARestart()
        Program.Ui(Sub()
                       checkReader(4).CheckState = CheckState.Checked
                       ComboConsole(4).SelectedIndex = 7
                       Program.Form.CheckDatabase.Checked = True
                   End Sub)
        Using keypad As New Device(Program, "CONSOLE.05")
            ' ComboConsole(4) belongs to CONSOLE.05, and its index 7 gives "Category 8", so NEXT
            ' issues number 0001 there.
            keypad.Key("NEXT")
            Assert.Equal("Category 8 / Number: 0001", keypad.Lcd())
        End Using
        ' Flushing the key makes Mono write the settings under HOME/.mono/registry, and the next
        ' line waits until CheckReader4 shows up in a values.xml file.
        Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\Queue_Terminal\StartUp").Flush()
        Dim saved As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".mono", "registry")
        RunningProgram.WaitUntil(Function() Directory.GetFiles(saved, "values.xml", SearchOption.AllDirectories).Any(Function(file) IO.File.ReadAllText(file).Contains("""CheckReader4""")))
        ' A second start in the same folder (the calls recorded), with its own HOME holding the
        ' settings that the first one saved (its server on, on the default port 8000).
        Dim home As String = Path.Combine(Program.Folder, "restart")
        For Each file As String In Directory.GetFiles(saved, "*", SearchOption.AllDirectories)
            ' Each file keeps its path relative to the registry folder inside the new HOME.
            Dim copy As String = Path.Combine(home, ".mono", "registry", file.Substring(saved.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(copy))
            IO.File.Copy(file, copy, True)
        Next
        ' UseShellExecute must be False so that HOME can be set for the child process.
        Dim start As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "QueueTerminal.exe")) With {.UseShellExecute = False, .WorkingDirectory = Program.Folder}
        start.EnvironmentVariables("HOME") = home
        Using restarted As Process = Process.Start(start)
            Try
                Dim keypad As Device = Nothing
                RunningProgram.WaitUntil(Function()
                                             Try
                                                 ' Connection attempts are refused until the
                                                 ' restarted server is listening; the port-only
                                                 ' constructor skips the lbClients wait of this
                                                 ' process.
                                                 keypad = New Device(8000, "CONSOLE.05")
                                             Catch ex As Net.Sockets.SocketException
                                             End Try
                                             Return keypad IsNot Nothing
                                         End Function, 60)
                keypad.Key("REFRESH")
                ' Getting "Category 8" back after REFRESH shows the console combo's choice
                ' survived the restart.
                Assert.Equal("Category 8 / Queue Nr: 0", keypad.Lcd(30))
                keypad.Dispose()
            Finally
                ' Kill sits in Finally so the second program is stopped even when an assertion
                ' fails.
                restarted.Kill()
            End Try
        End Using
    End Sub
End Class
