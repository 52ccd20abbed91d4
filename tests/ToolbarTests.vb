Imports System.Drawing
Imports System.IO
Imports System.Threading

''' <summary>J13-J19: key sound, clear, help, about, exit, skins and registration.</summary>
Public Class ToolbarTests
    Private Shared ReadOnly Property CoreDllLog() As String()
        Get
            Dim log As String = Path.Combine(ProgramFolder, "coredll.log")
            Return If(File.Exists(log), File.ReadAllLines(log), New String() {})
        End Get
    End Property

    ''' <summary>J13: the sound button turns the key sound off and on again.</summary>
    <Fact>
    Public Sub KeySoundTurnsOffAndOn()
        Using form = StartProgram(beep:=True)
            Dim before As Integer = CoreDllLog.Length
            Press(form.ButOne)
            Assert.Equal("MessageBeep 1", CoreDllLog.Last())
            ClickToolbar(form, form.MenuBeep)
            Assert.Equal(5, form.MenuBeep.ImageIndex)
            before = CoreDllLog.Length
            Press(form.ButTwo)
            Assert.Equal(before, CoreDllLog.Length)
            ClickToolbar(form, form.MenuBeep)
            Assert.Equal(4, form.MenuBeep.ImageIndex)
            Press(form.ButThree)
            Assert.Equal("MessageBeep 1", CoreDllLog.Last())
            Assert.Equal("123", form.TelNumber.Text)
        End Using
    End Sub

    ''' <summary>J14: clear asks first; No keeps the text, Yes empties To and the message.</summary>
    <Fact>
    Public Sub ClearAsksFirst()
        Using dialogs As New Dialogs, form = StartProgram()
            form.TelNumber.Text = "0777"
            form.Message.Text = "hi"
            dialogs.Answer = DialogResult.No
            ClickToolbar(form, form.MenuClear)
            Assert.Equal("0777hi", form.TelNumber.Text & form.Message.Text)
            dialogs.Answer = DialogResult.Yes
            ClickToolbar(form, form.MenuClear)
            Assert.Equal("", form.TelNumber.Text & form.Message.Text)
            Assert.Equal(New String() {"Are you sure you want to clear the screen?", "Are you sure you want to clear the screen?"}, dialogs.Seen)
        End Using
    End Sub

    ''' <summary>J15: help starts the help viewer at the help page's Main_Contents, which ships beside the program.</summary>
    <Fact>
    Public Sub HelpOpensTheHelpPage()
        Using form = StartProgram()
            ClickToolbar(form, form.MenuHelp)
            Assert.Equal("CreateProcess \windows\PegHelp.exe \windows\1HandSms.htm#Main_Contents", CoreDllLog.Last())
            Assert.Contains("name=""Main_Contents""", File.ReadAllText(Path.Combine(ProgramFolder, "1HandSms.htm")))
        End Using
    End Sub

    ''' <summary>J16: about opens fAbout, which is closed when the main window is active again.</summary>
    <Fact>
    Public Sub AboutClosesWhenTheMainWindowIsActiveAgain()
        Using form = StartProgram()
            ClickToolbar(form, form.MenuAbout)
            Pump(300)
            Assert.True(Gvars.fAbout.Visible)
            form.Activate()
            Pump(500)
            Assert.True(Gvars.fAbout.IsDisposed)
        End Using
    End Sub

    ''' <summary>J17, J18: the skin chosen in the drop-down re-lays the keys, is saved at exit and comes back at the next start, also in the contacts window.</summary>
    <Fact>
    Public Sub SkinIsSavedAtExitAndComesBack()
        Dim config As String = Path.Combine(ProgramFolder, "SmsConfig.cfg")
        Using dialogs As New Dialogs, form = StartProgram(t9:=True, beep:=False, square:=True)
            form.MenuItemRound.PerformClick()
            Assert.Equal(New Rectangle(4, 86, 43, 43), form.ButOne.Bounds)
            Assert.Equal(New Size(43, 43), form.ButOne.Image.Size)
            form.MenuItemSquare.PerformClick()
            Assert.Equal(New Rectangle(5, 121, 50, 31), form.ButOne.Bounds)
            Assert.Equal(New Size(50, 31), form.ButOne.Image.Size)
            form.MenuItemRound.PerformClick()
            dialogs.Answer = DialogResult.No
            ClickToolbar(form, form.MenuExit)
            Assert.Equal(New String() {"True", "False", "False"}, File.ReadAllLines(config))
            Assert.Equal(New String() {"Are you sure you want to exit?"}, dialogs.Seen)
            Assert.True(form.Visible)
        End Using
        Gvars.Skin = True
        Using dialogs As New Dialogs, form As New MainMenu
            form.Show()
            Pump(200)
            Assert.Equal(New Rectangle(4, 86, 43, 43), form.ButOne.Bounds)
            Assert.True(form.invButT9.Visible)
            Assert.Equal(5, form.MenuBeep.ImageIndex)
            Press(form.ButContacts)
            Pump(200)
            Dim list As fContacts = Application.OpenForms.OfType(Of fContacts)().Single()
            Dim round As New Bitmap(Path.Combine(ProgramFolder, "Skins", "Round", "ContactTab", "Add.gif"))
            Assert.Equal(round.GetPixel(0, 0), CType(list.butAddCnt.Image, Bitmap).GetPixel(0, 0))
            list.Close()
            Pump(200)
        End Using
    End Sub

    ''' <summary>J17: Yes at exit ends the program (on a thread of its own, which the program's quit ends).</summary>
    <Fact>
    Public Sub ExitEndsTheProgramAfterAYes()
        Dim closed As Boolean
        Dim failure As Exception = Nothing
        Dim program As New Thread(Sub()
                                      Try
                                          Using dialogs As New Dialogs, form = StartProgram()
                                              dialogs.Answer = DialogResult.Yes
                                              ClickToolbar(form, form.MenuExit)
                                              Pump(200)
                                              closed = form.IsDisposed OrElse Not form.Visible
                                          End Using
                                      Catch problem As Exception
                                          failure = problem
                                      End Try
                                  End Sub)
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        program.Join()
        If failure IsNot Nothing Then Throw failure
        Assert.True(closed)
    End Sub

    ''' <summary>J19: the key entered is stored in the registry and read back at start and at send; the licence check refuses it.</summary>
    <Fact>
    Public Sub RegistrationKeyIsStoredAndRefused()
        Using dialogs As New Dialogs, form = StartProgram()
            dialogs.Steps.Enqueue(Sub(f)
                                      f.Controls.OfType(Of TextBox)().Single().Text = "ABCD-1234"
                                      CType(f.AcceptButton, Button).PerformClick()
                                  End Sub)
            ClickToolbar(form, form.MenuRegister)
            dialogs.WaitForSteps()
            Assert.Equal(New String() {"Registration Successful"}, dialogs.Seen)
            Dim stored As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\1HandSms\CoreDll", True)
            Assert.Equal("ABCD-1234", stored.GetValue("UserKey"))
            Assert.False(CBool(Field(form, "IsRegistered")))
            stored.SetValue("UserKey", "WXYZ-9876")
            form.TelNumber.Text = "1"
            Press(form.ButSend)
            Pump(200)
            Assert.Equal("WXYZ-9876", Field(form, "regkey"))
            Assert.False(CBool(Field(form, "IsRegistered")))
            CloseNotifications()
        End Using
        Using form = StartProgram()
            Assert.Equal("WXYZ-9876", Field(form, "regkey"))
            Assert.False(CBool(Field(form, "IsRegistered")))
        End Using
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\1HandSms")
    End Sub

    ''' <summary>Settings: a line other than exactly "False", or a missing line, turns the setting on; no file leaves them as they are.</summary>
    <Fact>
    Public Sub SettingsLinesOtherThanFalseTurnOn()
        Dim config As String = Path.Combine(ProgramFolder, "SmsConfig.cfg")
        File.WriteAllLines(config, New String() {"false"})
        Using form As New MainMenu
            form.Show()
            Pump(100)
            Assert.True(CBool(Field(form, "T9")))
            Assert.True(Gvars.Beep)
            Assert.True(Gvars.Skin)
        End Using
        File.Delete(config)
        Gvars.Beep = False
        Gvars.Skin = False
        Using form As New MainMenu
            form.Show()
            Pump(100)
            Assert.False(CBool(Field(form, "T9")))
            Assert.False(Gvars.Beep)
            Assert.Equal(New Rectangle(4, 86, 43, 43), form.ButOne.Bounds)
        End Using
    End Sub

    ''' <summary>The title shows the count of the last part up to 160 characters a part, and no part count for one.</summary>
    <Fact>
    Public Sub TitleCountsPartsAtTheirBoundaries()
        Using form = StartProgram()
            For Each count In New Integer() {160, 320, 321, 480, 481, 640, 641}
                form.Message.Text = New String("x"c, count)
                Assert.Equal(count & If(count <= 160, "/160", "/" & ((count - 1) \ 160 + 1) & " SMS"), form.Text)
            Next
        End Using
    End Sub
End Class
