Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning to a WithEvents field unhooks its Handles methods from the old control and hooks
    ''' them to the new one, so replacing a control keeps its event handlers.
    ''' </summary>
    Friend WithEvents _fifaScreen As System.Windows.Forms.PictureBox
    Friend WithEvents _imgElement2 As System.Windows.Forms.PictureBox
    Friend WithEvents _imgElement25 As System.Windows.Forms.PictureBox
    Friend WithEvents _fifaScreenPanel As System.Windows.Forms.Panel
    Friend WithEvents _groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents _label9 As System.Windows.Forms.Label
    Friend WithEvents _label10 As System.Windows.Forms.Label
    Friend WithEvents _positionGr3Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label11 As System.Windows.Forms.Label
    Friend WithEvents _positionGr3X As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label6 As System.Windows.Forms.Label
    Friend WithEvents _label7 As System.Windows.Forms.Label
    Friend WithEvents _positionGr2Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label8 As System.Windows.Forms.Label
    Friend WithEvents _positionGr2X As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label5 As System.Windows.Forms.Label
    Friend WithEvents _label3 As System.Windows.Forms.Label
    Friend WithEvents _positionGr1Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label4 As System.Windows.Forms.Label
    Friend WithEvents _positionGr1X As System.Windows.Forms.NumericUpDown
    Friend WithEvents _teamColor As System.Windows.Forms.Panel
    Friend WithEvents _colorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents _groupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents _exportPngButton1 As System.Windows.Forms.Button
    Friend WithEvents _importPngButton1 As System.Windows.Forms.Button
    Friend WithEvents _openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents _exportPngButton3 As System.Windows.Forms.Button
    Friend WithEvents _importPngButton3 As System.Windows.Forms.Button
    Friend WithEvents _exportPngButton2 As System.Windows.Forms.Button
    Friend WithEvents _importPngButton2 As System.Windows.Forms.Button
    Friend WithEvents _panel1 As System.Windows.Forms.Panel
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
    Friend WithEvents _label12 As System.Windows.Forms.Label
    Friend WithEvents _progressBarTextLabel As System.Windows.Forms.Label
    Friend WithEvents _groupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents _creditsButton As System.Windows.Forms.Button
    Friend WithEvents _velbeTroEditingButton As System.Windows.Forms.Button
    Friend WithEvents _helpButton As System.Windows.Forms.Button
    Friend WithEvents _saveButton As System.Windows.Forms.Button
    Friend WithEvents _openButton As System.Windows.Forms.Button
    Friend WithEvents _label13 As System.Windows.Forms.Label
    Friend WithEvents _label2 As System.Windows.Forms.Label
    Friend WithEvents _resolutionHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label1 As System.Windows.Forms.Label
    Friend WithEvents _resolutionWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents _timer1 As System.Windows.Forms.Timer
    Friend WithEvents _saveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _newButton As System.Windows.Forms.Button
    Friend WithEvents _exportDdsButton3 As System.Windows.Forms.Button
    Friend WithEvents _importDdsButton3 As System.Windows.Forms.Button
    Friend WithEvents _exportDdsButton2 As System.Windows.Forms.Button
    Friend WithEvents _importDdsButton2 As System.Windows.Forms.Button
    Friend WithEvents _exportDdsButton1 As System.Windows.Forms.Button
    Friend WithEvents _importDdsButton1 As System.Windows.Forms.Button
    Friend WithEvents _label26 As System.Windows.Forms.Label
    Friend WithEvents _label27 As System.Windows.Forms.Label
    Friend WithEvents _timerY As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label28 As System.Windows.Forms.Label
    Friend WithEvents _timerX As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label23 As System.Windows.Forms.Label
    Friend WithEvents _label24 As System.Windows.Forms.Label
    Friend WithEvents _goal2Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label25 As System.Windows.Forms.Label
    Friend WithEvents _goal2X As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label14 As System.Windows.Forms.Label
    Friend WithEvents _posTeam2X As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label15 As System.Windows.Forms.Label
    Friend WithEvents _label16 As System.Windows.Forms.Label
    Friend WithEvents _posTeam2Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label17 As System.Windows.Forms.Label
    Friend WithEvents _label18 As System.Windows.Forms.Label
    Friend WithEvents _goal1Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label19 As System.Windows.Forms.Label
    Friend WithEvents _goal1X As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label20 As System.Windows.Forms.Label
    Friend WithEvents _label21 As System.Windows.Forms.Label
    Friend WithEvents _posTeam1Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label22 As System.Windows.Forms.Label
    Friend WithEvents _posTeam1X As System.Windows.Forms.NumericUpDown
    Friend WithEvents _timerColor As System.Windows.Forms.Panel
    Friend WithEvents _goalColor As System.Windows.Forms.Panel
    Friend WithEvents _goal2Panel As System.Windows.Forms.Label
    Friend WithEvents _goal1Panel As System.Windows.Forms.Label
    Friend WithEvents _team2Panel As System.Windows.Forms.Label
    Friend WithEvents _team1Panel As System.Windows.Forms.Label
    Friend WithEvents _timerPanel As System.Windows.Forms.Label
    Friend WithEvents _showTimeGraphic As System.Windows.Forms.CheckBox
    Friend WithEvents _showTeam1 As System.Windows.Forms.CheckBox
    Friend WithEvents _showTv As System.Windows.Forms.CheckBox
    Friend WithEvents _showSbTexture As System.Windows.Forms.CheckBox
    Friend WithEvents _showTimer As System.Windows.Forms.CheckBox
    Friend WithEvents _showGoal2 As System.Windows.Forms.CheckBox
    Friend WithEvents _showGoal1 As System.Windows.Forms.CheckBox
    Friend WithEvents _showTeam2 As System.Windows.Forms.CheckBox
    Friend WithEvents _timerSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label31 As System.Windows.Forms.Label
    Friend WithEvents _label30 As System.Windows.Forms.Label
    Friend WithEvents _label29 As System.Windows.Forms.Label
    Friend WithEvents _panel2 As System.Windows.Forms.Panel
    Friend WithEvents _goalSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents _teamSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents _panel3 As System.Windows.Forms.Panel
    Friend WithEvents _addToAllYValues As System.Windows.Forms.Button
    Friend WithEvents _addToAllXValues As System.Windows.Forms.Button
    Friend WithEvents _valueForAllValues As System.Windows.Forms.NumericUpDown
    Friend WithEvents _presentationSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents _label32 As System.Windows.Forms.Label
    Friend WithEvents _imgElement18 As System.Windows.Forms.PictureBox

    'Version
    Public Const programmversion As String = "2.0.0.0"

    'Debug Settings
