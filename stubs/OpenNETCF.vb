' Stand-in for OpenNETCF's registry and notification classes on the phone. The registry is handed
' on to Microsoft.Win32.Registry (Mono keeps it in files). A notification, the phone's bubble, is
' shown as a small window that carries its title and its text.
Namespace OpenNETCF.Win32
    Public Class Registry
        Public Shared ReadOnly Property CurrentUser() As RegistryKey
            Get
                Return New RegistryKey(Microsoft.Win32.Registry.CurrentUser)
            End Get
        End Property
    End Class

    Public Class RegistryKey
        Private ReadOnly inner As Microsoft.Win32.RegistryKey

        Friend Sub New(ByVal key As Microsoft.Win32.RegistryKey)
            inner = key
        End Sub

        Private Shared Function Wrap(ByVal key As Microsoft.Win32.RegistryKey) As RegistryKey
            If key Is Nothing Then Return Nothing
            Return New RegistryKey(key)
        End Function

        Public Function OpenSubKey(ByVal name As String, Optional ByVal writable As Boolean = False) As RegistryKey
            Return Wrap(inner.OpenSubKey(name, writable))
        End Function

        Public Function CreateSubKey(ByVal name As String) As RegistryKey
            Return Wrap(inner.CreateSubKey(name))
        End Function

        Public Function GetValue(ByVal name As String) As Object
            Return inner.GetValue(name)
        End Function

        Public Sub SetValue(ByVal name As String, ByVal value As Object)
            inner.SetValue(name, value)
        End Sub
    End Class
End Namespace

Namespace OpenNETCF.Notification
    Public Class Notification
        Public Property Title() As String
        Public Property HTML() As String
        Public Property ID() As Integer
    End Class

    Public Class NotificationEngine
        Public Sub New(ByVal clsid As Guid)
        End Sub

        ''' <summary>Shows the notification: its title as the window's caption, its HTML as plain text.</summary>
        Public Sub Add(ByVal notification As Notification)
            Dim bubble As New Form
            Dim body As New Label
            body.Dock = DockStyle.Fill
            body.Text = Text.RegularExpressions.Regex.Replace(notification.HTML, "<[^>]*>", " ").Trim()
            bubble.Text = notification.Title
            bubble.Size = New Drawing.Size(200, 100)
            bubble.Controls.Add(body)
            bubble.Show()
        End Sub
    End Class
End Namespace
