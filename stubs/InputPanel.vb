' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the phone's soft keyboard. There is none
' here: Enabled is only kept.
Namespace Microsoft.WindowsCE.Forms
    Public Class InputPanel
        Public Property Enabled() As Boolean
    End Class
End Namespace
