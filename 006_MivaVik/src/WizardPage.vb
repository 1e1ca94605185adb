' Holds one wizard page's settings: which of the Cancel, Finish, Next and Previous buttons it
' offers, its header and sub-header captions, and its layout style. Each setter stores the value
' and, once the page belongs to a WizardPageCollection, calls that collection so it raises the
' matching event. Button flags pass the page and the new value, while captions and style only
' raise Changed. Until the page is added, Owner is Nothing and changes are only stored.
Imports System.ComponentModel

''' <summary>
''' One page of a WizardTemplate. Its button flags are reported to the owning page collection,
''' which hands them on to the wizard's buttons.
''' </summary>
<ToolboxItem(False)> Public Class WizardPage
    Inherits Panel

    ''' <summary>
    ''' By default a new page offers Cancel, Next and Previous, but not Finish.
    ''' </summary>
    Private m_HasCancel As Boolean = True
    Private m_HasFinish As Boolean = False
    Private m_HasNext As Boolean = True
    Private m_HasPrevious As Boolean = True
    Private m_HeaderCaption As String = ""
    Private m_SubHeaderCaption As String = ""
    Private m_PageStyle As PageStyle = PageStyle.eWPS_Interior
    ''' <summary>
    ''' WizardPageCollection sets this when the page is inserted and clears it when the page is
    ''' removed; nothing in the page itself writes it.
    ''' </summary>
    Friend Owner As WizardPageCollection

    Public Property HasCancelButton() As Boolean
        Get
            Return m_HasCancel
        End Get
        Set(ByVal value As Boolean)
            m_HasCancel = value
            ' The event is raised on every set, even when the value has not changed.
            If Owner IsNot Nothing Then Owner.RaiseCancelButtonStateChange(Me, value)
        End Set
    End Property

    Public Property HasFinishButton() As Boolean
        Get
            Return m_HasFinish
        End Get
        Set(ByVal value As Boolean)
            m_HasFinish = value
            If Owner IsNot Nothing Then Owner.RaiseFinishButtonStateChange(Me, value)
        End Set
    End Property

    Public Property HasNextButton() As Boolean
        Get
            Return m_HasNext
        End Get
        Set(ByVal value As Boolean)
            m_HasNext = value
            If Owner IsNot Nothing Then Owner.RaiseNextButtonStateChange(Me, value)
        End Set
    End Property

    Public Property HasPreviousButton() As Boolean
        Get
            Return m_HasPrevious
        End Get
        Set(ByVal value As Boolean)
            m_HasPrevious = value
            If Owner IsNot Nothing Then Owner.RaisePreviousButtonStateChange(Me, value)
        End Set
    End Property

    Public Property HeaderCaption() As String
        Get
            Return m_HeaderCaption
        End Get
        Set(ByVal value As String)
            m_HeaderCaption = value
            If Owner IsNot Nothing Then Owner.RaiseChanged()
        End Set
    End Property

    Public Property SubHeaderCaption() As String
        Get
            Return m_SubHeaderCaption
        End Get
        Set(ByVal value As String)
            m_SubHeaderCaption = value
            If Owner IsNot Nothing Then Owner.RaiseChanged()
        End Set
    End Property

    Public Property PageStyle() As PageStyle
        Get
            Return m_PageStyle
        End Get
        Set(ByVal value As PageStyle)
            m_PageStyle = value
            If Owner IsNot Nothing Then Owner.RaiseChanged()
        End Set
    End Property
End Class
