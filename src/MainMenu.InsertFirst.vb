Imports System.IO.Ports
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Media

Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form
#Region " InsertFirst "







    ''' <summary>
    ''' Only keys "2" to "9" change the message. Any other value is just recorded in NumList. The
    ''' blocks are separate Ifs, but e can match at most one of them.
    ''' </summary>
    Private Function InsertFirst(ByVal e As String) As Object
        'declare InsertFirst as a function for repeating when you press the key more than 1 time
        'تعريف فانكشن الادخال الاول للاضغطة المتكرر علي ذر واحد

        NumList.Add(e)

        If e = "2" Then

            ' Clearing first keeps the letters of the previous key from mixing into this key's
            ' set.
            T9Clear()
            T9Add("a")
            T9Add("b")
            T9Add("c")

            ' Every block repeats these steps; only the letters added before them differ.
            Dim OldTxt, NewTxt, Part1, Part2 As String


            ' Selection length and start are read before Message.Text is assigned, because
            ' replacing the text resets the caret and selection.
            Dim iLen As Int32 = Message.SelectionLength    'Stores the number of highligted characters
            OldTxt = Message.Text        'Stores the existing string
            Dim iPos As Int32 = Message.SelectionStart      'Stores the current selection start.  Will be 0 if it is the first selection.
            ' T9Get is called after the letters are added, so the result reflects this key's set.
            Dim InMembers As String = T9Get()
            ' Left takes the first SelectionStart characters. If SelectionStart equals the text
            ' length, this is the whole text, so the insert goes at the end.
            Part1 = Microsoft.VisualBasic.Left(OldTxt, (Message.SelectionStart))    'Store where text before ihe insertion should begin
            ' Mid is 1-based, so iPos + iLen + 1 starts just after the selected characters,
            ' dropping them. For "hello" with start 1 and length 2, Part1 is "h" and Part2 is
            ' "lo". If the start is past the end, Mid returns "".
            Part2 = Microsoft.VisualBasic.Mid(OldTxt, iPos + iLen + 1)     'Store where it should end
            ' In the example, inserting "X" gives "hXlo". If T9Get returns Nothing, & treats it as
            ' empty, so only the selection is removed.
            NewTxt = Part1 & InMembers & Part2        'Concatenate them all together
            Message.Text = NewTxt        'Populate the textbox
            ' Puts the caret just after the inserted text. In the example, 1 + 1 = 2. Len of
            ' Nothing is 0.
            Message.SelectionStart = iPos + Len(InMembers)
            ' Zero length leaves nothing highlighted, so the next insert does not overwrite the
            ' text just added.
            Message.SelectionLength = 0
            ' This runs after the caret is placed, so the view scrolls to the new position and not
            ' the old one.
            Message.ScrollToCaret()  'Scroll to the new location  
        End If
        '=====================================================================================================
        If e = "3" Then

            ' Same insertion as key 2, with this key's letters loaded.
            T9Clear()
            T9Add("d")
            T9Add("e")
            T9Add("f")


            Dim iLen As Int32 = Message.SelectionLength    'Stores the number of highligted characters
            Dim OldTxt As String = Message.Text        'Stores the existing string
            Dim iPos As Int32 = Message.SelectionStart      'Stores the current selection start.  Will be 0 if it is the first selection.
            Dim InMembers As String = T9Get()
            Dim Part1 As String = Microsoft.VisualBasic.Left(OldTxt, (Message.SelectionStart))    'Store where text before ihe insertion should begin
            Dim Part2 As String = Microsoft.VisualBasic.Mid(OldTxt, iPos + iLen + 1)     'Store where it should end
            Dim NewTxt As String = Part1 & InMembers & Part2        'Concatenate them all together
            Message.Text = NewTxt        'Populate the textbox
            Message.SelectionStart = iPos + Len(InMembers)
            Message.SelectionLength = 0
            Message.ScrollToCaret()  'Scroll to the new location  


        End If
        '=====================================================================================================
        If e = "4" Then

            ' Unlike the other keys, this key loads four entries, starting with "I".
            T9Clear()
            T9Add("I")
            T9Add("g")
            T9Add("h")
            T9Add("i")

            Dim iLen As Int32 = Message.SelectionLength    'Stores the number of highligted characters
            Dim OldTxt As String = Message.Text        'Stores the existing string
            Dim iPos As Int32 = Message.SelectionStart      'Stores the current selection start.  Will be 0 if it is the first selection.
            Dim InMembers As String = T9Get()
            Dim Part1 As String = Microsoft.VisualBasic.Left(OldTxt, (Message.SelectionStart))    'Store where text before ihe insertion should begin
            Dim Part2 As String = Microsoft.VisualBasic.Mid(OldTxt, iPos + iLen + 1)     'Store where it should end
            Dim NewTxt As String = Part1 & InMembers & Part2        'Concatenate them all together
            Message.Text = NewTxt        'Populate the textbox
            Message.SelectionStart = iPos + Len(InMembers)
            Message.SelectionLength = 0
            Message.ScrollToCaret()  'Scroll to the new location  
        End If
        '=====================================================================================================
        If e = "5" Then

            T9Clear()
            T9Add("j")
            T9Add("k")
            T9Add("l")

            Dim iLen As Int32 = Message.SelectionLength    'Stores the number of highligted characters
            Dim OldTxt As String = Message.Text        'Stores the existing string
            Dim iPos As Int32 = Message.SelectionStart      'Stores the current selection start.  Will be 0 if it is the first selection.
            Dim InMembers As String = T9Get()
            Dim Part1 As String = Microsoft.VisualBasic.Left(OldTxt, (Message.SelectionStart))    'Store where text before ihe insertion should begin
            Dim Part2 As String = Microsoft.VisualBasic.Mid(OldTxt, iPos + iLen + 1)     'Store where it should end
            Dim NewTxt As String = Part1 & InMembers & Part2        'Concatenate them all together
            Message.Text = NewTxt        'Populate the textbox
            Message.SelectionStart = iPos + Len(InMembers)
            Message.SelectionLength = 0
            Message.ScrollToCaret()  'Scroll to the new location  

        End If
        '=====================================================================================================
        If e = "6" Then

            T9Clear()
            T9Add("m")
            T9Add("n")
            T9Add("o")

            Dim iLen As Int32 = Message.SelectionLength    'Stores the number of highligted characters
            Dim OldTxt As String = Message.Text        'Stores the existing string
            Dim iPos As Int32 = Message.SelectionStart      'Stores the current selection start.  Will be 0 if it is the first selection.
            Dim InMembers As String = T9Get()
            Dim Part1 As String = Microsoft.VisualBasic.Left(OldTxt, (Message.SelectionStart))    'Store where text before ihe insertion should begin
            Dim Part2 As String = Microsoft.VisualBasic.Mid(OldTxt, iPos + iLen + 1)     'Store where it should end
            Dim NewTxt As String = Part1 & InMembers & Part2        'Concatenate them all together
            Message.Text = NewTxt        'Populate the textbox
            Message.SelectionStart = iPos + Len(InMembers)
            Message.SelectionLength = 0
            Message.ScrollToCaret()  'Scroll to the new location  

        End If
        '=====================================================================================================
        If e = "7" Then

            ' This key and key 9 load four letters each; the rest of the steps are unchanged.
            T9Clear()
            T9Add("p")
            T9Add("q")
            T9Add("r")
            T9Add("s")

            Dim iLen As Int32 = Message.SelectionLength    'Stores the number of highligted characters
            Dim OldTxt As String = Message.Text        'Stores the existing string
            Dim iPos As Int32 = Message.SelectionStart      'Stores the current selection start.  Will be 0 if it is the first selection.
            Dim InMembers As String = T9Get()
            Dim Part1 As String = Microsoft.VisualBasic.Left(OldTxt, (Message.SelectionStart))    'Store where text before ihe insertion should begin
            Dim Part2 As String = Microsoft.VisualBasic.Mid(OldTxt, iPos + iLen + 1)     'Store where it should end
            Dim NewTxt As String = Part1 & InMembers & Part2        'Concatenate them all together
            Message.Text = NewTxt        'Populate the textbox
            Message.SelectionStart = iPos + Len(InMembers)
            Message.SelectionLength = 0
            Message.ScrollToCaret()  'Scroll to the new location  

        End If
        '=====================================================================================================
        If e = "8" Then

            T9Clear()
            T9Add("t")
            T9Add("u")
            T9Add("v")

            Dim iLen As Int32 = Message.SelectionLength    'Stores the number of highligted characters
            Dim OldTxt As String = Message.Text        'Stores the existing string
            Dim iPos As Int32 = Message.SelectionStart      'Stores the current selection start.  Will be 0 if it is the first selection.
            Dim InMembers As String = T9Get()
            Dim Part1 As String = Microsoft.VisualBasic.Left(OldTxt, (Message.SelectionStart))    'Store where text before ihe insertion should begin
            Dim Part2 As String = Microsoft.VisualBasic.Mid(OldTxt, iPos + iLen + 1)     'Store where it should end
            Dim NewTxt As String = Part1 & InMembers & Part2        'Concatenate them all together
            Message.Text = NewTxt        'Populate the textbox
            Message.SelectionStart = iPos + Len(InMembers)
            Message.SelectionLength = 0
            Message.ScrollToCaret()  'Scroll to the new location  
        End If
        '=====================================================================================================
        If e = "9" Then

            T9Clear()
            T9Add("w")
            T9Add("x")
            T9Add("y")
            T9Add("z")

            Dim iLen As Int32 = Message.SelectionLength    'Stores the number of highligted characters
            Dim OldTxt As String = Message.Text        'Stores the existing string
            Dim iPos As Int32 = Message.SelectionStart      'Stores the current selection start.  Will be 0 if it is the first selection.
            Dim InMembers As String = T9Get()
            Dim Part1 As String = Microsoft.VisualBasic.Left(OldTxt, (Message.SelectionStart))    'Store where text before ihe insertion should begin
            Dim Part2 As String = Microsoft.VisualBasic.Mid(OldTxt, iPos + iLen + 1)     'Store where it should end
            Dim NewTxt As String = Part1 & InMembers & Part2        'Concatenate them all together
            Message.Text = NewTxt        'Populate the textbox
            Message.SelectionStart = iPos + Len(InMembers)
            Message.SelectionLength = 0
            Message.ScrollToCaret()  'Scroll to the new location  

        End If

    End Function

#End Region



End Class
