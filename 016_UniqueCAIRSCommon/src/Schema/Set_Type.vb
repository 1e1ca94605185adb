' Defines the SetType table. Each row is one set type with a unique name, Byte category and
' manufacturer codes taken from the enums declared here, group totals, an optional base set type
' that points back into the same table, and further settings and button and switch limits. Fields
' are built lazily into a cached DBFieldCollection, which DBFieldItem, Fn and SQLJoin read.
' RelateToSetTypeGuid and GUIDRelationship let other schema classes, such as SetTypeButton, point
' at a set type's GUID. The nested DropdownManager fills a set-type pick list at run time: it
' finds a switch GUID in the model state, then queries the set types that are not hidden on that
' switch.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.CAIRS.Common.Schema.Helpers.Utility
Imports Unique.CAIRS.Common.Display.Properties

Namespace Schema
Partial Public Class SetType
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region " Class Information "
    Public Shared ReadOnly Property TblName() As String
        Get
            Return "SetType"
        End Get
    End Property
#End Region

#Region " Properties "
    ''' <summary>
    ''' Lists only Set_Type_Name as needed by the sync. Resolving it through Fn builds the cached
    ''' field list if necessary.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProps As New Meta.DBSchema.MetaSchemaProperties
        oProps.ActionClass.Add("SetManagement")
        oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(SetType.Fields.Set_Type_Name))
        Return oProps
    End Function
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Field cache. It stays Nothing until DBFields first reads it.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Builds a new collection, stores it in m_DbFields and returns it. Each name is its Fields
    ''' member's ToString, which DBFieldItem uses as the lookup key.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        ' The name is limited to 50 characters and, through CreateTableConstraints, must be unique
        ' across the table.
        m_DbFields.Add(New DBField(TableName, Fields.Set_Type_Name.ToString, True, GetType(String), 50, DbFieldDefault.MeaningOfBlank, , , , "Provides Set Type Names."))

        ' The stored Byte is a CategoryType value, and the dropdown is built from that enum, so
        ' adding a category there adds a choice here.
        Dim oFieldLink As New DBField(TableName, Fields.Set_Category.ToString, True, GetType(Byte), 0, DbFieldDefault.MeaningOfBlank, , , , "")
        oFieldLink.DropdownManager = DropdownManagerForSetCategory()
        m_DbFields.Add(oFieldLink)

        ' Set_Manufacturer works the same way with the SetManufacturer enum.
        Dim oFieldLink2 As New DBField(TableName, Fields.Set_Manufacturer.ToString, False, GetType(Byte), 0, DbFieldDefault.MeaningOfBlank, , , , "")
        oFieldLink2.DropdownManager = DropdownManagerForSetManufacturerType()
        m_DbFields.Add(oFieldLink2)
        m_DbFields.Add(New DBField(TableName, Fields.Total_Standard_Groups.ToString, True, GetType(Byte), 0, DbFieldDefault.MeaningOfBlank, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Total_Soft_Groups.ToString, True, GetType(Byte), 0, DbFieldDefault.MeaningOfBlank, , , , ""))
        ' Points at another SetType row, which the self-referencing key in
        ' CreateForeignKeyConstraints ties to GUID. GUIDRelationship receives "Base_Set_Type", so
        ' this relationship's translated name is Base_Set_Type rather than the default
        ' Set_Type_Name.
        m_DbFields.Add(New DBField(TableName, Fields.Base_Set_Type.ToString, False, GetType(Guid), 0, DbFieldDefault.MeaningOfBlank, GUIDRelationship(Fields.Base_Set_Type.ToString), , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Total_Feature_Groups.ToString, True, GetType(Byte), 0, DbFieldDefault.UserDefined, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Total_Expansion_Groups.ToString, True, GetType(Byte), 0, DbFieldDefault.UserDefined, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Hidden.ToString, True, GetType(Boolean), , Unique.Utilities.DbFieldDefault.UserDefined, , , , "Indicates whether or not the set type is hidden in Standard Set Type pick list.  This is a useful way to eliminate selections that the customer does not use."))
        m_DbFields.Add(New DBField(TableName, Fields.NumberOfLines.ToString, False, GetType(Byte), 0, DbFieldDefault.UserDefined, , , , "Number of lines of the set type (018 switch sync skips the speed-dial check for a set type with none)."))
        ' Set type settings named by the client's clsSetTypeDefinition (a new set type starts with 0); nullable, session-8 ruling.
        m_DbFields.Add(New DBField(TableName, Fields.SuppressOperatingSystemRestart.ToString, False, GetType(Boolean), p_fieldDescription:="The Suppress Operating System Restart of the set type (named by the client's set management)."))
        ' From here on, named arguments set only the description and, for SupervisorPassword, a
        ' maximum length of 50; the other optional constructor parameters keep their defaults.
        m_DbFields.Add(New DBField(TableName, Fields.OperatingSystemByte.ToString, False, GetType(Byte), p_fieldDescription:="The Operating System Byte of the set type (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.SupervisorPassword.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Supervisor Password of the set type (named by the client's set management)."))
        ' No constraint in this class relates MinButtons to MaxButtons, or MinMultiSwitch to
        ' MaxMultiSwitch, so this class does not stop a minimum from exceeding its maximum.
        m_DbFields.Add(New DBField(TableName, Fields.MinButtons.ToString, False, GetType(Integer), p_fieldDescription:="The least number of buttons a set of this type is assigned (named by the client's set type switch assignment)."))
        m_DbFields.Add(New DBField(TableName, Fields.MaxButtons.ToString, False, GetType(Integer), p_fieldDescription:="The most buttons a set of this type is assigned (named by the client's set type switch assignment)."))
        m_DbFields.Add(New DBField(TableName, Fields.MinMultiSwitch.ToString, False, GetType(Integer), p_fieldDescription:="The least number of switch groups a set of this type spans (named by the client's set type switch assignment)."))
        m_DbFields.Add(New DBField(TableName, Fields.MaxMultiSwitch.ToString, False, GetType(Integer), p_fieldDescription:="The most switch groups a set of this type spans (named by the client's set type switch assignment)."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Only the first read calls GetFields; later reads on the same instance return the cached
    ''' collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
#End Region
#Region " Table Constraints "
    ''' <summary>
    ''' Expects dsNew to contain a SetType table. Both the name and the GUID must be unique, so a
    ''' second row with an existing name is rejected by the name constraint whatever its GUID.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        '-----------------------------------------------------------------------------------------------
        ' Purpose:  To create and indentify Table constraints within Setup Tables and other flexible
        '           file permission.
        '
        ' Inputs:   dsNew           Main Dataset for which the adjustments will take place.
        '
        ' Revisions:    Date            By      Reason
        '               July 16,2004
        '-----------------------------------------------------------------------------------------------

        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Set_Type_Name))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub
