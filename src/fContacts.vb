' Shows the device's Pocket Outlook contacts in a list box and lets the user add the selected
' contact to a send list, remove it from that list, step through the list, or jump to a letter
' group. fContacts_Load must run first: it opens the Outlook session, filters the contacts and
' binds them to ListBox1, and every button handler then reads ListBox1's selection. LoadSkin loads
' the button and background bitmaps from the Round or Square skin folder, depending on the shared
' Skin flag. Each main button has a hidden inverted twin, shown on MouseDown and hidden on
' MouseUp, to give press feedback. fContacts_Closed releases the session, the collection and the
' bitmaps.
Imports System
Imports System.Data.SqlServerCe
Imports System.IO
Imports InTheHand.PocketOutlook
Imports Microsoft.WindowsCE.Forms
Imports OpenNETCF
Imports System.Windows.Forms
Public Class fContacts
    Inherits System.Windows.Forms.Form
    Private Outapp As New OutlookApplication
    ''' <summary>
    ''' The filtered contact collection that is bound as ListBox1's data source in fContacts_Load.
    ''' It stays alive for the form's lifetime because the list box reads from it, and it is
    ''' disposed in fContacts_Closed.
    ''' </summary>
    Private OutItems As OutlookItemCollection
    ''' <summary>
    ''' Folder of the running assembly. LoadSkin appends the skin subfolders to it, so with a folder
    ''' "&lt;dir&gt;" the round background is read from
    ''' "&lt;dir&gt;/Skins/Round/ContactTab/Background.gif".
    ''' </summary>
    Dim Path = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' As in MainMenu, a quick second tap raises DoubleClick on the desktop and is handed on as a
        ' Click.
        For Each button As Control In Controls
            ' Only the form's direct child controls are walked here, so controls nested inside a
            ' container would not get this handler.
            AddHandler button.DoubleClick, AddressOf Button_DoubleClick
        Next
    End Sub

    Private Sub Button_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' InvokeOnClick raises Click on the control that was double-tapped, so the second tap runs
        ' that control's own Click handler a second time, exactly as a single tap would.
        InvokeOnClick(sender, e)
    End Sub

    Private Sub fContacts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fromContacts = True
        LoadSkin()
        AddHandler butUp.MouseDown, AddressOf butUp_MouseDown
        AddHandler butDn.MouseDown, AddressOf butDn_MouseDown
        AddHandler butAddCnt.MouseDown, AddressOf butAddCnt_MouseDown
        AddHandler butRmvCnt.MouseDown, AddressOf butRmvCnt_MouseDown
        AddHandler butUp.MouseUp, AddressOf butUp_MouseUp
        AddHandler butDn.MouseUp, AddressOf butDn_MouseUp
        AddHandler butAddCnt.MouseUp, AddressOf butAddCnt_MouseUp
        AddHandler butRmvCnt.MouseUp, AddressOf butRmvCnt_MouseUp
        Outapp = New OutlookApplication
        ' Restrict narrows the contacts to those whose mobile number field is not blank, so every
        ' row in the list has a value for SelectedValue to return.
        OutItems = Outapp.Contacts.Items.Restrict("[MobileTelephoneNumber] <> """"")

        ' ValueMember and DisplayMember are set before DataSource so the binding uses them from
        ' the start: each row shows the contact's FileAs text, and SelectedValue yields that
        ' contact's mobile number.
        ListBox1.ValueMember = "MobileTelephoneNumber"
        ListBox1.DisplayMember = "FileAs"
        ListBox1.DataSource = OutItems

    End Sub

    ''' <summary>
    ''' The Outlook session, the filtered item collection and the nine skin bitmaps are released
    ''' when the form closes. If any Dispose call throws, the ones after it do not run.
    ''' </summary>
    Private Sub fContacts_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ListBox1.Dispose()
        Outapp.Dispose()
        OutItems.Dispose()
        Background.Dispose()
        butAddCnt.Dispose()
        butRmvCnt.Dispose()
        butUp.Dispose()
        butDn.Dispose()
        Background.Image?.Dispose()
        butAddCnt.Image?.Dispose()
        butRmvCnt.Image?.Dispose()
        butUp.Image?.Dispose()
        butDn.Image?.Dispose()
        invAddCnt.Image?.Dispose()
        invRmvCnt.Image?.Dispose()
        invUp.Image?.Dispose()
        invDn.Image?.Dispose()

    End Sub

    Private Sub LoadSkin()
        ' The two branches differ only in the skin folder, Round when Skin is False and Square
        ' otherwise. Any change to the layout must be made in both branches.
        If Skin = False Then
            Try
                ' If any bitmap is missing or unreadable, the Catch shows the message and the rest
                ' of the block is skipped. Controls handled before the failure keep their new
                ' images, while later controls keep their designer images and positions.
                Dim ConPath = Path + "/Skins/Round/" + "ContactTab/"
                Background.Image = New Bitmap(ConPath.ToString + "Background.gif")
                butAddCnt.Image = New Bitmap(ConPath.ToString + "Add.gif")
                butRmvCnt.Image = New Bitmap(ConPath.ToString + "Minus.gif")
                butUp.Image = New Bitmap(ConPath.ToString + "upArr.gif")
                butDn.Image = New Bitmap(ConPath.ToString + "downArr.gif")
                ConPath = Path + "/Skins/Round/" + "ContactTab/Inverts/"
                invAddCnt.Image = New Bitmap(ConPath.ToString + "invAdd.gif")
                invRmvCnt.Image = New Bitmap(ConPath.ToString + "invMinus.gif")
                invUp.Image = New Bitmap(ConPath.ToString + "invUpArr.gif")
                invDn.Image = New Bitmap(ConPath.ToString + "invDownArr.gif")
                butAddCnt.Location = New System.Drawing.Point(8, 223)
                butAddCnt.Size = New System.Drawing.Size(36, 36)
                butRmvCnt.Location = New System.Drawing.Point(55, 223)
                butRmvCnt.Size = New System.Drawing.Size(36, 36)
                butUp.Location = New System.Drawing.Point(143, 223)
                butUp.Size = New System.Drawing.Size(36, 36)
                butDn.Location = New System.Drawing.Point(190, 223)
                butDn.Size = New System.Drawing.Size(36, 36)
                ' Each inverted image sits one pixel right of and below its button (9,224 against
                ' 8,223). It starts hidden and is shown only while its button is held down.
                invAddCnt.Location = New System.Drawing.Point(9, 224)
                invAddCnt.Size = New System.Drawing.Size(36, 36)
                invAddCnt.Visible = False
                invRmvCnt.Location = New System.Drawing.Point(56, 224)
                invRmvCnt.Size = New System.Drawing.Size(36, 36)
                invRmvCnt.Visible = False
                invUp.Location = New System.Drawing.Point(144, 224)
                invUp.Size = New System.Drawing.Size(36, 36)
                invUp.Visible = False
                invDn.Location = New System.Drawing.Point(191, 224)
                invDn.Size = New System.Drawing.Size(36, 36)
                invDn.Visible = False
                Background.Visible = True    'draw order  
                ' The background goes to the back and the buttons, list and letter buttons come to
                ' the front, so the bitmap never covers them. The inverted images are not raised
                ' here. Their MouseDown handlers raise them when they are shown.
                Background.SendToBack()
                butAddCnt.BringToFront()
                butRmvCnt.BringToFront()
                butUp.BringToFront()
                butDn.BringToFront()
                ListBox1.BringToFront()
                butAb.BringToFront()
                butCde.BringToFront()
                butFgh.BringToFront()
                butIjk.BringToFront()
                butLmn.BringToFront()
                butOpq.BringToFront()
                butRst.BringToFront()
                butUvw.BringToFront()
                butXyz.BringToFront()
            Catch Ex As Exception
                MsgBox("The skin is currupted. Please reinstall the software.")
            End Try
        Else
            Try
                Dim ConPath = Path + "/Skins/Square/" + "ContactTab/"
                Background.Image = New Bitmap(ConPath.ToString + "Background.gif")
                butAddCnt.Image = New Bitmap(ConPath.ToString + "Add.gif")
                butRmvCnt.Image = New Bitmap(ConPath.ToString + "Minus.gif")
                butUp.Image = New Bitmap(ConPath.ToString + "upArr.gif")
                butDn.Image = New Bitmap(ConPath.ToString + "downArr.gif")
                ConPath = Path + "/Skins/Square/" + "ContactTab/Inverts/"
                invAddCnt.Image = New Bitmap(ConPath.ToString + "invAdd.gif")
                invRmvCnt.Image = New Bitmap(ConPath.ToString + "invMinus.gif")
                invUp.Image = New Bitmap(ConPath.ToString + "invUpArr.gif")
                invDn.Image = New Bitmap(ConPath.ToString + "invDownArr.gif")
                butAddCnt.Location = New System.Drawing.Point(8, 223)
                butAddCnt.Size = New System.Drawing.Size(36, 36)
                butRmvCnt.Location = New System.Drawing.Point(55, 223)
                butRmvCnt.Size = New System.Drawing.Size(36, 36)
                butUp.Location = New System.Drawing.Point(143, 223)
                butUp.Size = New System.Drawing.Size(36, 36)
                butDn.Location = New System.Drawing.Point(190, 223)
                butDn.Size = New System.Drawing.Size(36, 36)
                invAddCnt.Location = New System.Drawing.Point(9, 224)
                invAddCnt.Size = New System.Drawing.Size(36, 36)
                invAddCnt.Visible = False
                invRmvCnt.Location = New System.Drawing.Point(56, 224)
                invRmvCnt.Size = New System.Drawing.Size(36, 36)
                invRmvCnt.Visible = False
                invUp.Location = New System.Drawing.Point(144, 224)
                invUp.Size = New System.Drawing.Size(36, 36)
                invUp.Visible = False
                invDn.Location = New System.Drawing.Point(191, 224)
                invDn.Size = New System.Drawing.Size(36, 36)
                invDn.Visible = False
                Background.Visible = True    'draw order  
                Background.SendToBack()
                butAddCnt.BringToFront()
                butRmvCnt.BringToFront()
                butUp.BringToFront()
                butDn.BringToFront()
                ListBox1.BringToFront()
                butAb.BringToFront()
                butCde.BringToFront()
                butFgh.BringToFront()
                butIjk.BringToFront()
                butLmn.BringToFront()
                butOpq.BringToFront()
                butRst.BringToFront()
                butUvw.BringToFront()
                butXyz.BringToFront()
            Catch Ex As Exception
                MsgBox("The skin is currupted. Please reinstall the software.")
            End Try
        End If
    End Sub

    Private Sub butAddCnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddCnt.Click
        Try
            Dim Sts As Boolean
            Dim Num As String
            Dim ContactName As String
            ' The selected item's ToString text has every digit, semicolon and plus sign stripped.
            ' Letters and other characters stay, so "Ann;+123" becomes "Ann" and "A2B" becomes
            ' "AB".
            ContactName = ListBox1.SelectedItem.ToString
            ContactName = Replace(ContactName, "0", "")
            ContactName = Replace(ContactName, "1", "")
            ContactName = Replace(ContactName, "2", "")
            ContactName = Replace(ContactName, "3", "")
            ContactName = Replace(ContactName, "4", "")
            ContactName = Replace(ContactName, "5", "")
            ContactName = Replace(ContactName, "6", "")
            ContactName = Replace(ContactName, "7", "")
            ContactName = Replace(ContactName, "8", "")
            ContactName = Replace(ContactName, "9", "")
            ContactName = Replace(ContactName, "0", "")
            ContactName = Replace(ContactName, ";", "")
            ContactName = Replace(ContactName, "+", "")
            ' Builds the send-list entry as a leading space, the quoted name, then the mobile
            ' number in angle brackets. With name "Ann" and number "555" this gives " 'Ann'
            ' <555>". RemoveMob receives text built the same way.
            Num = " '" + ContactName + "'" + " <" + ListBox1.SelectedValue.ToString + ">"
            ' AddMob's Boolean result decides whether the confirmation appears. With no selection,
            ' SelectedItem is Nothing, the call above throws, and the empty Catch means the tap
            ' does nothing.
            Sts = AddMob(Num)
            If Sts = True Then
                MsgBox(ListBox1.SelectedItem.ToString + " has been added to the send list.")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butAddCnt_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butAddCnt.MouseDown
        ' BringToFront is needed because LoadSkin raised the real button above the inverted image,
        ' which would otherwise stay hidden behind it.
        invAddCnt.Visible = True
        invAddCnt.BringToFront()
    End Sub

    Private Sub butAddCnt_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butAddCnt.MouseUp
        ' Hiding the inverted image on release shows the normal button again. No position check is
        ' made, so releasing outside the button also clears the pressed look.
        invAddCnt.Visible = False
    End Sub

    Private Sub butRmvCnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRmvCnt.Click
        Try
            Dim Sts As Boolean
            Dim Num As String
            Dim ContactName As String
            ' The same stripping and entry format as butAddCnt_Click, so the entry passed to
            ' RemoveMob matches the one AddMob was given for the same contact.
            ContactName = ListBox1.SelectedItem.ToString
            ContactName = Replace(ContactName, "0", "")
            ContactName = Replace(ContactName, "1", "")
            ContactName = Replace(ContactName, "2", "")
            ContactName = Replace(ContactName, "3", "")
            ContactName = Replace(ContactName, "4", "")
            ContactName = Replace(ContactName, "5", "")
            ContactName = Replace(ContactName, "6", "")
            ContactName = Replace(ContactName, "7", "")
            ContactName = Replace(ContactName, "8", "")
            ContactName = Replace(ContactName, "9", "")
            ContactName = Replace(ContactName, "0", "")
            ContactName = Replace(ContactName, ";", "")
            ContactName = Replace(ContactName, "+", "")
            Num = " '" + ContactName + "'" + " <" + ListBox1.SelectedValue.ToString + ">"
            ' Only a True result shows the confirmation. A False result, or an exception such as
            ' there being no selection, leaves the user without a message.
            Sts = RemoveMob(Num)
            If Sts = True Then
                MsgBox(ListBox1.SelectedItem.ToString + " has been removed from the send list.")
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub butRmvCnt_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butRmvCnt.MouseDown
        ' The same press feedback as the add button: the inverted image is shown and raised above
        ' the button until MouseUp.
        invRmvCnt.Visible = True
        invRmvCnt.BringToFront()
    End Sub

    Private Sub butRmvCnt_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butRmvCnt.MouseUp
        invRmvCnt.Visible = False
    End Sub

    Private Sub butUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butUp.Click
        Try
            ' At index 0 the selection stays on the first row. With no selection (index -1) the
            ' code tries to set -2, the list box rejects it, and the exception is swallowed, so
            ' nothing changes.
            If ListBox1.SelectedIndex <> 0 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex - 1
            Else
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butUp_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butUp.MouseDown
        ' Press feedback for the up button, undone in butUp_MouseUp.
        invUp.Visible = True
        invUp.BringToFront()
    End Sub

    Private Sub butUp_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butUp.MouseUp
        invUp.Visible = False
    End Sub

    Private Sub butDn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDn.Click
        Try
            ' With 5 rows, index 4 is the last row and the selection stays put. On an empty list
            ' both sides are -1, so the handler exits. With rows present but no selection, -1 + 1
            ' selects the first row.
            If ListBox1.SelectedIndex <> ListBox1.Items.Count - 1 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex + 1
            Else
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butDn_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butDn.MouseDown
        ' Press feedback for the down button, undone in butDn_MouseUp.
        invDn.Visible = True
        invDn.BringToFront()
    End Sub

    Private Sub butDn_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butDn.MouseUp
        invDn.Visible = False
    End Sub

    Private Sub butAb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAb.Click
        Try
            ' Always selects the first row, whatever letter it starts with. On an empty list this
            ' throws, and the empty Catch hides the error.
            ListBox1.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butcde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCde.Click
        Try
            Dim ItemText As String
            Dim FirstLetter As String
            Dim Z As Integer
            ' Scans rows in list order and selects the first one whose text starts with c, d or e,
            ' in either case. With rows "anna", "Carl", "dave" it selects index 1. If nothing
            ' matches, the current selection is left as it is. An empty item text gives an empty
            ' first letter and never matches.
            For Z = 0 To ListBox1.Items.Count - 1
                ItemText = ListBox1.Items.Item(Z).ToString
                FirstLetter = Mid(ItemText, 1, 1).ToLower
                If FirstLetter = "c" Or FirstLetter = "d" Or FirstLetter = "e" Then
                    ListBox1.SelectedIndex = Z
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butfgh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFgh.Click
        Try
            Dim ItemText As String
            Dim FirstLetter As String
            Dim Z As Integer
            ' Same scan as butcde_Click, matching a first letter of f, g or h.
            For Z = 0 To ListBox1.Items.Count - 1
                ItemText = ListBox1.Items.Item(Z).ToString
                FirstLetter = Mid(ItemText, 1, 1).ToLower
                If FirstLetter = "f" Or FirstLetter = "g" Or FirstLetter = "h" Then
                    ListBox1.SelectedIndex = Z
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butijk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIjk.Click
        Try
            Dim ItemText As String
            Dim FirstLetter As String
            Dim Z As Integer
            ' Same scan as butcde_Click, matching a first letter of i, j or k.
            For Z = 0 To ListBox1.Items.Count - 1
                ItemText = ListBox1.Items.Item(Z).ToString
                FirstLetter = Mid(ItemText, 1, 1).ToLower
                If FirstLetter = "i" Or FirstLetter = "j" Or FirstLetter = "k" Then
                    ListBox1.SelectedIndex = Z
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butlmn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLmn.Click
        Try
            Dim ItemText As String
            Dim FirstLetter As String
            Dim Z As Integer
            ' Same scan as butcde_Click, matching a first letter of l, m or n.
            For Z = 0 To ListBox1.Items.Count - 1
                ItemText = ListBox1.Items.Item(Z).ToString
                FirstLetter = Mid(ItemText, 1, 1).ToLower
                If FirstLetter = "l" Or FirstLetter = "m" Or FirstLetter = "n" Then
                    ListBox1.SelectedIndex = Z
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butopq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpq.Click
        Try
            Dim ItemText As String
            Dim FirstLetter As String
            Dim Z As Integer
            ' Same scan as butcde_Click, matching a first letter of o, p or q.
            For Z = 0 To ListBox1.Items.Count - 1
                ItemText = ListBox1.Items.Item(Z).ToString
                FirstLetter = Mid(ItemText, 1, 1).ToLower
                If FirstLetter = "o" Or FirstLetter = "p" Or FirstLetter = "q" Then
                    ListBox1.SelectedIndex = Z
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butrst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRst.Click
        Try
            Dim ItemText As String
            Dim FirstLetter As String
            Dim Z As Integer
            ' Same scan as butcde_Click, matching a first letter of r, s or t.
            For Z = 0 To ListBox1.Items.Count - 1
                ItemText = ListBox1.Items.Item(Z).ToString
                FirstLetter = Mid(ItemText, 1, 1).ToLower
                If FirstLetter = "r" Or FirstLetter = "s" Or FirstLetter = "t" Then
                    ListBox1.SelectedIndex = Z
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butuvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUvw.Click
        Try
            Dim ItemText As String
            Dim FirstLetter As String
            Dim Z As Integer
            ' Same scan as butcde_Click, matching a first letter of u, v or w.
            For Z = 0 To ListBox1.Items.Count - 1
                ItemText = ListBox1.Items.Item(Z).ToString
                FirstLetter = Mid(ItemText, 1, 1).ToLower
                If FirstLetter = "u" Or FirstLetter = "v" Or FirstLetter = "w" Then
                    ListBox1.SelectedIndex = Z
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butxyz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butXyz.Click
        Try
            Dim ItemText As String
            Dim FirstLetter As String
            Dim Z As Integer
            ' Same scan as butcde_Click, matching a first letter of x, y or z. Rows that start
            ' with a digit or symbol are never reached by any letter button. Only butAb_Click, the
            ' arrows or a direct tap can select them.
            For Z = 0 To ListBox1.Items.Count - 1
                ItemText = ListBox1.Items.Item(Z).ToString
                FirstLetter = Mid(ItemText, 1, 1).ToLower
                If FirstLetter = "x" Or FirstLetter = "y" Or FirstLetter = "z" Then
                    ListBox1.SelectedIndex = Z
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
