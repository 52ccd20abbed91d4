Imports System.Drawing
Imports System.IO

Public Class StartTests
    ''' <summary>J1: the main window, created as Main creates it, loads the skin that SmsConfig.cfg names.</summary>
    <Fact>
    Public Sub StartLoadsTheSkinThatSmsConfigNames()
        ' The lines are read in the order StartProgram writes them: prediction, key sound, skin.
        ' The third line, False, selects the round layout checked below.
        File.WriteAllLines(Path.Combine(ProgramFolder, "SmsConfig.cfg"), New String() {"False", "True", "False"})
        ' The form is created with New MainMenu rather than StartProgram, which would overwrite
        ' SmsConfig.cfg.
        Using dialogs As New Dialogs, form As New MainMenu
            form.Show()
            Pump(300)
            Assert.Empty(dialogs.Seen)
            Assert.False(Gvars.Skin)
            Assert.Equal(New Rectangle(4, 86, 43, 43), form.ButOne.Bounds)
            Assert.Equal(New Size(43, 43), form.ButOne.Image.Size)
            Assert.Equal(New Size(42, 37), form.invButSend.Image.Size)
            Assert.True(form.ButT9.Visible)
            Assert.Equal("1HandSms", form.Text)
        End Using
    End Sub
End Class