#End Region

#Region " Relation Constraints "
    ''' <summary>
    ''' Self-referencing key from Base_Set_Type to GUID. Both rules are None, as in
    ''' RelateToSetTypeGuid's defaults.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        '-----------------------------------------------------------------------------------------------
        ' Purpose:  To create and indentify foreign keys between this table and other tables.
        '
        ' Inputs:   dsNew       Dataset containing specific relationships between tables.
        '
        ' Revisions:    Date            By      Reason
        '               July 16,2004
        '-----------------------------------------------------------------------------------------------
        ADOMod.CreateForeignKey(dsNew, TableName, TableName, Fn(Fields.Base_Set_Type), Fn(Fields.GUID), System.Data.Rule.None, , System.Data.Rule.None)

    End Sub
#End Region

#Region " Indexes "
    ''' <summary>
    ''' Has no body, so no index beyond the constraints is defined.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        '-----------------------------------------------------------------------------------------------
        ' Purpose:  To create and indentify indexes in addition to the primary key (in table design/modify).
        '
        ' Inputs:   dsNew       Dataset containing specific relationships between tables.
        '
        ' Revisions:    Date            By      Reason
        '               July 16,2004
        '-----------------------------------------------------------------------------------------------
    End Sub
#End Region

#Region " Schema Information "

    ''' <summary>
    ''' Default property, so schema(Fields.Hidden) returns that DBField, looked up by the enum
    ''' member's text.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName. With IncludeTableInName True, Fields.Hidden gives
    ''' "SetType.Hidden" when its PermName is Hidden.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim stFN As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then stFN = TableName & "." & stFN
            Return stFN
        End Get
    End Property
    ''' <summary>
    ''' Value is appended as given after the qualified field and Operator. For example,
    ''' SQLJoin(Fields.GUID, "=", "SetTypeButton.SetTypeGUID") yields
    ''' "SetType.GUID=SetTypeButton.SetTypeGUID" when PermName is GUID.
    ''' </summary>
    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        '-----------------------------------------------------------------------------------------------
        ' Purpose:  Produces SQL string for use in JOIN statements.
        '
        ' Revisions:    Date            By      Reason
        '               July 16,2004
        '-----------------------------------------------------------------------------------------------
        Return fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

    '**********************************************************************************************************
    'FIELD ENUM
    '**********************************************************************************************************
    Public Enum Fields
        ''' <summary>
        ''' Each member's ToString is both the field name registered in GetFields and the key that
        ''' DBFieldItem looks up, so renaming a member renames the field. The member order here is
        ''' not the order in which the fields are added.
        ''' </summary>
        Set_Type_Name
        GUID
        Set_Category
        Set_Manufacturer
        Total_Standard_Groups
        Total_Soft_Groups
        Base_Set_Type
        Total_Feature_Groups
        Total_Expansion_Groups
        Hidden
        NumberOfLines
        ' Set type settings named by the client's clsSetTypeDefinition (a new set type starts with 0); nullable, session-8 ruling.
        SuppressOperatingSystemRestart
        OperatingSystemByte
        SupervisorPassword
        ' Button and multi-switch limits of a set type, named by the client's ctlSetTypeSwitchAssignment; nullable, session-8 ruling.
        MinButtons
        MaxButtons
        MinMultiSwitch
        MaxMultiSwitch
    End Enum

    ''' <summary>
    ''' Shared helper that points another table's column at SetType.GUID. SetTypeButton passes
    ''' Rule.Cascade for both rules; callers that leave the rules out get Rule.None. The instance is
    ''' created only to read TableName and the GUID field's PermName.
    ''' </summary>
    Friend Shared Sub RelateToSetTypeGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_SetTypeGUIDFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal updateRule As System.Data.Rule = System.Data.Rule.None)
        Dim oSchema As New SetType
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oSchema.TableName, p_SetTypeGUIDFieldToRelate, oSchema.fn(Fields.GUID, False), deleteRule, , updateRule)
    End Sub
    ''' <summary>
    ''' Builds a relationship keyed on GUID with Set_Type_Name as the listed field; customFieldName
    ''' only sets CustomTranslatedFieldName. SetTypeButton's SetTypeGUID therefore gets
    ''' "Set_Type_Name", and Base_Set_Type gets "Base_Set_Type".
    ''' </summary>
    Friend Shared Function GUIDRelationship(Optional ByVal customFieldName As String = "Set_Type_Name") As DBField.SchemaRelationship
        Dim oSchema As New SetType
        Dim oRel As New DBField.SchemaRelationship(oSchema, Fields.GUID.ToString, New String() {Fields.Set_Type_Name.ToString})
        oRel.CustomTranslatedFieldName = customFieldName
        Return oRel
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Identifies Set Types and Provides Set Type Categories."
        End Get
    End Property

    ''' <summary>
    ''' The stored Set_Category codes; the same values as Unique.DTO.Table.SetType.CategoryType.
    ''' </summary>
    Public Enum CategoryType As Byte
        ''' <summary>
        ''' Values are explicit and stored as Bytes in Set_Category, so an existing member's number
        ''' must not change. The highest value is 52, so a new member would take 53.
        ''' </summary>
        Analog = 0
        Digital = 1
        ISDN = 2
        IP = 3
        ISDNMultiLine = 4
        AnalogEquipmentLine = 5
        AnalogSIP = 6
        SIP = 7
        IsLRU = 8
        IsPort = 9
        IsService = 10
        IsTrunkGroup = 11
        IsUndefined = 12
        ' Set categories the switch sync (018 ConfiguredSetDataSyncCommon, ComparisonConfiguredSet) compares Set_Category with; no stored value shown anywhere: the next free values.
        Lite = 13
        Standard = 14
        ITR1 = 15
        ITR2 = 16
        Main = 17
        DSC = 18
        OffHook = 19
        Slottable = 20
        Feature = 21
        ' Set categories 018 SetDevice maps to feature categories; the next free values.
        Physician = 22
        Pharmacist = 23
        Intercom = 24
        Other = 25
        ' Set categories the client's set management (001 ConfiguredSet*, EWSD*, FrmConfSetDetailsNew.4) names; the next free values.
        SingleLine = 26
        Multiline = 27
        MultilineHunt = 28
        MultilineHuntGroup = 29
        ISDN_PRI = 30
        ISDN_FIR = 31
        [Shared] = 32
        Shared_Device = 33
        MainlineCO = 34
        MainlineDI = 35
        MainlineFeature = 36
        KeySet = 37
        InSet = 38
        Main_InSet = 39
        V9100 = 40
        DSS1 = 41
        None = 42
        Trunk_Analog = 43
        Analog_Other = 44
        AnalogSuper = 45
        VIA = 46
        HybridCts = 47
        DirectoryConsole = 48
        Carpet = 49
        CalledAppearance = 50
        BCS = 51
        ' Set category of the speed dial group sets (018 SpeedDialGroupManagement lists them); the next free value.
        SPEED_DIAL_GROUP = 52
    End Enum

    ''' <summary>
    ''' The stored Set_Manufacturer codes; the same values as Unique.DTO.Table.SetType.SetManufacturer.
    ''' </summary>
    Public Enum SetManufacturer As Byte
        ''' <summary>
        ''' Stored in the Byte Set_Manufacturer column; as with CategoryType, existing numbers must
        ''' stay fixed.
        ''' </summary>
        NSN = 0
        Avaya = 1
        Nortel = 2
        Lucent = 3
        Cisco = 4
    End Enum

#Region "Dropdown Managers"
    ''' <summary>
    ''' Both managers are built from the enum types, so the choices follow the enum members.
    ''' </summary>
    Public Shared Function DropdownManagerForSetCategory() As Unique.Utilities.DBField.DropdownManagerClass
        Return New Unique.Utilities.DBField.DropdownManagerClass(GetType(CategoryType))
    End Function
    Public Shared Function DropdownManagerForSetManufacturerType() As Unique.Utilities.DBField.DropdownManagerClass
        Return New Unique.Utilities.DBField.DropdownManagerClass(GetType(SetManufacturer))
    End Function
