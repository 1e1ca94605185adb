' Describes a lookup table of payment or funding methods, each row a GUID and a method text of at
' most 30 characters. It adds that table's unique constraints to a DataSet, with no foreign keys
' or indexes of its own. Other tables refer to it through GUIDRelationship, which builds a field
' relationship, and RelateToPaymentMethod, which adds a DataSet foreign key. Fields are built
' lazily on the first read of DBFields and cached in m_DbFields for Fn, DBFieldItem and SQLJoin.
Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Payment or Funding Methods
''' </summary>
Public Class BillingAccountFundingMethod
    Implements IClsDatabaseSchema, IClsDataDefinition
    Implements IClsChangedSchema
    Public Const TblName As String = "BillingAccountFundingMethod"

    ''' <summary>
    ''' A fresh MetaSchemaProperties is built on each call, listing BillingAccount and
    ''' BillingAccountFunding as action classes.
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
        Payment_or_Funding_Method
    End Enum

    ''' <summary>
    ''' Field names are the Fields member names, the same strings DBFieldItem uses as keys, so the
    ''' enum and this list must stay in step.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        With m_DbFields
            'Basics
            .Add(New DBField(TableName, Fields.Payment_or_Funding_Method.ToString, True, GetType(String), 30, DbFieldDefault.String))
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
        ' dsNew must already hold a table named TableName, or this lookup yields Nothing.
        BuildConstraintArgs.Table = dsNew.Tables(TableName)
        BuildConstraintArgs.SetFieldsToIndex(Fn(Fields.GUID))
        BuildConstraintArgs.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(BuildConstraintArgs)

        ' Constraining the method column on its own means two rows may not share the same method
        ' text.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Payment_or_Funding_Method))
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
    ''' Builds the qualified field name, Operator, then Value appended unchanged.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' The new instance exists only to be passed to SchemaRelationship, with the GUID key name and
    ''' a one-element array naming the method field. Both are enum member names rather than the
    ''' PermName values used by RelateToPaymentMethod.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim PayMeth As New BillingAccountFundingMethod
        Return New DBField.SchemaRelationship( _
                            PayMeth, _
                            Fields.GUID.ToString(), _
                            New String() {Fields.Payment_or_Funding_Method.ToString})
    End Function

    Friend Shared Sub RelateToPaymentMethod(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_PaymentTypeFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim PayMeth As New BillingAccountFundingMethod
        ' The caller supplies the child table and column, and this class supplies the parent table
        ' and GUID column. DeleteRule and UpdateRule pass through unchanged, and the optional
        ' argument between them is skipped.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, PayMeth.TableName, p_PaymentTypeFieldToRelate, PayMeth.Fn(Fields.GUID), DeleteRule, , UpdateRule)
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
    ''' Returns one ChangeSchemaItem linking the string Payment_Method to the current method field
    ''' name, stamped with a fixed date literal.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim ChangeItems As New Generic.List(Of Utility.ChangeSchemaItem)

        Dim ChangeItem As Utility.ChangeSchemaItem
        ChangeItem = New Utility.ChangeSchemaItem("Payment_Method", Fields.Payment_or_Funding_Method.ToString, #10/31/2011#)
        ChangeItems.Add(ChangeItem)


        Return ChangeItems
    End Function
End Class
End Namespace
