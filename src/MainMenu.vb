' Defines the main Windows CE form: on-screen keys drawn as PictureBoxes, a ToolBar with menu
' buttons, a panel of smiley keys, several timers, and private fields for input state, sound and
' registration. Shared Main starts the message loop on a new instance. The constructor first lets
' InitializeComponent build every control, then routes each key's DoubleClick back into its Click
' event. Handlers elsewhere in the class attach through the WithEvents fields and share the state
' fields declared here.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports InTheHand.Net.Sockets
Imports InTheHand.Net
Imports InTheHand.Net.Bluetooth
Imports System.Data.SqlServerCe
Imports InTheHand.Contacts.Pim
Imports InTheHand.PocketOutlook
Imports System.IO
Imports OpenNETCF.Win32.Registry

Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class bind with Handles clauses. The controls
    ''' assigned to these fields are created and placed by InitializeComponent, so they are Nothing
    ''' until the constructor has called it.
    ''' </summary>
    Friend WithEvents invButT9 As System.Windows.Forms.PictureBox
    Friend WithEvents invButDelete As System.Windows.Forms.PictureBox
    Friend WithEvents TelNumber As System.Windows.Forms.TextBox
    Friend WithEvents invButZero As System.Windows.Forms.PictureBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ButEnt As System.Windows.Forms.PictureBox
    Friend WithEvents invButWords As System.Windows.Forms.PictureBox
    Friend WithEvents invButEnt As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuClear As System.Windows.Forms.ToolBarButton
    Friend WithEvents invButTab As System.Windows.Forms.PictureBox
    Friend WithEvents MenuExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents invButNine As System.Windows.Forms.PictureBox
    Friend WithEvents MenuHelp As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuSmiley As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuBeep As System.Windows.Forms.ToolBarButton
    Friend WithEvents invButEight As System.Windows.Forms.PictureBox
    Friend WithEvents MenuAddDic As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuAbout As System.Windows.Forms.ToolBarButton
    Friend WithEvents SmileyCntx As System.Windows.Forms.Panel
    Friend WithEvents invButSeven As System.Windows.Forms.PictureBox
    Friend WithEvents ButSm1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButSm5 As System.Windows.Forms.PictureBox
    Friend WithEvents BackGround As System.Windows.Forms.PictureBox
    Friend WithEvents ButSm9 As System.Windows.Forms.PictureBox
    Friend WithEvents invButCaps As System.Windows.Forms.PictureBox
    Friend WithEvents ButSm4 As System.Windows.Forms.PictureBox
    Friend WithEvents ButSm2 As System.Windows.Forms.PictureBox
    Friend WithEvents ButSm3 As System.Windows.Forms.PictureBox
    Friend WithEvents invButSix As System.Windows.Forms.PictureBox
    Friend WithEvents ButSm7 As System.Windows.Forms.PictureBox
    Friend WithEvents ButSm6 As System.Windows.Forms.PictureBox
    Friend WithEvents ButSm8 As System.Windows.Forms.PictureBox
    Friend WithEvents invSm4 As System.Windows.Forms.PictureBox
    Friend WithEvents invButFive As System.Windows.Forms.PictureBox
    Friend WithEvents invSm2 As System.Windows.Forms.PictureBox
    Friend WithEvents invSm1 As System.Windows.Forms.PictureBox
    Friend WithEvents invSm3 As System.Windows.Forms.PictureBox
    Friend WithEvents invButFour As System.Windows.Forms.PictureBox
    Friend WithEvents invSm5 As System.Windows.Forms.PictureBox
    Friend WithEvents invSm7 As System.Windows.Forms.PictureBox
    Friend WithEvents invSm6 As System.Windows.Forms.PictureBox
    Friend WithEvents invButThree As System.Windows.Forms.PictureBox
    Friend WithEvents invButTwo As System.Windows.Forms.PictureBox
    Friend WithEvents invSm8 As System.Windows.Forms.PictureBox
    Friend WithEvents invButSend As System.Windows.Forms.PictureBox
    Friend WithEvents MenuRegister As System.Windows.Forms.ToolBarButton
    Friend WithEvents invSm9 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuSkin As System.Windows.Forms.ToolBarButton
    Friend WithEvents invButRight As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' This is private, unlike the Friend controls around it. Its events reach this form through
    ''' Handles clauses because of WithEvents.
    ''' </summary>
    Private WithEvents Notif_Eng As OpenNETCF.Notification.NotificationEngine
    Friend WithEvents invButContacts As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemRound As System.Windows.Forms.MenuItem
    Friend WithEvents invButLeft As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItemSquare As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' This is the Windows CE soft input panel component.
    ''' </summary>
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents invButOne As System.Windows.Forms.PictureBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents LabelTo As System.Windows.Forms.PictureBox
    Friend WithEvents ButDelete As System.Windows.Forms.PictureBox
    Friend WithEvents ButLeft As System.Windows.Forms.PictureBox
    Friend WithEvents LeftButTmr As System.Windows.Forms.Timer
    Friend WithEvents ButContacts As System.Windows.Forms.PictureBox
    Friend WithEvents ButTab As System.Windows.Forms.PictureBox
    Friend WithEvents ButRight As System.Windows.Forms.PictureBox
    Friend WithEvents ButSend As System.Windows.Forms.PictureBox
    Friend WithEvents ButOne As System.Windows.Forms.PictureBox
    Friend WithEvents ButT9 As System.Windows.Forms.PictureBox
    Friend WithEvents ButTwo As System.Windows.Forms.PictureBox
    Friend WithEvents DelButTmr As System.Windows.Forms.Timer
    Friend WithEvents ButThree As System.Windows.Forms.PictureBox
    Friend WithEvents ButZero As System.Windows.Forms.PictureBox
    Friend WithEvents ButFour As System.Windows.Forms.PictureBox
    Friend WithEvents ButFive As System.Windows.Forms.PictureBox
    Friend WithEvents ButWords As System.Windows.Forms.PictureBox
    Friend WithEvents ButSix As System.Windows.Forms.PictureBox
    Friend WithEvents ButCaps As System.Windows.Forms.PictureBox
    Friend WithEvents ButSeven As System.Windows.Forms.PictureBox
    Friend WithEvents ButNine As System.Windows.Forms.PictureBox
    Friend WithEvents RightButTmr As System.Windows.Forms.Timer
    Friend WithEvents ButEight As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' These are per-instance flags and counters that all start cleared, so every new form begins
    ''' in the same input state.
    ''' </summary>
    Private Caps As Boolean = False
    Private TabPosition As Boolean = False
    Private T9 As Boolean = False
    Private TickCount As Integer = 0
    Private TimerStartedBy As String
    Private Timer2StartedBy As String
    Private Timer2TickCount As Integer = 0
    Private clickCount As Integer
    Private InsertThis As String
    Private Shift As Boolean = False
    ''' <summary>
    ''' The Sound object is built when the form instance is created, before the constructor body
    ''' runs. Windows CE paths have no drive letter and start from the root, so the path is
    ''' absolute.
    ''' </summary>
    Private sound As New ohDll.Sound("\windows\msgbox.wav")
    Private LastSelection As Integer = 0
    Private LeftButTT As Integer = 0
    Private RightButTT As Integer = 0
    Private DelButTT As Integer = 0
    'These will be output from the select count function to calc the total words on dic.
    Private DelisCalling As Boolean = False
    ''' <summary>
    ''' A Visual Basic Collection is 1-based, so the first item is at index 1, not 0.
    ''' </summary>
    Private NumList As New Collection 'List of all matching Nums and (Words) in a list

    'Registration
    Private IsRegistered As Boolean = False
    Private regkey As String = "00000"
    'Security key for the registration file
    Private testkey As Byte() = New Byte(55) {} 'placeholder: registration key

    ''' <summary>
    ''' This declares the Windows CE CreateProcess from coredll.dll. On CE, the process and thread
    ''' attributes, handle inheritance, environment, current directory and startup info are
    ''' unsupported and must be zero. Declaring them ByVal Integer lets callers simply pass 0. The
    ''' last argument is also an Integer, so callers can pass 0 there, but the new process's handles
    ''' cannot come back through it as a structure. A nonzero return means the process started.
    ''' </summary>
    Public Declare Function CreateProcess Lib "coredll.dll" (ByVal imageName As String, _
    ByVal cmdLine As String, _
    ByVal lpProcessAttributes As Integer, _
    ByVal lpThreadAttributes As Integer, _
    ByVal boolInheritHandles As Integer, _
    ByVal dwCreationFlags As Integer, _
    ByVal lpEnvironment As Integer, _
    ByVal lpszCurrentDir As Integer, _
    ByVal si As Integer, _
    ByVal pi As Integer) As Integer

    ''' <summary>
    ''' Shared, so it is worked out once for the class. Windows CE has no current directory, so
    ''' files next to the program have to be found from the assembly's own folder.
    ''' </summary>
    Public Shared Path As Object = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

    ''' <summary>
    ''' This is the shared entry point. Application.Run shows the form and blocks until it closes,
    ''' so code after this call would run only at shutdown.
    ''' </summary>
    Public Shared Sub Main()
        Application.Run(New MainMenu())
    End Sub

    ''' <summary>
    ''' The order in this constructor matters. Both loops read collections that InitializeComponent
    ''' fills. If the loops ran earlier, Controls would be empty and SmileyCntx would be Nothing,
    ''' which throws a NullReferenceException.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The phone raises Click for every tap on a key. Desktop Windows Forms raises DoubleClick
        ' instead for a quick second tap, so that is handed on as a Click.
        For Each key As Control In Controls
            ' Form.Controls lists only direct children of the form. The panel SmileyCntx is wired
            ' here itself, but the keys inside it are not reached, hence the second loop.
            AddHandler key.DoubleClick, AddressOf Key_DoubleClick
        Next
        ' This covers the smiley keys nested in the panel. Deeper nesting would not be reached,
        ' because neither loop recurses.
        For Each key As Control In SmileyCntx.Controls
            AddHandler key.DoubleClick, AddressOf Key_DoubleClick
        Next
    End Sub

    ''' <summary>
    ''' This single handler serves every key. InvokeOnClick raises the Click event of whichever
    ''' control sent the DoubleClick, so that control's own Click handler runs with the same
    ''' EventArgs. The handler attached to a panel forwards to the panel's Click in the same way.
    ''' </summary>
    Private Sub Key_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        InvokeOnClick(sender, e)
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' This only defers to the base Form. The base class disposes the child controls, but the
        ' Sound object and the timers are not released here.
        MyBase.Dispose(disposing)
    End Sub

End Class
