' Runs a queue-ticket terminal: a TCP server that consoles, LED displays, TFT screens and a ticket
' printer log in to, exchanging "|"-ended XML records with them, while TreeView1 holds the queue
' state, where each category node carries its last called number and, below that, its last issued
' ticket. Accepted sockets become ConnectedClient objects whose chunks are marshalled through
' OnUiThread to ClientData; there the first message names the device and registers it, and later
' ones go to ClientMessage, which deserializes keypad and printer records. Outgoing records go
' through SendToDevice, which finds a device by the name it logged in with. Settings persist
' through GetSetting and SaveSetting under "Queue_Terminal", and FrmMain_Load restores them before
' it wires the save handlers. The form also keeps a link to an old server, uploads category status
' by FTP, prints the database grid in pages and switches the UI language.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports System.Globalization
Imports System.Xml.Serialization

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index into pages of the next page PrintPage draws; BeginPrint resets it to 0.
    ''' </summary>
    Private currentPage As Integer
    Private MyDB As dbManagement
    Private hw As clsComputerInfo

    ''' <summary>
    ''' Page number (0-based, row runs outer and column runs inner) mapped to the block of grid
    ''' cells that page draws; BeginPrint rebuilds it for each print or preview.
    ''' </summary>
    Dim pages As Dictionary(Of Integer, pageDetails)
    Private maxPagesWide As Integer
    Private maxPagesTall As Integer
    ''' <summary>
    ''' Every address of this host; Load shows only the first IPv4 one.
    ''' </summary>
    Private addr As IPAddress()
    Public MASTER_HEADER As String
    ''' <summary>
    ''' Most bytes one read from the old server takes; readBuffer gets one element more because a VB
    ''' array bound is its upper index.
    ''' </summary>
    Private Const BYTES_TO_READ As Integer = 10000
    ''' <summary>
    ''' Replaced by each ReadOldServer call, which runs on its own thread.
    ''' </summary>
    Dim readBuffer As Byte()

    Dim listener As TcpListener
    Dim listenThread As Thread
    ''' <summary>
    ''' Only devices that have sent their name; ClientData adds and removeClient removes, both on
    ''' the UI thread.
    ''' </summary>
    Public clients As List(Of ConnectedClient)

    Dim strHostName As String 'the pc name fild
    Dim strHostIP As String 'The local ip

    ''' <summary>
    ''' Set before the listen thread starts and cleared by StopServer; DoListen loops while it is
    ''' True.
    ''' </summary>
    Dim ServerListening As Boolean

    Public Timeout As Boolean
    Public PrinterScan As Boolean
    Public PrinterData As String

    Public MainLanguage As String 'The main language selected
    Public CheckDisplayPointed As Integer 'To update display status

    Public FirstDisplaysUpdate As Boolean 'The first time to reset display

    Public TreeviewFolder As String 'the treeview selected folder
    Public Treeview1Path As String
    Public Const ScanDisplaysDivide_val As Integer = 4
    Public ScanDisplaysDivide As Integer
    Public SwitchDisplays As Boolean

    Private components As System.ComponentModel.IContainer
    Friend WithEvents CheckScreen1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RegLabel As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Expire_lbl As System.Windows.Forms.Label
    Friend WithEvents Timer_Exp As System.Windows.Forms.Timer
    Friend WithEvents HexDebug As System.Windows.Forms.CheckBox
    Friend WithEvents CheckFTP As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtFileSound As System.Windows.Forms.Button
    Friend WithEvents LabelSoundFile As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonLogin As System.Windows.Forms.Button
    Friend WithEvents QueueModeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrinterDebugLabel As System.Windows.Forms.Label
    Friend WithEvents ComboLanguagePrint As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPrintLogo As System.Windows.Forms.TextBox
    Friend WithEvents CheckDispByCategory As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' What each client has sent since its last "|".
    ''' </summary>
    Private pending As New Dictionary(Of ConnectedClient, String)

    ''' <summary>
    ''' The controls saved in section StartUp under their own name as they change, and restored at
    ''' load.
    ''' </summary>
    Private Function SavedControls() As Control()
        Return {CheckServer, CheckCRC16, CheckMain, CheckScanEnable, TextBox_Addr, TextNewAddr, ScanDisplaysChek, AutoClose,
            CheckDispLetter, ChkMainDisp1, ChkMainDisp2, ChkNumericDisp1, ChkNumericDisp2, CombMainCharacters1,
            CombMainCharacters2, ComboMainLines1, ComboMainLines2, CheckPrinter1, TextBoxAverageWait, TextBoxCatLetters,
            TextBoxInitAverage, TextBoxTicketMessage, TextBoxTicketTitle, TextBoxWaiting, LabelSoundFile, PcSound,
            CheckFTP_Enable, TextFTPClientAddress, TextFTPClientTitle, TextFTPFile, TextFTPPass, CheckScreen1, CheckScreen2,
            CheckDatabase}
    End Function

    ''' <summary>
    ''' What a ticket prints: saved by ButSettings, restored at load.
    ''' </summary>
    Private Function PrintChoices() As CheckBox()
        Return {CheckPrintTitle, CheckPrintCompany, CheckPrintCategory, CheckPrintLetter, CheckPrintWaiting,
            CheckPrintAverage, CheckPrintTime, CheckSubMessage}
    End Function

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        clients = New List(Of ConnectedClient)
        MyDB = New dbManagement
        ' The root holds eight category nodes; every other method reaches a category as
        ' TreeView1.Nodes(0).Nodes(index) and its counters as .Nodes(0) and .Nodes(0).Nodes(0), so
        ' this three-level shape must stay.
        Dim root As TreeNode = TreeView1.Nodes.Add("Categories")
        ' Categories 1 to 8 become indexes 0 to 7, keyed and named "Category n"; Ticket,
        ' SaveCallDB and the screens use that Name as the category name.
        For category As Integer = 1 To 8
            ' The category, its last called number and, below that, its last issued ticket.
            root.Nodes.Add("Category " & category, "Category " & category).Nodes.Add("0000").Nodes.Add("0000")
        Next
        ' Builds the control arrays that the handlers below find a sender in with IndexOf.
        CreateArrayTools()

        ' A check box stores "True" or "False" (read back with CBool), a combo box its selected
        ' index, any other control its Text; a control with nothing stored keeps its designer
        ' value.
        For Each saved As Control In SavedControls().Concat(PrintChoices())
            Dim value As String = GetSetting("Queue_Terminal", "StartUp", saved.Name, "")
            If value = "" Then Continue For
            If TypeOf saved Is CheckBox Then
                CType(saved, CheckBox).Checked = CBool(value)
            ElseIf TypeOf saved Is ComboBox Then
                CType(saved, ComboBox).SelectedIndex = CInt(value)
            Else
                saved.Text = value
            End If
        Next
        ' The save handlers are attached only after the restore, so restoring writes nothing back;
        ' the print choices get none and are saved only by ButSettings.
        For Each saved As Control In SavedControls()
            If TypeOf saved Is CheckBox Then
                AddHandler CType(saved, CheckBox).CheckedChanged, AddressOf SaveControl
            ElseIf TypeOf saved Is ComboBox Then
                AddHandler CType(saved, ComboBox).SelectedIndexChanged, AddressOf SaveControl
            Else
                AddHandler saved.TextChanged, AddressOf SaveControl
            End If
        Next

        strHostName = Dns.GetHostName()
        addr = Dns.GetHostAddresses(strHostName)
        ' The null-conditional gives Nothing when the host has no IPv4 address, and the label then
        ' shows just the name.
        strHostIP = addr.FirstOrDefault(Function(address) address.AddressFamily = AddressFamily.InterNetwork)?.ToString
        LblHost.Text = strHostName & "  " & strHostIP
        ' MainLanguage is still Nothing here, so this first call translates from the captions of
        ' the current UI culture; with nothing saved the module's language is used.
        SetLanguage(GetSetting("Queue_Terminal", "StartUp", "MainLanguage", Module1.Mainlanguage))
    End Sub

    ''' <summary>
    ''' Late-bound on sender; the value is chosen by control type and stored under the control's
    ''' Name, the key Load reads, so a checked CheckServer stores "True" under "CheckServer".
    ''' </summary>
    Private Sub SaveControl(sender As Object, e As EventArgs)
        Dim value As Object = sender.Text
        If TypeOf sender Is CheckBox Then value = sender.Checked
        If TypeOf sender Is ComboBox Then value = sender.SelectedIndex
        SaveSetting("Queue_Terminal", "StartUp", sender.Name, value)
    End Sub

    ''' <summary>
    ''' Selecting the new last item keeps the newest line in view; it touches the list box, so it is
    ''' called only from the UI thread.
    ''' </summary>
    Private Sub Log(Line As String)
        ListBox1.Items.Add(Format(Now, "HH:mm:ss ") & Line)
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Runs work on this window's thread, where the modules' FrmMain is this form. Once the window
    ''' is gone there is nothing left to update.
    ''' </summary>
    Private Sub OnUiThread(work As MethodInvoker)
        ' BeginInvoke queues the work without waiting, so socket threads never block on the
        ' window; it throws InvalidOperationException when the window handle does not exist, which
        ' is swallowed.
        Try
            BeginInvoke(work)
        Catch ex As InvalidOperationException
        End Try
    End Sub

    '---------the controls that Module1.CreateArrayTools makes
    Public Sub CheckReader_Checked(sender As Object, e As EventArgs)
        ' The key ends in the 0-based position in checkReader, so the first box saves as
        ' "CheckReader0".
        SaveSetting("Queue_Terminal", "StartUp", "CheckReader" & checkReader.IndexOf(sender), sender.Checked)
    End Sub

    Public Sub CheckDisplay_Checked(sender As Object, e As EventArgs)
        SaveSetting("Queue_Terminal", "StartUp", "checkDisplay" & checkDisplay.IndexOf(sender), sender.Checked)
    End Sub

    ''' <summary>
    ''' CheckDisplayPointed is 1-based, so 0 means no display; ContextOptionDisplay_Closed uses it
    ''' to know which display a redirect is for.
    ''' </summary>
    Public Sub CheckDisplay_MouseHover(sender As Object, e As EventArgs)
        ' The display whose menu is open stays the pointed one.
        If Not ContextOptionDisplay.Visible Then CheckDisplayPointed = checkDisplay.IndexOf(sender) + 1
    End Sub

    Public Sub CheckClient_Checked(sender As Object, e As EventArgs)
        ' Saved in section "CheckSettings", not "StartUp".
        SaveSetting("Queue_Terminal", "CheckSettings", "CheckClient" & checkClient.IndexOf(sender), sender.Checked)
    End Sub

    Public Sub CheckClient_MouseHover(sender As Object, e As EventArgs)
        ' The box's position names the client: index 0 gives "PC.01"; whether it is connected
        ' comes from FindClient.
        Dim pc As String = "PC." & Format(checkClient.IndexOf(sender) + 1, "00")
        c.Text = pc & If(FindClient(pc) Is Nothing, " not connected", " connected")
    End Sub

    Public Sub ComboClient_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Saved in section "ComboSettings" under the combo's position in ComboClient.
        SaveSetting("Queue_Terminal", "ComboSettings", "ComboClient" & ComboClient.IndexOf(sender), sender.SelectedIndex)
    End Sub

    Public Sub ComboConsole_SelectedIndexChanged(sender As Object, e As EventArgs)
        SaveSetting("Queue_Terminal", "ComboSettings", "ComboConsole" & ComboConsole.IndexOf(sender), sender.SelectedIndex)
    End Sub

    '---------the TCP server that the devices log in to
    Private Sub CheckServer_CheckedChanged(sender As Object, e As EventArgs) Handles CheckServer.CheckedChanged
        ' Checking again while already listening does nothing, so a second listener is never
        ' opened on the port.
        If Not CheckServer.Checked Then
            StopServer()
        ElseIf Not ServerListening Then
            Try
                ' The port comes from TextBox1; a non-number makes CInt throw inside the same Try,
                ' so it is logged and ServerListening stays False.
                listener = New TcpListener(IPAddress.Any, CInt(TextBox1.Text))
                listener.Start()
            Catch ex As Exception
                Log("Server: " & ex.Message)
                Exit Sub
            End Try
            ServerListening = True
            ' The thread gets this local copy, so it keeps the listener it was started with even
            ' if the field is replaced by a later start.
            Dim server As TcpListener = listener
            ' A background thread does not keep the process alive once the window closes.
            listenThread = New Thread(Sub() DoListen(server)) With {.IsBackground = True}
            listenThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Stopping the listener makes the blocking AcceptTcpClient in DoListen throw, which ends its
    ''' loop.
    ''' </summary>
    Private Sub StopServer()
        If ServerListening Then
            ServerListening = False
            listener.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Blocks on each accept; the new device is not put in clients here but only once its name
    ''' arrives in ClientData.
    ''' </summary>
    Private Sub DoListen(server As TcpListener)
        Do While ServerListening
            Dim incoming As TcpClient
            Try
                incoming = server.AcceptTcpClient()
            Catch ex As Exception
                Exit Do
            End Try
            ' The callback wraps ClientData in OnUiThread, so pending, clients and the controls
            ' change only on the UI thread.
            Dim device As New ConnectedClient(incoming, Me, Sub(sender, message) OnUiThread(Sub() ClientData(sender, message)))
        Loop
    End Sub

    ''' <summary>
    ''' Joins a client's chunks into messages. Its first message is its name, and with it the
    ''' client joins clients.
    ''' </summary>
    Private Sub ClientData(sender As ConnectedClient, message As String)
        ' Prepends what was left over: pending "CONS" and chunk "OLE.01|<Console>…|<Con" split
        ' into "CONSOLE.01", "<Console>…" and "<Con"; the first two are handled and "<Con" waits.
        ' A chunk ending in "|" leaves "" pending.
        Dim messages() As String = (If(pending.ContainsKey(sender), pending(sender), "") & message).Split("|"c)
        pending(sender) = messages.Last
        For Each complete As String In messages.Take(messages.Length - 1)
            ' A client without a Username is still logging in, so its first complete message,
            ' trimmed, becomes its name.
            If sender.Username Is Nothing Then
                sender.Username = complete.Trim
                clients.Add(sender)
                lbClients.Items.Add(sender.Username)
                ShowDevice(sender.Username, sender)
            Else
                ClientMessage(sender, complete.Trim)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Can be called from any thread; the work runs on the UI thread. Remove returns False for a
    ''' client that never sent its name, so only registered devices update the list and device
    ''' state.
    ''' </summary>
    Public Sub removeClient(ByVal client As ConnectedClient)
        OnUiThread(Sub()
                       pending.Remove(client)
                       If clients.Remove(client) AndAlso client.Username IsNot Nothing Then
                           lbClients.Items.Remove(client.Username)
                           ShowDevice(client.Username, Nothing)
                       End If
                   End Sub)
    End Sub

    ''' <summary>
    ''' Marks the named device as connected through device, or gone when device is Nothing.
    ''' </summary>
    Private Sub ShowDevice(name As String, device As ConnectedClient)
        ' The number after the first dot: "LED.07" gives 7; Val reads leading digits only, and a
        ' name with no dot is read whole, giving 0 unless it starts with digits.
        Dim nr As Integer = CInt(Val(name.Substring(name.IndexOf(".") + 1)))
        If name.StartsWith("CONSOLE.") Then ActiveKeypad(nr) = device IsNot Nothing
        If name.StartsWith("LED.") Then ActiveDisplay(nr) = device IsNot Nothing
        If name = "SCREEN.01" Then ConScreen = device
        If name = "PRINTER.01" Then ConPrinter1 = device
        ' The status texts count the True entries, so they always agree with the arrays after each
        ' change.
        ToolStripDisplays.Text = "Displays: " & ActiveDisplay.Count(Function(active) active)
        ToolStripKeypads.Text = "Keypads: " & ActiveKeypad.Count(Function(active) active)
        ToolStripPrinters.Text = "Printers: " & If(ConPrinter1 Is Nothing, 0, 1)
    End Sub

    Private Function FindClient(name As String) As ConnectedClient
        ' Find returns the first match or Nothing, so with two clients of one name the earlier one
        ' wins.
        Return clients.Find(Function(connected) connected.Username = name)
    End Function

    ''' <summary>
    ''' Only a console's &lt;Console&gt; records and the printer's &lt;PosTicket&gt; records act;
    ''' anything else is ignored, and bad XML or numbers are logged under the device name.
    ''' </summary>
    Private Sub ClientMessage(sender As ConnectedClient, message As String)
        Try
            If sender.Username.StartsWith("CONSOLE.") AndAlso message.StartsWith("<Console>") Then
                KeypadInstruction(FromXml(Of ModOldClasses.Console)(message))
            ElseIf sender Is ConPrinter1 AndAlso message.StartsWith("<PosTicket>") Then
                ' CategoryNr in the record is 1-based and IssueTicket takes a 0-based index: "3"
                ' issues in the tree's third category.
                IssueTicket(CInt(FromXml(Of clsPOSinfo.PosTicket)(message).CategoryNr) - 1)
            End If
        Catch ex As Exception
            Log(sender.Username & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A keypad's key, acted on while its console is checked: by this program's own queue, or in
    ''' the old-server mode by the old server.
    ''' </summary>
    Private Sub KeypadInstruction(keypad As ModOldClasses.Console)
        ' Keypad ids are 1-based while checkReader is 0-based; an unchecked console's keys are
        ' dropped.
        Dim id As Integer = keypad.id
        If Not checkReader(id - 1).Checked Then Exit Sub
        ' Index 1 is the old-server mode, which passes the key and whether the keypad is active to
        ' ConsoleInstruction instead of the local queue.
        If QueueModeCombo.SelectedIndex = 1 Then
            ConsoleInstruction(id, keypad.instruction, ActiveKeypad(id))
            Exit Sub
        End If
        ' Instructions other than these five are ignored.
        Select Case keypad.instruction
            Case "NEXT"
                CallNextFromConsole(id)
            Case "RECALL"
                RecallFromConsole(id)
            Case "BACK"
                QueueBackFromConsole(id)
            Case "QUEUE"
                ChangeQueueFromConsole(id, keypad.queue)
            Case "REFRESH"
                RefreshFromConsole(id)
        End Select
    End Sub

    ''' <summary>
    ''' A record as the devices and the old server exchange it (the device stand-ins use it too).
    ''' </summary>
    Public Shared Function ToXml(record As Object) As String
        ' An empty prefix mapped to an empty namespace keeps the serializer from adding its
        ' xmlns:xsi and xmlns:xsd attributes to the root.
        Dim empty As New XmlSerializerNamespaces
        empty.Add("", "")
        Dim theWriter As New StringWriter
        ' The serializer is made for the runtime type, so a List(Of T) such as FtpCategories
        ' passes becomes an ArrayOf… root element.
        Dim thetransform As New XmlSerializer(record.GetType)
        thetransform.Serialize(theWriter, record, empty)
        Dim xml As String = theWriter.ToString()
        ' The record without the XML declaration, as ConsoleInstruction sends it.
        Return xml.Substring(xml.IndexOf("?>") + 2).Trim
    End Function

    Public Shared Function FromXml(Of T)(xml As String) As T
        ' Deserialize throws InvalidOperationException when the XML does not fit T; ClientMessage
        ' catches and logs it.
        Return CType(New XmlSerializer(GetType(T)).Deserialize(New StringReader(xml)), T)
    End Function

    ''' <summary>
    ''' Sends a record to the client logged in as name: False when it is not connected.
    ''' </summary>
    Private Function SendToDevice(name As String, record As Object, Optional encoding As Encoding = Nothing) As Boolean
        ' The "|" ends the record, the same framing ClientData splits incoming messages on.
        Dim device As ConnectedClient = FindClient(name)
        If device Is Nothing Then Return False
        device.SendMessage(ToXml(record) & "|", encoding)
        Return True
    End Function

    ''' <summary>
    ''' Centres a text in the 16 characters of a console LCD line; a longer text is cut.
    ''' </summary>
    Public Function Center_Ascii_LCD(Line As String) As String
        ' "Test" (4 characters) is padded left to 4 + 6 = 10, then right to 16: six spaces, the
        ' text, six spaces; with an odd gap the extra space goes right.
        If Line.Length >= 16 Then Return Line.Substring(0, 16)
        Return Line.PadLeft(Line.Length + (16 - Line.Length) \ 2).PadRight(16)
    End Function

    Public Function Send_Message_Console(ID As Integer, Line1 As String, Line2 As String) As Boolean
        ' The login name carries the id in two digits: 3 gives "CONSOLE.03".
        Return SendToDevice("CONSOLE." & Format(ID, "00"), New ModOldClasses.Display With {.id = ID, .line1 = Line1, .line2 = Line2})
    End Function

    Public Function Send_To_main_Display(ID As Integer, Line1 As String, Line2 As String) As Boolean
        ' Line1 fills both the display field and line1.
        Return SendToDevice("LED." & Format(ID, "00"), New ModOldClasses.Display With {.id = ID, .display = Line1, .line1 = Line1, .line2 = Line2})
    End Function

    ''' <summary>
    ''' Makes the display flash each line whose flag is True.
    ''' </summary>
    Public Function Flash_To_main_Display(ID As Integer, Line1 As Boolean, Line2 As Boolean, Line3 As Boolean, Line4 As Boolean) As Boolean
        ' Same "LED.nn" naming as Send_To_main_Display; each flag goes into the line of its
        ' number.
        Return SendToDevice("LED." & Format(ID, "00"), New ModOldClasses.Display With {.id = ID, .instruction = "FLASH", .line1 = Line1, .line2 = Line2, .line3 = Line3, .line4 = Line4})
    End Function

    Public Function SendBuzzerToDisplay(ID As Integer) As Boolean
        Return SendToDevice("LED." & Format(ID, "00"), New ModOldClasses.Display With {.id = ID, .instruction = "BUZZER"})
    End Function

    ''' <summary>
    ''' Sends the header and the categories' rows to TFT screen Screen, for category Category;
    ''' 0 stands for every screen and every category.
    ''' </summary>
    Public Sub TFT_Screen_Update(Screen As Integer, Category As Integer)
        ' Box nr - 1 enables screen nr, so CheckScreen1 gates "SCREEN.01".
        Dim boxes() As CheckBox = {CheckScreen1, CheckScreen2}
        For nr As Integer = 1 To boxes.Length
            Dim name As String = "SCREEN." & Format(nr, "00")
            ' AndAlso sends the rows only when the screen is checked, requested and the header
            ' went out, that is when the screen is connected.
            If (Screen = 0 OrElse Screen = nr) AndAlso boxes(nr - 1).Checked AndAlso
                    SendToDevice(name, New clsPOSinfo.ScreenHeader With {.Title = TextBoxTicketTitle.Text, .Subtitle = TextBoxTicketMessage.Text}) Then
                For cat As Integer = 1 To 8
                    Dim node As TreeNode = TreeView1.Nodes(0).Nodes(cat - 1)
                    If Category = 0 OrElse Category = cat Then
                        ' Queue is the category's last called number and Category its node Name;
                        ' only the requested category, or all eight for 0.
                        SendToDevice(name, New clsPOSinfo.ScreenRow With {.Queue = CInt(node.Nodes(0).Text), .Category = node.Name, .CategoryNr = cat, .time = Format(Now, "HH:mm")})
                    End If
                Next
            End If
        Next
    End Sub

    '---------the link to the old server
    Public Sub Send_TCP_Message(XMl As String)
        Try
            ' Connects on first use or after the link drops, to the saved host and port or the
            ' defaults; each new connection gets its own reader thread.
            If client Is Nothing OrElse Not client.Connected Then
                client = New TcpClient(GetSetting("Queue_Terminal", "StartUp", "OldServerIP", "127.0.0.1"),
                                       CInt(GetSetting("Queue_Terminal", "StartUp", "OldServerPort", "8001")))
                ' The reader gets this local copy, so it keeps reading the connection it was
                ' started for even after client is replaced.
                Dim link As TcpClient = client
                Dim reader As New Thread(Sub() ReadOldServer(link)) With {.IsBackground = True}
                reader.Start()
            End If
            ' UTF-8 text with the same "|" terminator the device records use.
            Dim data() As Byte = Encoding.UTF8.GetBytes(XMl & "|")
            client.GetStream.Write(data, 0, data.Length)
            ' Green after each good write; a failure here, or the reader ending, turns it red.
            LEDOldServer.BackColor = Color.LimeGreen
        Catch ex As Exception
            LEDOldServer.BackColor = Color.Red
            Log("Old server: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Hands what the old server sends, as whole "|"-ended messages, to GetXmlToConsole.
    ''' </summary>
    Private Sub ReadOldServer(link As TcpClient)
        readBuffer = New Byte(BYTES_TO_READ) {}
        Dim received As String = ""
        ' Keeps the bytes of a character that a read cut off until the next read completes it.
        Dim decoder As Decoder = Encoding.UTF8.GetDecoder()
        Try
            Do
                Dim count As Integer = link.GetStream.Read(readBuffer, 0, BYTES_TO_READ)
                If count = 0 Then Exit Do
                ' One element more than the bytes read, as a UTF-8 byte decodes to at most one
                ' character.
                Dim chars(count) As Char
                received &= New String(chars, 0, decoder.GetChars(readBuffer, 0, count, chars, 0))
                ' "<A/>|<B/>|<C" gives complete "<A/>|<B/>|" and keeps "<C"; with no "|",
                ' LastIndexOf is -1, complete is "" and everything waits.
                Dim complete As String = received.Substring(0, received.LastIndexOf("|") + 1)
                received = received.Substring(complete.Length)
                ' One call may carry several "|"-ended messages at once.
                If complete <> "" Then OnUiThread(Sub() GetXmlToConsole(complete))
            Loop
        Catch ex As Exception
        End Try
        ' End of stream or any read error ends the loop; the link is closed and the indicator set
        ' red on the UI thread.
        link.Close()
        OnUiThread(Sub() LEDOldServer.BackColor = Color.Red)
    End Sub

    Public Sub SaveCallDB(category As Integer, console As Integer, fromPC As Boolean, ticket As Integer)
        ' Nothing is recorded while CheckDatabase is unchecked.
        If Not CheckDatabase.Checked Then Exit Sub
        Dim NewCall As New structAllCalls(True)
        NewCall.CategoryNr = category
        ' category is 1-based here, unlike IssueTicket's index.
        NewCall.Category = TreeView1.Nodes(0).Nodes(category - 1).Name
        NewCall.Console = console
        ' ConsolePC repeats the console number only for a call made from a PC, and is 0 otherwise.
        NewCall.ConsolePC = If(fromPC, console, 0)
        NewCall.TicketNr = ticket
        MyDB.SaveCall(NewCall)
    End Sub

    '---------Console tab
    ''' <summary>
    ''' Sends device address Address a set-up record; the outcome goes to ListBox1.
    ''' </summary>
    Private Sub SendSetup(device As String, Address As String, record As ModOldClasses.Display)
        ' Val takes the leading digits: "12a" gives 12 and text with no digits gives 0, so
        ' "CONSOLE.00".
        record.id = CInt(Val(Address))
        Dim name As String = device & Format(record.id, "00")
        Log(name & If(SendToDevice(name, record), ": " & record.instruction & " sent", " is not connected"))
    End Sub

    Private Sub Button_Set_Reader_Click(sender As Object, e As EventArgs) Handles Button_Set_Reader.Click
        ' The CRC16 choice travels in line1 as "CRC16" or empty.
        SendSetup("CONSOLE.", TextBox_Addr.Text, New ModOldClasses.Display With {.instruction = "ADDRESS", .display = TextNewAddr.Text, .main = CheckMain.Checked, .line1 = If(CheckCRC16.Checked, "CRC16", "")})
    End Sub

    Private Sub Butt_Mprog_Click(sender As Object, e As EventArgs) Handles Butt_Mprog.Click
        SendSetup("CONSOLE.", TextBox_Addr.Text, New ModOldClasses.Display With {.instruction = "PROGRAM", .main = MainYes.Checked})
    End Sub

    Private Sub Button_Test_Click(sender As Object, e As EventArgs) Handles Button_Test.Click
        Dim id As Integer = CInt(Val(TextBox_Addr.Text))
        ' Both lines centred to the 16-character LCD; the log says whether the console was
        ' connected.
        Log("CONSOLE." & Format(id, "00") & If(Send_Message_Console(id, Center_Ascii_LCD("Test"), Center_Ascii_LCD("Console " & id)), ": test sent", " is not connected"))
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Old-server mode refreshes every console through RefreshAllConsoles; otherwise only the
        ' checked consoles are refreshed locally.
        If QueueModeCombo.SelectedIndex = 1 Then
            RefreshAllConsoles()
        Else
            For id As Integer = 1 To checkReader.Count
                If checkReader(id - 1).Checked Then RefreshFromConsole(id)
            Next
        End If
    End Sub

    '---------Displays tab
    Private Sub ContextOptionDisplay_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles ContextOptionDisplay.Closed
        Dim target As String = ToolStripComboDisplay.Text
        ' With no display pointed or no choice made, nothing is saved or changed.
        If CheckDisplayPointed = 0 OrElse target = "" Then Exit Sub
        SaveSetting("Queue_Terminal", "StartUp", "DisplayTo" & CheckDisplayPointed, target)
        ' Replace with count omitted drops every "to " regardless of case, so a choice "to 12"
        ' redirects as "12" while the caption keeps the full text.
        DisplayRedirect(CheckDisplayPointed) = Replace(target, "to ", "", 1, , vbTextCompare)
        checkDisplay(CheckDisplayPointed - 1).Text = "Display " & CheckDisplayPointed & target
        ' Cleared so the next menu opens without a choice.
        ToolStripComboDisplay.Text = ""
    End Sub

    Private Sub BtnRefrDispOnline_Click(sender As Object, e As EventArgs) Handles BtnRefrDispOnline.Click
        For d As Integer = 1 To checkDisplay.Count
            ' Green for a display whose ActiveDisplay flag is set, pink otherwise; checkDisplay
            ' index d - 1 is display d.
            checkDisplay(d - 1).BackColor = If(ActiveDisplay(d), Color.LightGreen, Color.LightPink)
        Next
        SendAllDisplayStatus()
    End Sub

    Private Sub ScanDisplaysChek_CheckedChanged(sender As Object, e As EventArgs) Handles ScanDisplaysChek.CheckedChanged
        ' Set before CancelAsync, which throws when the worker does not support cancellation.
        BackgroundWorkerScanDisplays.WorkerSupportsCancellation = True
        If Not ScanDisplaysChek.Checked Then
            BackgroundWorkerScanDisplays.CancelAsync()
        ElseIf Not BackgroundWorkerScanDisplays.IsBusy Then
            BackgroundWorkerScanDisplays.RunWorkerAsync()
        End If
    End Sub

    Private Sub BackgroundWorkerScanDisplays_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerScanDisplays.DoWork
        Do Until BackgroundWorkerScanDisplays.CancellationPending
            ' Invoke runs the status send on the UI thread and waits for it; cancellation is seen
            ' at most a second after it is asked for.
            Invoke(New MethodInvoker(AddressOf SendAllDisplayStatus))
            Thread.Sleep(1000)
        Loop
    End Sub

    Private Sub ButTestDisplay_Click(sender As Object, e As EventArgs) Handles ButTestDisplay.Click
        Dim id As Integer = CInt(Val(TextTestDisAddr.Text))
        ' AndAlso sends the flash only when the digits were sent, so a missing display is tried
        ' once.
        Dim sent As Boolean = Send_To_main_Display(id, "8888", "8888") AndAlso Flash_To_main_Display(id, True, True, True, True)
        Log("Display " & id & If(sent, ": test sent", ": test failed, not connected"))
    End Sub

    ''' <summary>
    ''' Marks the display off (red, as the calls check) or on again, and shows it.
    ''' </summary>
    Private Sub DisplayOnOff_Click(sender As Object, e As EventArgs) Handles DisplayOnOff.Click
        ' The address is 1-based, so display 1 is checkDisplay(0).
        Dim display As CheckBox = checkDisplay(CInt(Val(TextTestDisAddr.Text)) - 1)
        ' Red toggles back to the normal text colour, so each click flips the display between off
        ' and on.
        display.ForeColor = If(display.ForeColor = Color.Red, SystemColors.ControlText, Color.Red)
        SendAllDisplayStatus()
    End Sub

    Private Sub ButtonSetDisplay_Click(sender As Object, e As EventArgs) Handles ButtonSetDisplay.Click
        SendSetup("LED.", TextBoxOldAddrDisp.Text, New ModOldClasses.Display With {.instruction = "ADDRESS", .display = TextBoxNewAddrDisp.Text})
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click
        TextBoxOldAddrDisp.Focus()
    End Sub

    ''' <summary>
    ''' Tells main display 1 (LED.33) or 2 (LED.34) its characters and lines.
    ''' </summary>
    Private Sub MainDisplay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CombMainCharacters1.SelectedIndexChanged, ComboMainLines1.SelectedIndexChanged, CombMainCharacters2.SelectedIndexChanged, ComboMainLines2.SelectedIndexChanged
        ' Display 1 is meant when either of its two combos changed; it then gets both its current
        ' values together.
        Dim first As Boolean = sender Is CombMainCharacters1 OrElse sender Is ComboMainLines1
        SendToDevice(If(first, "LED.33", "LED.34"), New ModOldClasses.Display With {.id = If(first, 33, 34), .main = True, .instruction = "SETUP",
                     .line1 = If(first, CombMainCharacters1, CombMainCharacters2).Text, .line2 = If(first, ComboMainLines1, ComboMainLines2).Text})
    End Sub

    '---------Dispensers tab
    Private Function SendToPrinter(record As Object) As Boolean
        ' Texts from Text_Encoding hold one code-page byte in each character.
        Return SendToDevice("PRINTER.01", record, Encoding.GetEncoding("iso-8859-1"))
    End Function

    ''' <summary>
    ''' A customer took a ticket of category CatId (0-based): it is issued and printed.
    ''' </summary>
    Private Sub IssueTicket(CatId As Integer)
        ' The issued ticket is the category's grandchild node; its text counts up, "0041" to
        ' "0042", and Checked marks it for FtpCategories.
        Dim issued As TreeNode = TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Nodes(0)
        issued.Text = Format(CInt(issued.Text) + 1, "0000")
        issued.Checked = True
        ' Ticket reads the node just updated, so the print carries the new number.
        SendToPrinter(Ticket(CatId))
    End Sub

    ''' <summary>
    ''' The ticket for the last issued number of category CatId, with what the print choices ask.
    ''' </summary>
    Private Function Ticket(CatId As Integer) As clsPOSinfo.PosTicket
        Dim category As TreeNode = TreeView1.Nodes(0).Nodes(CatId)
        ' issuedNr from the grandchild, calledNr from the child; both must hold numbers or CInt
        ' throws.
        Dim issuedNr As Integer = CInt(category.Nodes(0).Nodes(0).Text)
        Dim calledNr As Integer = CInt(category.Nodes(0).Text)
        Dim printed As New clsPOSinfo.PosTicket With {.CategoryNr = (CatId + 1).ToString, .QueueNow = Format(calledNr, "0000"),
            .TicketNumber = If(CheckPrintLetter.Checked, GetCatLetter(CatId) & Format(issuedNr, "000"), Format(issuedNr, "0000"))}
        If CheckPrintCategory.Checked Then printed.CategoryName = Text_Encoding(category.Name)
        ' Issued minus called: 42 issued and 37 called prints "5".
        If CheckPrintWaiting.Checked Then printed.PeopleWaiting = (issuedNr - calledNr).ToString
        If CheckPrintAverage.Checked Then printed.AVGtime = CurrentAvgTime(CatId + 1).ToString
        If CheckPrintTime.Checked Then printed.LastServiceTime = Format(LastTimeService(CatId + 1), "HH:mm")
        If CheckSubMessage.Checked Then printed.Note = Text_Encoding(TextBoxTicketMessage.Text)
        Return printed
    End Function

    Private Sub BtnTestTicket_Click(sender As Object, e As EventArgs) Handles BtnTestTicket.Click
        ' Prints the first category's current ticket without issuing a new one.
        SendToPrinter(Ticket(0))
    End Sub

    Private Sub BtnSynchPrinter_Click(sender As Object, e As EventArgs) Handles BtnSynchPrinter.Click
        SendToPrinter(New clsPOSinfo.Printersave With {.ServiceTitle = Text_Encoding(TextBoxTicketTitle.Text), .SubMessage = Text_Encoding(TextBoxTicketMessage.Text),
            .PeopleWaitingMsg = Text_Encoding(TextBoxWaiting.Text), .AvgTimeMsg = Text_Encoding(TextBoxAverageWait.Text), .Logo = TextBoxPrintLogo.Text})
    End Sub

    Private Sub BtnCategSet_Click(sender As Object, e As EventArgs) Handles BtnCategSet.Click
        ' Names come from each node's Name; the record has fields for six categories, filled from
        ' the first six nodes.
        Dim names() As String = TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(category) Text_Encoding(category.Name)).ToArray
        SendToPrinter(New clsPOSinfo.Categoriessave With {.Category1 = names(0), .Category2 = names(1), .Category3 = names(2),
            .Category4 = names(3), .Category5 = names(4), .Category6 = names(5)})
    End Sub

    Private Sub BtnSetLastTickets_Click(sender As Object, e As EventArgs) Handles BtnSetLastTickets.Click
        For CatId As Integer = 0 To TreeView1.Nodes(0).Nodes.Count - 1
            ' Gives the printer each category's last issued number as the tree holds it.
            SendToPrinter(New clsPOSinfo.PosTicket With {.CategoryNr = (CatId + 1).ToString, .TicketNumber = TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Nodes(0).Text})
        Next
    End Sub

    Private Sub BtnSetClockPrinter_Click(sender As Object, e As EventArgs) Handles BtnSetClockPrinter.Click
        ' The printer's clock is set from the LastServiceTime field, to the second.
        SendToPrinter(New clsPOSinfo.PosTicket With {.LastServiceTime = Format(Now, "dd/MM/yyyy HH:mm:ss")})
    End Sub

    Private Sub ButSettings_Click(sender As Object, e As EventArgs) Handles ButSettings.Click
        ' Stored under each box's Name, which Load reads back.
        For Each choice As CheckBox In PrintChoices()
            SaveSetting("Queue_Terminal", "StartUp", choice.Name, choice.Checked)
        Next
    End Sub

    Private Sub LedDispenser1_Click(sender As Object, e As EventArgs) Handles LedDispenser1.Click
        ' Shows whether PRINTER.01 is logged in at the moment of the click.
        LedDispenser1.BackColor = If(ConPrinter1 Is Nothing, Color.Red, Color.LimeGreen)
        PrinterDebugLabel.Text = If(ConPrinter1 Is Nothing, "Printer not connected", "Printer connected")
    End Sub

    '---------Queue tab
    Private Sub BtnClearTree_Click(sender As Object, e As EventArgs) Handles BtnClearTree.Click
        ' Both counters go back to "0000"; the issued nodes' Checked flags stay as they are.
        For Each category As TreeNode In TreeView1.Nodes(0).Nodes
            category.Nodes(0).Text = "0000"
            category.Nodes(0).Nodes(0).Text = "0000"
        Next
    End Sub

    Private Sub ButClearAll_Click(sender As Object, e As EventArgs) Handles ButClearAll.Click
        BtnClearTree_Click(sender, e)
        ' Array.Clear sets every element to Nothing, keeping each array's length.
        For Each memory As String() In {RecallMemory, RecallMemoryCat, CenterDisplayMemory1, CenterDisplayMemory2}
            Array.Clear(memory, 0, memory.Length)
        Next
        For Each samples As Queue In {AverageSamplesQueue1, AverageSamplesQueue2, AverageSamplesQueue3, AverageSamplesQueue4, AverageSamplesQueue5, AverageSamplesQueue6}
            samples.Clear()
        Next
        ' The displays are told the cleared state at once.
        SendAllDisplayStatus()
    End Sub

    Private Sub ButtUpdate_Click(sender As Object, e As EventArgs) Handles ButtUpdate.Click
        SendAllDisplayStatus()
        TFT_Screen_Update(0, 0)
        ' No argument, so the worker uploads only while CheckFTP_Enable is checked; a running
        ' upload is not started twice.
        If Not BackgroundWorkerFTP.IsBusy Then BackgroundWorkerFTP.RunWorkerAsync()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TreeView1.ExpandAll()
    End Sub

    Private Sub ButtFileSound_Click(sender As Object, e As EventArgs) Handles ButtFileSound.Click
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then LabelSoundFile.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub PicSound_Click(sender As Object, e As EventArgs) Handles PicSound.Click
        Try
            ' WaitToComplete keeps the window busy until the sound ends; a missing or unplayable
            ' file is logged.
            My.Computer.Audio.Play(LabelSoundFile.Text, AudioPlayMode.WaitToComplete)
        Catch ex As Exception
            Log("Error in sound system: " & ex.Message)
        End Try
    End Sub

    Private Sub ButtonDoFTP_Click(sender As Object, e As EventArgs) Handles ButtonDoFTP.Click
        ' Argument True makes the worker upload even when CheckFTP_Enable is unchecked.
        If Not BackgroundWorkerFTP.IsBusy Then BackgroundWorkerFTP.RunWorkerAsync(True)
    End Sub

    ''' <summary>
    ''' Uploads one clsFTPUploads.Category record for each category, after a change only while
    ''' CheckFTP_Enable is checked, and at once when ButtonDoFTP asks (argument True).
    ''' </summary>
    Private Sub BackgroundWorkerFTP_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerFTP.DoWork
        ' Controls are read on the UI thread; when no upload is wanted upload stays Nothing and
        ' the worker returns before touching the status.
        Dim upload As String = Nothing, target As String = Nothing, password As String = Nothing
        Invoke(New MethodInvoker(Sub()
                                     If e.Argument Is Nothing AndAlso Not CheckFTP_Enable.Checked Then Exit Sub
                                     upload = FtpCategories()
                                     target = "ftp://" & TextFTPClientAddress.Text & "/" & TextFTPFile.Text
                                     password = TextFTPPass.Text
                                 End Sub))
        If upload Is Nothing Then Exit Sub
        Try
            Dim request As FtpWebRequest = WebRequest.Create(target)
            request.Method = WebRequestMethods.Ftp.UploadFile
            ' The user is always "anonymous"; only the password comes from the form.
            request.Credentials = New NetworkCredential("anonymous", password)
            Dim data() As Byte = Encoding.UTF8.GetBytes(upload)
            ' The request stream must be closed before GetResponse, which completes the upload.
            Using stream As Stream = request.GetRequestStream()
                stream.Write(data, 0, data.Length)
            End Using
            Using response As FtpWebResponse = request.GetResponse()
                FTP_Response = response.StatusDescription
            End Using
            ' FTP_OK, FTP_Error and FTP_Response keep the last outcome after the worker ends.
            FTP_OK = True
        Catch ex As Exception
            FTP_OK = False
            FTP_Error = ex.Message
            FTP_Response = ex.Message
        End Try
        ' The label shows the server's status or the error text, and CheckFTP shows whether it
        ' worked.
        Invoke(New MethodInvoker(Sub()
                                     LabelFTPStatus.Text = FTP_Response
                                     CheckFTP.Checked = FTP_OK
                                 End Sub))
    End Sub

    Private Function FtpCategories() As String
        Dim records As New List(Of clsFTPUploads.Category)
        For CatId As Integer = 0 To TreeView1.Nodes(0).Nodes.Count - 1
            Dim category As TreeNode = TreeView1.Nodes(0).Nodes(CatId)
            ' PeopleWaiting is issued minus called, as on the ticket; the issued node's Checked
            ' flag goes out with it.
            records.Add(New clsFTPUploads.Category With {.Checked = category.Nodes(0).Nodes(0).Checked, .CategoryName = category.Name,
                .Queue = category.Nodes(0).Text, .PeopleWaiting = (CInt(category.Nodes(0).Nodes(0).Text) - CInt(category.Nodes(0).Text)).ToString,
                .AVGtime = CurrentAvgTime(CatId + 1).ToString, .LastServiceTime = Format(LastTimeService(CatId + 1), "HH:mm"),
                .ClientInfo = TextFTPClientTitle.Text, .UpDateTime = Format(Now, "dd/MM/yyyy HH:mm:ss")})
        Next
        ' The whole list is one document, uploaded as one file.
        Return ToXml(records)
    End Function

    '---------Database tab
    Private Sub ButtDbShow_Click(sender As Object, e As EventArgs) Handles ButtDbShow.Click, Database.Click, ComboTypeData.SelectedIndexChanged
        ' The end date plus one day takes in all of the second day: the 1st to the 3rd selects up
        ' to midnight starting the 4th; ComboTypeData's index chooses the data.
        DataGridView1.DataSource = MyDB.GetCalls(DateTimePicker1.Value.Date, DateTimePicker2.Value.Date.AddDays(1), ComboTypeData.SelectedIndex)
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        Using preview As New PrintPreviewDialog With {.Document = PrintDocument1}
            ' Mono's preview keeps a controller with a status dialog that it finds on PrintDocument1, as
            ' Mono's print dialog and an earlier preview leave, and then shows no pages.
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
            preview.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ButtPrint_Click(sender As Object, e As EventArgs) Handles ButtPrint.Click
        Using dialog As New PrintDialog With {.Document = PrintDocument1}
            ' Mono's print preview leaves its own preview controller on PrintDocument1 (the .NET
            ' Framework puts the old one back): print through a standard one.
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
            If dialog.ShowDialog(Me) = DialogResult.OK Then PrintDocument1.Print()
        End Using
    End Sub

    ''' <summary>
    ''' Cuts DataGridView1 into pages: as many columns as fit across a page, as many rows as fit
    ''' down it under the column headers.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        Dim settings As System.Drawing.Printing.PageSettings = PrintDocument1.DefaultPageSettings
        Dim paper As System.Drawing.Printing.PaperSize = settings.PaperSize
        ' Landscape swaps the paper's sides, so the printable width is the height less the side
        ' margins.
        Dim across As List(Of Integer()) = PageRuns(DataGridView1.Columns.Cast(Of DataGridViewColumn).Select(Function(column) column.Width),
            If(settings.Landscape, paper.Height, paper.Width) - settings.Margins.Left - settings.Margins.Right)
        ' The new-row line is left out, and the room loses the header height because every page
        ' repeats the headers.
        Dim down As List(Of Integer()) = PageRuns(DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(row) Not row.IsNewRow).Select(Function(row) row.Height),
            If(settings.Landscape, paper.Width, paper.Height) - settings.Margins.Top - settings.Margins.Bottom - DataGridView1.ColumnHeadersHeight)
        maxPagesWide = across.Count
        maxPagesTall = down.Count
        pages = New Dictionary(Of Integer, pageDetails)
        For Each rowRun As Integer() In down
            For Each columnRun As Integer() In across
                ' Row runs outer, column runs inner: 2 wide and 3 tall gives page 0 = rows
                ' 1/columns 1, page 1 = rows 1/columns 2, page 2 = rows 2/columns 1.
                pages.Add(pages.Count, New pageDetails With {.startCol = columnRun(0), .columns = columnRun(1), .startRow = rowRun(0), .rows = rowRun(1)})
            Next
        Next
        currentPage = 0
        ' maxPagesWide times maxPagesTall equals pages.Count.
        LabelPrinting.Text = pages.Count & " pages (" & maxPagesWide & " wide, " & maxPagesTall & " tall)"
    End Sub

    ''' <summary>
    ''' Splits a row of sizes into runs that fit in room, each as {first, count}.
    ''' </summary>
    Private Shared Function PageRuns(sizes As IEnumerable(Of Integer), room As Integer) As List(Of Integer())
        ' Sizes 100, 100, 100 in room 250: the first two fill 200, the third would make 300, so
        ' runs {0, 2} and {2, 1}.
        Dim runs As New List(Of Integer())
        Dim first As Integer = 0, used As Integer = 0, index As Integer = 0
        For Each size As Integer In sizes
            ' index > first keeps a size larger than the room in a run of its own instead of an
            ' empty run.
            If used + size > room AndAlso index > first Then
                runs.Add({first, index - first})
                first = index
                used = 0
            End If
            used += size
            index += 1
        Next
        ' The last run is always added, so no sizes at all give the single run {0, 0}.
        runs.Add({first, index - first})
        Return runs
    End Function

    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' PrintPage is called once per page in order; currentPage picks its block.
        Dim page As pageDetails = pages(currentPage)
        Dim top As Integer = e.MarginBounds.Top
        ' Drawn in points (0.72 to a hundredth of an inch): Mono's printing sets text in points
        ' whatever the page unit.
        e.Graphics.PageUnit = GraphicsUnit.Point
        ' Row startRow - 1 stands for the column headers, printed on every page.
        For row As Integer = page.startRow - 1 To page.startRow + page.rows - 1
            ' Each row starts again at the left margin, in hundredths of an inch.
            Dim left As Integer = e.MarginBounds.Left
            Dim height As Integer = If(row < page.startRow, DataGridView1.ColumnHeadersHeight, DataGridView1.Rows(row).Height)
            For col As Integer = page.startCol To page.startCol + page.columns - 1
                ' Hundredths times 0.72 gives points: a 100-wide column is 72 points.
                Dim cell As New RectangleF(left * 0.72F, top * 0.72F, DataGridView1.Columns(col).Width * 0.72F, height * 0.72F)
                e.Graphics.DrawRectangle(Pens.Black, cell.X, cell.Y, cell.Width, cell.Height)
                e.Graphics.DrawString(If(row < page.startRow, DataGridView1.Columns(col).HeaderText, CStr(DataGridView1.Rows(row).Cells(col).FormattedValue)),
                                      DataGridView1.Font, Brushes.Black, cell)
                ' Positions add up in hundredths and are converted only when drawn.
                left += DataGridView1.Columns(col).Width
            Next
            top += height
        Next
        currentPage += 1
        ' Pages continue until every entry in pages is drawn.
        e.HasMorePages = currentPage < pages.Count
    End Sub

    '---------the window
    Private Sub ButtonLogin_Click(sender As Object, e As EventArgs) Handles ButtonLogin.Click
        ' Shown modally, owned by this window.
        FrmLogin.ShowDialog(Me)
    End Sub

    Private Sub GreekToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GreekToolStripMenuItem.Click
        SetLanguage("Greek")
    End Sub

    Private Sub EnglishToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnglishToolStripMenuItem.Click
        SetLanguage("English")
    End Sub

    Private Sub RadLanguage_CheckedChanged(sender As Object, e As EventArgs) Handles RadGreek.CheckedChanged, radEnglish.CheckedChanged
        ' The designer checks radEnglish before the load has set the saved language.
        If sender.Checked AndAlso MainLanguage IsNot Nothing Then SetLanguage(If(sender Is RadGreek, "Greek", "English"))
    End Sub

    ''' <summary>
    ''' Sets, saves and shows the window's language: the UI culture and FrmMain's resources for it.
    ''' A caption that the program has changed since keeps its text.
    ''' </summary>
    Private Sub SetLanguage(language As String)
        ' The current language again changes nothing and saves nothing.
        If language = MainLanguage Then Exit Sub
        ' The captions on show are in the language set last, or at the start in the UI culture's.
        Dim before As CultureInfo = Thread.CurrentThread.CurrentUICulture
        ' Captions on show are in the current language, so translation compares against that
        ' culture's texts.
        If MainLanguage IsNot Nothing Then before = New CultureInfo(If(MainLanguage = "Greek", "el", "en"))
        Module1.Mainlanguage = language
        MainLanguage = language
        SaveSetting("Queue_Terminal", "StartUp", "MainLanguage", language)
        ' The new UI culture makes the resource manager look up that language's texts.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(If(language = "Greek", "el", "en"))
        Dim resources As New ComponentResourceManager(GetType(FrmMain))
        ' Starts at the form, whose resources use the key "$this", and walks its controls.
        Translate(resources, before, Me, "$this")
        ' Tool strip items are not controls, so the status strip, the drop-down button's items and
        ' the context menu are walked separately, only their top level.
        For Each item As ToolStripItem In {StatusStrip1.Items, ToolStripDropDownButton1.DropDownItems, ContextMenuStrip1.Items}.SelectMany(Function(items) items.Cast(Of ToolStripItem))
            Translate(resources, before, item, item.Name)
        Next
        RadGreek.Checked = language = "Greek"
        ' Setting the radios calls RadLanguage_CheckedChanged, which returns at once because the
        ' language equals MainLanguage.
        radEnglish.Checked = language <> "Greek"
    End Sub

    Private Sub Translate(resources As ComponentResourceManager, before As CultureInfo, item As Object, name As String)
        Dim text As String = resources.GetString(name & ".Text")
        ' A key with no text for the new culture leaves the caption untouched.
        If text IsNot Nothing AndAlso item.Text = resources.GetString(name & ".Text", before) Then item.Text = text
        If TypeOf item Is Control Then
            ' Recurses into every child control by its own Name.
            For Each child As Control In item.Controls
                Translate(resources, before, child, child.Name)
            Next
        End If
    End Sub

    Private Sub ToolStripDropDownButton1_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.Click
        ' Opens the drop-down on a click on the button's face as well.
        ToolStripDropDownButton1.ShowDropDown()
    End Sub

    Private Sub c_Click(sender As Object, e As EventArgs) Handles c.Click
        MainTab.SelectedTab = TCP_Cliend
    End Sub

    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        ' Brings the window back from the tray: shown, restored from minimized and focused.
        Show()
        WindowState = FormWindowState.Normal
        Activate()
    End Sub

    Private Sub ExitQueueTerminalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitQueueTerminalToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clears displays 1 to 34 with four spaces each; a display that is not connected is
        ' skipped by SendToDevice.
        If AutoClose.Checked Then
            ' LED.01 to LED.20, and the main displays LED.33 and LED.34.
            For d As Integer = 1 To 34
                Send_To_main_Display(d, "    ", "    ")
            Next
        End If
        ' The listener stops after the blanking is sent, so the displays get their last records;
        ' the tray icon is hidden so it does not linger.
        StopServer()
        NotifyIcon1.Visible = False
    End Sub

    Private Sub OpenVendorSite(sender As Object, e As EventArgs) Handles LinkLabel2.LinkClicked, PictureBox5.Click
        OpenWithShell("https://app.queueservice.example")
    End Sub

    ''' <summary>
    ''' Opens a site or folder with the system's handler; where there is none, says so in ListBox1.
    ''' </summary>
    Private Sub OpenWithShell(target As String)
        Try
            ' Process.Start hands a site or folder to the system's handler; a Win32Exception when
            ' none exists is logged, other exceptions are not caught.
            Process.Start(target)
        Catch ex As Win32Exception
            Log("Cannot open " & target & ": " & ex.Message)
        End Try
    End Sub

    Private Sub ButClearList_Click(sender As Object, e As EventArgs) Handles ButClearList.Click
        ' Empties the log list.
        ListBox1.Items.Clear()
    End Sub

    Private Sub BtnAppFolder_Click(sender As Object, e As EventArgs) Handles BtnAppFolder.Click
        ' Opens the folder the program started from.
        OpenWithShell(Application.StartupPath)
    End Sub
End Class
