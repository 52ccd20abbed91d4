Partial Class MainMenu
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainMenu))
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.LabelTo = New System.Windows.Forms.PictureBox
        Me.ButLeft = New System.Windows.Forms.PictureBox
        Me.ButContacts = New System.Windows.Forms.PictureBox
        Me.ButRight = New System.Windows.Forms.PictureBox
        Me.ButSend = New System.Windows.Forms.PictureBox
        Me.ButOne = New System.Windows.Forms.PictureBox
        Me.ButTwo = New System.Windows.Forms.PictureBox
        Me.ButThree = New System.Windows.Forms.PictureBox
        Me.ButEnt = New System.Windows.Forms.PictureBox
        Me.ButFour = New System.Windows.Forms.PictureBox
        Me.ButFive = New System.Windows.Forms.PictureBox
        Me.ButSix = New System.Windows.Forms.PictureBox
        Me.ButCaps = New System.Windows.Forms.PictureBox
        Me.ButSeven = New System.Windows.Forms.PictureBox
        Me.ButEight = New System.Windows.Forms.PictureBox
        Me.ButNine = New System.Windows.Forms.PictureBox
        Me.ButWords = New System.Windows.Forms.PictureBox
        Me.ButZero = New System.Windows.Forms.PictureBox
        Me.ButT9 = New System.Windows.Forms.PictureBox
        Me.ButTab = New System.Windows.Forms.PictureBox
        Me.ButDelete = New System.Windows.Forms.PictureBox
        Me.invButOne = New System.Windows.Forms.PictureBox
        Me.invButLeft = New System.Windows.Forms.PictureBox
        Me.invButContacts = New System.Windows.Forms.PictureBox
        Me.invButRight = New System.Windows.Forms.PictureBox
        Me.invButSend = New System.Windows.Forms.PictureBox
        Me.invButTwo = New System.Windows.Forms.PictureBox
        Me.invButThree = New System.Windows.Forms.PictureBox
        Me.invButEnt = New System.Windows.Forms.PictureBox
        Me.invButFour = New System.Windows.Forms.PictureBox
        Me.invButFive = New System.Windows.Forms.PictureBox
        Me.invButSix = New System.Windows.Forms.PictureBox
        Me.invButCaps = New System.Windows.Forms.PictureBox
        Me.invButSeven = New System.Windows.Forms.PictureBox
        Me.invButEight = New System.Windows.Forms.PictureBox
        Me.invButNine = New System.Windows.Forms.PictureBox
        Me.invButTab = New System.Windows.Forms.PictureBox
        Me.invButWords = New System.Windows.Forms.PictureBox
        Me.invButZero = New System.Windows.Forms.PictureBox
        Me.invButT9 = New System.Windows.Forms.PictureBox
        Me.invButDelete = New System.Windows.Forms.PictureBox
        Me.TelNumber = New System.Windows.Forms.TextBox
        Me.Message = New System.Windows.Forms.TextBox
        Me.Timer2 = New System.Windows.Forms.Timer
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.MenuSkin = New System.Windows.Forms.ToolBarButton
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItemRound = New System.Windows.Forms.MenuItem
        Me.MenuItemSquare = New System.Windows.Forms.MenuItem
        Me.MenuSmiley = New System.Windows.Forms.ToolBarButton
        Me.MenuAddDic = New System.Windows.Forms.ToolBarButton
        Me.MenuBeep = New System.Windows.Forms.ToolBarButton
        Me.MenuClear = New System.Windows.Forms.ToolBarButton
        Me.MenuHelp = New System.Windows.Forms.ToolBarButton
        Me.MenuAbout = New System.Windows.Forms.ToolBarButton
        Me.MenuExit = New System.Windows.Forms.ToolBarButton
        Me.MenuRegister = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.BackGround = New System.Windows.Forms.PictureBox
        Me.SmileyCntx = New System.Windows.Forms.Panel
        Me.ButSm8 = New System.Windows.Forms.PictureBox
        Me.ButSm6 = New System.Windows.Forms.PictureBox
        Me.ButSm7 = New System.Windows.Forms.PictureBox
        Me.ButSm9 = New System.Windows.Forms.PictureBox
        Me.ButSm2 = New System.Windows.Forms.PictureBox
        Me.ButSm1 = New System.Windows.Forms.PictureBox
        Me.invSm1 = New System.Windows.Forms.PictureBox
        Me.invSm2 = New System.Windows.Forms.PictureBox
        Me.ButSm3 = New System.Windows.Forms.PictureBox
        Me.invSm3 = New System.Windows.Forms.PictureBox
        Me.ButSm4 = New System.Windows.Forms.PictureBox
        Me.invSm4 = New System.Windows.Forms.PictureBox
        Me.ButSm5 = New System.Windows.Forms.PictureBox
        Me.invSm5 = New System.Windows.Forms.PictureBox
        Me.invSm6 = New System.Windows.Forms.PictureBox
        Me.invSm7 = New System.Windows.Forms.PictureBox
        Me.invSm8 = New System.Windows.Forms.PictureBox
        Me.invSm9 = New System.Windows.Forms.PictureBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel
        Me.LeftButTmr = New System.Windows.Forms.Timer
        Me.RightButTmr = New System.Windows.Forms.Timer
        Me.DelButTmr = New System.Windows.Forms.Timer
        '
        'LabelTo
        '
        Me.LabelTo.Location = New System.Drawing.Point(15, 4)
        Me.LabelTo.Size = New System.Drawing.Size(22, 15)
        '
        'ButLeft
        '
        Me.ButLeft.Location = New System.Drawing.Point(153, 87)
        Me.ButLeft.Size = New System.Drawing.Size(34, 41)
        '
        'ButContacts
        '
        Me.ButContacts.Location = New System.Drawing.Point(149, 227)
        Me.ButContacts.Size = New System.Drawing.Size(42, 37)
        '
        'ButRight
        '
        Me.ButRight.Location = New System.Drawing.Point(197, 87)
        Me.ButRight.Size = New System.Drawing.Size(34, 41)
        '
        'ButSend
        '
        Me.ButSend.Location = New System.Drawing.Point(193, 227)
        Me.ButSend.Size = New System.Drawing.Size(42, 37)
        '
        'ButOne
        '
        Me.ButOne.Location = New System.Drawing.Point(4, 86)
        Me.ButOne.Size = New System.Drawing.Size(43, 43)
        '
        'ButTwo
        '
        Me.ButTwo.Location = New System.Drawing.Point(52, 86)
        Me.ButTwo.Size = New System.Drawing.Size(43, 43)
        '
        'ButThree
        '
        Me.ButThree.Location = New System.Drawing.Point(100, 86)
        Me.ButThree.Size = New System.Drawing.Size(43, 43)
        '
        'ButEnt
        '
        Me.ButEnt.Location = New System.Drawing.Point(149, 181)
        Me.ButEnt.Size = New System.Drawing.Size(42, 37)
        '
        'ButFour
        '
        Me.ButFour.Location = New System.Drawing.Point(4, 132)
        Me.ButFour.Size = New System.Drawing.Size(43, 43)
        '
        'ButFive
        '
        Me.ButFive.Location = New System.Drawing.Point(52, 132)
        Me.ButFive.Size = New System.Drawing.Size(43, 43)
        '
        'ButSix
        '
        Me.ButSix.Location = New System.Drawing.Point(100, 132)
        Me.ButSix.Size = New System.Drawing.Size(43, 43)
        '
        'ButCaps
        '
        Me.ButCaps.Location = New System.Drawing.Point(193, 181)
        Me.ButCaps.Size = New System.Drawing.Size(42, 37)
        '
        'ButSeven
        '
        Me.ButSeven.Location = New System.Drawing.Point(4, 178)
        Me.ButSeven.Size = New System.Drawing.Size(43, 43)
        '
        'ButEight
        '
        Me.ButEight.Location = New System.Drawing.Point(52, 178)
        Me.ButEight.Size = New System.Drawing.Size(43, 43)
        '
        'ButNine
        '
        Me.ButNine.Location = New System.Drawing.Point(100, 178)
        Me.ButNine.Size = New System.Drawing.Size(43, 43)
        '
        'ButWords
        '
        Me.ButWords.Location = New System.Drawing.Point(4, 224)
        Me.ButWords.Size = New System.Drawing.Size(43, 43)
        '
        'ButZero
        '
        Me.ButZero.Location = New System.Drawing.Point(52, 224)
        Me.ButZero.Size = New System.Drawing.Size(43, 43)
        '
        'ButT9
        '
        Me.ButT9.Location = New System.Drawing.Point(100, 224)
        Me.ButT9.Size = New System.Drawing.Size(43, 43)
        '
        'ButTab
        '
        Me.ButTab.Location = New System.Drawing.Point(193, 135)
        Me.ButTab.Size = New System.Drawing.Size(42, 37)
        '
        'ButDelete
        '
        Me.ButDelete.Location = New System.Drawing.Point(149, 135)
        Me.ButDelete.Size = New System.Drawing.Size(42, 37)
        '
        'invButOne
        '
        Me.invButOne.Location = New System.Drawing.Point(4, 86)
        Me.invButOne.Size = New System.Drawing.Size(43, 43)
        Me.invButOne.Visible = False
        '
        'invButLeft
        '
        Me.invButLeft.Location = New System.Drawing.Point(153, 87)
        Me.invButLeft.Size = New System.Drawing.Size(34, 41)
        Me.invButLeft.Visible = False
        '
        'invButContacts
        '
        Me.invButContacts.Location = New System.Drawing.Point(149, 227)
        Me.invButContacts.Size = New System.Drawing.Size(42, 37)
        Me.invButContacts.Visible = False
        '
        'invButRight
        '
        Me.invButRight.Location = New System.Drawing.Point(197, 87)
        Me.invButRight.Size = New System.Drawing.Size(34, 41)
        Me.invButRight.Visible = False
        '
        'invButSend
        '
        Me.invButSend.Location = New System.Drawing.Point(193, 227)
        Me.invButSend.Size = New System.Drawing.Size(42, 37)
        Me.invButSend.Visible = False
        '
        'invButTwo
        '
        Me.invButTwo.Location = New System.Drawing.Point(52, 86)
        Me.invButTwo.Size = New System.Drawing.Size(43, 43)
        Me.invButTwo.Visible = False
        '
        'invButThree
        '
        Me.invButThree.Location = New System.Drawing.Point(100, 86)
        Me.invButThree.Size = New System.Drawing.Size(43, 43)
        Me.invButThree.Visible = False
        '
        'invButEnt
        '
        Me.invButEnt.Location = New System.Drawing.Point(149, 181)
        Me.invButEnt.Size = New System.Drawing.Size(42, 37)
        Me.invButEnt.Visible = False
        '
        'invButFour
        '
        Me.invButFour.Location = New System.Drawing.Point(4, 132)
        Me.invButFour.Size = New System.Drawing.Size(43, 43)
        Me.invButFour.Visible = False
        '
        'invButFive
        '
        Me.invButFive.Location = New System.Drawing.Point(52, 132)
        Me.invButFive.Size = New System.Drawing.Size(43, 43)
        Me.invButFive.Visible = False
        '
        'invButSix
        '
        Me.invButSix.Location = New System.Drawing.Point(100, 132)
        Me.invButSix.Size = New System.Drawing.Size(43, 43)
        Me.invButSix.Visible = False
        '
        'invButCaps
        '
        Me.invButCaps.Location = New System.Drawing.Point(193, 181)
        Me.invButCaps.Size = New System.Drawing.Size(42, 37)
        Me.invButCaps.Visible = False
        '
        'invButSeven
        '
        Me.invButSeven.Location = New System.Drawing.Point(4, 178)
        Me.invButSeven.Size = New System.Drawing.Size(43, 43)
        Me.invButSeven.Visible = False
        '
        'invButEight
        '
        Me.invButEight.Location = New System.Drawing.Point(52, 178)
        Me.invButEight.Size = New System.Drawing.Size(43, 43)
        Me.invButEight.Visible = False
        '
        'invButNine
        '
        Me.invButNine.Location = New System.Drawing.Point(100, 178)
        Me.invButNine.Size = New System.Drawing.Size(43, 43)
        Me.invButNine.Visible = False
        '
        'invButTab
        '
        Me.invButTab.Location = New System.Drawing.Point(193, 135)
        Me.invButTab.Size = New System.Drawing.Size(42, 37)
        Me.invButTab.Visible = False
        '
        'invButWords
        '
        Me.invButWords.Location = New System.Drawing.Point(4, 224)
        Me.invButWords.Size = New System.Drawing.Size(43, 43)
        Me.invButWords.Visible = False
        '
        'invButZero
        '
        Me.invButZero.Location = New System.Drawing.Point(52, 224)
        Me.invButZero.Size = New System.Drawing.Size(43, 43)
        Me.invButZero.Visible = False
        '
        'invButT9
        '
        Me.invButT9.Location = New System.Drawing.Point(100, 224)
        Me.invButT9.Size = New System.Drawing.Size(43, 43)
        Me.invButT9.Visible = False
        '
        'invButDelete
        '
        Me.invButDelete.Location = New System.Drawing.Point(149, 135)
        Me.invButDelete.Size = New System.Drawing.Size(42, 37)
        Me.invButDelete.Visible = False
        '
        'TelNumber
        '
        Me.TelNumber.AcceptsReturn = True
        Me.TelNumber.Location = New System.Drawing.Point(44, 2)
        Me.TelNumber.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TelNumber.Size = New System.Drawing.Size(188, 20)
        Me.TelNumber.Text = ""
        Me.TelNumber.WordWrap = False
        '
        'Message
        '
        Me.Message.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Message.Location = New System.Drawing.Point(9, 27)
        Me.Message.MaxLength = 800
        Me.Message.Multiline = True
        Me.Message.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Message.Size = New System.Drawing.Size(223, 49)
        Me.Message.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(192, 52)
        ' Mono draws no line of text that does not fit whole, and 14.25 pt needs 24 px.
        Me.Label1.Size = New System.Drawing.Size(19, 24)
        Me.Label1.Visible = False
        '
        'ToolBar1
        '
        Me.ToolBar1.BackColor = System.Drawing.Color.White
        Me.ToolBar1.Buttons.Add(Me.MenuSkin)
        Me.ToolBar1.Buttons.Add(Me.MenuSmiley)
        Me.ToolBar1.Buttons.Add(Me.MenuAddDic)
        Me.ToolBar1.Buttons.Add(Me.MenuBeep)
        Me.ToolBar1.Buttons.Add(Me.MenuClear)
        Me.ToolBar1.Buttons.Add(Me.MenuHelp)
        Me.ToolBar1.Buttons.Add(Me.MenuAbout)
        Me.ToolBar1.Buttons.Add(Me.MenuExit)
        Me.ToolBar1.Buttons.Add(Me.MenuRegister)
        Me.ToolBar1.ImageList = Me.ImageList1
        ' The phone shows the toolbar below the form, on a 240 x 320 screen; the desktop docks it on top.
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        '
        'MenuSkin
        '
        Me.MenuSkin.DropDownMenu = Me.ContextMenu1
        Me.MenuSkin.ImageIndex = 9
        Me.MenuSkin.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.Add(Me.MenuItemRound)
        Me.ContextMenu1.MenuItems.Add(Me.MenuItemSquare)
        '
        'MenuItemRound
        '
        Me.MenuItemRound.Text = "Round"
        '
        'MenuItemSquare
        '
        Me.MenuItemSquare.Text = "Square"
        '
        'MenuSmiley
        '
        Me.MenuSmiley.ImageIndex = 3
        '
        'MenuAddDic
        '
        Me.MenuAddDic.ImageIndex = 6
        '
        'MenuBeep
        '
        Me.MenuBeep.ImageIndex = 4
        '
        'MenuClear
        '
        Me.MenuClear.ImageIndex = 2
        '
        'MenuHelp
        '
        Me.MenuHelp.ImageIndex = 0
        '
        'MenuAbout
        '
        Me.MenuAbout.ImageIndex = 7
        '
        'MenuExit
        '
        Me.MenuExit.ImageIndex = 1
        '
        'MenuRegister
        '
        Me.MenuRegister.ImageIndex = 10
        '
        'ImageList1
        '
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource2"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource3"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource4"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource5"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource6"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource7"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource8"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource9"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource10"), System.Drawing.Image))
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'BackGround
        '
        Me.BackGround.Size = New System.Drawing.Size(240, 270)
        Me.BackGround.Visible = False
        '
        'SmileyCntx
        '
        Me.SmileyCntx.BackColor = System.Drawing.SystemColors.Control
        Me.SmileyCntx.Controls.Add(Me.ButSm8)
        Me.SmileyCntx.Controls.Add(Me.ButSm6)
        Me.SmileyCntx.Controls.Add(Me.ButSm7)
        Me.SmileyCntx.Controls.Add(Me.ButSm9)
        Me.SmileyCntx.Controls.Add(Me.ButSm2)
        Me.SmileyCntx.Controls.Add(Me.ButSm1)
        Me.SmileyCntx.Controls.Add(Me.invSm1)
        Me.SmileyCntx.Controls.Add(Me.invSm2)
        Me.SmileyCntx.Controls.Add(Me.ButSm3)
        Me.SmileyCntx.Controls.Add(Me.invSm3)
        Me.SmileyCntx.Controls.Add(Me.ButSm4)
        Me.SmileyCntx.Controls.Add(Me.invSm4)
        Me.SmileyCntx.Controls.Add(Me.ButSm5)
        Me.SmileyCntx.Controls.Add(Me.invSm5)
        Me.SmileyCntx.Controls.Add(Me.invSm6)
        Me.SmileyCntx.Controls.Add(Me.invSm7)
        Me.SmileyCntx.Controls.Add(Me.invSm8)
        Me.SmileyCntx.Controls.Add(Me.invSm9)
        Me.SmileyCntx.Location = New System.Drawing.Point(0, 150)
        Me.SmileyCntx.Size = New System.Drawing.Size(120, 120)
        Me.SmileyCntx.Visible = False
        '
        'ButSm8
        '
        Me.ButSm8.Image = CType(resources.GetObject("ButSm8.Image"), System.Drawing.Image)
        Me.ButSm8.Location = New System.Drawing.Point(40, 80)
        Me.ButSm8.Size = New System.Drawing.Size(40, 40)
        '
        'ButSm6
        '
        Me.ButSm6.Image = CType(resources.GetObject("ButSm6.Image"), System.Drawing.Image)
        Me.ButSm6.Location = New System.Drawing.Point(80, 40)
        Me.ButSm6.Size = New System.Drawing.Size(40, 40)
        '
        'ButSm7
        '
        Me.ButSm7.Image = CType(resources.GetObject("ButSm7.Image"), System.Drawing.Image)
        Me.ButSm7.Location = New System.Drawing.Point(0, 80)
        Me.ButSm7.Size = New System.Drawing.Size(40, 40)
        '
        'ButSm9
        '
        Me.ButSm9.Image = CType(resources.GetObject("ButSm9.Image"), System.Drawing.Image)
        Me.ButSm9.Location = New System.Drawing.Point(80, 80)
        Me.ButSm9.Size = New System.Drawing.Size(40, 40)
        '
        'ButSm2
        '
        Me.ButSm2.Image = CType(resources.GetObject("ButSm2.Image"), System.Drawing.Image)
        Me.ButSm2.Location = New System.Drawing.Point(40, 0)
        Me.ButSm2.Size = New System.Drawing.Size(40, 40)
        '
        'ButSm1
        '
        Me.ButSm1.Image = CType(resources.GetObject("ButSm1.Image"), System.Drawing.Image)
        Me.ButSm1.Size = New System.Drawing.Size(40, 40)
        '
        'invSm1
        '
        Me.invSm1.Image = CType(resources.GetObject("invSm1.Image"), System.Drawing.Image)
        Me.invSm1.Size = New System.Drawing.Size(40, 40)
        Me.invSm1.Visible = False
        '
        'invSm2
        '
        Me.invSm2.Image = CType(resources.GetObject("invSm2.Image"), System.Drawing.Image)
        Me.invSm2.Location = New System.Drawing.Point(40, 0)
        Me.invSm2.Size = New System.Drawing.Size(40, 40)
        Me.invSm2.Visible = False
        '
        'ButSm3
        '
        Me.ButSm3.Image = CType(resources.GetObject("ButSm3.Image"), System.Drawing.Image)
        Me.ButSm3.Location = New System.Drawing.Point(80, 0)
        Me.ButSm3.Size = New System.Drawing.Size(40, 40)
        '
        'invSm3
        '
        Me.invSm3.Image = CType(resources.GetObject("invSm3.Image"), System.Drawing.Image)
        Me.invSm3.Location = New System.Drawing.Point(80, 0)
        Me.invSm3.Size = New System.Drawing.Size(40, 40)
        Me.invSm3.Visible = False
        '
        'ButSm4
        '
        Me.ButSm4.Image = CType(resources.GetObject("ButSm4.Image"), System.Drawing.Image)
        Me.ButSm4.Location = New System.Drawing.Point(0, 40)
        Me.ButSm4.Size = New System.Drawing.Size(40, 40)
        '
        'invSm4
        '
        Me.invSm4.Image = CType(resources.GetObject("invSm4.Image"), System.Drawing.Image)
        Me.invSm4.Location = New System.Drawing.Point(0, 40)
        Me.invSm4.Size = New System.Drawing.Size(40, 40)
        Me.invSm4.Visible = False
        '
        'ButSm5
        '
        Me.ButSm5.Image = CType(resources.GetObject("ButSm5.Image"), System.Drawing.Image)
        Me.ButSm5.Location = New System.Drawing.Point(40, 40)
        Me.ButSm5.Size = New System.Drawing.Size(40, 40)
        '
        'invSm5
        '
        Me.invSm5.Image = CType(resources.GetObject("invSm5.Image"), System.Drawing.Image)
        Me.invSm5.Location = New System.Drawing.Point(40, 40)
        Me.invSm5.Size = New System.Drawing.Size(40, 40)
        Me.invSm5.Visible = False
        '
        'invSm6
        '
        Me.invSm6.Image = CType(resources.GetObject("invSm6.Image"), System.Drawing.Image)
        Me.invSm6.Location = New System.Drawing.Point(80, 40)
        Me.invSm6.Size = New System.Drawing.Size(40, 40)
        Me.invSm6.Visible = False
        '
        'invSm7
        '
        Me.invSm7.Image = CType(resources.GetObject("invSm7.Image"), System.Drawing.Image)
        Me.invSm7.Location = New System.Drawing.Point(0, 80)
        Me.invSm7.Size = New System.Drawing.Size(40, 40)
        Me.invSm7.Visible = False
        '
        'invSm8
        '
        Me.invSm8.Image = CType(resources.GetObject("invSm8.Image"), System.Drawing.Image)
        Me.invSm8.Location = New System.Drawing.Point(40, 80)
        Me.invSm8.Size = New System.Drawing.Size(40, 40)
        Me.invSm8.Visible = False
        '
        'invSm9
        '
        Me.invSm9.Image = CType(resources.GetObject("invSm9.Image"), System.Drawing.Image)
        Me.invSm9.Location = New System.Drawing.Point(80, 80)
        Me.invSm9.Size = New System.Drawing.Size(40, 40)
        Me.invSm9.Visible = False
        '
        'LeftButTmr
        '
        Me.LeftButTmr.Interval = 200
        '
        'RightButTmr
        '
        Me.RightButTmr.Interval = 200
        '
        'DelButTmr
        '
        Me.DelButTmr.Interval = 200
        '
        'MainMenu
        '
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(240, 298)
        Me.Controls.Add(Me.SmileyCntx)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Message)
        Me.Controls.Add(Me.TelNumber)
        Me.Controls.Add(Me.ButDelete)
        Me.Controls.Add(Me.ButTab)
        Me.Controls.Add(Me.ButT9)
        Me.Controls.Add(Me.ButZero)
        Me.Controls.Add(Me.ButWords)
        Me.Controls.Add(Me.ButNine)
        Me.Controls.Add(Me.ButEight)
        Me.Controls.Add(Me.ButSeven)
        Me.Controls.Add(Me.ButCaps)
        Me.Controls.Add(Me.ButSix)
        Me.Controls.Add(Me.ButFive)
        Me.Controls.Add(Me.ButFour)
        Me.Controls.Add(Me.ButEnt)
        Me.Controls.Add(Me.ButThree)
        Me.Controls.Add(Me.ButTwo)
        Me.Controls.Add(Me.ButOne)
        Me.Controls.Add(Me.ButSend)
        Me.Controls.Add(Me.ButRight)
        Me.Controls.Add(Me.ButContacts)
        Me.Controls.Add(Me.ButLeft)
        Me.Controls.Add(Me.invButOne)
        Me.Controls.Add(Me.invButLeft)
        Me.Controls.Add(Me.invButContacts)
        Me.Controls.Add(Me.invButRight)
        Me.Controls.Add(Me.invButSend)
        Me.Controls.Add(Me.invButTwo)
        Me.Controls.Add(Me.invButThree)
        Me.Controls.Add(Me.invButEnt)
        Me.Controls.Add(Me.invButFour)
        Me.Controls.Add(Me.invButFive)
        Me.Controls.Add(Me.invButSix)
        Me.Controls.Add(Me.invButCaps)
        Me.Controls.Add(Me.invButSeven)
        Me.Controls.Add(Me.invButEight)
        Me.Controls.Add(Me.invButNine)
        Me.Controls.Add(Me.invButWords)
        Me.Controls.Add(Me.invButTab)
        Me.Controls.Add(Me.invButZero)
        Me.Controls.Add(Me.invButT9)
        Me.Controls.Add(Me.invButDelete)
        Me.Controls.Add(Me.LabelTo)
        Me.Controls.Add(Me.BackGround)
        Me.Controls.Add(Me.ToolBar1)
        Me.Menu = Me.MainMenu1
        Me.Text = "1HandSms"
    End Sub

End Class
