Partial Class fContacts
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents butAb As System.Windows.Forms.PictureBox
    Friend WithEvents butCde As System.Windows.Forms.PictureBox
    Friend WithEvents butFgh As System.Windows.Forms.PictureBox
    Friend WithEvents butIjk As System.Windows.Forms.PictureBox
    Friend WithEvents Background As System.Windows.Forms.PictureBox
    Friend WithEvents butLmn As System.Windows.Forms.PictureBox
    Friend WithEvents butOpq As System.Windows.Forms.PictureBox
    Friend WithEvents butRst As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents butUvw As System.Windows.Forms.PictureBox
    Friend WithEvents butXyz As System.Windows.Forms.PictureBox
    Friend WithEvents butAddCnt As System.Windows.Forms.PictureBox
    Friend WithEvents butRmvCnt As System.Windows.Forms.PictureBox
    Friend WithEvents butUp As System.Windows.Forms.PictureBox
    Friend WithEvents butDn As System.Windows.Forms.PictureBox
    Friend WithEvents invAddCnt As System.Windows.Forms.PictureBox
    Friend WithEvents invRmvCnt As System.Windows.Forms.PictureBox
    Friend WithEvents invUp As System.Windows.Forms.PictureBox
    Friend WithEvents invDn As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fContacts))
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.butAb = New System.Windows.Forms.PictureBox
        Me.butCde = New System.Windows.Forms.PictureBox
        Me.butFgh = New System.Windows.Forms.PictureBox
        Me.butIjk = New System.Windows.Forms.PictureBox
        Me.butLmn = New System.Windows.Forms.PictureBox
        Me.butOpq = New System.Windows.Forms.PictureBox
        Me.butRst = New System.Windows.Forms.PictureBox
        Me.butUvw = New System.Windows.Forms.PictureBox
        Me.butXyz = New System.Windows.Forms.PictureBox
        Me.butAddCnt = New System.Windows.Forms.PictureBox
        Me.butRmvCnt = New System.Windows.Forms.PictureBox
        Me.butUp = New System.Windows.Forms.PictureBox
        Me.butDn = New System.Windows.Forms.PictureBox
        Me.invAddCnt = New System.Windows.Forms.PictureBox
        Me.invRmvCnt = New System.Windows.Forms.PictureBox
        Me.invUp = New System.Windows.Forms.PictureBox
        Me.invDn = New System.Windows.Forms.PictureBox
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.Background = New System.Windows.Forms.PictureBox
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(0, 20)
        Me.ListBox1.Size = New System.Drawing.Size(240, 210)
        '
        'butAb
        '
        Me.butAb.Image = CType(resources.GetObject("butAb.Image"), System.Drawing.Image)
        Me.butAb.Size = New System.Drawing.Size(29, 20)
        '
        'butCde
        '
        Me.butCde.Image = CType(resources.GetObject("butCde.Image"), System.Drawing.Image)
        Me.butCde.Location = New System.Drawing.Point(29, 0)
        Me.butCde.Size = New System.Drawing.Size(26, 20)
        '
        'butFgh
        '
        Me.butFgh.Image = CType(resources.GetObject("butFgh.Image"), System.Drawing.Image)
        Me.butFgh.Location = New System.Drawing.Point(55, 0)
        Me.butFgh.Size = New System.Drawing.Size(26, 20)
        '
        'butIjk
        '
        Me.butIjk.Image = CType(resources.GetObject("butIjk.Image"), System.Drawing.Image)
        Me.butIjk.Location = New System.Drawing.Point(81, 0)
        Me.butIjk.Size = New System.Drawing.Size(26, 20)
        '
        'butLmn
        '
        Me.butLmn.Image = CType(resources.GetObject("butLmn.Image"), System.Drawing.Image)
        Me.butLmn.Location = New System.Drawing.Point(107, 0)
        Me.butLmn.Size = New System.Drawing.Size(26, 20)
        '
        'butOpq
        '
        Me.butOpq.Image = CType(resources.GetObject("butOpq.Image"), System.Drawing.Image)
        Me.butOpq.Location = New System.Drawing.Point(133, 0)
        Me.butOpq.Size = New System.Drawing.Size(26, 20)
        '
        'butRst
        '
        Me.butRst.Image = CType(resources.GetObject("butRst.Image"), System.Drawing.Image)
        Me.butRst.Location = New System.Drawing.Point(159, 0)
        Me.butRst.Size = New System.Drawing.Size(26, 20)
        '
        'butUvw
        '
        Me.butUvw.Image = CType(resources.GetObject("butUvw.Image"), System.Drawing.Image)
        Me.butUvw.Location = New System.Drawing.Point(185, 0)
        Me.butUvw.Size = New System.Drawing.Size(26, 20)
        '
        'butXyz
        '
        Me.butXyz.Image = CType(resources.GetObject("butXyz.Image"), System.Drawing.Image)
        Me.butXyz.Location = New System.Drawing.Point(211, 0)
        Me.butXyz.Size = New System.Drawing.Size(29, 20)
        '
        'butAddCnt
        '
        Me.butAddCnt.Location = New System.Drawing.Point(8, 223)
        Me.butAddCnt.Size = New System.Drawing.Size(36, 36)
        '
        'butRmvCnt
        '
        Me.butRmvCnt.Location = New System.Drawing.Point(55, 223)
        Me.butRmvCnt.Size = New System.Drawing.Size(36, 36)
        '
        'butUp
        '
        Me.butUp.Location = New System.Drawing.Point(143, 223)
        Me.butUp.Size = New System.Drawing.Size(36, 36)
        '
        'butDn
        '
        Me.butDn.Location = New System.Drawing.Point(190, 223)
        Me.butDn.Size = New System.Drawing.Size(36, 36)
        '
        'invAddCnt
        '
        Me.invAddCnt.Location = New System.Drawing.Point(9, 224)
        Me.invAddCnt.Size = New System.Drawing.Size(36, 36)
        Me.invAddCnt.Visible = False
        '
        'invRmvCnt
        '
        Me.invRmvCnt.Location = New System.Drawing.Point(56, 224)
        Me.invRmvCnt.Size = New System.Drawing.Size(36, 36)
        Me.invRmvCnt.Visible = False
        '
        'invUp
        '
        Me.invUp.Location = New System.Drawing.Point(144, 224)
        Me.invUp.Size = New System.Drawing.Size(36, 36)
        Me.invUp.Visible = False
        '
        'invDn
        '
        Me.invDn.Location = New System.Drawing.Point(191, 224)
        Me.invDn.Size = New System.Drawing.Size(36, 36)
        '
        'Background
        '
        Me.Background.Size = New System.Drawing.Size(240, 270)
        Me.Background.Visible = False
        '
        'fContacts
        '
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(240, 298)
        ' The phone shows the toolbar below the form, on a 240 x 320 screen; the desktop docks it on top.
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Controls.Add(Me.butAddCnt)
        Me.Controls.Add(Me.butDn)
        Me.Controls.Add(Me.butUp)
        Me.Controls.Add(Me.butRmvCnt)
        Me.Controls.Add(Me.butXyz)
        Me.Controls.Add(Me.butUvw)
        Me.Controls.Add(Me.butRst)
        Me.Controls.Add(Me.butOpq)
        Me.Controls.Add(Me.butLmn)
        Me.Controls.Add(Me.butIjk)
        Me.Controls.Add(Me.butFgh)
        Me.Controls.Add(Me.butCde)
        Me.Controls.Add(Me.butAb)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.invAddCnt)
        Me.Controls.Add(Me.invRmvCnt)
        Me.Controls.Add(Me.invUp)
        Me.Controls.Add(Me.invDn)
        Me.Controls.Add(Me.Background)
        Me.Controls.Add(Me.ToolBar2)
        Me.MinimizeBox = False
        Me.Text = "Contacts"

    End Sub

#End Region

End Class
