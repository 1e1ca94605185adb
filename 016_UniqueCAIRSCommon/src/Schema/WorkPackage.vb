' Defines the columns, keys and indexes of two tables: a work package table whose rows point to a
' project, an order, a configuration package and a set of assignable resources, and a child table
' of named field values per package. Each class builds its column list into m_DbFields the first
' time DBFields is read. DBFieldItem, Fn and SQLJoin all look columns up in that list by the text
' of a Fields member. CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each
' read dsNew.Tables(TableName), so the DataSet must already hold that table. The child table links
' to the parent through WorkPackage.RelateToWorkOrderPackage, which targets the parent's GUID
' column.
Imports System.Collections.Generic
Imports System.Data
Imports Unique.Cairs.APIBase
Imports Unique.CUtil.CUTIL
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema

Partial Public Class WorkPackage
	Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Builds a new properties object on every call, with "WorkOrder" as its single action class;
    ''' callers get their own instance and may change it without affecting later calls.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim p As New Unique.Meta.DBSchema.MetaSchemaProperties
        p.ActionClass.Add("WorkOrder")

        Return p
    End Function

    ''' <summary>
    ''' Exposes TblName through the interface; every DataSet lookup, constraint and qualified name
    ''' in this class uses this value.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

	''' <summary>
	''' Rebuilds the column list from scratch, stores it in m_DbFields and returns it. Each column
	''' is keyed by the text of its Fields member, which is what DBFieldItem later looks up. Only
	''' the first 18 enum members, GUID through CiscoPhoneGUID, are registered here. The third
	''' argument is True only for GUID and ProjectGUID.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection()
        ' The key column is added with only the four leading arguments, so it carries no
        ' description text.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.ProjectGUID.ToString, True, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The work order project that this package relates to."))
        m_DbFields.Add(New DBField(TableName, Fields.OrderGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The order this project relates to after it is approved."))
        m_DbFields.Add(New DBField(TableName, Fields.PackageGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The Configuration Package that is related to this work order."))
        m_DbFields.Add(New DBField(TableName, Fields.SetMainGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The set device that has been assigned for this package, if any."))
        m_DbFields.Add(New DBField(TableName, Fields.CircuitGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The circuit that has been assigned for this package, if any."))
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The subscriber that has been assigned for this package, if any."))
        m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The account that has been assigned for this package, if any."))
        m_DbFields.Add(New DBField(TableName, Fields.AuthCodeGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The auth code that has been assigned for this package, if any."))
        m_DbFields.Add(New DBField(TableName, Fields.CellPhoneGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The cell phone that has been assigned for this package, if any."))
        m_DbFields.Add(New DBField(TableName, Fields.GeneralTaskGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The general task that has been assigned for this package, if any."))
        ' Cancel_Date and Completion_Date are the only DateTime columns; every other column except
        ' Request_Notes holds a Guid reference.
        m_DbFields.Add(New DBField(TableName, Fields.Cancel_Date.ToString, False, GetType(DateTime), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "Date the Work Package was canceled"))
        m_DbFields.Add(New DBField(TableName, Fields.Completion_Date.ToString, False, GetType(DateTime), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "Date this package was completed"))
        ' SwitchGUID and BuildingGUID get no foreign key in CreateForeignKeyConstraints and no
        ' index in CreateIndexes.
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The switch that has been assigned for this package"))
        m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The building that has been assigned for this package"))
        ' Declared as a String with size 0, the same size value the Guid and date columns use.
        m_DbFields.Add(New DBField(TableName, Fields.Request_Notes.ToString, False, GetType(String), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "Request notes from the portal"))
        m_DbFields.Add(New DBField(TableName, Fields.AS5300PhoneGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The AS5300 device that has been assigned for this package, if any."))
        m_DbFields.Add(New DBField(TableName, Fields.CiscoPhoneGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The Cisco device that has been assigned for this package, if any."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the list only when m_DbFields is Nothing, so GetFields runs once per instance and
    ''' later reads return the same collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' GUID is the only column made unique in this table.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(WorkPackage.Fields.GUID))
    End Sub
    ''' <summary>
    ''' ProjectGUID and OrderGUID pass Rule.None for both rules, so changes to the project or order
    ''' rows are not pushed into this table. SubscriberGUID passes SetNull then None. All the other
    ''' optional references pass SetNull for both. Each rule pair is handed unchanged to the related
    ''' class's helper, which builds the key.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        WorkProject.RelateToWorkOrderProject(dsNew, TableName, Fn(WorkPackage.Fields.ProjectGUID), Rule.None, Rule.None)
        WorkOrderMain.RelateToOrderGUID(dsNew, TableName, Fn(WorkPackage.Fields.OrderGUID), Rule.None, Rule.None)
        ConfigurationPackage.RelateToConfigurationPackage(dsNew, TableName, Fn(WorkPackage.Fields.PackageGUID), Rule.SetNull, Rule.SetNull)
        SetMain.RelateToSetMainGuid(dsNew, TableName, Fn(WorkPackage.Fields.SetMainGUID), Rule.SetNull, Rule.SetNull)
        Circuit.RelateToCircuitGUID(dsNew, TableName, Fn(WorkPackage.Fields.CircuitGUID), Rule.SetNull, Rule.SetNull)
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(WorkPackage.Fields.SubscriberGUID), Rule.SetNull, Rule.None)
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(WorkPackage.Fields.AccountGUID), Rule.SetNull, Rule.SetNull)
        AuthorizationCode.RelateToAuthorizationCode(dsNew, TableName, Fn(WorkPackage.Fields.AuthCodeGUID), Rule.SetNull, Rule.SetNull)
        CellPhoneMain.RelateToGUID(dsNew, TableName, Fn(WorkPackage.Fields.CellPhoneGUID), Rule.SetNull, Rule.SetNull)
        GeneralTaskMain.RelateToGUID(dsNew, TableName, Fn(WorkPackage.Fields.GeneralTaskGUID), Rule.SetNull, Rule.SetNull)
        AS5300Phone.RelateToGUID(dsNew, TableName, Fn(WorkPackage.Fields.AS5300PhoneGUID), Rule.SetNull, Rule.SetNull)
        CiscoPhone.RelateToGUID(dsNew, TableName, Fn(WorkPackage.Fields.CiscoPhoneGUID), Rule.SetNull, Rule.SetNull)
    End Sub
    ''' <summary>
    ''' Adds non-unique indexes on ten of the reference columns. GUID is already covered by its
    ''' unique constraint. ProjectGUID, OrderGUID, SwitchGUID and BuildingGUID are not indexed here.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.PackageGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.AccountGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.CircuitGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.SetMainGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.SubscriberGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.AuthCodeGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.CellPhoneGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.GeneralTaskGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.AS5300PhoneGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackage.Fields.CiscoPhoneGUID))
    End Sub

  ''' <summary>
  ''' Looks a column up in DBFields by the enum member's text, so it only finds members that
  ''' GetFields registered.
  ''' </summary>
  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      DBFieldItem = DBFields(WhichField.ToString)
    End Get
  End Property
  ''' <summary>
  ''' Returns the column's PermName rather than the enum text, so the stored name can differ from
  ''' the member name. With IncludeTableInName set, the result is TableName, then a dot, then that
  ''' name, which is the form SQLJoin uses.
  ''' </summary>
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Fn = DBFieldItem(WhichField).PermName
      If IncludeTableInName Then _
        Fn = TableName & "." & Fn
    End Get
  End Property
  ''' <summary>
  ''' Builds a single comparison or join term for a SQL string, with the column on the left
  ''' qualified by the table name.
  ''' </summary>
  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' Value is appended verbatim after Operator, so the caller must pass a ready SQL expression. For
    ' example, passing "=" and "X.GUID" yields the qualified column name followed by "=X.GUID".
    SQLJoin = Fn(WhichField, True) & [Operator] & Value
  End Function

    ''' <summary>
    ''' Lets another table add a foreign key that points at this table's GUID column. A temporary
    ''' WorkPackage is created only to read TableName and the GUID column name. DeleteRule and
    ''' UpdateRule are passed straight to CreateForeignKey. WorkPackageFields uses this with Cascade
    ''' for both rules.
    ''' </summary>
    Friend Shared Sub RelateToWorkOrderPackage(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
        ByVal p_OrderPackageGUIDFieldToRelate As String, _
        ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim rel As New WorkPackage
        CreateForeignKey(p_dsNew, p_TableToRelate, rel.TableName, p_OrderPackageGUIDFieldToRelate, rel.Fn(WorkPackage.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Public ReadOnly Property Description() As String
        Get
            Description = "Keeps track of all Configuration Packages related to a project and its related work orders and assignments."
        End Get
    End Property

    ''' <summary>
    ''' False marks the package table as not shown to users, unlike the child field table, which
    ''' returns True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            VisibleToUser = False
        End Get
    End Property

    ''' <summary>
    ''' Builds a relationship descriptor aimed at this table's GUID column, for other tables' column
    ''' definitions to use.
    ''' </summary>
    Friend Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
        Dim Rel As New WorkPackage
        Dim R As New DBField.SchemaRelationship(Rel, Fields.GUID.ToString)
        ' VB's = operator treats Nothing as equal to String.Empty. So both the default Nothing and
        ' an empty string leave CustomTranslatedFieldName unset, and only a non-empty name
        ' overrides it.
        If Not p_customFieldName = String.Empty Then R.CustomTranslatedFieldName = p_customFieldName
        GUIDRelationship = R
    End Function

    ''' <summary>
    ''' Returns a new list on each call holding two ChangeSchemaItem entries, each pairing a column
    ''' name with a date. Neither name is among the columns that GetFields registers.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        GetChanges = New List(Of Utility.ChangeSchemaItem)
        GetChanges.Add(New Utility.ChangeSchemaItem("TCO_Previous_Rejected_Notes", #4/20/2017#))
        GetChanges.Add(New Utility.ChangeSchemaItem("RM_Previous_Rejected_Notes", #4/20/2017#))
    End Function

    ''' <summary>
    ''' Only the members from GUID through CiscoPhoneGUID have columns in GetFields, so they are the
    ''' only ones that DBFieldItem, Fn and SQLJoin can resolve.
    ''' </summary>
    Public Enum Fields
        GUID
        ProjectGUID
        OrderGUID
        PackageGUID
        SetMainGUID
        CircuitGUID
        SubscriberGUID
        AccountGUID
        AuthCodeGUID
        CellPhoneGUID
        GeneralTaskGUID
        Cancel_Date
        Completion_Date
        SwitchGUID
        BuildingGUID
        Request_Notes
        AS5300PhoneGUID
        CiscoPhoneGUID
        ''' <summary>
        ''' This member and every one after it are not added by GetFields.
        ''' </summary>
        WorkProjectGuid
        WRK_PKG_GUID
        WRK_PKG_FLD_GUID
        WorkOrderGUID
        ConfigurationPackage_GUID
        Project_Guid
        AS5300_Guid
        Cisco_Device_Guid
        Set_Device_Guid
        Circuit_Guid
        Authorization_Code_Guid
        Cell_Phone_Guid
        General_Task_GUID
        PackageCancelDate
        RejectedDate
        ConfigPackageGUID
        OrderNumber
        Name
        OrderPackageGUID
        PackageComponentsAssocOrderNumberID
    End Enum
