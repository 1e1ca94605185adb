''' <summary>
''' Shows an image in a scrolling window sized to the image, capped at the screen size and centred
''' on its parent.
''' </summary>
Public Class FrmEquipmentImage
    Dim image As Image
    Sub New(ByVal image As Image)
        Me.image = image


        Dim FromImg As PictureBox = New PictureBox
        FromImg.SizeMode = PictureBoxSizeMode.AutoSize
        Dim newPanel As Panel = New Panel
        newPanel.AutoScroll = True
        newPanel.Dock = DockStyle.Fill
        newPanel.Controls.Add(FromImg)
        ' The form is made slightly larger than the image, so an 800x600 image gives an 825x640
        ' form.
        Me.Height = image.Height + 40
        Me.Width = image.Width + 25
        Dim screenSize As Drawing.Size = GetUserScreenSize()
        ' A larger image keeps the form within the primary screen bounds, and the panel's scroll
        ' bars reveal the rest.
        Me.MaximumSize = screenSize
        FromImg.Image = image
        Me.Controls.Add(newPanel)
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Function GetUserScreenSize() As Drawing.Size

        Dim userScreenSize As Drawing.Size = New Drawing.Size(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
        Return userScreenSize
    End Function

End Class
