' Describes one field of a business object as shown in a display. It holds the property name, the
' standard and custom caption, the data type and whether the field is a dropdown. It also keeps a
' separate flag for each source that can hide the field or make it read-only. Instances are built
' from attribute metadata, and the system, profile and user overlays then set their flags.
' IsVisible and IsReadOnly therefore combine every layer at once.
Imports Unique.Base
Imports WelbeNex.Security
Imports Unique.Utilities.Search

Namespace BO.Customization
    Friend Class DisplayFieldBindingInfo
        Implements IDisplayFieldBindingInfo
        ''' <summary>
        ''' Set only through the constructor, and PropertyName and StandardCaption expose these
        ''' values without setters.
        ''' </summary>
        Dim m_propertyName As String
        Dim m_standardCaption As String

        Public Sub New(p_propertyName As String, p_standardCaption As String)
            m_propertyName = p_propertyName
            m_standardCaption = p_standardCaption
        End Sub

        Public ReadOnly Property PropertyName As String Implements IDisplayFieldBindingInfo.PropertyName
            Get
                Return m_propertyName
            End Get
        End Property

        Public ReadOnly Property StandardCaption As String Implements IDisplayFieldBindingInfo.StandardCaption
            Get
                Return m_standardCaption
            End Get
        End Property

        Public Property CustomCaption As String Implements IDisplayFieldBindingInfo.CustomCaption

        Public Property ScaffoldColumn As Boolean Implements IDisplayFieldBindingInfo.ScaffoldColumn

        Public Property HiddenByProfile As Boolean Implements IDisplayFieldBindingInfo.HiddenByProfile

        Public Property HiddenBySystem As Boolean Implements IDisplayFieldBindingInfo.HiddenBySystem

        Public Property HiddenByUser As Boolean Implements IDisplayFieldBindingInfo.HiddenByUser

        ''' <summary>
        ''' The field is visible only when no flag hides it; for example, ScaffoldColumn False,
        ''' HiddenBySystem False and HiddenByProfile True give False.
        ''' </summary>
        Public ReadOnly Property IsVisible As Boolean Implements IDisplayFieldBindingInfo.IsVisible
            Get
                Return _
                    Not ScaffoldColumn AndAlso
                    Not HiddenBySystem AndAlso
                    Not HiddenByProfile AndAlso
                    Not HiddenByUser
            End Get
        End Property

        Public Property PropertyIsReadOnly As Boolean Implements IDisplayFieldBindingInfo.PropertyIsReadOnly

        Public Property ReadOnlyByProfile As Boolean Implements IDisplayFieldBindingInfo.ReadOnlyByProfile

        Public Property ReadOnlyBySystem As Boolean Implements IDisplayFieldBindingInfo.ReadOnlyBySystem

        ''' <summary>
        ''' The field is read-only when any one of the three sources says so, so a writable property
        ''' that a profile marks read-only still gives True.
        ''' </summary>
        Public ReadOnly Property IsReadOnly As Boolean Implements IDisplayFieldBindingInfo.IsReadOnly
            Get
                Return (PropertyIsReadOnly OrElse ReadOnlyBySystem) OrElse ReadOnlyByProfile
            End Get
        End Property

        Public Property IsDropdown As Boolean Implements IDisplayFieldBindingInfo.IsDropdown

        ''' <summary>
        ''' Returns the property name, not a caption.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PropertyName
        End Function

        Public Property DataType As Type Implements IDisplayFieldBindingInfo.DataType
    End Class
End Namespace
