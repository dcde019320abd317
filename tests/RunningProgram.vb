Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' The program, started once for all tests as a user starts it (the VB application framework,
''' FrmMain as main form) on a UI thread of its own, in an empty folder, with no saved settings
''' (test.runsettings gives the test host its own HOME) and its TCP server on a free port.
''' </summary>
Public Class RunningProgram
    Implements IDisposable

    Public ReadOnly Form As FrmMain
    Public ReadOnly Port As Integer = FreePort()
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "queue-terminal-tests", "run")

    Public Sub New()
        For Each fresh As String In {Folder, Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".mono")}
            If Directory.Exists(fresh) Then Directory.Delete(fresh, True)
        Next
        Directory.CreateDirectory(Folder)
        Directory.SetCurrentDirectory(Folder)
        Dim uiThread As New Thread(Sub() Call New Global.Queue_Terminal.My.MyApplication().Run({})) With {.IsBackground = True}
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        WaitUntil(Function() Application.OpenForms.OfType(Of FrmMain).Any)
        Form = Application.OpenForms.OfType(Of FrmMain).First
        ' The language is the last thing that the load sets.
        WaitUntil(Function() Form.IsHandleCreated AndAlso Ui(Function() Form.MainLanguage IsNot Nothing))
        Ui(Sub()
               Form.TextBox1.Text = Port.ToString
               Form.CheckServer.Checked = True
           End Sub)
    End Sub

    Public Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Public Sub Ui(work As Action)
        Form.Invoke(work)
    End Sub

    Public Function Ui(Of T)(work As Func(Of T)) As T
        Return CType(Form.Invoke(work), T)
    End Function

    ''' <summary>
    ''' Clicks a button as a user does: its tab first, since a hidden button takes no click.
    ''' </summary>
    Public Sub Click(button As Button)
        Ui(Sub()
               Dim page As Control = button
               Do Until page Is Nothing OrElse TypeOf page Is TabPage
                   page = page.Parent
               Loop
               If page IsNot Nothing Then Form.MainTab.SelectedTab = page
               button.PerformClick()
           End Sub)
    End Sub

    Public Shared Sub WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Throw New TimeoutException("condition not met in " & seconds & " s")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Puts back what the tests change: numbers, memories, checkboxes, modes and the log.
    ''' </summary>
    Public Sub Reset()
        Click(Form.BtnClearTree)
        Ui(Sub()
               For Each category As TreeNode In Form.TreeView1.Nodes(0).Nodes
                   category.Nodes(0).Nodes(0).Checked = False
               Next
               For Each box As CheckBox In checkReader.Concat(checkDisplay).Concat({Form.CheckPrinter1, Form.ChkMainDisp1, Form.ChkMainDisp2,
                       Form.ScanDisplaysChek, Form.CheckDispLetter, Form.CheckDatabase, Form.CheckScreen1, Form.CheckFTP_Enable})
                   box.CheckState = CheckState.Unchecked
                   box.ForeColor = SystemColors.ControlText
               Next
               For Each memory As Array In {RecallMemory, CenterDisplayMemory1, CenterDisplayMemory2, DisplayRedirect}
                   Array.Clear(memory, 0, memory.Length)
               Next
               ComboConsole.ForEach(Sub(combo) combo.SelectedIndex = 0)
               Form.QueueModeCombo.SelectedIndex = 0
               Form.ListBox1.Items.Clear()
           End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui(Sub() Form.Close())
    End Sub

End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of RunningProgram)
End Class

''' <summary>
''' A device on the program's server, as DESIGN.md names them: it logs in under its name, keeps
''' each "|"-ended record it receives (one character a byte) and sends records.
''' </summary>
Public Class Device
    Implements IDisposable

    Private ReadOnly Link As TcpClient
    Private ReadOnly Name As String
    Private ReadOnly Program As RunningProgram
    Private ReadOnly Received As New BlockingCollection(Of String)

    Public Sub New(program As RunningProgram, name As String)
        Me.New(program.Port, name)
        Me.Program = program
        RunningProgram.WaitUntil(Function() Listed())
    End Sub

    Public Sub New(port As Integer, name As String)
        Me.Name = name
        Link = New TcpClient("127.0.0.1", port)
        Dim reader As New Thread(AddressOf Read) With {.IsBackground = True}
        reader.Start()
        Send(name)
    End Sub

    Private Sub Read()
        Dim buffer(4095) As Byte, pending As String = ""
        Try
            Do
                Dim count As Integer = Link.GetStream.Read(buffer, 0, buffer.Length)
                If count = 0 Then Exit Do
                pending &= Encoding.GetEncoding("iso-8859-1").GetString(buffer, 0, count)
                Do While pending.Contains("|")
                    Received.Add(pending.Substring(0, pending.IndexOf("|")).Trim)
                    pending = pending.Substring(pending.IndexOf("|") + 1)
                Loop
            Loop
        Catch ex As IOException
        End Try
    End Sub

    Public Sub Send(message As String, Optional ending As String = "|")
        Dim data() As Byte = Encoding.UTF8.GetBytes(message & ending)
        Link.GetStream.Write(data, 0, data.Length)
    End Sub

    ''' <summary>
    ''' Presses a keypad key: the Console record of this CONSOLE.nn.
    ''' </summary>
    Public Sub Key(instruction As String, Optional queue As String = Nothing)
        Send(FrmMain.ToXml(New ModOldClasses.Console With {.id = CInt(Name.Substring(Name.IndexOf(".") + 1)), .instruction = instruction, .queue = queue}))
    End Sub

    Public Function Receive(Optional seconds As Integer = 10) As String
        Dim record As String = Nothing
        If Not Received.TryTake(record, seconds * 1000) Then Throw New TimeoutException(Name & " received nothing")
        Return record
    End Function

    Public Function Receive(Of T)(Optional seconds As Integer = 10) As T
        Return FrmMain.FromXml(Of T)(Receive(seconds))
    End Function

    ''' <summary>
    ''' The two lines of the next LCD text on a keypad, trimmed.
    ''' </summary>
    Public Function Lcd(Optional seconds As Integer = 10) As String
        Dim shown As ModOldClasses.Display = Receive(Of ModOldClasses.Display)(seconds)
        Return shown.line1.Trim & " / " & shown.line2.Trim
    End Function

    Public Function NothingWithin(seconds As Integer) As Boolean
        Dim record As String = Nothing
        Return Not Received.TryTake(record, seconds * 1000)
    End Function

    Public Function Listed() As Boolean
        Return Program.Ui(Function() Program.Form.lbClients.Items.Contains(Name))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Link.Close()
        If Program IsNot Nothing Then RunningProgram.WaitUntil(Function() Not Listed())
    End Sub

End Class
