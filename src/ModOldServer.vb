' Drives the console keypads and number displays of a queue system: it calls, recalls, steps back
' or sets the current number of a category, shows the result on the console's two-line LCD, and
' pushes numbers out to the displays. FrmMain.TreeView1 holds the shared state: under each
' category node, the first child's text is the last called number, and that child's first child
' holds the last issued ticket number. RecallMemory (one per console) and the three-slot
' CenterDisplayMemory1/2 history record calls, and ShowCallToDisplays reads that history for the
' two main displays. Console and display messages travel as XML pieces, and incoming text is split
' on "|". SendDisplaysBusy and ScanDisplaysBusy flag when a call and a display scan overlap.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Threading
Imports Queue_Terminal.clsPOSinfo
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization

Module ModOldServer

    ''' <summary>
    ''' Plays the sound file named in LabelSoundFile only when the sound box is checked.
    ''' WaitToComplete blocks the calling thread until playback ends, so CallNextFromConsole pauses
    ''' here before it records and saves the call.
    ''' </summary>
    Public Sub PlayCallSound()
        If FrmMain.PcSound.CheckState = CheckState.Checked Then
            Try
                My.Computer.Audio.Play(FrmMain.LabelSoundFile.Text, AudioPlayMode.WaitToComplete)
            Catch ex As Exception
                ' A missing or unplayable file is logged with the time instead of raising an
                ' error. Selecting the last item scrolls the log to the newest entry.
                FrmMain.ListBox1.Items.Add(Format(Now, "HH:mm:ss ") & "Error in sound system: " & ex.Message)
                FrmMain.ListBox1.SelectedIndex = FrmMain.ListBox1.Items.Count - 1
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets the last called number of the console's selected category to NewQueue exactly as given,
    ''' with no format or range check. It then redraws the console LCD and the TFT screen, and
    ''' starts the FTP worker unless a run is already in progress.
    ''' </summary>
    Public Sub ChangeQueueFromConsole(consoleID As Integer, NewQueue As String)
        ' Console IDs are 1-based and the combo array is 0-based. The combo's selected index is
        ' the category's position in the tree, so a console with no selection gives -1 and the
        ' tree lookup below throws.
        Dim category As Integer = ComboConsole(consoleID - 1).SelectedIndex
        FrmMain.TreeView1.Nodes(0).Nodes(category).Nodes(0).Text = NewQueue
        RefreshFromConsole(consoleID)
        FrmMain.TFT_Screen_Update(0, 0)

        ' IsBusy guards RunWorkerAsync, which throws if the worker is already running. A change
        ' made during an active run does not queue another run.
        If FrmMain.BackgroundWorkerFTP.IsBusy <> True Then
            ' Start the asynchronous operation.
            FrmMain.BackgroundWorkerFTP.WorkerSupportsCancellation = True
            FrmMain.BackgroundWorkerFTP.RunWorkerAsync()
        End If
    End Sub

    Public Sub QueueBackFromConsole(consoleID As Integer)
        Dim category As Integer = ComboConsole(consoleID - 1).SelectedIndex
        Dim value As String
        value = FrmMain.TreeView1.Nodes(0).Nodes(category).Nodes(0).Text
        ' The text goes through Double and back to String, so leading zeros are lost: "0042"
        ' becomes "41", and "0" becomes "-1".
        value = CDbl(value) - 1
        FrmMain.TreeView1.Nodes(0).Nodes(category).Nodes(0).Text = value
        RefreshFromConsole(consoleID)
    End Sub

    ''' <summary>
    ''' Builds the console's two LCD lines from its category's tree node. The checked state of the
    ''' issued-number node picks the layout.
    ''' </summary>
    Public Sub RefreshFromConsole(ConsoleID As Integer)
        Dim QueueNr As Integer
        Dim CatId As Integer = ComboConsole(ConsoleID - 1).SelectedIndex
        QueueNr = CInt(FrmMain.TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Text)
        Dim categoryName As String = FrmMain.TreeView1.Nodes(0).Nodes(CatId).Name
        Dim line1 As String
        Dim line2 As String
        ' When that node is checked, the LCD shows the current number and the tickets still
        ' waiting, which is the last issued minus the last called: issued 12 and called 9 give
        ' "Waiting:  3". Otherwise it shows the category node's Name and the number.
        If FrmMain.TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Nodes(0).Checked = True Then
            Dim NrWaiting As Integer = CInt(FrmMain.TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Nodes(0).Text)
            NrWaiting = NrWaiting - CDbl(FrmMain.TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Text)
            line1 = "Queue Nr: " & QueueNr.ToString
            line2 = "Waiting:  " & NrWaiting.ToString
        Else
            line1 = categoryName
            line2 = "Queue Nr: " & QueueNr.ToString
        End If
        Dim Line1LCD As String = FrmMain.Center_Ascii_LCD(line1)
        Dim line2LCD As String = FrmMain.Center_Ascii_LCD(line2)
        FrmMain.Send_Message_Console(ConsoleID, Line1LCD, line2LCD)
    End Sub

    ''' <summary>
    ''' Re-sends the number last called from this console to the displays without advancing the
    ''' queue, then reports the outcome on the console LCD.
    ''' </summary>
    Public Sub RecallFromConsole(ID As Integer)
        ' The number's digits, also of a lettered number that a display message stored ("A007"). An
        ' empty memory gives 0, and the memory check below refuses it.
        Dim QueueNr As Integer = Val(System.Text.RegularExpressions.Regex.Match(RecallMemory(ID) & "", "\d*$").Value)
        Dim category As Integer = ComboConsole(ID - 1).SelectedIndex
        Dim queue As String
        ' With letters on, the number becomes the category letter plus three digits, so 7 gives
        ' the letter followed by "007". Otherwise it gets four digits, "0007". The letter is taken
        ' from the category selected on the console now.
        If FrmMain.CheckDispLetter.Checked = True Then
            queue = GetCatLetter(category) & Format(QueueNr, "000")
        Else
            queue = Format(QueueNr, "0000")
        End If

        ' A red display checkbox marks the displays as off. This is tested before the memory, so a
        ' console that meets both conditions sees the displays warning.
        If checkDisplay(ID - 1).ForeColor = Color.Red Then
            Dim line1 As String = "Warning!!!      "
            Dim line2 As String = "Displays are Off"
            FrmMain.Send_Message_Console(ID, line1, line2)
            Exit Sub
        End If
        ' In VB a string compared with Nothing is equal when it is empty, so an empty memory also
        ' counts as none.
        If RecallMemory(ID) = Nothing Then
            Dim line1LCD As String = FrmMain.Center_Ascii_LCD("No Recall")
            Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Memory...")
            FrmMain.Send_Message_Console(ID, line1LCD, line2LCD)
            Exit Sub
        End If
        ' In scan mode the call is sent three times, 20 ms apart, and success is reported whatever
        ' ShowCallToDisplays returns. If SendAllDisplayStatus is scanning, a single 300 ms pause
        ' comes before sending. The scan itself is not waited out.
        If FrmMain.ScanDisplaysChek.Checked = True Then
            SendDisplaysBusy = True
            If ScanDisplaysBusy = True Then
                Thread.Sleep(300)
            End If
            For i = 1 To 3 Step 1
                ShowCallToDisplays(ID, queue, True, True)
                Thread.Sleep(20)
            Next
            Dim line1LCD As String = FrmMain.Center_Ascii_LCD("Succesfull!")
            Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Number: " & queue)
            FrmMain.Send_Message_Console(ID, line1LCD, line2LCD)
            SendDisplaysBusy = False
        Else
            ' Outside scan mode, the console reports success or failure from a single send.
            If ShowCallToDisplays(ID, queue, True, True) = True Then
                Dim line1LCD As String = FrmMain.Center_Ascii_LCD("Succesfull!")
                Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Number: " & queue)
                FrmMain.Send_Message_Console(ID, line1LCD, line2LCD)
            Else
                Dim line1LCD As String = FrmMain.Center_Ascii_LCD("Error...")
                Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Updating Display")
                FrmMain.Send_Message_Console(ID, line1LCD, line2LCD)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Advances the console's category by one number and shows it on the displays. In scan mode, or
    ''' on a successful send, it also stores the number in the tree, plays the sound, records a
    ''' sample and saves the call.
    ''' </summary>
    Public Sub CallNextFromConsole(ID As Integer)
        Dim CatId As Integer = ComboConsole(ID - 1).SelectedIndex
        Dim categoryName As String = FrmMain.TreeView1.Nodes(0).Nodes(CatId).Name
        Dim QueueNr As Integer = CInt(FrmMain.TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Text)
        ' With the ticket printer on, a call needs an issued ticket beyond the current number, so
        ' issued 15 with current 15 is refused. Because of the ElseIf, the displays-off check is
        ' skipped in that case.
        If FrmMain.CheckPrinter1.Checked Then
            If CInt(FrmMain.TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Nodes(0).Text) <= QueueNr Then
                ' no nr in waiting
                Dim line1 As String = FrmMain.Center_Ascii_LCD(categoryName)
                Dim line2 As String = "no Nr in waiting"
                FrmMain.Send_Message_Console(ID, line1, line2)
                Exit Sub
            End If
        ElseIf checkDisplay(ID - 1).ForeColor = Color.Red Then
            Dim line1 As String = FrmMain.Center_Ascii_LCD(categoryName)
            Dim line2 As String = "Displays are Off"
            FrmMain.Send_Message_Console(ID, line1, line2)
            Exit Sub
        End If

        ' Worked example: tree text "0041" gives 42. It is stored in the tree as "0042" and shown
        ' either as "0042" or as the category letter plus "042".
        QueueNr = QueueNr + 1
        Dim QueueNrZero As String = Format(QueueNr, "0000")
        Dim queue As String
        If FrmMain.CheckDispLetter.Checked = True Then
            queue = GetCatLetter(CatId) & Format(QueueNr, "000")
        Else
            queue = QueueNrZero
        End If
        ' RecallMemory keeps the bare number, such as "42", without the letter. RecallFromConsole
        ' adds the letter and padding again.
        RecallMemory(ID) = QueueNr.ToString
        ' The history shifts before any display is tried: slot 2 takes slot 1, slot 1 takes slot
        ' 0, and slot 0 gets the new number and the two-digit console ID. ShowCallToDisplays reads
        ' slots 0 and 1 for the main displays, so this must come first, and a failed call still
        ' stays in the history.
        CenterDisplayMemory1(2) = CenterDisplayMemory1(1)
        CenterDisplayMemory2(2) = CenterDisplayMemory2(1)

        CenterDisplayMemory1(1) = CenterDisplayMemory1(0)
        CenterDisplayMemory2(1) = CenterDisplayMemory2(0)

        CenterDisplayMemory1(0) = queue
        CenterDisplayMemory2(0) = Format(ID, "00")


        ' In scan mode the tree is advanced and the call is saved whether or not the two sends
        ' succeed.
        If FrmMain.ScanDisplaysChek.Checked = True Then
            ' We Will send many time same call
            SendDisplaysBusy = True
            If ScanDisplaysBusy = True Then
                Thread.Sleep(300)
            End If
            For i = 1 To 2 Step 1
                ShowCallToDisplays(ID, queue, True, True)
                Thread.Sleep(20)
            Next
            FrmMain.TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Text = QueueNrZero
            Dim line1LCD As String = FrmMain.Center_Ascii_LCD(categoryName)
            Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Number: " & queue)
            FrmMain.Send_Message_Console(ID, line1LCD, line2LCD)
            PlayCallSound()
            RecordAvgSample(CatId + 1)
            FrmMain.SaveCallDB(CatId + 1, ID, False, QueueNr)
            SendDisplaysBusy = False
        Else
            ' Outside scan mode the tree keeps the old number unless the send succeeds, so the
            ' same number is tried again on the next call.
            If ShowCallToDisplays(ID, queue, True, True) Then
                FrmMain.TreeView1.Nodes(0).Nodes(CatId).Nodes(0).Text = QueueNrZero
                Dim line1LCD As String = FrmMain.Center_Ascii_LCD(categoryName)
                Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Number: " & queue)
                FrmMain.Send_Message_Console(ID, line1LCD, line2LCD)
                PlayCallSound()
                FrmMain.SaveCallDB(CatId + 1, ID, False, QueueNr)
                RecordAvgSample(CatId + 1)
            Else
                ' On failure an "   E" marker is sent with no flash and no error logging, and its
                ' own result is ignored.
                ShowCallToDisplays(ID, "   E", False, False)
                Dim line1LCD As String = FrmMain.Center_Ascii_LCD(categoryName)
                Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Error....")
                FrmMain.Send_Message_Console(ID, line1LCD, line2LCD)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends Queue to display ID and to any displays redirected to it, then refreshes the two main
    ''' displays from the call history. Returns False as soon as a display still fails after its
    ''' retries, and True otherwise.
    ''' </summary>
    Public Function ShowCallToDisplays(ID As Integer, Queue As String, FlashBuzzer As Boolean, ErrorShow As Boolean) As Boolean
        Dim NameString As String = "Display "
        ' The main display switches are read from the application's stored settings on every call
        ' and default to False when unset.
        Dim Main1 As Boolean = CBool(GetSetting("Queue_Terminal", "StartUp", "ChkMainDisp1", CStr(False)))
        Dim Main2 As Boolean = CBool(GetSetting("Queue_Terminal", "StartUp", "ChkMainDisp2", CStr(False)))
        Dim AddedNewDisplay As Boolean = False
        ' A connected client whose username is "DISPLAY." plus the two-digit ID takes priority, so
        ' display 7 looks for "DISPLAY.07". It gets one XML row with no result checked, and the
        ' retry path below is skipped.
        If checkDisplay(ID - 1).Checked Then
            Dim displayUsername As String = "DISPLAY." & Format(ID, "00")
            For Each client As ConnectedClient In FrmMain.clients
                If client.Username = displayUsername Then
                    Dim theRow As New clsPOSinfo.StaticScreenRow
                    theRow.Queue = Queue
                    ' The row's category is the tree node selected in console ID's combo, so a
                    ' display and its console share one ID.
                    theRow.Category = FrmMain.TreeView1.Nodes(0).Nodes(ComboConsole(ID - 1).SelectedIndex).Text
                    theRow.Pos = ID
                    ' serialize the row
                    Dim thetransform As New System.Xml.Serialization.XmlSerializer(GetType(StaticScreenRow))
                    Dim theWriter As New StringWriter
                    ' The empty namespace mapping keeps xmlns attributes off the root element. The
                    ' appended "|" is the piece separator that GetXmlToConsole splits on.
                    Dim empty As New XmlSerializerNamespaces
                    empty.Add("", "")
                    thetransform.Serialize(theWriter, theRow, empty)
                    client.SendMessage(theWriter.ToString() & "|")
                    AddedNewDisplay = True
                    Exit For
                End If
            Next
        End If
        ' Without such a client, up to three attempts are made. An unchecked display ends the loop
        ' at once with nothing sent to it.
        If AddedNewDisplay = False Then
            For v = 1 To 3
                ' In scan mode one send and an optional flash are made and their results are
                ' ignored, so this branch never returns False.
                If checkDisplay(ID - 1).Checked = True Then
                    ' New TCP/IP displays
                    If FrmMain.ScanDisplaysChek.Checked = True Then
                        ' we do not wait or repeat the sent
                        FrmMain.Send_To_main_Display(ID, Queue, "")
                        If FlashBuzzer = True Then
                            ' we do not wait or repeat to sen flash or buzzer
                            FrmMain.Flash_To_main_Display(ID, True, True, True, True)
                        End If
                        'For just scan displays all the board we are finishig here
                        Exit For
                    Else
                        ' Otherwise the number is sent first, then the flash and buzzer if
                        ' requested. A failed flash returns False at once, without using the
                        ' remaining attempts.
                        NameString = "Display " & ID.ToString
                        If FrmMain.Send_To_main_Display(ID, Queue, "") = True Then
                            If FlashBuzzer = True Then
                                If FrmMain.Flash_To_main_Display(ID, True, True, True, True) = False Then
                                    Return False
                                End If
                            End If
                            ' if display is successful send, check for redirects
                            For u = 1 To DisplayRedirect.Length - 1 Step 1
                                ' Every display u whose DisplayRedirect entry equals ID mirrors
                                ' it; index 0 is not scanned. Each mirror gets three tries, and on
                                ' the third failure the error is logged if ErrorShow is set and
                                ' False is returned. Later mirrors are then left unsent.
                                If DisplayRedirect(u) = ID Then
                                    For d = 1 To 3 Step 1
                                        NameString = "Display " & u.ToString
                                        ' AndAlso means the flash is tried only after the number
                                        ' was sent. With FlashBuzzer False no flash is sent.
                                        If FrmMain.Send_To_main_Display(u, Queue, "") = True AndAlso (FlashBuzzer = False OrElse FrmMain.Flash_To_main_Display(u, True, True, True, True) = True) Then
                                            Exit For
                                        Else
                                            If d >= 3 Then
                                                If ErrorShow = True Then
                                                    NameString = "Display " & u.ToString
                                                    FrmMain.ListBox1.Items.Add("Error while sending to " & NameString & " at: " & Format(Now, "dd/MM/yyyy HH:mm:ss"))
                                                    FrmMain.ListBox1.SelectedIndex = FrmMain.ListBox1.Items.Count - 1
                                                End If
                                                Return False
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                            Exit For
                        Else
                            ' If the send fails on the third attempt, the error is logged with
                            ' date and time when ErrorShow is set, and False is returned.
                            If v >= 3 Then
                                If ErrorShow = True Then
                                    FrmMain.ListBox1.Items.Add("Error while sending to " & NameString & " at: " & Format(Now, "dd/MM/yyyy HH:mm:ss"))
                                    FrmMain.ListBox1.SelectedIndex = FrmMain.ListBox1.Items.Count - 1
                                End If
                                Return False
                            End If
                        End If
                    End If
                Else
                    'Old TCP/IP displays
                    Exit For
                End If
            Next
        End If
        ' Main display 1 is address 33. It shows the newest call on its first line and the
        ' previous call on its second, each as the number followed by the two-digit console ID, so
        ' "0042" and "03" give "004203". This runs even after the network client path.
        If Main1 = True Then
            NameString = "Display Main 1"
            ' Display
            For v = 1 To 4
                If FrmMain.Send_To_main_Display(33, CenterDisplayMemory1(0) & CenterDisplayMemory2(0), CenterDisplayMemory1(1) & CenterDisplayMemory2(1)) = True Then
                    ' An attempt succeeds when the numeric option is on and the flash works, or
                    ' otherwise when the buzzer works. The buzzer is tried only if the first part
                    ' is false. After four failed attempts the function returns False.
                    If (FrmMain.ChkNumericDisp1.Checked = True AndAlso FrmMain.Flash_To_main_Display(33, True, True, False, False) = True) OrElse FrmMain.SendBuzzerToDisplay(33) Then
                        Exit For
                    End If
                End If
                If v >= 4 Then
                    If ErrorShow = True Then
                        FrmMain.ListBox1.Items.Add("Error while sending to " & NameString & " at: " & Format(Now, "dd/MM/yyyy HH:mm:ss"))
                        FrmMain.ListBox1.SelectedIndex = FrmMain.ListBox1.Items.Count - 1
                    End If
                    Return False
                End If
            Next
        End If
        If Main2 = True Then
            ' Main Display 2
            NameString = "Display Main 2"
            ' Main display 2 at address 34 gets the same two lines, but success there depends on
            ' the flash alone.
            For v = 1 To 4
                If FrmMain.Send_To_main_Display(34, CenterDisplayMemory1(0) & CenterDisplayMemory2(0), CenterDisplayMemory1(1) & CenterDisplayMemory2(1)) = True Then
                    If FrmMain.Flash_To_main_Display(34, True, True, False, False) = True Then
                        Exit For
                    End If
                End If
                If v >= 4 Then
                    If ErrorShow = True Then
                        FrmMain.ListBox1.Items.Add("Error while sending to " & NameString & " at: " & Format(Now, "dd/MM/yyyy HH:mm:ss"))
                        FrmMain.ListBox1.SelectedIndex = FrmMain.ListBox1.Items.Count - 1
                    End If
                    Return False
                End If
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns the index of the category that has a node named "Console" plus ID (ID 3 gives
    ''' "Console3") among the children of its first child. If nothing matches, or a lookup throws,
    ''' the value set before the search is returned: the number of such children under the category
    ''' at position ID - 1.
    ''' </summary>
    Public Function FindConsoleCategory(ID As Integer) As Integer
        Dim nodeName As String = "Console" & ID.ToString
        Dim i As Integer
        Dim j As Integer
        Dim categoryIndex As Integer
        categoryIndex = FrmMain.TreeView1.Nodes(0).Nodes(ID - 1).Nodes(0).Nodes.Count
        Try
            For i = 0 To FrmMain.TreeView1.Nodes(0).Nodes.Count - 1
                For j = 0 To FrmMain.TreeView1.Nodes(0).Nodes(i).Nodes(0).Nodes.Count - 1
                    If FrmMain.TreeView1.Nodes(0).Nodes(i).Nodes(0).Nodes(j).Name = nodeName Then
                        categoryIndex = i
                        GoTo FoundIt
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
FoundIt:
        Return categoryIndex
    End Function

    ''' <summary>
    ''' Runs the same search for a node named "Display" plus ID, such as "Display5", with the same
    ''' fallback value.
    ''' </summary>
    Public Function FindDisplayCategory(ID As Integer) As Integer
        Dim nodeName As String = "Display" & ID.ToString
        Dim i As Integer
        Dim j As Integer
        Dim categoryIndex As Integer
        categoryIndex = FrmMain.TreeView1.Nodes(0).Nodes(ID - 1).Nodes(0).Nodes.Count
        Try
            For i = 0 To FrmMain.TreeView1.Nodes(0).Nodes.Count - 1
                For j = 0 To FrmMain.TreeView1.Nodes(0).Nodes(i).Nodes(0).Nodes.Count - 1
                    If FrmMain.TreeView1.Nodes(0).Nodes(i).Nodes(0).Nodes(j).Name = nodeName Then
                        categoryIndex = i
                        GoTo FoundIt
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
FoundIt:
        Return categoryIndex
    End Function

    ''' <summary>
    ''' Sends an instruction to console ConsoleID as a Console XML message over TCP. For "RECALL"
    ''' with a stored number, it first re-sends that number to the displays as stored, without
    ''' letter or padding, and reports the outcome on the LCD.
    ''' </summary>
    Public Sub ConsoleInstruction(ConsoleID As Integer, Instruction As String, OpenDV As Boolean)
        Dim XMl As String = Nothing
        ' With Option Compare Text the instruction test ignores case, and And evaluates both
        ' sides.
        If Instruction = "RECALL" And RecallMemory(ConsoleID) <> Nothing Then
            Dim QueueNr As String = RecallMemory(ConsoleID)
            If RecallMemory(ConsoleID) = Nothing Then
                Dim line1LCD As String = FrmMain.Center_Ascii_LCD("No Recall")
                Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Memory...")
                FrmMain.Send_Message_Console(ConsoleID, line1LCD, line2LCD)
            Else
                If ShowCallToDisplays(ConsoleID, QueueNr, True, True) = True Then
                    Dim line1LCD As String = FrmMain.Center_Ascii_LCD("Succesfull!")
                    Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Number: " & QueueNr)
                    FrmMain.Send_Message_Console(ConsoleID, line1LCD, line2LCD)
                Else
                    Dim line1LCD As String = FrmMain.Center_Ascii_LCD("Error...")
                    Dim line2LCD As String = FrmMain.Center_Ascii_LCD("Updating Display")
                    FrmMain.Send_Message_Console(ConsoleID, line1LCD, line2LCD)
                End If
            End If
        End If
        Dim NewConsoleCommand As New ModOldClasses.Console
        With NewConsoleCommand
            .id = ConsoleID
            .instruction = Instruction
            ' Category is always sent as 1, and display carries readable text such as "REFRESH
            ' From 3".
            .category = 1
            .display = Instruction & " From " & ConsoleID.ToString
            .opendevice = OpenDV
        End With
        Dim empty As XmlSerializerNamespaces
        empty = New XmlSerializerNamespaces
        empty.Add("", "")
        ' Here we serialize Order to XMl...
        Dim thetransform As New System.Xml.Serialization.XmlSerializer(NewConsoleCommand.GetType())
        Dim theWriter As New StringWriter
        thetransform.Serialize(theWriter, NewConsoleCommand, empty)

        ' Unlike the rows sent in ShowCallToDisplays, no "|" separator is appended to this
        ' message.
        XMl = theWriter.ToString()
        'trim at the start to make sure that all data comes after the start of the xml document (required for deserialize)
        XMl = XMl.Substring(XMl.IndexOf("<Console>"))

        FrmMain.Send_TCP_Message(XMl)

    End Sub

    Public Sub ErrorReplyToConsole(Address As Integer, Message As String)
    End Sub

    ''' <summary>
    ''' Parses received text as "|"-separated XML pieces. Console pieces are echoed as two LCD lines
    ''' to the console they name. Display pieces become a new call: the number goes into
    ''' RecallMemory and the history, then to the displays. A piece that fails to parse is dropped
    ''' without any message.
    ''' </summary>
    Public Sub GetXmlToConsole(Receive As String)
        Dim s As String
        Dim lineSplit() As String
        Dim theSerialData As ModOldClasses.Display
        Dim theSerialDataConsole As ModOldClasses.Console
        Dim tagEnd As String
        Dim tagStart As String
        'Sample string containing character '|'
        lineSplit = Split(Receive, "|")

        For x As Integer = 0 To lineSplit.Length - 1
            s = lineSplit(x)
            ' A piece is accepted only if it starts exactly with the opening tag and ends exactly
            ' with the closing tag. Leading whitespace, an XML declaration or a trailing newline
            ' therefore causes it to be skipped.
            tagEnd = Right(s, 10)

            tagStart = Mid(s, 1, 9)
            ' Option Compare Text makes these tag tests case-insensitive.
            If tagStart = "<Console>" And tagEnd = "</Console>" Then
                Try
                    ' here we have investigate our consoles.
                    s = s.Replace(vbNewLine, "")
                    ' Capitalised True and False are lowered because XmlSerializer reads booleans
                    ' only in the lowercase XML form. The replace also changes those words inside
                    ' any text field.
                    s = s.Replace("True", "true")
                    s = s.Replace("False", "false")

                    theSerialDataConsole = New ModOldClasses.Console()
                    Dim thetransform As New System.Xml.Serialization.XmlSerializer(theSerialDataConsole.GetType)
                    Dim theReader As New StringReader(s)

                    'deserialize the order
                    theSerialDataConsole = thetransform.Deserialize(theReader)

                    Dim line1LCD As String
                    Dim line2LCD As String = Nothing
                    line1LCD = FrmMain.Center_Ascii_LCD("Category: " & theSerialDataConsole.category.ToString)
                    If theSerialDataConsole.instruction = "QUEUE-No-" Then
                        line2LCD = FrmMain.Center_Ascii_LCD("No waiting nr")
                    ElseIf Mid(theSerialDataConsole.instruction, 1, 4) = "NEXT" Then
                        line2LCD = FrmMain.Center_Ascii_LCD(theSerialDataConsole.display)
                    Else
                        line2LCD = FrmMain.Center_Ascii_LCD("Queue nr.: " & theSerialDataConsole.queue)
                    End If
                    ' The echo reaches the console only when opendevice is true.
                    If theSerialDataConsole.opendevice = True Then
                        FrmMain.Send_Message_Console(theSerialDataConsole.id, line1LCD, line2LCD)
                    End If
                Catch ex As Exception
                End Try
            End If

            If Mid(s, 1, 9) = "<Display>" And Right(s, 10) = "</Display>" Then
                Try
                    ' here we have investigate our displays.
                    s = s.Replace(vbNewLine, "")
                    s = s.Replace("True", "true")
                    s = s.Replace("False", "false")

                    theSerialData = New ModOldClasses.Display()
                    Dim thetransform As New System.Xml.Serialization.XmlSerializer(theSerialData.GetType)
                    Dim theReader As New StringReader(s)

                    'deserialize the order
                    theSerialData = thetransform.Deserialize(theReader)
                    ' RecallMemory keeps the text as received, letters included, which is why
                    ' RecallFromConsole extracts only the trailing digits.
                    RecallMemory(theSerialData.id) = theSerialData.display
                    CenterDisplayMemory1(2) = CenterDisplayMemory1(1)
                    CenterDisplayMemory2(2) = CenterDisplayMemory2(1)

                    CenterDisplayMemory1(1) = CenterDisplayMemory1(0)
                    CenterDisplayMemory2(1) = CenterDisplayMemory2(0)

                    CenterDisplayMemory1(0) = theSerialData.display
                    CenterDisplayMemory2(0) = Format(theSerialData.id, "00")

                    ' The receive path may run off the UI thread. Invoke runs ShowCallToDisplays
                    ' on FrmMain's thread, because it uses form controls, and waits for it to
                    ' finish.
                    If FrmMain.InvokeRequired = True Then
                        FrmMain.Invoke(New MethodInvoker(Sub() ShowCallToDisplays(theSerialData.id, theSerialData.display, True, True)))
                    Else
                        ShowCallToDisplays(theSerialData.id, theSerialData.display, True, True)
                    End If
                Catch ex As Exception
                End Try
            End If

        Next x
    End Sub

    ''' <summary>
    ''' Sends REFRESH to every console whose reader box is checked, using IDs 1 up to the box count,
    ''' with ActiveKeypad(s) as the open-device flag.
    ''' </summary>
    Public Sub RefreshAllConsoles()
        Dim size As Integer = checkReader.Count
        For s = 1 To size Step 1
            If checkReader(s - 1).Checked = True Then
                ConsoleInstruction(s, "REFRESH", ActiveKeypad(s))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a Display XML message carrying only id, opendevice and instruction, cuts it to start
    ''' at "&lt;Display&gt;" as ConsoleInstruction does, and sends it over TCP.
    ''' </summary>
    Public Sub DisplayUpdate(DispId As Integer, Instruction As String, OpenDV As Boolean)
        Dim XMl As String = Nothing
        Dim theDisplay As New ModOldClasses.Display
        theDisplay.id = DispId
        theDisplay.opendevice = OpenDV
        theDisplay.instruction = Instruction
        Dim empty As XmlSerializerNamespaces
        empty = New XmlSerializerNamespaces
        empty.Add("", "")
        ' Here we serialize Order to XMl...
        Dim thetransform As New System.Xml.Serialization.XmlSerializer(theDisplay.GetType())
        Dim theWriter As New StringWriter
        thetransform.Serialize(theWriter, theDisplay, empty)

        XMl = theWriter.ToString()
        'trim at the start to make sure that all data comes after the start of the xml document (required for deserialize)
        XMl = XMl.Substring(XMl.IndexOf("<Display>"))

        FrmMain.Send_TCP_Message(XMl)

    End Sub

    ''' <summary>
    ''' Re-sends the current number, with no flash, to each checked display that is active, or to
    ''' every checked display when scanning is on, one every 100 ms. ScanDisplaysBusy stays set for
    ''' the whole pass, so CallNextFromConsole and RecallFromConsole pause before they send.
    ''' </summary>
    Public Sub SendAllDisplayStatus()
        Dim QueueEndNr As Integer
        Dim QueueEndLetter As String
        Dim DispCatId As Integer
        Dim DispId As Integer
        ScanDisplaysBusy = True
        FrmMain.ToolStripStatusLabel2.BackColor = Color.Yellow
        Dim Size As Integer = checkDisplay.Count
        For d = 1 To Size Step 1
            Thread.Sleep(100)
            If checkDisplay(d - 1).Checked = True AndAlso (ActiveDisplay(d) = True Or FrmMain.ScanDisplaysChek.Checked = True) Then
                ' A redirected display takes its target's category: display 4 redirected to 2,
                ' with display-by-category on, reads category index 1. The send still goes to
                ' display d.
                If DisplayRedirect(d) = 0 Then
                    DispId = d
                Else
                    DispId = DisplayRedirect(d)
                End If
                ' With display-by-category off, DispCatId is not set here and keeps its earlier
                ' value, which starts at category 0.
                If FrmMain.CheckDispByCategory.Checked = True Then
                    DispCatId = DispId - 1
                End If
                ' Option Strict Off lets the tree text convert to Integer implicitly, and text
                ' that is not numeric throws.
                QueueEndNr = FrmMain.TreeView1.Nodes(0).Nodes(DispCatId).Nodes(0).Text
                If FrmMain.CheckDispLetter.Checked = True Then
                    QueueEndLetter = GetCatLetter(DispCatId) & Format(QueueEndNr, "000")
                Else
                    QueueEndLetter = Format(QueueEndNr, "0000")
                End If
                ' A red checkbox means the displays are off, so four spaces are sent to blank the
                ' display.
                If checkDisplay(d - 1).ForeColor = Color.Red Then
                    ShowCallToDisplays(d, "    ", False, True)
                Else
                    ShowCallToDisplays(d, QueueEndLetter, False, True)
                End If
            End If
        Next
        ScanDisplaysBusy = False
    End Sub

End Module
