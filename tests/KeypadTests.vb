''' <summary>J2-J5, J8, J9: the keypad in the To field and in the message, smileys and the title counter.</summary>
Public Class KeypadTests
    ''' <summary>The pause after which a pending multi-tap letter is committed, with some room.</summary>
    Private Const Pause As Integer = 1700
    ''' <summary>A long press.</summary>
    Private Const Hold As Integer = 1600

    ''' <summary>J2: digits, long press on 0, Enter, Delete, Left/Right and holding Delete in the To field.</summary>
    <Fact>
    Public Sub NumberEntryInTheToField()
        Using dialogs As New Dialogs, form = StartProgram()
            Tap(form.ButOne, form.ButOne, form.ButOne, form.ButTwo, form.ButThree)
            Assert.Equal("11123", form.TelNumber.Text)
            Press(form.ButZero, Hold)
            Press(form.ButEnt)
            Assert.Equal("11123+;", form.TelNumber.Text)
            Tap(form.ButLeft, form.ButLeft, form.ButDelete)
            Assert.Equal("1112+;", form.TelNumber.Text)
            Assert.Equal(4, form.TelNumber.SelectionStart)
            Press(form.ButRight)
            Assert.Equal(5, form.TelNumber.SelectionStart)
            Press(form.ButDelete, Hold)
            Assert.Equal(";", form.TelNumber.Text)
            Assert.Empty(dialogs.Seen)
        End Using
    End Sub

    ''' <summary>J3: Tab moves typing to the message and back.</summary>
    <Fact>
    Public Sub TabSwitchesBetweenToAndMessage()
        Using form = StartProgram()
            Press(form.ButTab)
            Press(form.ButOne, Hold)
            Assert.Equal("1", form.Message.Text)
            Press(form.ButTab)
            Press(form.ButTwo)
            Assert.Equal("2", form.TelNumber.Text)
            Assert.Equal("1", form.Message.Text)
        End Using
    End Sub

    ''' <summary>J4: multi-tap with its preview, capitals, Caps, long press and the keys 0 and 1.</summary>
    <Fact>
    Public Sub MultiTapTextInTheMessage()
        Using form = StartProgram()
            Press(form.ButTab)
            Tap(form.ButTwo, form.ButTwo)
            Assert.Equal("B", form.Label1.Text)
            Assert.True(form.Label1.Visible)
            Pump(Pause)
            Assert.Equal("B", form.Message.Text)
            Tap(form.ButThree, form.ButTwo)
            Assert.Equal("Bd", form.Message.Text)
            Pump(Pause)
            Assert.Equal("Bda", form.Message.Text)
            Press(form.ButZero)
            Pump(Pause)
            Press(form.ButOne)
            Pump(Pause)
            Press(form.ButFour)
            Pump(Pause)
            Assert.Equal("Bda. G", form.Message.Text)
            Press(form.ButCaps)
            Tap(form.ButEight)
            Pump(Pause)
            Press(form.ButCaps)
            Tap(form.ButEight)
            Pump(Pause)
            Press(form.ButSeven, Hold)
            Assert.Equal("Bda. GTt7", form.Message.Text)
        End Using
    End Sub

    ''' <summary>J5: Enter starts a new line with a capital; Left and Delete take CR LF as one.</summary>
    <Fact>
    Public Sub EditingTheMessageOverLineBreaks()
        Using form = StartProgram()
            Press(form.ButTab)
            Press(form.ButTwo, Hold)
            Press(form.ButEnt)
            Press(form.ButThree)
            Pump(Pause)
            Assert.Equal("2" & vbCrLf & "D", form.Message.Text)
            Press(form.ButLeft)
            Press(form.ButLeft)
            Assert.Equal(1, form.Message.SelectionStart)
            Press(form.ButRight)
            Assert.Equal(3, form.Message.SelectionStart)
            Press(form.ButDelete)
            Assert.Equal("2D", form.Message.Text)
            Assert.Equal(1, form.Message.SelectionStart)
        End Using
    End Sub

    ''' <summary>J8: the smiley panel types its emoticon into the message only.</summary>
    <Fact>
    Public Sub SmileysTypeIntoTheMessage()
        Using form = StartProgram()
            ClickToolbar(form, form.MenuSmiley)
            Assert.True(form.SmileyCntx.Visible)
            Press(form.ButSm1)
            Assert.False(form.SmileyCntx.Visible)
            Assert.Equal("", form.TelNumber.Text & form.Message.Text)
            Press(form.ButTab)
            ClickToolbar(form, form.MenuSmiley)
            Press(form.ButSm1)
            Assert.Equal(":-)", form.Message.Text)
            Assert.False(form.SmileyCntx.Visible)
            ClickToolbar(form, form.MenuSmiley)
            Press(form.ButSm9)
            Assert.Equal(":-):-x", form.Message.Text)
        End Using
    End Sub

    ''' <summary>J9: the title counts characters and SMS parts.</summary>
    <Fact>
    Public Sub TitleCountsCharactersAndParts()
        Using form = StartProgram()
            form.Message.Text = "hello"
            Assert.Equal("5/160", form.Text)
            form.Message.Text = New String("x"c, 161)
            Assert.Equal("161/2 SMS", form.Text)
            form.Message.Text = ""
            Assert.Equal("1HandSms", form.Text)
        End Using
    End Sub

    ''' <summary>Each key's multi-tap cycle, previewed in Label1, and its wrap-around to the first entry.</summary>
    <Fact>
    Public Sub EachKeyCyclesItsCharactersAndWraps()
        Using form = StartProgram()
            Press(form.ButTab)
            Press(form.ButTwo)
            Pump(Pause)
            Dim cycles As New List(Of KeyValuePair(Of Control, String())) From {
                New KeyValuePair(Of Control, String())(form.ButOne, {"_", "1", "€", "£", "$", "¥", "*"}),
                New KeyValuePair(Of Control, String())(form.ButTwo, {"a", "b", "c", "2", "ä", "à", "á", "â", "ã", "æ", "ç"}),
                New KeyValuePair(Of Control, String())(form.ButThree, {"d", "e", "f", "3", "è", "é", "ë", "ê"}),
                New KeyValuePair(Of Control, String())(form.ButFour, {"g", "h", "i", "4", "î", "ï", "ì", "í"}),
                New KeyValuePair(Of Control, String())(form.ButFive, {"j", "k", "l", "5", "£"}),
                New KeyValuePair(Of Control, String())(form.ButSix, {"m", "n", "o", "6", "ö", "ô", "ò", "ó", "ø", "ñ"}),
                New KeyValuePair(Of Control, String())(form.ButSeven, {"p", "q", "r", "s", "7", "$", "ß"}),
                New KeyValuePair(Of Control, String())(form.ButEight, {"t", "u", "v", "8", "ü", "ù", "û", "ú"}),
                New KeyValuePair(Of Control, String())(form.ButNine, {"w", "x", "y", "z", "9"}),
                New KeyValuePair(Of Control, String())(form.ButZero, {".", ",", "?", "!", "'", "-", "@", "&", "+", "%", "=", "(", ")", ":", ";", "~", "/", "\", "<", ">", "#", "0"})}
            For Each cycle In cycles
                For i As Integer = 0 To cycle.Value.Length
                    Press(cycle.Key)
                    Assert.Equal(cycle.Value(i Mod cycle.Value.Length), form.Label1.Text)
                Next
            Next
            Pump(Pause)
            Assert.Equal("A adgjmptw.", form.Message.Text)
        End Using
    End Sub

    ''' <summary>A capital follows ".", "?", "!" and a new line, also across a space; "," and "'" do not give one.</summary>
    <Fact>
    Public Sub ShiftAfterSentencePunctuation()
        Using form = StartProgram()
            Press(form.ButTab)
            For Each zeroTaps As Integer In New Integer() {0, 1, 2, 3, 4, 5}
                For i As Integer = 1 To zeroTaps
                    Press(form.ButZero)
                Next
                Pump(Pause)
                Press(form.ButTwo)
                Pump(Pause)
            Next
            Press(form.ButZero)
            Pump(Pause)
            Press(form.ButOne)
            Press(form.ButTwo)
            Press(form.ButEnt)
            Press(form.ButTwo)
            Pump(Pause)
            Assert.Equal("A.A,a?A!A'a. A" & vbCrLf & "A", form.Message.Text)
        End Using
    End Sub

    ''' <summary>Holding Left/Right repeats and the caret stops at both ends; Delete at the start removes nothing, and on a selection removes just that.</summary>
    <Fact>
    Public Sub CaretStopsAtTheEndsAndDeleteTakesTheSelection()
        Using form = StartProgram()
            Tap(form.ButOne, form.ButTwo, form.ButThree)
            Press(form.ButLeft, Hold)
            Press(form.ButDelete)
            Assert.Equal("123", form.TelNumber.Text)
            Assert.Equal(0, form.TelNumber.SelectionStart)
            Press(form.ButRight, Hold)
            Press(form.ButDelete)
            Assert.Equal("12", form.TelNumber.Text)
            Press(form.ButTab)
            Press(form.ButFour, Hold)
            Press(form.ButFive, Hold)
            Press(form.ButSix, Hold)
            Tap(form.ButRight, form.ButLeft, form.ButLeft)
            Assert.Equal(1, form.Message.SelectionStart)
            form.Message.SelectionLength = 2
            Press(form.ButDelete)
            Assert.Equal("4", form.Message.Text)
            Assert.Equal(1, form.Message.SelectionStart)
        End Using
    End Sub
End Class
