' Describes a lookup table of payment or funding types, each row a GUID and a type text limited to
' 30 characters. It contributes that table's unique constraints to a DataSet and has no foreign
' keys or indexes. Tables that refer to it use GUIDRelationship for a field relationship and
' RelateToPaymentType to add a DataSet foreign key. The field collection is created on the first
' read of DBFields and reused from m_DbFields by Fn, DBFieldItem and SQLJoin.
Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Payment or Funding Types
''' </summary>
Public Class BillingAccountFundingType
    Implements IClsDatabaseSchema, IClsDataDefinition
    Implements IClsChangedSchema
    Public Const TblName As String = "BillingAccountFundingType"

    ''' <summary>
    ''' Each call returns a newly built MetaSchemaProperties whose action classes are BillingAccount
    ''' and BillingAccountFunding.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ClassOverride As New Meta.DBSchema.MetaSchemaProperties
        ClassOverride.ActionClass.Add("BillingAccount")
        ClassOverride.ActionClass.Add("BillingAccountFunding")

        GetMetaProperties = ClassOverride
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

#Region "DBFields"

    Enum Fields
        GUID
        Payment_or_Funding_Type
    End Enum

    ''' <summary>
    ''' Each DBField is named after a Fields member, and DBFieldItem looks fields up by that same
    ''' name, so adding a member without adding a field here makes its lookup fail.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        With m_DbFields
            'Basics
            .Add(New DBField(TableName, Fields.Payment_or_Funding_Type.ToString, True, GetType(String), 30, DbFieldDefault.String))
        End With
        Return m_DbFields
    End Function

    Protected m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            DBFields = m_DbFields
        End Get
    End Property

#End Region

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim BuildConstraintArgs As New ADOMod.BuildConstraintArgs()
        ' If dsNew has no table with this name, Tables returns Nothing, so the table must be added
        ' first.
        BuildConstraintArgs.Table = dsNew.Tables(TableName)
        BuildConstraintArgs.SetFieldsToIndex(Fn(Fields.GUID))
        BuildConstraintArgs.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(BuildConstraintArgs)

        ' A separate single-column constraint on the type text keeps any two rows from carrying
        ' the same type.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Payment_or_Funding_Type))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'Nothing to relate
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        'Nothing to index
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetVal As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then RetVal = TableName & "." & RetVal
            Fn = RetVal
        End Get
    End Property

    ''' <summary>
    ''' The result is the table-qualified field name, then Operator, then Value appended exactly as
    ''' passed.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Builds a SchemaRelationship from a throwaway instance, the GUID key name and a one-element
    ''' array naming the type field. The names are enum member names, unlike RelateToPaymentType,
    ''' which uses PermName through Fn.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim PayType As New BillingAccountFundingType
        Return New DBField.SchemaRelationship( _
                            PayType, _
                            Fields.GUID.ToString(), _
                            New String() {Fields.Payment_or_Funding_Type.ToString})
    End Function

    Friend Shared Sub RelateToPaymentType(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_PaymentTypeFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim PayType As New BillingAccountFundingType
        ' The caller's table and column form the child side, and this table's GUID column forms
        ' the parent. Both rules are forwarded as given, with the argument between them omitted.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, PayType.TableName, p_PaymentTypeFieldToRelate, PayType.Fn(Fields.GUID), DeleteRule, , UpdateRule)
    End Sub

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Returns a single ChangeSchemaItem that ties the string Payment_Type to the current type
    ''' field name, with a fixed date literal.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim ChangeItems As New Generic.List(Of Utility.ChangeSchemaItem)

        Dim ChangeItem As Utility.ChangeSchemaItem
        ChangeItem = New Utility.ChangeSchemaItem("Payment_Type", Fields.Payment_or_Funding_Type.ToString, #10/31/2011#)
        ChangeItems.Add(ChangeItem)


        Return ChangeItems
    End Function

End Class
End Namespace
