' Renders text into a new bitmap of the given size. The bitmap is first filled with a background
' colour, then the text is drawn in a fixed small font. The first overload fixes black on white
' and passes through to the second, which does the drawing. The caller owns the returned bitmap
' and must dispose it.
Imports System.Drawing

Public Class ImageHelper


    Public Shared Function CreateBitmapFromText(ByVal text As String, ByVal width As Integer, ByVal height As Integer, Optional ByVal style As FontStyle = FontStyle.Regular) As Bitmap
        Dim foreColor As Color = Color.Black
        Dim backColor As Color = Color.White

        Return CreateBitmapFromText(text, width, height, style, foreColor, backColor)
    End Function

    Public Shared Function CreateBitmapFromText(ByVal text As String, ByVal width As Integer, ByVal height As Integer, ByVal style As FontStyle, ByVal foreColor As Color, ByVal backColor As Color) As Bitmap
        Const fontName As String = "Segoe UI"
        Const fontSize As Single = 7.5

        Dim bmp As New Bitmap(width, height)

        Dim textFont As New Font(fontName, fontSize, style)
        ' The text area is inset one pixel from the top-left edge. Text wraps within this
        ' rectangle and is clipped at its bounds.
        Dim fontRect As New RectangleF(1, 1, width - 1, height - 1)
        Dim fontBrush As New SolidBrush(foreColor)
        Dim fontbackBrush As New SolidBrush(backColor)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'add font to bit map
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Using g As Graphics = Graphics.FromImage(bmp)
            ' The fill covers the whole bitmap before the text is drawn on top.
            g.FillRectangle(fontbackBrush, 0, 0, width, height)
            g.DrawString(text, textFont, fontBrush, fontRect)
        End Using
        textFont.Dispose()
        fontBrush.Dispose()
        fontbackBrush.Dispose()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Return bmp
    End Function

End Class
