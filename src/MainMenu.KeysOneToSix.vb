' Handles the first six keys of an on-screen keypad for the MainMenu form, along with picking a
' contact from the Pocket Outlook contacts list, launching a program, and storing and checking a
' registration key. Each key works in one of three modes: with TabPosition False it types its
' digit into TelNumber; with TabPosition True and T9 on it hands its digit to the T9 routines;
' otherwise repeated presses cycle through a list of characters (multi-tap). All keys share the
' multi-tap state in clickCount, Timer2StartedBy, Timer2TickCount, InsertThis and Label1, so a
' press on one key affects what the next key does. A click only acts while Timer1 is enabled; each
' key's MouseDown handler calls StartInitializeTimer1 and its MouseUp handler calls
' InitializeTimer1. CheckReg writes the key entered in a registration dialog to the registry, and
' LoadRegistrationKey reads that same value back and checks it against testkey.
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsCE.Forms
Imports InTheHand.PocketOutlook


Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

#Region "Execute_Processes"

    ''' <summary>
    ''' Starts the named executable with the given command line and returns CreateProcess's result
    ''' unchanged to the caller.
    ''' </summary>
    Public Shared Function Execute(ByVal exeName As String, ByVal cmdLine As String) As Integer

        ' Every argument after the command line is passed as zero, so the new process gets default
        ' security, inheritance, creation flags, environment, working directory and startup
        ' settings, and no process information comes back besides the return value.
        Return CreateProcess(exeName, cmdLine, 0, 0, 0, 0, 0, 0, 0, 0)

    End Function

#End Region

