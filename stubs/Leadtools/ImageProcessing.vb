' Small replacement for the imaging SDK's image processing (namespace Leadtools.ImageProcessing):
' ResizeCommand draws the source into DestinationImage with System.Drawing.
Imports System.Drawing.Drawing2D

Namespace ImageProcessing

    Public Class ResizeCommand
        Public Property Flags As RasterSizeFlags
        Public Property DestinationImage As RasterImage

        Public Sub Run(ByVal image As RasterImage)
            Using g As Graphics = Graphics.FromImage(DestinationImage.Bitmap)
                If Flags = RasterSizeFlags.Resample Then
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic
                Else
                    g.InterpolationMode = InterpolationMode.NearestNeighbor
                End If
                g.PixelOffsetMode = PixelOffsetMode.Half
                g.DrawImage(image.Bitmap, New Rectangle(0, 0, DestinationImage.Width, DestinationImage.Height))
            End Using
        End Sub
    End Class

End Namespace
