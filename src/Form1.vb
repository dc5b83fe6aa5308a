' Partial form class that holds the form's version constants, its constructor and disposal, and
' its working state: folder and file paths, a display scale, and X/Y offset pairs for the markers,
' teams, goals and timer. The constructor builds the designer controls first and only then
' disables them through SetControlsEnabled.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    'Version
    Public Const programmversion As String = "2.0.0.0"

    'Debug Settings
#If DEBUG Then
    ''' <summary>
    ''' These constants exist only when DEBUG is defined, so any code using them must sit inside a
    ''' matching #If DEBUG block.
    ''' </summary>
    Public Const debugversion As String = "2.0.0.0"
    Public Const debugname As String = "MELVIFEN-Scoreboard-Tool"
    Public Const debugcopyright As String = "Copyright © Example Author - http://editing.example"
    Public Const debugbeschreibung As String = "MELVIFEN-Scoreboard-Tool"
    Public Const debugfirma As String = "VelbeTro"
    Public Const debugprodukt As String = "MELVIFEN-Scoreboard-Tool"
#End If
    ''' <summary>
    ''' InitializeComponent has to run first, so the controls exist before SetControlsEnabled(False)
    ''' acts on them.
    ''' </summary>
    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        SetControlsEnabled(False)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs even if disposing the
        ' components throws.
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Programm Variables
    Public registrypfad As String = My.Resources.strings.pfad_register
    Dim _importFolderPath As String = ""
    Dim _exportFolderPath As String = ""
    Dim _pngFilePath As String = ""
    Dim _ddsFilePath As String = ""
    Dim _presentationPath As String = ""
    Dim _savePath As String = ""
    Dim _packageFileName As String = ""
    Dim _isAutoRefreshEnabled As Boolean = False
    Dim _isUpdatingPositionInputs As Boolean = False
    Dim _lastMousePosition As Point
    Dim _packagePath As String = ""
    ''' <summary>
    ''' Image dialogs start at the user's Desktop, and the work folder starts as the executable's
    ''' directory.
    ''' </summary>
    Dim _imageFolder As String = My.Computer.FileSystem.SpecialDirectories.Desktop
    Dim _workFolder As String = Application.StartupPath
    Dim _scalePercent As Integer = 50
    ''' <summary>
    ''' Field initializers run in declaration order, so this gives 50 / 100 = 0.5 once at
    ''' construction; later changes to _scalePercent do not update it.
    ''' </summary>
    Dim _scaleFactor As Single = _scalePercent / 100
    Dim _marker3XOffset As Integer = 10
    Dim _marker3YOffset As Integer = 35
    Dim _marker1XOffset As Integer = 205
    Dim _marker1YOffset As Integer = 0
    Dim _marker2XOffset As Integer = 320
    Dim _marker2YOffset As Integer = 30
    Dim _team1XOffset As Integer = -14
    Dim _team1YOffset As Integer = 33
    ''' <summary>
    ''' Team 2 keeps its own copy of these offsets, so changing _team1XOffset or _team1YOffset does
    ''' not move team 2.
    ''' </summary>
    Dim _team2XOffset As Integer = -14
    Dim _team2YOffset As Integer = 33
    Dim _goal1XOffset As Integer = 0
    Dim _goal1YOffset As Integer = 33
    Dim _goal2XOffset As Integer = 0
    Dim _goal2YOffset As Integer = 33
    Dim _timerXOffset As Integer = 0
    ''' <summary>
    ''' The timer's offset pair differs from the goal rows only in Y, 77 instead of 33.
    ''' </summary>
    Dim _timerYOffset As Integer = 77

End Class
