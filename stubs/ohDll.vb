' Stand-in for ohDll, the phone's sound and SMS radio. SendMessage records each message in
' Outbox.txt beside the program instead of sending it; Sound plays its wave file, or rings the
' bell where the file is not on this machine.
Namespace ohDll
    Public Class Sound
        Private ReadOnly file As String

        Public Sub New(ByVal file As String)
            Me.file = file
        End Sub

        Public Sub Play()
            Dim local As String = file.Replace("\", IO.Path.DirectorySeparatorChar)
            If IO.File.Exists(local) Then
                Dim player As New System.Media.SoundPlayer(local)
                player.Play()
            Else
                Console.Error.Write(ChrW(7))
            End If
        End Sub
    End Class

    Public Class SMS
        Public Shared Function SendMessage(ByVal number As String, ByVal text As String) As Boolean
            Dim outbox As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(SMS).Assembly.Location), "Outbox.txt")
            IO.File.AppendAllText(outbox, "To: " & number & vbLf & text & vbLf & "--" & vbLf)
            Return True
        End Function
    End Class

    Public Class C_Guid
        Public Shared Function NewGuid() As Guid
            Return Guid.NewGuid()
        End Function
    End Class
End Namespace
