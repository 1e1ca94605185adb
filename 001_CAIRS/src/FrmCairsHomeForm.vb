''' <summary>
''' Home form whose CenterPicture puts PictureBox1 at the form's middle, at half the form size minus
''' half the picture size.
''' </summary>
Public Class FrmCairsHomeForm
    Public Sub New()

        MyBase.New()
        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Public Sub CenterPicture()
        Dim picLocation As Point
        picLocation = PictureBox1.Location
        picLocation.X = (Me.Width / 2) - (PictureBox1.Width / 2)
        picLocation.Y = (Me.Height / 2) - (PictureBox1.Height / 2)
        PictureBox1.Location = picLocation
    End Sub
End Class
