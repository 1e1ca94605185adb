' Turns images into Windows icons and bitmaps. GetIconFromWindows fetches the icon registered for
' a file's type as a Bitmap. GetIcon fits any image into a 32-pixel square icon, keeping its
' aspect ratio and centring it.
Imports System.Runtime.InteropServices

Namespace UI.Utilities

    Public Class IconHelper

        <DllImport("user32.dll")> Private Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
        End Function

        Public Shared Function GetIconFromWindows(ByVal filename As String, Optional ByVal smallIcon As Boolean = False) As Bitmap
            Try
                Dim ico As Icon = Unique.Utilities.FileHelperFunctions.GetIconForFileType(filename, smallIcon)

                Dim iconConverter As New IconConverter()

                Return CType(iconConverter.ConvertTo(ico, GetType(Bitmap)), Bitmap)

            Catch ex As Exception
                ' Any failure while fetching or converting the icon returns the bundled
                ' Documents_Check image instead.
                Return My.Resources.Images.Documents_Check
            End Try
        End Function
        Public Shared Function GetIcon(ByVal img As Image) As Icon
            ' GetIcon() Function
            Dim iconSize As Integer = 32 ' Pixels

            Dim bm As New Bitmap(img, iconSize, iconSize)
            Dim g As Graphics = Graphics.FromImage(bm)

            Dim x, y, h, w As Integer
            Dim imgRatio As Double = img.Width / img.Height

            ' Example: a 64x32 image has a ratio of 2, giving w=32, h=16, x=0 and y=8, so it is
            ' centred vertically. A 32x64 image gives h=32, w=16 and x=8.
            If imgRatio > 1.0 Then
                w = iconSize
                h = CInt(iconSize / imgRatio)
                x = 0
                y = CInt((iconSize - h) / 2)
            Else
                h = iconSize
                w = CInt(iconSize * imgRatio)
                y = 0
                x = CInt((iconSize - w) / 2)
            End If

            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(img, x, y, w, h)
            g.Flush()
            g.Dispose()

            Dim hIcon As IntPtr = bm.GetHicon()
            Dim tmp As Icon = Icon.FromHandle(hIcon)
            ' The icon is cloned so the returned copy survives disposing tmp and destroying the
            ' handle below.
            Dim ico As Icon = CType(tmp.Clone(), Icon)
            tmp.Dispose()
            ' user32 is there only on Windows.
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcon)
            bm.Dispose()
            Return ico
            ' Returns: Icon
        End Function
    End Class

End Namespace
