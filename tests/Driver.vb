Imports System.IO
Imports System.Reflection

''' <summary>
''' Drives Form1 the way a user does: shows the window, clicks its controls and answers the
''' dialogs and message boxes that Mono opens for it.
''' </summary>
Friend Module Driver

    Friend ReadOnly WorkFolder As String = Path.Combine(Application.StartupPath, "melvifen_sb")

    ''' <summary>
    ''' Shows a new main window over an empty work folder.
    ''' </summary>
    Friend Function OpenWindow() As VelteZo.Form1
        For Each file As String In Directory.GetFiles(WorkFolder)
            IO.File.Delete(file)
        Next
        Dim window As New VelteZo.Form1()
        window.Show()
        Return window
    End Function

    Friend Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Writes a package into a new folder and opens it with the open button.
    ''' </summary>
    Friend Function OpenPackage(ByVal window As VelteZo.Form1) As String
        Dim package As String = Path.Combine(NewFolder(), "match.fhlsb")
        IO.File.WriteAllText(package, "scoreboard package")
        Answer(AddressOf window.openbutton.PerformClick, ChooseFile(package))
        Return package
    End Function

    ''' <summary>
    ''' Runs click and hands the first dialog or message box that it opens to respond. Returns that
    ''' window, or Nothing when none opened.
    ''' </summary>
    Friend Function Answer(ByVal click As Action, ByVal respond As Action(Of Form)) As Form
        Dim dialog As Form = Nothing
        Dim failure As Exception = Nothing
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f IsNot VelteZo.Form1 AndAlso f.Visible)
                                   If dialog IsNot Nothing Then
                                       timer.Stop()
                                       Try
                                           respond(dialog)
                                       Catch ex As Exception
                                           failure = ex
                                           dialog.Close()
                                       End Try
                                   End If
                               End Sub
        timer.Start()
        click()
        timer.Stop()
        If failure IsNot Nothing Then Throw failure
        Return dialog
    End Function

    ''' <summary>
    ''' Runs run with ComSpec pointing at a command shell that logs the second line it is sent, the
    ''' tool's command line, answers "exit" and ends. Returns the logged lines.
    ''' </summary>
    Friend Function ToolCommands(ByVal run As Action) As String()
        Dim shell As String = Path.Combine(NewFolder(), "shell")
        IO.File.WriteAllText(shell, "#!/bin/sh" & vbLf & "read -r a; read -r b; printf '%s\n' ""$b"" >> ""$0.log""; echo exit" & vbLf)
        Process.Start("chmod", "+x " & shell).WaitForExit()
        Environment.SetEnvironmentVariable("ComSpec", shell)
        Try
            run()
        Finally
            Environment.SetEnvironmentVariable("ComSpec", Nothing)
        End Try
        Return If(IO.File.Exists(shell & ".log"), IO.File.ReadAllLines(shell & ".log"), {})
    End Function

    ''' <summary>
    ''' Types path into a file dialog and presses Open or Save. Mono's dialog first makes thumbnails
    ''' of the pictures in its folder on a thread that waits on this one, and a press before they are
    ''' done deadlocks, so the dialog's messages are run for a moment before.
    ''' </summary>
    Friend Function ChooseFile(ByVal path As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim wait As Stopwatch = Stopwatch.StartNew()
                   Do While wait.ElapsedMilliseconds < 500
                       Application.DoEvents()
                   Loop
                   dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
               End Sub
    End Function

    Friend Sub Press(ByVal dialog As Form, ByVal text As String)
        AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>
    ''' Clicks one of the colour dialog's base colours; the dialog stays open.
    ''' </summary>
    Friend Sub ClickColour(ByVal dialog As Form, ByVal row As Integer)
        Dim cell As Control = AllControls(dialog).First(Function(c) c.GetType().Name = "SmallColorControl" AndAlso c.Location = New Point(0, 15 + 23 * row))
        Raise(cell, "OnClick", EventArgs.Empty)
    End Sub

    Friend Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' Raises a control's event the way a mouse does, through its protected On method.
    ''' </summary>
    Friend Sub Raise(ByVal control As Control, ByVal method As String, ByVal args As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {args})
    End Sub

End Module
