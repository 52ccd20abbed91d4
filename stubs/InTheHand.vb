' Stand-in for InTheHand's PocketOutlook (the phone's contact store) and registration classes.
' Contacts are read from Contacts.txt beside the program, one "FileAs|mobile number" a line.
' The Contacts application, which raises PimCommand's Select when its user picks the command on
' a contact, is not here: PimCommand.PickContact raises Select as it would.
' The licence check refuses every key.
Namespace InTheHand.PocketOutlook
    Public Enum ItemType
        Contact = 2
    End Enum

    Public Class Contact
        Implements IDisposable
        Public Property Oid() As Integer
        Public Property FileAs() As String
        Public Property MobileTelephoneNumber() As String

        Public Overrides Function ToString() As String
            Return FileAs
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OutlookItemCollection
        Inherits List(Of Contact)
        Implements IDisposable

        ''' <summary>Keeps the items whose property differs from the value, in the form [Property] &lt;&gt; "value".</summary>
        Public Function Restrict(ByVal filter As String) As OutlookItemCollection
            Dim m = Text.RegularExpressions.Regex.Match(filter, "^\[(\w+)\]\s*<>\s*""(.*)""$")
            If Not m.Success Then Throw New ArgumentException("Unsupported filter: " & filter)
            Dim result As New OutlookItemCollection
            Dim [property] = GetType(Contact).GetProperty(m.Groups(1).Value)
            For Each item As Contact In Me
                If CStr([property].GetValue(item, Nothing)) <> m.Groups(2).Value Then result.Add(item)
            Next
            Return result
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ContactFolder
        Public ReadOnly Items As New OutlookItemCollection
    End Class

    Public Class OutlookApplication
        Implements IDisposable
        Public ReadOnly Contacts As New ContactFolder

        Public Sub New()
            Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(OutlookApplication).Assembly.Location), "Contacts.txt")
            If Not IO.File.Exists(file) Then Return
            For Each line As String In IO.File.ReadAllLines(file)
                If line.Trim() = "" Then Continue For
                Dim fields() As String = line.Split("|"c)
                Dim item As New Contact
                item.Oid = Contacts.Items.Count + 1
                item.FileAs = fields(0).Trim()
                item.MobileTelephoneNumber = If(fields.Length > 1, fields(1).Trim(), "")
                Contacts.Items.Add(item)
            Next
            Contacts.Items.Sort(Function(a, b) String.Compare(a.FileAs, b.FileAs, StringComparison.CurrentCultureIgnoreCase))
        End Sub

        Public Function GetItemFromOid(ByVal oid As Integer, ByVal type As ItemType) As Contact
            Return Contacts.Items.Find(Function(c) c.Oid = oid)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PimEventArgs
        Inherits EventArgs
        Public ReadOnly Oid As Integer
        Public ReadOnly Type As ItemType

        Public Sub New(ByVal oid As Integer, ByVal type As ItemType)
            Me.Oid = oid
            Me.Type = type
        End Sub
    End Class

    Public Delegate Sub PimEventHandler(ByVal sender As Object, ByVal e As PimEventArgs)

    ''' <summary>A command added to the Contacts application's menu.</summary>
    Public Class PimCommand
        Public Event [Select] As PimEventHandler

        Public Sub New(ByVal name As String)
        End Sub

        ''' <summary>What the Contacts application does when its user picks this command on a contact.</summary>
        Public Sub PickContact(ByVal oid As Integer)
            RaiseEvent [Select](Me, New PimEventArgs(oid, ItemType.Contact))
        End Sub
    End Class
End Namespace

Namespace InTheHand
    Public Class Registration
        ''' <summary>The licence server's answer: no key is valid here.</summary>
        Public Shared Function Check(ByVal product As Byte(), ByVal key As String) As Boolean
            Return False
        End Function
    End Class
End Namespace

Namespace InTheHand.Windows.Forms
    ''' <summary>Asks for a registration key and gives it back; the key is checked and refused.</summary>
    Public Class RegistrationForm
        Inherits Form
        Private ReadOnly product As Byte()
        Private ReadOnly prompt As New Label
        Private ReadOnly keyBox As New TextBox
        Private ReadOnly ok As New Button

        Public Sub New(ByVal product As Byte())
            Me.product = product
            prompt.SetBounds(8, 8, 220, 32)
            keyBox.SetBounds(8, 44, 220, 24)
            ok.SetBounds(8, 76, 80, 26)
            ok.Text = "OK"
            ok.DialogResult = DialogResult.OK
            AcceptButton = ok
            Text = "Registration"
            ClientSize = New Drawing.Size(236, 110)
            Controls.AddRange(New Control() {prompt, keyBox, ok})
        End Sub

        Public Property KeyPrompt() As String
            Get
                Return prompt.Text
            End Get
            Set(ByVal value As String)
                prompt.Text = value
            End Set
        End Property

        Public Function Key() As String
            Return keyBox.Text
        End Function

        Public ReadOnly Property IsRegistered() As Boolean
            Get
                Return Registration.Check(product, Key())
            End Get
        End Property
    End Class
End Namespace
