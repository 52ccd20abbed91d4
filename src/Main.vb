' Turns a growing sequence of keys into candidate words from a SQL Server Compact table, and
' writes one candidate into the Message text box in place of the partial word typed so far. Each
' call to checkKey2 appends one key to NumList and queries the wrds table for an exact ID match,
' then for the shortest longer IDs that start with the key string. It loads the matching Words
' into the shared Gvars.T9List and takes one through Gvars.T9Get. Gvars holds state shared across
' forms: the candidate list with its cycling pointer, a duplicate-free string list in moblist,
' CoreDll window helpers and flags. ShowErrors reports SqlCeException details in message boxes.
Imports System.IO
Imports System.Text
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes
Imports InTheHand.PocketOutlook
Imports System.Net.Sockets
Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents Message As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Set only at the end of checkKey2 from its local count: 1 when the last lookup found a row, 0
    ''' when it did not.
    ''' </summary>
    Dim shrdcount As Integer
    ''' <summary>
    ''' Number of characters of the current word already written before the caret; checkKey2 strips
    ''' that many characters before inserting the longer candidate and then adds one.
    ''' </summary>
    Dim T9Len As Integer

    ''' <summary>
    ''' Handles one new key e, and the order of steps matters: open a fresh connection, record the
    ''' key, clear old candidates, find matching IDs, fill T9List and rewrite the text. If no ID
    ''' matches, the key is taken back out of NumList, so a rejected key never lengthens the
    ''' sequence. The connection, command and reader are released at EndIT on every path.
    ''' </summary>
    Private Function checkKey2(ByVal e As String)
        Dim shrdcount As Integer
        Dim rs As SqlCeDataReader
        Dim ConnectionString2 As String = "Data Source=" + Path + "\WordList.dat; password = <DATABASE_PASSWORD>"
        Dim cnn2 As New SqlCeConnection(ConnectionString2)

        cnn2.Open()
        ' NumList is read from index 1 to Count below, so the new key becomes the last character
        ' of the search string.
        NumList.Add(e)
        ' Emptied first so that only this lookup's Words are offered by T9Get.
        Gvars.T9Clear()
        Dim sg As SqlCeCommand = Nothing
        Dim strkey As String = ""
        For i As Integer = 1 To NumList.Count
            strkey = strkey & NumList.Item(i)
        Next
        ' Each single quote is doubled so that the key string, pasted between quotes in the SQL
        ' text, stays one literal.
        strkey = strkey.Replace("'", "''")
        Dim Tb1 As String = "wrds"
        Dim var As String = ""

        Try
            var = ""
            ' First pass: an ID equal to the whole key string.
            sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID = '" & strkey & "')", cnn2)
            var = sg.ExecuteScalar()
            ' When no row matches, ExecuteScalar gives Nothing, and VB's string comparison treats
            ' Nothing as equal to "", so the count falls to 0.
            If var <> "" Then
                shrdcount = 1
            Else
                shrdcount = 0
            End If
            If shrdcount > 0 Then
                sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID = '" & strkey & "')", cnn2)
                rs = sg.ExecuteReader
            End If
        Catch ex As SqlCeException
            ShowErrors(ex)
        End Try
        Dim prefixFound As Boolean = False

        ' Only reached when the exact match failed. The % pattern asks whether any ID at all
        ' begins with the key string, and that decides whether the length ladder below is worth
        ' running.
        If shrdcount = 0 Then
            var = ""
            sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "%')", cnn2)
            var = sg.ExecuteScalar()
            If Not var = "" Then shrdcount = 1
            If shrdcount > 0 Then prefixFound = True
        End If



            ' Each step appends one more underscore, and each underscore matches exactly one
            ' character, so IDs are tried from one character longer than the key string upward and
            ' the first length with a hit wins. The length guards cap the ID at 20 characters. For
            ' example, with key string "43", the steps try "43_", then "43__", and so on up to 18
            ' underscores, stopping as soon as one returns a row.
            If prefixFound Then
                ' With a key string of 19 characters, one underscore gives 20; every later step
                ' lowers the allowed key length by one as it adds one underscore.
                If strkey.Length <= 19 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "_')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "_')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                ' shrdcount = 0 means the previous length found nothing, so the next longer
                ' pattern is tried.
                If shrdcount = 0 And strkey.Length <= 18 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "__')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "__')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 17 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "___')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "___')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 16 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "____')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "____')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 15 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "_____')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "_____')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 14 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "______')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "______')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 13 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "_______')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "_______')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 12 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 11 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "_________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "_________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 10 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "__________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "__________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 9 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "___________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "___________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 8 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "____________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "____________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 7 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "_____________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "_____________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 6 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "______________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "______________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 5 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "_______________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "_______________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 4 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "________________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "________________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                If shrdcount = 0 And strkey.Length <= 3 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "_________________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    If shrdcount > 0 Then
                        sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "_________________')", cnn2)
                        rs = sg.ExecuteReader
                    End If
                End If
                ' Last step of the ladder, for key strings of one or two characters padded with 18
                ' underscores.
                If shrdcount = 0 And strkey.Length <= 2 Then
                    var = ""
                    sg = New SqlCeCommand("Select ID From " & Tb1 & " Where (ID Like '" & strkey & "__________________')", cnn2)
                    var = sg.ExecuteScalar()
                    If var <> "" Then
                        shrdcount = 1
                    Else
                        shrdcount = 0
                    End If
                    sg = New SqlCeCommand("Select Words, ID From " & Tb1 & " Where (ID Like '" & strkey & "__________________')", cnn2)
                    rs = sg.ExecuteReader
                End If

            End If
            var = Nothing

        ' Copies the local result into the field of the same name; until here the local shadows
        ' it.
        Me.shrdcount = shrdcount


        ' No row found: the key just added is removed again (Remove with Count drops the last
        ' item). A sound plays unless DelisCalling is set, and both branches skip to cleanup.
        If Me.shrdcount <= 0 Then
            NumList.Remove(NumList.Count)
            If DelisCalling = False Then
                sound.Play()
            Else
                GoTo EndIT
            End If
            GoTo EndIT
        End If
        Dim wd As String
        ' Every row from the last query that ran is added as a candidate, in the order the reader
        ' returns them.
        Do While rs.Read
            wd = rs.Item("Words").ToString
            ' Each stored word is cut to as many characters as keys typed. For example, "hello"
            ' after three keys becomes "hel", so a longer ID still shows only the typed length.
            wd = Microsoft.VisualBasic.Left(wd, NumList.Count)
            Gvars.T9Add(wd)
        Loop
        ' T9Get needs at least one item, because Item on an empty Collection throws, so the text
        ' is only rewritten when candidates exist.
        If Gvars.T9List.Count <> 0 Then
            Dim selLength As Integer = Message.SelectionLength
            Dim msgText As String = Message.Text
            Dim selStart As Integer = Message.SelectionStart
            Dim word As String = Gvars.T9Get()
            Dim headText As String

            If Me.DelisCalling = True Then
                ' When DelisCalling is set, NumList.Count + 1 characters before the caret are cut
                ' away instead of T9Len.
                headText = Microsoft.VisualBasic.Left(msgText, Message.SelectionStart - NumList.Count - 1)
            Else
                ' Removes the partial word written earlier. For example, with text "go ho", caret
                ' 5 and T9Len 2, headText is "go ". A third key whose candidate is "hom" then
                ' yields "go hom".
                headText = Microsoft.VisualBasic.Left(msgText, Message.SelectionStart - Me.T9Len)
            End If
            ' Mid is 1-based, so selStart + selLength + 1 starts just after any selected text, and
            ' the selection is dropped along with the old partial word.
            Dim tailText As String = Mid(msgText, selStart + selLength + 1)
            Dim newText As String = headText + word + tailText
            Message.Text = newText
            If Me.DelisCalling = False Then
                ' The new word is one character longer than the old one, so the caret moves one
                ' place to stay at its end; in the example it goes from 5 to 6.
                Message.SelectionStart = selStart + 1
            Else
                Message.SelectionStart = selStart
            End If
            Message.SelectionLength = 0
            Message.ScrollToCaret()
            If Me.DelisCalling = False Then
                ' Tracks the inserted word's length for the next key: 2 becomes 3 in the example.
                Me.T9Len = Me.T9Len + 1
            End If
        End If