#Region "Outlook_Contact_Finder"

    ''' <summary>
    ''' Runs when a contact is chosen in the contacts list: it looks the item up by its object id,
    ''' then appends the contact's file-as name and mobile number to TelNumber as one recipient
    ''' entry.
    ''' </summary>
    Private Sub menuhandler_select(ByVal sender As Object, ByVal e As PimEventArgs)

        ' Get the contact selected from Contacts List.
        Dim myOutlook = New InTheHand.PocketOutlook.OutlookApplication
        ' The event only carries the item's Oid and type, so the full item has to be fetched again
        ' through a new OutlookApplication before its fields can be read.
        Dim myItem = myOutlook.GetItemFromOid(e.Oid, e.Type)
        ' CType throws if the chosen item is not a Contact, and nothing catches that exception
        ' here, so only contact items can pass this point.
        Dim ThisContact = CType(myItem, Contact)

        ' Now lets display contact details in the Textbox
        ' Are there other entries in the Textbox, if so make sure there is a format added
        If TelNumber.TextLength <> 0 And Not TelNumber.Text.EndsWith(";") Then
            ' This branch adds a "; " separator because the box already has text that doesn't end
            ' in a semicolon. For example, if TelNumber holds "555" and the contact is X with
            ' mobile 111, the text becomes "555; 'X' <111>;".
            TelNumber.Text = TelNumber.Text & "; " & "'" & ThisContact.FileAs & "'" _
             & " " & "<" & ThisContact.MobileTelephoneNumber.ToString & ">" & ";"
        Else
            ' This branch is taken for an empty box or one that already ends in ";". For example,
            ' "'X' <111>;" becomes "'X' <111>; 'Y' <222>;", and an empty box becomes " 'X' <111>;"
            ' with a leading space.
            TelNumber.Text = TelNumber.Text & " " & "'" & ThisContact.FileAs & "'" _
             & " " & "<" & ThisContact.MobileTelephoneNumber.ToString & ">" & ";"
        End If

        ' This letter should free resources
        Try
            ' The three objects are disposed in order inside one Try block. If any Dispose throws,
            ' the remaining disposals and the SetWindow call are skipped, and the exception is
            ' swallowed.
            myOutlook.Dispose()
            ThisContact.Dispose()
            myItem.Dispose()
            SetWindow(Text)

        Catch ex As Exception
        End Try

        ' This section to return to main screen positioning after returning from address book
        Show()
        ' Show, BringToFront and Focus bring this form back in front after the contacts list was
        ' shown, so typing continues here.
        BringToFront()
        Focus()
        ' Moving the caret to the end before focusing TelNumber means the next key press appends
        ' after the entry just added instead of inserting at the old caret position.
        TelNumber.SelectionStart = TelNumber.TextLength
        TelNumber.Focus()
    End Sub

#End Region
#Region " Registration Code"

    ''' <summary>
    ''' Shows the registration dialog built with testkey, copies its IsRegistered and Key results
    ''' into the form's fields, and saves the key under the current user's Software key so
    ''' LoadRegistrationKey can read it on a later start.
    ''' </summary>
    Private Function CheckReg() As Object
        Dim i = New InTheHand.Windows.Forms.RegistrationForm(testkey)
        With i
            .KeyPrompt = "Please enter your registration key"
            ' The dialog's return value is not acted on; the registration state is read from the
            ' dialog's own IsRegistered and Key properties after it closes.
            If .ShowDialog() = DialogResult.Yes Then
            End If
            IsRegistered = .IsRegistered
            regkey = i.Key()
        End With

        ' Software is opened with write access (True) because the next line creates a subkey
        ' beneath it.
        Dim HKCU = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
        ' CreateSubKey returns the existing subkey if it is already there, so calling this again
        ' overwrites UserKey instead of failing.
        Dim software = HKCU.CreateSubKey("1HandSms\CoreDll")
        ' The value name UserKey and this key path must match what LoadRegistrationKey reads, or a
        ' stored key will not be found on the next start.
        software.SetValue("UserKey", regkey)
        ' After a key is stored, the Register menu item is hidden and disabled.
        MenuRegister.Visible = False
        MenuRegister.Enabled = False
        MsgBox("Registration Successful")

    End Function

    ''' <summary>
    ''' Reads the key saved by CheckReg and sets IsRegistered from InTheHand.Registration.Check
    ''' against testkey. Any exception, for example when the key or value can't be read, is
    ''' swallowed, which leaves IsRegistered as it was before the call.
    ''' </summary>
    Private Sub LoadRegistrationKey()

        Try
            Dim Rk1 As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey _
                ("Software\1HandSms\CoreDll")
            ' regkey is assigned before the check runs, so it holds the stored text even when the
            ' check then reports the key as not registered.
            regkey = CStr(Rk1.GetValue("UserKey"))
            IsRegistered = InTheHand.Registration.Check(testkey, regkey)

        Catch ex As Exception
        End Try

    End Sub

#End Region
#Region " One "

    ' #### LatchBoxOne Code #### ' 

    Private Sub ButOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOne.Click
        ' Key 1: in number mode it types "1"; in T9 mode it starts a new T9 word and inserts a
        ' space; in multi-tap mode it cycles through space, 1, €, £, $, ¥ and *. The beep only
        ' sounds when the shared Gvars.Beep setting is on.
        If Gvars.Beep Then
            MessageBeep(1)
        End If
        ' InsertOldTimer2 is called with this key's name before clickCount is reset or Timer2 is
        ' claimed, so it runs while Timer2StartedBy still names the key that last started Timer2.
        InsertOldTimer2("ButOne")
        ' A press on a different key from the one that started Timer2 starts the count from zero.
        ' Repeated presses of the same key keep counting, and that count is what picks the
        ' character.
        If Timer2StartedBy <> "ButOne" Then
            clickCount = 0
        End If
        ' Timer2 is only needed for typing text, so number mode never starts it. Unlike the other
        ' keys, this key starts Timer2 even when T9 is on.
        If TabPosition = True Then
            If Not Timer2.Enabled Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButOne"
            End If
            ' Each press advances the multi-tap position, and resetting Timer2TickCount to 0
            ' restarts the tick count kept since the last press, so quick repeated taps stay on
            ' the same key.
            clickCount += 1
            Timer2TickCount = 0
        End If
        If Timer1.Enabled = True Then
            If TabPosition = False Then
                ' In number mode the digit goes into TelNumber directly, and nothing is staged in
                ' InsertThis.
                InsertText("1", "TelNumber")
            ElseIf TabPosition = True Then

                If T9 = True Then
                    ' In T9 mode this key ends the current word: initt9 resets the T9 state before
                    ' a space is inserted into Message.
                    initt9()
                    InsertText(" ", "Message")
                ElseIf T9 = False Then

                    ' Start Creating ClickCounts

                    If clickCount = 8 Then
                        clickCount = 1
                    End If
                    ' Label1 shows the pending character while InsertThis holds what will be
                    ' inserted. A space is shown as "_" so that the preview stays visible.
                    If clickCount = 1 Then
                        Label1.Visible = True
                        Label1.Text = "_"
                        InsertThis = " "
                    End If
                    If clickCount = 2 Then
                        Label1.Visible = True
                        Label1.Text = "1"
                        InsertThis = "1"
                    End If
                    If clickCount = 3 Then
                        Label1.Visible = True
                        Label1.Text = "€"
                        InsertThis = "€"
                    End If
                    If clickCount = 4 Then
                        Label1.Visible = True
                        Label1.Text = "£"
                        InsertThis = "£"
                    End If
                    If clickCount = 5 Then
                        Label1.Visible = True
                        Label1.Text = "$"
                        InsertThis = "$"
                    End If
                    If clickCount = 6 Then
                        Label1.Visible = True
                        Label1.Text = "¥"
                        InsertThis = "¥"
                    End If
                    If clickCount = 7 Then
                        Label1.Visible = True
                        Label1.Text = "*"
                        InsertThis = "*"
                    End If
                End If
            End If
        End If
        ' This runs on every path, including when Timer1 was already off, so each MouseDown allows
        ' at most one effective click.
        Timer1.Enabled = False
    End Sub


    ''' <summary>
    ''' The invButOne overlay is shown and brought to the front as the pressed look for this key,
    ''' and StartInitializeTimer1 is passed this key's digit.
    ''' </summary>
    Private Sub ButOne_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButOne.MouseDown
        invButOne.Visible = True
        invButOne.BringToFront()
        StartInitializeTimer1("1")
    End Sub

    ''' <summary>
    ''' The pressed-look overlay is hidden again on release, and InitializeTimer1 is called. The
    ''' same pairing is repeated for each key below.
    ''' </summary>
    Private Sub ButOne_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButOne.MouseUp
        invButOne.Visible = False
        InitializeTimer1()
    End Sub

#End Region
#Region " Two "

    ' #### LatchBoxTwo Code #### '
#Region "TwoButtonClick"
    ' 

    Private Sub ButTwo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTwo.Click
        ' Key 2 follows the same pattern as key 1. In T9 mode it passes "2" to InsertT9; in
        ' multi-tap mode it cycles a, b, c, 2, ä, à, á, â, ã, æ, ç, with upper-case versions when
        ' Caps or Shift is set.
        If Gvars.Beep Then
            MessageBeep(1)
        End If
        InsertOldTimer2("ButTwo")
        If Timer2StartedBy <> "ButTwo" Then
            clickCount = 0
        End If
        If TabPosition Then
            ' Keys 2 to 6 skip Timer2 when T9 is on, because T9 mode inserts directly and nothing
            ' is left pending. clickCount still counts up in T9 mode, but the T9 branch doesn't
            ' read it.
            If Not Timer2.Enabled And Not T9 Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButTwo"
            End If
            clickCount += 1
            Timer2TickCount = 0
        End If
        If Timer1.Enabled Then
            If Not TabPosition Then
                InsertText("2", "TelNumber")
            ElseIf TabPosition Then
                If T9 Then
                    ' InsertT9 receives the key's digit, not a letter; turning the digit into a
                    ' letter is left to the T9 routines.
                    InsertT9("2")

                Else

                    ' Start Creating ClickCounts

                    If clickCount = 12 Then
                        ' Eleven characters cycle on this key, so the twelfth press wraps back to
                        ' 1. For example, five presses with Caps and Shift off give "ä", and
                        ' twelve presses give "a" again.
                        clickCount = 1
                    End If
                    If clickCount = 1 Then
                        ' Upper case is chosen when either Caps or Shift is set. The ElseIf is the
                        ' exact opposite of the If, so exactly one of the two branches runs.
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "a"
                            InsertThis = "a"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "A"
                            InsertThis = "A"
                        End If
                    End If
                    If clickCount = 2 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "b"
                            InsertThis = "b"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "B"
                            InsertThis = "B"
                        End If
                    End If
                    If clickCount = 3 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "c"
                            InsertThis = "c"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "C"
                            InsertThis = "C"
                        End If
                    End If
                    ' The digit has no case, so it is staged the same way whatever the Caps and
                    ' Shift settings are.
                    If clickCount = 4 Then
                        Label1.Visible = True
                        Label1.Text = "2"
                        InsertThis = "2"
                    End If
                    If clickCount = 5 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ä"
                            InsertThis = "ä"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ä"
                            InsertThis = "Ä"
                        End If
                    End If
                    If clickCount = 6 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "à"
                            InsertThis = "à"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "À"
                            InsertThis = "À"
                        End If
                    End If
                    If clickCount = 7 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "á"
                            InsertThis = "á"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Á"
                            InsertThis = "Á"
                        End If
                    End If
                    If clickCount = 8 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "â"
                            InsertThis = "â"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Â"
                            InsertThis = "Â"
                        End If
                    End If
                    If clickCount = 9 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ã"
                            InsertThis = "ã"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ã"
                            InsertThis = "Ã"
                        End If
                    End If
                    If clickCount = 10 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "æ"
                            InsertThis = "æ"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Æ"
                            InsertThis = "Æ"
                        End If
                    End If
                    If clickCount = 11 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ç"
                            InsertThis = "ç"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ç"
                            InsertThis = "Ç"
                        End If
                    End If
                    ' End ClickCount

                End If
            End If
        End If
        ' Timer1 is disabled for the same one-click-per-press reason as in key 1.
        Timer1.Enabled = False
    End Sub

#End Region

    ''' <summary>
    ''' The pressed-look overlay is shown and "2" is passed to StartInitializeTimer1, in the same
    ''' order as the other keys.
    ''' </summary>
    Private Sub ButTwo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButTwo.MouseDown
        invButTwo.Visible = True
        invButTwo.BringToFront()
        StartInitializeTimer1("2")

    End Sub

    ''' <summary>
    ''' Releasing the key hides the overlay and calls InitializeTimer1.
    ''' </summary>
    Private Sub ButTwo_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButTwo.MouseUp
        invButTwo.Visible = False
        InitializeTimer1()

    End Sub

