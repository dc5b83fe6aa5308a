' Wraps a Direct3D device tied to a Windows form and uses it to load image files as textures. Each
' texture is either returned as an in-memory PNG image or saved to another file format. The device
' is created once in the constructor and shared by every conversion, so an instance must exist
' before converting and should be disposed afterwards to release the device. A separate routine
' rewrites a file's leading bytes in place without using the device.
Imports System.IO
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Public NotInheritable Class Imgconverter
    Implements IDisposable
#Region "Declarations"
    Private Device As Device
    Private disposed As Boolean = False
#End Region
#Region "Properties"
#End Region
#Region "Class_Initialize_Terminate"
    ''' <summary>
    ''' Creates a windowed hardware device on adapter 0 with software vertex processing; the form
    ''' serves only as the device's window, since no shown code draws to it.
    ''' </summary>
    Public Sub New(ByVal UsedForm As System.Windows.Forms.Form)
        Dim Presentparams As New PresentParameters()
        With Presentparams
            .SwapEffect = SwapEffect.Discard
            .Windowed = True
        End With
        Device = New Device(0, DeviceType.Hardware, UsedForm, CreateFlags.SoftwareVertexProcessing, Presentparams)
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#Region "Methods"
    Public Function ConvertToImage(ByVal FileName As String) As Image
        Dim oImage As Image
        ' Width and height of 0 take the sizes from the file, and a mip count of 0 asks for a full
        ' mip chain; the texture is stored as DXT5 in the default pool.
        Dim oTexture As Texture = TextureLoader.FromFile(Device, FileName, 0, 0, 0, Usage.Dynamic, Microsoft.DirectX.Direct3D.Format.Dxt5, Pool.Default, Filter.None, Filter.None, 0)
        Dim oStream As GraphicsStream = TextureLoader.SaveToStream(ImageFileFormat.Png, oTexture)
        oImage = System.Drawing.Image.FromStream(oStream)
        ' The texture is released once its PNG bytes are in the stream, so the returned image
        ' depends on the stream and not on the texture.
        oTexture.Dispose()
        Return oImage
    End Function
    Public Sub ConvertFile(ByVal FileName As String, ByVal TargetFileName As String, ByVal Format As ImageFileFormat)
        Try
            ' A mip count of 1 keeps only the top level, so the saved file holds a single image.
            Dim oTexture As Texture = TextureLoader.FromFile(Device, FileName, 0, 0, 1, Usage.Dynamic, Microsoft.DirectX.Direct3D.Format.Dxt5, Pool.Default, Filter.None, Filter.None, 0)
            TextureLoader.Save(TargetFileName, Format, oTexture)
            oTexture.Dispose()
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Reads the whole file, overwrites bytes 0 to 91 with fixed values and writes the array back;
    ''' a file shorter than 92 bytes raises an index error that is caught before anything is
    ''' written.
    ''' </summary>
    Public Sub editheader(ByVal Filename As String)
        Try
        Dim File As System.IO.BinaryReader = New IO.BinaryReader(New IO.FileStream(Filename, IO.FileMode.Open))
                Dim data As Byte() = File.ReadBytes(File.BaseStream.Length)
                File.Close()
                data(0) = &H44
                data(1) = &H44
                data(2) = &H53
                data(3) = &H20
                data(4) = &H7C
                data(5) = &H0
                data(6) = &H0
                data(7) = &H0
                data(8) = &H7
                data(9) = &H10
                data(10) = &HA
                data(11) = &H0
                data(12) = &H80
                data(13) = &H0
                data(14) = &H0
                data(15) = &H0
                data(16) = &H0
                data(17) = &H4
                data(18) = &H0
                data(19) = &H0
                data(20) = &H0
                data(21) = &H0
                data(22) = &H2
                data(23) = &H0
                data(24) = &H0
                data(25) = &H0
                data(26) = &H0
                data(27) = &H0
                data(28) = &HB
                For i = 29 To 75
                    data(i) = 0
                Next
                data(76) = &H20
                data(77) = &H0
                data(78) = &H0
                data(79) = &H0
                data(80) = &H4
                data(81) = &H0
                data(82) = &H0
                data(83) = &H0
                data(84) = &H44
                data(85) = &H58
                data(86) = &H54
                data(87) = &H35
                data(88) = &H0
                data(89) = &H2
                data(90) = &H0
                data(91) = &H0
                File.Close()
        ' The array has the same length as the file that was read, so writing from offset 0
        ' replaces every byte.
        Dim output As BinaryWriter = New BinaryWriter(New IO.FileStream(Filename, IO.FileMode.OpenOrCreate))
        output.Write(data)
            output.Close()
        Catch

        End Try
    End Sub
    Protected Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                Device.Dispose()
            End If
        End If
        ' The flag is set even when disposing is False, so a later call never disposes the device
        ' a second time.
        Me.disposed = True
    End Sub
#End Region
End Class
