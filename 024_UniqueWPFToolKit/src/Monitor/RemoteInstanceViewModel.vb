' Holds the live display state of one remote instance as WPF dependency properties, so bindings
' update when values change. Each CLR wrapper reads and writes its registered property. The string
' getters route the stored value through StringManip.ObjectToString, and the date getter routes it
' through ConvHelper.TryDate. Guid sits outside the property system as a plain auto-property.
Imports System.Windows
Imports Unique.Utilities

Namespace Monitor
    Public Class RemoteInstanceViewModel
        Inherits DependencyObject

        ''' <summary>
        ''' As an ordinary auto-property, setting Guid raises no change notification, so bindings to
        ''' it will not refresh.
        ''' </summary>
        Public Property Guid As Guid

        Public Shared ReadOnly ComputerNameProperty As DependencyProperty = DependencyProperty.Register("ComputerName", GetType(String), GetType(RemoteInstanceViewModel), New FrameworkPropertyMetadata(String.Empty))
        Public Shared ReadOnly VersionProperty As DependencyProperty = DependencyProperty.Register("Version", GetType(String), GetType(RemoteInstanceViewModel), New FrameworkPropertyMetadata(String.Empty))
        ''' <summary>
        ''' A new instance reports Initializing until a caller assigns another Status.
        ''' </summary>
        Public Shared ReadOnly StatusProperty As DependencyProperty = DependencyProperty.Register("Status", GetType(Status), GetType(RemoteInstanceViewModel), New FrameworkPropertyMetadata(Status.Initializing))
        ''' <summary>
        ''' Registered without metadata, so the default is the property type's default, Nothing for
        ''' Date?.
        ''' </summary>
        Public Shared ReadOnly LastResponseDateTimeProperty As DependencyProperty = DependencyProperty.Register("LastResponseDateTime", GetType(Date?), GetType(RemoteInstanceViewModel))
        ''' <summary>
        ''' Unlike its siblings this uses PropertyMetadata, but no framework flags are set on any of
        ''' them, so the default of String.Empty behaves the same.
        ''' </summary>
        Public Shared ReadOnly AdditionalInformationProperty As DependencyProperty = DependencyProperty.Register("AdditionalInformation", GetType(String), GetType(RemoteInstanceViewModel), New PropertyMetadata(String.Empty))

        Public Property ComputerName As String
            Get
                Return StringManip.ObjectToString(GetValue(ComputerNameProperty))
            End Get
            Set(value As String)
                SetValue(ComputerNameProperty, value)
            End Set
        End Property
        Public Property Version As String
            Get
                Return StringManip.ObjectToString(GetValue(VersionProperty))
            End Get
            Set(value As String)
                SetValue(VersionProperty, value)
            End Set
        End Property
        Public Property Status As [Status]
            Get
                ' DirectCast is sound only because registration restricts stored values to Status.
                Return DirectCast(GetValue(StatusProperty), Status)
            End Get
            Set(value As [Status])
                SetValue(StatusProperty, value)
            End Set
        End Property
        Public Property LastResponseDateTime As Date?
            Get
                Return ConvHelper.TryDate(GetValue(LastResponseDateTimeProperty))
            End Get
            Set(value As Date?)
                SetValue(LastResponseDateTimeProperty, value)
            End Set
        End Property
        Public Property AdditionalInformation As String
            Get
                Return StringManip.ObjectToString(GetValue(AdditionalInformationProperty))
            End Get
            Set(value As String)
                SetValue(AdditionalInformationProperty, value)
            End Set
        End Property

    End Class
End Namespace
