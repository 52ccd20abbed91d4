' Lets the user type a word, checks that it holds only the letters A to Z, and stores it in the
' wrds table of WordList.dat beside the executable. Each word is stored with a digit ID made from
' its letters' phone keypad digits. ButAdd_Click runs the whole path from validation through
' encoding to the insert, and closes the form only on success. Database errors go to ShowErrors,
' and the form stays open for editing.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Text

Public Class FAddDic

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets the shared Gvars.fromAddDic flag and shows the input panel with focus in the word box,
    ''' so typing can start at once.
    ''' </summary>
    Private Sub FAddDic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Gvars.fromAddDic = True
        InputPanel1.Enabled = True
        insWord.Focus()

    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        If Gvars.Beep Then Gvars.MessageBeep(&H1)

        InputPanel1.Enabled = False
        Me.Close()
    End Sub

    Private Sub ButAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAdd.Click
        If Gvars.Beep Then Gvars.MessageBeep(&H1)
        If insWord.Text.Length = 0 Then Exit Sub

        Dim i, selS As Integer
        Dim outCom As String
        Dim invalidChar As Boolean
        Dim newWord As String

        i = 0
        newWord = ""
        ' The caret position is kept so it can be restored if the word is rejected.
        selS = insWord.SelectionStart
        invalidChar = False

        'check entries
        newWord = insWord.Text
        ' Each character is lowered and compared with a to z. Any other character, such as a
        ' digit, space or accented letter, flags the whole word, but the loop still runs to the
        ' end.
        For i = 0 To newWord.Length - 1
            If Not newWord.ToLower.Chars(i) = "a" And Not newWord.ToLower.Chars(i) = "b" And Not newWord.ToLower.Chars(i) = "c" And _
               Not newWord.ToLower.Chars(i) = "d" And Not newWord.ToLower.Chars(i) = "e" And Not newWord.ToLower.Chars(i) = "f" And _
               Not newWord.ToLower.Chars(i) = "g" And Not newWord.ToLower.Chars(i) = "h" And Not newWord.ToLower.Chars(i) = "i" And _
               Not newWord.ToLower.Chars(i) = "j" And Not newWord.ToLower.Chars(i) = "k" And Not newWord.ToLower.Chars(i) = "l" And _
               Not newWord.ToLower.Chars(i) = "m" And Not newWord.ToLower.Chars(i) = "n" And Not newWord.ToLower.Chars(i) = "o" And _
               Not newWord.ToLower.Chars(i) = "p" And Not newWord.ToLower.Chars(i) = "q" And Not newWord.ToLower.Chars(i) = "r" And _
               Not newWord.ToLower.Chars(i) = "s" And Not newWord.ToLower.Chars(i) = "t" And Not newWord.ToLower.Chars(i) = "u" And _
               Not newWord.ToLower.Chars(i) = "v" And Not newWord.ToLower.Chars(i) = "w" And Not newWord.ToLower.Chars(i) = "x" And _
               Not newWord.ToLower.Chars(i) = "y" And Not newWord.ToLower.Chars(i) = "z" Then

                invalidChar = True
            End If

        Next

        ' Validation has to pass before encoding, because the encoding loop below silently skips
        ' unmapped characters and would store an ID shorter than the word.
        If invalidChar Then
            MsgBox("Accepted characters are A-Z")
            insWord.Focus()
            insWord.SelectionStart = selS

            Exit Sub
        End If

        outCom = ""
        ' Uses the keypad grouping, where pqrs and wxyz take four letters each. For example, Hello
        ' gives h=4, e=3, l=5, l=5, o=6, so the ID is 43556.
        For i = 0 To insWord.Text.Length - 1
            If insWord.Text.ToLower.Chars(i) = "a" Or insWord.Text.ToLower.Chars(i) = "b" Or insWord.Text.ToLower.Chars(i) = "c" Then outCom &= "2"
            If insWord.Text.ToLower.Chars(i) = "d" Or insWord.Text.ToLower.Chars(i) = "e" Or insWord.Text.ToLower.Chars(i) = "f" Then outCom &= "3"
            If insWord.Text.ToLower.Chars(i) = "g" Or insWord.Text.ToLower.Chars(i) = "h" Or insWord.Text.ToLower.Chars(i) = "i" Then outCom &= "4"
            If insWord.Text.ToLower.Chars(i) = "j" Or insWord.Text.ToLower.Chars(i) = "k" Or insWord.Text.ToLower.Chars(i) = "l" Then outCom &= "5"
            If insWord.Text.ToLower.Chars(i) = "m" Or insWord.Text.ToLower.Chars(i) = "n" Or insWord.Text.ToLower.Chars(i) = "o" Then outCom &= "6"
            If insWord.Text.ToLower.Chars(i) = "p" Or insWord.Text.ToLower.Chars(i) = "q" Or insWord.Text.ToLower.Chars(i) = "r" Or insWord.Text.ToLower.Chars(i) = "s" Then outCom &= "7"
            If insWord.Text.ToLower.Chars(i) = "t" Or insWord.Text.ToLower.Chars(i) = "u" Or insWord.Text.ToLower.Chars(i) = "v" Then outCom &= "8"
            If insWord.Text.ToLower.Chars(i) = "w" Or insWord.Text.ToLower.Chars(i) = "x" Or insWord.Text.ToLower.Chars(i) = "y" Or insWord.Text.ToLower.Chars(i) = "z" Then outCom &= "9"
        Next
        'create db connection
        Dim sqlDic As New SqlCeConnection()
        ' The database file is looked up in the running assembly's folder rather than the working
        ' directory.
        Dim assPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        sqlDic = New SqlCeConnection("Data Source=" + assPath + "\WordList.dat; password = YOUR_DB_PASSWORD")

        sqlDic.Open()

        Try

            Dim sqlCmdt As SqlCeCommand = sqlDic.CreateCommand()
            sqlCmdt.CommandText = "Insert into wrds(Words, ID) " & _
                                    "Values (@word, @id)"
            ' The word goes in as typed, keeping its case, while the ID depends only on the
            ' letters, so Hello and hello get the same ID.
            sqlCmdt.Parameters.Add(New SqlCeParameter("@word", insWord.Text))
            sqlCmdt.Parameters.Add(New SqlCeParameter("@id", outCom))

            sqlCmdt.ExecuteNonQuery()
            InputPanel1.Enabled = False

            ' The connection is still closed and disposed below after the form closes.
            Me.Close()

        Catch exp As SqlCeException
            ' After a database error the form stays open, with the caret at the end of the word
            ' for correction.
            ShowErrors(exp)
            insWord.Focus()
            insWord.SelectionStart = insWord.Text.Length
        End Try

        sqlDic.Close()
        sqlDic.Dispose()

    End Sub

    ''' <summary>
    ''' Shared, so it needs no form instance. It shows the inner exception first, then one report
    ''' per error in the collection.
    ''' </summary>
    Public Shared Sub ShowErrors(ByVal e As SqlCeException)
        Dim errorCollection As SqlCeErrorCollection = e.Errors
        Dim bld As New StringBuilder
        Dim err As SqlCeError


        Dim inner As Exception = e.InnerException
        If Not (inner Is Nothing) Then
            System.Windows.Forms.MessageBox.Show("Inner Exception: " + inner.ToString())
        End If

        Dim numPar As Integer
        Dim errPar As String
        For Each err In errorCollection
            bld.Append(ControlChars.Cr + " Error Code: " + err.HResult.ToString("X"))
            bld.Append(ControlChars.Cr + " Message   : " + err.Message)
            bld.Append(ControlChars.Cr + " Minor Err.: " + err.NativeError.ToString())
            bld.Append(ControlChars.Cr + " Source    : " + err.Source)

            ' Zero numeric parameters and empty string parameters are left out of the report.
            For Each numPar In err.NumericErrorParameters
                If 0 <> numPar Then bld.Append(ControlChars.Cr + " Num. Par. : " + numPar.ToString())
            Next

            For Each errPar In err.ErrorParameters
                If String.Empty <> errPar Then bld.Append(ControlChars.Cr + " Err. Par. : " + errPar)
            Next

            ' This native error code gets the short "Entry already exists." message instead of the
            ' detailed report.
            If err.NativeError = 25016 Then
                MsgBox("Entry already exists.")
            Else
                System.Windows.Forms.MessageBox.Show(bld.ToString())
            End If

            ' The builder is cleared so each error's message shows only its own details.
            bld.Remove(0, bld.Length)
        Next
    End Sub

End Class
