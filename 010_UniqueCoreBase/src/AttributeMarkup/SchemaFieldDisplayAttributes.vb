' Markup that the schema classes of Unique.CAIRS.Common put on their Fields enum members for the
' way a field shows and is entered: its dropdown and calculated name, its letter case, its size and
' whether it shows as currency.

Namespace AttributeMarkup
    ''' <summary>The schema class a grid dropdown of the field launches, and the name of the function that calculates its text.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DisplayComponentsAttribute
        Inherits Attribute

        Public Property UseWinGridDropdownClickToLaunchSchemaClass As String
        Public Property CalculateName As String
    End Class

    ''' <summary>The letter case a field's text is entered in.</summary>
    Public Enum CharacterCasingTypes
        Upper
        Lower
    End Enum

    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class CharacterCasingAttribute
        Inherits Attribute

        Public ReadOnly Property Casing As CharacterCasingTypes

        Public Sub New(ByVal casing As CharacterCasingTypes)
            Me.Casing = casing
        End Sub
    End Class

    ''' <summary>The number of characters a field holds.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class SizeAttribute
        Inherits Attribute

        Public ReadOnly Property Size As Integer

        Public Sub New(ByVal size As Integer)
            Me.Size = size
        End Sub
    End Class

    ''' <summary>Whether a field shows with the currency format mask.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class CurrenyFormatMaskAttribute
        Inherits Attribute

        Public ReadOnly Property UseCurrencyMask As Boolean

        Public Sub New(ByVal useCurrencyMask As Boolean)
            Me.UseCurrencyMask = useCurrencyMask
        End Sub
    End Class
End Namespace
