' Handles sending, keypad-style editing and toolbar commands for a form with a number field
' (TelNumber) and a message field (Message). The shared flag TabPosition, set by the fields'
' GotFocus handlers, picks which field the timers and the delete key act on: False for the number
' and True for the message. Text edits go through InsertText, DeleteOneChar and MoveInputCursor,
' which rebuild the field text and place the caret by hand. A pending multi-tap character in
' InsertThis is committed either by Timer2_Tick after 12 ticks or by InsertOldTimer2, so sendMsg,
' the focus handlers, MenuClear and the toolbar handler call InsertOldTimer2 first. sendMsg turns
' the number field into a list of recipients, sends the message to each one and shows a
' notification only if every send succeeded.
Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Splits TelNumber into a Collection of numbers, then sends Message.Text to each one through
    ''' ohDll.SMS.SendMessage. If there are no numbers, or the message is empty, it shows a prompt
    ''' and sends nothing.
    ''' </summary>
    Private Function sendMsg()
        ' Commits any pending multi-tap character first, so that it is part of Message.Text when
        ' the message is sent.
        InsertOldTimer2("ButSendMsg")
        Dim b, c, x As Int32
        Dim MesTxt As String
        Dim TelNumList As New Collection
        Dim TelNumb As String = ""
        b = 0
        c = 0
        x = 0
        TelNumb = TelNumber.Text

        TelNumb = Replace(TelNumb, " ", "")

        For b = 0 To TelNumb.Length - 1
            If TelNumb(b) <> "1" And TelNumb(b) <> "2" And TelNumb(b) <> "3" And TelNumb(b) <> "4" And _
         TelNumb(b) <> "5" And TelNumb(b) <> "6" And TelNumb(b) <> "7" And TelNumb(b) <> "8" And _
         TelNumb(b) <> "9" And TelNumb(b) <> "0" And TelNumb(b) <> "+" And TelNumb(b) <> ";" Then
                TelNumb = Replace(TelNumb, TelNumb(b), " ")
            End If
        Next
        TelNumb = Replace(TelNumb, " ", "")
        ' The trailing ';' means every number, the last one included, ends in a separator, and the
        ' splitting loop below relies on this to stop. Example: "123;45" becomes "123;45;".
        If TelNumb.Length > 0 AndAlso Not TelNumb.EndsWith(";") Then
            TelNumb = TelNumb & ";"
        End If

        ' x counts the separators, which equals the number of entries to build, empty ones
        ' included.
        For b = 0 To TelNumb.Length - 1
            If TelNumb(b) = ";" Then
                x = x + 1
            End If
        Next

        b = 0
        ' Each pass adds an empty entry at position c+1 and grows it one character at a time until
        ' the next ';'. Add appends the longer string at the end and Remove drops the shorter one,
        ' so the new string moves into position c+1. Example: "123;;45;" gives "123", "" and "45".
        For c = 0 To x - 1
            TelNumList.Add("")
            Do While TelNumb(b) <> ";"
                TelNumList.Add(TelNumList.Item(c + 1) + TelNumb(b), Nothing, Nothing, Nothing)
                b = b + 1
                TelNumList.Remove(c + 1)
            Loop
            ' Steps over the separator so the next pass starts on the following number.
            If TelNumb(b) = ";" Then
                b = b + 1
            End If
        Next

        ' Removes the empty entries that ';;' leaves behind. After each removal x restarts from
        ' the last item, because the 1-based positions have shifted. From "123", "" and "45", only
        ' "123" and "45" remain.
        x = TelNumList.Count - 1
        Do While Not x = -1
            If TelNumList.Item(x + 1) = "" Then
                TelNumList.Remove(x + 1)
                x = TelNumList.Count - 1
            Else
                x = x - 1
            End If
        Loop

        Dim TxTit As String

        ' Both checks come before anything is sent, so nothing is sent when either field is empty.
        If TelNumList.Count = 0 Then
            MsgBox("Please enter a number ...")
        ElseIf Message.Text.Length = 0 Then
            MsgBox("Please enter a Message ...")
        Else
            'Sends the message
            MsgSent = True
            ' Collection items are 1-based, hence b + 1.
            For b = 0 To TelNumList.Count - 1 ' for each number send the sms
                MesTxt = Message.Text
                ' Every number is sent; the sent notice is shown only when all of them were sent.
                MsgSent = ohDll.SMS.SendMessage(TelNumList.Item(b + 1), MesTxt) And MsgSent
            Next

            ' The notification is raised only when every SendMessage call returned True; if any
            ' call failed, nothing is shown here.
            If MsgSent = True Then

                Dim Num_msg As New OpenNETCF.Notification.Notification()
                TxTit = "Message Sent"
                Num_msg.Title = "1HandSms"

                ' The notification body is HTML that holds the title text and one OK button.
                Num_msg.HTML = ("<html><body>" & TxTit & "<p>" & "<form method=\'POST\' action=><p> <p align=right>" _
                                + "<input type=button name='cmd:3' value='OK'> </p></body></html>")

                Num_msg.ID = 1

                ' Notif_Eng is a form field; each successful send replaces it with a new engine
                ' built from a fresh GUID from ohDll.C_Guid.
                Notif_Eng = New OpenNETCF.Notification.NotificationEngine(ohDll.C_Guid.NewGuid())

                Notif_Eng.Add(Num_msg)

            End If
        End If
        GC.Collect()

    End Function


    ''' <summary>
    ''' Resets the long-press state: clears the tick counter and the key that started Timer1, then
    ''' disposes Timer1.
    ''' </summary>
    Private Function InitializeTimer1()
        TickCount = 0
        TimerStartedBy = ""
        Timer1.Dispose()
    End Function


    ''' <summary>
    ''' Starts the long-press timer and records key e, which Timer1_Tick inserts once enough ticks
    ''' have passed.
    ''' </summary>
    Private Function StartInitializeTimer1(ByVal e As String)
        Timer1.Enabled = True
        TimerStartedBy = e
    End Function

    ''' <summary>
    ''' Commits the pending character InsertThis when caller e is not the key that started Timer2
    ''' and Timer2 is still running. Timer2 is stopped in every case. When e equals Timer2StartedBy,
    ''' InsertThis is neither inserted nor cleared.
    ''' </summary>
    Private Function InsertOldTimer2(ByVal e As String)
        If Not Timer2StartedBy = e And Not InsertThis = "" Then

            ' Shift is dropped unless Label1 shows one of _ ? . !
            If Not (Label1.Text = "_" Or _
               Label1.Text = "?" Or _
               Label1.Text = "." Or _
               Label1.Text = "!") And Shift = True Then
                Shift = False
            End If

            ' A running Timer2 means the character has not been inserted yet. When Timer2_Tick
            ' fires, it inserts the character itself and clears InsertThis.
            If Timer2.Enabled = True Then
                clickCount = 0
                InsertText(InsertThis, "Message")

                ' After sentence-ending punctuation, Shift is turned back on for the next
                ' character.
                If InsertThis = "." Or _
                InsertThis = "?" Or _
                InsertThis = "!" Then
                    Shift = True
                End If

            End If

            ' Clearing InsertThis and the tick count ensures Timer2_Tick cannot insert the same
            ' character again.
            InsertThis = ""
            Timer2TickCount = 0
        End If

        Timer2.Enabled = False
        Label1.Visible = False
        Timer2.Dispose()
    End Function

    ''' <summary>
    ''' Long press: on the 13th tick after Timer1 is enabled, the key recorded by
    ''' StartInitializeTimer1 goes into the field chosen by TabPosition. Timer1 then stops, so this
    ''' happens once. TickCount is reset only by InitializeTimer1.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TickCount = TickCount + 1

        If TickCount > 12 Then

            clickCount = 0

            If TabPosition = False Then
                InsertText(TimerStartedBy, "TelNumber")
            ElseIf TabPosition = True Then

                ' In the message field a long '+' gives '0'; the number field receives '+' as it
                ' is.
                If TimerStartedBy = "+" Then
                    InsertText("0", "Message")
                ElseIf Not TimerStartedBy = "+" Then
                    InsertText(TimerStartedBy, "Message")
                End If

            End If

            Timer1.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Commits the pending multi-tap character once Timer2 has ticked more than 12 times, using the
    ''' same Shift rules as InsertOldTimer2. Timer2 is disabled first, so no later tick repeats the
    ''' insert.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2TickCount = Timer2TickCount + 1

        If Timer2TickCount > 12 And Not InsertThis = "" Then
            Timer2.Enabled = False
            clickCount = 0

            InsertText(InsertThis, "Message")

            If Not (Label1.Text = "_" Or _
               Label1.Text = "?" Or _
               Label1.Text = "." Or _
               Label1.Text = "!") Then
                Shift = False
            End If

            Label1.Visible = False

            If InsertThis = "." Or _
                InsertThis = "?" Or _
                InsertThis = "!" Then
                Shift = True
            End If

            InsertThis = ""
            Timer2TickCount = 0

        End If

    End Sub

    ''' <summary>
    ''' Auto-repeat: after more than three ticks LeftButCode runs on every further tick, because
    ''' LeftButTT is not reset here.
    ''' </summary>
    Private Sub LeftButTmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftButTmr.Tick

        LeftButTT = LeftButTT + 1

        If LeftButTT > 3 Then
            LeftButCode()
        End If

    End Sub

    ''' <summary>
    ''' Same repeat rule as LeftButTmr_Tick, calling RightButCode.
    ''' </summary>
    Private Sub RightButTmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RightButTmr.Tick
        RightButTT = RightButTT + 1

        If RightButTT > 3 Then
            RightButCode()
        End If

    End Sub

    ''' <summary>
    ''' Repeating delete for the field chosen by TabPosition, starting after more than three ticks.
    ''' A selection is removed by inserting an empty string; otherwise the character before the
    ''' caret is deleted.
    ''' </summary>
    Private Sub DelButTmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelButTmr.Tick
        DelButTT = DelButTT + 1
        If DelButTT > 3 Then
            If TabPosition = False Then 'Telnumber

                ' The delete is skipped only when the field is empty and the caret is at the
                ' start.
                If Not TelNumber.Text.Length = 0 Or Not TelNumber.SelectionStart = 0 Then

                    If TelNumber.SelectionLength > 0 Then
                        InsertText("", "TelNumber")
                    Else
                        DeleteOneChar("TelNumber")
                    End If
                End If

            ElseIf TabPosition = True Then
                If Not Message.Text.Length = 0 Or Not Message.SelectionStart = 0 Then
                    ' In T9 mode, initt9 runs after a selection is removed, but before DeleteinT9
                    ' when a single character is deleted.
                    If T9 Then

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
            ' Focus goes back to the active field after each delete.
            If TabPosition = False Then
                TelNumber.Focus()
            End If

            If TabPosition = True Then
                Message.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Inserts textToAdd at the caret of the named field, replacing any selection, and moves the
    ''' caret past it. The caret moves by one character (two for vbCrLf), so callers pass single
    ''' characters; this is why the smiley buttons make three separate calls.
    ''' </summary>
    Public Sub InsertText(ByVal textToAdd As String, ByVal WhichWindow As String)

        If WhichWindow = "Message" Then

            'If there are some selected text we delete it
            If Message.SelectionLength > 0 Then

                Dim origLen, origStart As Integer
                Dim origStr, startStr, newStr, endStr As String
                origLen = Message.SelectionLength
                origStr = Message.Text
                origStart = Message.SelectionStart
                ' Mid$ is 1-based, so origStart + origLen + 1 is the first character after the
                ' selection. Example: "hello" with "ell" selected (start 1, length 3) and "a"
                ' gives "h" & "a" & "o" = "hao", with the caret at 2.
                startStr = Strings.Left(origStr, Message.SelectionStart)
                endStr = Mid$(origStr, origStart + origLen + 1)
                newStr = startStr & textToAdd & endStr

                Message.Text = newStr
                'Moves the cursor one right from where it was
                If textToAdd = "" Then
                    ' Passing "" deletes the selection and leaves the caret where the selection
                    ' began.
                    Message.SelectionStart = origStart
                Else
                    Message.SelectionStart = origStart + 1
                End If

                Message.SelectionLength = 0
                Message.ScrollToCaret()

            Else  'Inserts the textstring where the cursor is

                Dim pos As Integer = Message.SelectionStart
                Dim newText As String = Message.Text.Insert(pos, textToAdd)
                Message.Text = newText
                'Moves the cursor one right from where it was
                If textToAdd = vbCrLf Then
                    ' vbCrLf is two characters, so the caret steps past both.
                    Message.SelectionStart = pos + 2
                Else
                    Message.SelectionStart = pos + 1
                End If
                Message.Focus()
                'The screen did not scroll before sometimes when the
                'cursor was right below the bottom of the screen.
                '(the bug seems to be fixed)
                If Not Me.Message.ScrollBars = ScrollBars.None Then
                    Message.ScrollToCaret()
                End If

            End If

        ElseIf WhichWindow = "TelNumber" Then

            'If there are some selected text we delete it
            If TelNumber.SelectionLength > 0 Then

                Dim origLen, origStart As Integer
                Dim origStr, startStr, endStr As String
                origLen = TelNumber.SelectionLength
                origStr = TelNumber.Text
                origStart = TelNumber.SelectionStart
                startStr = Strings.Left(origStr, TelNumber.SelectionStart)
                endStr = Mid$(origStr, origStart + origLen + 1)
                TelNumber.Text = startStr & textToAdd & endStr

                'Moves the cursor one right from where it was
                If textToAdd = "" Then
                    TelNumber.SelectionStart = origStart
                Else
                    TelNumber.SelectionStart = origStart + 1
                End If

                TelNumber.SelectionLength = 0
                TelNumber.ScrollToCaret()

            Else  'Inserts the textstring where the cursor is

                Dim pos As Integer = TelNumber.SelectionStart

                ' The number field has no vbCrLf case, so the caret always advances by one.
                TelNumber.Text = TelNumber.Text.Insert(pos, textToAdd)
                'Moves the cursor one right from where it was
                TelNumber.SelectionStart = pos + 1
                TelNumber.Focus()
                TelNumber.ScrollToCaret()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Backspace: removes the character before the caret in the named field, or both characters of
    ''' a vbCrLf line break in Message, and moves the caret back to match.
    ''' </summary>
    Public Sub DeleteOneChar(ByVal WhichTextBox As String)

        'Removes one char at cursor position
        If WhichTextBox = "Message" Then

            Dim origStr As String
            origStr = Message.Text
            Dim selPos As Integer = Message.SelectionStart
            Dim startStr As String
            Dim didDelete As Boolean = False

            ' For selPos 0 or 1, startStr stays Nothing, which & treats as empty. At 1 the first
            ' character is dropped; at 0 endStr is the whole text and nothing changes. Example:
            ' "abc" with the caret at 2 gives "a" & "c" = "ac", with the caret at 1.
            If selPos > 1 Then

                startStr = Strings.Left(origStr, selPos)

                ' Check if there is a line break before previous char
                If startStr.EndsWith(vbCrLf) Then
                    ' Cutting two characters removes the whole line break, and didDelete makes the
                    ' caret step back two.
                    startStr = Strings.Left(origStr, selPos - 2)
                    Message.Text = Replace(Message.Text, vbFormFeed, "")
                    didDelete = True
                Else
                    startStr = Strings.Left(origStr, selPos - 1)
                End If

            End If
            Dim endStr As String = Mid$(origStr, selPos + 1)

            Dim newStr As String = startStr & endStr

            Message.Text = newStr
            ' At position 0 nothing was removed, so the caret stays.
            If selPos > 0 Then
                If didDelete Then
                    Message.SelectionStart = selPos - 2
                Else
                    Message.SelectionStart = selPos - 1
                End If

            End If
            Message.SelectionLength = 0
            Message.Focus()
            'The screen did not scroll before sometimes when the
            'cursor was right below the bottom of the screen.
            '(the bug seems to be fixed)
            If Not Me.Message.ScrollBars = ScrollBars.None Then
                Message.ScrollToCaret()
            End If

        End If

        'Removes one char at cursor position
        If WhichTextBox = "TelNumber" Then

            Dim origStr As String
            origStr = TelNumber.Text
            Dim selPos As Integer = TelNumber.SelectionStart
            Dim startStr As String

            ' Same rules as the Message branch, without the line-break handling.
            If selPos > 1 Then
                startStr = Strings.Left(origStr, selPos - 1)
            End If
            Dim endStr As String = Mid$(origStr, selPos + 1)

            Dim newStr As String = startStr & endStr

            TelNumber.Text = newStr
            If selPos > 0 Then
                TelNumber.SelectionStart = selPos - 1
            End If
            TelNumber.SelectionLength = 0
            TelNumber.Focus()
            TelNumber.ScrollToCaret()

        End If

    End Sub

    ''' <summary>
    ''' Moves the caret by moveAmount (negative values move toward the start), clamped between 0 and
    ''' the text length. The selection is cleared first so the caret moves instead of extending the
    ''' selection. Example: length 5, caret 4 and moveAmount 3 give 7, clamped to 5.
    ''' </summary>
    Private Sub MoveInputCursor(ByVal moveAmount As Integer, ByVal WhichWindow As String)

        If WhichWindow = "Message" Then

            Dim newPos As Integer
            Dim curPos As Integer = Message.SelectionStart
            Dim curlength As Integer = Len(Message.Text)

            newPos = curPos + moveAmount

            If newPos < 0 Then newPos = 0
            If newPos > curlength Then newPos = curlength

            Message.SelectionLength = 0
            Message.SelectionStart = newPos
            Message.Focus()
            'The screen did not scroll before sometimes when the
            'cursor was right below the bottom of the screen.
            '(the bug seems to be fixed)
            If Not Me.Message.ScrollBars = ScrollBars.None Then
                Message.ScrollToCaret()
            End If

        ElseIf WhichWindow = "TelNumber" Then

            Dim newPos As Integer
            Dim curPos As Integer = TelNumber.SelectionStart
            Dim curlength As Integer = Len(TelNumber.Text)

            newPos = curPos + moveAmount

            If newPos < 0 Then newPos = 0
            If newPos > curlength Then newPos = curlength

            TelNumber.SelectionLength = 0
            TelNumber.SelectionStart = newPos
            TelNumber.Focus()
            TelNumber.ScrollToCaret()

        End If

    End Sub

    ''' <summary>
    ''' Entering the number field commits any pending multi-tap character and sets TabPosition to
    ''' False, so the timers and the delete key target TelNumber.
    ''' </summary>
    Private Sub Telnumber_ChangedFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TelNumber.GotFocus
        InsertOldTimer2("ButT9")
        Label1.Visible = False
        TabPosition = False
    End Sub

    ''' <summary>
    ''' Same as the handler above for Message, setting TabPosition to True.
    ''' </summary>
    Private Sub Message_ChangedFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Message.GotFocus
        InsertOldTimer2("ButT9")
        Label1.Visible = False
        TabPosition = True
    End Sub

    ' On the desktop a form that is active again raises Activated, where the phone raised GotFocus.
    Private Sub MainMenu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus, MyBase.Activated
        ' InputPanel1 is disabled each time the form regains focus.
        InputPanel1.Enabled = False
        ' After a return from contacts, the chosen numbers are appended to TelNumber. A ';' is
        ' added first if the field has text that does not end in one; the numbers are then joined
        ' with "; ", with none after the last. Example: field "111" and picks "222" and "333" give
        ' "111;222; 333".
        If fromContacts Then
            fromContacts = False
            Dim PhoneNumToAdd As String = ""
            Dim CountNr As Int32
            Dim sNum As String = ""
            If Not TelNumber.Text.EndsWith(";") And Not TelNumber.Text = "" Then
                TelNumber.SelectionStart = TelNumber.Text.Length
                InsertText(";", "TelNumber")

            End If
            ' GetMob is 1-based, hence CountNr + 1; CountMob is read again on every pass.
            For CountNr = 0 To CountMob() - 1
                sNum = GetMob(CountNr + 1)
                If CountNr <> CountMob() - 1 Then
                    sNum &= "; "
                End If
                PhoneNumToAdd &= sNum
            Next
            ' Removing the first entry until the count reaches 0 empties the list, so the same
            ' numbers are not added again next time.
            While CountMob() <> 0
                RemoveMob(GetMob(1)) ' remove all added numbers, for next time
            End While
            TelNumber.Text &= PhoneNumToAdd
            TelNumber.SelectionStart = Len(TelNumber.Text)
            TelNumber.Focus()
            TelNumber.ScrollToCaret()
        End If

        ' Forms opened from the toolbar are closed and disposed here once their flags are set.
        If fromAbout Then
            fromAbout = False
            Gvars.fAbout.Close()
            Gvars.fAbout.Dispose()
        End If
        If fromAddDic Then
            fromAddDic = False
            frmAddDic.Close()
            frmAddDic.Dispose()
        End If
    End Sub

    Private Sub Message_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Message.TextChanged

        ' Shows the character count in the form title, with the number of 160-character parts.
        ' Example: 200 characters shows "200/2 SMS". Above 800 characters no band matches, and the
        ' title keeps its previous text.
        If Message.Text.Length <= 160 Then
            Me.Text = Message.Text.Length.ToString & "/160"
        End If
        If Message.Text.Length > 160 And Message.Text.Length <= 320 Then
            Me.Text = Message.Text.Length.ToString & "/2 SMS"
        End If
        If Message.Text.Length > 320 And Message.Text.Length <= 480 Then
            Me.Text = Message.Text.Length.ToString & "/3 SMS"
        End If
        If Message.Text.Length > 480 And Message.Text.Length <= 640 Then
            Me.Text = Message.Text.Length.ToString & "/4 SMS"
        End If
        If Message.Text.Length > 640 And Message.Text.Length <= 800 Then
            Me.Text = Message.Text.Length.ToString & "/5 SMS"
        End If

        ' Checked last, so an empty message shows the application title instead of "0/160".
        If Message.Text.Length = 0 Then
            Me.Text = "1HandSms"
        End If

    End Sub

    ''' <summary>
    ''' Toggles the smiley panel together with the Pushed state of its toolbar button, so the two
    ''' stay in step.
    ''' </summary>
    Private Function MenuSmiley_Click()

        If MenuSmiley.Pushed = False Then
            MenuSmiley.Pushed = True
            SmileyCntx.Visible = True
            SmileyCntx.BringToFront()
        Else
            MenuSmiley.Pushed = False
            SmileyCntx.Visible = False
        End If

    End Function

    Private Function MenuAddDic_Click()

        If Beep Then
            MessageBeep(1)
        End If

        If MenuAddDic.ImageIndex <> 8 Then
            frmAddDic = New FAddDic
            ' The dialog is modal; MainMenu_GotFocus closes and disposes it when fromAddDic is
            ' set.
            frmAddDic.ShowDialog()
        End If
    End Function

    Private Function MenuBeep_Click()

        If Beep Then
            MessageBeep(1)
        End If

        ' The beep above sounds only when Beep was on, so it plays when switching off. Image 4
        ' marks on and image 5 marks off.
        If Beep = True Then
            Beep = False : MenuBeep.ImageIndex = 5
        Else
            Beep = True : MenuBeep.ImageIndex = 4
        End If
    End Function

    Private Function MenuHelp_Click()
        If Beep Then
            MessageBeep(1)
        End If

        ' Opens the help viewer at the main contents anchor of the application's help page.
        Execute("\windows\PegHelp.exe", "\windows\1HandSms.htm#Main_Contents")
    End Function

    Private Function MenuAbout_Click()
        If Beep Then
            MessageBeep(1)
        End If

        ' In full, since fAbout alone names the form's default instance (My.Forms) on the desktop.
        Gvars.fAbout = New fAbout
        Gvars.fAbout.Show()
    End Function

    Private Function MenuClear_Click()

        If Beep Then
            MessageBeep(1)
        End If

        ' Commits a pending multi-tap character before asking, so it is cleared along with the
        ' rest.
        InsertOldTimer2("ButClear")

        If MessageBox.Show("Are you sure you want to clear the screen?", "Clear Screen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ' Clearing both fields returns focus to the number field and resets TabPosition to
            ' match.
            Message.Text = "" : TelNumber.Text = "" : TelNumber.Focus()
            TabPosition = False : GC.Collect()
        End If


    End Function

    Private Function MenuExit_Click()
        ' Details are saved before the question is asked, so they are saved even when the user
        ' answers No.
        SaveDetails()
        'ask user if they reely want 2 exit
        If MessageBox.Show("Are you sure you want to exit?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            GC.Collect()
            Application.Exit() : Close()
        End If
    End Function

    ''' <summary>
    ''' Beeps, commits any pending multi-tap character, then runs the handler of the button matched
    ''' by reference; MenuRegister goes to CheckReg.
    ''' </summary>
    Private Sub Toolbar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        If Beep Then
            MessageBeep(1)
        End If

        InsertOldTimer2("ButToolbar")

        If e.Button Is MenuSmiley Then MenuSmiley_Click()
        If e.Button Is MenuAddDic Then MenuAddDic_Click()
        If e.Button Is MenuBeep Then MenuBeep_Click()

        If e.Button Is MenuClear Then MenuClear_Click()
        If e.Button Is MenuHelp Then MenuHelp_Click()
        If e.Button Is MenuAbout Then MenuAbout_Click()
        If e.Button Is MenuExit Then MenuExit_Click()
        If e.Button Is MenuRegister Then CheckReg()
    End Sub

    ''' <summary>
    ''' Hides the smiley panel and unpushes its toolbar button. The smiley is inserted only when
    ''' Message is the active field, one character per call so the caret advances correctly.
    ''' </summary>
    Private Sub ButSm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSm1.Click
        If Beep Then
            MessageBeep(1)
        End If

        SmileyCntx.Visible = False : MenuSmiley.Pushed = False

        If TabPosition = True Then
            InsertText(":", "Message")
            InsertText("-", "Message")
            InsertText(")", "Message")
        End If
    End Sub

    ''' <summary>
    ''' While the button is pressed, the invSm1 overlay is shown on top; on release it is hidden and
    ''' the button is brought back to the front.
    ''' </summary>
    Private Sub ButSm1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm1.MouseDown
        invSm1.Visible = True : invSm1.BringToFront()
    End Sub

    Private Sub ButSm1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm1.MouseUp
        invSm1.Visible = False : ButSm1.BringToFront()
    End Sub

    ''' <summary>
    ''' Same flow as ButSm1_Click, inserting ":-(".
    ''' </summary>
    Private Sub ButSm2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSm2.Click

        If Beep Then
            MessageBeep(1)
        End If

        SmileyCntx.Visible = False : MenuSmiley.Pushed = False

        If TabPosition = True Then
            InsertText(":", "Message")
            InsertText("-", "Message")
            InsertText("(", "Message")
        End If
    End Sub

    ''' <summary>
    ''' Same press overlay as ButSm1, using invSm2.
    ''' </summary>
    Private Sub ButSm2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm2.MouseDown
        invSm2.Visible = True : invSm2.BringToFront()
    End Sub

    Private Sub ButSm2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm2.MouseUp
        invSm2.Visible = False : ButSm2.BringToFront()
    End Sub

    ''' <summary>
    ''' Same flow as ButSm1_Click, inserting ";-)".
    ''' </summary>
    Private Sub ButSm3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSm3.Click

        If Beep Then
            MessageBeep(1)
        End If

        SmileyCntx.Visible = False : MenuSmiley.Pushed = False

        If TabPosition = True Then
            InsertText(";", "Message")
            InsertText("-", "Message")
            InsertText(")", "Message")
        End If
    End Sub

    ''' <summary>
    ''' Same press overlay as ButSm1, using invSm3.
    ''' </summary>
    Private Sub ButSm3_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm3.MouseDown
        invSm3.Visible = True : invSm3.BringToFront()
    End Sub

    Private Sub ButSm3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm3.MouseUp
        invSm3.Visible = False : ButSm3.BringToFront()
    End Sub

    ''' <summary>
    ''' Same flow as ButSm1_Click, inserting ":-D".
    ''' </summary>
    Private Sub ButSm4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSm4.Click

        If Beep Then
            MessageBeep(1)
        End If

        SmileyCntx.Visible = False : MenuSmiley.Pushed = False

        If TabPosition = True Then
            InsertText(":", "Message")
            InsertText("-", "Message")
            InsertText("D", "Message")
        End If
    End Sub

End Class
