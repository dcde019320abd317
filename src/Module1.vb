' Holds shared state and helpers for a queue terminal. It creates the console, display and PC
' checkboxes and combo boxes on FrmMain and keeps each one in a shared list. It also keeps a
' rolling average of minutes between services per category, converts times to and from Unix
' seconds, maps category numbers to letters, dumps text as hex, re-encodes printer text into a
' chosen code page and posts a SHA-512 hash to a web endpoint. The structure constructors stamp
' their time fields through TimeToUnix, and RecordAvgSample carries LastTimeService and
' CurrentAvgTime from one call to the next. Option Compare Text makes every string comparison here
' ignore case.
Option Compare Text

Imports System.Management
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.Ports
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Runtime.CompilerServices

Module Module1

    Public SoftwareVersion As String
    Public Mainlanguage As String = "English"

    Public Auto_PIng_Count As Integer
    Public Read_packet As String
    Public Read_terminal As String
    Public Const M_D_code As String = "ROU97341"
    ''' <summary>
    ''' Arrays sized by it or (33) below hold 33 or 34 slots, so index 32 is valid alongside this
    ''' count.
    ''' </summary>
    Public Const Total_Consoles As Integer = 32
    Public Const DB_Folder As String = "c:\QueueSystem"
    Public lngHandle_terminal As String
    Public lngHandle_Display As String
    Public lngHandle_Printer As String

    Public FTP_Response As String
    Public FTP_OK As Boolean
    Public FTP_To_Publish As Boolean
    Public FTP_Trying_Again As Integer
    Public FTP_Error As String
    Public TryTest As Boolean = False


    Public client As TcpClient
    Public BackgroundWorker2_type As String = Nothing

    Public testCountInt As Integer
    Public NoRepeatError As Integer

    Public ConScreen As ConnectedClient
    Public ConPrinter1 As ConnectedClient

    ''' <summary>
    ''' Record of one call. Passing True stamps RecTime with the current Unix seconds and zeroes the
    ''' number fields; passing False, or using no arguments, leaves every field at its default, and
    ''' Category stays Nothing either way.
    ''' </summary>
    Public Structure structAllCalls

        Public AA As Integer
        Public RecTime As Integer 'Incoming call from central server
        Public Category As String
        Public CategoryNr As Integer
        Public ConsolePC As Integer 'console with which computer?
        Public Console As Integer 'console
        Public TicketNr As Integer

        Public Sub New(Clear As Boolean)
            If Clear = True Then
                AA = 0
                RecTime = TimeToUnix(Now())
                ' Assigning Nothing to an Integer stores 0.
                ConsolePC = Nothing
                Console = Nothing
                TicketNr = Nothing
                CategoryNr = Nothing
            End If
        End Sub

    End Structure

    ''' <summary>
    ''' create the arraytools for reconize the checkboxes, buttons, combo boxes etc        
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CreateArrayTools()

        ' FrmMain's group boxes, ContextOptionDisplay and TreeView1 must exist before this runs.
        ' Each pass appends to the shared lists, so a second call would add twenty more controls
        ' per group, with names and settings keys numbered from 20.
        Dim Console_name_List As New List(Of String)
        Dim Console As String
        Dim Console_CheckBox As CheckBox

        ' Label numbers run 1 to 20, while control names and settings keys use the list index 0 to
        ' 19, so "Console 1" is named CheckReader0.
        For Y As Integer = 1 To 20

            Console_name_List.Add("Console " & Y)

        Next

        For Each Console In Console_name_List
            Console_CheckBox = New CheckBox
            ' The name reads checkReader.Count before the Add below, and the settings key
            ' subtracts 1 after it, so both use the same index.
            Console_CheckBox.Name = "CheckReader" & checkReader.Count
            Console_CheckBox.Text = Console
            FrmMain.GroupConsoles.Controls.Add(Console_CheckBox)
            Console_CheckBox.AutoSize = True
            ' Rows are 20 pixels apart starting at y 50, so the 20th box sits at 50 + 19 × 20 =
            ' 430; the console combo boxes later use the same rows.
            Console_CheckBox.Location = New Point(10, 50 + checkReader.Count * 20)
            Console_CheckBox.TabIndex = checkReader.Count
            Console_CheckBox.UseVisualStyleBackColor = True
            checkReader.Add(Console_CheckBox)

            ' GetSetting returns a string that converts to Boolean, and a missing key gives the
            ' default False. The handler is attached only after this, so restoring the saved state
            ' raises no CheckStateChanged in FrmMain.
            Console_CheckBox.Checked = GetSetting("Queue_Terminal", "StartUp", "CheckReader" & checkReader.Count - 1, False)
            AddHandler Console_CheckBox.CheckStateChanged, AddressOf FrmMain.CheckReader_Checked

        Next

        Dim Display_name_List As New List(Of String)
        Dim Display_name As String

        Dim Display_CheckBox As CheckBox
        Try

            For y As Integer = 1 To 20

                ' An empty or missing DisplayTo setting fails the <> Nothing test, because Nothing
                ' equals the empty string in a string comparison, so DisplayRedirect keeps 0 for
                ' that display.
                Dim SelectedRedirect As String = GetSetting("Queue_Terminal", "StartUp", "DisplayTo" & y.ToString, "")
                If SelectedRedirect <> Nothing Then
                    ' Removes the first "to ", in any case, and stores the rest in an Integer
                    ' slot, so "to 5" yields 5. Text that can't convert throws, and the empty
                    ' Catch below then skips creating all the display boxes.
                    DisplayRedirect(y) = Replace(SelectedRedirect, "to ", "", 1, , vbTextCompare)
                End If
                ' The raw setting text is appended to the label as it is.
                Display_name_List.Add("Display " & y.ToString & SelectedRedirect)

            Next


            For Each Display_name In Display_name_List
                Display_CheckBox = New CheckBox
                Display_CheckBox.Name = "CheckDisplay" & checkDisplay.Count
                Display_CheckBox.Text = Display_name
                FrmMain.GroupBoxDisplays.Controls.Add(Display_CheckBox)
                Display_CheckBox.AutoSize = True
                Display_CheckBox.Location = New Point(10, 30 + checkDisplay.Count * 20)
                Display_CheckBox.TabIndex = checkDisplay.Count
                Display_CheckBox.UseVisualStyleBackColor = True
                checkDisplay.Add(Display_CheckBox)

                ' Display state comes from checkDisplay keys in the StartUp section, while the PC
                ' boxes below read the CheckSettings section.
                Display_CheckBox.Checked = GetSetting("Queue_Terminal", "StartUp", "checkDisplay" & checkDisplay.Count - 1, False)
                Display_CheckBox.ContextMenuStrip = FrmMain.ContextOptionDisplay
                AddHandler Display_CheckBox.CheckStateChanged, AddressOf FrmMain.CheckDisplay_Checked
                AddHandler Display_CheckBox.MouseHover, AddressOf FrmMain.CheckDisplay_MouseHover

            Next

        Catch ex As Exception

        End Try

        Dim Client_name_List As New List(Of String)
        Dim Client_name As String
        Dim Client_CheckBox As CheckBox

        Try

            For y As Integer = 1 To 20

                Client_name_List.Add("PC " & y.ToString)

            Next


            For Each Client_name In Client_name_List
                Client_CheckBox = New CheckBox
                Client_CheckBox.Name = "CheckClient" & checkClient.Count
                Client_CheckBox.Text = Client_name
                FrmMain.GroupClients.Controls.Add(Client_CheckBox)
                Client_CheckBox.AutoSize = True
                Client_CheckBox.Location = New Point(10, 30 + checkClient.Count * 20)
                Client_CheckBox.TabIndex = checkClient.Count
                Client_CheckBox.UseVisualStyleBackColor = True
                checkClient.Add(Client_CheckBox)

                Client_CheckBox.Checked = GetSetting("Queue_Terminal", "CheckSettings", "CheckClient" & checkClient.Count - 1, False)
                AddHandler Client_CheckBox.CheckStateChanged, AddressOf FrmMain.CheckClient_Checked
                AddHandler Client_CheckBox.MouseHover, AddressOf FrmMain.CheckClient_MouseHover

            Next

        Catch ex As Exception
        End Try

        Dim Client_List As New List(Of String)
        Dim Client_Combo As String
        Dim Client_ComboBox As ComboBox

        Try
            For y As Integer = 1 To 20

                Client_List.Add("C" & y.ToString)

            Next

            For Each Client_Combo In Client_List
                Client_ComboBox = New ComboBox
                Client_ComboBox.Name = "ComboClient" & ComboClient.Count
                For X As Integer = 0 To 7
                    ' Each combo lists the text of the first eight child nodes under TreeView1's
                    ' first root node. A tree with fewer throws, and the Catch writes the
                    ' exception to ListBox1, which ends the loop.
                    Client_ComboBox.Items.Add(FrmMain.TreeView1.Nodes.Item(0).Nodes.Item(X).Text)
                Next
                ' The saved index is read with the list index before the Add, and a stored value
                ' outside 0 to 7 throws the same way. Setting it before AddHandler keeps the
                ' restore from raising SelectedIndexChanged.
                Client_ComboBox.SelectedIndex = CInt(GetSetting("Queue_Terminal", "ComboSettings", "ComboClient" & ComboClient.Count, 0)) ' καλείται κατά την αρχικοποίηση της φόρμας
                FrmMain.GroupClients.Controls.Add(Client_ComboBox)
                ' x 100 puts each combo beside the PC checkbox on the same row.
                Client_ComboBox.Location = New Point(100, 30 + ComboClient.Count * 20)
                Client_ComboBox.TabIndex = ComboClient.Count
                ComboClient.Add(Client_ComboBox)

                AddHandler Client_ComboBox.SelectedIndexChanged, AddressOf FrmMain.ComboClient_SelectedIndexChanged

            Next
        Catch ex As Exception
            FrmMain.ListBox1.Items.Add(ex.ToString)
        End Try

        Dim Console_List As New List(Of String)
        Dim Console_Combo As String

        Try
            For y As Integer = 1 To 20

                Console_List.Add("C" & y.ToString)

            Next

            For Each Console_Combo In Console_List
                Dim Console_ComboBox As New ComboBox
                Console_ComboBox.Name = "ComboConsoles" & ComboConsole.Count
                For X As Integer = 0 To 7
                    Console_ComboBox.Items.Add(FrmMain.TreeView1.Nodes.Item(0).Nodes.Item(X).Text)
                Next
                Console_ComboBox.SelectedIndex = CInt(GetSetting("Queue_Terminal", "ComboSettings", "ComboConsole" & ComboConsole.Count, 0))
                FrmMain.GroupConsoles.Controls.Add(Console_ComboBox)
                ' Same rows as the console checkboxes (50 + index × 20), at x 110.
                Console_ComboBox.Location = New Point(110, 50 + ComboConsole.Count * 20)
                Console_ComboBox.TabIndex = ComboConsole.Count
                ComboConsole.Add(Console_ComboBox)
                AddHandler Console_ComboBox.SelectedIndexChanged, AddressOf FrmMain.ComboConsole_SelectedIndexChanged


            Next
        Catch ex As Exception
            FrmMain.ListBox1.Items.Add(ex.ToString)
        End Try

    End Sub

    Public AverageSamplesQueue1 As New Queue
    Public AverageSamplesQueue2 As New Queue
    Public AverageSamplesQueue3 As New Queue
    Public AverageSamplesQueue4 As New Queue
    Public AverageSamplesQueue5 As New Queue
    Public AverageSamplesQueue6 As New Queue
    '---------add to the queue
    Public Sub RecordAvgSample(ByRef Category As Integer)

        ' Category selects the queue and the slot in CurrentAvgTime and LastTimeService. Only 1
        ' and 2 gather samples; 3 to 6 and any other value still reach the stamp at the end, which
        ' throws past index 8. SumFromQueue starts at 0 on each call.
        Dim SumFromQueue, MinBetweenServed, x As Integer

        Dim SamplesToAvg As Integer = 10


        Select Case Category
            Case 1
                ' The first call for a category seeds the queue with the starting average from
                ' TextBoxInitAverage (CInt throws on non-numeric text) and leaves CurrentAvgTime
                ' unchanged.
                If AverageSamplesQueue1.Count = 0 Then
                    AverageSamplesQueue1.Enqueue(CInt(FrmMain.TextBoxInitAverage.Text))
                Else
                    ' DateDiff counts minute boundaries crossed, not elapsed minutes: 10:59:50 to
                    ' 11:00:10 gives 1, and 10:00:05 to 10:00:55 gives 0.
                    MinBetweenServed = DateDiff(DateInterval.Minute, LastTimeService(Category), Now())
                    AverageSamplesQueue1.Enqueue(MinBetweenServed)
                    ' Keeps only the 10 newest samples, so the seed value leaves the queue once
                    ' ten measured samples follow it.
                    Do While AverageSamplesQueue1.Count > SamplesToAvg
                        AverageSamplesQueue1.Dequeue()
                    Loop
                    For Each x In AverageSamplesQueue1
                        SumFromQueue += x
                    Next
                    ' CInt rounds halves to even, so samples 2 and 3 average 2.5 and store 2,
                    ' while 3 and 4 average 3.5 and store 4.
                    CurrentAvgTime(Category) = CInt(SumFromQueue / AverageSamplesQueue1.Count)
                End If
            Case 2
                If AverageSamplesQueue2.Count = 0 Then
                    AverageSamplesQueue2.Enqueue(CInt(FrmMain.TextBoxInitAverage.Text))
                Else
                    MinBetweenServed = DateDiff(DateInterval.Minute, LastTimeService(Category), Now())
                    AverageSamplesQueue2.Enqueue(MinBetweenServed)
                    Do While AverageSamplesQueue2.Count > SamplesToAvg
                        AverageSamplesQueue2.Dequeue()
                    Loop
                    For Each x In AverageSamplesQueue2
                        SumFromQueue += x
                    Next
                    CurrentAvgTime(Category) = CInt(SumFromQueue / AverageSamplesQueue2.Count)
                End If
            Case 3
            Case 4
            Case 5
            Case 6
        End Select
        ' Stamped on every call, so each sample is the gap since the previous call for the same
        ' category.
        LastTimeService(Category) = Now()
    End Sub

    ''' <summary>
    ''' Each character becomes its Asc code as two uppercase hex digits plus a space: "A" gives 65,
    ''' then "041", then "41 ", and a line feed gives "0A ". The leading 0 pads single digits, and
    ''' only the last two digits are kept, so codes above FF lose their upper digits. Empty or
    ''' Nothing input returns an empty string.
    ''' </summary>
    Public Function AnalyzeData(FromString) As String

        Dim LetrNr As Long, CharNr As Integer
        Dim HexData As String

        'Analyze

        AnalyzeData = ""

        For CharNr = 1 To Len(FromString)
            LetrNr = Asc(Mid$(FromString, CharNr, 1))
            HexData = "0" & UCase(Convert.ToString(LetrNr, 16))
            AnalyzeData = AnalyzeData & Mid(HexData, Len(HexData) - 1) & " "
        Next CharNr

    End Function

    ''' <summary>
    ''' Val reads the leading number in the text, so non-numeric input gives 0 and returns midnight
    ''' on 1 January 1970. The seconds are added with no time zone conversion, then one hour is
    ''' added when the result falls in local daylight saving time, which reverses TimeToUnix.
    ''' </summary>
    Public Function UnixToTime(strUnixTime As String) As DateTime
        Dim dte As DateTime = DateAdd(DateInterval.Second, Val(strUnixTime), #1/1/1970#)
        If dte.IsDaylightSavingTime Then dte = DateAdd(DateInterval.Hour, 1, dte)
        UnixToTime = dte
    End Function

    ''' <summary>
    ''' Takes off the daylight saving hour, then counts seconds from 1 January 1970, so 00:01:00 on
    ''' that date gives 60. The Long from DateDiff goes into an Integer, so a date beyond that range
    ''' throws OverflowException, which the Catch turns into 0.
    ''' </summary>
    Public Function TimeToUnix(dteDate As DateTime) As Integer

        Try
            If dteDate.IsDaylightSavingTime Then dteDate = DateAdd(DateInterval.Hour, -1, dteDate)
            TimeToUnix = DateDiff(DateInterval.Second, #1/1/1970#, dteDate)
        Catch ex As Exception
            TimeToUnix = Nothing
        End Try

    End Function

    ''' <summary>
    ''' With True, sets AA to 0, stamps RegTime with the current Unix seconds and sets Exp_Time to
    ''' 0; the other fields keep their defaults either way.
    ''' </summary>
    Public Structure structWebRegistration

        Public AA As Integer
        Public RegTime As Integer
        Public Exp_Time As Integer
        Public PC_ID As String
        Public Register_key As String
        Public App_ID As String
        Public Enable As Integer
        Public PC_Clients As Integer
        Public TFT_Monitors As Integer
        Public POS_Printers As Integer

        Public User As String
        Public MAC As String
        Public Notes As String

        Public Sub New(Clear As Boolean)
            If Clear = True Then
                AA = 0
                RegTime = TimeToUnix(Now())
                Exp_Time = Nothing
            End If
        End Sub

    End Structure

    ''' <summary>
    ''' Same constructor rule as structWebRegistration: only AA, RegTime and Exp_Time are set, and
    ''' only when Clear is True.
    ''' </summary>
    Public Structure structDBregistration

        Public AA As Integer
        Public RegTime As Integer
        Public Exp_Time As Integer
        Public Processor As String
        Public HardDisk As String
        Public Motherboard As String
        Public PC_ID As String
        Public Register_key As String
        Public Customer As String
        Public Enable As Integer
        Public MAC As String
        Public MAX_PC As String
        Public Notes As String

        Public Sub New(Clear As Boolean)
            If Clear = True Then
                AA = 0
                RegTime = TimeToUnix(Now())
                Exp_Time = Nothing
            End If
        End Sub

    End Structure

    Public hwid As String

    Public Firstreg As Date

    Public Auto_Ping As Boolean = False
    Public Received_Ping As String = Nothing

    Public Remote_server_connectet As Boolean = False

    ''' <summary>
    ''' Changes the category number to letter  and decode it
    ''' </summary>
    ''' <param name="Cat"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCatLetter(ByVal Cat As Integer) As Char

        ' Categories 0 to 5 take the character at that index of TextBoxCatLetters, so with
        ' "ABCDEF" category 2 gives "C". Text shorter than category + 1 characters throws
        ' ArgumentOutOfRangeException, and any other category returns a space.
        Dim str As String = FrmMain.TextBoxCatLetters.Text
        Select Case Cat
            Case 0
                GetCatLetter = str.Substring(0, 1)
            Case 1
                GetCatLetter = str.Substring(1, 1)
            Case 2
                GetCatLetter = str.Substring(2, 1)
            Case 3
                GetCatLetter = str.Substring(3, 1)
            Case 4
                GetCatLetter = str.Substring(4, 1)
            Case 5
                GetCatLetter = str.Substring(5, 1)
            Case Else
                GetCatLetter = " "
        End Select
    End Function

    ''' <summary>
    ''' Clear string and convert it to hex
    ''' </summary>
    ''' <param name="FromString"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ViewHexData(FromString) As String

        ' Same conversion as AnalyzeData, so "AB" returns "41 42 " with a trailing space.
        Dim LetrNr As Long, CharNr As Integer
        Dim HexData As String

        'Analyze

        ViewHexData = ""

        For CharNr = 1 To Len(FromString)
            LetrNr = Asc(Mid$(FromString, CharNr, 1))
            HexData = "0" & UCase(Convert.ToString(LetrNr, 16))
            ViewHexData = ViewHexData & Mid(HexData, Len(HexData) - 1) & " "
        Next CharNr

    End Function

    ''' <summary>
    ''' Send request for Software registration
    ''' </summary>
    ''' <param name="codeID"></param>
    ''' <param name="totalAmount"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function sendRequest(codeID As String, totalAmount As String) As String

        ' Builds a POST whose whole body is the SHA-512 of the shop password, currency, country,
        ' code and amount joined with no separators. The code and amount are not sent on their
        ' own.
        Dim url As System.Net.WebRequest = System.Net.WebRequest.Create("http://queue-vendor.example/queue/i.php")

        Dim strPass As String = "YOUR_SHOP_PASSWORD"
        Dim strCurrency As String = "USD"
        Dim strCountry As String = "USA"
        Dim strInputID As String = codeID
        Dim strInputTotalAmount As String = totalAmount

        Dim strHash As String

        Dim crypto As SHA512 = SHA512.Create

        Dim strToHash As New Text.StringBuilder

        strToHash.Append(strPass)
        strToHash.Append(strCurrency)
        strToHash.Append(strCountry)
        strToHash.Append(strInputID)
        strToHash.Append(strInputTotalAmount)

        Dim byteHash() As Byte = crypto.ComputeHash(System.Text.Encoding.UTF8.GetBytes(strToHash.ToString))

        Dim strCryptHash As New System.Text.StringBuilder

        ' X2 turns each of the 64 hash bytes into two uppercase hex digits, giving 128 characters.
        For i As Integer = 0 To byteHash.Length - 1
            strCryptHash.Append(byteHash(i).ToString("X2"))
        Next

        strHash = strCryptHash.ToString

        url.Method = "POST"
        ' ContentLength is set to that character count before the body is written.
        url.ContentLength = strCryptHash.Length

        url.ContentType = "application/x-www-form-urlencoded"

        Dim sw As New System.IO.StreamWriter(url.GetRequestStream, System.Text.Encoding.UTF8)
        sw.Write(strCryptHash)
        sw.Close()

        ' GetResponse blocks until the server answers and throws WebException on a failed request.
        ' Nothing here catches it, so it reaches the caller; otherwise the response body comes
        ' back as text.
        Dim response As System.Net.WebResponse = url.GetResponse

        Dim stream As System.IO.Stream = response.GetResponseStream
        Dim sr As New System.IO.StreamReader(stream)

        Dim strResult As String
        strResult = String.Empty

        strResult = sr.ReadToEnd()
        Return strResult

    End Function

   
    ''' <summary>
    ''' Get Text and change language
    ''' </summary>
    ''' <param name="TextStr"></param>
    ''' <returns></returns>
    ''' <remarks>It takes a string and encode it according to the languge selected</remarks>
    Public Function Text_Encoding(ByRef TextStr As String) As String

        ' Option Compare Text makes these item comparisons ignore case. Any other selection,
        ' including none, returns the text unchanged.
        Dim NameCodePage As String = ""

        If FrmMain.ComboLanguagePrint.SelectedItem = "Български" Then
            NameCodePage = "windows-1251"
        ElseIf FrmMain.ComboLanguagePrint.SelectedItem = "Ελληνικά" Then
            NameCodePage = "windows-1253"
        ElseIf FrmMain.ComboLanguagePrint.SelectedItem = "Ελληνικά (DOS)" Then
            NameCodePage = "ibm737"
        ElseIf FrmMain.ComboLanguagePrint.SelectedItem = "OEM United States" Then
            NameCodePage = "ibm437"
        ElseIf FrmMain.ComboLanguagePrint.SelectedItem = "Central European" Then
            NameCodePage = "windows-1250"
        Else
            Return TextStr
        End If


        ' Characters missing from the chosen code page go through the encoding's default fallback
        ' instead of raising an error.
        Dim TargetEncoding = System.Text.Encoding.GetEncoding(NameCodePage)
        Dim buffer As Byte() = TargetEncoding.GetBytes(TextStr) ' μετατρέπει την ελληνική λέξη σε Byte(), windows-1251 for Bulgarian language, CodePages (CP-1253 for greek)

        ' Each encoded byte becomes the character of the same number (ISO-8859-1, on every system),
        ' so the printer path, which writes one byte per character, sends the target code page bytes.
        Text_Encoding = System.Text.Encoding.GetEncoding("iso-8859-1").GetString(buffer)

    End Function
    ''' <summary>
    ''' Encodes as UTF-16 little-endian with no byte order mark, two bytes per character: "AB" gives
    ''' 41 00 42 00.
    ''' </summary>
    Public Function UnicodeStringToBytes(str As String) As Byte()

        Return System.Text.Encoding.Unicode.GetBytes(str)

    End Function

    ''' <summary>
    ''' Twenty slots, indexes 0 to 19.
    ''' </summary>
    Public Got_RFID(19) As String
    ''' <summary>
    ''' Load the List of Combo Consoles from Combobox to  List object.
    ''' </summary>
    ''' <remarks></remarks>
    Public ComboConsole As New List(Of ComboBox)
    Public ComboClient As New List(Of ComboBox)


    ''' <summary>
    ''' Indexed by category number 0 to 8; RecordAvgSample writes CurrentAvgTime only for categories
    ''' 1 and 2.
    ''' </summary>
    Public CurrentAvgTime(8) As Integer
    Public LastTimeService(8) As DateTime
    Public RecallMemory(Total_Consoles) As String
    Public RecallMemoryCat(Total_Consoles) As String

    ''' <summary>
    ''' Five slots each, indexes 0 to 4.
    ''' </summary>
    Public CenterDisplayMemory1(4) As String
    Public CenterDisplayMemory2(4) As String

    ''' <summary>
    ''' Indexed 1 to 20 by CreateArrayTools.
    ''' </summary>
    Public DisplayRedirect(30) As Integer

    Public ScanDisplaysBusy As Boolean = False
    Public SendDisplaysBusy As Boolean = False

    Public ActiveKeypad(33) As Boolean
    Public ActiveDisplay(33) As Boolean
    ''' <summary>
    ''' Six slots, indexes 0 to 5.
    ''' </summary>
    Public ActiveMainDisplay(5) As Boolean

    ''' <summary>
    ''' CreateArrayTools fills these in creation order, so list index n matches the n in the
    ''' control's name and settings key, and the label number is n + 1.
    ''' </summary>
    Public checkClient As New List(Of CheckBox)
    Public checkReader As New List(Of CheckBox)
    Public checkDisplay As New List(Of CheckBox)

    Public Publish As Boolean = False

    Public CookieContainer As New Net.CookieContainer

End Module
