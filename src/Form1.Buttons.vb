' Opens a scoreboard package, lets the user edit its colours and images, and writes it back.
' Opening copies the chosen package into a working folder under _workFolder and clears image files
' left there by an earlier package. It then extracts the files that saving puts back, shows
' previews, loads the layout and finally enables the editing controls. Saving runs the other way:
' the working-folder files go back into the working copy, the layout is saved, and that copy
' replaces the file at _packagePath. The import and export handlers move single files between a
' user-chosen folder, remembered in _imageFolder, and the working folder, and almost every step
' swallows its own exceptions.
Imports System.IO
Imports System.Xml
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports System.Drawing.Imaging
Imports ResourceStrings
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only acts once a package is open, because goal1x is enabled only by
    ''' SetControlsEnabled(True). Any exception ends the handler silently.
    ''' </summary>
    Private Sub PickGoalColors(ByVal sender As Object, ByVal e As System.EventArgs) Handles goalcolor.Click
        Try
            If goal1x.Enabled = True Then
                ' The dialog starts from the swatch's own colour, so it reopens on the last choice.
                ColorDialog1.Color = sender.BackColor
                ' Cancelling the dialog leaves the swatch and both panels unchanged, and
                ' InvertPanelColors does not run.
                If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                sender.BackColor = ColorDialog1.Color
                ' Both goal panels share one colour, and InvertPanelColors runs only after both
                ' have taken it.
                goal1panel.ForeColor = sender.BackColor
                goal2panel.ForeColor = sender.BackColor
                InvertPanelColors()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as the goal colours. It is gated on timerx, which SetControlsEnabled
    ''' turns on with the other controls, and only timerpanel takes the new colour.
    ''' </summary>
    Private Sub PickTimerColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles timercolor.Click
        Try
            If timerx.Enabled = True Then
                ColorDialog1.Color = sender.BackColor
                If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                sender.BackColor = ColorDialog1.Color
                timerpanel.ForeColor = sender.BackColor
                InvertPanelColors()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Every tick resets the status text. SavePackage turns Timer1 off while it works so that its
    ''' own "saving now..." message is not replaced part-way through.
    ''' </summary>
    Private Sub ShowIdleStatus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            statuslabel.Text = "melvifen is waiting for you"
            ' Refresh repaints the label at once instead of waiting for the message loop.
            statuslabel.Refresh()
        Catch
        End Try
    End Sub

#Region " other "

    ''' <summary>
    ''' Hands the address to the system's default handler, and a failure to start it is ignored.
    ''' </summary>
    Private Sub OpenHelpWiki(ByVal sender As Object, ByVal e As System.EventArgs) Handles helpbutton.Click
        Try
            System.Diagnostics.Process.Start("https://tool-docs.example/wiki")
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Shows a fixed message and changes no state.
    ''' </summary>
    Private Sub ShowCreditsMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles creditsbutton.Click
        Try
            MsgBox("that button has no function, because no one is a credit to make this tool (except me)", MsgBoxStyle.OkOnly)
        Catch

        End Try
    End Sub

#End Region

