' Converts a System.Drawing image into a WPF BitmapImage by encoding it as PNG into a memory
' stream, and keeps it with a title and description.
Imports System.IO


Namespace Menu
Public Class DescriptionItemModel

    Public Sub SetDrawingImage(ByVal drawingImage As System.Drawing.Image)
        Dim bitMapImage As New System.Windows.Media.Imaging.BitmapImage
        bitMapImage.BeginInit()
        Dim ms As New IO.MemoryStream
        drawingImage.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
        ' Save leaves the stream at its end, so it is rewound for the decoder to read from the
        ' start.
        ms.Seek(0, SeekOrigin.Begin)
        bitMapImage.StreamSource = ms
        bitMapImage.EndInit()
        ImageSource = bitMapImage
    End Sub

    Public Property ImageSource As System.Windows.Media.Imaging.BitmapImage
    Public Property Title As String
    Public Property Description As String

End Class

End Namespace
