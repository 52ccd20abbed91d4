Imports System.Reflection

''' <summary>
''' Drives the program's forms as a user does: presses keys through their mouse and click events,
''' lets the timers tick through the message loop, and answers the modal boxes that appear.
''' </summary>
Public Module Ui
    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private lastTapped As Control
    Private lastTap As DateTime

    ''' <summary>The folder of the program, where it reads its settings, skins and word list.</summary>
    Public ReadOnly Property ProgramFolder() As String
        Get
            Return IO.Path.GetDirectoryName(GetType(MainMenu).Assembly.Location)
        End Get
    End Property

    ''' <summary>Runs the message loop for the given time.</summary>
    Public Sub Pump(ByVal milliseconds As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While DateTime.Now < until
    End Sub

    Private Sub Raise(ByVal control As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, Hidden).Invoke(control, New Object() {e})
    End Sub

    ''' <summary>
    ''' Presses and releases a control, holding it for the given time. As Windows Forms does, a
    ''' second tap on the same control within the double-click time raises DoubleClick, not Click,
    ''' and either comes before MouseUp.
    ''' </summary>
    Public Sub Press(ByVal control As Control, Optional ByVal holdMilliseconds As Integer = 0)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
        Raise(control, "OnMouseDown", e)
        If holdMilliseconds > 0 Then Pump(holdMilliseconds)
        Dim second As Boolean = control Is lastTapped AndAlso (DateTime.Now - lastTap).TotalMilliseconds < SystemInformation.DoubleClickTime
        Raise(control, If(second, "OnDoubleClick", "OnClick"), e)
        lastTapped = If(second, Nothing, control)
        lastTap = DateTime.Now
        Raise(control, "OnMouseUp", e)
        Application.DoEvents()
    End Sub

    ''' <summary>Presses each control in turn.</summary>
    Public Sub Tap(ByVal ParamArray controls() As Control)
        For Each control As Control In controls
            Press(control)
        Next
    End Sub

    ''' <summary>Starts the program as Main does, with the given settings in SmsConfig.cfg.</summary>
    Public Function StartProgram(Optional ByVal t9 As Boolean = False, Optional ByVal beep As Boolean = False, Optional ByVal square As Boolean = True) As MainMenu
        IO.File.WriteAllLines(IO.Path.Combine(ProgramFolder, "SmsConfig.cfg"), New String() {t9.ToString(), beep.ToString(), square.ToString()})
        Dim form As New MainMenu
        form.Show()
        Pump(100)
        Return form
    End Function

    ''' <summary>Clicks a button of the toolbar.</summary>
    Public Sub ClickToolbar(ByVal form As MainMenu, ByVal button As ToolBarButton)
        GetType(ToolBar).GetMethod("OnButtonClick", Hidden).Invoke(form.ToolBar1, New Object() {New ToolBarButtonClickEventArgs(button)})
        Application.DoEvents()
    End Sub

    ''' <summary>Closes the notifications that sending left open.</summary>
    Public Sub CloseNotifications()
        For Each bubble In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not TypeOf f Is MainMenu).ToArray()
            bubble.Close()
        Next
    End Sub

    ''' <summary>Reads a field of the form that the program keeps to itself.</summary>
    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, Hidden).GetValue(target)
    End Function

    ''' <summary>Calls a method of the form that the program keeps to itself.</summary>
    Public Function Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Hidden).Invoke(target, args)
    End Function
End Module

''' <summary>
''' Watches for the modal boxes that the program shows, records their text and answers them, so
''' that a test is never left waiting on one. The steps are done one a time on the program's
''' other form that is open (the dictionary, the contacts), from its message loop.
''' </summary>
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Public ReadOnly Steps As New Queue(Of Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Private busy As Boolean
    Private failure As Exception
    Private WithEvents watch As New Timer

    Public Sub New()
        watch.Interval = 50
        watch.Enabled = True
    End Sub

    Private Sub watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles watch.Tick
        Dim other As Form = Nothing
        For Each open As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If Not open.Visible OrElse handled.Contains(open) Then Continue For
            If open.GetType().Name = "MessageBoxForm" Then
                handled.Add(open)
                Seen.Add(CStr(open.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(open)))
                open.DialogResult = Answer
                Return
            ElseIf Not TypeOf open Is MainMenu Then
                other = open
            End If
        Next
        If busy OrElse Steps.Count = 0 OrElse other Is Nothing Then Return
        busy = True
        Dim nextStep As Action(Of Form) = Steps.Dequeue()
        other.BeginInvoke(New MethodInvoker(Sub()
                                                Try
                                                    nextStep(other)
                                                Catch problem As Exception
                                                    If failure Is Nothing Then failure = problem
                                                    Steps.Clear()
                                                    other.Close()
                                                Finally
                                                    busy = False
                                                End Try
                                            End Sub))
    End Sub

    ''' <summary>Runs the message loop until every step is done.</summary>
    Public Sub WaitForSteps()
        Dim until As DateTime = DateTime.Now.AddSeconds(20)
        Do While (Steps.Count > 0 OrElse busy) AndAlso DateTime.Now < until
            Pump(50)
        Loop
        If failure IsNot Nothing Then Throw New Exception("A step failed", failure)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        watch.Dispose()
    End Sub
End Class
