' Shows an equipment record's images as a strip of 80 by 80 tiles and records which images the
' user adds or removes, without saving anything itself. LoadData stores the record GUID, resets
' both pending lists and starts an asynchronous select. The select's callback turns each returned
' byte array into a tile named by that image's GUID. Files the user picks become tiles named by
' their file name and go into the insert list. A tile's X button either queues its GUID for
' deletion or drops the pending insert, and callers read both lists through the two Friend
' properties once LoadData has run.
Imports System.IO

Public Class EquipmentImageControl
    Private m_equipGuid As Guid
    ''' <summary>
    ''' Full-size images chosen from disk since the last LoadData and not deleted since; Nothing
    ''' until LoadData runs.
    ''' </summary>
    Private m_NeedsInsertList As List(Of Image)
    ''' <summary>
    ''' GUIDs of stored images whose tiles the user deleted.
    ''' </summary>
    Private m_NeedsDeleteList As List(Of Guid)
    ''' <summary>
    ''' Maps a tile's name (image GUID string or file name) to its full-size image, for the
    ''' double-click viewer and for finding a pending insert on delete; a later image with the same
    ''' name replaces the earlier entry.
    ''' </summary>
    Private m_ImageDictionary As New Dictionary(Of String, Image)

    Public Sub New()
        InitializeComponent()
        BackColor = ColorTranslator.FromHtml("#D0E1F1")
    End Sub

    Public Sub LoadData(ByVal billingGuid As Guid)
        m_equipGuid = billingGuid
        ' Fresh lists on every load, so changes queued against a previous record are discarded;
        ' tiles already in UltraGroupBox1 are not removed here.
        m_NeedsInsertList = New List(Of Image)()
        m_NeedsDeleteList = New List(Of Guid)()
        LoadImages()
    End Sub

    ''' <summary>
    ''' Returns Nothing rather than an empty list when nothing is pending. Assigning any value,
    ''' Nothing included, just clears the list; the value itself is ignored.
    ''' </summary>
    Friend Property GetNewImages() As List(Of Image)

        Get
            If (m_NeedsInsertList.Count > 0) Then
                Return m_NeedsInsertList
            End If
            Return Nothing

        End Get

        Set(ByVal value As List(Of Image))
            Me.m_NeedsInsertList.Clear()
        End Set
    End Property

    ''' <summary>
    ''' Same contract as GetNewImages: Nothing when empty, and any assignment clears the list.
    ''' </summary>
    Friend Property GetDeleteImages() As List(Of Guid)

        Get
            If (Me.m_NeedsDeleteList.Count > 0) Then
                Return Me.m_NeedsDeleteList
            End If
            Return Nothing
        End Get

        Set(ByVal value As List(Of Guid))
            m_needsDeleteList.Clear()
        End Set
    End Property

    Private Sub LoadImages()

        Dim imageSchema As New Unique.CAIRS.Common.Schema.EquipmentImages()
        Dim ms As New Unique.Utilities.ModelState("EquipmentImage.SELECT")

        ' Filters the select by the GUID given to LoadData.
        ms.HashTable.Item("GUID") = m_equipGuid

        ' Returns before any image arrives; ImageLoadComplete adds the tiles later.
        WinController.TransferControlAsync(ms, AddressOf ImageLoadComplete)

    End Sub
    Private Function ImageLoadComplete(sender As Object, ms As Unique.Utilities.ModelState) _
        As Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted

        Dim dtoList As List(Of Unique.DTO.Table.EquipmentImages.DTOBasic)

        ' With no DTOList key, no tiles are added.
        If (ms.HashTable.ContainsKey("DTOList")) Then
            dtoList = ms.HashTable.Item("DTOList")

            For Each dto As Unique.DTO.Table.EquipmentImages.DTOBasic In dtoList

                ' Each record is guarded on its own, so one bad byte array skips only its tile and
                ' the loop goes on.
                Try
                    Using ms1 As MemoryStream = New MemoryStream()
                        Dim writer = New BinaryWriter(ms1)
                        writer.Write(dto.Image, 0, dto.Image.Length)
                        ms1.Position = 0

                        ' Set the value of our ImagePlaceHolder to the stream 
                        Dim streamImage As Bitmap = Image.FromStream(ms1)
                        ' This decode only checks the format: if the bytes are not an image,
                        ' FromStream throws and the catch skips the record.
                        streamImage.Dispose()
                        ' Convert byte[] to Image
                        Dim converter As ImageConverter = New ImageConverter()
                        ' The tile's image comes from a second conversion of the same bytes, not
                        ' from the bitmap disposed above.
                        Dim base64Img As Image = converter.ConvertFrom(dto.Image)

                        ' DelBtn_Click recognises a stored image because its tile is named by the
                        ' GUID string.
                        AddNewImageAsThumbnail(base64Img, dto.GUID.ToString())
                    End Using

                Catch
                    Console.WriteLine("Error loading Equipment Images")
                End Try

            Next
        End If
        Return Nothing
    End Function

    Private Sub btnNewPic_Click(sender As Object, e As EventArgs) Handles UltraButton1.Click
        Dim openFile As New OpenFileDialog()

        With openFile
            .FileName = ""
            .Filter = "Image Files(*.BMP;*.JPG;*.JPEG;*.PNG)|*.BMP;*.JPG;*.JPEG;*.PNG"
            .RestoreDirectory = True
            .ValidateNames = True
            .CheckFileExists = True

            If .ShowDialog() = DialogResult.OK Then

                Dim info As FileInfo =
                    My.Computer.FileSystem.GetFileInfo(.FileName)
                ' The limit is 4000000 bytes, so a 4,100,000-byte file is rejected before it is
                ' opened.
                If info.Length > 4000000 Then
                    System.Windows.MessageBox.Show("Files over 4 MB are not allowed.  Please choose a different file.")
                    Return
                End If

                Try
                    ' An unreadable format makes FromFile throw, which lands in the catch, so
                    ' nothing is added or queued.
                    Dim iptr As Image = Image.FromFile(.FileName)
                    AddNewImageAsThumbnail(iptr, info.Name)
                    m_NeedsInsertList.Add(iptr)
                Catch ex As Exception
                    System.Windows.MessageBox.Show("Bad file format.  Please select a different file.", "Invalid format")
                End Try
            End If
        End With
    End Sub

    Private Sub AddNewImageAsThumbnail(ByVal image As Image, ByVal imageName As String)
        ' GetThumbnail always returns 80 by 80, so the picture box is 80 square and the tile 85
        ' wide.
        Dim thumb As Image = GetThumbnail(image)
        Dim uGroupBox As New Infragistics.Win.Misc.UltraGroupBox()
        uGroupBox.Dock = DockStyle.Left
        uGroupBox.Height = thumb.Height
        uGroupBox.Width = thumb.Width + 5
        uGroupBox.Text = String.Empty
        uGroupBox.Name = imageName

        Dim pBox As New PictureBox
        pBox.Height = thumb.Height
        pBox.Width = thumb.Width
        pBox.BorderStyle = BorderStyle.Fixed3D
        pBox.Image = thumb

        Dim delBtn As New Button
        delBtn.Text = "X"
        Dim font As New Font("Segoe UI", 7, FontStyle.Regular)
        delBtn.Font = font
        delBtn.Height = 20
        delBtn.Width = 20
        delBtn.BackColor = Color.OrangeRed
        delBtn.ForeColor = Color.White
        delBtn.FlatStyle = FlatStyle.Flat
        ' Puts the 20-pixel button in the lower-right of the thumbnail, spanning 57 to 77 across
        ' and 55 to 75 down within the tile.
        delBtn.Location = New Point(57, 55)
        delBtn.Name = imageName

        uGroupBox.Controls.Add(pBox)
        uGroupBox.Controls.Add(delBtn)
        ' The picture box was added first and overlaps the button, so this keeps the button drawn
        ' on top.
        delBtn.BringToFront()
        UltraGroupBox1.Controls.Add(uGroupBox)

        AddHandler pBox.DoubleClick, AddressOf PicBox_DoubleClick
        AddHandler delBtn.Click, AddressOf DelBtn_Click
        pBox.Name = imageName
        ' Stores the original image, not the thumbnail, so the viewer shows it at full size and a
        ' delete can find the same object in the insert list.
        m_ImageDictionary(pBox.Name) = image

    End Sub

    Private Sub DelBtn_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn As Button = sender
        If System.Windows.MessageBox.Show("Are you sure you would like to delete this image?", "Delete Image",
                           System.Windows.MessageBoxButton.YesNo) = System.Windows.MessageBoxResult.Yes Then

            ' A name that parses to a non-empty GUID marks a tile loaded from the database, so its
            ' GUID is queued for deletion. Any other name is a file picked in this session and is
            ' simply dropped from the pending inserts.
            If Unique.Utilities.GuidHelper.TryCastGuid(btn.Name) <> Guid.Empty Then
                Dim newGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(btn.Name)
                m_NeedsDeleteList.Add(newGuid)
            ElseIf m_ImageDictionary.ContainsKey(btn.Name) Then
                m_NeedsInsertList.Remove(m_ImageDictionary(btn.Name))
            End If

            ' The button's parent is the tile group box built in AddNewImageAsThumbnail.
            Dim tile As Control = btn.Parent
            UltraGroupBox1.Controls.Remove(tile)
            Dim btnFont As Font = btn.Font
            ' Only the thumbnails in the picture boxes are disposed; the full-size image stays in
            ' m_ImageDictionary.
            For Each child As Control In tile.Controls
                Dim pic As PictureBox = TryCast(child, PictureBox)
                If pic IsNot Nothing AndAlso pic.Image IsNot Nothing Then
                    pic.Image.Dispose()
                End If
            Next
            tile.Dispose()
            ' Each button was given its own Font, so it is disposed along with the tile.
            btnFont.Dispose()
        End If
    End Sub

    Private Sub PicBox_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim pb As PictureBox = sender
        ' The picture box name matches the dictionary key, giving the full-size image.
        Dim frmImage As FrmEquipmentImage = New FrmEquipmentImage(m_ImageDictionary(pb.Name))
        frmImage.ShowDialog()
        frmImage.Dispose()
    End Sub

    Private Function GetThumbnail(ByVal image As Image) As Image
        Dim dummyCallBack As New Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
        ' Scales to exactly 80 by 80 whatever the source aspect ratio; the API requires an abort
        ' callback, and this one never aborts.
        Return image.GetThumbnailImage(80, 80, dummyCallBack, IntPtr.Zero)
    End Function

    Private Function ThumbnailCallback() As Boolean
        Return False
    End Function

End Class