#End Region
#Region " Three "

    ' #### LatchBoxThree Code #### '
#Region "ThreeButtonClick"

    ''' <summary>
    ''' Key 3 cycles d, e, f, 3, è, é, ë, ê in multi-tap mode. Its number-mode and text-mode tests
    ''' are two separate If blocks, but because TabPosition is a single flag only one of them runs.
    ''' </summary>
    Private Sub ButThree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButThree.Click
        If Gvars.Beep Then
            MessageBeep(1)
        End If
        InsertOldTimer2("ButThree")
        If Timer2StartedBy <> "ButThree" Then
            clickCount = 0
        End If
        If TabPosition Then
            If Not Timer2.Enabled And Not T9 Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButThree"
            End If
            clickCount += 1
            Timer2TickCount = 0
        End If
        If Timer1.Enabled Then
            If Not TabPosition Then
                InsertText("3", "TelNumber")
            End If
            If TabPosition Then
                If T9 Then
                    InsertT9("3")
                Else
                    ' Start Creating ClickCounts

                    If clickCount = 9 Then
                        ' Eight characters cycle here, so the ninth press wraps to 1. For example,
                        ' six presses with Shift on give "É", and nine presses give "D".
                        clickCount = 1
                    End If
                    If clickCount = 1 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "d"
                            InsertThis = "d"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "D"
                            InsertThis = "D"
                        End If
                    End If
                    If clickCount = 2 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "e"
                            InsertThis = "e"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "E"
                            InsertThis = "E"
                        End If
                    End If
                    If clickCount = 3 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "f"
                            InsertThis = "f"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "F"
                            InsertThis = "F"
                        End If
                    End If
                    ' The digit in fourth position takes no case, as on every letter key.
                    If clickCount = 4 Then
                        Label1.Visible = True
                        Label1.Text = "3"
                        InsertThis = "3"
                    End If
                    If clickCount = 5 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "è"
                            InsertThis = "è"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "È"
                            InsertThis = "È"
                        End If
                    End If
                    If clickCount = 6 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "é"
                            InsertThis = "é"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "É"
                            InsertThis = "É"
                        End If
                    End If
                    If clickCount = 7 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ë"
                            InsertThis = "ë"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ë"
                            InsertThis = "Ë"
                        End If
                    End If
                    If clickCount = 8 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ê"
                            InsertThis = "ê"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ê"
                            InsertThis = "Ê"
                        End If
                    End If
                End If
            End If
        End If
        ' Timer1 is disabled so that the press is handled only once.
        Timer1.Enabled = False


    End Sub

