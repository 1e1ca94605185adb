Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

''' <summary>
''' Image helpers built on GDI+.
''' </summary>
Public Class ImageFunctions

    '''<summary>
    ''' Returns a new image resized to with based on the size of the incoming values
    '''</summary>
    '''<param name="passedImage">The image to resize</param>
    '''<param name="newWidth">The width of the new image</param>
    '''<param name="newHeight">The height of the new image</param>
    '''<param name="options">The InterpolationMode and SmoothingMode
    '''to use while resizing</param>
    Public Shared Function ResizeImage( _
    ByVal passedImage As Image, _
    ByVal newWidth As Integer, _
    ByVal newHeight As Integer, _
    ByVal options As ResizeOptions) As Image

        ' The Bitmap class does not support
        ' System.Drawing.Image.GetThumbnailImage
        ' As the GDI+ documentation states "Use GetThumbnailImage 
        ' to create a thumbnail image if the image contains a 
        ' thumbnail. If the image does not contain a thumbnail image,
        ' this method will create a thumbnail by scaling the main 
        ' image."
        ' So we implement something similar ourselves, here

        Const PIXEL_FORMAT As PixelFormat = PixelFormat.Format32bppRgb
        ' Both the destination and source rectangles are in pixels.
        Const COPY_UNIT As GraphicsUnit = _
            GraphicsUnit.Pixel

        ' We need to retain the rotation of the original
        ' image, if any
        Dim bmpRotate As Bitmap
        ' A bitmap is built here only when every bit in m_retainRotationFlags is set in the
        ' source image's flags.
        If (areFlagsEnabled( _
            m_retainRotationFlags, passedImage)) Then
            bmpRotate = New Bitmap(1, 1, PIXEL_FORMAT)
            bmpRotate.SetResolution( _
                passedImage.HorizontalResolution, _
                passedImage.VerticalResolution)
            Dim g As Graphics = Graphics.FromImage(bmpRotate)
            g.DrawImage(passedImage, 0, 0, 1, 1)
            g.Dispose()
        End If

        ' The output is always 32bpp RGB with no alpha channel, whatever the source format. A
        ' width or height of 0 or less throws ArgumentException.
        Dim retImage As Bitmap = New Bitmap( _
            newWidth, newHeight, PIXEL_FORMAT)
        ' Copies the source DPI so the resized image keeps the same resolution.
        retImage.SetResolution( _
            passedImage.HorizontalResolution, _
            passedImage.VerticalResolution)

        Dim graphics_Renamed As Graphics = Nothing
        Dim Attribs As ImageAttributes = Nothing
        Try
            graphics_Renamed = Graphics.FromImage(retImage)

            graphics_Renamed.InterpolationMode = _
                InterpolationMode.HighQualityBicubic
            graphics_Renamed.SmoothingMode = SmoothingMode.HighQuality

            Const FULL_WIDTH_HEIGHT As Single = 1.0F
            Dim destinationArea As Rectangle = New Rectangle( _
                0, 0, retImage.Width, retImage.Height)

            Dim sourceArea As RectangleF = New RectangleF( _
                0, 0, passedImage.Width, passedImage.Height)

            Attribs = New ImageAttributes()
            ' TileFlipXY mirrors the edge pixels during sampling, so interpolation does not blend
            ' a dark border into the image's edges.
            Attribs.SetWrapMode(WrapMode.TileFlipXY)

            graphics_Renamed.DrawImage(passedImage, _
                destinationArea, sourceArea.X, _
                sourceArea.Y, sourceArea.Width, _
                sourceArea.Height, COPY_UNIT, Attribs)

            ' Reset rotation of the image based on that
            ' of the original image
            If (bmpRotate Is Nothing) = False Then
                retImage.SetResolution( _
                bmpRotate.HorizontalResolution, _
                bmpRotate.VerticalResolution)
            End If
        Catch
            retImage.Dispose()
            Throw
        Finally
            If graphics_Renamed IsNot Nothing Then graphics_Renamed.Dispose()
            If Attribs IsNot Nothing Then Attribs.Dispose()
            If bmpRotate IsNot Nothing Then bmpRotate.Dispose()
        End Try

        ' The caller owns the returned bitmap and must dispose it.
        Return retImage

    End Function
    Private Shared Function areFlagsEnabled( _
    ByVal bitsToTestFor As ResizeOptions, _
    ByVal bitField2 As Image) As Boolean
        Return areFlagsEnabled( _
            bitsToTestFor, bitField2.Flags)
    End Function
    Private Shared Function areFlagsEnabled( _
    ByVal bitsToTestFor As ResizeOptions, _
    ByVal bitField2 As Integer) As Boolean
        Return areFlagsEnabled( _
            bitsToTestFor, CType(bitField2, ResizeOptions))
    End Function
    Private Shared Function areFlagsEnabled( _
    ByVal bitsToTestFor As ResizeOptions, _
    ByVal bitField2 As ResizeOptions) As Boolean
        ' True only when every bit asked for is also set. For example, testing 2 against 3 is
        ' True, while testing 2 against 1 is False. Testing 0 is always True.
        Dim setBits As ResizeOptions = (bitsToTestFor And bitField2)
        Return bitsToTestFor = setBits
    End Function

    '''<summary>
    ''' Specifies the modes that are preserved even when resizing 
    ''' a bitmap to a smaller size. RetainRotation is usually 
    ''' desired, but pixel format and interpolation modes to not seem
    ''' to have much of impact on the quality of the rendered images.
    '''</summary>
    <Flags()> _
    Public Enum ResizeOptions
        PixelFormat = 1
        ImageRotation = 2
        InterpolationMode = 16
        SmoothingMode = 32
        CompositingQuality = 64
        CompositingMode = 128
        ''' <summary>
        ''' AllOptions is 255 and covers every defined flag.
        ''' </summary>
        AllOptions = &HFF
    End Enum

    '''<summary>
    ''' The options to retain whe reszing images
    '''</summary>
    Private Const m_retainRotationFlags As ResizeOptions = _
    ResizeOptions.ImageRotation

End Class
