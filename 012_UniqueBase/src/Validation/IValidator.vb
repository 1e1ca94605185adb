' Holds typed validators that check one value and report the outcome through the Valid and Error
' members inherited from ValidatorBase. Each override first calls the base Validate, which resets
' Valid to True and Error to empty. It then sets Error when a rule fails and derives Valid from
' whether Error is empty. The numeric validators test an inclusive range, and the string validator
' tests length and requiredness.
Namespace Validation
''' <summary>
''' Validator object
''' </summary>
''' <typeparam name="DataType"></typeparam>
''' <remarks></remarks>
<Serializable()>
Public MustInherit Class Validator(Of DataType)
    Inherits Base.Core.ValidatorBase

    ''' <summary>
    ''' Resets the result state. Overrides call this before their own checks so that an Error from
    ''' an earlier call does not carry over.
    ''' </summary>
    Public Overridable Function Validate(ByVal value As DataType) As Boolean
        Valid = True
        [Error] = ""
        Return Valid
    End Function
End Class

<Serializable()>
Public Class ByteValidator
    Inherits Validator(Of Byte)
    Public Property MinValue As Byte
    Public Property MaxValue As Byte

    Public Overrides Function Validate(value As Byte) As Boolean
        MyBase.Validate(value)
        ' The range is inclusive. With MinValue 10 and MaxValue 20, both 10 and 20 pass, while 25
        ' fails with "Input must be between 10 and 20".
        If value < Me.MinValue OrElse value > Me.MaxValue Then
            [Error] = String.Format("Input must be between {0} and {1}", Me.MinValue, Me.MaxValue)
        End If
        Valid = String.IsNullOrEmpty([Error])
        Return Valid
    End Function

    ''' <summary>
    ''' The defaults cover the whole Byte range, so a validator built without bounds accepts every
    ''' value.
    ''' </summary>
    Public Sub New(Optional minValue As Byte = Byte.MinValue,
                   Optional maxValue As Byte = Byte.MaxValue,
                   Optional required As Boolean = True)
        Me.MinValue = minValue
        Me.MaxValue = maxValue
        Me.Required = required
    End Sub
End Class

<Serializable()>
Public Class DateTimeValidator
    Inherits Validator(Of Date)
    Public Property MinDateTime As Date
    Public Property MaxDateTime As Date

    Public Overrides Function Validate(value As Date) As Boolean
        Return MyBase.Validate(value)
    End Function

    Public Sub New(Optional minDateTime As Date = #1/1/1900#,
    Optional maxDateTime As Date = #12/31/9999#)
        Me.MinDateTime = minDateTime
        Me.MaxDateTime = maxDateTime
    End Sub
End Class

<Serializable()>
Public Class IntegerValidator
    Inherits Validator(Of Integer)
    Public Property MinValue As Integer
    Public Property MaxValue As Integer

    Public Overrides Function Validate(value As Integer) As Boolean
        MyBase.Validate(value)
        ' Same inclusive check as ByteValidator; with the default full-range bounds, any Integer
        ' passes.
        If value < Me.MinValue OrElse value > Me.MaxValue Then
            [Error] = String.Format("Input must be between {0} and {1}", Me.MinValue, Me.MaxValue)
        End If
        Valid = String.IsNullOrEmpty([Error])
        Return Valid
    End Function

    Public Sub New(Optional minValue As Integer = Integer.MinValue,
                   Optional maxValue As Integer = Integer.MaxValue,
                   Optional required As Boolean = True)
        Me.MinValue = minValue
        Me.MaxValue = maxValue
        Me.Required = required
    End Sub
End Class

<Serializable()>
Public Class LongValidator
    Inherits Validator(Of Long)
    Public Property MinValue As Long
    Public Property MaxValue As Long

    Public Overrides Function Validate(value As Long) As Boolean
        MyBase.Validate(value)
        ' Same inclusive range test, applied to Long values.
        If value < Me.MinValue OrElse value > Me.MaxValue Then
            [Error] = String.Format("Input must be between {0} and {1}", Me.MinValue, Me.MaxValue)
        End If
        Valid = String.IsNullOrEmpty([Error])
        Return Valid
    End Function

    Public Sub New(Optional minValue As Long = Long.MinValue,
                   Optional maxValue As Long = Long.MaxValue,
                   Optional required As Boolean = True)
        Me.MinValue = minValue
        Me.MaxValue = maxValue
        Me.Required = required
    End Sub
End Class

<Serializable()>
Public Class ShortValidator
    Inherits Validator(Of Short)
    Public Property MinValue As Short
    Public Property MaxValue As Short

    Public Overrides Function Validate(value As Short) As Boolean
        MyBase.Validate(value)
        ' Same inclusive range test, applied to Short values.
        If value < Me.MinValue OrElse value > Me.MaxValue Then
            [Error] = String.Format("Input must be between {0} and {1}", Me.MinValue, Me.MaxValue)
        End If
        Valid = String.IsNullOrEmpty([Error])
        Return Valid
    End Function

    Public Sub New(Optional minValue As Short = Short.MinValue,
                   Optional maxValue As Short = Short.MaxValue,
                   Optional required As Boolean = True)
        Me.MinValue = minValue
        Me.MaxValue = maxValue
        Me.Required = required
    End Sub
End Class

<Serializable()>
Public Class StringValidator
    Inherits Validator(Of String)
    ''' <summary>
    ''' A MaxLength of 0 means no upper limit, and a MinLength of 0 allows empty text.
    ''' </summary>
    Private _minLength As Integer = 0
    Private _maxLength As Integer = 0
    Public Property MinLength As Integer
        Get
            Return _minLength
        End Get
        Set(value As Integer)
            _minLength = value
        End Set
    End Property

    Public Property MaxLength As Integer
        Get
            Return _maxLength
        End Get
        Set(value As Integer)
            _maxLength = value
        End Set
    End Property

    Public Overrides Function Validate(value As String) As Boolean
        MyBase.Validate(value)
        ' Length is checked when the validator is optional or the text is non-empty. A required
        ' validator given Nothing or "" fails with "Field is required". An optional one treats
        ' Nothing as length 0, so a MinLength of 3 still rejects it.
        If Not Required OrElse Not String.IsNullOrEmpty(value) Then
            Dim length As Integer = If(value Is Nothing, 0, value.Length)
            ' The both-bounds message needs a length below MinLength and above a nonzero
            ' MaxLength, which can only happen when MinLength exceeds MaxLength. Otherwise a
            ' single-bound message is used: with MinLength 2 and MaxLength 5, "a" gets the
            ' at-least message and "abcdef" the no-more-than message.
            If length < Me.MinLength AndAlso Me.MaxLength <> 0 AndAlso length > Me.MaxLength Then
                [Error] = String.Format("Input must be between {0} and {1} characters in length", Me.MinLength, Me.MaxLength)
            ElseIf length < Me.MinLength Then
                [Error] = String.Format("Input must be at least {0} characters in length", Me.MinLength)
            ElseIf Me.MaxLength <> 0 AndAlso length > Me.MaxLength Then
                [Error] = String.Format("Input must be no more than {0} characters in length", Me.MaxLength)
            End If
        Else
            Valid = False
            [Error] = "Field is required"
        End If
        Valid = String.IsNullOrEmpty([Error])
        Return Valid
    End Function

    ''' <summary>
    ''' Unlike the numeric validators, strings default to not required and unbounded.
    ''' </summary>
    Public Sub New(Optional minLength As Integer = 0,
                   Optional maxLength As Integer = 0,
                   Optional required As Boolean = False)
        Me.MinLength = minLength
        Me.MaxLength = maxLength
        Me.Required = required
    End Sub
End Class
End Namespace
