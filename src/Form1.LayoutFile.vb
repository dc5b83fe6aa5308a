' Manages a layout package for the form. Texture buttons hand a key to shared import and export
' helpers, a new package is built from an embedded resource, and layout values are read from and
' written back to a binary file in _workFolder. Positions and sizes sit at fixed offsets as 4-byte
' floats, and colours as 3-byte runs. LoadLayoutFromFile and SaveLayoutToFile use the same offset
' table, so an offset changed in one must change in the other. The hex helpers below convert
' between those bytes and strings, and their reversals are paired so a value read and written back
' is unchanged.
Imports ResourceStrings

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these handlers differs from its siblings only in the decoded key it passes to
    ''' ImportFile, ExportFile, ImportConvertedFile or ExportConvertedFile.
    ''' </summary>
    Private Sub ImportTexture2Click(sender As System.Object, e As System.EventArgs) Handles importddsbutton2.Click
        ImportFile(RegistryStrings.Dec(8882))
    End Sub
    Private Sub ExportTexture2Click(sender As System.Object, e As System.EventArgs) Handles exportddsbutton2.Click
        ExportFile(RegistryStrings.Dec(8888))
    End Sub
    Private Sub ImportTexture3Click(sender As System.Object, e As System.EventArgs) Handles importddsbutton3.Click
        ImportFile(RegistryStrings.Dec(8894))
    End Sub
    Private Sub ExportTexture3Click(sender As System.Object, e As System.EventArgs) Handles exportddsbutton3.Click
        ExportFile(RegistryStrings.Dec(8902))
    End Sub
    Private Sub ImportConvertedTexture1Click(sender As System.Object, e As System.EventArgs) Handles importpngbutton1.Click
        ImportConvertedFile(RegistryStrings.Dec(8910))
    End Sub
    Private Sub ExportConvertedTexture1Click(sender As System.Object, e As System.EventArgs) Handles exportpngbutton1.Click
        ExportConvertedFile(RegistryStrings.Dec(8918))
    End Sub
    Private Sub ImportConvertedTexture2Click(sender As System.Object, e As System.EventArgs) Handles importpngbutton2.Click
        ImportConvertedFile(RegistryStrings.Dec(8926))
    End Sub
    Private Sub ExportConvertedTexture2Click(sender As System.Object, e As System.EventArgs) Handles exportpngbutton2.Click
        ExportConvertedFile(RegistryStrings.Dec(8932))
    End Sub
    Private Sub ImportConvertedTexture3Click(sender As System.Object, e As System.EventArgs) Handles importpngbutton3.Click
        ImportConvertedFile(RegistryStrings.Dec(8938))
    End Sub
    Private Sub ExportConvertedTexture3Click(sender As System.Object, e As System.EventArgs) Handles exportpngbutton3.Click
        ExportConvertedFile(RegistryStrings.Dec(8946))
    End Sub
    ''' <summary>
    ''' Fills the layout controls from the layout file. The three group positions are set to
    ''' defaults first, so they keep those values if the file cannot be opened. Any exception ends
    ''' the whole Try, and controls not yet assigned keep their previous values.
    ''' </summary>
    Private Sub LoadLayoutFromFile()
        Try
            positionsgr1x.Value = 0
            positionsgr1y.Value = 0
            positionsgr2x.Value = 400
            positionsgr2y.Value = 200
            positionsgr3x.Value = 1000
            positionsgr3y.Value = 700
            Dim reader As System.IO.BinaryReader
            Dim bin_data As Byte()
            ' The file is read whole into memory and the reader is closed before parsing, so every
            ' later step works on the byte array alone.
            Dim layoutFile As String = _workFolder & RegistryStrings.Dec(8954)
            Dim layoutStream As System.IO.FileStream = New System.IO.FileStream(layoutFile, System.IO.FileMode.Open)
            reader = New System.IO.BinaryReader(layoutStream)
            bin_data = reader.ReadBytes(layoutStream.Length)
            reader.Close()

            ' Each float is read as its four bytes from low to high index. A read past the end of
            ' the array yields an empty string, which HexToFloat turns into 0.
            positionsgr1x.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 2028, 2031)))
            positionsgr1y.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 2032, 2035)))

            positionsgr2x.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 2604, 2607)))
            positionsgr2y.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 2608, 2611)))

            positionsgr3x.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3564, 3567)))
            positionsgr3y.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3568, 3571)))

            posteam1x.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3692, 3695)))
            posteam1y.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3696, 3699)))

            posteam2x.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3756, 3759)))
            posteam2y.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3760, 3763)))

            goal1x.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3820, 3823)))
            goal1y.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3824, 3827)))

            goal2x.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3884, 3887)))
            goal2y.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 3888, 3891)))

            timerx.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 2156, 2159)))
            timery.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 2160, 2163)))

            ' The three colour bytes come out highest index first and are prefixed before going to
            ' FromHtml. A malformed result throws, which also skips the sizes and panel colours
            ' that follow.
            teamcolor.BackColor = ColorTranslator.FromHtml(RegistryStrings.Dec(8962) & ReadHexRangeFromBytes(bin_data, 1352, 1354))
            goalcolor.BackColor = ColorTranslator.FromHtml(RegistryStrings.Dec(8968) & ReadHexRangeFromBytes(bin_data, 1448, 1450))
            timercolor.BackColor = ColorTranslator.FromHtml(RegistryStrings.Dec(8974) & ReadHexRangeFromBytes(bin_data, 456, 458))

            teamsize.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 1356, 1359)))
            goalsize.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 1452, 1455)))
            timersize.Value = Math.Round(HexToFloat(ReadHexRangeFromBytes(bin_data, 460, 463)))

            ' Both panels of a pair share one colour control, so the two teams and the two goals
            ' can never differ in colour.
            team1panel.ForeColor = teamcolor.BackColor
            team2panel.ForeColor = teamcolor.BackColor
            goal1panel.ForeColor = goalcolor.BackColor
            goal2panel.ForeColor = goalcolor.BackColor
            timerpanel.ForeColor = timercolor.BackColor
            InvertPanelColors()
        Catch
        End Try
        ' Runs outside the Try, so the current control values are applied whether or not the file
        ' was read.
        ApplyPositionInputsToLayout()
    End Sub
    ''' <summary>
    ''' Prefixes a decoded string unless the input already starts with one, then converts it with
    ''' CInt. Input shorter than two characters gets a different prefix. Any failure, including a
    ''' Nothing argument, returns 0 rather than throwing.
    ''' </summary>
    Public Function HexToInt(ByVal x As String) As Integer
        Try
            If x.Length < 2 Then
                x = RegistryStrings.Dec(8980) & x
            Else
                If x.Substring(0, 2) <> RegistryStrings.Dec(8988) Then x = RegistryStrings.Dec(8996) & x
            End If
            Return CInt(x)
        Catch
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Formats x with a decoded format string and left-pads it to at least two characters.
    ''' ReadHexRangeFromBytes relies on each byte producing exactly one two-character pair, so
    ''' HexToFloat's pairwise parse stays aligned.
    ''' </summary>
    Public Function IntToHex(ByVal x As Integer) As String
        Dim tmp = x.ToString(RegistryStrings.Dec(9004))
        Do While tmp.Length < 2
            tmp = RegistryStrings.Dec(9010) & tmp
        Loop
        Return tmp
    End Function
    ''' <summary>
    ''' Parses up to four two-character pairs into b in string order, then reverses them. Because
    ''' ReadHexRangeFromBytes emitted the bytes from high index to low, the reversal restores file
    ''' order before ToSingle. For example, the string 3F800000 becomes bytes 00 00 80 3F, which is
    ''' 1.0 on a little-endian machine.
    ''' </summary>
    Private Function HexToFloat(ByVal s As String) As Single
        Try
            Dim i As Integer = 0
            Dim count As Integer = 0
            Dim b(3) As Byte
            ' A string longer than eight characters overruns b, and an odd length overruns s. Both
            ' throw and return 0. An empty string skips the loop and converts four zero bytes,
            ' which gives 0.
            For i = 0 To s.Length - 1 Step 2
                b(count) = Byte.Parse(s(i) & s(i + 1), Globalization.NumberStyles.HexNumber)
                count += 1
            Next
            Array.Reverse(b)
            Return BitConverter.ToSingle(b, 0)
        Catch
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Emits the bytes of GetBytes from last to first, padding each single-character Hex result to
    ''' two characters. For 1.0 the bytes 00 00 80 3F become the pairs 3F, 80, 00, 00, the same
    ''' layout HexToFloat expects.
    ''' </summary>
    Private Function FloatToHex(ByVal fVal As Single) As String
        Dim result As String = ""
        Dim data As Byte() = BitConverter.GetBytes(fVal)
        For count As Integer = data.GetUpperBound(0) To 0 Step -1
            If Hex(data(count)).Length = 1 Then result &= RegistryStrings.Dec(9016)
            result &= Hex(data(count))
        Next
        Return result
    End Function
    ''' <summary>
    ''' Concatenates IntToHex of each byte from toIndex down to fromIndex, so the string starts with
    ''' the highest-addressed byte. Any out-of-range index discards the partial result and returns
    ''' an empty string.
    ''' </summary>
    Private Function ReadHexRangeFromBytes(ByVal bytes() As Byte, ByVal fromIndex As Integer, ByVal toIndex As Integer) As String
        Try
            Dim fullS As String = ""
            For i As Integer = toIndex To fromIndex Step -1
                fullS &= IntToHex(bytes(i))
            Next
            Return fullS
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Writes pairs of wert from its start into bytes from toIndex downward. This is the inverse of
    ''' ReadHexRangeFromBytes, so FloatToHex output lands in GetBytes order. The array is changed in
    ''' place and returned. On failure the pairs already written stay, and the rest of the range is
    ''' untouched.
    ''' </summary>
    Private Function WriteHexRangeToBytes(ByVal bytes() As Byte, ByVal fromIndex As Integer, ByVal toIndex As Integer, ByVal wert As String) As Byte()
        Try
            Dim o As Integer = 0
            For i As Integer = toIndex To fromIndex Step -1
                bytes(i) = HexToInt(wert.Substring(o, 2))
                o += 2
            Next
            Return bytes
        Catch
            Return bytes
        End Try
    End Function
    ''' <summary>
    ''' Runs a tool script on the package working copy, rewrites the layout file's values from the
    ''' controls, then runs the copy-and-run script. An error during the rewrite is shown in a
    ''' message box and the second script still runs. An error from either script call is swallowed
    ''' silently.
    ''' </summary>
    Private Sub SaveLayoutToFile()
        Try
            RunToolScript(_workFolder & RegistryStrings.Dec(9022) & _packageFileName, RegistryStrings.Dec(9028), _workFolder & RegistryStrings.Dec(9034))
            Try
                Dim reader As System.IO.BinaryReader
                Dim bin_data As Byte()
                Dim layoutFile As String = _workFolder & RegistryStrings.Dec(9042)
                Dim layoutStream As System.IO.FileStream = New System.IO.FileStream(layoutFile, System.IO.FileMode.Open)
                reader = New System.IO.BinaryReader(layoutStream)
                bin_data = reader.ReadBytes(layoutStream.Length)

                ' Control values are converted to Single for FloatToHex, and their fractional part
                ' survives here even though loading rounds it away.
                bin_data = WriteHexRangeToBytes(bin_data, 2028, 2031, FloatToHex(positionsgr1x.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 2032, 2035, FloatToHex(positionsgr1y.Value))

                bin_data = WriteHexRangeToBytes(bin_data, 2604, 2607, FloatToHex(positionsgr2x.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 2608, 2611, FloatToHex(positionsgr2y.Value))

                bin_data = WriteHexRangeToBytes(bin_data, 3564, 3567, FloatToHex(positionsgr3x.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 3568, 3571, FloatToHex(positionsgr3y.Value))

                bin_data = WriteHexRangeToBytes(bin_data, 3692, 3695, FloatToHex(posteam1x.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 3696, 3699, FloatToHex(posteam1y.Value))

                bin_data = WriteHexRangeToBytes(bin_data, 3756, 3759, FloatToHex(posteam2x.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 3760, 3763, FloatToHex(posteam2y.Value))

                bin_data = WriteHexRangeToBytes(bin_data, 3820, 3823, FloatToHex(goal1x.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 3824, 3827, FloatToHex(goal1y.Value))

                bin_data = WriteHexRangeToBytes(bin_data, 3884, 3887, FloatToHex(goal2x.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 3888, 3891, FloatToHex(goal2y.Value))

                bin_data = WriteHexRangeToBytes(bin_data, 2156, 2159, FloatToHex(timerx.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 2160, 2163, FloatToHex(timery.Value))

                bin_data = WriteHexRangeToBytes(bin_data, 1356, 1359, FloatToHex(teamsize.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 1452, 1455, FloatToHex(goalsize.Value))
                bin_data = WriteHexRangeToBytes(bin_data, 460, 463, FloatToHex(timersize.Value))

                ' ToWin32 packs red in the low byte and blue in the high byte. Swapping the first
                ' and last pairs of the six-character string therefore puts red first. The write
                ' stores red at the range's highest index, which is where the reader picks it up
                ' first, matching its FromHtml order.
                Dim tmp As String = ""
                tmp = IntToHex(ColorTranslator.ToWin32(teamcolor.BackColor))
                ' Padding to six characters keeps the Substring calls in range for colours whose
                ' high bytes are zero.
                Do While tmp.Length < 6
                    tmp = RegistryStrings.Dec(9050) & tmp
                Loop
                bin_data = WriteHexRangeToBytes(bin_data, 1352, 1354, tmp.Substring(4, 2) & tmp.Substring(2, 2) & tmp.Substring(0, 2))
                tmp = IntToHex(ColorTranslator.ToWin32(goalcolor.BackColor))
                Do While tmp.Length < 6
                    tmp = RegistryStrings.Dec(9056) & tmp
                Loop
                bin_data = WriteHexRangeToBytes(bin_data, 1448, 1450, tmp.Substring(4, 2) & tmp.Substring(2, 2) & tmp.Substring(0, 2))
                tmp = IntToHex(ColorTranslator.ToWin32(timercolor.BackColor))
                Do While tmp.Length < 6
                    tmp = RegistryStrings.Dec(9062) & tmp
                Loop
                bin_data = WriteHexRangeToBytes(bin_data, 456, 458, tmp.Substring(4, 2) & tmp.Substring(2, 2) & tmp.Substring(0, 2))
                ' The reader must be closed before the same file is reopened for writing. The
                ' array length is unchanged, so writing from the start covers every original byte.
                reader.Close()
                Dim writer As System.IO.BinaryWriter
                writer = New System.IO.BinaryWriter(New System.IO.FileStream(layoutFile, System.IO.FileMode.OpenOrCreate))
                writer.Write(bin_data)
                writer.Close()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            CopyAndRunToolScript(_workFolder & RegistryStrings.Dec(9068) & _packageFileName, _workFolder & RegistryStrings.Dec(9074), RegistryStrings.Dec(9082))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new package. The handler ensures the export subfolder exists, replaces any file at
    ''' the chosen name with an empty one, and resets the working copy from an embedded resource. It
    ''' then reloads images and layout and enables the controls. Cancelling the dialog skips all of
    ''' this, but DeleteTempFiles still runs at the end.
    ''' </summary>
    Private Sub NewPackageOnClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newbutton.Click
        Try
            SaveFileDialog1.Filter = RegistryStrings.Dec(9088)
            SaveFileDialog1.FileName = RegistryStrings.Dec(9120)
            SaveFileDialog1.InitialDirectory = _exportFolderPath
            If Not System.IO.Directory.Exists(_exportFolderPath & RegistryStrings.Dec(9156)) Then
                MkDir(_exportFolderPath & RegistryStrings.Dec(9194))
            End If
            SaveFileDialog1.InitialDirectory = _exportFolderPath & RegistryStrings.Dec(9232)
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Any existing file is deleted and an empty one is created under the chosen name.
                ' Only the bare file name is kept in _packageFileName for the working copy.
                If Dir(SaveFileDialog1.FileName) <> "" Then
                    Try
                        Kill(SaveFileDialog1.FileName)
                    Catch : End Try
                End If
                Dim writer As System.IO.FileStream = New System.IO.FileStream(SaveFileDialog1.FileName, System.IO.FileMode.Create)
                writer.Close()
                _packageFileName = System.IO.Path.GetFileName(SaveFileDialog1.FileName)
                _packagePath = SaveFileDialog1.FileName
                ' A stale working copy under the same bare name is removed first, because
                ' File.Copy below does not overwrite and would throw.
                If Dir(_workFolder & RegistryStrings.Dec(9270) & _packageFileName) <> "" Then
                    Try
                        Kill(_workFolder & RegistryStrings.Dec(9276) & _packageFileName)
                    Catch : End Try
                End If
                Try
                    If Dir(_workFolder & RegistryStrings.Dec(9282)) <> "" Then
                        Try
                            Kill(_workFolder & RegistryStrings.Dec(9324))
                        Catch : End Try
                    End If
                    ' A failure anywhere from here to the BringToFront call skips the remaining
                    ' steps of this block. The controls are still enabled and the show options
                    ' turned on afterwards.
                    ExtractResource(_workFolder & RegistryStrings.Dec(9366), RegistryStrings.Dec(9372))
                    Try
                        System.IO.File.Copy(_workFolder & RegistryStrings.Dec(9412), _workFolder & RegistryStrings.Dec(9454) & _packageFileName)
                    Catch : End Try
                    DeleteOldImageFiles()
                    ExtractModuleFiles()
                    LoadPreviewImages()
                    ' LoadLayoutFromFile reads from _workFolder, so it follows the resource
                    ' extraction and copy in this sequence.
                    LoadLayoutFromFile()
                    imgelement25.BringToFront()
                Catch
                End Try
                Try
                    SetControlsEnabled(True)
                Catch
                End Try
                SetAllShowOptions(True)
            End If
        Catch
        End Try
        DeleteTempFiles()
    End Sub
    ''' <summary>
    ''' Writes the program's embedded resource of that name to a file of the same name in path.
    ''' </summary>
    Private Sub ExtractResource(ByVal path As String, ByVal name As String)
        ' GetManifestResourceStream returns Nothing when no resource of that name exists beside
        ' Form1's namespace. CopyTo then throws, and this method does not catch it.
        Using resource As System.IO.Stream = GetType(Form1).Assembly.GetManifestResourceStream(GetType(Form1), name)
            Using file As New System.IO.FileStream(path & name, System.IO.FileMode.Create)
                resource.CopyTo(file)
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' All five deletions share one Try, so the first file that cannot be deleted, for example
    ''' because it is missing, stops the rest from being attempted.
    ''' </summary>
    Private Sub DeleteTempFiles()
        Try
            Kill(_workFolder & RegistryStrings.Dec(9460))
            Kill(_workFolder & RegistryStrings.Dec(9488))
            Kill(_workFolder & RegistryStrings.Dec(9516))
            Kill(_workFolder & RegistryStrings.Dec(9544))
            Kill(_workFolder & RegistryStrings.Dec(9572))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Unlike DeleteTempFiles, each deletion has its own Try, so one locked or missing file does
    ''' not stop the others. The file whose name matches the decoded string is always kept.
    ''' </summary>
    Private Sub ClearWorkingDirectory()
        Try
            Dim objDir As New System.IO.DirectoryInfo(_workFolder & RegistryStrings.Dec(9600))
            For Each file As System.IO.FileInfo In objDir.GetFiles
                If file.Name <> RegistryStrings.Dec(9606) Then
                    Try
                        Kill(_workFolder & RegistryStrings.Dec(9630) & file.Name)
                    Catch
                    End Try
                End If
            Next
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Setting Checked raises CheckedChanged only when the value actually changes. The visibility
    ''' handlers below therefore run only for options whose state differs.
    ''' </summary>
    Private Sub SetAllShowOptions(ByVal isChecked As Boolean)
        showtimegraphic.Checked = isChecked
        showsbtexture.Checked = isChecked
        showtv.Checked = isChecked
        showteam1.Checked = isChecked
        showteam2.Checked = isChecked
        showgoal1.Checked = isChecked
        showgoal2.Checked = isChecked
        showtimer.Checked = isChecked
    End Sub
    Private Sub SyncImage18Visibility(sender As System.Object, e As System.EventArgs) Handles showtimegraphic.CheckedChanged
        ' Uses late binding on sender's Checked, so the handler works for any sender exposing that
        ' property and fails at runtime otherwise.
        imgelement18.Visible = sender.Checked
    End Sub
    Private Sub SyncImage25Visibility(sender As System.Object, e As System.EventArgs) Handles showsbtexture.CheckedChanged
        imgelement25.Visible = sender.Checked
    End Sub
    Private Sub SyncImage2Visibility(sender As System.Object, e As System.EventArgs) Handles showtv.CheckedChanged
        imgelement2.Visible = sender.Checked
    End Sub
End Class
