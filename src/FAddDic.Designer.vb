<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAddDic
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButAdd As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents insWord As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FAddDic))
        Me.insWord = New System.Windows.Forms.TextBox
        Me.ButAdd = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel
        '
        'insWord
        '
        Me.insWord.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
        Me.insWord.Location = New System.Drawing.Point(8, 24)
        Me.insWord.MaxLength = 20
        Me.insWord.Size = New System.Drawing.Size(144, 26)
        Me.insWord.Text = ""
        '
        'ButAdd
        '
        Me.ButAdd.Location = New System.Drawing.Point(16, 64)
        Me.ButAdd.Size = New System.Drawing.Size(56, 24)
        Me.ButAdd.Text = "Add"
        '
        'ButCancel
        '
        Me.ButCancel.Location = New System.Drawing.Point(88, 64)
        Me.ButCancel.Size = New System.Drawing.Size(56, 24)
        Me.ButCancel.Text = "Cancel"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Size = New System.Drawing.Size(160, 16)
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label1.Location = New System.Drawing.Point(1, 1)
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.Text = "Add to Dictionary"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(5, 112)
        Me.Label2.Size = New System.Drawing.Size(150, 14)
        Me.Label2.Text = "Max Length:  20"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(5, 96)
        Me.Label3.Size = New System.Drawing.Size(150, 16)
        Me.Label3.Text = "Characters: A-Z"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(160, 136)
        '
        'FAddDic
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ClientSize = New System.Drawing.Size(160, 136)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButAdd)
        Me.Controls.Add(Me.insWord)
        Me.Controls.Add(Me.PictureBox1)
        Me.Location = New System.Drawing.Point(40, 50)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = "Add to Dictionary"

    End Sub
End Class
