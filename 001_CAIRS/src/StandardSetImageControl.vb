' Shows a set type's image in an inner image control and loads it asynchronously through
' WinController. Decoded bitmaps are cached by GUID in a dictionary that every instance shares.
' Both load methods record the requested GUID in CurrentSetTypeGuid, and the async callback drops
' any response whose GUID no longer matches, so a slow response for an earlier selection cannot
' replace the latest one. Status and errors reach the view through ViewModel.ImageException, which
' holds an information message while loading and is cleared once an image is shown.
Option Strict On
Option Explicit On

Imports Unique.CAIRS.WPF.Areas.Switch
Imports Unique.DTO.Table.SetTypeImage

Public Class StandardSetImageControl

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ViewModel = New StandardSetViewModel()

    End Sub

    ''' <summary>
    ''' LoadImageComplete checks this flag to ignore callbacks that arrive after disposal.
    ''' </summary>
    Private m_isDisposed As Boolean

    ''' <summary>
    ''' The GUID most recently requested. It starts as Guid.Empty and is compared against each
    ''' response's GUID.
    ''' </summary>
    Private Property CurrentSetTypeGuid() As Guid

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ViewModel() As StandardSetViewModel
        Get
            Return SetImageControl1.ViewModel
        End Get
        Set(ByVal value As StandardSetViewModel)
            SetImageControl1.ViewModel = value
        End Set
    End Property


    Public Property IsLoaded() As Boolean
        Get
            Return m_IsLoaded
        End Get
        Private Set(ByVal value As Boolean)
            m_IsLoaded = value
        End Set
    End Property
    Private m_IsLoaded As Boolean

    ''' <summary>
    ''' The cache is created lazily on the first response that carries an image. Entries are only
    ''' added or overwritten here, never removed.
    ''' </summary>
    Private Shared m_dictCache As Dictionary(Of Guid, System.Windows.Media.Imaging.BitmapImage)

    ''' <summary>
    ''' Returns True only when a bitmap is cached for CurrentSetTypeGuid. In that case the bitmap
    ''' has already been displayed.
    ''' </summary>
    Private Function TryGetCurrentImageFromCache() As Boolean
        If m_dictCache Is Nothing Then Return False

        Dim bmp As System.Windows.Media.Imaging.BitmapImage = Nothing
        If Not m_dictCache.TryGetValue(CurrentSetTypeGuid, bmp) Then Return False

        'succeeded to get
        LoadImageComplete(bmp)
        Return True
    End Function
    ''' <summary>
    ''' Adds to cache if possible
    ''' </summary>
    Private Function SetImageInCache(ByVal p_modelState As Unique.Utilities.ModelState) As System.Windows.Media.Imaging.BitmapImage
        If m_dictCache Is Nothing Then
            m_dictCache = New Dictionary(Of Guid, System.Windows.Media.Imaging.BitmapImage)
        End If
        ' The response must carry a "SetTypeImage" DTOBasic and a "GUID". The cache key comes from
        ' the response, not from the current selection, so a late response still fills the cache.
        Dim dtoImage = DirectCast(p_modelState.HashTable("SetTypeImage"), DTOBasic)
        Dim bmp = SetImageControl.LoadImageFromBytes(dtoImage.SetImage)

        Dim setTypeGUID = Unique.Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        ' The indexer overwrites an existing entry, whereas Add would throw on a duplicate GUID.
        m_dictCache(setTypeGUID) = bmp

        Return bmp
    End Function

    ''' <summary>
    ''' Load the image for the set type.
    ''' </summary>
    Public Sub LoadSetTypeImageAsync(ByVal setTypeGUID As System.Guid)
        ' A GUID is reused only while ImageException is Nothing. After an error, or while the
        ' "Loading" message is still set, the same GUID is requested again.
        Try
            'No need to load if we are already there.
            If ViewModel.ImageException Is Nothing Then If setTypeGUID = CurrentSetTypeGuid Then Return

            CurrentSetTypeGuid = setTypeGUID

            ' IsLoaded is reset before any early return, so it reads False until an image is
            ' actually shown.
            IsLoaded = False

            If setTypeGUID = Guid.Empty Then
                ShowNoImage()
                Return
            End If

            If TryGetCurrentImageFromCache() Then Return

            ViewModel.ImageException = New Unique.CoreBase.Exceptions.InformationMessageException("Loading set image")
            Dim request As New Unique.Utilities.ModelState("StandardSetDevice.SELECT.LoadSetImage")
            request.HashTable("GUID") = setTypeGUID
            WinController.TransferControlAsync(request, AddressOf LoadImageComplete)

        Catch ex As Exception
            ViewModel.ImageException = ex
        End Try
    End Sub

    ''' <summary>
    ''' Load the image for a user agent type
    ''' </summary>
    Public Sub LoadImageForCALTETIXSetTypeAsync(ByVal caltetixSetTypeGUID As Guid)
        Try
            ' Unlike LoadSetTypeImageAsync, this returns on the same GUID even after an error,
            ' skips the cache lookup and leaves IsLoaded unchanged.
            If caltetixSetTypeGUID = CurrentSetTypeGuid Then Return

            CurrentSetTypeGuid = caltetixSetTypeGUID

            If caltetixSetTypeGUID = Guid.Empty Then
                ShowNoImage()
                Return
            End If

            ViewModel.ImageException = New Unique.CoreBase.Exceptions.InformationMessageException("Loading set image")
            Dim request As New Unique.Utilities.ModelState("CALTETIXSetType.SELECT.Image")
            request.HashTable("GUID") = caltetixSetTypeGUID
            WinController.TransferControlAsync(request, AddressOf LoadImageComplete)
        Catch ex As Exception
            ViewModel.ImageException = ex
        End Try
    End Sub


    Private Sub LoadImageComplete(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        Try
            If m_isDisposed Then Return

            ' An error for an older GUID is dropped. An error without a GUID is always shown.
            If e.Exception IsNot Nothing Then
                'This can happen when we switch from one set type to another quickly
                If e.HashTable("GUID") IsNot Nothing AndAlso CurrentSetTypeGuid <> Unique.Utilities.GuidHelper.ObjectToGuid(e.HashTable("GUID")) Then Return
                ViewModel.ImageException = e.Exception
                Return
            End If

            ' The image is cached before the staleness check, so a response for a GUID the user
            ' has already left can still be reused later.
            Dim setImage = SetImageInCache(e)

            'There is a possible multithreading problem here.
            'where if the user selects one before the memry is shared on the controller
            If CurrentSetTypeGuid <> Unique.Utilities.GuidHelper.ObjectToGuid(e.HashTable("GUID")) Then Return

            ' Example: request A, then B. A's response is cached under A, but CurrentSetTypeGuid
            ' is B, so it returns above. B's response then reaches this line and is displayed.
            LoadImageComplete(setImage)

        Catch ex As Exception
            ViewModel.ImageException = ex
        End Try
    End Sub

    ''' <summary>
    ''' This is the shared final step for cache hits and fresh responses.
    ''' </summary>
    Private Sub LoadImageComplete(ByVal setImage As System.Windows.Media.Imaging.BitmapImage)
        Try
            SetImageControl1.Image = setImage
            ViewModel.ImageException = Nothing

            IsLoaded = True
        Catch ex As Exception
            ViewModel.ImageException = ex
        End Try
    End Sub

    ''' <summary>
    ''' The message is shown through ImageException instead of an image, and IsLoaded stays False.
    ''' </summary>
    Private Sub ShowNoImage()
        ViewModel.ImageException = New Unique.CoreBase.Exceptions.InformationMessageException("There is no set type or other user agent type currently selected.  No set image to show.")
    End Sub


End Class