End Class ' WorkPackage

Partial Public Class WorkPackageFields
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    ''' <summary>
    ''' Like the parent table, returns a new properties object on each call, with "WorkOrder" as its
    ''' action class.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim p As New Unique.Meta.DBSchema.MetaSchemaProperties
        p.ActionClass.Add("WorkOrder")

        Return p
    End Function

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Fills m_DbFields with eleven columns, GUID through WorkFlowCustomFieldGUID, and returns it.
    ''' The third argument is True for GUID, WorkOrderPackageGUID, Display_Name and Field_Name. The
    ''' sizes passed are 100, 256, 256, 80 and 40 for the sized text columns, and 0 for the others.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly))
        m_DbFields.Add(New DBField(TableName, Fields.WorkOrderPackageGUID.ToString, True, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "The work order package in this work order that this item relates to"))
        m_DbFields.Add(New DBField(TableName, Fields.Display_Name.ToString, True, GetType(String), 100, _
            DbFieldDefault.SpecifyReadOnly, , , , "Provides the Table Name for the Configuration Package field."))
        m_DbFields.Add(New DBField(TableName, Fields.Field_Name.ToString, True, GetType(String), 256, _
            DbFieldDefault.SpecifyReadOnly, , , , "Provides the Standard Field Name for the Configuration Package field."))
        m_DbFields.Add(New DBField(TableName, Fields.Custom_Field_Name.ToString, False, GetType(String), 256, _
            DbFieldDefault.SpecifyReadOnly, , , , "The name for this field to display to the user."))
        ' Value is capped at size 80; ExtendedValue, sized 0, is the column meant for text that
        ' does not fit.
        m_DbFields.Add(New DBField(TableName, Fields.Value.ToString, False, GetType(String), 80, _
            DbFieldDefault.SpecifyReadOnly, , , , "Provides the value for the Configuration Package field."))
        m_DbFields.Add(New DBField(TableName, Fields.ExtendedValue.ToString, False, GetType(String), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "Provides an extended value for the Configuration Package field, just in case the information does not fit in the value field."))
        ' Uses SqlBinary rather than a .NET array type, which makes it the only binary column in
        ' either table.
        m_DbFields.Add(New DBField(TableName, Fields.EncryptedData.ToString, False, GetType(SqlTypes.SqlBinary), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "Provides encrypted data for the Configuration Package field."))
        m_DbFields.Add(New DBField(TableName, Fields.RelatedGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "Provides the related record ID for the value of the Configuration Package field."))
        m_DbFields.Add(New DBField(TableName, Fields.DataType.ToString, False, GetType(String), 40, _
            DbFieldDefault.SpecifyReadOnly, , , , "Provides the Data Type for this field."))
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowCustomFieldGUID.ToString, False, GetType(Guid), 0, _
            DbFieldDefault.SpecifyReadOnly, , , , "If this field is related to a work flow custom field, then this is a reference to that field."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Same lazy pattern as the parent table: GetFields runs only while m_DbFields is Nothing.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(WorkPackageFields.Fields.GUID))
        ' The three-column unique constraint means one package cannot hold two rows with the same
        ' Display_Name and Field_Name pair, while the same pair may repeat across different
        ' packages.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(WorkPackageFields.Fields.WorkOrderPackageGUID), Fn(WorkPackageFields.Fields.Display_Name), Fn(WorkPackageFields.Fields.Field_Name))
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade is passed as both the delete rule and the update rule to the parent's helper, so
        ' removing or re-keying a work package carries through to its field rows.
        WorkPackage.RelateToWorkOrderPackage(dsNew, TableName, Fn(WorkPackageFields.Fields.WorkOrderPackageGUID), Rule.Cascade, Rule.Cascade)
        ' Rule.None for both rules, so changes to the custom field row are not propagated here.
        WorkFlowCustomField.RelateToGUID(dsNew, TableName, Fn(WorkPackageFields.Fields.WorkFlowCustomFieldGUID), Rule.None, Rule.None)

    End Sub
    ''' <summary>
    ''' Only the parent reference is indexed. The unique constraint above also starts with that
    ''' column.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(WorkPackageFields.Fields.WorkOrderPackageGUID))
    End Sub

    ''' <summary>
    ''' Resolves only the first eleven Fields members, the ones that GetFields registers.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            DBFieldItem = DBFields(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Same naming rule as the parent class: PermName, optionally prefixed by TableName and a dot.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then _
              Fn = TableName & "." & Fn
        End Get
    End Property
    ''' <summary>
    ''' Qualifies the column with this table's name before appending Operator and Value.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Value is appended verbatim after Operator, so the caller must pass a ready SQL expression
        ' such as a qualified column or a quoted literal.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Returns placeholder text rather than a real description of the table.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Description = "Enter table description"
        End Get
    End Property

    ''' <summary>
    ''' True, so this table is marked visible to users, unlike WorkPackage.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

    ''' <summary>
    ''' The members from GUID through WorkFlowCustomFieldGUID map to registered columns, and the
    ''' rest do not.
    ''' </summary>
    Public Enum Fields
        GUID
        WorkOrderPackageGUID
        Display_Name
        Field_Name
        Custom_Field_Name
        Value
        ExtendedValue
        EncryptedData
        RelatedGUID
        DataType
        WorkFlowCustomFieldGUID
        ''' <summary>
        ''' This member and all those after it are not registered by GetFields, so Fn and
        ''' DBFieldItem cannot resolve them.
        ''' </summary>
        FLD_NAME
        LABEL
        WRK_PKG_FLD_GUID
        DFLT_VAL
        FLD_TYPE
        DFLT_VALUE_GUID_INFO_KEY
        DFLT_VAL_MEMO
        Package_Field_Group
        Package_Guid
        Package_Field_Name
        Package_Field_Display
        Package_Field_DataType
        Package_Field_Value_Guid
        Package_Field_Value
        Package_Field_Value_Long
        WorkPackageGUID
        FieldOrder
        PackageFieldName
    End Enum
End Class ' WorkPackageFields

End Namespace
