Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the pressed image over the key and passes "6" to StartInitializeTimer1. The matching
    ''' MouseUp hides the image and calls InitializeTimer1, the same pairing that every digit key
    ''' below uses.
    ''' </summary>
    Private Sub ButSix_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSix.MouseDown
        invButSix.Visible = True
        invButSix.BringToFront()

        StartInitializeTimer1("6")
    End Sub
    Private Sub ButSix_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSix.MouseUp
        invButSix.Visible = False
        InitializeTimer1()
    End Sub

    ''' <summary>
    ''' Multi-tap key for p, q, r, s, 7, $ and ß, in that order. clickCount counts consecutive
    ''' presses of this key in the Message box, and the press number picks the character. Nothing is
    ''' written into Message here: the choice is only previewed in Label1 and kept in InsertThis.
    ''' </summary>
    Private Sub ButSeven_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButSeven.Click
        If Beep = True Then MessageBeep(1)
        ' Called before clickCount is touched, and with this key's name, so it runs while the
        ' state left by the previous key press is still in place.
        InsertOldTimer2("ButSeven")
        ' A press that follows a different key restarts the count at 0, so the increment below
        ' gives 1 and selects the first letter. For example, if ButEight began the current run,
        ' pressing this key gives p rather than continuing ButEight's count.
        If Timer2StartedBy <> "ButSeven" Then clickCount = 0
        If TabPosition = True Then
            ' Timer2 is started at 100 ms only when it is not already running and T9 is off, and
            ' this key is then recorded as its starter. While Timer2 is running, Timer2StartedBy
            ' keeps its earlier value.
            If Timer2.Enabled = False And T9 = False Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButSeven"
            End If
            ' The count also advances in T9 mode. Timer2TickCount is zeroed on every press in
            ' Message, so each new tap restarts that tick count.
            clickCount = clickCount + 1
            Timer2TickCount = 0
        End If
        ' Character output happens only while Timer1 is enabled. Timer1 is switched off at the end
        ' of the handler in every case, whether or not anything was output.
        If Timer1.Enabled = True Then
            If TabPosition = False Then InsertText("7", "TelNumber")
            If TabPosition = True Then
                If T9 = True Then
                    InsertT9("7")
                Else
                    ' The cycle has seven characters, so the eighth consecutive press wraps back
                    ' to 1. Presses 1 to 7 give p q r s 7 $ ß, and press 8 gives p again.
                    If clickCount = 8 Then clickCount = 1
                    If clickCount = 1 Then
                        ' Either Caps or Shift selects the upper-case form. The digit and the
                        ' symbols at counts 5 to 7 take no notice of either flag.
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "p"
                            InsertThis = "p"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "P"
                            InsertThis = "P"
                        End If
                    End If
                    If clickCount = 2 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "q"
                            InsertThis = "q"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "Q"
                            InsertThis = "Q"
                        End If
                    End If
                    If clickCount = 3 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "r"
                            InsertThis = "r"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "R"
                            InsertThis = "R"
                        End If
                    End If
                    If clickCount = 4 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "s"
                            InsertThis = "s"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "S"
                            InsertThis = "S"
                        End If
                    End If
                    If clickCount = 5 Then
                        Label1.Visible = True
                        Label1.Text = "7"
                        InsertThis = "7"
                    End If
                    If clickCount = 6 Then
                        Label1.Visible = True
                        Label1.Text = "$"
                        InsertThis = "$"
                    End If
                    If clickCount = 7 Then
                        Label1.Visible = True
                        Label1.Text = "ß"
                        InsertThis = "ß"
                    End If
                End If
            End If
        End If
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Passes "7", the digit this key inserts in TelNumber, to StartInitializeTimer1.
    ''' </summary>
    Private Sub ButSeven_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSeven.MouseDown
        invButSeven.Visible = True
        invButSeven.BringToFront()

        StartInitializeTimer1("7")
    End Sub

    Private Sub ButSeven_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSeven.MouseUp
        invButSeven.Visible = False
        InitializeTimer1()
    End Sub

    ''' <summary>
    ''' Multi-tap key for t, u, v, 8, ü, ù, û and ú. It follows the same flow as ButSeven, with
    ''' eight characters per cycle.
    ''' </summary>
    Private Sub ButEight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButEight.Click
        If Beep = True Then MessageBeep(1)
        InsertOldTimer2("ButEight")
        If Timer2StartedBy <> "ButEight" Then clickCount = 0
        If TabPosition = True Then
            If Timer2.Enabled = False And T9 = False Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButEight"
            End If
            clickCount = clickCount + 1
            Timer2TickCount = 0
        End If
        If Timer1.Enabled = True Then
            If TabPosition = False Then InsertText("8", "TelNumber")
            If TabPosition = True Then
                If T9 = True Then
                    InsertT9("8")
                Else
                    ' A ninth consecutive press wraps to 1, giving the cycle t u v 8 ü ù û ú and
                    ' then t again. Count 4, the digit, is the only entry with no upper-case form.
                    If clickCount = 9 Then clickCount = 1
                    If clickCount = 1 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "t"
                            InsertThis = "t"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "T"
                            InsertThis = "T"
                        End If
                    End If
                    If clickCount = 2 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "u"
                            InsertThis = "u"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "U"
                            InsertThis = "U"
                        End If
                    End If
                    If clickCount = 3 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "v"
                            InsertThis = "v"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "V"
                            InsertThis = "V"
                        End If
                    End If
                    If clickCount = 4 Then
                        Label1.Visible = True
                        Label1.Text = "8"
                        InsertThis = "8"
                    End If
                    If clickCount = 5 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "ü"
                            InsertThis = "ü"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "Ü"
                            InsertThis = "Ü"
                        End If
                    End If
                    If clickCount = 6 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "ù"
                            InsertThis = "ù"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "Ù"
                            InsertThis = "Ù"
                        End If
                    End If
                    If clickCount = 7 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "û"
                            InsertThis = "û"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "Û"
                            InsertThis = "Û"
                        End If
                    End If
                    If clickCount = 8 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "ú"
                            InsertThis = "ú"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "Ú"
                            InsertThis = "Ú"
                        End If
                    End If
                End If
            End If
        End If
        Timer1.Enabled = False
    End Sub

    Private Sub ButEight_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButEight.MouseDown
        invButEight.Visible = True
        invButEight.BringToFront()

        StartInitializeTimer1("8")
    End Sub

    Private Sub ButEight_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButEight.MouseUp
        invButEight.Visible = False
        InitializeTimer1()
    End Sub

    ''' <summary>
    ''' Multi-tap key for w, x, y, z and 9. It follows the same flow as ButSeven, with five
    ''' characters per cycle.
    ''' </summary>
    Private Sub ButNine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButNine.Click
        If Beep = True Then MessageBeep(1)
        InsertOldTimer2("ButNine")
        If Timer2StartedBy <> "ButNine" Then clickCount = 0
        If TabPosition = True Then
            If Timer2.Enabled = False And T9 = False Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButNine"
            End If
            clickCount = clickCount + 1
            Timer2TickCount = 0
        End If
        If Timer1.Enabled = True Then
            If TabPosition = False Then InsertText("9", "TelNumber")
            If TabPosition = True Then
                If T9 = True Then
                    InsertT9("9")
                Else
                    ' The sixth consecutive press wraps to 1. For example, six quick taps in lower
                    ' case end on w.
                    If clickCount = 6 Then clickCount = 1
                    If clickCount = 1 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "w"
                            InsertThis = "w"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "W"
                            InsertThis = "W"
                        End If
                    End If
                    If clickCount = 2 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "x"
                            InsertThis = "x"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "X"
                            InsertThis = "X"
                        End If
                    End If
                    If clickCount = 3 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "y"
                            InsertThis = "y"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "Y"
                            InsertThis = "Y"
                        End If
                    End If
                    If clickCount = 4 Then
                        If Caps = False And Shift = False Then
                            Label1.Visible = True
                            Label1.Text = "z"
                            InsertThis = "z"
                        ElseIf Caps = True Or Shift = True Then
                            Label1.Visible = True
                            Label1.Text = "Z"
                            InsertThis = "Z"
                        End If
                    End If
                    If clickCount = 5 Then
                        Label1.Visible = True
                        Label1.Text = "9"
                        InsertThis = "9"
                    End If
                End If
            End If
        End If
        Timer1.Enabled = False
    End Sub

    Private Sub ButNine_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButNine.MouseDown
        invButNine.Visible = True
        invButNine.BringToFront()

        StartInitializeTimer1("9")
    End Sub

    Private Sub ButNine_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButNine.MouseUp
        invButNine.Visible = False
        InitializeTimer1()
    End Sub

    ''' <summary>
    ''' Punctuation key that cycles through 22 symbols in Message and inserts 0 in TelNumber. Unlike
    ''' the letter keys, it starts Timer2 without checking T9, and in T9 mode it calls initt9 and
    ''' then still runs the symbol cycle.
    ''' </summary>
    Private Sub ButZero_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButZero.Click
        If Beep = True Then MessageBeep(1)
        InsertOldTimer2("ButZero")
        If Timer2StartedBy <> "ButZero" Then clickCount = 0
        If TabPosition = True Then
            ' There is no T9 condition here, so this key starts Timer2 even while T9 is on.
            If Timer2.Enabled = False Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButZero"
            End If
            clickCount = clickCount + 1
            Timer2TickCount = 0
        End If
        If Timer1.Enabled = True Then
            If TabPosition = False Then InsertText("0", "TelNumber")
            If TabPosition = True Then
                ' There is no Else, so the T9 case carries on into the symbol selection below once
                ' initt9 has run.
                If T9 = True Then
                    initt9()
                End If
                ' The cycle has twenty-two symbols, and count 23 wraps to 1. For example, 3 taps
                ' give ?, 22 taps give 0, and 23 taps give . again. Caps and Shift are not
                ' consulted for any of them.
                If clickCount = 23 Then clickCount = 1
                If clickCount = 1 Then
                    Label1.Visible = True
                    Label1.Text = "."
                    InsertThis = "."
                End If
                If clickCount = 2 Then
                    Label1.Visible = True
                    Label1.Text = ","
                    InsertThis = ","
                End If
                If clickCount = 3 Then
                    Label1.Visible = True
                    Label1.Text = "?"
                    InsertThis = "?"
                End If
                If clickCount = 4 Then
                    Label1.Visible = True
                    Label1.Text = "!"
                    InsertThis = "!"
                End If
                If clickCount = 5 Then
                    Label1.Visible = True
                    Label1.Text = "'"
                    InsertThis = "'"
                End If
                If clickCount = 6 Then
                    Label1.Visible = True
                    Label1.Text = "-"
                    InsertThis = "-"
                End If
                If clickCount = 7 Then
                    Label1.Visible = True
                    Label1.Text = "@"
                    InsertThis = "@"
                End If
                If clickCount = 8 Then
                    Label1.Visible = True
                    Label1.Text = "&"
                    InsertThis = "&"
                End If
                If clickCount = 9 Then
                    Label1.Visible = True
                    Label1.Text = "+"
                    InsertThis = "+"
                End If
                If clickCount = 10 Then
                    Label1.Visible = True
                    Label1.Text = "%"
                    InsertThis = "%"
                End If
                If clickCount = 11 Then
                    Label1.Visible = True
                    Label1.Text = "="
                    InsertThis = "="
                End If
                If clickCount = 12 Then
                    Label1.Visible = True
                    Label1.Text = "("
                    InsertThis = "("
                End If
                If clickCount = 13 Then
                    Label1.Visible = True
                    Label1.Text = ")"
                    InsertThis = ")"
                End If
                If clickCount = 14 Then
                    Label1.Visible = True
                    Label1.Text = ":"
                    InsertThis = ":"
                End If
                If clickCount = 15 Then
                    Label1.Visible = True
                    Label1.Text = ";"
                    InsertThis = ";"
                End If
                If clickCount = 16 Then
                    Label1.Visible = True
                    Label1.Text = "~"
                    InsertThis = "~"
                End If
                If clickCount = 17 Then
                    Label1.Visible = True
                    Label1.Text = "/"
                    InsertThis = "/"
                End If
                If clickCount = 18 Then
                    Label1.Visible = True
                    Label1.Text = "\"
                    InsertThis = "\"
                End If
                If clickCount = 19 Then
                    Label1.Visible = True
                    Label1.Text = "<"
                    InsertThis = "<"
                End If
                If clickCount = 20 Then
                    Label1.Visible = True
                    Label1.Text = ">"
                    InsertThis = ">"
                End If
                If clickCount = 21 Then
                    Label1.Visible = True
                    Label1.Text = "#"
                    InsertThis = "#"
                End If
                If clickCount = 22 Then
                    Label1.Visible = True
                    Label1.Text = "0"
                    InsertThis = "0"
                End If
            End If
        End If
        Timer1.Enabled = False
    End Sub

    Private Sub ButZero_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButZero.MouseDown
        invButZero.Visible = True
        invButZero.BringToFront()

        ' Passes "+" rather than the digit, while the Click handler inserts "0" into TelNumber.
        StartInitializeTimer1("+")
    End Sub

    Private Sub ButZero_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButZero.MouseUp
        invButZero.Visible = False
        InitializeTimer1()
    End Sub

    ''' <summary>
    ''' A click runs one LeftButCode step. LeftButTmr is handled separately: it is enabled on
    ''' MouseDown and disabled on MouseUp.
    ''' </summary>
    Private Sub ButLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButLeft.Click
        LeftButCode()
    End Sub

    Private Sub ButLeft_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButLeft.MouseDown
        ' Reports this key to InsertOldTimer2 at MouseDown, which comes before the Click that runs
        ' LeftButCode.
        InsertOldTimer2("ButLeft")

        invButLeft.Visible = True
        invButLeft.BringToFront()

        LeftButTmr.Enabled = True
    End Sub

    Private Sub ButLeft_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButLeft.MouseUp
        invButLeft.Visible = False
        ' Stopping LeftButTmr and zeroing LeftButTT on release means the next press starts again
        ' from a LeftButTT of 0.
        LeftButTmr.Enabled = False
        LeftButTT = 0 'LeftButtonTickTime = 0
    End Sub

    ''' <summary>
    ''' Step-left logic for the Left key. In TelNumber it moves the caret by one. In Message it
    ''' first leaves T9 mode and clears Shift, then moves by one, or by two when one step would land
    ''' inside a CrLf pair.
    ''' </summary>
    Function LeftButCode()
        If Beep = True Then MessageBeep(1)
        If TabPosition = False Then
            MoveInputCursor(-1, "TelNumber")
        ElseIf TabPosition = True Then
            ' Leaving T9 mode runs initt9, zeroes clickCount and swaps the T9 key image back to
            ' ButT9. These are the same steps ButT9_Click takes to switch T9 off.
            If T9 = True Then
                initt9()
                T9 = False
                clickCount = 0
                ButT9.Visible = True
                invButT9.Visible = False
                ButT9.BringToFront()
            End If
            Shift = False
            Dim msgText As String = Message.Text
            Dim j As Integer = Message.SelectionStart
            Dim beforeCaret As String
            ' At the very start of the text, j is 0 and the caret does not move, although T9 and
            ' Shift have already been reset above.
            If j > 0 Then
                beforeCaret = Strings.Left(msgText, j)
                ' A line break in Message is the two characters CrLf, so a single step back would
                ' leave the caret between them. Example: with "ab"+CrLf+"c" and the caret at 4,
                ' the text before the caret ends in CrLf, so the caret moves by 2 to position 2.
                If beforeCaret.EndsWith(vbCrLf) Then
                    MoveInputCursor(-2, "Message")
                Else
                    MoveInputCursor(-1, "Message")
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' RightButTmr mirrors LeftButTmr: MouseDown enables it, and MouseUp stops it and sets
    ''' RightButTT back to 0.
    ''' </summary>
    Private Sub ButRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButRight.Click
        RightButCode()
    End Sub

    Private Sub ButRight_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButRight.MouseDown
        InsertOldTimer2("ButRight")

        invButRight.Visible = True
        invButRight.BringToFront()

        RightButTmr.Enabled = True
    End Sub

    Private Sub ButRight_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButRight.MouseUp
        invButRight.Visible = False
        RightButTmr.Enabled = False
        RightButTT = 0 'RightButtonTickTime = 0
    End Sub

    ''' <summary>
    ''' Step-right counterpart of LeftButCode. In Message, when the caret is already at the end of
    ''' the text, it does nothing at all and does not leave T9 mode.
    ''' </summary>
    Function RightButCode()
        If Beep = True Then MessageBeep(1)
        If TabPosition = False Then
            MoveInputCursor(1, "TelNumber")
        ElseIf TabPosition = True Then
            Dim j As Integer
            j = Message.SelectionStart
            ' j equal to the text length means the caret is at the end. Inside this check the
            ' Strings.Right length below is therefore at least 1.
            If j < Message.Text.Length Then
                ' Same T9 exit sequence as in LeftButCode: initt9, clickCount set to 0, and the T9
                ' images swapped back.
                If T9 = True Then
                    initt9()
                    T9 = False
                    clickCount = 0
                    ButT9.Visible = True
                    invButT9.Visible = False
                    ButT9.BringToFront()
                End If
                Shift = False
                Dim msgText As String = Message.Text
                Dim afterCaret As String
                ' This is the text from the caret to the end, msgText.Length - j characters long.
                ' Example: "ab"+CrLf+"c" (length 5) with the caret at 2 gives CrLf+"c", so the
                ' caret moves by 2 to 4 and skips the whole line break.
                afterCaret = Strings.Right(msgText, msgText.Length - j)
                If afterCaret.StartsWith(vbCrLf) Then
                    MoveInputCursor(2, "Message")
                Else
                    MoveInputCursor(1, "Message")
                End If

            End If
        End If
    End Function

    ''' <summary>
    ''' Creates a new fContacts on each click and shows it with Show, which is non-modal. Each click
    ''' therefore opens another window, and MainMenu remains usable.
    ''' </summary>
    Private Sub ButContacts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButContacts.Click
        If Beep = True Then MessageBeep(1)
        InsertOldTimer2("ButContacts")
        Dim fContacts = New fContacts
        fContacts.Show()
    End Sub

    Private Sub ButContacts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButContacts.MouseDown
        invButContacts.Visible = True
        invButContacts.BringToFront()
    End Sub

    Private Sub ButContacts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButContacts.MouseUp
        invButContacts.Visible = False
    End Sub

    ''' <summary>
    ''' Makes sure TelNumber ends with ";" before calling sendMsg. Example: "123;" is sent
    ''' unchanged, while "123" has the caret moved to the end and ";" inserted there first. An empty
    ''' TelNumber also has ";" inserted, because it does not end with ";".
    ''' </summary>
    Private Sub ButSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButSend.Click
        LoadRegistrationKey()
        If IsRegistered = True Then
        End If

        If Beep = True Then MessageBeep(1)
        InsertOldTimer2("ButSend")
        If TelNumber.Text.EndsWith(";") Then
            sendMsg()
        Else
            ' The caret is placed at the end first so that the inserted ";" follows the existing
            ' text rather than splitting a number.
            TelNumber.SelectionStart = TelNumber.Text.Length()
            InsertText(";", "TelNumber")
            sendMsg()
        End If
    End Sub

    Private Sub ButSend_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSend.MouseDown
        invButSend.Visible = True
        invButSend.BringToFront()
    End Sub

    Private Sub ButSend_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSend.MouseUp
        invButSend.Visible = False
    End Sub

    ''' <summary>
    ''' In TelNumber the Enter key inserts ";" at the current position. In Message it inserts CrLf
    ''' and sets Shift, so the next multi-tap letter is chosen in upper case. In T9 mode initt9 runs
    ''' before the line break.
    ''' </summary>
    Private Sub ButEnt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButEnt.Click
        If Beep = True Then MessageBeep(1)
        InsertOldTimer2("ButEnt")
        If TabPosition = False Then
            InsertText(";", "TelNumber")
        ElseIf T9 = True Then
            initt9()
            InsertText(vbCrLf, "Message")
            Shift = True
        Else
            InsertText(vbCrLf, "Message")
            Shift = True
        End If
    End Sub

    Private Sub ButEnt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButEnt.MouseDown
        invButEnt.Visible = True
        invButEnt.BringToFront()
    End Sub

    Private Sub ButEnt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButEnt.MouseUp
        invButEnt.Visible = False
    End Sub

    ''' <summary>
    ''' Handles both ButCaps and invButCaps, the two images of one toggle. Each branch makes exactly
    ''' one of them visible, so a click on whichever image is showing flips Caps.
    ''' </summary>
    Private Sub ButCaps_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButCaps.Click, invButCaps.Click
        If Beep = True Then MessageBeep(1)
        InsertOldTimer2("ButCaps")
        If Caps = False Then
            Caps = True
            ButCaps.Visible = False
            invButCaps.Visible = True
            invButCaps.BringToFront()
        ElseIf Caps = True Then
            Caps = False
            ButCaps.Visible = True
            invButCaps.Visible = False
            ButCaps.BringToFront()
        End If
        ' Returns focus to the text box selected by TabPosition, so typing continues in the active
        ' field.
        If TabPosition = True Then
            Message.Focus()
        End If
        If TabPosition = False Then
            TelNumber.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Switches the active field between Message (TabPosition True) and TelNumber (False) and moves
    ''' focus to match. Leaving Message while T9 is on calls initt9 but leaves T9 set. Entering
    ''' Message changes nothing else.
    ''' </summary>
    Private Sub ButTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButTab.Click
        If Beep = True Then MessageBeep(1)
        InsertOldTimer2("ButTab")
        If TabPosition = True Then
            TelNumber.Focus()
            TabPosition = False
            If T9 = True Then initt9()
        ElseIf TabPosition = False Then
            Message.Focus()
            TabPosition = True
        End If
    End Sub

    Private Sub ButTab_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButTab.MouseDown
        invButTab.Visible = True
        invButTab.BringToFront()
    End Sub

    Private Sub ButTab_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButTab.MouseUp
        invButTab.Visible = False
    End Sub

    ''' <summary>
    ''' Deletes in the active field. A selection is removed by inserting the empty string over it;
    ''' otherwise DeleteOneChar removes a single character.
    ''' </summary>
    Private Sub ButDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButDelete.Click
        If Beep = True Then MessageBeep(1)

        If TabPosition = False Then
            ' Because the test uses Or, a delete is attempted if there is any text or the caret is
            ' not at 0. Only an empty field with the caret at the start is skipped.
            If TelNumber.Text.Length <> 0 Or TelNumber.SelectionStart <> 0 Then

                If TelNumber.SelectionLength > 0 Then
                    InsertText("", "TelNumber")
                Else
                    DeleteOneChar("TelNumber")
                End If
            End If
        ElseIf TabPosition = True Then
            If Message.Text.Length <> 0 Or Message.SelectionStart <> 0 Then
                ' In T9 mode the position of initt9 differs by case. When a selection is cleared,
                ' initt9 runs afterwards. For a single delete it runs first, and DeleteinT9 does
                ' the removal instead of DeleteOneChar.
                If T9 = True Then
                    If Message.SelectionLength > 0 Then
                        InsertText("", "Message")
                        initt9()
                    Else
                        initt9()
                        DeleteinT9()
                    End If
                Else
                    If Message.SelectionLength > 0 Then
                        InsertText("", "Message")
                    Else
                        DeleteOneChar("Message")
                    End If
                End If
            End If
        End If

        If TabPosition = False Then
            TelNumber.Focus()
        End If

        If TabPosition = True Then
            Message.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hides the Label1 preview of a multi-tap character and starts DelButTmr. MouseUp stops
    ''' DelButTmr and sets DelButTT back to 0.
    ''' </summary>
    Private Sub ButDelete_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButDelete.MouseDown
        InsertOldTimer2("ButDelete")

        Label1.Visible = False
        invButDelete.Visible = True
        invButDelete.BringToFront()

        DelButTmr.Enabled = True
    End Sub

    Private Sub ButDelete_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButDelete.MouseUp
        invButDelete.Visible = False
        DelButTmr.Enabled = False
        DelButTT = 0 'DelButtonTickTime = 0
    End Sub

    Private Sub ButWords_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButWords.MouseDown
        invButWords.Visible = True
        invButWords.BringToFront()
    End Sub

    Private Sub ButWords_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButWords.MouseUp
        invButWords.Visible = False
    End Sub

    ''' <summary>
    ''' Toggles T9 mode from either T9 image, clearing Shift first in both directions. Switching off
    ''' also runs initt9 and zeroes clickCount, so the next multi-tap press counts from 1 and gives
    ''' its key's first character.
    ''' </summary>
    Private Sub ButT9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButT9.Click, invButT9.Click
        Shift = False
        If Beep = True Then MessageBeep(1)
        InsertOldTimer2("ButT9")
        If T9 = False Then
            T9 = True
            ButT9.Visible = False
            invButT9.Visible = True
            invButT9.BringToFront()
        ElseIf T9 = True Then
            initt9()
            clickCount = 0
            T9 = False
            ButT9.Visible = True
            invButT9.Visible = False
            ButT9.BringToFront()
        End If
    End Sub
End Class