#End Region

    ''' <summary>
    ''' The pressed look is shown and "3" is passed to StartInitializeTimer1.
    ''' </summary>
    Private Sub ButThree_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButThree.MouseDown
        invButThree.Visible = True
        invButThree.BringToFront()
        StartInitializeTimer1("3")
    End Sub

    ''' <summary>
    ''' Releasing the key hides the overlay and calls InitializeTimer1.
    ''' </summary>
    Private Sub ButThree_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButThree.MouseUp
        invButThree.Visible = False
        InitializeTimer1()
    End Sub

#End Region
#Region " Four "

    ' #### LatchBoxFour Code #### '
#Region "FourButtonClick"


    ''' <summary>
    ''' Key 4 cycles g, h, i, 4, î, ï, ì, í in multi-tap mode, and in T9 mode it passes "4" on to
    ''' InsertT9.
    ''' </summary>
    Private Sub ButFour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButFour.Click
        If Gvars.Beep Then
            MessageBeep(1)
        End If
        InsertOldTimer2("ButFour")
        If Timer2StartedBy <> "ButFour" Then
            clickCount = 0
        End If
        If TabPosition Then
            If Not Timer2.Enabled And Not T9 Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButFour"
            End If
            clickCount += 1
            Timer2TickCount = 0
        End If
        If Timer1.Enabled = True Then
            If TabPosition = False Then
                InsertText("4", "TelNumber")
            End If
            If TabPosition = True Then
                If T9 Then
                    InsertT9("4")
                Else
                    ' Start Creating ClickCounts
                    If clickCount = 9 Then
                        ' Eight characters cycle here, so the ninth press wraps to 1. For example,
                        ' seven presses give "ì", or "Ì" when Caps is on.
                        clickCount = 1
                    End If
                    If clickCount = 1 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "g"
                            InsertThis = "g"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "G"
                            InsertThis = "G"
                        End If
                    End If
                    If clickCount = 2 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "h"
                            InsertThis = "h"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "H"
                            InsertThis = "H"
                        End If
                    End If
                    If clickCount = 3 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "i"
                            InsertThis = "i"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "I"
                            InsertThis = "I"
                        End If
                    End If
                    ' As on the other letter keys, the digit comes right after the three plain
                    ' letters.
                    If clickCount = 4 Then
                        Label1.Visible = True
                        Label1.Text = "4"
                        InsertThis = "4"
                    End If
                    If clickCount = 5 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "î"
                            InsertThis = "î"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Î"
                            InsertThis = "Î"
                        End If
                    End If
                    If clickCount = 6 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ï"
                            InsertThis = "ï"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ï"
                            InsertThis = "Ï"
                        End If
                    End If
                    If clickCount = 7 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ì"
                            InsertThis = "ì"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ì"
                            InsertThis = "Ì"
                        End If
                    End If
                    If clickCount = 8 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "í"
                            InsertThis = "í"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Í"
                            InsertThis = "Í"
                        End If
                    End If
                    ' End ClickCount

                End If
            End If
        End If
        ' Timer1 is disabled so the next click needs a new press.
        Timer1.Enabled = False
    End Sub

