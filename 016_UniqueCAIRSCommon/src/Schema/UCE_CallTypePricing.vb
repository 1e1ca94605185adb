' Defines per-call-type pricing rows within a call pricing group and builds their constraints,
' foreign keys and indexes on a DataSet. Each row holds period lengths and costs, grace time, an
' adjustment and a dial codes group link. DBFields builds the field list once, and every name
' lookup goes through DBFieldItem and Fn, keyed by the Fields enum name. GetChanges reports one
' schema change item for the dial codes column. The DataSet methods read this table from the
' DataSet passed in, so it must already be there.
Option Strict On
Option Explicit On

Imports System.Data

Imports Unique.Utilities

Namespace Schema
Partial Public Class UCE_CallTypePricing : Implements Unique.Utilities.IClsDataDefinition, IClsChangedSchema, IClsDatabaseSchema

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        ' This recreates the cached collection on each call; DBFields guards against rebuilding
        ' it.
        m_DbFields = New Unique.Utilities.DBFieldCollection

        With m_DbFields
            ' The empty positional argument skips one constructor parameter so that
            ' DbFieldDefault.NewGuid is passed as this field's default.
            .Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), , DbFieldDefault.NewGuid))
            ' The relationship built here points at the GUID column of UCE_CallTypes, the same
            ' column that UCE_CallTypes.RelateToGUID keys against in CreateForeignKeyConstraints.
            .Add(New Unique.Utilities.DBField(TableName, Fields.CallTypeGUID.ToString(), True,
                p_dataType:=GetType(Guid), p_schemaRelationship:=UCE_CallTypes.GUIDRelationship(),
                p_fieldDescription:="Relationship to the call type that this pricing information applies to."))
            .Add(New Utilities.DBField(TableName, Fields.CallPricingGroupGUID.ToString(), True, p_dataType:=GetType(Guid), p_schemaRelationship:=UCE_CallPricingGroup.GUIDRelationship,
                p_fieldDescription:="GUID of related Call Pricing Group."))
            ' Periods are whole numbers held as Integer, while the costs are Single, so costs
            ' carry single-precision rounding.
            .Add(New Unique.Utilities.DBField(TableName, Fields.First_Period.ToString(), True, p_dataType:=GetType(Integer),
                p_fieldDescription:="First period of call to be priced, in seconds."))
            .Add(New Unique.Utilities.DBField(TableName, Fields.First_Cost.ToString(), True, p_dataType:=GetType(Single),
                p_fieldDescription:="Cost of first period."))
            .Add(New Unique.Utilities.DBField(TableName, Fields.Other_Period.ToString(), True, p_dataType:=GetType(Integer),
                p_fieldDescription:="Subsequent periods of call to be priced, in seconds."))
            .Add(New Unique.Utilities.DBField(TableName, Fields.Other_Cost.ToString(), True, p_dataType:=GetType(Single),
                p_fieldDescription:="Cost of subsequent periods."))
            ' Grace_Time and Adjustment are Byte columns, which limits each to 0 through 255.
            .Add(New Unique.Utilities.DBField(TableName, Fields.Grace_Time.ToString(), True, p_dataType:=GetType(Byte),
                p_fieldDescription:="Grace time of call, Default = 15."))
            .Add(New Unique.Utilities.DBField(TableName, Fields.Adjustment.ToString(), True, p_dataType:=GetType(Byte),
                p_fieldDescription:="Adjustment of call, Default = 10."))
            .Add(New Unique.Utilities.DBField(TableName, Fields.DialCodesGroupGUID.ToString(), False, p_dataType:=GetType(Guid), p_schemaRelationship:=UCE_DialCodesGroup.GUIDRelationship,
                p_fieldDescription:="GUID of related Rate Table GUID."))
            ' DbFieldDefault.Zero on a Boolean column gives False, so zone billing stays off
            ' unless a row sets it.
            .Add(New Unique.Utilities.DBField(TableName, Fields.Use_Zone_Billing.ToString(), True, GetType(Boolean), , DbFieldDefault.Zero,
                p_fieldDescription:="Use pricing based off of Rate Table."))
        End With
        Return m_DbFields
    End Function

    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim oChanges As New List(Of Utility.ChangeSchemaItem)
        ' This links the name RateTableGUID to the DialCodesGroupGUID field name under a fixed
        ' date. Taking the second name from the enum keeps it in step if the member is renamed.
        Dim change1 As New Utility.ChangeSchemaItem("RateTableGUID", Fields.DialCodesGroupGUID.ToString, #6/23/2009#)

        oChanges.Add(change1)

        Return oChanges
    End Function

    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' GetFields runs only while the cache is empty, that is, on the first read.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        With Me
            Dim FieldsToRelateOn() As String
            ' Set 1

            FieldsToRelateOn = {.Fn(Fields.GUID)}
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(.TableName), FieldsToRelateOn)

            ' This composite key allows one pricing row per call type within each call pricing
            ' group. The same call type may still appear once in every other group.
            FieldsToRelateOn = {.Fn(Fields.CallTypeGUID), .Fn(Fields.CallPricingGroupGUID)}
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(.TableName), FieldsToRelateOn)

        End With
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Call of Call Pricing Group GUID
        UCE_CallPricingGroup.RelateToGroupGUID(dsNew, TableName, Fn(Fields.CallPricingGroupGUID), Rule.None, Rule.None)

        ' Unlike the other two links, the dial codes link passes Rule.SetNull as its delete rule.
        ' In a DataSet, that sets DialCodesGroupGUID to DBNull on the pricing rows that pointed at
        ' a deleted group.
        UCE_DialCodesGroup.RelateToGroupGUID(dsNew, TableName, Fn(Fields.DialCodesGroupGUID), Rule.SetNull, Rule.None)

        ' Call of Call Type GUID
        UCE_CallTypes.RelateToGUID(dsNew, TableName, Fn(Fields.CallTypeGUID), Rule.None, Rule.None)

    End Sub

    ''' <summary>
    ''' Each foreign key column gets its own non-unique index so rows can be found by group alone or
    ''' by call type alone; the pair is already covered by the composite unique constraint.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        '
        ' Call of Call Pricing Group GUID
        '
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.CallPricingGroupGUID)})
        '
        ' Call of CallType_GUID
        '
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.CallTypeGUID)})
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
            ' The permanent column name is returned through the implicit Fn variable unless a
            ' table-qualified name is requested.
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Return TableName & "." & Fn
            End If
        End Get
    End Property

    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' The output is the table-qualified column, then Operator, then Value, joined with nothing
        ' added between them.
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

    ''' <summary>
    ''' GetFields adds only eleven members, GUID through Use_Zone_Billing. Because DBFieldItem and
    ''' Fn look up by enum name, only those eleven have an entry in DBFields.
    ''' </summary>
    Public Enum Fields
        GUID
        CallTypeGUID
        CallPricingGroupGUID
        First_Period
        First_Cost
        Other_Period
        Other_Cost
        Grace_Time
        Adjustment
        DialCodesGroupGUID
        Use_Zone_Billing
        StdAnswerDuration
        StdUnanswerDuration
        StdUnansweredPrice
        StdAnsweredPrice
        PricePer
        Calile
        IsAutoInsert
    End Enum
End Class
End Namespace
