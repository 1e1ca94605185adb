Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class errors

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Unique.Utilities.errors", GetType(errors).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property ArgumentNull() As String
            Get
                Return ResourceManager.GetString("ArgumentNull", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ArgumentsNull() As String
            Get
                Return ResourceManager.GetString("ArgumentsNull", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatabaseConnectionFailed() As String
            Get
                Return ResourceManager.GetString("DatabaseConnectionFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisconnectingFromSwitch() As String
            Get
                Return ResourceManager.GetString("DisconnectingFromSwitch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DuplicateKeyArgumentException() As String
            Get
                Return ResourceManager.GetString("DuplicateKeyArgumentException", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeneralError() As String
            Get
                Return ResourceManager.GetString("GeneralError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IPArgument() As String
            Get
                Return ResourceManager.GetString("IPArgument", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IPArgumentOutOfRange() As String
            Get
                Return ResourceManager.GetString("IPArgumentOutOfRange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IPInvalidOperation() As String
            Get
                Return ResourceManager.GetString("IPInvalidOperation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IPIO() As String
            Get
                Return ResourceManager.GetString("IPIO", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IPNotSupported() As String
            Get
                Return ResourceManager.GetString("IPNotSupported", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IPObjectDisposed() As String
            Get
                Return ResourceManager.GetString("IPObjectDisposed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IPSocket() As String
            Get
                Return ResourceManager.GetString("IPSocket", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListenerAcceptSocket() As String
            Get
                Return ResourceManager.GetString("ListenerAcceptSocket", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListenerInvalidOperation() As String
            Get
                Return ResourceManager.GetString("ListenerInvalidOperation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListenerStartSocket() As String
            Get
                Return ResourceManager.GetString("ListenerStartSocket", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ListenerStopSocket() As String
            Get
                Return ResourceManager.GetString("ListenerStopSocket", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SerialArgument() As String
            Get
                Return ResourceManager.GetString("SerialArgument", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SerialArgumentOutOfRange() As String
            Get
                Return ResourceManager.GetString("SerialArgumentOutOfRange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SerialInvalidOperation() As String
            Get
                Return ResourceManager.GetString("SerialInvalidOperation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SerialIO() As String
            Get
                Return ResourceManager.GetString("SerialIO", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SerialOpenInvalidOperation() As String
            Get
                Return ResourceManager.GetString("SerialOpenInvalidOperation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SerialTimeout() As String
            Get
                Return ResourceManager.GetString("SerialTimeout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SerialUnauthorizedAccess() As String
            Get
                Return ResourceManager.GetString("SerialUnauthorizedAccess", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SslAuthentication() As String
            Get
                Return ResourceManager.GetString("SslAuthentication", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SslAuthInvalidOperation() As String
            Get
                Return ResourceManager.GetString("SslAuthInvalidOperation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SslInvalidOperation() As String
            Get
                Return ResourceManager.GetString("SslInvalidOperation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SslIO() As String
            Get
                Return ResourceManager.GetString("SslIO", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SslNotSupported() As String
            Get
                Return ResourceManager.GetString("SslNotSupported", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SslObjectDisposed() As String
            Get
                Return ResourceManager.GetString("SslObjectDisposed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SslPlatformNotSupported() As String
            Get
                Return ResourceManager.GetString("SslPlatformNotSupported", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SslReadNotSupported() As String
            Get
                Return ResourceManager.GetString("SslReadNotSupported", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SslStreamInvalidOperation() As String
            Get
                Return ResourceManager.GetString("SslStreamInvalidOperation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WebServiceConnectionFailed() As String
            Get
                Return ResourceManager.GetString("WebServiceConnectionFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WebServiceConnectionInterrupted() As String
            Get
                Return ResourceManager.GetString("WebServiceConnectionInterrupted", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
