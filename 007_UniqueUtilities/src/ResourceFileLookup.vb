Imports System.Reflection
Imports System.Text
Imports System.Resources
Public Class ResourceFileLookup
    Private Shared m_ErrorsResourceManager As ResourceManager
    Private Shared m_NotificationResourceManager As ResourceManager
    ''' <summary>
    ''' Runs once, before the first use of the class. Any failure becomes "File does not exist."
    ''' Because it is thrown from a shared constructor, callers see TypeInitializationException and
    ''' the class stays unusable in that AppDomain.
    ''' </summary>
    Shared Sub New()
        '//This helper class 
        '//handles the raw strings from a resource 
        '//class as opposed to allowing direct access 
        '//through the enumeration...it also provides 
        '//custom string formatting for the string arguments 
        '//and allows allows multiple languages to be supported 
        '//in a never implemented fashion...I hope...
        Try
            If m_ErrorsResourceManager Is Nothing Then
                ' The ResourceManager constructor does not load the resources. A missing resource
                ' set shows up only when GetString is called.
                m_ErrorsResourceManager = New ResourceManager( _
                                 "Unique.Utilities.errors", _
                                 Assembly.Load("Unique.Utilities"))
            End If
            If m_NotificationResourceManager Is Nothing Then
                m_NotificationResourceManager = New ResourceManager( _
                                 "Unique.Utilities.notifications", _
                                 Assembly.Load("Unique.Utilities"))
            End If
        Catch ex As Exception
            Throw New Exception("File does not exist.")
        End Try

    End Sub


    ''' <summary>
    ''' Member names are the resource keys, so renaming a member changes which string is looked up.
    ''' The same applies to every enum below.
    ''' </summary>
    Public Enum SerialErrors
        SerialArgument
        SerialArgumentOutOfRange
        SerialInvalidOperation
        SerialIO
        SerialOpenInvalidOperation
        SerialTimeout
        SerialUnauthorizedAccess
    End Enum
    Public Enum IPErrors
        IPArgument
        IPArgumentOutOfRange
        IPInvalidOperation
        IPIO
        IPNotSupported
        IPObjectDisposed
        IPSocket
    End Enum
    Public Enum GeneralErrors
        ArgumentNull
        ArgumentsNull
        DatabaseConnectionFailed
        DuplicateKeyArgumentException
        DisconnectingFromSwitch
        GeneralError
        OutOfMemory
        Security
        WebServiceConnectionFailed
        WebServiceConnectionInterrupted
    End Enum
    Public Enum Nofications
        DatabaseConnectionSucceded
        WebServiceConnectionSucceeded
    End Enum
    Public Shared Function GetErrorMessage(ByVal name As SerialErrors, ByVal ex As Exception, ByVal ParamArray args() As String) As String
        Return CreateErrorMessage(name.ToString, ex, args)
    End Function
    Public Shared Function GetErrorMessage(ByVal name As IPErrors, ByVal ex As Exception, ByVal ParamArray args() As String) As String
        Return CreateErrorMessage(name.ToString, ex, args)
    End Function
    Public Shared Function GetErrorMessage(ByVal name As GeneralErrors, ByVal ex As Exception _
                                           , ByVal ParamArray args() As String) As String
        Return CreateErrorMessage(name.ToString, ex, args)
    End Function
    Private Shared Function CreateErrorMessage(ByVal name As String, ByVal ex As Exception, ByVal ParamArray args() As String) As String
        '//Lookup the string value using the enumerations name value
        Dim Value As String = m_ErrorsResourceManager.GetString(name)

        '//Check if we got a null or zero-length string, and if so
        '//use the inner exception (if available) or a default
        '//error message
        If String.IsNullOrEmpty(Value) Then
            If ex Is Nothing Then
                '//Use a default error message
                Value = String.Format("Generic {0} error occurred.", name)
            Else
                Value = ex.Message
            End If
        Else
            '//Format the string using the given arguments
            '//String.Format will ignore any extras
            Value = String.Format(Value, args)
        End If

        '//Return the result of the lookup and formatting
        Return Value
    End Function

    Public Shared Function GetNotificationMessage(ByVal name As Nofications, ByVal ParamArray args() As String) As String
        Return CreateNotificationMessage(name.ToString, args)
    End Function
    Private Shared Function CreateNotificationMessage(ByVal name As String, ByVal ParamArray args() As String) As String
        '//Lookup the string value using the enumerations name value
        Dim Value As String = m_NotificationResourceManager.GetString(name)

        '//Format the string using the given arguments
        '//String.Format will ignore any extras
        Value = String.Format(Value, args)
        '//Return the result of the lookup and formatting
        Return Value
    End Function

End Class
