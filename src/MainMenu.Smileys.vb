Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Press half of a pair: ButSm4_MouseUp undoes both of these steps, so each smiley button needs
    ''' both handlers wired to its own inv overlay.
    ''' </summary>
    Private Sub ButSm4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm4.MouseDown
        invSm4.Visible = True
        ' Setting Visible is not enough if the overlay sits below its button. Raising it puts the
        ' highlighted image on top while the button is held.
        invSm4.BringToFront()
    End Sub

    ''' <summary>
    ''' Hides invSm4 first and then raises ButSm4, so the normal image is both visible and on top
    ''' again.
    ''' </summary>
    Private Sub ButSm4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm4.MouseUp
        invSm4.Visible = False
        ' Raising the button restores the stacking order from before the press, so the normal
        ' image shows again.
        ButSm4.BringToFront()
    End Sub

    ''' <summary>
    ''' Every smiley Click handler in this file has this shape: optional beep, close the picker,
    ''' then insert characters only when TabPosition is True.
    ''' </summary>
    Private Sub ButSm5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSm5.Click

        ' Beep gates only the sound; the picker closes and the text is inserted whether Beep is
        ' True or False.
        If Beep = True Then
            MessageBeep(1)
        End If

        ' Hiding the panel and unpushing MenuSmiley together keeps the toolbar button in step with
        ' the picker. Both happen before, and regardless of, any text insertion.
        SmileyCntx.Visible = False
        MenuSmiley.Pushed = False

        ' Each InsertText call adds one character, in reading order. For example, "8", "-", ")"
        ' produce 8-).
        If TabPosition = True Then
            ' Each call passes "Message" as the second argument, as every InsertText call in this
            ' file does.
            InsertText("8", "Message")
            InsertText("-", "Message")
            InsertText(")", "Message")
        End If

    End Sub

    ''' <summary>
    ''' Same press overlay as ButSm4, with invSm5 as the highlight image.
    ''' </summary>
    Private Sub ButSm5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm5.MouseDown
        invSm5.Visible = True
        invSm5.BringToFront()
    End Sub

    ''' <summary>
    ''' Mirror of ButSm5_MouseDown; raising ButSm5 after hiding invSm5 leaves the button on top for
    ''' the next press.
    ''' </summary>
    Private Sub ButSm5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm5.MouseUp
        invSm5.Visible = False
        ButSm5.BringToFront()
    End Sub

    ''' <summary>
    ''' Inserts :-O when TabPosition is True; otherwise the click only beeps, if Beep is set, and
    ''' closes the picker.
    ''' </summary>
    Private Sub ButSm6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSm6.Click

        If Beep = True Then
            MessageBeep(1)
        End If

        SmileyCntx.Visible = False
        MenuSmiley.Pushed = False

        ' With TabPosition False the picker still closes, but no characters are inserted.
        If TabPosition = True Then
            InsertText(":", "Message")
            InsertText("-", "Message")
            InsertText("O", "Message")
        End If

    End Sub

    ''' <summary>
    ''' Highlight for ButSm6 while it is held.
    ''' </summary>
    Private Sub ButSm6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm6.MouseDown
        invSm6.Visible = True
        invSm6.BringToFront()
    End Sub

    Private Sub ButSm6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm6.MouseUp
        invSm6.Visible = False
        ButSm6.BringToFront()
    End Sub

    ''' <summary>
    ''' Same as ButSm6_Click but inserts :-P, with a capital P.
    ''' </summary>
    Private Sub ButSm7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSm7.Click

        If Beep = True Then
            MessageBeep(1)
        End If

        SmileyCntx.Visible = False
        MenuSmiley.Pushed = False

        If TabPosition = True Then
            InsertText(":", "Message")
            InsertText("-", "Message")
            InsertText("P", "Message")
        End If

    End Sub

    ''' <summary>
    ''' invSm7 covers ButSm7 only between this press and the matching release.
    ''' </summary>
    Private Sub ButSm7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm7.MouseDown
        invSm7.Visible = True
        invSm7.BringToFront()
    End Sub

    Private Sub ButSm7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm7.MouseUp
        invSm7.Visible = False
        ButSm7.BringToFront()
    End Sub

    ''' <summary>
    ''' The one smiley here that inserts a word rather than a face.
    ''' </summary>
    Private Sub ButSm8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSm8.Click

        If Beep = True Then
            MessageBeep(1)
        End If

        SmileyCntx.Visible = False
        MenuSmiley.Pushed = False

        If TabPosition = True Then
            ' These five calls spell :lol:. Adding, removing or reordering a call changes the
            ' emoticon that is inserted.
            InsertText(":", "Message")
            InsertText("l", "Message")
            InsertText("o", "Message")
            InsertText("l", "Message")
            InsertText(":", "Message")
        End If

    End Sub

    ''' <summary>
    ''' The press and release pair for ButSm8 mirrors the ButSm4 pair, using invSm8.
    ''' </summary>
    Private Sub ButSm8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm8.MouseDown
        invSm8.Visible = True
        invSm8.BringToFront()
    End Sub

    Private Sub ButSm8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm8.MouseUp
        invSm8.Visible = False
        ButSm8.BringToFront()
    End Sub

    ''' <summary>
    ''' Inserts :-x with a lowercase x; changing the case changes the inserted text.
    ''' </summary>
    Private Sub ButSm9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSm9.Click

        If Beep = True Then
            MessageBeep(1)
        End If

        SmileyCntx.Visible = False
        MenuSmiley.Pushed = False

        If TabPosition = True Then
            InsertText(":", "Message")
            InsertText("-", "Message")
            InsertText("x", "Message")
        End If

    End Sub

    ''' <summary>
    ''' Press highlight for ButSm9; ButSm9_MouseUp hides it again.
    ''' </summary>
    Private Sub ButSm9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm9.MouseDown
        invSm9.Visible = True
        invSm9.BringToFront()
    End Sub

    Private Sub ButSm9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButSm9.MouseUp
        invSm9.Visible = False
        ButSm9.BringToFront()
    End Sub


End Class