#If DEBUG Then
    ''' <summary>
    ''' These constants exist only in DEBUG builds, so code that reads them outside an #If DEBUG
    ''' block stops a release build from compiling.
    ''' </summary>
    Public Const debugversion As String = "2.0.0.0"
    Public Const debugname As String = "MELVIFEN-Scoreboard-Tool"
    Public Const debugcopyright As String = "Copyright © Example Author - http://editing.example"
    Public Const debugbeschreibung As String = "MELVIFEN-Scoreboard-Tool"
    Public Const debugfirma As String = "VelbeTro"
    Public Const debugprodukt As String = "MELVIFEN-Scoreboard-Tool"
#End If
    ''' <summary>
    ''' Field initializers such as the registry path, desktop path and scale factor have already run
    ''' when this body starts. The controls stay Nothing until InitializeComponent returns, so any
    ''' setup that touches them must come after that call.
    ''' </summary>
    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    ''' <summary>
    ''' The debugger steps over this method instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form dispose even when disposing the component container
        ' throws.
        Try
            ' The component container is released only on an explicit Dispose call, not when
            ' disposing is False.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Programm Variables
    Public registtrypfad As String = My.Resources.strings.pfad_register
    Dim _importFolderPath As String = ""
    Dim _exportFolderPath As String = ""
    Dim _pngFilePath As String = ""
    Dim _ddsFilePath As String = ""
    Dim _presentationPath As String = ""
    Dim _savePath As String = ""
    Dim _loadPath As String = ""
    Dim _isAutoRefreshEnabled As Boolean = False
    ''' <summary>
    ''' Holds (0, 0) until it is assigned.
    ''' </summary>
    Dim _lastMousePosition As Point
    Dim _textureName As String = ""
    ''' <summary>
    ''' The desktop location is read once, at construction, so a change to that folder while the
    ''' program runs is not picked up.
    ''' </summary>
    Dim _desktopPath As String = My.Computer.FileSystem.SpecialDirectories.Desktop
    Dim _scalePercent As Integer = 50
    ''' <summary>
    ''' Evaluated once, when the form is created, so later changes to _scalePercent leave this at
    ''' its first value. VB's / always divides as floating point, so 50 gives 0.5 and not 0.
    ''' </summary>
    Dim _scaleFactor As Single = _scalePercent / 100
    Dim _marker3XOffset As Integer = 10
    Dim _marker3YOffset As Integer = 35
    Dim _marker1XOffset As Integer = 205
    Dim _marker1YOffset As Integer = 0
    Dim _goalOffset As Integer = 320
    Dim _goalSpacing As Integer = 30
    Dim _goalDefaultX As Integer = -14
    Dim _goalDefaultY As Integer = 33
    ''' <summary>
    ''' Goal 2 keeps its own copy of these defaults, so changing _goalDefaultX or _goalDefaultY does
    ''' not move goal 2.
    ''' </summary>
    Dim _goal2DefaultX As Integer = -14
    Dim _goal2DefaultY As Integer = 33
    Dim _goal1XOffset As Integer = 0
    Dim _goal1YOffset As Integer = 33
    Dim _goal2XOffset As Integer = 0
    Dim _goal2YOffset As Integer = 33
    Dim _posDefaultX As Integer = 0
    Dim _posDefaultY As Integer = 77

End Class
