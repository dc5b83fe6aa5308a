' Stand-in for Managed DirectX (Microsoft.DirectX and Microsoft.DirectX.Direct3D), which no package
' registry serves, with only the members that Imgconverter calls. Device and PresentParameters are
' a plain stand-in for the graphics device. TextureLoader does the real image work: DDS files are
' read and written by BCnEncoder.Net, other pictures by System.Drawing.
Imports System.IO
Imports System.Runtime.InteropServices
Imports BCnEncoder.Decoder
Imports BCnEncoder.Encoder
Imports BCnEncoder.Shared
Imports BCnEncoder.Shared.ImageFiles

Namespace Global.Microsoft.DirectX

    Public Class GraphicsStream
        Inherits MemoryStream
    End Class

End Namespace

Namespace Global.Microsoft.DirectX.Direct3D

    Public Enum SwapEffect
        Discard
    End Enum

    Public Enum DeviceType
        Hardware
    End Enum

    Public Enum CreateFlags
        SoftwareVertexProcessing
    End Enum

    Public Enum Usage
        Dynamic
    End Enum

    Public Enum Format
        Dxt5
    End Enum

    Public Enum Pool
        [Default]
    End Enum

    Public Enum Filter
        None
    End Enum

    Public Enum ImageFileFormat
        Png
        Dds
    End Enum

    Public Class PresentParameters
        Public SwapEffect As SwapEffect
        Public Windowed As Boolean
    End Class

    ''' <summary>
    ''' Stands for the graphics device. It holds nothing, since the textures live in memory.
    ''' </summary>
    Public Class Device
        Implements IDisposable

        Public Sub New(ByVal adapter As Integer, ByVal deviceType As DeviceType, ByVal renderWindow As Control, ByVal behaviorFlags As CreateFlags, ByVal presentationParameters As PresentParameters)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Texture
        Implements IDisposable

        Friend ReadOnly Picture As Bitmap

        Friend Sub New(ByVal picture As Bitmap)
            Me.Picture = picture
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Picture.Dispose()
        End Sub
    End Class

    Public NotInheritable Class TextureLoader

        ''' <summary>
        ''' Reads a DDS file, known by its "DDS " magic, or any picture System.Drawing reads. The
        ''' size, mip, usage, format, pool and filter arguments are not applied.
        ''' </summary>
        Public Shared Function FromFile(ByVal device As Device, ByVal srcFile As String, ByVal width As Integer, ByVal height As Integer, ByVal mipLevels As Integer, ByVal usage As Usage, ByVal format As Format, ByVal pool As Pool, ByVal filter As Filter, ByVal mipFilter As Filter, ByVal colorKey As Integer) As Texture
            Using file As New FileStream(srcFile, FileMode.Open, FileAccess.Read)
                Dim magic(3) As Byte
                file.Read(magic, 0, 4)
                file.Position = 0
                If System.Text.Encoding.ASCII.GetString(magic) <> "DDS " Then
                    Using picture As Image = Image.FromStream(file)
                        Return New Texture(New Bitmap(picture))
                    End Using
                End If
                Dim dds As DdsFile = DdsFile.Load(file)
                Dim pixels As ColorRgba32() = New BcDecoder().Decode(dds)
                Dim bgra(pixels.Length * 4 - 1) As Byte
                For i As Integer = 0 To pixels.Length - 1
                    bgra(i * 4) = pixels(i).b
                    bgra(i * 4 + 1) = pixels(i).g
                    bgra(i * 4 + 2) = pixels(i).r
                    bgra(i * 4 + 3) = pixels(i).a
                Next
                Dim picture32 As New Bitmap(CInt(dds.header.dwWidth), CInt(dds.header.dwHeight), Imaging.PixelFormat.Format32bppArgb)
                Dim bits As Imaging.BitmapData = picture32.LockBits(New Rectangle(Point.Empty, picture32.Size), Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppArgb)
                Marshal.Copy(bgra, 0, bits.Scan0, bgra.Length)
                picture32.UnlockBits(bits)
                Return New Texture(picture32)
            End Using
        End Function

        ''' <summary>
        ''' Gives the texture back as a PNG, whatever the format argument.
        ''' </summary>
        Public Shared Function SaveToStream(ByVal format As ImageFileFormat, ByVal sourceTexture As Texture) As GraphicsStream
            Dim stream As New GraphicsStream()
            sourceTexture.Picture.Save(stream, Imaging.ImageFormat.Png)
            stream.Position = 0
            Return stream
        End Function

        ''' <summary>
        ''' Writes the texture as a DXT5 (BC3) DDS file, whatever the format argument.
        ''' </summary>
        Public Shared Sub Save(ByVal destFile As String, ByVal destFormat As ImageFileFormat, ByVal srcTexture As Texture)
            Dim picture As Bitmap = srcTexture.Picture
            Dim bits As Imaging.BitmapData = picture.LockBits(New Rectangle(Point.Empty, picture.Size), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
            Dim bgra(picture.Width * picture.Height * 4 - 1) As Byte
            Marshal.Copy(bits.Scan0, bgra, 0, bgra.Length)
            picture.UnlockBits(bits)
            Using file As New FileStream(destFile, FileMode.Create)
                Call New BcEncoder(CompressionFormat.Bc3).EncodeToDds(bgra, picture.Width, picture.Height, PixelFormat.Bgra32).Write(file)
            End Using
        End Sub

    End Class

End Namespace
