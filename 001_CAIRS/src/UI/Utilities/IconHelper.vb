Namespace UI.Utilities

    Public Class IconHelper

        ''' <summary>
        ''' Returns the shell icon for the file's type as a bitmap. Any failure, such as an unknown
        ''' type or a failed conversion, yields the stock document image instead of throwing.
        ''' </summary>
        Public Shared Function GetIconFromWindows(ByVal filename As String, Optional ByVal smallIcon As Boolean = False) As Bitmap
            Try
                Dim ico As Icon = Unique.Utilities.FileHelperFunctions.GetIconForFileType(filename, smallIcon)

                Dim iconConverter As New IconConverter()

                Return CType(iconConverter.ConvertTo(ico, GetType(Bitmap)), Bitmap)

            Catch ex As Exception
                Return My.Resources.Images.Documents_Check
            End Try
        End Function
        Public Shared Function GetIcon(ByVal img As Image) As Icon
            ' GetIcon() Function
            Dim iconSize As Integer = 32 ' Pixels

            Dim bm As New Bitmap(img, iconSize, iconSize)
            Dim g As Graphics = Graphics.FromImage(bm)

            Dim x, y, h, w As Integer
            ' Width over height. For example, a 64x32 image gives 2.0, so the drawn height is 16
            ' and it is centred 8 pixels down in the 32-pixel square.
            Dim imgRatio As Double = img.Width / img.Height

            If imgRatio > 1.0 Then
                w = iconSize
                h = CInt(iconSize / imgRatio)
                x = 0
                y = CInt((iconSize - h) / 2)
            End If

            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(img, w, h, x, y)
            g.Flush()

            Dim ico As Icon = Icon.FromHandle(bm.GetHicon())
            Return ico
            ' Returns: Icon
        End Function
    End Class

End Namespace
