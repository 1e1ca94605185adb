' Markup that schema classes put on their Fields enum members and view classes, beside
' DBFieldDefinitionAttribute: the type a field's dropdown is filled from, the schema class a field
' relates to, and whether a view's field names are set up from its Fields enum.
Namespace Schema

    ''' <summary>The type a field's dropdown is filled from: an enum of the values, or a dropdown manager class.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DropdownManagerAttribute
        Inherits Attribute

        Public ReadOnly Property DropdownType As Type

        Public Sub New(ByVal dropdownType As Type)
            Me.DropdownType = dropdownType
        End Sub
    End Class

    ''' <summary>The schema class whose GUID a field holds.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DBFieldSchemaRelationshipAttribute
        Inherits Attribute

        Public ReadOnly Property RelatedSchema As Type

        Public Sub New(ByVal relatedSchema As Type)
            Me.RelatedSchema = relatedSchema
        End Sub

        ''' <summary>
        ''' A field whose dropdown comes from another schema filtered by one of the record's own fields,
        ''' as a building picked from BuildingSiteView by the record's SiteGUID.
        ''' </summary>
        Public Sub New(ByVal relatedSchema As Type, ByVal dropdownSchema As Type, ByVal filterFieldName As String, ByVal limitDropdownResults As Boolean)
            Me.New(relatedSchema)
            Me.DropdownSchema = dropdownSchema
            Me.FilterFieldName = filterFieldName
            Me.LimitDropdownResults = limitDropdownResults
        End Sub

        Public ReadOnly Property DropdownSchema As Type
        Public ReadOnly Property FilterFieldName As String
        Public ReadOnly Property LimitDropdownResults As Boolean
    End Class

    ''' <summary>Whether a view's field names are set up from the members of its Fields enum.</summary>
    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False)>
    Public Class DBField_InitializeFieldNamesAttribute
        Inherits Attribute

        Public ReadOnly Property InitializeFieldNames As Boolean

        Public Sub New(ByVal initializeFieldNames As Boolean)
            Me.InitializeFieldNames = initializeFieldNames
        End Sub
    End Class

End Namespace
