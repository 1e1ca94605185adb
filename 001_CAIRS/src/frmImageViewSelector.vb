' Lets the user view an image stored as bytes in a grid cell, and replace it by picking an image
' file. On load, a cell value that is neither Nothing nor DBNull is decoded and shown. Find reads
' a whole file and writes a copy of its bytes to the cell only when DisplayImage can decode them.
' The current Image and its MemoryStream are kept together in fields, and the previous pair is
' released when a new one is shown.
Imports System.IO
Imports Unique.CAIRS.Common

Public Class frmImageViewSelector

    ''' <summary>
    ''' Cell passed to the constructor; its Value is both the starting image and where a newly
    ''' picked file's bytes are stored.
    ''' </summary>
    Dim m_imageCell As Infragistics.Win.UltraWinGrid.UltraGridCell
    Dim m_image As Image
    Dim m_imageStream As MemoryStream

    Public Sub New(ByVal cellImage As Infragistics.Win.UltraWinGrid.UltraGridCell)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_imageCell = cellImage
        m_imageCell.ToolTipText = "Select this cell to pick/view an image."

    End Sub


    Private Sub frmImageViewSelector_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_imageStream IsNot Nothing Then
            m_imageStream.Close()
        End If
    End Sub

    Private Sub frmImageViewSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_imageCell Is Nothing = False Then
            If m_imageCell.Value Is Nothing = False AndAlso m_imageCell.Value Is System.DBNull.Value = False Then
                DisplayImage(CType(m_imageCell.Value, Byte()))
            End If
        End If
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        GetImage()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Function DisplayImage(ByVal imgBytes As Byte()) As Boolean

        If imgBytes Is Nothing = False Then
            Dim arr As Byte() = imgBytes
            ' The stream is kept in m_imageStream while the image is shown, because an Image made
            ' by Image.FromStream needs its stream for as long as it is used.
            Dim newStream As MemoryStream = New MemoryStream(arr)
            Dim newImage As Image
            Try
                newImage = Image.FromStream(newStream)
            Catch ex As ArgumentException
                newStream.Close()
                DisplayMessage.Show("This image could not be displayed.", "Cannot display image", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Return False
            End Try
            PictureBox1.Image = newImage
            ' The old image and stream are released only after the new image is assigned, so the
            ' picture box never shows a disposed image.
            If m_image IsNot Nothing Then
                m_image.Dispose()
            End If
            If m_imageStream IsNot Nothing Then
                m_imageStream.Close()
            End If
            m_image = newImage
            m_imageStream = newStream

            lblHeightWidth.Text = CStr(PictureBox1.Image.Height) & "px x " & CStr(PictureBox1.Image.Width) & "px"
            Return True
        Else
            DisplayMessage.Show("This image could not be displayed.", "Cannot display image", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
        Return False

    End Function

    Private Sub GetImage()

        'Lets the user pick an image file, displays it and stores its bytes in the cell.

        Dim thisDialog As OpenFileDialog = New OpenFileDialog
        Dim fInfo As FileInfo = Nothing
        Dim fStream As FileStream = Nothing

        With thisDialog
            .CheckFileExists = True
            .Filter = "Image Files|*.jpg;*.jpeg;*.jpe;*.jfif;*.png;*.gif;*.bmp;*.dib"
        End With

        thisDialog.ShowDialog()

        If thisDialog.FileName <> "" Then
            txtFileName.Text = thisDialog.FileName
            fInfo = New FileInfo(thisDialog.FileName)
        Else
            Exit Sub
        End If

        If fInfo IsNot Nothing Then

            Dim numBytes As Long
            Dim bytes As Byte()

            Try
                fStream = fInfo.OpenRead()
                numBytes = fStream.Length
                If numBytes > 0 Then
                    ' The upper bound is the length minus one, so a 1024-byte file gives indexes 0
                    ' to 1023; an empty file leaves bytes as Nothing, which DisplayImage reports
                    ' as not displayable.
                    bytes = New Byte(CInt(numBytes - 1)) {}
                    fStream.Read(bytes, 0, CInt(numBytes))
                End If
            Finally
                If fStream IsNot Nothing Then
                    fStream.Close()
                End If
            End Try

            If DisplayImage(bytes) Then
                ' A clone is stored, so the cell's array is separate from the one the display
                ' stream wraps.
                Me.m_imageCell.Value = bytes.Clone()
            End If

        End If


    End Sub
End Class
