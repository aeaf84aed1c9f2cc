' Small replacement for the imaging SDK's core (namespace Leadtools): a RasterImage held as a
' System.Drawing bitmap, with only the members DorlaVik calls. Not the SDK; no SDK code.

Public Enum RasterSupportType
    None = 0
End Enum

Public Enum RasterMemoryFlags
    Conventional = 0
    User = 1
End Enum

Public Enum RasterByteOrder
    Rgb = 0
    Bgr = 1
End Enum

Public Enum RasterViewPerspective
    TopLeft = 0
    BottomLeft = 1
End Enum

Public Enum RasterSizeFlags
    None = 0
    Resample = 1
End Enum

''' <summary>Image file formats. Only Jpeg is written; any other falls back to JPEG.</summary>
Public Enum RasterImageFormat
    Unknown = 0
    Jpeg = 10
    J2k = 164
End Enum

Public Class RasterSupport
    ''' <summary>The replacement has no locked features; the keys given are not checked.</summary>
    Public Shared Sub Unlock(ByVal type As RasterSupportType, ByVal key As String)
    End Sub
End Class

Public Class RasterImage
    Implements IDisposable

    Private _Bitmap As Bitmap
    Private ReadOnly _BitsPerPixel As Integer
    Private ReadOnly _Order As RasterByteOrder
    Private ReadOnly _ViewPerspective As RasterViewPerspective

    ''' <summary>Copies a GDI+ image.</summary>
    Public Sub New(ByVal image As Image)
        _Bitmap = New Bitmap(image.Width, image.Height, PixelFormat.Format24bppRgb)
        _Bitmap.SetResolution(96, 96)
        Using g As Graphics = Graphics.FromImage(_Bitmap)
            g.DrawImage(image, 0, 0, image.Width, image.Height)
        End Using
        _BitsPerPixel = 24
        _Order = RasterByteOrder.Bgr
        _ViewPerspective = RasterViewPerspective.TopLeft
    End Sub

    ''' <summary>
    ''' A blank image (Conventional, data IntPtr.Zero), or one copied from 24-bit rows in user
    ''' memory (4-byte aligned rows; BottomLeft means the last row comes first).
    ''' </summary>
    Public Sub New(ByVal flags As RasterMemoryFlags, ByVal width As Integer, ByVal height As Integer, ByVal bitsPerPixel As Integer, ByVal order As RasterByteOrder, ByVal viewPerspective As RasterViewPerspective, ByVal palette As Color(), ByVal userData As IntPtr, ByVal userDataLength As Long)
        _Bitmap = New Bitmap(Math.Max(width, 1), Math.Max(height, 1), PixelFormat.Format24bppRgb)
        _Bitmap.SetResolution(96, 96)
        _BitsPerPixel = 24
        _Order = order
        _ViewPerspective = viewPerspective
        If userData <> IntPtr.Zero Then
            Dim srcStride As Integer = ((width * 3) + 3) And Not 3
            Dim row(srcStride - 1) As Byte
            Dim data As BitmapData = _Bitmap.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
            Try
                For y As Integer = 0 To height - 1
                    If CLng(y + 1) * srcStride > userDataLength Then Exit For
                    Runtime.InteropServices.Marshal.Copy(IntPtr.Add(userData, y * srcStride), row, 0, srcStride)
                    If order = RasterByteOrder.Rgb Then
                        For x As Integer = 0 To width - 1
                            Dim t As Byte = row(x * 3)
                            row(x * 3) = row(x * 3 + 2)
                            row(x * 3 + 2) = t
                        Next
                    End If
                    Dim targetY As Integer = If(viewPerspective = RasterViewPerspective.BottomLeft, height - 1 - y, y)
                    Runtime.InteropServices.Marshal.Copy(row, 0, IntPtr.Add(data.Scan0, targetY * data.Stride), width * 3)
                Next
            Finally
                _Bitmap.UnlockBits(data)
            End Try
        End If
    End Sub

    Public ReadOnly Property Width() As Integer
        Get
            Return _Bitmap.Width
        End Get
    End Property

    Public ReadOnly Property Height() As Integer
        Get
            Return _Bitmap.Height
        End Get
    End Property

    Public ReadOnly Property BitsPerPixel() As Integer
        Get
            Return _BitsPerPixel
        End Get
    End Property

    Public ReadOnly Property Order() As RasterByteOrder
        Get
            Return _Order
        End Get
    End Property

    Public ReadOnly Property ViewPerspective() As RasterViewPerspective
        Get
            Return _ViewPerspective
        End Get
    End Property

    ''' <summary>24-bit images have no palette.</summary>
    Public Function GetPalette() As Color()
        Return Nothing
    End Function

    ''' <summary>A new GDI+ image with a copy of the pixels; the caller owns it.</summary>
    Public Function ConvertToGdiPlusImage() As Image
        Return New Bitmap(_Bitmap)
    End Function

    Friend ReadOnly Property Bitmap() As Bitmap
        Get
            Return _Bitmap
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _Bitmap Is Nothing Then
            _Bitmap.Dispose()
            _Bitmap = Nothing
        End If
    End Sub
End Class
