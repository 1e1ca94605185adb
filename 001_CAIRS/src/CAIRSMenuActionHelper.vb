' Holds the caption, image and support flag for a "create new record" button, and runs the
' record-creation action when asked. The constructors chain into the protected ones: the
' parameterless one marks creation unsupported, while each image/caption overload marks it
' supported. CreateNewRecord invokes the stored delegate, or shows an information message when
' none was supplied.
Imports Unique.CoreBase

Public Class CAIRSMenuActionHelper
    Private m_captionInNewButton As String
    Private m_createNewSupported As Boolean
    Private m_imageForNewButton As Drawing.Image
    Private m_basicActions As ActionBase.IActionBasic
    Private m_newRecordProc As ShowCreateNewRecordForm
    Public Delegate Sub ShowCreateNewRecordForm()

    ''' <summary>
    ''' Chains through the image/caption constructor, so CreateNewSupported becomes True and this
    ''' delegate is what CreateNewRecord runs.
    ''' </summary>
    Sub New(ByVal p_imageForNewButton As Drawing.Image, ByVal p_captionInNewButton As String, ByVal p_newRecordProc As ShowCreateNewRecordForm)
        Me.New(p_imageForNewButton, p_captionInNewButton)
        m_newRecordProc = p_newRecordProc
    End Sub

    ''' <summary>
    ''' Passes False, leaving the image, caption and delegate as Nothing.
    ''' </summary>
    Public Sub New()
        Me.New(False)
    End Sub

    Protected Sub New(ByVal p_createNewSupported As Boolean)
        m_createNewSupported = p_createNewSupported
    End Sub

    Protected Sub New(ByVal p_imageForNewButton As Drawing.Image, ByVal p_captionInNewButton As String)
        Me.New(True)
        m_imageForNewButton = p_imageForNewButton
        m_captionInNewButton = p_captionInNewButton
    End Sub

    Public Sub New(ByVal p_imageForNewButton As Drawing.Image, ByVal p_captionInNewButton As String, ByVal p_basicActions As ActionBase.IActionBasic)
        Me.New(p_imageForNewButton, p_captionInNewButton)
        m_basicActions = p_basicActions
    End Sub

    Public ReadOnly Property CaptionInNewButton() As String
        Get
            Return m_captionInNewButton
        End Get
    End Property

    Public ReadOnly Property CreateNewSupported() As Boolean
        Get
            Return m_createNewSupported
        End Get
    End Property

    Public ReadOnly Property ImageForNewButton() As Drawing.Image
        Get
            Return m_imageForNewButton
        End Get
    End Property

    ''' <summary>
    ''' Without a delegate, which includes instances built with the basic-actions overload, the base
    ''' version only shows the message.
    ''' </summary>
    Public Overridable Sub CreateNewRecord()
        If m_newRecordProc Is Nothing Then
            ShowErrorCreateNewRecordsNotSupported()
        Else
            m_newRecordProc.Invoke()
        End If
    End Sub

    Public Sub ShowErrorCreateNewRecordsNotSupported()
        DisplayMessage.ShowMessage("New records may not be created from this location", MsgBoxStyle.Information, Nothing)
    End Sub
End Class
