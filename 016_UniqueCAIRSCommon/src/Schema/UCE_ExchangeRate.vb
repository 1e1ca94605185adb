' Defines currency exchange rates kept per call pricing group and date, and builds their keys and
' index on a DataSet. DBFields builds the fields once, and DBFieldItem and Fn resolve names by
' enum member name. GetChanges reports two schema change items, one for the date column and one
' for the rate column. GUIDRelationship lets other schema classes describe a link to this table's
' GUID.
Option Strict On
Option Explicit On

Imports System.Data

Imports Unique.Utilities

Namespace Schema
Partial Public Class UCE_ExchangeRate : Implements Unique.Utilities.IClsDataDefinition, IClsChangedSchema, IClsDatabaseSchema

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        ' GetFields replaces the cache whenever it is called, so only DBFields should trigger it.
        m_DbFields = New Unique.Utilities.DBFieldCollection

        With m_DbFields

            .Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), , DbFieldDefault.NewGuid))
            ' The data type is passed positionally here rather than as p_dataType, filling the
            ' same parameter that the other fields name explicitly.
            .Add(New Unique.Utilities.DBField(TableName, Fields.CallPricingGroupGUID.ToString(), True, GetType(Guid), p_schemaRelationship:=UCE_CallPricingGroup.GUIDRelationship,
                p_fieldDescription:="GUID of related Call Pricing Group."))
            .Add(New Unique.Utilities.DBField(TableName, Fields.Conversion_Date.ToString(), False, GetType(DateTime),
                p_fieldDescription:="Provides the date the rate is set."))
            ' The rate is stored as a Double, unlike the Single cost columns in
            ' UCE_CallTypePricing.
            .Add(New Unique.Utilities.DBField(TableName, Fields.Conversion_Rate.ToString(), True, p_dataType:=GetType(Double),
                p_fieldDescription:="Provides the currency rate to multiply against the original cost."))

        End With

        Return m_DbFields
    End Function

    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim oChanges As New List(Of Utility.ChangeSchemaItem)
        ' These two items link the names DateOfRate and ConversionRate to the current date and
        ' rate field names, both under the same fixed date.
        Dim change1 As New Utility.ChangeSchemaItem("DateOfRate", Fields.Conversion_Date.ToString(), #6/23/2009#)
        Dim change2 As New Utility.ChangeSchemaItem("ConversionRate", Fields.Conversion_Rate.ToString(), #6/23/2009#)

        oChanges.Add(change1)

        oChanges.Add(change2)

        Return oChanges
    End Function

    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The field list is built on the first read and shared by every later lookup.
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

            ' This allows one rate per call pricing group per Conversion_Date, so adding a second
            ' rate for the same group on the same date violates the constraint.
            FieldsToRelateOn = {.Fn(Fields.CallPricingGroupGUID), .Fn(Fields.Conversion_Date)}
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(.TableName), FieldsToRelateOn)

        End With
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Only the pricing group link is keyed here, and Rule.None takes no action on rates when a
        ' group is updated or deleted.
        UCE_CallPricingGroup.RelateToGroupGUID(dsNew, TableName, Fn(Fields.CallPricingGroupGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        '
        ' Call of Call Pricing Group GUID
        '
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.CallPricingGroupGUID)})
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
            ' The permanent column name is returned through the implicit Fn variable; the table
            ' prefix is added only on request.
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Return TableName & "." & Fn
            End If
        End Get
    End Property

    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' For example, SQLJoin(Fields.Conversion_Date, " >= ", "@from") gives
        ' "<TableName>.<PermName> >= @from".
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
            Return "Provides the currency exchange rates."
        End Get
    End Property

    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        ' Unlike UCE_CallTypes.GUIDRelationship, this takes no custom name and passes the rate and
        ' date column names after the GUID key.
        Dim oCEER As New UCE_ExchangeRate
        Return New DBField.SchemaRelationship(oCEER, UCE_ExchangeRate.Fields.GUID.ToString, _
            Fields.Conversion_Rate.ToString, _
            Fields.Conversion_Date.ToString)
    End Function

    ''' <summary>
    ''' GetFields adds only GUID, CallPricingGroupGUID, Conversion_Date and Conversion_Rate; the
    ''' other six members have no entry in DBFields for DBFieldItem or Fn to find.
    ''' </summary>
    Public Enum Fields
        GUID
        CallPricingGroupGUID
        Conversion_Date
        Conversion_Rate
        CurrencyCode
        ExchangeRateTypeID
        EffectiveFromDate
        DialCodesGroupGUID
        DateCreated
        MadeLive
    End Enum
End Class

End Namespace
