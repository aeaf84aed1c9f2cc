' Small replacement for the imaging SDK's codecs (namespace Leadtools.Codecs): loads any image
' GDI+ reads and writes JPEG through System.Drawing. Quality factors follow the SDK's scale
' (2 = best quality, 255 = most compression). A format it cannot write (JPEG 2000 and others)
' is written as JPEG with the JPEG quality factor set in Options.
Namespace Codecs

    Public Enum CodecsJpeg2000CompressionControl
        Lossless = 0
        Ratio = 1
        TargetSize = 2
        QualityFactor = 3
    End Enum

    Public Class CodecsJpegSaveOptions
        Public Property QualityFactor As Integer = 2
    End Class

    Public Class CodecsJpegOptions
        Public ReadOnly Property Save As New CodecsJpegSaveOptions
    End Class

    Public Class CodecsJpeg2000SaveOptions
        Public Property CompressionControl As CodecsJpeg2000CompressionControl = CodecsJpeg2000CompressionControl.Lossless
    End Class

    Public Class CodecsJpeg2000Options
        Public ReadOnly Property Save As New CodecsJpeg2000SaveOptions
    End Class

    Public Class CodecsOptions
        Public ReadOnly Property Jpeg As New CodecsJpegOptions
        Public ReadOnly Property Jpeg2000 As New CodecsJpeg2000Options
    End Class

    Public Class RasterCodecs
        Implements IDisposable

        Private Shared _JpegEncoder As ImageCodecInfo

        Public ReadOnly Property Options As New CodecsOptions

        Public Shared Sub Startup()
            For Each codec As ImageCodecInfo In ImageCodecInfo.GetImageEncoders()
                If codec.FormatID = ImageFormat.Jpeg.Guid Then _JpegEncoder = codec
            Next
        End Sub

        Public Shared Sub Shutdown()
        End Sub

        ''' <summary>Reads the image at the stream's current position.</summary>
        Public Function Load(ByVal stream As Stream) As RasterImage
            Using img As Image = Image.FromStream(stream)
                Return New RasterImage(img)
            End Using
        End Function

        Public Sub Save(ByVal image As RasterImage, ByVal stream As Stream, ByVal format As RasterImageFormat, ByVal bitsPerPixel As Integer)
            If _JpegEncoder Is Nothing Then Startup()
            Using params As New EncoderParameters(1)
                params.Param(0) = New EncoderParameter(Encoder.Quality, JpegQuality(Options.Jpeg.Save.QualityFactor))
                image.Bitmap.Save(stream, _JpegEncoder, params)
            End Using
        End Sub

        ''' <summary>Maps the SDK's quality factor (2 best .. 255 smallest) to GDI+'s JPEG quality (100 best .. 1).</summary>
        Public Shared Function JpegQuality(ByVal qualityFactor As Integer) As Long
            Dim qf As Integer = Math.Min(255, Math.Max(2, qualityFactor))
            Return Math.Max(1L, 100L - CLng((qf - 2) * 99 \ 253))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
