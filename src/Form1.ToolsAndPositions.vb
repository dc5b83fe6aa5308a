' Downloads a file only when the server's last-modified time differs from the local copy, converts
' images to PNG or DDS, and runs the bundled meshconv tool through a hidden command interpreter.
' Everything else keeps a scaled preview of on-screen elements in step with numeric position and
' size inputs. Dragging an element writes its unscaled coordinates into the inputs, and the inputs
' are then applied back to the layout, so the inputs hold the positions and the preview follows
' them. UpdatePositionInputs and the ValueChanged handler share _isUpdatingPositionInputs so that
' no relayout starts part way through reading locations. _scaleFactor and the per-element offsets
' convert between input units and preview pixels in both directions.
Imports System.Net
Imports System.IO
Imports Microsoft.DirectX

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends in a backslash so relative paths such as "tools\meshconv.exe" can be appended directly.
    ''' </summary>
    Private _appFolder As String = Application.StartupPath & "\"

    ''' <summary>
    ''' Fetches link into path\filename only when the file is missing or its creation time differs
    ''' from the server's last-modified time. The creation time is then set to that value, so later
    ''' calls skip the download until the server copy changes.
    ''' </summary>
    Private Sub DownloadFileIfNewer(ByVal link As String, ByVal filename As String, ByVal path As String)

        Dim bytesProcessed As Integer
        Dim chunk() As Byte = New Byte(1024) {}
        Dim stream As BinaryReader
        Dim localFile As FileStream
        Dim currentRow As Integer = 1
        Dim currentColumn As Integer = 0
        Dim lastModifiedDate As String
        ' GetResponse sends the request right away and is outside any Try, so a network or HTTP
        ' error goes to the caller before anything is created or written.
        Dim request As HttpWebRequest = WebRequest.Create(link)
        Dim response As HttpWebResponse = request.GetResponse()

        Dim PathExists As Boolean = System.IO.Directory.Exists(path)
        If PathExists = False Then
            MkDir(path)
        End If

        lastModifiedDate = response.LastModified

        ' Or evaluates both operands, so GetCreationTime runs even when the file does not exist
        ' yet.
        If (System.IO.File.GetCreationTime(path & "\" & filename)) <> lastModifiedDate _
        Or Not System.IO.File.Exists(path & "\" & filename) Then
            ' FileMode.Create truncates an existing file, so a partial earlier download is
            ' overwritten, not appended to.
            localFile = New FileStream(path & "\" & filename, FileMode.Create)
            stream = New BinaryReader(response.GetResponseStream)
            Dim writer As New BinaryWriter(localFile)
            ' Reads up to 1024 bytes per pass until Read returns 0. The last pass writes zero
            ' bytes, which changes nothing.
            Do
                currentRow += 1
                If currentColumn > 131 Then
                    currentColumn = 0
                End If
                If currentRow >= 37 Then
                    currentRow = 1
                    currentColumn += 1
                End If
                bytesProcessed = stream.Read(chunk, 0, 1024)
                writer.Write(chunk, 0, bytesProcessed)
            Loop While bytesProcessed <> 0
            writer.Close()
            stream.Close()
            localFile.Close()

            ' Stamping the server time as the creation time is what makes the comparison above
            ' come out equal on the next call.
            File.SetCreationTime(path & "\" & filename, lastModifiedDate)
        End If
        ' Runs in both branches, so the response is released even when no download was needed.
        response.Close()

    End Sub

    ''' <summary>
    ''' Writes imagefile to destinationfile as PNG. Every error is swallowed, and because any old
    ''' file is deleted first, a failed conversion leaves no file there.
    ''' </summary>
    Private Sub SaveImageAsPng(ByVal imagefile As String, ByVal destinationfile As String)


        Try

            ' Dir$ returns an empty string when nothing matches, so deletion is tried only for an
            ' existing file. A failed delete is ignored and the later Save may then fail silently.
            Dim newFile As String = Dir$(destinationfile)
            If newFile <> "" Then
                Try
                    Kill(destinationfile)
                Catch
                End Try
            End If
            Dim converter As New Imgconverter(Me)
            converter.ConvertToImage(imagefile).Save(destinationfile, System.Drawing.Imaging.ImageFormat.Png)
            converter.Dispose()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Same delete-then-convert pattern as SaveImageAsPng, but Imgconverter writes the file itself
    ''' in DDS format. Failures are swallowed the same way.
    ''' </summary>
    Private Sub ConvertImageToFile(ByVal imagefile As String, ByVal destinationfile As String)

        Try
            Dim newFile As String = Dir$(destinationfile)
            If newFile <> "" Then
                Try
                    Kill(destinationfile)
                Catch
                End Try
            End If
            Dim converter As New Imgconverter(Me)
            converter.ConvertFile(imagefile, destinationfile, Direct3D.ImageFileFormat.Dds)
            converter.Dispose()
        Catch err As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs meshconv with the package, entry and target paths as arguments by typing command lines
    ''' into a hidden command interpreter, then waits on its output.
    ''' </summary>
    Private Sub RunToolScript(ByVal packageFile As String, ByVal entryName As String, ByVal targetFile As String)

        Try
            Dim toolShell As Process = New Process()
            With toolShell.StartInfo
                ' ComSpec names the system command interpreter. Stdin is redirected so that
                ' commands can be written to it, and AutoFlush below sends each line at once.
                .FileName = Environ("ComSpec")
                .CreateNoWindow = True
                .RedirectStandardInput = True
                .RedirectStandardOutput = True
                .RedirectStandardError = True
                .UseShellExecute = False
            End With
            toolShell.Start()
            Dim strCmd As String
            Dim strLine As String
            Dim strmstdin As StreamWriter
            strmstdin = toolShell.StandardInput
            strmstdin.AutoFlush = True
            Dim rdrstdout As StreamReader
            rdrstdout = toolShell.StandardOutput
            Dim rdrerrout As StreamReader
            rdrerrout = toolShell.StandardError
            strCmd = ""
            strLine = ""
            strmstdin.WriteLine(_ddsFilePath & " " & Chr(34))
            ' Every argument is wrapped in Chr(34) quotes so paths containing spaces reach
            ' meshconv as single arguments.
            strmstdin.WriteLine(_ddsFilePath & Chr(34) & " " & Chr(34) & _appFolder & "tools\meshconv.exe" & Chr(34) & " " & Chr(34) & packageFile & Chr(34) & " " & Chr(34) _
        & entryName & Chr(34) & " " & Chr(34) & targetFile & Chr(34))
            strmstdin.WriteLine("EXIT")
            ' Reads stdout line by line, collecting it in strLine, until a line contains lowercase
            ' "exit". The search is case-sensitive.
            Do Until strCmd.IndexOf("exit", 0, strCmd.Length) <> -1
                strCmd = rdrstdout.ReadLine
                strLine = strLine + strCmd
            Loop
            strmstdin.WriteLine("exit")
        Catch

        End Try
        ' Outside the Try, so the temporary files are removed even when starting the shell or
        ' reading its output throws.
        DeleteTempFiles()
    End Sub

    ''' <summary>
    ''' Copies sourceFile into media\meshes under entryName, replacing any file already there, then
    ''' runs meshconv on the package and entry. Unlike RunToolScript, no target path is passed.
    ''' </summary>
    Private Sub CopyAndRunToolScript(ByVal packageFile As String, ByVal sourceFile As String, ByVal entryName As String)

        Try
            ' Skipping this when the source already is the target keeps the Kill below from
            ' deleting the only copy. Case is ignored, as in Windows paths.
            If Not String.Equals(sourceFile, _appFolder & "media\meshes\" & entryName, StringComparison.OrdinalIgnoreCase) Then

                If Dir$(_appFolder & "media\meshes\" & entryName) <> "" Then
                    Try
                        Kill(_appFolder & "media\meshes\" & entryName)
                    Catch
                    End Try
                End If

                Try
                    ' A failed copy is ignored and meshconv still runs, on whatever file is at
                    ' that path.
                    FileCopy(sourceFile, _appFolder & "media\meshes\" & entryName)
                Catch
                End Try
            End If
            Dim toolShell As Process = New Process()
            With toolShell.StartInfo
                .FileName = Environ("ComSpec")
                .CreateNoWindow = True
                .RedirectStandardInput = True
                .RedirectStandardOutput = True
                .RedirectStandardError = True
                .UseShellExecute = False
            End With
            toolShell.Start()
            Dim strCmd As String
            Dim strLine As String
            Dim strmstdin As StreamWriter
            strmstdin = toolShell.StandardInput
            strmstdin.AutoFlush = True
            Dim rdrstdout As StreamReader
            rdrstdout = toolShell.StandardOutput
            Dim rdrerrout As StreamReader
            rdrerrout = toolShell.StandardError
            strCmd = ""
            strLine = ""
            strmstdin.WriteLine(_ddsFilePath & " " & Chr(34))
            strmstdin.WriteLine(_ddsFilePath & Chr(34) & " " & Chr(34) & _appFolder & "tools\meshconv.exe" & Chr(34) & " " & Chr(34) & packageFile & Chr(34) & " " & Chr(34) _
        & entryName & Chr(34))
            strmstdin.WriteLine("EXIT")
            Do Until strCmd.IndexOf("exit", 0, strCmd.Length) <> -1
                strCmd = rdrstdout.ReadLine
                strLine = strLine + strCmd
            Loop
            strmstdin.WriteLine("exit")

        Catch
        End Try
        DeleteTempFiles()
    End Sub

    ''' <summary>
    ''' sender is late-bound, so any control wired here must expose BringToFront.
    ''' </summary>
    Private Sub BringClickedElementToFront(ByVal sender As Object, ByVal e As System.EventArgs) Handles imgelement2.Click, imgelement25.Click, imgelement18.Click
        sender.BringToFront()
    End Sub
    ''' <summary>
    ''' Left-button drag only. The element is raised first so that it stays visible above the others
    ''' while it moves.
    ''' </summary>
    Private Sub DragElement(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles imgelement2.MouseMove, imgelement25.MouseMove, goal2panel.MouseMove, goal1panel.MouseMove, team2panel.MouseMove, team1panel.MouseMove, timerpanel.MouseMove, imgelement18.MouseMove
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                sender.BringToFront()
                ' The cursor is converted to form client coordinates and the preview panel's
                ' origin is subtracted, so the element's top-left corner follows the cursor in
                ' panel coordinates.
                Dim xnow As Integer = Me.PointToClient(System.Windows.Forms.Cursor.Position).X - Me.fifascreenpanel.Location.X
                Dim ynow As Integer = Me.PointToClient(System.Windows.Forms.Cursor.Position).Y - Me.fifascreenpanel.Location.Y
                sender.Location = New Point(xnow, ynow)
                ' The inputs are all read from the locations first, then the layout is relaid once
                ' from the rounded values, so a dragged element snaps to the scale grid.
                UpdatePositionInputs()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Converts each element's preview pixels to input units as Round(location / _scaleFactor)
    ''' minus its offset, then relays the layout from those values.
    ''' </summary>
    Private Sub UpdatePositionInputs()

        _isUpdatingPositionInputs = True
        Try
            ' Example with _scaleFactor 2, X 101 and offset 0: 101 / 2 = 50.5, which Math.Round
            ' (to even) makes 50. Relaying puts X back at 50 * 2 = 100.
            Me.positionsgr1x.Value = Math.Round(Me.imgelement18.Location.X / _scaleFactor) - _marker1XOffset
            ' An input that rejects its value, for example when it is out of range, throws and
            ' skips every assignment after it. The inputs already set keep their values.
            Me.positionsgr1y.Value = Math.Round(Me.imgelement18.Location.Y / _scaleFactor) - _marker1YOffset
            Me.positionsgr2x.Value = Math.Round(Me.imgelement2.Location.X / _scaleFactor) - _marker2XOffset
            Me.positionsgr2y.Value = Math.Round(Me.imgelement2.Location.Y / _scaleFactor) - _marker2YOffset
            Me.positionsgr3x.Value = Math.Round(Me.imgelement25.Location.X / _scaleFactor) - _marker3XOffset
            Me.positionsgr3y.Value = Math.Round(Me.imgelement25.Location.Y / _scaleFactor) - _marker3YOffset

            Me.posteam1x.Value = Math.Round(Me.team1panel.Location.X / _scaleFactor) - _team1XOffset
            Me.posteam1y.Value = Math.Round(Me.team1panel.Location.Y / _scaleFactor) - _team1YOffset
            Me.posteam2x.Value = Math.Round(Me.team2panel.Location.X / _scaleFactor) - _team2XOffset
            Me.posteam2y.Value = Math.Round(Me.team2panel.Location.Y / _scaleFactor) - _team2YOffset

            Me.goal1x.Value = Math.Round(Me.goal1panel.Location.X / _scaleFactor) - _goal1XOffset
            Me.goal1y.Value = Math.Round(Me.goal1panel.Location.Y / _scaleFactor) - _goal1YOffset
            Me.goal2x.Value = Math.Round(Me.goal2panel.Location.X / _scaleFactor) - _goal2XOffset
            Me.goal2y.Value = Math.Round(Me.goal2panel.Location.Y / _scaleFactor) - _goal2YOffset
            Me.timerx.Value = Math.Round(Me.timerpanel.Location.X / _scaleFactor) - _timerXOffset
            Me.timery.Value = Math.Round(Me.timerpanel.Location.Y / _scaleFactor) - _timerYOffset
        Catch
        End Try
        ' Cleared outside the Try, so an exception above cannot leave relayouts switched off for
        ' good.
        _isUpdatingPositionInputs = False
        ApplyPositionInputsToLayout()
    End Sub

    ''' <summary>
    ''' Places each element at Round((input + offset) * _scaleFactor), the inverse of
    ''' UpdatePositionInputs. It then sizes the label fonts from the size inputs at the same scale.
    ''' </summary>
    Private Sub ApplyPositionInputsToLayout()
        Try
            Me.imgelement18.Location = New Point(Math.Round(Convert.ToSingle(Me.positionsgr1x.Value + Me._marker1XOffset) * _scaleFactor), Math.Round(Convert.ToSingle(Me.positionsgr1y.Value + Me._marker1YOffset) * _scaleFactor))
            Me.imgelement2.Location = New Point(Math.Round(Convert.ToSingle(Me.positionsgr2x.Value + Me._marker2XOffset) * _scaleFactor), Math.Round(Convert.ToSingle(Me.positionsgr2y.Value + Me._marker2YOffset) * _scaleFactor))
            Me.imgelement25.Location = New Point(Math.Round(Convert.ToSingle(Me.positionsgr3x.Value + Me._marker3XOffset) * _scaleFactor), Math.Round(Convert.ToSingle(Me.positionsgr3y.Value + Me._marker3YOffset) * _scaleFactor))
            Me.team1panel.Location = New Point(Math.Round(Convert.ToSingle(Me.posteam1x.Value + Me._team1XOffset) * _scaleFactor), Math.Round(Convert.ToSingle(Me.posteam1y.Value + Me._team1YOffset) * _scaleFactor))
            Me.team2panel.Location = New Point(Math.Round(Convert.ToSingle(Me.posteam2x.Value + Me._team2XOffset) * _scaleFactor), Math.Round(Convert.ToSingle(Me.posteam2y.Value + Me._team2YOffset) * _scaleFactor))
            Me.goal1panel.Location = New Point(Math.Round(Convert.ToSingle(Me.goal1x.Value + Me._goal1XOffset) * _scaleFactor), Math.Round(Convert.ToSingle(Me.goal1y.Value + Me._goal1YOffset) * _scaleFactor))
            Me.goal2panel.Location = New Point(Math.Round(Convert.ToSingle(Me.goal2x.Value + Me._goal2XOffset) * _scaleFactor), Math.Round(Convert.ToSingle(Me.goal2y.Value + Me._goal2YOffset) * _scaleFactor))
            Me.timerpanel.Location = New Point(Math.Round(Convert.ToSingle(Me.timerx.Value + Me._timerXOffset) * _scaleFactor), Math.Round(Convert.ToSingle(Me.timery.Value + Me._timerYOffset) * _scaleFactor))

            ' Example: teamsize 12 at _scaleFactor 0.5 gives 6 points. Fonts come after all
            ' positions, so a font that cannot be built cannot stop the elements from moving.
            Me.team1panel.Font = New Drawing.Font(Me.team1panel.Font.Name, CInt(Math.Round(Convert.ToSingle(Me.teamsize.Value) * _scaleFactor)), Me.team1panel.Font.Style)
            Me.team2panel.Font = New Drawing.Font(Me.team2panel.Font.Name, CInt(Math.Round(Convert.ToSingle(Me.teamsize.Value) * _scaleFactor)), Me.team2panel.Font.Style)
            Me.goal1panel.Font = New Drawing.Font(Me.goal1panel.Font.Name, CInt(Math.Round(Convert.ToSingle(Me.goalsize.Value) * _scaleFactor)), Me.goal1panel.Font.Style)
            Me.goal2panel.Font = New Drawing.Font(Me.goal2panel.Font.Name, CInt(Math.Round(Convert.ToSingle(Me.goalsize.Value) * _scaleFactor)), Me.goal2panel.Font.Style)
            Me.timerpanel.Font = New Drawing.Font(Me.timerpanel.Font.Name, CInt(Math.Round(Convert.ToSingle(Me.timersize.Value) * _scaleFactor)), Me.timerpanel.Font.Style)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sizes the preview to the resolution at the current scale and lays the elements out again.
    ''' The screenshot fills the panel, so it follows.
    ''' </summary>
    Private Sub RefreshPreview()
        ' Example: 1920 by 1080 at _scaleFactor 0.5 gives a 960 by 540 preview panel.
        fifascreenpanel.Size = New Size(Math.Round(Convert.ToSingle(resolutionwidth.Value) * _scaleFactor), Math.Round(Convert.ToSingle(resolutionheight.Value) * _scaleFactor))
        ApplyPositionInputsToLayout()
    End Sub

    Private Sub HandleAutoRefresh(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resolutionheight.ValueChanged, resolutionwidth.ValueChanged
        Try
            ' While auto-refresh is off, changing the resolution leaves the preview size as it is.
            If _isAutoRefreshEnabled = True Then
                RefreshPreview()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Every position or size input triggers a full relayout of all elements, not only the one it
    ''' controls.
    ''' </summary>
    Private Sub HandlePositionInputChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles positionsgr3y.ValueChanged, positionsgr3x.ValueChanged, positionsgr2y.ValueChanged, positionsgr2x.ValueChanged, positionsgr1y.ValueChanged, positionsgr1x.ValueChanged, timery.ValueChanged, timerx.ValueChanged, goal2y.ValueChanged, goal2x.ValueChanged, posteam2x.ValueChanged, posteam2y.ValueChanged, goal1y.ValueChanged, goal1x.ValueChanged, posteam1y.ValueChanged, posteam1x.ValueChanged, timersize.ValueChanged, goalsize.ValueChanged, teamsize.ValueChanged
        Try
            ' While UpdatePositionInputs reads the locations, a relayout would move the elements
            ' it has not read yet.
            If _isUpdatingPositionInputs Then Exit Sub
            ApplyPositionInputsToLayout()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Clicking either coordinate input of an element raises that element in the preview, so the
    ''' one being edited is not hidden behind the others. The handlers below follow the same
    ''' pattern.
    ''' </summary>
    Private Sub BringMarker1ToFront(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles positionsgr1y.Click, positionsgr1x.Click
        Try
            Me.imgelement18.BringToFront()
        Catch
        End Try
    End Sub

    Private Sub BringMarker2ToFront(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles positionsgr2y.Click, positionsgr2x.Click
        Try
            Me.imgelement2.BringToFront()
        Catch
        End Try
    End Sub

    Private Sub BringMarker3ToFront(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles positionsgr3y.Click, positionsgr3x.Click
        Try
            Me.imgelement25.BringToFront()
        Catch
        End Try
    End Sub

    Private Sub BringTeam1LabelToFront(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles posteam1y.Click, posteam1x.Click
        Try
            Me.team1panel.BringToFront()
        Catch
        End Try
    End Sub

    Private Sub BringTeam2LabelToFront(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles posteam2x.Click, posteam2y.Click
        Try
            Me.team2panel.BringToFront()
        Catch
        End Try
    End Sub

    Private Sub BringGoal1LabelToFront(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles goal1y.Click, goal1x.Click
        Try
            Me.goal1panel.BringToFront()
        Catch
        End Try
    End Sub

    Private Sub BringGoal2LabelToFront(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles goal2y.Click, goal2x.Click
        Try
            Me.goal2panel.BringToFront()
        Catch
        End Try
    End Sub

    Private Sub BringTimerLabelToFront(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timery.Click, timerx.Click
        Try
            Me.timerpanel.BringToFront()
        Catch
        End Try
    End Sub

    Private Sub PickTeamLabelColors(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teamcolor.Click
        Try
            ' Does nothing while the team 1 X input is disabled.
            If Me.posteam1x.Enabled = True Then
                ' The dialog starts at the current colour. Cancel leaves everything as it was, even
                ' where the dialog has already taken the colour that was clicked.
                Me.ColorDialog1.Color = sender.BackColor
                If Me.ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' The clicked control keeps the chosen colour as its BackColor, and both team
                ' labels take it as their text colour before InvertPanelColors runs.
                sender.BackColor = Me.ColorDialog1.Color
                Me.team1panel.ForeColor = sender.BackColor
                Me.team2panel.ForeColor = sender.BackColor
                InvertPanelColors()
            End If
        Catch
        End Try
    End Sub

End Class