#End Region

#Region " Changes Schema "
    ''' <summary>
    ''' Builds a new list on each call, holding two names, Addon_Name and Addon_Count, each paired
    ''' with a fixed Date. Neither name is a member of Fields.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changes As New List(Of Utility.ChangeSchemaItem)
        changes.Add(New Utility.ChangeSchemaItem("Addon_Name", New Date(2009, 8, 10)))
        changes.Add(New Utility.ChangeSchemaItem("Addon_Count", New Date(2009, 8, 10)))
        Return changes
    End Function
#End Region

#Region "Dropdown Manager"

''' <summary>
''' Fills a set-type pick list at run time from the model state, rather than from an enum as the
''' managers above do.
''' </summary>
Public Class DropdownManager
    Inherits DBField.DropdownManagerClass

    ''' <summary>
    ''' Setting the inherited m_hasCustomDropdown flag marks this manager as one that supplies its
    ''' own rows through CustomDropdown.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        m_hasCustomDropdown = True
    End Sub

    ''' <summary>
    ''' Looks for the switch in a fixed order and uses only the first key present: Ambiguous_GUID,
    ''' then SwitchGUID, then the first row of the DataTable entry, then the first StandardSetDevice
    ''' row of the DataSet entry. For example, if the state holds a DataTable with no rows and also
    ''' a DataSet, the DataSet is never examined and no switch is found.
    ''' </summary>
    Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
        Dim switchGUID As Guid
        If dropArgs.ModelState.HashTable.Contains("Ambiguous_GUID") Then
            ' DirectCast needs the stored object to be a boxed Guid; a string or any other type
            ' throws InvalidCastException.
            switchGUID = DirectCast(dropArgs.ModelState.HashTable("Ambiguous_GUID"), Guid)
        ElseIf dropArgs.ModelState.HashTable.Contains("SwitchGUID") Then
            switchGUID = DirectCast(dropArgs.ModelState.HashTable("SwitchGUID"), Guid)
        ElseIf dropArgs.ModelState.HashTable.Contains("DataTable") Then
            Dim stdTable = DirectCast(dropArgs.ModelState.HashTable("DataTable"), DataTable)
            If stdTable.Rows.Count > 0 Then
                ' A DBNull SwitchGUID in the first row leaves switchGUID unset; later rows are not
                ' examined.
                If stdTable.Rows(0).Item("SwitchGUID") IsNot DBNull.Value Then
                    switchGUID = DirectCast(stdTable.Rows(0).Item("SwitchGUID"), Guid)
                End If
            End If
        ElseIf dropArgs.ModelState.HashTable.Contains("DataSet") Then
            Dim dSet = DirectCast(dropArgs.ModelState.HashTable("DataSet"), DataSet)
            If dSet.Tables.Contains("StandardSetDevice") Then
                If dSet.Tables("StandardSetDevice").Rows.Count > 0 Then
                    ' Only the first StandardSetDevice row is read, and its value goes through
                    ' GuidHelper.ObjectToGuid rather than DirectCast.
                    switchGUID = Unique.Utilities.GuidHelper.ObjectToGuid(dSet.Tables("StandardSetDevice").Rows(0).Item("SwitchGUID"))
                End If
            End If
        End If

        ' The result table is named from the dropdown column's name, and its schema comes from a
        ' DropdownTableStandard whose type argument is String; rows are later added through
        ' oDropTbl.
        Dim stTblName As String = DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
        Dim oDropTbl As New Utility.DropdownTableStandard(stTblName, GetType(String))

        '  Create a temp datatable for use in filling
        Dim p_AddTable As DataTable = GetDataTableFromSchema(oDropTbl, False)

        Dim p_args As CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        ' If no source set switchGUID, it keeps its default, this comparison with Nothing is
        ' False, and the schema-shaped table is returned with no rows.
        If switchGUID <> Nothing Then
            ' Results are sorted by Set_Type_Name and filtered on the SetTypeBySwitchGUID view to
            ' Hidden False and the found SwitchGUID, so rows with Hidden True are left out.
            p_args.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(SetType.Fields.Set_Type_Name.ToString))
            p_args.SearchGroup.Items.Add(New Unique.Utilities.Search.Item(SetType.Fields.Hidden.ToString, "=", False, DbType.Boolean, ""))
            p_args.SearchGroup.Items.Add(New Unique.Utilities.Search.Item("SwitchGUID", "=", switchGUID, DbType.Guid, ""))
            Dim list = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.View.SetTypeBySwitchGUID.DTOBasic).List(p_args)
            ' Each result adds one row built from its GUID and SetTypeName, in the query's sort
            ' order.
            For Each item In list
                oDropTbl.AddToTable(p_AddTable, item.GUID, item.SetTypeName)
            Next
        End If

        Return p_AddTable
    End Function

    End Class
#End Region

End Class
End Namespace
