Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Microsoft.WindowsCE.Forms
Imports System.Threading
Imports Microsoft.Win32
Imports System.Xml.XPath
Imports System.Security.Cryptography
Partial Public Class MainMenu
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region


End Class
