' Markup that schema classes put on their Fields enum members beside
' DBFieldDefinitionAttribute: the special kind of content a field holds (LatePaymentNoticeBody's
' HTML document body) and the enum whose values a field stores
' (PreventiveMaintenanceJobProcessRecordLog.Record_Type).
Namespace Schema

    ''' <summary>The special kinds of content a field can hold.</summary>
    Public Enum FieldSpecialType
        ''' <summary>An HTML document body, edited as a note.</summary>
        HTMLNote
    End Enum

    ''' <summary>The special kind of content a field holds.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class FieldSpecialTypeInfoAttribute
        Inherits Attribute

        Public ReadOnly Property SpecialType As FieldSpecialType

        Public Sub New(ByVal specialType As FieldSpecialType)
            Me.SpecialType = specialType
        End Sub
    End Class

    ''' <summary>The enum whose values a field stores.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DbTypeEnumAttribute
        Inherits Attribute

        Public ReadOnly Property EnumType As Type

        Public Sub New(ByVal enumType As Type)
            Me.EnumType = enumType
        End Sub
    End Class

End Namespace
