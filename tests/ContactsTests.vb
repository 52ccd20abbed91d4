Imports System.IO

''' <summary>J10-J12: contacts, the Contacts application's command, and sending.</summary>
Public Class ContactsTests
    Private Shared Sub WriteContacts()
        ' The stub numbers contacts by line before sorting, so Smith is Oid 1 and Brown Oid 2,
        ' which the Contacts-command test relies on; Clark is written with no number.
        File.WriteAllLines(Path.Combine(ProgramFolder, "Contacts.txt"), New String() {
            "Smith, Jo|0777", "Brown, Ann|0123", "Clark, Tom|", "Davis, Kim|0456", "Evans, Al|0999"})
    End Sub

    Private Shared ReadOnly Property Outbox() As String
        Get
            Return Path.Combine(ProgramFolder, "Outbox.txt")
        End Get
    End Property

    ''' <summary>J10: the contacts list, its jumps and moves, the send list, and the picked numbers in To.</summary>
    <Fact>
    Public Sub ContactsArePickedIntoTheToField()
        WriteContacts()
        Using dialogs As New Dialogs, form = StartProgram()
            form.TelNumber.Text = "0111"
            Press(form.ButContacts)
            Pump(200)
            Dim list As fContacts = Application.OpenForms.OfType(Of fContacts)().Single()
            ' The expected list is sorted by FileAs and leaves out Clark, the contact with an
            ' empty number.
            Assert.Equal(New String() {"Brown, Ann", "Davis, Kim", "Evans, Al", "Smith, Jo"},
                         list.ListBox1.Items.Cast(Of Object)().Select(Function(item) item.ToString()).ToArray())
            Press(list.butCde)
            Assert.Equal("Davis, Kim", list.ListBox1.SelectedItem.ToString())
            ' Starting from butAb, two butDn presses are expected to land on Evans, Al, the third
            ' entry.
            Press(list.butAb)
            Tap(list.butDn, list.butDn)
            Assert.Equal("Evans, Al", list.ListBox1.SelectedItem.ToString())
            Press(list.butUp)
            ' Davis is added and then removed, and each step shows a message; butRst is then
            ' expected to leave the selection on Smith, Jo.
            Press(list.butAddCnt)
            Press(list.butRmvCnt)
            Press(list.butRst)
            Press(list.butAddCnt)
            Pump(100)
            ' Smith is already on the send list, so this second add shows no message, because the
            ' expected dialogs hold four entries, not five.
            Press(list.butAddCnt)
            Press(list.butAb)
            Press(list.butAddCnt)
            Pump(200)
            Assert.Equal(New String() {"Davis, Kim has been added to the send list.", "Davis, Kim has been removed from the send list.",
                                       "Smith, Jo has been added to the send list.", "Brown, Ann has been added to the send list."}, dialogs.Seen)
            list.Close()
            Pump(300)
            ' Picked entries follow the existing number in the order they were added, each as
            ' 'FileAs' <number>.
            Assert.Equal("0111; 'Smith, Jo' <0777>;  'Brown, Ann' <0123>", form.TelNumber.Text)
            ' Closing the list empties the shared send list, so later tests start with none.
            Assert.Equal(0, Gvars.CountMob())
        End Using
    End Sub

    ''' <summary>J11: the Contacts application's command on a contact appends it to To, caret at the end.</summary>
    <Fact>
    Public Sub ContactsApplicationCommandAppendsTheContact()
        WriteContacts()
        Using form = StartProgram()
            Gvars.menuhandler.PickContact(1)
            Pump(100)
            ' With To empty, the entry is written with a leading space and a closing ";".
            Assert.Equal(" 'Smith, Jo' <0777>;", form.TelNumber.Text)
            Assert.Equal(form.TelNumber.TextLength, form.TelNumber.SelectionStart)
            form.TelNumber.Text = "0123"
            Gvars.menuhandler.PickContact(2)
            ' When To ends without ";", one is put in before the appended entry.
            Assert.Equal("0123; 'Brown, Ann' <0123>;", form.TelNumber.Text)
        End Using
    End Sub

    ''' <summary>J12: each cleaned number gets the message, then the "Message Sent" notification shows.</summary>
    <Fact>
    Public Sub SendingSendsToEachNumber()
        ' The outbox is cleared so that it holds only this test's messages; File.Delete on a
        ' missing file does not throw.
        File.Delete(Outbox)
        Using dialogs As New Dialogs, form = StartProgram()
            form.TelNumber.Text = "0123-456; (789)"
            form.Message.Text = "hi"
            Press(form.ButSend)
            Pump(200)
            Assert.Empty(dialogs.Seen)
            ' Keeping digits, "+" and ";" turns "0123-456; (789)" into "0123456;789", and each
            ' number gets one To/text/-- block from the ohDll stub.
            Assert.Equal("To: 0123456" & vbLf & "hi" & vbLf & "--" & vbLf & "To: 789" & vbLf & "hi" & vbLf & "--" & vbLf, File.ReadAllText(Outbox))
            ' The notification stub's window carries the title as its caption and the text in its
            ' only label.
            Dim bubble As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Text = "1HandSms" AndAlso Not TypeOf f Is MainMenu)
            Assert.Equal("Message Sent", bubble.Controls(0).Text)
            bubble.Close()
        End Using
    End Sub

    ''' <summary>No number, or no message, is refused with its message and nothing is sent.</summary>
    <Fact>
    Public Sub SendingRefusesWithoutNumberOrMessage()
        File.Delete(Outbox)
        Using dialogs As New Dialogs, form = StartProgram()
            ' The text cleans to ";;", so there is no number to send to.
            form.TelNumber.Text = " ;-; "
            form.Message.Text = "hi"
            Press(form.ButSend)
            Pump(200)
            form.TelNumber.Text = "+44 (0) 777"
            form.Message.Text = ""
            Press(form.ButSend)
            Pump(200)
            Assert.Equal(New String() {"Please enter a number ...", "Please enter a Message ..."}, dialogs.Seen)
            ' Neither refusal reached SendMessage, so the outbox file was never created.
            Assert.False(File.Exists(Outbox))
        End Using
    End Sub

    ''' <summary>The cleaning keeps digits, "+" and ";" only, and empty entries between separators are dropped.</summary>
    <Fact>
    Public Sub NumbersAreCleanedAndSplitAtSemicolons()
        File.Delete(Outbox)
        Using dialogs As New Dialogs, form = StartProgram()
            ' The text cleans to "+440777;;;0888;", and dropping the empty entries leaves two
            ' numbers.
            form.TelNumber.Text = "'Jo' <+44 (0) 777>;;; x0888 ;"
            form.Message.Text = "yo"
            Press(form.ButSend)
            Pump(200)
            Assert.Equal(New String() {"To: +440777", "To: 0888"}, File.ReadAllLines(Outbox).Where(Function(l) l.StartsWith("To: ")).ToArray())
            CloseNotifications()
        End Using
    End Sub

    ''' <summary>The send list takes a number once, removes only what it holds, and finds by 1-based position.</summary>
    <Fact>
    Public Sub SendListAddsOnceAndRemovesWhatItHolds()
        ' The send list is shared state, so anything other tests left behind is removed first.
        While Gvars.CountMob() > 0
            Gvars.RemoveMob(Gvars.GetMob(1))
        End While
        Assert.True(Gvars.AddMob("a"))
        Assert.True(Gvars.AddMob("b"))
        Assert.False(Gvars.AddMob("a"))
        Assert.Equal(2, Gvars.SearchMob("b"))
        Assert.Equal(-1, Gvars.SearchMob("c"))
        Assert.False(Gvars.RemoveMob("c"))
        Assert.True(Gvars.RemoveMob("a"))
        ' Removing "a" moves "b" from position 2 to position 1.
        Assert.Equal(1, Gvars.SearchMob("b"))
        Assert.Equal(1, Gvars.CountMob())
        ' The list is left empty for the tests that follow.
        Gvars.RemoveMob("b")
    End Sub
End Class
