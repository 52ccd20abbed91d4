' Applies one of two built-in keypad skins to the main form. It swaps the picture on the
' background, the "To" label, 20 keypad buttons and their 20 highlighted twins, then places each
' control and sets its stacking order. A Boolean field named Skin picks the round or the square
' artwork. The T9 and Caps flags decide which of each pair of pictures is shown for those two
' keys. A temporary progress bar and a changed window title show progress while GIF files are read
' from disk.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports System.IO
Imports InTheHand.PocketOutlook
Imports OpenNETCF.Win32

Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

#Region "Functions/Subs"
    ''' <summary>
    ''' Runs as one pass: show a progress bar, release the old bitmaps, load 42 new ones, lay out
    ''' the controls, set the stacking order, then restore the window. Skin chooses the branch, with
    ''' False meaning the Round folder and True meaning the Square folder. T9 and Caps are read only
    ''' near the end, so they must already hold their current values when this is called. If any
    ''' step fails, the user sees one message box, and the controls stay in whatever state that step
    ''' left them.
    ''' </summary>
    Private Function LoadSkin()
        Dim Title As String
        ' A new bar is made on every call and disposed at the end, so no bar stays on the form
        ' between skin loads. It sits at 48,136 and is 136 by 24 pixels, centred over the keypad
        ' area.
        Dim progSplash As New ProgressBar
        With progSplash
            .Location = New Point(48, 136)
            .Size = New Size(136, 24)
        End With : Me.Controls.Add(progSplash)

        '----
        Title = Me.Text

        ' Brought to the front so it draws over the old skin's buttons while they are replaced.
        progSplash.Visible = True
        progSplash.BringToFront()
        ' The caption is saved in Title just above and is put back on the last line, whichever
        ' branch runs and even if loading fails.
        Me.Text = "LOADING SKIN..."
        'Load the software Default Skin
        If Skin = False Then
            ' A single Try covers disposal, loading and layout. The first exception, such as a
            ' missing or unreadable GIF, jumps straight to the Catch, and everything after the
            ' failing line is skipped for this branch.
            Try
                'reset to default skin
                If BackGround.Image Is Nothing = False Then
                    ' The background image is used as the sign that a skin was loaded before. When
                    ' it is set, all 42 images are disposed before being replaced, so their
                    ' bitmaps are released instead of waiting for collection. On a first call with
                    ' no background image, this whole block is skipped.
                    BackGround.Image.Dispose()
                    LabelTo.Image.Dispose()
                    ButOne.Image.Dispose()
                    ButTwo.Image.Dispose()
                    ButThree.Image.Dispose()
                    ButFour.Image.Dispose()
                    ButFive.Image.Dispose()
                    ButSix.Image.Dispose()
                    ButSeven.Image.Dispose()
                    ButEight.Image.Dispose()
                    ButNine.Image.Dispose()
                    ButZero.Image.Dispose()
                    ButSend.Image.Dispose()
                    ButEnt.Image.Dispose()
                    ButTab.Image.Dispose()
                    ButT9.Image.Dispose()
                    ButWords.Image.Dispose()
                    ButContacts.Image.Dispose()
                    ButLeft.Image.Dispose()
                    ButRight.Image.Dispose()
                    ButCaps.Image.Dispose()
                    ButDelete.Image.Dispose()
                    invButOne.Image.Dispose()
                    invButTwo.Image.Dispose()
                    invButThree.Image.Dispose()
                    invButFour.Image.Dispose()
                    invButFive.Image.Dispose()
                    invButSix.Image.Dispose()
                    invButSeven.Image.Dispose()
                    invButEight.Image.Dispose()
                    invButNine.Image.Dispose()
                    invButZero.Image.Dispose()
                    invButSend.Image.Dispose()
                    invButEnt.Image.Dispose()
                    invButTab.Image.Dispose()
                    invButT9.Image.Dispose()
                    invButWords.Image.Dispose()
                    invButContacts.Image.Dispose()
                    invButLeft.Image.Dispose()
                    invButRight.Image.Dispose()
                    invButCaps.Image.Dispose()
                    invButDelete.Image.Dispose()
                End If : Dim FileVar = Path + "/Skins/Round/"
                ' Folder paths use forward slashes appended to the Path field. For example, if
                ' Path is \App, the background is read from \App/Skins/Round/Background.gif. Each
                ' file loaded moves the bar up by 2, so the 22 normal pictures fill 2 to 44.
                progSplash.Value = 2 : BackGround.Image = New Bitmap(FileVar.ToString & "Background" & ".gif")
                progSplash.Value = 4 : LabelTo.Image = New Bitmap(FileVar.ToString & "LabelTo" & ".gif")
                progSplash.Value = 6 : ButOne.Image = New Bitmap(FileVar.ToString & "ButOne" & ".gif")
                progSplash.Value = 8 : ButTwo.Image = New Bitmap(FileVar.ToString & "ButTwo" & ".gif")
                progSplash.Value = 10 : ButThree.Image = New Bitmap(FileVar.ToString & "ButThree" & ".gif")
                progSplash.Value = 12 : ButFour.Image = New Bitmap(FileVar.ToString & "ButFour" & ".gif")
                progSplash.Value = 14 : ButFive.Image = New Bitmap(FileVar.ToString & "ButFive" & ".gif")
                progSplash.Value = 16 : ButSix.Image = New Bitmap(FileVar.ToString & "ButSix" & ".gif")
                progSplash.Value = 18 : ButSeven.Image = New Bitmap(FileVar.ToString & "ButSeven" & ".gif")
                progSplash.Value = 20 : ButEight.Image = New Bitmap(FileVar.ToString & "ButEight" & ".gif")
                progSplash.Value = 22 : ButNine.Image = New Bitmap(FileVar.ToString & "ButNine" & ".gif")
                progSplash.Value = 24 : ButZero.Image = New Bitmap(FileVar.ToString & "ButZero" & ".gif")
                progSplash.Value = 26 : ButWords.Image = New Bitmap(FileVar.ToString & "ButWords" & ".gif")
                progSplash.Value = 28 : ButT9.Image = New Bitmap(FileVar.ToString & "ButT9" & ".gif")
                ' File names do not always match control names. ButContacts reads ButCnts.gif, and
                ' its inverse reads invButCnts.gif, so renaming the artwork means editing these
                ' strings.
                progSplash.Value = 30 : ButContacts.Image = New Bitmap(FileVar.ToString & "ButCnts" & ".gif")
                progSplash.Value = 32 : ButLeft.Image = New Bitmap(FileVar.ToString & "ButLeft" & ".gif")
                progSplash.Value = 34 : ButRight.Image = New Bitmap(FileVar.ToString & "ButRight" & ".gif")
                progSplash.Value = 36 : ButDelete.Image = New Bitmap(FileVar.ToString & "ButDelete" & ".gif")
                ' The Enter key's control is ButEnt, but its file is ButEnter.gif. The same
                ' mismatch applies to invButEnter.gif in the Inverts folder.
                progSplash.Value = 38 : ButEnt.Image = New Bitmap(FileVar.ToString & "ButEnter" & ".gif")
                progSplash.Value = 40 : ButTab.Image = New Bitmap(FileVar.ToString & "ButTab" & ".gif")
                progSplash.Value = 42 : ButCaps.Image = New Bitmap(FileVar.ToString & "ButCaps" & ".gif")
                progSplash.Value = 44 : ButSend.Image = New Bitmap(FileVar.ToString & "ButSend" & ".gif")
                '-- Load the inverts
                FileVar = Path + "/Skins/Round/Inverts/"
                ' The highlighted set comes from the Inverts subfolder with an inv prefix. These
                ' 20 files carry the bar from 46 to 84. LabelTo and BackGround have no inverse.
                progSplash.Value = 46 : invButOne.Image = New Bitmap(FileVar.ToString & "invButOne" & ".gif")
                progSplash.Value = 48 : invButTwo.Image = New Bitmap(FileVar.ToString & "invButTwo" & ".gif")
                progSplash.Value = 50 : invButThree.Image = New Bitmap(FileVar.ToString & "invButThree" & ".gif")
                progSplash.Value = 52 : invButFour.Image = New Bitmap(FileVar.ToString & "invButFour" & ".gif")
                progSplash.Value = 54 : invButFive.Image = New Bitmap(FileVar.ToString & "invButFive" & ".gif")
                progSplash.Value = 56 : invButSix.Image = New Bitmap(FileVar.ToString & "invButSix" & ".gif")
                progSplash.Value = 58 : invButSeven.Image = New Bitmap(FileVar.ToString & "invButSeven" & ".gif")
                progSplash.Value = 60 : invButEight.Image = New Bitmap(FileVar.ToString & "invButEight" & ".gif")
                progSplash.Value = 62 : invButNine.Image = New Bitmap(FileVar.ToString & "invButNine" & ".gif")
                progSplash.Value = 64 : invButZero.Image = New Bitmap(FileVar.ToString & "invButZero" & ".gif")
                progSplash.Value = 66 : invButWords.Image = New Bitmap(FileVar.ToString & "invButWords" & ".gif")
                progSplash.Value = 68 : invButT9.Image = New Bitmap(FileVar.ToString & "invButT9" & ".gif")
                progSplash.Value = 70 : invButContacts.Image = New Bitmap(FileVar.ToString & "invButCnts" & ".gif")
                progSplash.Value = 72 : invButLeft.Image = New Bitmap(FileVar.ToString & "invButLeft" & ".gif")
                progSplash.Value = 74 : invButRight.Image = New Bitmap(FileVar.ToString & "invButRight" & ".gif")
                progSplash.Value = 76 : invButDelete.Image = New Bitmap(FileVar.ToString & "invButDelete" & ".gif")
                progSplash.Value = 78 : invButEnt.Image = New Bitmap(FileVar.ToString & "invButEnter" & ".gif")
                progSplash.Value = 80 : invButTab.Image = New Bitmap(FileVar.ToString & "invButTab" & ".gif")
                progSplash.Value = 82 : invButCaps.Image = New Bitmap(FileVar.ToString & "invButCaps" & ".gif")
                progSplash.Value = 84 : invButSend.Image = New Bitmap(FileVar.ToString & "invButSend" & ".gif")
                ' Layout starts at 86. Every position is a fixed pixel rectangle (x, y, width,
                ' height) tied to this artwork, so a new picture size needs new numbers here and
                ' on the matching inverse line.
                progSplash.Value = 86 : LabelTo.Bounds() = New Rectangle(15, 4, 22, 15)
                ' The side controls are 42 by 37 in columns at x 149 and 193. Left and Right are
                ' 34 by 41 at 153 and 197, in line with the top row of digits.
                ButLeft.Bounds = New Rectangle(153, 87, 34, 41) : ButContacts.Bounds = New Rectangle(149, 227, 42, 37)
                ButRight.Bounds = New Rectangle(197, 87, 34, 41) : ButSend.Bounds = New Rectangle(193, 227, 42, 37)
                ' Round number keys are 43 by 43 on a three-column grid. Columns start at x 4, 52
                ' and 100, 48 apart, and rows at y 86, 132, 178 and 224, 46 apart. For example,
                ' Five is in the middle column, second row, at 52,132.
                ButOne.Bounds = New Rectangle(4, 86, 43, 43) : ButTwo.Bounds = New Rectangle(52, 86, 43, 43)
                ButThree.Bounds = New Rectangle(100, 86, 43, 43) : ButEnt.Bounds = New Rectangle(149, 181, 42, 37)
                ButFour.Bounds = New Rectangle(4, 132, 43, 43) : ButFive.Bounds = New Rectangle(52, 132, 43, 43)
                ButSix.Bounds = New Rectangle(100, 132, 43, 43) : ButCaps.Bounds = New Rectangle(193, 181, 42, 37)
                ButSeven.Bounds = New Rectangle(4, 178, 43, 43) : ButEight.Bounds = New Rectangle(52, 178, 43, 43)
                ButNine.Bounds = New Rectangle(100, 178, 43, 43) : ButWords.Bounds = New Rectangle(4, 224, 43, 43)
                ButZero.Bounds = New Rectangle(52, 224, 43, 43)
                ' Word, Zero and T9 make up the fourth row (y 224) under the digits, in the same
                ' columns as 1 to 9.
                progSplash.Value = 88 : ButT9.Bounds = New Rectangle(100, 224, 43, 43)
                ButTab.Bounds = New Rectangle(193, 135, 42, 37)
                ButDelete.Bounds = New Rectangle(149, 135, 42, 37)
                '-- Define the Inverts..
                invButOne.Bounds = New Rectangle(4, 86, 43, 43) : invButOne.Visible = False
                ' Each inverse gets exactly the same rectangle as its normal button. Whichever of
                ' the pair is visible and in front then shows at the same spot. All inverses start
                ' hidden here, and only T9 and Caps can be turned back on below.
                invButLeft.Bounds = New Rectangle(153, 87, 34, 41) : invButLeft.Visible = False
                invButContacts.Bounds = New Rectangle(149, 227, 42, 37) : invButContacts.Visible = False
                invButRight.Bounds = New Rectangle(197, 87, 34, 41) : invButRight.Visible = False
                invButSend.Bounds = New Rectangle(193, 227, 42, 37) : invButSend.Visible = False
                invButTwo.Bounds = New Rectangle(52, 86, 43, 43) : invButTwo.Visible = False
                invButThree.Bounds = New Rectangle(100, 86, 43, 43) : invButThree.Visible = False
                invButEnt.Bounds = New Rectangle(149, 181, 42, 37) : invButEnt.Visible = False
                invButFour.Bounds = New Rectangle(4, 132, 43, 43) : invButFour.Visible = False
                invButFive.Bounds = New Rectangle(52, 132, 43, 43) : invButFive.Visible = False
                invButSix.Bounds = New Rectangle(100, 132, 43, 43)
                ' The bar update is placed between two statements of the same pair. It only marks
                ' progress and does not change the order of the layout steps.
                progSplash.Value = 90 : invButSix.Visible = False
                invButCaps.Bounds = New Rectangle(193, 181, 42, 37) : invButCaps.Visible = False
                invButSeven.Bounds = New Rectangle(4, 178, 43, 43) : invButSeven.Visible = False
                invButEight.Bounds = New Rectangle(52, 178, 43, 43) : invButEight.Visible = False
                invButNine.Bounds = New Rectangle(100, 178, 43, 43) : invButNine.Visible = False
                invButTab.Bounds = New Rectangle(193, 135, 42, 37) : invButTab.Visible = False
                invButWords.Bounds = New Rectangle(4, 224, 43, 43) : invButWords.Visible = False
                invButZero.Bounds = New Rectangle(52, 224, 43, 43) : invButZero.Visible = False
                invButT9.Bounds = New Rectangle(100, 224, 43, 43) : invButT9.Visible = False
                invButDelete.Bounds = New Rectangle(149, 135, 42, 37) : invButDelete.Visible = False
                '--
                progSplash.Value = 92 : BackGround.Visible = True : BackGround.SendToBack()
                ' BringToFront calls are made in order, so each control ends above those raised
                ' before it. The background is first sent to the back so every button draws over
                ' it.
                ButOne.BringToFront() : ButTwo.BringToFront() : ButThree.BringToFront() : ButFour.BringToFront()
                ButFive.BringToFront() : ButSix.BringToFront() : ButSeven.BringToFront() : ButEight.BringToFront()
                progSplash.Value = 94 : ButNine.BringToFront() : ButZero.BringToFront() : ButWords.BringToFront()
                ' With T9 off, the normal T9 picture is shown on top. With T9 on, the inverse
                ' shown just above is raised over ButT9, covering it because they share one
                ' rectangle. ButT9's own Visible setting is not changed on that path.
                If Not T9 Then
                    ButT9.BringToFront() : ButT9.Visible = True
                Else
                    invButT9.Visible = True : invButT9.BringToFront()
                End If
                'Buttons
                ButContacts.BringToFront() : ButDelete.BringToFront() : ButTab.BringToFront() : ButEnt.BringToFront() : ButSend.BringToFront()
                progSplash.Value = 96 : LabelTo.BringToFront()
                'Check if Caps lock is on or off
                If Caps = True Then
                    ' Caps is Boolean, so exactly one of these two arms runs. Caps on shows only
                    ' the inverse and hides the normal picture. Caps off does the opposite, so
                    ' both pictures are never visible together.
                    ButCaps.Visible = False
                    invButCaps.Visible = True
                    invButCaps.BringToFront()
                ElseIf Caps = False Then
                    ButCaps.Visible = True
                    invButCaps.Visible = False
                    ButCaps.BringToFront()
                End If : ButLeft.BringToFront()
                ' Message, TelNumber and Label1 are raised last so they stay above every skin
                ' picture, including Left and Right, which are raised just before.
                progSplash.Value = 98 : ButRight.BringToFront() : Message.BringToFront() : TelNumber.BringToFront()
                Label1.BringToFront()
                ' The bar reaches 100 only when every step above has succeeded.
                progSplash.Value = 100
            Catch ex As Exception
                ' Caught for any failure in the branch, including a Dispose on a control that has
                ' no image. Controls loaded before the failure keep their new pictures, and those
                ' after keep their old or disposed ones.
                MsgBox("The skin is currupted. Please reinstall the software.")
            End Try
            ' Runs whether or not loading succeeded, so the bar never stays over the keypad after
            ' this branch.
            progSplash.Visible = False
            progSplash.SendToBack()
        End If

        ' The square branch is checked separately after the round one. Because Skin is not changed
        ' inside the round branch, only one of the two runs per call.
        If Skin = True Then
            Try
                'reset to default skin
                If BackGround.Image Is Nothing = False Then
                    ' Same rule as the round branch: a background image means all 42 old bitmaps
                    ' are released before the square set is loaded.
                    BackGround.Image.Dispose()
                    LabelTo.Image.Dispose()
                    ButOne.Image.Dispose()
                    ButTwo.Image.Dispose()
                    ButThree.Image.Dispose()
                    ButFour.Image.Dispose()
                    ButFive.Image.Dispose()
                    ButSix.Image.Dispose()
                    ButSeven.Image.Dispose()
                    ButEight.Image.Dispose()
                    ButNine.Image.Dispose()
                    ButZero.Image.Dispose()
                    ButSend.Image.Dispose()
                    ButEnt.Image.Dispose()
                    ButTab.Image.Dispose()
                    ButT9.Image.Dispose()
                    ButWords.Image.Dispose()
                    ButContacts.Image.Dispose()
                    ButLeft.Image.Dispose()
                    ButRight.Image.Dispose()
                    ButCaps.Image.Dispose()
                    ButDelete.Image.Dispose()
                    'Inverts
                    invButOne.Image.Dispose()
                    invButTwo.Image.Dispose()
                    invButThree.Image.Dispose()
                    invButFour.Image.Dispose()
                    invButFive.Image.Dispose()
                    invButSix.Image.Dispose()
                    invButSeven.Image.Dispose()
                    invButEight.Image.Dispose()
                    invButNine.Image.Dispose()
                    invButZero.Image.Dispose()
                    invButSend.Image.Dispose()
                    invButEnt.Image.Dispose()
                    invButTab.Image.Dispose()
                    invButT9.Image.Dispose()
                    invButWords.Image.Dispose()
                    invButContacts.Image.Dispose()
                    invButLeft.Image.Dispose()
                    invButRight.Image.Dispose()
                    invButCaps.Image.Dispose()
                    invButDelete.Image.Dispose()
                End If : Dim FileVar = Path + "/Skins/Square/"
                ' Files come from the Square folder with the same names and the same 2-step
                ' progress scale, so both skin folders must hold the same set of file names.
                progSplash.Value = 2 : BackGround.Image = New Bitmap(FileVar.ToString & "Background" & ".gif")
                progSplash.Value = 4 : LabelTo.Image = New Bitmap(FileVar.ToString & "LabelTo" & ".gif")
                progSplash.Value = 6 : ButOne.Image = New Bitmap(FileVar.ToString & "ButOne" & ".gif")
                progSplash.Value = 8 : ButTwo.Image = New Bitmap(FileVar.ToString & "ButTwo" & ".gif")
                progSplash.Value = 10 : ButThree.Image = New Bitmap(FileVar.ToString & "ButThree" & ".gif")
                progSplash.Value = 12 : ButFour.Image = New Bitmap(FileVar.ToString & "ButFour" & ".gif")
                progSplash.Value = 14 : ButFive.Image = New Bitmap(FileVar.ToString & "ButFive" & ".gif")
                progSplash.Value = 16 : ButSix.Image = New Bitmap(FileVar.ToString & "ButSix" & ".gif")
                progSplash.Value = 18 : ButSeven.Image = New Bitmap(FileVar.ToString & "ButSeven" & ".gif")
                progSplash.Value = 20 : ButEight.Image = New Bitmap(FileVar.ToString & "ButEight" & ".gif")
                progSplash.Value = 22 : ButNine.Image = New Bitmap(FileVar.ToString & "ButNine" & ".gif")
                progSplash.Value = 24 : ButZero.Image = New Bitmap(FileVar.ToString & "ButZero" & ".gif")
                progSplash.Value = 26 : ButWords.Image = New Bitmap(FileVar.ToString & "ButWords" & ".gif")
                progSplash.Value = 28 : ButT9.Image = New Bitmap(FileVar.ToString & "ButT9" & ".gif")
                progSplash.Value = 30 : ButContacts.Image = New Bitmap(FileVar.ToString & "ButCnts" & ".gif")
                progSplash.Value = 32 : ButLeft.Image = New Bitmap(FileVar.ToString & "ButLeft" & ".gif")
                progSplash.Value = 34 : ButRight.Image = New Bitmap(FileVar.ToString & "ButRight" & ".gif")
                progSplash.Value = 36 : ButDelete.Image = New Bitmap(FileVar.ToString & "ButDelete" & ".gif")
                progSplash.Value = 38 : ButEnt.Image = New Bitmap(FileVar.ToString & "ButEnter" & ".gif")
                progSplash.Value = 40 : ButTab.Image = New Bitmap(FileVar.ToString & "ButTab" & ".gif")
                progSplash.Value = 42 : ButCaps.Image = New Bitmap(FileVar.ToString & "ButCaps" & ".gif")
                progSplash.Value = 44 : ButSend.Image = New Bitmap(FileVar.ToString & "ButSend" & ".gif")
                '-- Load the inverts
                FileVar = Path + "/Skins/Square/Inverts/"
                progSplash.Value = 46 : invButOne.Image = New Bitmap(FileVar.ToString & "invButOne" & ".gif")
                progSplash.Value = 48 : invButTwo.Image = New Bitmap(FileVar.ToString & "invButTwo" & ".gif")
                progSplash.Value = 50 : invButThree.Image = New Bitmap(FileVar.ToString & "invButThree" & ".gif")
                progSplash.Value = 52 : invButFour.Image = New Bitmap(FileVar.ToString & "invButFour" & ".gif")
                progSplash.Value = 54 : invButFive.Image = New Bitmap(FileVar.ToString & "invButFive" & ".gif")
                progSplash.Value = 56 : invButSix.Image = New Bitmap(FileVar.ToString & "invButSix" & ".gif")
                progSplash.Value = 58 : invButSeven.Image = New Bitmap(FileVar.ToString & "invButSeven" & ".gif")
                progSplash.Value = 60 : invButEight.Image = New Bitmap(FileVar.ToString & "invButEight" & ".gif")
                progSplash.Value = 62 : invButNine.Image = New Bitmap(FileVar.ToString & "invButNine" & ".gif")
                progSplash.Value = 64 : invButZero.Image = New Bitmap(FileVar.ToString & "invButZero" & ".gif")
                progSplash.Value = 66 : invButWords.Image = New Bitmap(FileVar.ToString & "invButWords" & ".gif")
                progSplash.Value = 68 : invButT9.Image = New Bitmap(FileVar.ToString & "invButT9" & ".gif")
                progSplash.Value = 70 : invButContacts.Image = New Bitmap(FileVar.ToString & "invButCnts" & ".gif")
                progSplash.Value = 72 : invButLeft.Image = New Bitmap(FileVar.ToString & "invButLeft" & ".gif")
                progSplash.Value = 74 : invButRight.Image = New Bitmap(FileVar.ToString & "invButRight" & ".gif")
                progSplash.Value = 76 : invButDelete.Image = New Bitmap(FileVar.ToString & "invButDelete" & ".gif")
                progSplash.Value = 78 : invButEnt.Image = New Bitmap(FileVar.ToString & "invButEnter" & ".gif")
                progSplash.Value = 80 : invButTab.Image = New Bitmap(FileVar.ToString & "invButTab" & ".gif")
                progSplash.Value = 82 : invButCaps.Image = New Bitmap(FileVar.ToString & "invButCaps" & ".gif")
                progSplash.Value = 84 : invButSend.Image = New Bitmap(FileVar.ToString & "invButSend" & ".gif")
                ' The square layout uses different rectangles from the round one, so switching
                ' skins moves every control as well as changing its picture.
                progSplash.Value = 86 : LabelTo.Bounds() = New Rectangle(12, 6, 24, 11)
                ' In the square skin, the top row at y 84 holds Left, Contacts (32 by 33 at
                ' 74,85), Right and Send. The digits start one row lower.
                ButLeft.Bounds = New Rectangle(5, 84, 50, 31) : ButContacts.Bounds = New Rectangle(74, 85, 32, 33)
                ButRight.Bounds = New Rectangle(125, 84, 50, 31) : ButSend.Bounds = New Rectangle(184, 84, 50, 31)
                ' Square keys are 50 by 31. Columns are at x 5, 65 and 125, 60 apart, with a
                ' fourth column at 184 for Tab, Caps, Enter and Delete. Rows are at y 121, 158,
                ' 195 and 232, 37 apart. For example, Eight is at 65,195.
                ButOne.Bounds = New Rectangle(5, 121, 50, 31) : ButTwo.Bounds = New Rectangle(65, 121, 50, 31)
                ButThree.Bounds = New Rectangle(125, 121, 50, 31) : ButEnt.Bounds = New Rectangle(184, 195, 50, 31)
                ButFour.Bounds = New Rectangle(5, 158, 50, 31) : ButFive.Bounds = New Rectangle(65, 158, 50, 31)
                ButSix.Bounds = New Rectangle(125, 158, 50, 31) : ButCaps.Bounds = New Rectangle(184, 158, 50, 31)
                ButSeven.Bounds = New Rectangle(5, 195, 50, 31)
                progSplash.Value = 88 : ButEight.Bounds = New Rectangle(65, 195, 50, 31)
                ButNine.Bounds = New Rectangle(125, 195, 50, 31) : ButWords.Bounds = New Rectangle(5, 232, 50, 31)
                ButZero.Bounds = New Rectangle(65, 232, 50, 31) : ButT9.Bounds = New Rectangle(125, 232, 50, 31)
                ButTab.Bounds = New Rectangle(184, 121, 50, 31) : ButDelete.Bounds = New Rectangle(184, 232, 50, 31)
                '-- Define the Inverts..
                invButOne.Bounds = New Rectangle(5, 121, 50, 31) : invButOne.Visible = False
                ' As in the round branch, each inverse copies its button's rectangle exactly and
                ' starts hidden.
                invButLeft.Bounds = New Rectangle(5, 84, 50, 31) : invButLeft.Visible = False
                invButContacts.Bounds = New Rectangle(74, 85, 32, 33) : invButContacts.Visible = False
                invButRight.Bounds = New Rectangle(125, 84, 50, 31) : invButRight.Visible = False
                invButSend.Bounds = New Rectangle(184, 84, 50, 31) : invButSend.Visible = False
                invButTwo.Bounds = New Rectangle(65, 121, 50, 31) : invButTwo.Visible = False
                invButThree.Bounds = New Rectangle(125, 121, 50, 31) : invButThree.Visible = False
                invButEnt.Bounds = New Rectangle(184, 195, 50, 31) : invButEnt.Visible = False
                progSplash.Value = 90 : invButFour.Bounds = New Rectangle(5, 158, 50, 31) : invButFour.Visible = False
                invButFive.Bounds = New Rectangle(65, 158, 50, 31) : invButFive.Visible = False
                invButSix.Bounds = New Rectangle(125, 158, 50, 31) : invButSix.Visible = False
                invButCaps.Bounds = New Rectangle(184, 158, 50, 31) : invButCaps.Visible = False
                invButSeven.Bounds = New Rectangle(5, 195, 50, 31) : invButSeven.Visible = False
                invButEight.Bounds = New Rectangle(65, 195, 50, 31) : invButEight.Visible = False
                invButNine.Bounds = New Rectangle(125, 195, 50, 31) : invButNine.Visible = False
                invButTab.Bounds = New Rectangle(184, 121, 50, 31) : invButTab.Visible = False
                invButWords.Bounds = New Rectangle(5, 232, 50, 31) : invButWords.Visible = False
                progSplash.Value = 92 : invButZero.Bounds = New Rectangle(65, 232, 50, 31) : invButZero.Visible = False
                invButT9.Bounds = New Rectangle(125, 232, 50, 31) : invButT9.Visible = False
                invButDelete.Bounds = New Rectangle(184, 232, 50, 31) : invButDelete.Visible = False
                '--
                progSplash.Value = 94 : BackGround.Visible = True : BackGround.SendToBack()
                ' The stacking order matches the round branch: background at the back, then keys
                ' raised one after another, so later calls end on top.
                ButOne.BringToFront() : ButTwo.BringToFront() : ButThree.BringToFront() : ButFour.BringToFront()
                ButFive.BringToFront()
                progSplash.Value = 96 : ButSix.BringToFront() : ButSeven.BringToFront() : ButEight.BringToFront()
                ButNine.BringToFront() : ButZero.BringToFront() : ButWords.BringToFront()
                ' Same T9 rule: with T9 on, the inverse is shown and raised over the normal T9
                ' picture, which keeps its Visible setting.
                If Not T9 Then
                    ButT9.BringToFront() : ButT9.Visible = True
                Else
                    invButT9.Visible = True : invButT9.BringToFront()
                End If
                progSplash.Value = 98 : ButContacts.BringToFront() : ButDelete.BringToFront() : ButTab.BringToFront()
                ButEnt.BringToFront() : ButSend.BringToFront() : LabelTo.BringToFront()
                'Check if Caps lock is on or off
                If Caps = True Then
                    ' Same Caps rule: only the picture for the current caps state is visible.
                    ButCaps.Visible = False
                    invButCaps.Visible = True
                    invButCaps.BringToFront()
                ElseIf Caps = False Then
                    ButCaps.Visible = True : invButCaps.Visible = False
                    ButCaps.BringToFront()
                End If
                ' The text controls and the Left and Right keys are raised last, keeping the
                ' editable fields above the square artwork.
                ButLeft.BringToFront() : ButRight.BringToFront() : Message.BringToFront() : TelNumber.BringToFront()
                Label1.BringToFront()
                progSplash.Value = 100
            Catch ex As Exception
                ' Same message as the round branch. The remaining layout steps for this skin are
                ' skipped.
                MsgBox("The skin is currupted. Please reinstall the software.")
            End Try
            ' The bar is hidden and sent behind the other controls before it is disposed below.
            progSplash.Visible = False : progSplash.SendToBack()
        End If
        ' The saved caption comes back, and the bar created at the start is released. This runs
        ' after either branch, and after a failure caught in either.
        Me.Text = Title : progSplash.Dispose()
    End Function
#End Region

End Class
