Imports System.Runtime.InteropServices
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema.Utility

Namespace Schema
''' <summary>
''' Divides charges into different lines of accounting.
''' </summary>
Partial Public Class TypeOfService
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    Public Enum Fields
        ''' <summary>
        ''' The ID of this record.  Is a unique (unindexed) field.
        ''' </summary>
        GUID
        ''' <summary>
        ''' The name for this type of service.  The name is what the user sees after selecting the item in the dropdown.
        ''' </summary>
        <ShowInGridView()>
        Type_of_Service_Name
        ''' <summary>
        ''' The ID for this type of service.  This value goes into the line of accounting when a billing summary is generated.
        ''' </summary>
        <ShowInGridView()>
        Type_of_Service_ID
        ''' <summary>
        ''' Describes when this type of service should be used or any other description related to it.
        ''' </summary>
        Description
        ''' <summary>
        ''' If this type of service is mission funded, and the account is a mission funded account, then the account will not be charged for this type of service.
        ''' </summary>
        <ShowInGridView(, , )>
        Mission_Funded
        ''' <summary>
        ''' OBSOLETE, USE ONLY FOR AMENDMENTS
        ''' </summary>
        <ShowInGridView(, , )>
        Reimburse_Percent_Official
        ''' <summary>
        ''' OBSOLETE, USE ONLY FOR AMENDMENTS
        ''' </summary>
        <ShowInGridView(, , )>
        Reimburse_Percent_Unofficial
        ''' <summary>
        ''' If items under a type of service should always be imported as either one-time or recurring charges, then this option forces that charge to import as that charge type in Vendor Invoice media imports.
        ''' </summary>
        <ShowInGridView(, , ), DropdownManager(GetType(EnumDropdownManagerClass(Of ImportChargeTypeOverride)))>
        Import_Charge_Type_Override
        Reimbursable
        UCE_CallTypesID
    End Enum
    ''' <summary>
    ''' Stored as Byte in Import_Charge_Type_Override: Not_Set = 0, One_Time = 1, Recurring = 2.
    ''' Reordering members changes the meaning of stored rows.
    ''' </summary>
    Public Enum ImportChargeTypeOverride As Byte
        Not_Set
        One_Time
        Recurring
    End Enum

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retProperties As New Meta.DBSchema.MetaSchemaProperties
        retProperties.ActionClass.Add("BillingAccount")
        retProperties.ActionClass.Add("BillingCycleHistory")
        Return retProperties
    End Function

    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim objChanges As New List(Of Utility.ChangeSchemaItem)

        ' Both reimburse percent fields are listed with a name and date only; GetFields defines no
        ' column for either.
        objChanges.Add(New ChangeSchemaItem("Reimburse_Percent_Official", New DateTime(2010, 7, 27)))
        objChanges.Add(New ChangeSchemaItem("Reimburse_Percent_Unofficial", New DateTime(2010, 7, 27)))

        Return objChanges
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        ' Required name, at most 30 characters, unique below; it is the text shown in dropdowns.
        m_DbFields.Add(New DBField(TableName, Fields.Type_of_Service_Name.ToString, True, GetType(String), 30, , , , , "The name for this type of service.  The name is what the user sees after selecting the item in the dropdown."))
        ' Required, at most 2 characters, and unique; this code goes into the line of accounting,
        ' so each one must map to a single type of service.
        m_DbFields.Add(New DBField(TableName, Fields.Type_of_Service_ID.ToString, True, GetType(String), 2, , , , , "The ID for this type of service.  This value goes into the line of accounting when a billing summary is generated."))
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "Describes when this type of service should be used or any other description related to it."))
        ' Defaults to True, so a new type of service is mission funded unless cleared.
        m_DbFields.Add(New DBField(TableName, Fields.Mission_Funded.ToString, True, GetType(Boolean), , DbFieldDefault.True, , , , "If this type of service is mission funded, and the account is a mission funded account, then the account will not be charged for this type of service."))
        ' Optional; the enum dropdown offers Not_Set, One_Time and Recurring.
        m_DbFields.Add(New DBField(TableName, Fields.Import_Charge_Type_Override.ToString, False, GetType(Byte), , , , , , "If items under a type of service should always be imported as either one-time or recurring charges, then this option forces that charge to import as that charge type in Vendor Invoice media imports.", , (New DBField.EnumDropdownManagerClass(Of ImportChargeTypeOverride)())))
        m_DbFields.Add(New DBField(TableName, Fields.Reimbursable.ToString, False, GetType(Boolean), , , , , , "Whether the type of service is reimbursable."))
        m_DbFields.Add(New DBField(TableName, Fields.UCE_CallTypesID.ToString, False, GetType(Guid), , , , , , "The call type of the type of service."))
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' Name and ID are each unique on their own, so neither the shown name nor the accounting
        ' code can repeat.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Type_of_Service_Name))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Type_of_Service_ID))
    End Sub

    ''' <summary>
    ''' This table references no other table; other tables relate to it through RelateToGUID.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    '*****************************************************
    '********   Support functions
    '*****************************************************
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strRet As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strRet = TableName & "." & strRet
            End If
            Return strRet
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public ReadOnly Property Description() As String
        Get
            Return "Divides charges into different lines of accounting."
        End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property


#Region "Relationship Helpers"
    ''' <summary>
    ''' Relationship other tables use to point at a type of service by GUID, carrying the name, ID
    ''' and description fields with it.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim instType As New TypeOfService()

        Return New DBField.SchemaRelationship(instType, Fields.GUID.ToString, False, {Fields.Type_of_Service_Name.ToString, Fields.Type_of_Service_ID.ToString, Fields.Description.ToString})
    End Function

    ''' <summary>
    ''' Adds a foreign key from the caller's table and GUID field to this table's GUID, using the
    ''' delete and update rules the caller passes (None when left out).
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
        Dim instType As New TypeOfService()

        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, instType.TableName, p_GUIDFieldToRelate, instType.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
#End Region

End Class
End Namespace
