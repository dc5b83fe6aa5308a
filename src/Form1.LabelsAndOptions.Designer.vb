Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents posteam1y As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents posteam1x As System.Windows.Forms.NumericUpDown
    Friend WithEvents timercolor As System.Windows.Forms.Panel
    Friend WithEvents goalcolor As System.Windows.Forms.Panel
    Friend WithEvents goal2panel As System.Windows.Forms.Label
    Friend WithEvents goal1panel As System.Windows.Forms.Label
    Friend WithEvents team2panel As System.Windows.Forms.Label
    Friend WithEvents team1panel As System.Windows.Forms.Label
    Friend WithEvents timerpanel As System.Windows.Forms.Label
    Friend WithEvents showtimegraphic As System.Windows.Forms.CheckBox
    Friend WithEvents showteam1 As System.Windows.Forms.CheckBox
    Friend WithEvents showtv As System.Windows.Forms.CheckBox
    Friend WithEvents showsbtexture As System.Windows.Forms.CheckBox
    Friend WithEvents showtimer As System.Windows.Forms.CheckBox
    Friend WithEvents showgoal2 As System.Windows.Forms.CheckBox
    Friend WithEvents showgoal1 As System.Windows.Forms.CheckBox
    Friend WithEvents showteam2 As System.Windows.Forms.CheckBox
    Friend WithEvents timersize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents goalsize As System.Windows.Forms.NumericUpDown
    Friend WithEvents teamsize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents addtoallyvalues As System.Windows.Forms.Button
    Friend WithEvents addtoallxvalues As System.Windows.Forms.Button
    Friend WithEvents valueforallvalues As System.Windows.Forms.NumericUpDown
    Friend WithEvents presentationsize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents imgelement18 As System.Windows.Forms.PictureBox
End Class
