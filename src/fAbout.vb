''' <summary>
''' The About window. MainMenu closes it when the main window has focus again, which is why it
''' sets Gvars.fromAbout on Load.
''' </summary>
Public Class fAbout

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub fAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Gvars.fromAbout = True
    End Sub

End Class
