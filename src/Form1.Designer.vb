Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents fifascreen As System.Windows.Forms.PictureBox
    Friend WithEvents imgelement2 As PictureBox
    Friend WithEvents imgelement25 As PictureBox
    Friend WithEvents fifascreenpanel As Panel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents positionsgr3y As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents positionsgr3x As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents positionsgr2y As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents positionsgr2x As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents positionsgr1y As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents positionsgr1x As NumericUpDown
    Friend WithEvents teamcolor As Panel
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents exportpngbutton1 As Button
    Friend WithEvents importpngbutton1 As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents exportpngbutton3 As Button
    Friend WithEvents importpngbutton3 As Button
    Friend WithEvents exportpngbutton2 As Button
    Friend WithEvents importpngbutton2 As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents statuslabel As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents ProgressbarTextLabel As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents creditsbutton As Button
    Friend WithEvents myfhleditingbutton As Button
    Friend WithEvents helpbutton As Button

    'Wird vom Windows Form-Designer benötigt.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.fifascreen = New System.Windows.Forms.PictureBox()
        Me.imgelement2 = New System.Windows.Forms.PictureBox()
        Me.imgelement25 = New System.Windows.Forms.PictureBox()
        Me.fifascreenpanel = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.positionsgr3y = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.positionsgr3x = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.positionsgr2y = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.positionsgr2x = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.positionsgr1y = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.positionsgr1x = New System.Windows.Forms.NumericUpDown()
        Me.teamcolor = New System.Windows.Forms.Panel()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.exportpngbutton1 = New System.Windows.Forms.Button()
        Me.importpngbutton1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.exportpngbutton3 = New System.Windows.Forms.Button()
        Me.importpngbutton3 = New System.Windows.Forms.Button()
        Me.exportpngbutton2 = New System.Windows.Forms.Button()
        Me.importpngbutton2 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.statuslabel = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ProgressbarTextLabel = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.creditsbutton = New System.Windows.Forms.Button()
        Me.myfhleditingbutton = New System.Windows.Forms.Button()
        Me.helpbutton = New System.Windows.Forms.Button()
        Me.savebutton = New System.Windows.Forms.Button()
        Me.openbutton = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.resolutionheight = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.resolutionwidth = New System.Windows.Forms.NumericUpDown()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.newbutton = New System.Windows.Forms.Button()
        Me.exportddsbutton3 = New System.Windows.Forms.Button()
        Me.importddsbutton3 = New System.Windows.Forms.Button()
        Me.exportddsbutton2 = New System.Windows.Forms.Button()
        Me.importddsbutton2 = New System.Windows.Forms.Button()
        Me.exportddsbutton1 = New System.Windows.Forms.Button()
        Me.importddsbutton1 = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.timery = New System.Windows.Forms.NumericUpDown()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.timerx = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.goal2y = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.goal2x = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.posteam2x = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.posteam2y = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.goal1y = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.goal1x = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.posteam1y = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.posteam1x = New System.Windows.Forms.NumericUpDown()
        Me.timercolor = New System.Windows.Forms.Panel()
        Me.goalcolor = New System.Windows.Forms.Panel()
        Me.goal2panel = New System.Windows.Forms.Label()
        Me.goal1panel = New System.Windows.Forms.Label()
        Me.team2panel = New System.Windows.Forms.Label()
        Me.team1panel = New System.Windows.Forms.Label()
        Me.timerpanel = New System.Windows.Forms.Label()
        Me.showtimegraphic = New System.Windows.Forms.CheckBox()
        Me.showteam1 = New System.Windows.Forms.CheckBox()
        Me.showtv = New System.Windows.Forms.CheckBox()
        Me.showsbtexture = New System.Windows.Forms.CheckBox()
        Me.showtimer = New System.Windows.Forms.CheckBox()
        Me.showgoal2 = New System.Windows.Forms.CheckBox()
        Me.showgoal1 = New System.Windows.Forms.CheckBox()
        Me.showteam2 = New System.Windows.Forms.CheckBox()
        Me.timersize = New System.Windows.Forms.NumericUpDown()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.goalsize = New System.Windows.Forms.NumericUpDown()
        Me.teamsize = New System.Windows.Forms.NumericUpDown()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.addtoallyvalues = New System.Windows.Forms.Button()
        Me.addtoallxvalues = New System.Windows.Forms.Button()
        Me.valueforallvalues = New System.Windows.Forms.NumericUpDown()
        Me.presentationsize = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.imgelement18 = New System.Windows.Forms.PictureBox()
        Me.fifascreenpanel.Location = New System.Drawing.Point(12, 12)
        Me.fifascreenpanel.Size = New System.Drawing.Size(640, 360)
        Me.fifascreenpanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.team1panel, Me.team2panel, Me.goal1panel, Me.goal2panel, Me.timerpanel,
            Me.imgelement18, Me.imgelement2, Me.imgelement25, Me.fifascreen})
        Me.team1panel.AutoSize = True
        Me.team1panel.Text = "HOME"
        Me.team2panel.AutoSize = True
        Me.team2panel.Text = "AWAY"
        Me.goal1panel.AutoSize = True
        Me.goal1panel.Text = "0"
        Me.goal2panel.AutoSize = True
        Me.goal2panel.Text = "0"
        Me.timerpanel.AutoSize = True
        Me.timerpanel.Text = "45:00"
        Me.imgelement18.Size = New System.Drawing.Size(200, 50)
        Me.imgelement18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgelement2.Size = New System.Drawing.Size(200, 50)
        Me.imgelement2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgelement25.Size = New System.Drawing.Size(200, 50)
        Me.imgelement25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.fifascreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fifascreen.Image = Global.VelteZo.My.Resources.fifascreenshot
        Me.fifascreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.GroupBox2.Location = New System.Drawing.Point(12, 380)
        Me.GroupBox2.Size = New System.Drawing.Size(640, 200)
        Me.GroupBox2.Text = "positions"
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label5, Me.Label4, Me.positionsgr1x, Me.Label3, Me.positionsgr1y,
            Me.Label6, Me.Label8, Me.positionsgr2x, Me.Label7, Me.positionsgr2y,
            Me.Label9, Me.Label11, Me.positionsgr3x, Me.Label10, Me.positionsgr3y,
            Me.Label26, Me.Label28, Me.timerx, Me.Label27, Me.timery,
            Me.Label20, Me.Label22, Me.posteam1x, Me.Label21, Me.posteam1y,
            Me.Label15, Me.Label14, Me.posteam2x, Me.Label16, Me.posteam2y,
            Me.Label17, Me.Label19, Me.goal1x, Me.Label18, Me.goal1y,
            Me.Label23, Me.Label25, Me.goal2x, Me.Label24, Me.goal2y})
        Me.Label5.Location = New System.Drawing.Point(12, 24)
        Me.Label5.Size = New System.Drawing.Size(140, 16)
        Me.Label5.Text = "time graphic"
        Me.Label4.Location = New System.Drawing.Point(12, 48)
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.Text = "x"
        Me.positionsgr1x.Minimum = -2000
        Me.positionsgr1x.Maximum = 2000
        Me.positionsgr1x.Location = New System.Drawing.Point(30, 46)
        Me.positionsgr1x.Size = New System.Drawing.Size(80, 20)
        Me.Label3.Location = New System.Drawing.Point(12, 74)
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.Text = "y"
        Me.positionsgr1y.Minimum = -2000
        Me.positionsgr1y.Maximum = 2000
        Me.positionsgr1y.Location = New System.Drawing.Point(30, 72)
        Me.positionsgr1y.Size = New System.Drawing.Size(80, 20)
        Me.Label6.Location = New System.Drawing.Point(168, 24)
        Me.Label6.Size = New System.Drawing.Size(140, 16)
        Me.Label6.Text = "tv logo"
        Me.Label8.Location = New System.Drawing.Point(168, 48)
        Me.Label8.Size = New System.Drawing.Size(16, 16)
        Me.Label8.Text = "x"
        Me.positionsgr2x.Minimum = -2000
        Me.positionsgr2x.Maximum = 2000
        Me.positionsgr2x.Location = New System.Drawing.Point(186, 46)
        Me.positionsgr2x.Size = New System.Drawing.Size(80, 20)
        Me.Label7.Location = New System.Drawing.Point(168, 74)
        Me.Label7.Size = New System.Drawing.Size(16, 16)
        Me.Label7.Text = "y"
        Me.positionsgr2y.Minimum = -2000
        Me.positionsgr2y.Maximum = 2000
        Me.positionsgr2y.Location = New System.Drawing.Point(186, 72)
        Me.positionsgr2y.Size = New System.Drawing.Size(80, 20)
        Me.Label9.Location = New System.Drawing.Point(324, 24)
        Me.Label9.Size = New System.Drawing.Size(140, 16)
        Me.Label9.Text = "scoreboard"
        Me.Label11.Location = New System.Drawing.Point(324, 48)
        Me.Label11.Size = New System.Drawing.Size(16, 16)
        Me.Label11.Text = "x"
        Me.positionsgr3x.Minimum = -2000
        Me.positionsgr3x.Maximum = 2000
        Me.positionsgr3x.Location = New System.Drawing.Point(342, 46)
        Me.positionsgr3x.Size = New System.Drawing.Size(80, 20)
        Me.Label10.Location = New System.Drawing.Point(324, 74)
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.Text = "y"
        Me.positionsgr3y.Minimum = -2000
        Me.positionsgr3y.Maximum = 2000
        Me.positionsgr3y.Location = New System.Drawing.Point(342, 72)
        Me.positionsgr3y.Size = New System.Drawing.Size(80, 20)
        Me.Label26.Location = New System.Drawing.Point(480, 24)
        Me.Label26.Size = New System.Drawing.Size(140, 16)
        Me.Label26.Text = "timer"
        Me.Label28.Location = New System.Drawing.Point(480, 48)
        Me.Label28.Size = New System.Drawing.Size(16, 16)
        Me.Label28.Text = "x"
        Me.timerx.Minimum = -2000
        Me.timerx.Maximum = 2000
        Me.timerx.Location = New System.Drawing.Point(498, 46)
        Me.timerx.Size = New System.Drawing.Size(80, 20)
        Me.Label27.Location = New System.Drawing.Point(480, 74)
        Me.Label27.Size = New System.Drawing.Size(16, 16)
        Me.Label27.Text = "y"
        Me.timery.Minimum = -2000
        Me.timery.Maximum = 2000
        Me.timery.Location = New System.Drawing.Point(498, 72)
        Me.timery.Size = New System.Drawing.Size(80, 20)
        Me.Label20.Location = New System.Drawing.Point(12, 112)
        Me.Label20.Size = New System.Drawing.Size(140, 16)
        Me.Label20.Text = "team 1"
        Me.Label22.Location = New System.Drawing.Point(12, 136)
        Me.Label22.Size = New System.Drawing.Size(16, 16)
        Me.Label22.Text = "x"
        Me.posteam1x.Minimum = -2000
        Me.posteam1x.Maximum = 2000
        Me.posteam1x.Location = New System.Drawing.Point(30, 134)
        Me.posteam1x.Size = New System.Drawing.Size(80, 20)
        Me.Label21.Location = New System.Drawing.Point(12, 162)
        Me.Label21.Size = New System.Drawing.Size(16, 16)
        Me.Label21.Text = "y"
        Me.posteam1y.Minimum = -2000
        Me.posteam1y.Maximum = 2000
        Me.posteam1y.Location = New System.Drawing.Point(30, 160)
        Me.posteam1y.Size = New System.Drawing.Size(80, 20)
        Me.Label15.Location = New System.Drawing.Point(168, 112)
        Me.Label15.Size = New System.Drawing.Size(140, 16)
        Me.Label15.Text = "team 2"
        Me.Label14.Location = New System.Drawing.Point(168, 136)
        Me.Label14.Size = New System.Drawing.Size(16, 16)
        Me.Label14.Text = "x"
        Me.posteam2x.Minimum = -2000
        Me.posteam2x.Maximum = 2000
        Me.posteam2x.Location = New System.Drawing.Point(186, 134)
        Me.posteam2x.Size = New System.Drawing.Size(80, 20)
        Me.Label16.Location = New System.Drawing.Point(168, 162)
        Me.Label16.Size = New System.Drawing.Size(16, 16)
        Me.Label16.Text = "y"
        Me.posteam2y.Minimum = -2000
        Me.posteam2y.Maximum = 2000
        Me.posteam2y.Location = New System.Drawing.Point(186, 160)
        Me.posteam2y.Size = New System.Drawing.Size(80, 20)
        Me.Label17.Location = New System.Drawing.Point(324, 112)
        Me.Label17.Size = New System.Drawing.Size(140, 16)
        Me.Label17.Text = "goals 1"
        Me.Label19.Location = New System.Drawing.Point(324, 136)
        Me.Label19.Size = New System.Drawing.Size(16, 16)
        Me.Label19.Text = "x"
        Me.goal1x.Minimum = -2000
        Me.goal1x.Maximum = 2000
        Me.goal1x.Location = New System.Drawing.Point(342, 134)
        Me.goal1x.Size = New System.Drawing.Size(80, 20)
        Me.Label18.Location = New System.Drawing.Point(324, 162)
        Me.Label18.Size = New System.Drawing.Size(16, 16)
        Me.Label18.Text = "y"
        Me.goal1y.Minimum = -2000
        Me.goal1y.Maximum = 2000
        Me.goal1y.Location = New System.Drawing.Point(342, 160)
        Me.goal1y.Size = New System.Drawing.Size(80, 20)
        Me.Label23.Location = New System.Drawing.Point(480, 112)
        Me.Label23.Size = New System.Drawing.Size(140, 16)
        Me.Label23.Text = "goals 2"
        Me.Label25.Location = New System.Drawing.Point(480, 136)
        Me.Label25.Size = New System.Drawing.Size(16, 16)
        Me.Label25.Text = "x"
        Me.goal2x.Minimum = -2000
        Me.goal2x.Maximum = 2000
        Me.goal2x.Location = New System.Drawing.Point(498, 134)
        Me.goal2x.Size = New System.Drawing.Size(80, 20)
        Me.Label24.Location = New System.Drawing.Point(480, 162)
        Me.Label24.Size = New System.Drawing.Size(16, 16)
        Me.Label24.Text = "y"
        Me.goal2y.Minimum = -2000
        Me.goal2y.Maximum = 2000
        Me.goal2y.Location = New System.Drawing.Point(498, 160)
        Me.goal2y.Size = New System.Drawing.Size(80, 20)
        Me.newbutton.Location = New System.Drawing.Point(664, 12)
        Me.newbutton.Size = New System.Drawing.Size(100, 25)
        Me.newbutton.Text = "new"
        Me.openbutton.Location = New System.Drawing.Point(770, 12)
        Me.openbutton.Size = New System.Drawing.Size(100, 25)
        Me.openbutton.Text = "open"
        Me.savebutton.Location = New System.Drawing.Point(876, 12)
        Me.savebutton.Size = New System.Drawing.Size(100, 25)
        Me.savebutton.Text = "save"
        Me.Label13.Location = New System.Drawing.Point(664, 46)
        Me.Label13.Size = New System.Drawing.Size(200, 16)
        Me.Label13.Text = "screen resolution"
        Me.Label1.Location = New System.Drawing.Point(664, 68)
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.Text = "width"
        Me.resolutionwidth.Maximum = 7680
        Me.resolutionwidth.Location = New System.Drawing.Point(706, 66)
        Me.resolutionwidth.Size = New System.Drawing.Size(70, 20)
        Me.resolutionwidth.Value = 1280
        Me.Label2.Location = New System.Drawing.Point(794, 68)
        Me.Label2.Size = New System.Drawing.Size(44, 16)
        Me.Label2.Text = "height"
        Me.resolutionheight.Maximum = 4320
        Me.resolutionheight.Location = New System.Drawing.Point(840, 66)
        Me.resolutionheight.Size = New System.Drawing.Size(70, 20)
        Me.resolutionheight.Value = 720
        Me.Label32.Location = New System.Drawing.Point(664, 96)
        Me.Label32.Size = New System.Drawing.Size(140, 16)
        Me.Label32.Text = "presentation size (%)"
        Me.presentationsize.Minimum = 1
        Me.presentationsize.Maximum = 200
        Me.presentationsize.Location = New System.Drawing.Point(840, 94)
        Me.presentationsize.Size = New System.Drawing.Size(70, 20)
        Me.presentationsize.Value = 50
        Me.Panel2.Location = New System.Drawing.Point(664, 124)
        Me.Panel2.Size = New System.Drawing.Size(320, 84)
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label29, Me.teamsize, Me.teamcolor, Me.Label30, Me.goalsize,
            Me.goalcolor, Me.Label31, Me.timersize, Me.timercolor})
        Me.Label29.Location = New System.Drawing.Point(0, 4)
        Me.Label29.Size = New System.Drawing.Size(80, 16)
        Me.Label29.Text = "team size"
        Me.teamsize.Location = New System.Drawing.Point(84, 2)
        Me.teamsize.Size = New System.Drawing.Size(70, 20)
        Me.teamsize.Value = 24
        Me.teamcolor.Location = New System.Drawing.Point(164, 2)
        Me.teamcolor.Size = New System.Drawing.Size(40, 20)
        Me.teamcolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label30.Location = New System.Drawing.Point(0, 32)
        Me.Label30.Size = New System.Drawing.Size(80, 16)
        Me.Label30.Text = "goal size"
        Me.goalsize.Location = New System.Drawing.Point(84, 30)
        Me.goalsize.Size = New System.Drawing.Size(70, 20)
        Me.goalsize.Value = 24
        Me.goalcolor.Location = New System.Drawing.Point(164, 30)
        Me.goalcolor.Size = New System.Drawing.Size(40, 20)
        Me.goalcolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Location = New System.Drawing.Point(0, 60)
        Me.Label31.Size = New System.Drawing.Size(80, 16)
        Me.Label31.Text = "timer size"
        Me.timersize.Location = New System.Drawing.Point(84, 58)
        Me.timersize.Size = New System.Drawing.Size(70, 20)
        Me.timersize.Value = 24
        Me.timercolor.Location = New System.Drawing.Point(164, 58)
        Me.timercolor.Size = New System.Drawing.Size(40, 20)
        Me.timercolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Location = New System.Drawing.Point(664, 212)
        Me.Panel3.Size = New System.Drawing.Size(320, 30)
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.valueforallvalues, Me.addtoallxvalues, Me.addtoallyvalues})
        Me.valueforallvalues.Minimum = -2000
        Me.valueforallvalues.Maximum = 2000
        Me.valueforallvalues.Location = New System.Drawing.Point(0, 3)
        Me.valueforallvalues.Size = New System.Drawing.Size(70, 20)
        Me.addtoallxvalues.Location = New System.Drawing.Point(80, 0)
        Me.addtoallxvalues.Size = New System.Drawing.Size(110, 25)
        Me.addtoallxvalues.Text = "add to all x"
        Me.addtoallyvalues.Location = New System.Drawing.Point(196, 0)
        Me.addtoallyvalues.Size = New System.Drawing.Size(110, 25)
        Me.addtoallyvalues.Text = "add to all y"
        Me.showtimegraphic.Location = New System.Drawing.Point(664, 248)
        Me.showtimegraphic.Size = New System.Drawing.Size(156, 20)
        Me.showtimegraphic.Text = "show time graphic"
        Me.showtv.Location = New System.Drawing.Point(824, 248)
        Me.showtv.Size = New System.Drawing.Size(156, 20)
        Me.showtv.Text = "show tv logo"
        Me.showsbtexture.Location = New System.Drawing.Point(664, 270)
        Me.showsbtexture.Size = New System.Drawing.Size(156, 20)
        Me.showsbtexture.Text = "show scoreboard"
        Me.showtimer.Location = New System.Drawing.Point(824, 270)
        Me.showtimer.Size = New System.Drawing.Size(156, 20)
        Me.showtimer.Text = "show timer"
        Me.showteam1.Location = New System.Drawing.Point(664, 292)
        Me.showteam1.Size = New System.Drawing.Size(156, 20)
        Me.showteam1.Text = "show team 1"
        Me.showteam2.Location = New System.Drawing.Point(824, 292)
        Me.showteam2.Size = New System.Drawing.Size(156, 20)
        Me.showteam2.Text = "show team 2"
        Me.showgoal1.Location = New System.Drawing.Point(664, 314)
        Me.showgoal1.Size = New System.Drawing.Size(156, 20)
        Me.showgoal1.Text = "show goals 1"
        Me.showgoal2.Location = New System.Drawing.Point(824, 314)
        Me.showgoal2.Size = New System.Drawing.Size(156, 20)
        Me.showgoal2.Text = "show goals 2"
        Me.GroupBox3.Location = New System.Drawing.Point(664, 340)
        Me.GroupBox3.Size = New System.Drawing.Size(320, 110)
        Me.GroupBox3.Text = "textures"
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.importddsbutton1, Me.exportddsbutton1, Me.importpngbutton1, Me.exportpngbutton1, Me.importddsbutton2,
            Me.exportddsbutton2, Me.importpngbutton2, Me.exportpngbutton2, Me.importddsbutton3, Me.exportddsbutton3,
            Me.importpngbutton3, Me.exportpngbutton3})
        Me.importddsbutton1.Location = New System.Drawing.Point(6, 18)
        Me.importddsbutton1.Size = New System.Drawing.Size(74, 25)
        Me.importddsbutton1.Text = "import 1"
        Me.exportddsbutton1.Location = New System.Drawing.Point(82, 18)
        Me.exportddsbutton1.Size = New System.Drawing.Size(74, 25)
        Me.exportddsbutton1.Text = "export 1"
        Me.importpngbutton1.Location = New System.Drawing.Point(158, 18)
        Me.importpngbutton1.Size = New System.Drawing.Size(76, 25)
        Me.importpngbutton1.Text = "to dds 1"
        Me.exportpngbutton1.Location = New System.Drawing.Point(236, 18)
        Me.exportpngbutton1.Size = New System.Drawing.Size(76, 25)
        Me.exportpngbutton1.Text = "to png 1"
        Me.importddsbutton2.Location = New System.Drawing.Point(6, 48)
        Me.importddsbutton2.Size = New System.Drawing.Size(74, 25)
        Me.importddsbutton2.Text = "import 2"
        Me.exportddsbutton2.Location = New System.Drawing.Point(82, 48)
        Me.exportddsbutton2.Size = New System.Drawing.Size(74, 25)
        Me.exportddsbutton2.Text = "export 2"
        Me.importpngbutton2.Location = New System.Drawing.Point(158, 48)
        Me.importpngbutton2.Size = New System.Drawing.Size(76, 25)
        Me.importpngbutton2.Text = "to dds 2"
        Me.exportpngbutton2.Location = New System.Drawing.Point(236, 48)
        Me.exportpngbutton2.Size = New System.Drawing.Size(76, 25)
        Me.exportpngbutton2.Text = "to png 2"
        Me.importddsbutton3.Location = New System.Drawing.Point(6, 78)
        Me.importddsbutton3.Size = New System.Drawing.Size(74, 25)
        Me.importddsbutton3.Text = "import 3"
        Me.exportddsbutton3.Location = New System.Drawing.Point(82, 78)
        Me.exportddsbutton3.Size = New System.Drawing.Size(74, 25)
        Me.exportddsbutton3.Text = "export 3"
        Me.importpngbutton3.Location = New System.Drawing.Point(158, 78)
        Me.importpngbutton3.Size = New System.Drawing.Size(76, 25)
        Me.importpngbutton3.Text = "to dds 3"
        Me.exportpngbutton3.Location = New System.Drawing.Point(236, 78)
        Me.exportpngbutton3.Size = New System.Drawing.Size(76, 25)
        Me.exportpngbutton3.Text = "to png 3"
        Me.GroupBox4.Location = New System.Drawing.Point(664, 460)
        Me.GroupBox4.Size = New System.Drawing.Size(320, 56)
        Me.GroupBox4.Text = "help"
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.helpbutton, Me.creditsbutton, Me.myfhleditingbutton})
        Me.helpbutton.Location = New System.Drawing.Point(6, 20)
        Me.helpbutton.Size = New System.Drawing.Size(90, 25)
        Me.helpbutton.Text = "help"
        Me.creditsbutton.Location = New System.Drawing.Point(100, 20)
        Me.creditsbutton.Size = New System.Drawing.Size(90, 25)
        Me.creditsbutton.Text = "credits"
        Me.myfhleditingbutton.Location = New System.Drawing.Point(194, 20)
        Me.myfhleditingbutton.Size = New System.Drawing.Size(120, 25)
        Me.myfhleditingbutton.Text = "MELVIFEN editing"
        Me.Panel1.Location = New System.Drawing.Point(12, 590)
        Me.Panel1.Size = New System.Drawing.Size(972, 22)
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label12, Me.statuslabel, Me.ProgressbarTextLabel})
        Me.Label12.Location = New System.Drawing.Point(0, 3)
        Me.Label12.Size = New System.Drawing.Size(50, 16)
        Me.Label12.Text = "status:"
        Me.statuslabel.Location = New System.Drawing.Point(52, 3)
        Me.statuslabel.Size = New System.Drawing.Size(400, 16)
        Me.statuslabel.Text = "melvifen is waiting for you"
        Me.ProgressbarTextLabel.Location = New System.Drawing.Point(460, 3)
        Me.ProgressbarTextLabel.Size = New System.Drawing.Size(500, 16)
        Me.Timer1.Enabled = True
        Me.ClientSize = New System.Drawing.Size(996, 620)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.fifascreenpanel, Me.GroupBox2, Me.newbutton, Me.openbutton, Me.savebutton,
            Me.Label13, Me.Label1, Me.resolutionwidth, Me.Label2, Me.resolutionheight,
            Me.Label32, Me.presentationsize, Me.Panel2, Me.Panel3, Me.showtimegraphic,
            Me.showtv, Me.showsbtexture, Me.showtimer, Me.showteam1, Me.showteam2,
            Me.showgoal1, Me.showgoal2, Me.GroupBox3, Me.GroupBox4, Me.Panel1})
        Me.Text = "MELVIFEN-Scoreboard-Tool"
    End Sub

End Class
