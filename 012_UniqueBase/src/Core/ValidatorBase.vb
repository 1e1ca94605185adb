' Abstract, serializable base that stores a validation outcome in three fields behind read-write
' properties whose accessors do no checking; editor browsing hides it from IntelliSense listings.
Imports System.ComponentModel

Namespace Core
    ''' <summary>
    ''' Holds one validation result. A new validator starts valid, not required, and with no error
    ''' text.
    ''' </summary>
    <Serializable()>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
    Public MustInherit Class ValidatorBase
        Dim _valid As Boolean = True
        Dim _required As Boolean
        Dim _error As String

        Public Property Valid As Boolean
            Get
                Return _valid
            End Get
            Set(value As Boolean)
                _valid = value
            End Set
        End Property

        ''' <summary>
        ''' Protected Friend, so only derived types or code in the same assembly can read or set
        ''' this flag.
        ''' </summary>
        Protected Friend Property Required As Boolean
            Get
                Return _required
            End Get
            Set(value As Boolean)
                _required = value
            End Set
        End Property

        ''' <summary>
        ''' Brackets escape the Error keyword so it can serve as the property name.
        ''' </summary>
        Public Property [Error] As String
            Get
                Return _error
            End Get
            Set(value As String)
                _error = value
            End Set
        End Property
    End Class

End Namespace