#Region " MELVIFEN Editing Button "

    ''' <summary>
    ''' Opens the tutorials address the same way as the help button, ignoring failures.
    ''' </summary>
    Private Sub OpenEditingTutorials(ByVal sender As Object, ByVal e As System.EventArgs) Handles myfhleditingbutton.Click
        Try
            System.Diagnostics.Process.Start("https://tool-docs.example/tutorials")
        Catch

        End Try
    End Sub

#End Region

#Region "buttons"

    Private Sub OpenPackageOnClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles openbutton.Click
        Try
            ' SetAllShowOptions runs only on a successful open. A cancelled dialog or a failed
            ' copy leaves the show options as they were.
            If OpenPackageFile() = True Then
                Call SetAllShowOptions(True)
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Returns True only after the package has been copied, extracted, previewed, laid out and the
    ''' controls enabled. It returns False on cancel, on a failed copy or on any other exception.
    ''' </summary>
    Private Function OpenPackageFile() As Boolean
        Try
            OpenFileDialog1.Filter = "fhlsb scoreboard (.fhlsb)|*.fhlsb"
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.InitialDirectory = _exportFolderPath
            ' The dialog starts in the scoreboard subfolder of the export folder when that
            ' subfolder exists, and otherwise in the export folder itself.
            If Directory.Exists(_exportFolderPath & "\melvifen scoreboard") = True Then OpenFileDialog1.InitialDirectory = _exportFolderPath & "\melvifen scoreboard"
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' _packagePath keeps the full source path, which saving writes back to. _packageFileName
                ' keeps only the file name, used for the working copy.
                _packagePath = OpenFileDialog1.FileName
                _packageFileName = OpenFileDialog1.SafeFileName
                ' A stale working copy with the same name is removed first, so the working copy
                ' comes only from the newly chosen file.
                If Dir(_workFolder & "\melvifen_sb\" & _packageFileName) <> "" Then
                    Try
                        Kill(_workFolder & "\melvifen_sb\" & _packageFileName)
                    Catch

                    End Try
                End If
                ' Clears image files from the previous package so that later saving cannot write
                ' them into this package if extraction does not produce new ones.
                DeleteOldImageFiles()
                Try
                    FileCopy(_packagePath, _workFolder & "\melvifen_sb\" & _packageFileName)
                Catch
                    ' When the copy fails, the method stops before extraction, so the controls
                    ' keep their previous enabled state.
                    Return False

                End Try
                ' The order matters: previews and layout read files that extraction writes into
                ' the working folder, and the controls are enabled only after the previews and
                ' layout are loaded.
                ExtractModuleFiles()
                LoadPreviewImages()
                LoadLayoutFromFile()
                ' Moves imgelement25 to the top of the z-order among its sibling controls.
                imgelement25.BringToFront()
                Try
                    SetControlsEnabled(True)
                Catch
                End Try
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes out of the working copy of the package the files that saving puts into it, under the
    ''' same names.
    ''' </summary>
    Private Sub ExtractModuleFiles()
        ' The arguments are the working copy, the entry name inside the package and the
        ' destination in the working folder. CopyAndRunToolScript in SavePackage takes the last
        ' two in the opposite order.
        RunToolScript(_workFolder & "\melvifen_sb\" & _packageFileName, "\melvifen_sb\outside.jpg", _workFolder & "\melvifen_sb\outside.dds")
        RunToolScript(_workFolder & "\melvifen_sb\" & _packageFileName, "\melvifen_sb\inside.jpg", _workFolder & "\melvifen_sb\inside.dds")
        RunToolScript(_workFolder & "\melvifen_sb\" & _packageFileName, "scoreboard", _workFolder & "\melvifen_sb\scoreboard.xml")
        ' Uses the same argument pattern, with all three strings coming from RegistryStrings.Dec.
        RunToolScript(_workFolder & RegistryStrings.Dec(9022) & _packageFileName, RegistryStrings.Dec(9028), _workFolder & RegistryStrings.Dec(9034))
    End Sub

    ''' <summary>
    ''' Shows in each element the texture that its import buttons write into the work folder. A
    ''' missing or unreadable file leaves the element as it was.
    ''' </summary>
    Private Sub LoadPreviewImages()
        ' imgelement18 reads "outside", the same working-folder name that ImportFile("outside")
        ' writes.
        ShowTexture(imgelement18, "outside")
        ShowTexture(imgelement2, RegistryStrings.Dec(8882))
        ShowTexture(imgelement25, RegistryStrings.Dec(8894))
    End Sub

    ''' <summary>
    ''' Each call makes its own converter and disposes of it after use. If the file is missing or
    ''' conversion throws, the element keeps its current image.
    ''' </summary>
    Private Sub ShowTexture(ByVal element As PictureBox, ByVal ddsname As String)
        Try
            Dim converter As New Imgconverter(Me)
            element.Image = converter.ConvertToImage(_workFolder & "\melvifen_sb\" & ddsname)
            converter.Dispose()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each of the six files is checked and deleted on its own. A file that is locked or missing
    ''' does not stop the others, because Dir returns an empty string when nothing matches.
    ''' </summary>
    Private Sub DeleteOldImageFiles()
        Try
            If Dir(_workFolder & "\melvifen_sb\outside_crete.dds") <> "" Then
                Try
                    Kill(_workFolder & "\melvifen_sb\outside_crete.dds")
                Catch
                End Try
            End If
            If Dir(_workFolder & "\melvifen_sb\inside.dds") <> "" Then
                Try
                    Kill(_workFolder & "\melvifen_sb\inside.dds")
                Catch
                End Try
            End If
            If Dir(_workFolder & "\melvifen_sb\inside_crete.dds") <> "" Then
                Try
                    Kill(_workFolder & "\melvifen_sb\inside_crete.dds")
                Catch
                End Try
            End If
            If Dir(_workFolder & "\melvifen_sb\outside.dds") <> "" Then
                Try
                    Kill(_workFolder & "\melvifen_sb\outside.dds")
                Catch
                End Try
            End If
            If Dir(_workFolder & "\melvifen_sb\inside.jpg") <> "" Then
                Try
                    Kill(_workFolder & "\melvifen_sb\inside.jpg")
                Catch
                End Try
            End If
            If Dir(_workFolder & "\melvifen_sb\outside.jpg") <> "" Then
                Try
                    Kill(_workFolder & "\melvifen_sb\outside.jpg")
                Catch
                End Try
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' OpenPackageFile passes True. Because goal1x and timerx are enabled here, the colour handlers
    ''' only act while a package is open.
    ''' </summary>
    Private Sub SetControlsEnabled(ByVal value As Boolean)
        Try
            positionsgr1x.Enabled = value
            positionsgr1y.Enabled = value
            positionsgr2x.Enabled = value
            positionsgr2y.Enabled = value
            positionsgr3x.Enabled = value
            positionsgr3y.Enabled = value
            importddsbutton1.Enabled = value
            exportddsbutton1.Enabled = value
            importddsbutton2.Enabled = value
            exportddsbutton2.Enabled = value
            importddsbutton3.Enabled = value
            exportddsbutton3.Enabled = value
            importpngbutton1.Enabled = value
            exportpngbutton1.Enabled = value
            importpngbutton2.Enabled = value
            exportpngbutton2.Enabled = value
            importpngbutton3.Enabled = value
            exportpngbutton3.Enabled = value
            imgelement18.Visible = value
            imgelement2.Visible = value
            imgelement25.Visible = value
            savebutton.Enabled = value
            posteam1x.Enabled = value
            posteam1y.Enabled = value
            posteam2x.Enabled = value
            posteam2y.Enabled = value
            goal1x.Enabled = value
            goal1y.Enabled = value
            goal2x.Enabled = value
            goal2y.Enabled = value
            timerx.Enabled = value
            timery.Enabled = value
            showtimegraphic.Enabled = value
            showsbtexture.Enabled = value
            showtv.Enabled = value
            showteam1.Enabled = value
            showteam2.Enabled = value
            showgoal1.Enabled = value
            showgoal2.Enabled = value
            showtimer.Enabled = value
            teamsize.Enabled = value
            goalsize.Enabled = value
            timersize.Enabled = value
            team1panel.Visible = value
            team2panel.Visible = value
            goal1panel.Visible = value
            goal2panel.Visible = value
            timerpanel.Visible = value
            valueforallvalues.Enabled = value
            addtoallxvalues.Enabled = value
            addtoallyvalues.Enabled = value
            ' The resolution and presentation inputs take the opposite value, so they are locked
            ' exactly while the editing controls are usable.
            resolutionwidth.Enabled = Not value
            resolutionheight.Enabled = Not value
            presentationsize.Enabled = Not value
        Catch

        End Try
    End Sub

    Private Sub SavePackage(ByVal sender As Object, ByVal e As System.EventArgs) Handles savebutton.Click
        Try
            ' Stops the idle message from overwriting the saving status until the save finishes.
            Timer1.Enabled = False
            statuslabel.Text = "saving now..."
            statuslabel.Refresh()
            ' The original package is deleted here. It is written again only by the final FileCopy
            ' from the working copy.
            ' It is kept when there is no working copy to write back.
            If Dir(_packagePath, vbNormal) <> "" AndAlso Dir(_workFolder & "\melvifen_sb\" & _packageFileName, vbNormal) <> "" Then
                Try
                    Kill(_packagePath)
                Catch
                End Try
            End If
            ' Writes each edited file back into the working copy under the entry names that
            ' ExtractModuleFiles reads from. An export followed by a reopen therefore round-trips
            ' the same files.
            CopyAndRunToolScript(_workFolder & "\melvifen_sb\" & _packageFileName, _workFolder & "\melvifen_sb\outside.dds", "\melvifen_sb\outside.jpg")
            CopyAndRunToolScript(_workFolder & "\melvifen_sb\" & _packageFileName, _workFolder & "\melvifen_sb\inside.dds", "\melvifen_sb\inside.jpg")
            CopyAndRunToolScript(_workFolder & "\melvifen_sb\" & _packageFileName, _workFolder & "\melvifen_sb\scoreboard.xml", "scoreboard")
            ' The layout is saved after the three files are written into the working copy and
            ' before that copy replaces the package.
            SaveLayoutToFile()
            Try
                FileCopy(_workFolder & "\melvifen_sb\" & _packageFileName, _packagePath)
            Catch
            End Try
            ' The timer and idle text are restored only when no exception escapes the steps above.
            Timer1.Enabled = True
            statuslabel.Text = "melvifen is waiting for you"
            statuslabel.Refresh()
        Catch
            MsgBox("maybe your cpu is busy right now, wait 30 seconds (an error happens if you saving with too many informations. for example the dds file is big(more than 2 mb). an error can happen with low performance cpu).", MsgBoxStyle.OkOnly)
        End Try
    End Sub

#End Region

#Region "image import and export"

    ''' <summary>
    ''' Copies the working file named fileName unchanged to the path the user picks, with the same
    ''' name as the dialog's default. Any existing file at that path is deleted first.
    ''' </summary>
    Private Sub ExportFile(ByVal fileName As String)
        Try
            SaveFileDialog1.Filter = "image files (inside.png, outside.png and clock.png)|inside.png;outside.png;clock.png"
            SaveFileDialog1.FileName = fileName
            SaveFileDialog1.InitialDirectory = _imageFolder
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Holds the chosen file's folder, which later dialogs reuse as their starting
                ' folder.
                _imageFolder = Path.GetDirectoryName(SaveFileDialog1.FileName)
                ' The target is deleted before the copy, so an existing file there does not block
                ' it.
                If Dir(SaveFileDialog1.FileName, vbNormal) <> "" Then
                    Try
                        Kill(SaveFileDialog1.FileName)
                    Catch
                    End Try
                End If
                Try
                    FileCopy(_workFolder & "\melvifen_sb\" & fileName, SaveFileDialog1.FileName)
                Catch
                End Try
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen file into the working folder under ddsname, replacing any existing one.
    ''' For example, ImportFile("outside") writes the working-folder file "outside", which
    ''' ShowTexture(imgelement18, "outside") then reads.
    ''' </summary>
    Private Sub ImportFile(ByVal ddsname As String)
        Try
            OpenFileDialog1.Filter = "image files (inside.png, outside.png and clock.png)|inside.png;outside.png;clock.png"
            OpenFileDialog1.FileName = ddsname
            OpenFileDialog1.InitialDirectory = _imageFolder
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _imageFolder = Path.GetDirectoryName(OpenFileDialog1.FileName)
                If Dir(_workFolder & "\melvifen_sb\" & ddsname, vbNormal) <> "" Then
                    Try
                        Kill(_workFolder & "\melvifen_sb\" & ddsname)
                    Catch
                    End Try
                End If
                Try
                    FileCopy(OpenFileDialog1.FileName, _workFolder & "\melvifen_sb\" & ddsname)
                Catch
                End Try
            End If
        Catch

        End Try
        ' Sits outside the first Try, so previews are refreshed even when the dialog is cancelled
        ' or the copy fails.
        Try
            LoadPreviewImages()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Exports the working file "outside", which the first import button also writes.
    ''' </summary>
    Private Sub ExportTexture1Click(ByVal e As Object, ByVal o As System.EventArgs) Handles exportddsbutton1.Click
        ExportFile("outside")
    End Sub
    ''' <summary>
    ''' Passes the working file and the chosen path to SaveImageAsPng instead of copying it. The
    ''' dialog suggests fileName with ".dds" appended and accepts any file type.
    ''' </summary>
    Private Sub ExportConvertedFile(ByVal fileName As String)
        Try
            SaveFileDialog1.Filter = "image files (all files)|*.*"
            SaveFileDialog1.FileName = fileName & ".dds"
            SaveFileDialog1.InitialDirectory = _imageFolder
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _imageFolder = Path.GetDirectoryName(SaveFileDialog1.FileName)
                If Dir(SaveFileDialog1.FileName, vbNormal) <> "" Then
                    Try
                        Kill(SaveFileDialog1.FileName)
                    Catch
                    End Try
                End If
                ' The existing target was deleted just above, so SaveImageAsPng writes to a path
                ' that is free.
                SaveImageAsPng(_workFolder & "\melvifen_sb\" & fileName, SaveFileDialog1.FileName)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Imports into the working name "outside", which the first preview element shows.
    ''' </summary>
    Private Sub ImportTexture1Click(ByVal e As Object, ByVal o As System.EventArgs) Handles importddsbutton1.Click
        ImportFile("outside")
    End Sub
    ''' <summary>
    ''' Passes the chosen file to ConvertImageToFile, which writes the result into the working
    ''' folder under ddsname after any old file there has been deleted.
    ''' </summary>
    Private Sub ImportConvertedFile(ByVal ddsname As String)
        Try
            OpenFileDialog1.Filter = "image files (all files)|*.*"
            OpenFileDialog1.FileName = ddsname & ".dds"
            OpenFileDialog1.InitialDirectory = _imageFolder
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _imageFolder = Path.GetDirectoryName(OpenFileDialog1.FileName)
                If Dir(_workFolder & "\melvifen_sb\" & ddsname, vbNormal) <> "" Then
                    Try
                        Kill(_workFolder & "\melvifen_sb\" & ddsname)
                    Catch
                    End Try
                End If
                Call ConvertImageToFile(OpenFileDialog1.FileName, _workFolder & "\melvifen_sb\" & ddsname)
            End If
        Catch

        End Try
        ' Refreshes the previews whether or not the conversion ran, in the same way ImportFile
        ' does.
        Try
            LoadPreviewImages()
        Catch
        End Try
    End Sub

#End Region

End Class
