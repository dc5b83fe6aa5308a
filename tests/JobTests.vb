Imports System.IO

''' <summary>
''' One test a job of the main window, run as a user runs it. The window, the work folder and the
''' dialogs are shared, so these run one after another.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Each test opens its own window through OpenWindow, which first empties the work folder, so
    ''' files left by an earlier test cannot change the result.
    ''' </summary>
    <Fact>
    Public Sub StartShowsThePlaceholderWithTheInputsLocked()
        Dim window As VelteZo.Form1 = OpenWindow()
        ' Before any package is opened, the preview holds a picture, the position and save inputs
        ' are off, and the resolution and presentation size can still be set.
        Assert.NotNull(window.fifascreen.Image)
        Assert.Equal("melvifen is waiting for you", window.statuslabel.Text)
        Assert.False(window.positionsgr1x.Enabled)
        Assert.False(window.savebutton.Enabled)
        Assert.False(window.imgelement18.Visible)
        Assert.False(window.timerpanel.Visible)
        Assert.True(window.resolutionwidth.Enabled)
        Assert.True(window.presentationsize.Enabled)
        window.Close()
    End Sub

    <Fact>
    Public Sub OpenCopiesThePackageInAndUnlocksTheInputs()
        Dim window As VelteZo.Form1 = OpenWindow()
        ' Cancelling the open dialog must still return that dialog from Answer, and it leaves the
        ' inputs locked and the team box unchecked.
        Dim cancelled As Form = Answer(AddressOf window.openbutton.PerformClick, AddressOf Cancel)
        Assert.NotNull(cancelled)
        Assert.False(window.positionsgr1x.Enabled)
        Assert.False(window.showteam1.Checked)

        ' Textures of an earlier package are cleared before the new one is copied in.
        File.WriteAllText(Path.Combine(WorkFolder, "outside.dds"), "old")
        ' A stray texture is written into the work folder first, so the test can show that opening
        ' removes it while the package itself is copied in byte for byte.
        Dim package As String = OpenPackage(window)
        Assert.Equal("scoreboard package", File.ReadAllText(Path.Combine(WorkFolder, "match.fhlsb")))
        Assert.False(File.Exists(Path.Combine(WorkFolder, "outside.dds")))
        Assert.True(window.imgelement2.Visible)
        Assert.True(window.team1panel.Visible)
        Assert.True(window.positionsgr1x.Enabled)
        Assert.True(window.savebutton.Enabled)
        Assert.True(window.showteam1.Checked AndAlso window.showtimegraphic.Checked)
        ' Once a package is open, the resolution and presentation size are locked, the reverse of
        ' the start state.
        Assert.False(window.resolutionwidth.Enabled)
        Assert.False(window.presentationsize.Enabled)
        ' The layout file's name is hidden, so the defaults stay.
        Assert.Equal(400D, window.positionsgr2x.Value)
        Assert.Equal(700D, window.positionsgr3y.Value)
        Assert.Equal(New Point(360, 115), window.imgelement2.Location)

        ' The package tool runs through the command shell, once for each file taken out.
        Dim commands As String() = ToolCommands(Sub() OpenPackage(window))
        ' The first logged line is checked for the tool path, the working copy of the package and
        ' the outside.jpg name inside the work folder.
        Assert.Equal(4, commands.Length)
        Assert.Contains("tools\meshconv.exe"" """ & Application.StartupPath & "\melvifen_sb\match.fhlsb"" ""\melvifen_sb\outside.jpg""", commands(0))
        window.Close()
    End Sub

    <Fact>
    Public Sub SaveWritesThePackageBackFromTheWorkingCopy()
        Dim window As VelteZo.Form1 = OpenWindow()
        Dim package As String = OpenPackage(window)
        ' The package is changed on disk after opening, so the check below shows that saving
        ' copies the working copy back over it.
        File.WriteAllText(package, "changed elsewhere")
        Dim status As New List(Of String)
        ' Every status text is recorded, so the test sees both the progress text and the return to
        ' the idle text.
        AddHandler window.statuslabel.TextChanged, Sub() status.Add(window.statuslabel.Text)
        ' The layout file's name is hidden, so saving it reports an error: close that message.
        Dim commands As String() = ToolCommands(Sub() Answer(AddressOf window.savebutton.PerformClick, Sub(message) message.Close()))
        Assert.Equal("scoreboard package", File.ReadAllText(package))
        Assert.Equal({"saving now...", "melvifen is waiting for you"}, status)
        ' Saving runs the tool five times, one more than opening.
        Assert.Equal(5, commands.Length)
        Assert.Contains("tools\meshconv.exe"" """ & Application.StartupPath & "\melvifen_sb\match.fhlsb"" ""\melvifen_sb\outside.jpg""", commands(0))

        ' Without a working copy to write back, the package stays as it was.
        File.WriteAllText(package, "changed elsewhere")
        ' With the working copy deleted, there is nothing to copy back, so the changed package
        ' must survive a save.
        File.Delete(Path.Combine(WorkFolder, "match.fhlsb"))
        Answer(AddressOf window.savebutton.PerformClick, Sub(message) message.Close())
        Assert.Equal("changed elsewhere", File.ReadAllText(package))
        window.Close()
    End Sub

    <Fact>
    Public Sub ImportAndExportTextureOneRaw()
        Dim window As VelteZo.Form1 = OpenWindow()
        OpenPackage(window)
        Dim picture As String = Path.Combine(NewFolder(), "outside.png")
        Using red As New Bitmap(40, 20)
            Graphics.FromImage(red).Clear(Color.Red)
            red.Save(picture, Imaging.ImageFormat.Png)
        End Using
        ' A PNG imported for texture one is copied raw, with no extension, into the work folder,
        ' and the preview takes its 40 by 20 size.
        Answer(AddressOf window.importddsbutton1.PerformClick, ChooseFile(picture))
        Assert.Equal(File.ReadAllBytes(picture), File.ReadAllBytes(Path.Combine(WorkFolder, "outside")))
        Assert.Equal(New Size(40, 20), window.imgelement18.Image.Size)

        ' A DDS texture shows as well.
        Dim texture As String = Path.Combine(NewFolder(), "outside.png")
        Dim converter As New VelteZo.Imgconverter(window)
        ' The target is named .png but is converted with the Dds format; TextureLoader.FromFile
        ' tells DDS by its "DDS " magic, not by the extension.
        converter.ConvertFile(picture, texture, Microsoft.DirectX.Direct3D.ImageFileFormat.Dds)
        Answer(AddressOf window.importddsbutton1.PerformClick, ChooseFile(texture))
        Dim shown As Bitmap = CType(window.imgelement18.Image, Bitmap)
        Assert.Equal(New Size(40, 20), shown.Size)
        ' The preview's centre pixel, (20, 10) of the 40 by 20 picture, must still be opaque red
        ' after the DDS round trip.
        Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(20, 10).ToArgb())

        Dim exported As String = Path.Combine(NewFolder(), "outside.png")
        Answer(AddressOf window.exportddsbutton1.PerformClick, ChooseFile(exported))
        ' The exported file must match the imported texture byte for byte, so export writes the
        ' file out without converting it.
        Assert.Equal(File.ReadAllBytes(texture), File.ReadAllBytes(exported))
        window.Close()
    End Sub

    <Fact>
    Public Sub PositionsSizesAndDraggingMoveTheElements()
        Dim window As VelteZo.Form1 = OpenWindow()
        OpenPackage(window)
        window.positionsgr2x.Value = 500
        window.goal1y.Value = 100
        ' Raising positionsgr2x from 400 to 500 moves imgelement2 from x 360 to 410, so each unit
        ' moves half a pixel.
        Assert.Equal(New Point(410, 115), window.imgelement2.Location)
        Assert.Equal(66, window.goal1panel.Location.Y)
        window.teamsize.Value = 30
        ' A team size of 30 gives a font size of 15.0 on both team panels.
        Assert.Equal(15.0F, window.team1panel.Font.Size)
        Assert.Equal(15.0F, window.team2panel.Font.Size)

        ' The mouse move event carries zero coordinates, so the expected location (100, 60) can
        ' only come from the cursor placed over that point of the preview panel.
        Cursor.Position = window.fifascreenpanel.PointToScreen(New Point(100, 60))
        Raise(window.imgelement25, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
        Assert.Equal(New Point(100, 60), window.imgelement25.Location)
        Assert.Equal(190D, window.positionsgr3x.Value)
        Assert.Equal(85D, window.positionsgr3y.Value)
        window.Close()
    End Sub

    <Fact>
    Public Sub ShowBoxesAddToAllPresentationSizeAndBringToFront()
        Dim window As VelteZo.Form1 = OpenWindow()
        ' A presentation size of 100 doubles the default location of imgelement2 from (360, 115)
        ' to (720, 230).
        window.presentationsize.Value = 100
        OpenPackage(window)
        Assert.Equal(New Point(720, 230), window.imgelement2.Location)

        ' Unchecking showtv hides imgelement2 and unchecking showteam1 hides only team one, so the
        ' team two panel stays visible.
        window.showtv.Checked = False
        window.showteam1.Checked = False
        Assert.False(window.imgelement2.Visible)
        Assert.False(window.team1panel.Visible)
        Assert.True(window.team2panel.Visible)
        window.showtv.Checked = True
        Assert.True(window.imgelement2.Visible)

        window.valueforallvalues.Value = -10
        window.addtoallxvalues.PerformClick()
        ' Adding -10 to every x value: the defaults 400 and 1000 become 390 and 990, and every
        ' input that starts at 0 goes to -10.
        Assert.Equal({-10D, 390D, 990D, -10D, -10D, -10D, -10D, -10D}, {window.positionsgr1x.Value, window.positionsgr2x.Value, window.positionsgr3x.Value, window.posteam1x.Value, window.posteam2x.Value, window.goal1x.Value, window.goal2x.Value, window.timerx.Value})
        window.addtoallyvalues.PerformClick()
        ' The y values follow the same rule: 200 becomes 190 and the default 700 becomes 690.
        Assert.Equal({-10D, 190D, 690D, -10D, -10D, -10D, -10D, -10D}, {window.positionsgr1y.Value, window.positionsgr2y.Value, window.positionsgr3y.Value, window.posteam1y.Value, window.posteam2y.Value, window.goal1y.Value, window.goal2y.Value, window.timery.Value})

        Raise(window.goal2y, "OnClick", EventArgs.Empty)
        ' Child index 0 is the front of the panel's z-order, so clicking goal2y must bring
        ' goal2panel to the front.
        Assert.Equal(0, window.fifascreenpanel.Controls.GetChildIndex(window.goal2panel))
        Raise(window.imgelement2, "OnClick", EventArgs.Empty)
        Assert.Equal(0, window.fifascreenpanel.Controls.GetChildIndex(window.imgelement2))
        window.Close()
    End Sub

    <Fact>
    Public Sub CreditsShowsItsMessageAndTheWebButtonsOpenNoDialog()
        Dim window As VelteZo.Form1 = OpenWindow()
        ' Credits opens a box whose type name contains MessageBox, while Answer returns Nothing
        ' for the help and web buttons because they open no window.
        Dim message As Form = Answer(AddressOf window.creditsbutton.PerformClick, Sub(m) m.Close())
        Assert.Contains("MessageBox", message.GetType().Name)
        Assert.Null(Answer(AddressOf window.helpbutton.PerformClick, Sub(m) m.Close()))
        Assert.Null(Answer(AddressOf window.myfhleditingbutton.PerformClick, Sub(m) m.Close()))
        window.Close()
    End Sub

    <Fact>
    Public Sub ButtonsOnHiddenStringsRunWithoutAnErrorMessage()
        Dim window As VelteZo.Form1 = OpenWindow()
        OpenPackage(window)
        ' Each of these buttons rests on a string that Dec returns empty; a dialog it opens is
        ' cancelled, and the button text names the failing button.
        For Each button As Button In {window.newbutton, window.importddsbutton2, window.exportddsbutton2, window.importddsbutton3, window.exportddsbutton3,
                                       window.importpngbutton1, window.exportpngbutton1, window.importpngbutton2, window.exportpngbutton2, window.importpngbutton3, window.exportpngbutton3}
            Dim opened As Form = Answer(AddressOf button.PerformClick, AddressOf Cancel)
            Assert.True(opened Is Nothing OrElse Not opened.GetType().Name.Contains("MessageBox"), button.Text)
        Next
        window.Close()
    End Sub

    <Fact>
    Public Sub ColourSwatchesColourTheirLabelsAndCancelChangesNothing()
        Dim window As VelteZo.Form1 = OpenWindow()
        OpenPackage(window)
        ' The swatch is clicked through its protected OnClick, then a base colour is picked in row
        ' 2 and OK is pressed.
        Answer(Sub() Raise(window.teamcolor, "OnClick", EventArgs.Empty), Sub(dialog)
                                                                              ClickColour(dialog, 2)
                                                                              Press(dialog, "OK")
                                                                          End Sub)
        Dim chosen As Color = window.ColorDialog1.Color
        Assert.Equal(chosen, window.teamcolor.BackColor)
        Assert.Equal(chosen, window.team1panel.ForeColor)
        Assert.Equal(chosen, window.team2panel.ForeColor)
        ' The team two background is the inverse colour: a Win32 value of &H0000FF would give
        ' &HFFFF00.
        Assert.Equal(&HFFFFFF - ColorTranslator.ToWin32(chosen), ColorTranslator.ToWin32(window.team2panel.BackColor))

        Answer(Sub() Raise(window.goalcolor, "OnClick", EventArgs.Empty), Sub(dialog)
                                                                              ClickColour(dialog, 3)
                                                                              Press(dialog, "OK")
                                                                          End Sub)
        Assert.Equal(window.ColorDialog1.Color, window.goal2panel.ForeColor)
        Dim before As Color() = {window.goalcolor.BackColor, window.goal1panel.ForeColor, window.goal1panel.BackColor}
        ' Picking a colour and then pressing Cancel must leave the swatch and both goal one
        ' colours exactly as they were.
        Answer(Sub() Raise(window.goalcolor, "OnClick", EventArgs.Empty), Sub(dialog)
                                                                              ClickColour(dialog, 4)
                                                                              Press(dialog, "Cancel")
                                                                          End Sub)
        Assert.Equal(before, {window.goalcolor.BackColor, window.goal1panel.ForeColor, window.goal1panel.BackColor})

        Answer(Sub() Raise(window.timercolor, "OnClick", EventArgs.Empty), Sub(dialog)
                                                                               ClickColour(dialog, 1)
                                                                               Press(dialog, "OK")
                                                                           End Sub)
        Assert.Equal(window.ColorDialog1.Color, window.timercolor.BackColor)
        Assert.Equal(window.ColorDialog1.Color, window.timerpanel.ForeColor)
        window.Close()
    End Sub

    ''' <summary>
    ''' Used as the respond action for Answer when a test only needs the dialog shut.
    ''' </summary>
    Private Shared Sub Cancel(ByVal dialog As Form)
        Press(dialog, "Cancel")
    End Sub

End Class
