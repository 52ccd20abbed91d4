Imports System.Threading
Imports OpenNETCF.Win32


Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

#Region "Varsss"

#End Region

End Class
