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

End Class
