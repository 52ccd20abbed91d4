' Stores three on/off settings (T9, key beep, skin) in SmsConfig.cfg under Path, applies them to
' the form's buttons and menu, and drives T9 word entry in the Message box. MainMenu_Load reads
' the settings before LoadSkin so the stored skin is drawn, and hides the T9 controls when
' WordList.dat is missing. Keypad input reaches InsertT9, which resets the T9 state through initt9
' when the caret has moved since LastSelection, then starts a new word or extends the current one.
' DeleteinT9 rebuilds the key sequence of the word before the caret minus its last key and replays
' it through InsertT9 with DelisCalling set. ButWords_Click swaps the last T9Len characters for
' the next candidate from T9Get.
Imports InTheHand.PocketOutlook

Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the settings lines in the order SaveDetails writes them: T9, beep, skin. If the file
    ''' is absent the fields keep their current values, and if reading throws all three become
    ''' False.
    ''' </summary>
    Private Function LoadDetails()
        Dim Filename As String = Path.ToString + "\SmsConfig.cfg"
        Try
            If IO.File.Exists(Filename) Then
                Dim Sreader As New IO.StreamReader(Filename)
                ' Only the exact text "False" turns a setting off, so any other line, including a
                ' missing line at end of file, turns it on.
                If Sreader.ReadLine() = "False" Then
                    T9 = False
                Else : T9 = True
                End If
                If Sreader.ReadLine() = "False" Then
                    Beep = False
                Else : Beep = True
                End If
                If Sreader.ReadLine() = "False" Then
                    Skin = False
                Else : Skin = True
                End If
                ' Only one of ButT9 and invButT9 is shown at a time, and BringToFront puts the
                ' shown one above the other.
                If T9 = True Then
                    ButT9.Visible = False
                    invButT9.Visible = True
                    invButT9.BringToFront()
                ElseIf T9 = False Then
                    ButT9.Visible = True
                    invButT9.Visible = False
                    ButT9.BringToFront()
                End If
                ' Image 4 marks beep on and image 5 marks it off.
                If Beep = True Then
                    MenuBeep.ImageIndex = 4
                Else
                    MenuBeep.ImageIndex = 5
                End If
                Sreader.Close()
            End If
        Catch ex As Exception
            T9 = False
            Skin = False
            Beep = False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the whole file (append is False) with one "True" or "False" line per setting, in
    ''' the order LoadDetails reads them. Any write error is swallowed and leaves the file as it was
    ''' or partly written.
    ''' </summary>
    Private Function SaveDetails()
        Dim Filename As String = Path.ToString + "\SmsConfig.cfg"
        Try
            Dim SWriter As New IO.StreamWriter(Filename, False)
            If T9 = True Then
                SWriter.WriteLine("True")
            End If
            If T9 = False Then
                SWriter.WriteLine("False")
            End If
            If Beep = True Then
                SWriter.WriteLine("True")
            End If
            If Beep = False Then
                SWriter.WriteLine("False")
            End If
            If Skin = True Then
                SWriter.WriteLine("True")
            End If
            If Skin = False Then
                SWriter.WriteLine("False")
            End If
            SWriter.Flush()
            SWriter.Close()
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Square sets Skin to True and Round sets it to False, and LoadSkin redraws from that flag.
    ''' The choice reaches the file only when SaveDetails runs.
    ''' </summary>
    Private Sub MenuItemSquare_Click(ByVal sender As Object, _
         ByVal e As System.EventArgs) Handles MenuItemSquare.Click
        Skin = True
        LoadSkin()
    End Sub

    Private Sub MenuItemRound_Click(ByVal sender As Object, _
      ByVal e As System.EventArgs) Handles MenuItemRound.Click
        Skin = False
        LoadSkin()
    End Sub

    Private Sub MainMenu_Close(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles Me.Closed
        ' A Dispose that throws skips every later one in this block. ButContacts is disposed after
        ' the Try, so it runs either way.
        Try
            Timer1.Dispose()
            Timer2.Dispose()
            LeftButTmr.Dispose()
            RightButTmr.Dispose()
            DelButTmr.Dispose()
            ButOne.Dispose()
            ButTwo.Dispose()
            ButThree.Dispose()
            ButFour.Dispose()
            ButFive.Dispose()
            ButSix.Dispose()
            ButSeven.Dispose()
            ButEight.Dispose()
            ButNine.Dispose()
            ButZero.Dispose()
            ButWords.Dispose()
            ButT9.Dispose()
            ButSend.Dispose()
            ButDelete.Dispose()
            ButTab.Dispose()
            ButEnt.Dispose()
        Catch ex As Exception
        End Try
        ButContacts.Dispose()
    End Sub

    Private Sub MainMenu_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load
        menuhandler = New PimCommand("ohconsms.dll")
        AddHandler menuhandler.Select, AddressOf menuhandler_select
        LoadRegistrationKey()
        If IsRegistered = True Then
        End If
        ' The Register menu is hidden and disabled whatever IsRegistered holds.
        MenuRegister.Enabled = False
        MenuRegister.Visible = False
        ' LoadDetails must come before LoadSkin, otherwise the skin drawn would not be the one
        ' read from the file.
        LoadDetails()
        LoadSkin()
        ' Without the word list, both T9 toggle buttons and both word-cycle buttons are hidden,
        ' and the dictionary menu shows image 8.
        If Not System.IO.File.Exists(Path + "\WordList.dat") Then
            MsgBox("T9 Database does not exist. T9 will be deactivated.")
            ButT9.Visible = False
            invButT9.Visible = False
            ButWords.Visible = False
            invButWords.Visible = False
            MenuAddDic.ImageIndex = 8
        End If
        Shift = True
        ' TabPosition True puts focus in Message, and False puts it in TelNumber.
        If TabPosition = True Then
        Else : TelNumber.Focus()
        End If
        If TabPosition = True Then
            Message.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resets the T9 state: clears it through T9Clear, zeroes the word length and empties NumList
    ''' by removing with i counting down from its Count.
    ''' </summary>
    Private Function initt9()
        T9Clear()
        T9Len = 0
        If NumList.Count <> 0 Then
            Dim i As Integer = NumList.Count
            Do
                NumList.Remove(i)
                i -= 1
            Loop While NumList.Count <> 0
        End If
    End Function

    ''' <summary>
    ''' T9-aware backspace: when the caret sits at the end of a word of two or more letters, the
    ''' word is re-entered with one key fewer, otherwise one character is deleted.
    ''' </summary>
    Private Function DeleteinT9()
        Dim SelectionLengthTmp As Integer = Message.SelectionLength
        Dim FullString As String = Message.Text
        Dim SelectStart As Integer = Message.SelectionStart
        Dim LeftString As String = Microsoft.VisualBasic.Left(FullString, Message.SelectionStart)
        Dim RightString As String = Microsoft.VisualBasic.Mid(FullString, SelectStart + SelectionLengthTmp + 1)
        Dim i As Integer = LeftString.Length - 1
        Dim NewWord As String = ""
        Dim NewStringtot9 As String
        Dim BeginningSpaceStop As Boolean = False
        ' Walks back from the caret collecting letters a to z in either case until a non-letter or
        ' the start of the text. NewWord comes out reversed, so "say hello" gives "olleh".
        Do While i > -1 And Not BeginningSpaceStop
            If LeftString.ToLower.Chars(i) = "a" Or LeftString.ToLower.Chars(i) = "b" Or LeftString.ToLower.Chars(i) = "c" Or _
            LeftString.ToLower.Chars(i) = "d" Or LeftString.ToLower.Chars(i) = "e" Or LeftString.ToLower.Chars(i) = "f" Or _
            LeftString.ToLower.Chars(i) = "g" Or LeftString.ToLower.Chars(i) = "h" Or LeftString.ToLower.Chars(i) = "i" Or _
            LeftString.ToLower.Chars(i) = "j" Or LeftString.ToLower.Chars(i) = "k" Or LeftString.ToLower.Chars(i) = "l" Or _
            LeftString.ToLower.Chars(i) = "m" Or LeftString.ToLower.Chars(i) = "n" Or LeftString.ToLower.Chars(i) = "o" Or _
            LeftString.ToLower.Chars(i) = "p" Or _
            LeftString.ToLower.Chars(i) = "q" Or LeftString.ToLower.Chars(i) = "r" Or LeftString.ToLower.Chars(i) = "s" Or _
            LeftString.ToLower.Chars(i) = "t" Or LeftString.ToLower.Chars(i) = "u" Or LeftString.ToLower.Chars(i) = "v" Or _
            LeftString.ToLower.Chars(i) = "w" Or LeftString.ToLower.Chars(i) = "x" Or LeftString.ToLower.Chars(i) = "y" Or _
            LeftString.ToLower.Chars(i) = "z" Then
                BeginningSpaceStop = False
                NewWord += LeftString.Chars(i)
                i -= 1
            Else
                BeginningSpaceStop = True
            End If
        Loop
        Dim EndingSpaceStop As Boolean = False
        ' EndingSpaceStop becomes True only when the character just after the selection is a
        ' letter, meaning the caret is inside a word. An empty RightString leaves it False.
        If RightString.Length <> 0 Then
            If Not RightString.ToLower.Chars(0) = "a" And Not RightString.ToLower.Chars(0) = "b" And Not RightString.ToLower.Chars(0) = "c" And _
                Not RightString.ToLower.Chars(0) = "d" And Not RightString.ToLower.Chars(0) = "e" And Not RightString.ToLower.Chars(0) = "f" And _
                Not RightString.ToLower.Chars(0) = "g" And Not RightString.ToLower.Chars(0) = "h" And Not RightString.ToLower.Chars(0) = "i" And _
                Not RightString.ToLower.Chars(0) = "j" And Not RightString.ToLower.Chars(0) = "k" And Not RightString.ToLower.Chars(0) = "l" And _
                Not RightString.ToLower.Chars(0) = "m" And Not RightString.ToLower.Chars(0) = "n" And Not RightString.ToLower.Chars(0) = "o" And _
                Not RightString.ToLower.Chars(0) = "p" And Not RightString.ToLower.Chars(0) = "q" And Not RightString.ToLower.Chars(0) = "r" And _
                Not RightString.ToLower.Chars(0) = "s" And Not RightString.ToLower.Chars(0) = "t" And Not RightString.ToLower.Chars(0) = "u" And _
                Not RightString.ToLower.Chars(0) = "v" And Not RightString.ToLower.Chars(0) = "w" And Not RightString.ToLower.Chars(0) = "x" And _
                Not RightString.ToLower.Chars(0) = "y" And Not RightString.ToLower.Chars(0) = "z" Then
                EndingSpaceStop = False
            Else : EndingSpaceStop = True
            End If
        End If
        ' A one-letter word is deleted plainly, with no replay.
        If NewWord.Length = 1 Then
            EndingSpaceStop = True
        End If
        If NewWord.Length <> 0 And EndingSpaceStop = False Then
            ' Reading the reversed word backwards restores its order while mapping each letter to
            ' its phone keypad digit, so "hello" becomes "43556".
            For i = NewWord.Length - 1 To 0 Step -1
                If NewWord.ToLower.Chars(i) = "a" Or NewWord.ToLower.Chars(i) = "b" Or NewWord.ToLower.Chars(i) = "c" Then
                    NewStringtot9 += "2"
                End If
                If NewWord.ToLower.Chars(i) = "d" Or NewWord.ToLower.Chars(i) = "e" Or NewWord.ToLower.Chars(i) = "f" Then
                    NewStringtot9 += "3"
                End If
                If NewWord.ToLower.Chars(i) = "g" Or NewWord.ToLower.Chars(i) = "h" Or NewWord.ToLower.Chars(i) = "i" Then
                    NewStringtot9 += "4"
                End If
                If NewWord.ToLower.Chars(i) = "j" Or NewWord.ToLower.Chars(i) = "k" Or NewWord.ToLower.Chars(i) = "l" Then
                    NewStringtot9 += "5"
                End If
                If NewWord.ToLower.Chars(i) = "m" Or NewWord.ToLower.Chars(i) = "n" Or NewWord.ToLower.Chars(i) = "o" Then
                    NewStringtot9 += "6"
                End If
                If NewWord.ToLower.Chars(i) = "p" Or NewWord.ToLower.Chars(i) = "q" Or NewWord.ToLower.Chars(i) = "r" Or _
                NewWord.ToLower.Chars(i) = "s" Then
                    NewStringtot9 += "7"
                End If
                If NewWord.ToLower.Chars(i) = "t" Or NewWord.ToLower.Chars(i) = "u" Or NewWord.ToLower.Chars(i) = "v" Then
                    NewStringtot9 += "8"
                End If
                If NewWord.ToLower.Chars(i) = "w" Or NewWord.ToLower.Chars(i) = "x" Or NewWord.ToLower.Chars(i) = "y" Or _
                NewWord.ToLower.Chars(i) = "z" Then
                    NewStringtot9 += "9"
                End If
            Next
            ' DelisCalling is set first so that InsertT9 neither resets the sequence nor starts a
            ' new word, and passes the key to checkKey2 instead.
            DelisCalling = True
            initt9()
            ' NumList gets every digit except the last two, and the second-to-last goes through
            ' InsertT9. For "43556", NumList gets 4, 3, 5, InsertT9("5") makes the sequence 4355,
            ' and T9Len becomes 4.
            For i = 0 To NewStringtot9.Length - 2
                If i <> NewStringtot9.Length - 2 Then
                    NumList.Add(NewStringtot9.Chars(i))
                End If
            Next
            InsertT9(NewStringtot9.Chars(NewStringtot9.Length - 2))
            T9Len = NewStringtot9.Length - 1
            ' When shrdcount is zero one character is removed through DeleteOneChar. Otherwise the
            ' caret only moves back one from where the selection began.
            If shrdcount = 0 Then
                DeleteOneChar("Message")
            Else
                Message.SelectionStart = SelectStart - 1
            End If
            ' Recording the caret lets the next InsertT9 see no movement and keep building on the
            ' rebuilt sequence.
            LastSelection = Message.SelectionStart
        Else
            DeleteOneChar("Message")
        End If
    End Function

    Private Function InsertT9(ByVal e As String)
        ' A selection longer than one character, or a caret that differs from LastSelection, means
        ' the user moved since the last key, so T9 starts fresh. DeleteinT9 skips this through
        ' DelisCalling.
        If DelisCalling = False And (Message.SelectionLength > 1 Or Message.SelectionStart < LastSelection _
            Or Not (Message.SelectionStart = LastSelection)) Then
            initt9()
        End If
        ' At a word start InsertFirst begins a one-key word, otherwise checkKey2 extends the
        ' current one. Both branches clear DelisCalling and record the caret for the movement
        ' check.
        If DelisCalling = False And CheckFirst() = True Then
            InsertFirst(e)
            DelisCalling = False
            LastSelection = Message.SelectionStart
            T9Len = 1
        Else : checkKey2(e)
            DelisCalling = False
            LastSelection = Message.SelectionStart
        End If
    End Function

    ''' <summary>
    ''' True when the text before the caret ends with a space, one of , . ! ? ; : ( ) % @, CR or LF,
    ''' when no T9 word is in progress, or when Message is empty. For "hi |" it is True, and for
    ''' "hi|" with T9Len 2 it is False.
    ''' </summary>
    Private Function CheckFirst() As Boolean
        Dim LeftStr, FullStr As String
        FullStr = Message.Text
        LeftStr = Microsoft.VisualBasic.Left(FullStr, Message.SelectionStart)
        If LeftStr.EndsWith(" ") Or LeftStr.EndsWith(",") Or LeftStr.EndsWith(".") Or LeftStr.EndsWith("!") Or _
         LeftStr.EndsWith("?") Or LeftStr.EndsWith(";") Or LeftStr.EndsWith(":") Or LeftStr.EndsWith("(") Or _
        LeftStr.EndsWith(")") Or LeftStr.EndsWith("%") Or LeftStr.EndsWith("@") Or LeftStr.EndsWith(Chr(13)) Or _
        LeftStr.EndsWith(Chr(10)) Or T9Len = 0 Or Message.Text.Length = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub ButWords_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles ButWords.Click
        If Beep = True Then
            MessageBeep(1)
        End If
        InsertOldTimer2("ButWords")
        ' Only acts with T9 on, focus mode on Message, a word in progress and at least one
        ' candidate.
        If T9 = True And TabPosition = True Then
            If T9Len <> 0 And T9List.Count <> 0 Then
                If Message.Text.Length <> 0 And Message.Text.Length <> 1 Then
                    Dim FinalStr, FullStr, LeftStr, RightStr As String
                    Dim SelectionLengthTmp As Integer = Message.SelectionLength
                    FullStr = Message.Text
                    Dim SelectStart As Integer = Message.SelectionStart
                    Dim newword As String = T9Get()
                    ' The T9Len characters before the caret are cut out and the next candidate
                    ' goes in their place. With "say hello|", T9Len 5 and candidate "jello",
                    ' LeftStr is "say " and the result is "say jello".
                    LeftStr = Microsoft.VisualBasic.Left(FullStr, Message.SelectionStart - T9Len)
                    RightStr = Microsoft.VisualBasic.Mid(FullStr, SelectStart + SelectionLengthTmp + 1)
                    FinalStr = LeftStr + newword + RightStr
                    Message.Text = FinalStr
                    ' The caret goes back to its old index, which lands right after the new word
                    ' when it has T9Len letters.
                    Message.SelectionStart = SelectStart
                    Message.SelectionLength = 0
                    Message.ScrollToCaret()
                Else
                    ' With zero or one character in Message, the whole text becomes the candidate
                    ' and the caret goes to index 1.
                    Message.Text = T9Get()
                    Message.SelectionStart = 1
                    Message.ScrollToCaret()
                End If
            End If
        End If
    End Sub

End Class