EndIT:
        ' Cleanup failures are swallowed, including the case where no reader was created, so the
        ' connection below is still closed.
        Try
            sg.Dispose()
            rs.Dispose()
        Catch ex As Exception
        End Try
        Try
            cnn2.Close()
            cnn2.Dispose()
        Catch
        End Try
    End Function


    ''' <summary>
    ''' Shows the inner exception first, if any, and then one message box for each SqlCeError in the
    ''' collection.
    ''' </summary>
    Public Shared Sub ShowErrors(ByVal e As SqlCeException)
        Dim errCnn As SqlCeErrorCollection
        Dim errEx As SqlCeError
        errCnn = e.Errors
        Dim bldErrs As New StringBuilder
        Dim n As System.Exception = e.InnerException
        If Not n Is Nothing Then
            MessageBox.Show("Inner Exception: " & n.ToString())
        End If
        For Each errEx In errCnn
            bldErrs.Append(vbCr & " Error Code: ")
            ' HResult is written as hexadecimal through the "X" format.
            bldErrs.Append(errEx.HResult.ToString("X"))
            bldErrs.Append(vbCr & " Message   : ")
            bldErrs.Append(errEx.Message)
            bldErrs.Append(vbCr & " Minor Err.: ")
            bldErrs.Append(errEx.NativeError)
            bldErrs.Append(vbCr & " Source    : ")
            bldErrs.Append(errEx.Source)
            ' Zero numeric parameters and empty string parameters are left out, so only set values
            ' appear.
            For Each j As Integer In errEx.NumericErrorParameters
                If 0 <> j Then
                    bldErrs.Append(vbCr & " Num. Par. : ")
                    bldErrs.Append(j)
                End If
            Next j
            For Each k As [String] In errEx.ErrorParameters
                If [String].Empty <> k Then
                    bldErrs.Append(vbCr & " Err. Par. : ")
                    bldErrs.Append(k)
                End If
            Next k
            MessageBox.Show(bldErrs.ToString())
            ' The builder is emptied after each box, so each error's box shows only that error.
            bldErrs.Remove(0, bldErrs.Length)
        Next errEx
    End Sub 'ShowErrors

