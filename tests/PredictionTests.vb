Imports System.IO

''' <summary>
''' Gives a test its own copy of the shipped word list as WordList.dat beside the program, and puts
''' the build's copy back afterwards.
''' </summary>
Public Class WordListCopy
    Implements IDisposable
    Public Shared ReadOnly Property WordList() As String
        Get
            Return Path.Combine(ProgramFolder, "WordList.dat")
        End Get
    End Property
    Private Shared ReadOnly Property Shipped() As String
        Get
            Return Path.Combine(ProgramFolder, "WordList.shipped")
        End Get
    End Property

    Public Sub New(Optional ByVal present As Boolean = True)
        If Not File.Exists(Shipped) Then File.Copy(WordList, Shipped)
        File.Delete(WordList)
        If present Then File.Copy(Shipped, WordList)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Copy(Shipped, WordList, True)
    End Sub
End Class

''' <summary>J6, J7: prediction from WordList.dat and adding words to it.</summary>
Public Class PredictionTests
    ''' <summary>J6: keys look words up, Words cycles, a dead key is refused, key 1 ends the word, Delete predicts again.</summary>
    <Fact>
    Public Sub PredictionLooksWordsUp()
        ' Starting with prediction off, ButT9 turns it on and ButTab moves typing from the To
        ' field to the message. The WordListCopy is declared first, so it is disposed last and
        ' WordList.dat is put back only after the form is closed.
        Using words As New WordListCopy, form = StartProgram()
            Press(form.ButT9)
            Press(form.ButTab)
            Dim shown As New List(Of String)
            ' These keys are 4, 3, 5, 5 and 6. After the first key the exact match "I" is shown,
            ' and each further key narrows the list until "hello".
            For Each key As Control In New Control() {form.ButFour, form.ButThree, form.ButFive, form.ButFive, form.ButSix}
                Press(key)
                shown.Add(form.Message.Text)
            Next
            Assert.Equal(New String() {"I", "he", "hel", "hell", "hello"}, shown)
            ' The refused key writes a bell character to Console.Error, so the stream is swapped
            ' for a StringWriter around that one press. It is restored before any assert, so a
            ' failure cannot leave it redirected.
            Dim bell As New StringWriter
            Dim errors As TextWriter = Console.Error
            Console.SetError(bell)
            Press(form.ButTwo)
            Console.SetError(errors)
            Assert.Equal("hello", form.Message.Text)
            Assert.Contains(ChrW(7).ToString(), bell.ToString())
            Press(form.ButOne)
            ' The keys 4, 6, 6 and 3 spell both "good" and "home". The first is shown, and the
            ' Words key steps to the next one.
            Tap(form.ButFour, form.ButSix, form.ButSix, form.ButThree)
            Assert.Equal("hello good", form.Message.Text)
            Press(form.ButWords)
            Assert.Equal("hello home", form.Message.Text)
            ' Delete removes one letter and looks up the shorter key sequence again. Pressing 3
            ' then brings back "good".
            Press(form.ButDelete)
            Assert.Equal("hello goo", form.Message.Text)
            Press(form.ButThree)
            Assert.Equal("hello good", form.Message.Text)
            ' Once invButT9 turns prediction off, ButT9 is visible again. Keys then give letters
            ' in Label1 instead of looking up words.
            Press(form.invButT9)
            Assert.True(form.ButT9.Visible)
            Press(form.ButOne)
            Press(form.ButTwo)
            Assert.Equal("a", form.Label1.Text)
        End Using
    End Sub

    ''' <summary>J7: the dictionary refuses empty and non-letter words and duplicates, stores a new word with its digits, and Cancel stores nothing.</summary>
    <Fact>
    Public Sub AddingAWordToTheDictionary()
        ' Dialogs is declared before the form, so the form is disposed before the watcher stops
        ' answering boxes.
        Using words As New WordListCopy, dialogs As New Dialogs, form = StartProgram(t9:=True)
            Dim dictionary As FAddDic = Nothing
            ' With no text, Add shows no box, since Seen is still empty right after the click.
            ' "Hello1" shows a modal box, so this step stays inside PerformClick until the watcher
            ' answers it.
            dialogs.Steps.Enqueue(Sub(f)
                                      dictionary = CType(f, FAddDic)
                                      Assert.Equal("Add to Dictionary", f.Text)
                                      dictionary.ButAdd.PerformClick()
                                      Assert.Empty(dialogs.Seen)
                                      dictionary.insWord.Text = "Hello1"
                                      dictionary.ButAdd.PerformClick()
                                  End Sub)
            ' The second step runs only after the first has returned. The form is still visible,
            ' so the refused word left the dialog open for a new try.
            dialogs.Steps.Enqueue(Sub(f)
                                      Assert.Equal(New String() {"Accepted characters are A-Z"}, dialogs.Seen)
                                      Assert.True(f.Visible)
                                      dictionary.insWord.Text = "Zyxw"
                                      dictionary.ButAdd.PerformClick()
                                  End Sub)
            ClickToolbar(form, form.MenuAddDic)
            dialogs.WaitForSteps()
            Assert.False(dictionary.Visible)
            ' Both steps run on the same opening of the dialog. The refused "zYXW" keeps it open,
            ' so the next step can type "Wxyz" and cancel.
            dialogs.Steps.Enqueue(Sub(f)
                                      CType(f, FAddDic).insWord.Text = "zYXW"
                                      CType(f, FAddDic).ButAdd.PerformClick()
                                  End Sub)
            dialogs.Steps.Enqueue(Sub(f)
                                      CType(f, FAddDic).insWord.Text = "Wxyz"
                                      CType(f, FAddDic).ButCancel.PerformClick()
                                  End Sub)
            ClickToolbar(form, form.MenuAddDic)
            dialogs.WaitForSteps()
            Assert.Equal("Entry already exists.", dialogs.Seen.Last())
            Press(form.ButTab)
            ' The keys 9, 9, 9, 9 find only "Zyxw". Pressing Words keeps it shown, which proves
            ' the cancelled "Wxyz" was not stored as a second candidate.
            Tap(form.ButNine, form.ButNine, form.ButNine, form.ButNine)
            Assert.Equal("Zyxw", form.Message.Text)
            Press(form.ButWords)
            Assert.Equal("Zyxw", form.Message.Text)
        End Using
    End Sub

    ''' <summary>J7: without WordList.dat the start says so, hides the prediction keys, and the dictionary opens nothing.</summary>
    <Fact>
    Public Sub WithoutTheWordListPredictionIsOff()
        Using words As New WordListCopy(present:=False), dialogs As New Dialogs, form = StartProgram()
            ' The pause lets the startup box appear and be answered before Seen is read.
            Pump(200)
            Assert.Equal(New String() {"T9 Database does not exist. T9 will be deactivated."}, dialogs.Seen)
            Assert.False(form.ButT9.Visible)
            Assert.False(form.ButWords.Visible)
            ' The form count is taken first, so the assert after the click proves the dictionary
            ' opened no window.
            Dim before As Integer = Application.OpenForms.Count
            ClickToolbar(form, form.MenuAddDic)
            Pump(200)
            Assert.Equal(before, Application.OpenForms.Count)
        End Using
    End Sub

    ''' <summary>An exact match for the keys is offered alone; without one, only the shortest longer words, cut to the keys typed.</summary>
    <Fact>
    Public Sub CandidatesAreTheExactOrTheShortestCompletions()
        Using words As New WordListCopy, form = StartProgram(t9:=True)
            Press(form.ButTab)
            ' The keys 8, 4, 3 match "the" exactly, and it is the only candidate. Adding 7 gives
            ' 8437, which has no exact match. The five-letter "there" and "these" are then
            ' offered, cut to four letters.
            Tap(form.ButEight, form.ButFour, form.ButThree)
            Assert.Equal(New String() {"the"}, Gvars.T9List.Cast(Of String)().ToArray())
            Press(form.ButSeven)
            Assert.Equal(New String() {"ther", "thes"}, Gvars.T9List.Cast(Of String)().ToArray())
            Assert.Equal("ther", form.Message.Text)
            ' Words steps through the two candidates and wraps back to the first.
            Press(form.ButWords)
            Assert.Equal("thes", form.Message.Text)
            Press(form.ButWords)
            Assert.Equal("ther", form.Message.Text)
            Press(form.ButThree)
            Assert.Equal(New String() {"there", "these"}, Gvars.T9List.Cast(Of String)().ToArray())
        End Using
    End Sub

    ''' <summary>Each letter, in either case, is stored as its keypad digit.</summary>
    <Fact>
    Public Sub DictionaryStoresEachLetterAsItsKeypadDigit()
        Using words As New WordListCopy, dialogs As New Dialogs, form = StartProgram()
            ' The two words cover all 26 letters in mixed case.
            For Each word As String In New String() {"AbCdEfGhIjKlMnOpQrSt", "uVwXyZ"}
                dialogs.Steps.Enqueue(Sub(f)
                                          CType(f, FAddDic).insWord.Text = word
                                          CType(f, FAddDic).ButAdd.PerformClick()
                                      End Sub)
                ClickToolbar(form, form.MenuAddDic)
                dialogs.WaitForSteps()
            Next
            Assert.Empty(dialogs.Seen)
            ' This opens the word list directly to read the digits stored in wrds.ID for each
            ' word.
            Using connection As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & WordListCopy.WordList)
                connection.Open()
                Dim query As New System.Data.SqlServerCe.SqlCeCommand("Select ID From wrds Where Words = @w", connection)
                query.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@w", "AbCdEfGhIjKlMnOpQrSt"))
                ' For example, A, b and C give 222 and P, Q, r and S give 7777. In the second
                ' word, u and V give 88 and w, X, y and Z give 9999.
                Assert.Equal("22233344455566677778", query.ExecuteScalar())
                ' The single parameter is replaced rather than added, so the command still has
                ' exactly one @w.
                query.Parameters(0) = New System.Data.SqlServerCe.SqlCeParameter("@w", "uVwXyZ")
                Assert.Equal("889999", query.ExecuteScalar())
            End Using
        End Using
    End Sub

    ''' <summary>Delete in prediction rebuilds the word left of the caret back to the last non-letter; inside a word, on a one-letter word and at the start it deletes plainly.</summary>
    <Fact>
    Public Sub DeleteRebuildsOnlyTheWordBeforeTheCaret()
        Using words As New WordListCopy, form = StartProgram(t9:=True)
            Press(form.ButTab)
            ' Each row holds the text, the caret, the expected text and the expected caret. In the
            ' first row, "ok.hello" with the caret at 8 becomes "ok.hell" with the caret at 7,
            ' rebuilt back to the dot. In the second row, "hello" with the caret at 2 inside the
            ' word loses only its "e".
            For Each deletion In New String()() {
                    New String() {"ok.hello", "8", "ok.hell", "7"},
                    New String() {"hello", "2", "hllo", "1"},
                    New String() {"ok a", "4", "ok ", "3"},
                    New String() {"ok, ", "4", "ok,", "3"},
                    New String() {"hello", "0", "hello", "0"}}
                ' Setting Text and SelectionStart directly places the caret without typing keys.
                form.Message.Text = deletion(0)
                form.Message.SelectionStart = CInt(deletion(1))
                Press(form.ButDelete)
                Assert.Equal(deletion(2), form.Message.Text)
                Assert.Equal(CInt(deletion(3)), form.Message.SelectionStart)
            Next
        End Using
    End Sub
End Class