#End Region

    ''' <summary>
    ''' The pressed look is shown and "4" is passed to StartInitializeTimer1.
    ''' </summary>
    Private Sub ButFour_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButFour.MouseDown
        invButFour.Visible = True
        invButFour.BringToFront()
        StartInitializeTimer1("4")
    End Sub

    ''' <summary>
    ''' Releasing the key hides the overlay and calls InitializeTimer1.
    ''' </summary>
    Private Sub ButFour_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButFour.MouseUp
        invButFour.Visible = False
        InitializeTimer1()
    End Sub
#End Region
#Region " Five "

    ' #### LatchBoxFive Code #### '
#Region "FiveButtonClick"

    ''' <summary>
    ''' Key 5 has the shortest multi-tap cycle of these keys: j, k, l, 5, £.
    ''' </summary>
    Private Sub ButFive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButFive.Click
        If Gvars.Beep Then
            MessageBeep(1)
        End If
        InsertOldTimer2("ButFive")
        If Timer2StartedBy <> "ButFive" Then
            clickCount = 0
        End If
        If TabPosition = True Then
            If Not Timer2.Enabled And Not T9 Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButFive"
            End If
            clickCount += 1
            Timer2TickCount = 0
        End If
        If Timer1.Enabled = True Then
            If TabPosition = False Then
                InsertText("5", "TelNumber")
            End If
            If TabPosition = True Then

                ' Begin check if T9 is on
                If T9 = True Then
                    InsertT9("5")
                Else
                    ' Start Creating ClickCounts

                    If clickCount = 6 Then
                        ' Five characters cycle here, so the sixth press wraps to 1. For example,
                        ' five presses give "£" and six give "j".
                        clickCount = 1
                    End If
                    If clickCount = 1 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "j"
                            InsertThis = "j"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "J"
                            InsertThis = "J"
                        End If
                    End If
                    If clickCount = 2 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "k"
                            InsertThis = "k"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "K"
                            InsertThis = "K"
                        End If
                    End If
                    If clickCount = 3 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "l"
                            InsertThis = "l"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "L"
                            InsertThis = "L"
                        End If
                    End If
                    If clickCount = 4 Then
                        Label1.Visible = True
                        Label1.Text = "5"
                        InsertThis = "5"
                    End If
                    ' The pound sign has no case, so it is staged the same way whatever Caps and
                    ' Shift are set to. The same sign can also be reached from key 1.
                    If clickCount = 5 Then
                        Label1.Visible = True
                        Label1.Text = "£"
                        InsertThis = "£"
                    End If
                End If
            End If
        End If
        ' Timer1 is disabled so the press acts only once.
        Timer1.Enabled = False

    End Sub

#End Region

    ''' <summary>
    ''' The pressed look is shown and "5" is passed to StartInitializeTimer1.
    ''' </summary>
    Private Sub ButFive_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButFive.MouseDown
        invButFive.Visible = True
        invButFive.BringToFront()
        StartInitializeTimer1("5")
    End Sub

    ''' <summary>
    ''' Releasing the key hides the overlay and calls InitializeTimer1.
    ''' </summary>
    Private Sub ButFive_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButFive.MouseUp
        invButFive.Visible = False
        InitializeTimer1()

    End Sub

#End Region
#Region " Six "

    ' #### LatchBoxSix Code #### '
#Region "SixButtonClick"

    ''' <summary>
    ''' Key 6 cycles m, n, o, 6, ö, ô, ò, ó, ø, ñ in multi-tap mode, and in T9 mode it passes "6" on
    ''' to InsertT9.
    ''' </summary>
    Private Sub ButSix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSix.Click
        If Gvars.Beep Then
            MessageBeep(1)
        End If
        InsertOldTimer2("ButSix")
        If Timer2StartedBy <> "ButSix" Then
            clickCount = 0
        End If
        If TabPosition = True Then
            If Not Timer2.Enabled And Not T9 Then
                Timer2.Interval = 100
                Timer2.Enabled = True
                Timer2StartedBy = "ButSix"

            End If
            clickCount += 1
            Timer2TickCount = 0
        End If
        If Timer1.Enabled = True Then
            If TabPosition = False Then
                InsertText("6", "TelNumber")
            End If
            If TabPosition = True Then
                If T9 = True Then
                    InsertT9("6")
                Else
                    ' Start Creating ClickCounts

                    If clickCount = 11 Then
                        ' Ten characters cycle here, so the eleventh press wraps to 1. For
                        ' example, nine presses give "ø", or "Ø" with Shift on.
                        clickCount = 1
                    End If
                    If clickCount = 1 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "m"
                            InsertThis = "m"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "M"
                            InsertThis = "M"
                        End If
                    End If
                    If clickCount = 2 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "n"
                            InsertThis = "n"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "N"
                            InsertThis = "N"
                        End If
                    End If
                    If clickCount = 3 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "o"
                            InsertThis = "o"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "O"
                            InsertThis = "O"
                        End If
                    End If
                    If clickCount = 4 Then
                        Label1.Visible = True
                        Label1.Text = "6"
                        InsertThis = "6"
                    End If
                    If clickCount = 5 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ö"
                            InsertThis = "ö"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ö"
                            InsertThis = "Ö"
                        End If
                    End If
                    If clickCount = 6 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ô"
                            InsertThis = "ô"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ô"
                            InsertThis = "Ô"
                        End If
                    End If
                    If clickCount = 7 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ò"
                            InsertThis = "ò"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ò"
                            InsertThis = "Ò"
                        End If
                    End If
                    If clickCount = 8 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ó"
                            InsertThis = "ó"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ó"
                            InsertThis = "Ó"
                        End If
                    End If
                    If clickCount = 9 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ø"
                            InsertThis = "ø"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ø"
                            InsertThis = "Ø"
                        End If
                    End If
                    ' The tenth character, ñ or Ñ, is the last one on this key before the count
                    ' wraps.
                    If clickCount = 10 Then
                        If Not Caps And Not Shift Then
                            Label1.Visible = True
                            Label1.Text = "ñ"
                            InsertThis = "ñ"
                        ElseIf Caps Or Shift Then
                            Label1.Visible = True
                            Label1.Text = "Ñ"
                            InsertThis = "Ñ"
                        End If
                    End If
                End If
            End If
        End If
        ' Timer1 is disabled so that a later click without a new press inserts nothing.
        Timer1.Enabled = False
    End Sub

#End Region

#End Region

#Region " General "

    '#### List of Subs ####
    '   - MenuHandler_Select
    '   - CheckReg
    '   - LoadRegistrationKey
    '   - ButOne_Click
    '   - ButOne_MouseDown
    '   - ButOne_MouseUp
    '   - ButTwo_Click
    '   - ButTwo_MouseDown
    '   - ButTwo_MouseUp
    '   - ButThree_Click
    '   - ButThree_MouseDown
    '   - ButThree_MouseUp
    '   - ButFour_Click
    '   - ButFour_MouseDown
    '   - ButFour_MouseUp
    '   - ButFive_Click
    '   - ButFive_MouseDown
    '   - ButFive_MouseUp
    '   - ButSix_Click
    '#### END ####
#End Region


End Class
