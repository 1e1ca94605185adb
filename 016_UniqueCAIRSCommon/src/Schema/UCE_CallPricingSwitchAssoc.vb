' Describes a two-column link table that joins call pricing groups to switches, and builds that
' table's unique constraint, foreign keys and index on a DataSet. DBFields builds the field list
' once. DBFieldItem and Fn then turn Fields enum members into column names through that list. The
' constraint, foreign key and index methods use Fn against the table of this name, which must
' already be in the DataSet passed in.
Option Strict On
Option Explicit On

Imports System.Data

Imports Unique.Utilities

Namespace Schema
Partial Public Class UCE_CallPricingSwitchAssoc : Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        ' GetFields sets the cached collection itself and also returns it, so calling it again
        ' replaces the cache; DBFields only calls it while the cache is empty.
        m_DbFields = New Unique.Utilities.DBFieldCollection

        With m_DbFields
            .Add(New Unique.Utilities.DBField(TableName, Fields.CallPricingGroupGUID.ToString(), True, p_dataType:=GetType(Guid),
                p_fieldDescription:="Name of the Exchange GUID."))
            .Add(New Unique.Utilities.DBField(TableName, Fields.SwitchGUID.ToString(), True, p_dataType:=GetType(Guid),
                p_fieldDescription:="Name of the Siwtch GUID."))
        End With

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The field list is built on the first read only; every later read returns the same
            ' collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim FieldsToRelateOn() As String
        With Me

            ' SwitchGUID alone is unique, so each switch is tied to at most one call pricing
            ' group, while one group may hold many switches.
            FieldsToRelateOn = {.Fn(Fields.SwitchGUID)}
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(.TableName), FieldsToRelateOn)
        End With
    End Sub

    ''' <summary>
    ''' Both links pass Rule.None for delete and update, so changing or removing a parent group or
    ''' switch takes no action on these rows.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Call of Call Pricing Group GUID
        UCE_CallPricingGroup.RelateToGroupGUID(dsNew, TableName, Fn(Fields.CallPricingGroupGUID), Rule.None, Rule.None)

        ' Call of Switch GUID
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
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
            ' The lookup key is the enum member's name, so a member resolves only if GetFields
            ' added a field under exactly that name.
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            ' This uses the implicit return variable. Fn is set to the permanent column name
            ' first, and with IncludeTableInName False the getter ends and returns that value;
            ' with True it returns TableName, a dot, then the name.
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Return TableName & "." & Fn
            End If
        End Get
    End Property

    ''' <summary>
    ''' Produces a table-qualified TableName.PermName&lt;Operator&gt;Value, with Value inserted as given.
    ''' </summary>
    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' For example, SQLJoin(Fields.SwitchGUID, " = ", "@sw") gives "<TableName>.<PermName> =
        ' @sw", so any spaces must be carried by Operator.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim msp As New Meta.DBSchema.MetaSchemaProperties
        msp.ActionClass.Add("ActiveCalls")
        msp.ActionClass.Add("Switch")
        Return msp
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Provides the association between Call Pricing Groups for Foreign Currency pricing and Switch."
        End Get
    End Property
    ''' <summary>
    ''' GetFields adds both members, so each one resolves through DBFieldItem and Fn.
    ''' </summary>
    Public Enum Fields
        CallPricingGroupGUID
        SwitchGUID
    End Enum
End Class
End Namespace