End Class

''' <summary>
''' Shared, form-independent state and helpers: the candidate list that checkKey2 fills and reads,
''' moblist and its search functions, and CoreDll imports for window control and beeps.
''' </summary>
Public Class Gvars
    ''' <summary>
    ''' Zero-based position of the next candidate to return; item pointer + 1 of the 1-based T9List.
    ''' </summary>
    Private Shared pointer As Integer
    Public Declare Function SetForegroundWindow Lib "CoreDll.dll" (ByVal hWnd As Integer) As Boolean
    ''' <summary>
    ''' Both strings are passed as character arrays; SetWindow passes Nothing for the class name, so
    ''' the search goes by window title alone.
    ''' </summary>
    Public Declare Function FindWindow Lib "CoreDll.dll" (ByVal className() As Char, ByVal WindowsName() As Char) As Integer
    <DllImport("coredll.DLL")> _
    Public Shared Function MessageBeep(ByVal uType As Integer) As Boolean
    End Function
    Public Shared fAbout As fAbout
    Public Shared frmAddDic As FAddDic
    Public Shared menuhandler As InTheHand.PocketOutlook.PimCommand
    Public Shared MsgSent As Boolean = False
    ''' <summary>
    ''' Built once when Gvars is first used, from a fixed sound file path.
    ''' </summary>
    Public Shared Sound1 As New ohDll.Sound("\windows\MenuPop.wav")
    Public Shared Beep As Boolean = True
    Public Shared Skin As Boolean = True
    Public Shared fromContacts As Boolean = False
    Public Shared fromAbout As Boolean = False
    Public Shared fromAddDic As Boolean = False
    ''' <summary>
    ''' Strings kept free of duplicates when added through AddMob; indexed from 1 like every VB
    ''' Collection.
    ''' </summary>
    Public Shared moblist As New Collection
    Public Shared T9List As New Collection
    ''' <summary>
    ''' Brings the window with the given title to the front. A zero handle means no window was found
    ''' and nothing is done, and any exception is swallowed.
    ''' </summary>
    Public Shared Function SetWindow(ByVal title As String)
        Try
            Dim hWnd As Integer = 0
            hWnd = FindWindow(Nothing, title.ToCharArray)
            If hWnd Then SetForegroundWindow(hWnd)
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Resets pointer after every add, so the next T9Get starts from the first candidate.
    ''' </summary>
    Public Shared Function T9Add(ByVal i As String)
        T9List.Add(i)
        pointer = 0
    End Function
    ''' <summary>
    ''' Removes items from last to first until the list is empty. On an already empty list, pointer
    ''' is left as it was.
    ''' </summary>
    Public Shared Function T9Clear()
        If Not T9List.Count = 0 Then
            Dim i As Integer = T9List.Count
            Do
                T9List.Remove(i)
                i = i - 1
            Loop Until T9List.Count = 0
            pointer = 0
        End If
    End Function
    ''' <summary>
    ''' Returns the candidate at pointer and advances it, wrapping to 0 after the last, so repeated
    ''' calls cycle. With three items the calls return items 1, 2, 3, 1. With one item the pointer
    ''' wraps at once, so the same word always comes back. The list must not be empty.
    ''' </summary>
    Public Shared Function T9Get() As String
        Dim valu As String = T9List.Item(pointer + 1)
        pointer = pointer + 1
        If pointer = T9List.Count Then pointer = 0
        Return valu
    End Function

    ''' <summary>
    ''' Adds s only when SearchMob finds no equal entry; True means it was added, False means it was
    ''' already there.
    ''' </summary>
    Public Shared Function AddMob(ByVal s As String) As Boolean
        Dim i As Integer = Gvars.SearchMob(s)
        If i = -1 Then
            moblist.Add(s)
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function CountMob() As Integer
        Return moblist.Count
    End Function

    ''' <summary>
    ''' Removes the entry SearchMob reports. False means s was not present and the list is
    ''' unchanged.
    ''' </summary>
    Public Shared Function RemoveMob(ByVal s As String) As Boolean
        Dim i As Integer = Gvars.SearchMob(s)
        If i <> -1 Then
            moblist.Remove(i)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Scans the whole list and returns the 1-based index of the last entry equal to s, or -1 if
    ''' none matches.
    ''' </summary>
    Public Shared Function SearchMob(ByVal s As String) As Integer
        Dim r As Integer = -1
        For i As Integer = 0 To (moblist.Count - 1)

            ' The loop runs from zero, so i + 1 converts it to the Collection's 1-based index.
            If moblist.Item(i + 1) = s Then
                r = i + 1
            End If
        Next
        Return r
    End Function

    ''' <summary>
    ''' i is a 1-based index as returned by SearchMob; an out-of-range index throws from
    ''' Collection.Item.
    ''' </summary>
    Public Shared Function GetMob(ByVal i As Integer) As String
        Return moblist.Item(i)

    End Function
End Class
