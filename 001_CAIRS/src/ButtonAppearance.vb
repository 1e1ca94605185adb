' Holds one button's appearance: its kind, number, group, identifying GUID, virtual-button GUID,
' set-type button type and channel, plus a display string. The constructor fixes every field
' except the display text, and only the number, kind and display text can be changed afterwards.
' Equality depends on the button GUID alone, and ToString returns the display text, so list
' controls show that text for each item.
Imports System
Imports Unique
Public Class ButtonAppearance : Implements IEquatable(Of ButtonAppearance)

    Public Enum AppearanceType
        ''' <summary>
        ''' Empty comes first, so it has the value 0, which is also the default of an unset
        ''' AppearanceType field.
        ''' </summary>
        Empty
        Number
        Feature
        FkmFeature
        IntercomGroup
        CpuGroup
        ' Named by ButtonPropertiesDisplayNew (a virtual button's appearance); the next free value.
        Virtual
    End Enum

    Sub New(ByVal app As AppearanceType, ByVal buttonNumber As Integer, ByVal groupNumber As Integer, ByVal buttonGuid As Guid, virtualBtnGuid As Guid, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer)
        m_buttonNumber = buttonNumber
        m_appType = app
        m_groupNumber = groupNumber
        m_buttonGuid = buttonGuid
        m_virtBtnGuid = virtualBtnGuid
        m_buttonType = btnType
        m_buttonChannel = btnChannel
    End Sub

    Private m_buttonNumber As Integer
    ''' <summary>
    ''' This is the only field the constructor leaves unset, so it stays Nothing until ButtonDisplay
    ''' is assigned.
    ''' </summary>
    Private m_butDisplay As String
    Private m_appType As AppearanceType
    Private m_groupNumber As Integer
    Private m_buttonGuid As Guid
    Private m_virtBtnGuid As Guid
    Private m_buttonType As DTO.Table.SetTypeButton.ButtonType
    Private m_buttonChannel As Integer

    Friend Property ButtonNumber() As Integer
        Get
            Return (m_buttonNumber)
        End Get
        Set(ByVal value As Integer)
            m_buttonNumber = value
        End Set
    End Property

    Friend Property Appearance() As AppearanceType
        Get
            Return (m_appType)
        End Get
        Set(ByVal value As AppearanceType)
            m_appType = value
        End Set
    End Property

    Public ReadOnly Property ButtonType() As DTO.Table.SetTypeButton.ButtonType
        Get
            Return (m_buttonType)
        End Get
    End Property

    Public ReadOnly Property ButtonChannel() As Integer
        Get
            Return (m_buttonChannel)
        End Get
    End Property
    Friend Property ButtonDisplay() As String
        Get
            Return (m_butDisplay)
        End Get
        Set(ByVal value As String)
            m_butDisplay = value
        End Set
    End Property

    Friend ReadOnly Property GroupNumber() As Integer
        Get
            Return (m_groupNumber)
        End Get
    End Property

    Friend ReadOnly Property ButtonGuid() As Guid
        Get
            Return (m_buttonGuid)
        End Get
    End Property

    Public ReadOnly Property VirtualButtonGuid() As Guid
        Get
            Return m_virtBtnGuid
        End Get
    End Property

    ''' <summary>
    ''' This returns Nothing until ButtonDisplay has been set.
    ''' </summary>
    Public Overrides Function ToString() As String

        Return (ButtonDisplay)

    End Function

    ''' <summary>
    ''' Two appearances that share a ButtonGuid are equal even if their number, kind or channel
    ''' differ. The other argument must not be Nothing, because its ButtonGuid is read directly.
    ''' Generic list methods such as Contains and IndexOf use this comparison through the default
    ''' equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal other As ButtonAppearance) As Boolean Implements System.IEquatable(Of ButtonAppearance).Equals

        Dim retval As Boolean = False

        If Me.ButtonGuid = other.ButtonGuid Then
            retval = True
        End If

        Return (retval)

    End Function

End Class
