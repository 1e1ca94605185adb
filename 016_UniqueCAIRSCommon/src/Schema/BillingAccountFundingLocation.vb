' Describes a lookup table of payment or funding locations, each row a GUID plus a location text
' of up to 30 characters. It adds that table's unique constraints to a DataSet but defines no
' foreign keys or indexes of its own. Other tables point at it through two shared helpers:
' GUIDRelationship for field relationships and RelateToPaymentLocation for DataSet foreign keys.
' The field list is built on the first read of DBFields and cached, and Fn, DBFieldItem and
' SQLJoin all read through it.
Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Payment or Funding Locations
''' </summary>
Public Class BillingAccountFundingLocation
    Implements IClsDatabaseSchema, IClsDataDefinition
    Implements IClsChangedSchema
    Public Const TblName As String = "BillingAccountFundingLocation"

    ''' <summary>
    ''' Returns a new MetaSchemaProperties on each call, whose ActionClass list holds BillingAccount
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
        Payment_or_Funding_Location
    End Enum

    ''' <summary>
    ''' Builds the GUID field and the location text field, 30 characters wide. Both names come from
    ''' Fields member names, which DBFieldItem later uses as lookup keys.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        With m_DbFields
            'Basics
            .Add(New DBField(TableName, Fields.Payment_or_Funding_Location.ToString, True, GetType(String), 30, DbFieldDefault.String))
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
        ' The table must already be in dsNew, since Tables returns Nothing for an unknown name.
        BuildConstraintArgs.Table = dsNew.Tables(TableName)
        BuildConstraintArgs.SetFieldsToIndex(Fn(Fields.GUID))
        BuildConstraintArgs.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(BuildConstraintArgs)

        ' The location column gets its own single-column constraint after the GUID, so no two rows
        ' may hold the same location text.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Payment_or_Funding_Location))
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
    ''' Returns the qualified field name, the given Operator, and Value taken as given.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' A throwaway instance is created only to hand it to SchemaRelationship, along with the GUID
    ''' field name and a one-element array holding the location field name. These are Fields member
    ''' names, not the PermName values that RelateToPaymentLocation uses.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim PayLocation As New BillingAccountFundingLocation
        Return New DBField.SchemaRelationship( _
                            PayLocation, _
                            Fields.GUID.ToString(), _
                            New String() {Fields.Payment_or_Funding_Location.ToString})
    End Function

    Friend Shared Sub RelateToPaymentLocation(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_PayLocationFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim PayLocation As New BillingAccountFundingLocation
        ' The caller names the child table and column, and this class supplies its own table name
        ' and its GUID column's PermName as the parent side. Both rules are passed straight
        ' through, with the argument between them left omitted.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, PayLocation.TableName, p_PayLocationFieldToRelate, PayLocation.Fn(Fields.GUID), DeleteRule, , UpdateRule)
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
    ''' Returns a one-item list pairing the string Payment_Location with the current location field
    ''' name and a fixed date literal.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim ChangeItems As New Generic.List(Of Utility.ChangeSchemaItem)

        Dim ChangeItem As Utility.ChangeSchemaItem
        ChangeItem = New Utility.ChangeSchemaItem("Payment_Location", Fields.Payment_or_Funding_Location.ToString, #10/31/2011#)
        ChangeItems.Add(ChangeItem)


        Return ChangeItems
    End Function

End Class
End Namespace
