' Holds plain data classes for category, ticket, screen and printer information, plus
' ConnectedClient, which wraps one TCP connection. Most data classes preset a Type field to a
' fixed tag, so each instance carries its kind without the caller setting it. ConnectedClient
' attaches its receive handler and then starts an asynchronous read. Each completed read is
' decoded as UTF-8 and raised as dataReceived, and then the next read is started. A failed read or
' a closed connection makes it call the parent form's removeClient and stop reading, while
' SendMessage writes text back over the same stream.
Imports System.IO


Public Class clsFTPUploads

    Public Class Category
        Public Type As String = "Cat"
        Public Checked As Boolean
        Public CategoryName As String
        Public Queue As String
        Public PeopleWaiting As String
        Public AVGtime As String
        Public LastServiceTime As String
        Public ClientInfo As String
        Public Adreess As String
        Public SerialNr As String    'Will be uniek per machine to identify
        Public UpDateTime As String
        Public TimeZone As String
        Public Version As String
        Public Culture As String
        Public UICulture As String
    End Class

    Public Class ClientInfo
        'Client info
        Public Name As String
        Public Adreess As String
        ''' <summary>
        ''' SerialNr and UpDateTime are Integer here but String in Category, so values moved between
        ''' the two need converting.
        ''' </summary>
        Public SerialNr As Integer
        Public UpDateTime As Integer
    End Class
End Class

Public Class clsPOSinfo


    Public Class Instruction

        Public Type As String = "call"
        Public Password As String
        Public PosNr As String
        Public CategoryNr As String

    End Class

    Public Class Posdata
        Public Type As String = "category"
        Public Password As String
        Public CategoryNr As String
        Public CategoryName As String
        Public Queue As String
        Public PeopleWaiting As String
        Public AVGtime As String
        Public LastServiceTime As String
        Public Note As String
    End Class

    Public Class PosTicket
        Public Type As String = "ticket"
        Public CategoryNr As String
        Public CategoryName As String
        Public TicketNumber As String
        Public QueueNow As String
        Public PeopleWaiting As String
        Public AVGtime As String
        Public LastServiceTime As String
        Public Note As String
    End Class
    Public Class Categoriessave
        Public Type As String = "categories_save"
        Public Category1 As String
        Public Category2 As String
        Public Category3 As String
        Public Category4 As String
        Public Category5 As String
        Public Category6 As String
    End Class
    Public Class Printersave
        Public Type As String = "printer_save"
        Public ServiceTitle As String
        Public ServiceSubTitle As String
        Public PeopleWaitingMsg As String
        Public AvgTimeMsg As String
        Public SubMessage As String
        Public Logo As String
    End Class
    Public Class ScreenRow

        Public Queue As Integer
        Public Category As String
        Public CategoryNr As Integer
        Public Pos As Integer
        Public time As String
        Public Type As String = "Screen_Row"
        Public title As String
    End Class
    Public Class StaticScreenRow

        Public Queue As String
        Public Category As String
        Public Color As Integer
        Public time As String
        Public Pos As String
        ''' <summary>
        ''' Defaults to 3 when the caller leaves it unset.
        ''' </summary>
        Public SoundSec As Integer = 3
    End Class
    Public Class ScreenHeader
        ''' <summary>
        ''' Unlike most classes here, type has no preset value and stays Nothing unless a caller
        ''' sets it.
        ''' </summary>
        Public type As String
        Public Title As String
        Public Subtitle As String

    End Class

End Class

Public Class ConnectedClient
    ''' <summary>
    ''' The client and form are kept for the object's life, and the form is what drops this client
    ''' when the connection ends.
    ''' </summary>
    Public Sub New(ByVal client As Net.Sockets.TcpClient, ByVal parentForm As FrmMain, ByVal received As dataReceivedEventHandler)
        mParentForm = parentForm
        mClient = client
        ' The handler is attached before reading starts, so no data arrives unheard.
        AddHandler dataReceived, received
        ' Reads at most BYTES_TO_READ bytes, and doRead runs when they arrive, possibly on a
        ' thread other than the form's UI thread.
        mClient.GetStream.BeginRead(readBuffer, 0, BYTES_TO_READ, AddressOf doRead, Nothing)
    End Sub

    Private mClient As Net.Sockets.TcpClient

    Private Const BYTES_TO_READ As Integer = 255
    ''' <summary>
    ''' The array bound makes it 256 bytes long (indexes 0 to 255), but each read fills only the
    ''' first 255.
    ''' </summary>
    Private readBuffer(BYTES_TO_READ) As Byte
    ''' <summary>
    ''' Keeps the bytes of a character that a read cut off until the next read completes it.
    ''' </summary>
    Private decoder As Text.Decoder = Text.Encoding.UTF8.GetDecoder()

    Dim mUsername As String
    Private mParentForm As FrmMain

    Public Property Username() As String
        Get
            Return mUsername
        End Get
        Set(ByVal value As String)
            mUsername = value
        End Set
    End Property
    ''' <summary>
    ''' Finishes one pending read and raises its text. It then starts the next read, so this client
    ''' has only one read in flight at a time. Every failure path hands the client to removeClient
    ''' and ends the read loop.
    ''' </summary>
    Private Sub doRead(ByVal ar As IAsyncResult)

        Dim BytesRead As Integer

        Try
            ' EndRead throws if the connection broke while the read was pending.
            BytesRead = mClient.GetStream.EndRead(ar)
        Catch ex As Exception
            mParentForm.removeClient(Me)

            Exit Sub
        End Try


        If BytesRead > 0 Then

            ' One read may hold part of a message or several messages, and dataReceived gets each
            ' chunk as it came. With the bytes kept from the last read, a read gives at most one
            ' character more than it has bytes, and chars holds that many.
            Dim chars(BytesRead) As Char
            ' GetChars returns how many characters it wrote. For example, if a read ends with two
            ' of the three bytes of a character, those two bytes stay in the decoder and that
            ' character is emitted at the start of the next read.
            Dim message As String = New String(chars, 0, decoder.GetChars(readBuffer, 0, BytesRead, chars, 0))

            RaiseEvent dataReceived(Me, message)

        Else
            ' The remote side closed the connection.
            mParentForm.removeClient(Me)
            Exit Sub
        End If

        Try
            ' The next read starts only after the event handlers return, so one client's chunks
            ' reach the handlers in order and one at a time.
            mClient.GetStream.BeginRead(readBuffer, 0, BYTES_TO_READ, AddressOf doRead, Nothing)
        Catch ex As Exception
            mParentForm.removeClient(Me)
        End Try
    End Sub
    Public Sub SendMessage(ByVal msg As String, Optional ByVal encoding As Text.Encoding = Nothing)
        Try
            ' Without an encoding, UTF-8 without a byte order mark is used, so no marker bytes
            ' come before each message. The writer is flushed but not disposed, because disposing
            ' it would close the client's network stream.
            Dim writer As New IO.StreamWriter(mClient.GetStream, If(encoding, New Text.UTF8Encoding(False)))
            writer.Write(msg)
            writer.Flush()
        Catch ex As Exception
            ' A send error is only shown, and the client stays connected and registered.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    Public Event dataReceived(ByVal sender As ConnectedClient, ByVal message As String)
End Class
