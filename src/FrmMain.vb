Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private I As Integer
    Private MyDB As dbManagement
    Private hw As clsComputerInfo

    ''' <summary>
    ''' At class level, Dim declares a Private field. So pages, readBuffer, listener, listenThread,
    ''' strHostName, strHostIP and ServerListening are visible only inside FrmMain, unlike the
    ''' Public fields.
    ''' </summary>
    Dim pages As Dictionary(Of Integer, pageDetails)
    Private maxPagesWide As Integer
    Private maxPagesTall As Integer
    Private addr As IPAddress()
    Public MASTER_HEADER As String
    ''' <summary>
    ''' Being a Const, this allocates nothing by itself. readBuffer below stays Nothing until an
    ''' array is assigned to it.
    ''' </summary>
    Private Const BYTES_TO_READ As Integer = 10000
    Dim readBuffer As Byte()

    Dim listener As TcpListener
    ''' <summary>
    ''' A Thread created with default settings is a foreground thread. While it runs, it keeps the
    ''' process alive after this form closes, unless IsBackground is set before Start or the thread
    ''' ends by itself.
    ''' </summary>
    Dim listenThread As Thread
    ''' <summary>
    ''' List(Of T) is not thread-safe. If listenThread and the UI thread both reach this list, every
    ''' read and write must go through one shared lock, or an enumeration can fail while another
    ''' thread adds or removes a client.
    ''' </summary>
    Public clients As List(Of ConnectedClient)

    Dim strHostName As String 'the pc name fild
    Dim strHostIP As String 'The local ip

    ''' <summary>
    ''' Starts as False, as do Timeout, PrinterScan, FirstDisplaysUpdate and SwitchDisplays, because
    ''' nothing in these declarations sets them.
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
    ''' <summary>
    ''' Being a Public Const, its value 4 is copied into every compiled use, so other assemblies
    ''' keep 4 until they are rebuilt. ScanDisplaysDivide below is a separate field that starts at
    ''' 0, not 4, until code assigns it.
    ''' </summary>
    Public Const ScanDisplaysDivide_val As Integer = 4
    Public ScanDisplaysDivide As Integer
    Public SwitchDisplays As Boolean

    ''' <summary>
    ''' Timers, BackgroundWorkers, the ToolTip, the NotifyIcon, the PrintDocument and the
    ''' OpenFileDialog are components, not controls. They never appear in the Controls collection of
    ''' the form and are not disposed through it.
    ''' </summary>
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
End Class
