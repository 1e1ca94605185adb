' Defines the call type table and supplies the helpers that other schema classes use to point at
' it. The table holds a unique Call_Type name, a type-of-service link, and billing and visibility
' flags. GUIDRelationship returns a relationship description built on a fresh UCE_CallTypes, and
' RelateToGUID adds a foreign key from any table's column to this table's GUID.
' UCE_CallTypePricing uses both: the first in its field list and the second in its foreign keys.
' The DataSet methods expect this table to be in the DataSet passed in already.
Option Strict On
Option Explicit On

Imports System.Data

Imports Unique.Utilities

Namespace Schema
Partial Public Class UCE_CallTypes : Implements Unique.Utilities.IClsDataDefinition, IClsChangedSchema, IClsDatabaseSchema

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection

        With m_DbFields
            .Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), , DbFieldDefault.NewGuid))
            ' Call_Type text is capped at 255 characters through p_maxLength, and
            ' CreateTableConstraints makes it unique.
            .Add(New Unique.Utilities.DBField(TableName, Fields.Call_Type.ToString(), True, p_dataType:=GetType(String), p_maxLength:=255,
                p_fieldDescription:="Call Type Identifier"))
            ' The relationship from TypeOfService.GUIDRelationship matches the foreign key that
            ' CreateForeignKeyConstraints adds on this same column.
            .Add(New Unique.Utilities.DBField(TableName, Fields.TypeOfServiceGUID.ToString(), False, p_dataType:=GetType(Guid), p_schemaRelationship:=TypeOfService.GUIDRelationship,
                p_fieldDescription:="Provides a reference to the Type of Service given for services provided."))


            ' DbFieldDefault.Zero gives this Boolean a default of False.
            .Add(New Unique.Utilities.DBField(TableName, Fields.Do_Not_Bill.ToString(), False, GetType(Boolean), , DbFieldDefault.Zero,
                p_fieldDescription:="Determines whether or not a call type is billed."))

            ' Named by 018's UCE_CallTypes DAO, which lists the call types hidden from customers (False). Nullable, session-8 ruling.
            .Add(New Unique.Utilities.DBField(TableName, Fields._Customer_Visibility.ToString(), False, GetType(Boolean), , DbFieldDefault.AllowNull,
                p_fieldDescription:="Determines whether or not a call type is visible to customers."))

        End With

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The field list is built once, on the first read, and reused afterwards.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        With Me
            Dim FieldsToRelateOn() As String

            FieldsToRelateOn = {.Fn(Fields.GUID)}
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(.TableName), FieldsToRelateOn)

            ' This second single-column constraint is separate from the GUID key: no two call
            ' types may share the same Call_Type text.
            FieldsToRelateOn = {.Fn(Fields.Call_Type)}
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(.TableName), FieldsToRelateOn)

        End With
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None for both delete and update takes no action on call types when a type of
        ' service changes or is removed.
        TypeOfService.RelateToGUID(dsNew, TableName, Fn(Fields.TypeOfServiceGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' This non-unique index supports lookups of call types by type of service.
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.TypeOfServiceGUID)})
    End Sub

    '''''''''''''''''''''''''''''''
    '
    '   PUBLIC (INTERNAL) GETFN FUNCTIONS
    '
    '/////////////////////////////
    '
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            ' This returns the permanent column name, or TableName, a dot and that name when
            ' IncludeTableInName is True.
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Return TableName & "." & Fn
            End If
        End Get
    End Property

    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' For example, SQLJoin(Fields.Call_Type, " = ", "@t") yields "<TableName>.<PermName> =
        ' @t".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim msp As New Meta.DBSchema.MetaSchemaProperties
        msp.ActionClass.Add("ActiveCalls")
        Return msp
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Provides the default rate tables for pricing various call types."
        End Get
    End Property

    Friend Shared Function GUIDRelationship(Optional ByVal customFieldName As String = Nothing) As DBField.SchemaRelationship
        ' A new instance supplies this table's definition to the relationship; because the method
        ' is Shared, callers need no instance of their own.
        Dim oCEER As New UCE_CallTypes
        ' The GUID key and the Call_Type column are both named from the enum, so renaming a member
        ' keeps the relationship in step.
        Dim csr As New DBField.SchemaRelationship(oCEER, UCE_CallTypes.Fields.GUID.ToString(), False, UCE_CallTypes.Fields.Call_Type.ToString())
        ' In VB, comparing a string with <> treats Nothing as equal to String.Empty, so both the
        ' default Nothing and an empty string leave CustomTranslatedFieldName unset.
        If customFieldName <> String.Empty Then
            csr.CustomTranslatedFieldName = customFieldName
        End If
        Return csr
    End Function

    Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As System.Data.Rule, UpdateRule As System.Data.Rule)
        ' This relates p_GUIDFieldToRelate in p_TableToRelate to this table's GUID. The omitted
        ' argument between DeleteRule and UpdateRule keeps the helper's own default.
        Dim oCE_CallType As New UCE_CallTypes
        Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew,
                            p_TableToRelate,
                            oCE_CallType.TableName,
                            p_GUIDFieldToRelate,
                            oCE_CallType.Fn(UCE_CallTypes.Fields.GUID), DeleteRule, , UpdateRule)
    End Sub

    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim oChanges As New List(Of Utility.ChangeSchemaItem)

        'Call Type IsReimbursable Field
        oChanges.Add(New Utility.ChangeSchemaItem("Is_Reimbursable", #7/31/2010#))

        Return oChanges
    End Function

    ''' <summary>
    ''' GetFields adds only GUID, Call_Type, TypeOfServiceGUID, Do_Not_Bill and
    ''' _Customer_Visibility, so just those five resolve through DBFieldItem and Fn.
    ''' </summary>
    Public Enum Fields
        GUID
        Call_Type
        TypeOfServiceGUID
        Do_Not_Bill
        CallType
        TypeofService
        Pricing
        CallTypeAutoBill
        _Customer_Visibility
    End Enum
End Class
End Namespace
