' Defines the database schema for the Switch table: its columns, lookup dropdowns, relationships,
' unique constraints, indexes and the list of columns removed from it. The field collection is
' built once, on first read of DBFields, and then cached in m_DbFields. Every column lookup (Fn,
' the default DBFieldItem property, SQLJoin, the constraint and index builders) goes through that
' cache, so the first such call also builds all the field definitions. The shared helpers create a
' throwaway Switch instance so that other tables can relate to Switch.GUID without holding one.
' The nested DropdownManager fills a dropdown with the switches whose type is one of three
' specific types.
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Meta.DBSchema
Namespace Schema
    Public Class Switch
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsChangedSchema

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Tags the metadata with the action class "Switch" and adds a link from this table's GUID
        ''' to the SwitchGuid column of SwitchSyncRequest. Because Fn is called here, this also
        ''' builds the field collection if it has not been built yet.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim retVal As New MetaSchemaProperties
            retVal.ActionClass.Add("Switch")

            ' The parent column comes from Fn, which returns the permanent name. The child column
            ' is the enum member's name, taken through ToString.
            retVal.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Switch.Fields.GUID), "SwitchSyncRequest", SwitchSyncRequest.Fields.SwitchGUID.ToString))
            Return retVal
        End Function

        ''' <summary>
        ''' Turns an enum member name into display text by replacing every underscore with a space;
        ''' for example Unified_Communications_Manager becomes "Unified Communications Manager".
        ''' </summary>
        Public Overloads Function SwitchTypeName(ByVal switchType As DTO.Table.Switch.SwitchType) As String
            Dim swTypeName As String = switchType.ToString
            Return Replace(swTypeName, "_", " ")
        End Function

        ''' <summary>
        ''' Shared, so shared helpers and callers without an instance can get the table name;
        ''' TableName returns the same value through the interface.
        ''' </summary>
        Public Shared ReadOnly Property TblName() As String
            Get
                Return "Switch"
            End Get
        End Property
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Each member's ToString text is the key used to find its DBField in DBFields. Lookups go
        ''' by name, so the order of members here need not match the order in which GetFields adds
        ''' the fields. Bracketed members are only escaped identifiers; the brackets are not part of
        ''' the name.
        ''' </summary>
        Enum Fields
            GUID
            Switch_Name
            SoftwareLoadGUID
            Manufacturer
            Switch_Type
            Use_Routing
            DSN_Trunk_Route
            Commercial_Trunk_Route
            Message_Trunk_Route
            Allow_Duplicate_Directory_Line
            Description
            Install_Date
            ResourceManagerGUID
            [Port_HASU_Summary_Prefix_Length]
            [Port_HASU_Summary_Detail_Prefix_Length]
            [Cache_Behavior_for_API]
            [API_Query_Result_Limit]
            [Linked_Association_Set]
            [Standard_Set_Preference]
            [Standard_Directory_Prefix]
            Switch_Misc_Info_1
            Switch_Misc_Info_2
            Switch_Misc_Info_3
            Switch_Misc_Info_4
            Switch_Misc_Info_5
            Switch_Misc_Info_6
            Switch_Misc_Info_7
            Switch_Misc_Info_8
            Switch_Misc_Info_9
            Switch_Misc_Info_10
            Switch_Misc_Date_1
            Switch_Misc_Date_2
            Switch_Misc_Date_3
            Switch_Misc_Date_4
            Switch_Misc_Date_5
            User_Name
            Password
            SwitchLoginPrompt
            CallManagerType
            MarketSoftwareGUID
            ModelType
            SoftwareBase_GUID
            SwitchTechnologyType
            ' The switch's version; 018 SetTemplate loads feature key map indexes only for versions other than 1. Session-8 ruling (default 0).
            Switch_Version
        End Enum

        ''' <summary>
        ''' Assigns a new collection to m_DbFields before filling it, so calling this again throws
        ''' away the cached collection. DBFields calls it only while the cache is Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' The key column is filled with a new Guid by default.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid, , , , Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Name.ToString, True, GetType(String), 25, , , , , "Provides the Switch Name."))
            ' A relationship filter of type AllFieldsPresent over the single field Switch_Type,
            ' passed below with the SoftwareLoadGUID relationship.
            Dim switchFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent,
                {
                    Fields.Switch_Type.ToString
                })
            m_DbFields.Add(New DBField(TableName, Fields.SoftwareLoadGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, SwitchSoftwareLoad.GUIDRelationship,
                                       , , "Identifies the Software Load.", , , , switchFilter))
            ' Manufacturer and Switch_Type are stored as bytes, and their dropdowns list the
            ' members of the matching enums.
            Dim manufacturerField As New DBField(TableName, Fields.Manufacturer.ToString, True, GetType(System.Byte), 0)
            manufacturerField.DropdownManager = DropdownManagerForSwitchManufacturer()
            m_DbFields.Add(manufacturerField)
            Dim switchTypeField As New DBField(TableName, Fields.Switch_Type.ToString, True, GetType(System.Byte), 0)
            switchTypeField.DropdownManager = DropdownManagerForSwitchType()
            m_DbFields.Add(switchTypeField)
            m_DbFields.Add(New DBField(TableName, Fields.Use_Routing.ToString, True, GetType(Boolean), 0, , , , , "Determines whether to Use Routing."))
            m_DbFields.Add(New DBField(TableName, Fields.DSN_Trunk_Route.ToString, False, GetType(String), 10, , , , , "Provides the Trunk Route for DSN calls."))
            m_DbFields.Add(New DBField(TableName, Fields.Commercial_Trunk_Route.ToString, False, GetType(String), 10, , , , , "Provides  the Trunk Route for Commercial calls."))
            m_DbFields.Add(New DBField(TableName, Fields.Message_Trunk_Route.ToString, False, GetType(String), 10, , , , , "Provides the Trunk Route for Messages."))
            m_DbFields.Add(New DBField(TableName, Fields.Allow_Duplicate_Directory_Line.ToString, False, GetType(Boolean), 0))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 0, , , , , "Allows notes describing information relating to the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Install_Date.ToString, False, GetType(DateTime), 0, , , , , "Provides the Switch Install Date."))
            ' The login the switch list hands to the switch connection.
            m_DbFields.Add(New DBField(TableName, Fields.User_Name.ToString, False, GetType(String), 50, , , , , "Provides the user name for logging in to the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Password.ToString, False, GetType(String), 250, , , , , "Provides the password for logging in to the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchLoginPrompt.ToString, False, GetType(String), 50, , , , , "Provides the login prompt the switch shows."))
            ' Links to the resource manager table, with "Resource_Manager" as the custom
            ' translated field name.
            m_DbFields.Add(New DBField(TableName, Fields.ResourceManagerGUID.ToString, False, GetType(Guid), 0, , ResourceManagerMain.GUIDRelationship("Resource_Manager"), , , _
                                       "Identifies the resource manager responsible for the billing of calls from this switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Port_HASU_Summary_Prefix_Length.ToString, False, GetType(Byte), 0, , , , , "The number or characters in the Port to include to get the Port Prefix for a HASU summary report."))
            m_DbFields.Add(New DBField(TableName, Fields.Port_HASU_Summary_Detail_Prefix_Length.ToString, False, GetType(Byte), 0, , , , , "The number or characters in the Port to include to get the Port Prefix for a HASU summary detail report."))
            ' Stored as a byte, with a dropdown built from the members of the CacheBehavior enum.
            Dim cacheBehaviorField = New DBField(TableName, Fields.Cache_Behavior_for_API.ToString, False, GetType(System.Byte), 0, , , , , "For Cisco and AS5300 Switch Types - Determines if and how data from the API wil be cached.  Also determines if editing is allowed and if the record is editable automatically.")
            cacheBehaviorField.DropdownManager = New DBField.EnumDropdownManagerClass(Of DTO.Table.Switch.CacheBehavior)
            m_DbFields.Add(cacheBehaviorField)
            ' The only field here given the EnclosedNull default.
            m_DbFields.Add(New DBField(TableName, Fields.API_Query_Result_Limit.ToString, False, GetType(Integer), 0, DbFieldDefault.EnclosedNull, , , , "Limits the results that will be returned by a SQL Query to the CUCM API."))
            m_DbFields.Add(New DBField(TableName, Fields.Linked_Association_Set.ToString, False, GetType(Guid), 0, DbFieldDefault.None, TDMToVoipAssociationMain.GUIDRelationship, , , "Identifies the Association Set to use for default values on new VoIP set builds."))
            Dim standardSetField = New DBField(TableName, Fields.Standard_Set_Preference.ToString, False, GetType(Byte), 0, , , , , "Determines whether or not the standard set menus are used for this switch.  Some switch types are not compatible with standard sets.")
            standardSetField.DropdownManager = New DBField.EnumDropdownManagerClass(Of DTO.Table.Switch.StandardSetPreference)
            m_DbFields.Add(standardSetField)
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Directory_Prefix.ToString, False, GetType(String), 10, , , , , "When using Standard Directory, the Standard Directory Sync CES process will append these prefix digits to a number from a switch record to ensure that the number is unique in Standard Directory and does not conflict with a different number from another switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_1.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_2.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_3.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_4.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_5.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_6.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_7.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_8.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_9.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Info_10.ToString, False, GetType(String), 200, , , , , "Additional field for miscellaneous information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Date_1.ToString, False, GetType(DateTime), 0, , , , , "Additional field for miscellaneous date information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Date_2.ToString, False, GetType(DateTime), 0, , , , , "Additional field for miscellaneous date information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Date_3.ToString, False, GetType(DateTime), 0, , , , , "Additional field for miscellaneous date information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Date_4.ToString, False, GetType(DateTime), 0, , , , , "Additional field for miscellaneous date information related to the switch record."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Misc_Date_5.ToString, False, GetType(DateTime), 0, , , , , "Additional field for miscellaneous date information related to the switch record."))
            ' No width is passed for these last fields, so the constructor's default width
            ' applies.
            m_DbFields.Add(New DBField(TableName, Fields.CallManagerType.ToString, False, GetType(Byte), , , , , , "The call manager type of the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.MarketSoftwareGUID.ToString, False, GetType(Guid), , , , , , "The market software of the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.ModelType.ToString, False, GetType(Byte), , , , , , "The model type of the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.SoftwareBase_GUID.ToString, False, GetType(Guid), , , , , , "The software base of the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchTechnologyType.ToString, False, GetType(Byte), , , , , , "The technology type of the switch."))
            ' Switch_Version is given the Zero default.
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Version.ToString, False, GetType(Byte), , DbFieldDefault.Zero, , , , "The version of the switch."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazy accessor: the first read builds the collection through GetFields, and later reads
        ''' return the same cached instance.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Cache for the field collection; it stays Nothing until DBFields is first read.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Default property, so an instance indexed by a Fields member returns that column's
        ''' DBField, found by the member's name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the column's permanent name. With IncludeTableInName set, it is prefixed by
        ''' "Switch.", as in "Switch.GUID" when the permanent name is GUID.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields,
                    Optional ByVal IncludeTableInName As Boolean = False) As String

            Get
                Dim retVal As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then retVal = TableName & "." & retVal
                Return retVal
            End Get
        End Property

        ''' <summary>
        ''' No spaces are added between the parts, so the Operator argument must include any spaces
        ''' it needs.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Switch.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Dim retStr As String

            ' Gives the table-qualified name, Operator, then Value exactly as passed, for
            ' example "Switch.GUID" followed by Operator and Value when the permanent name is GUID.
            retStr = Fn(WhichField, True) & [Operator] & Value

            Return retStr
        End Function
        ''' <summary>
        ''' Both foreign keys use Rule.None for delete and update, so deleting or changing a
        ''' software load or resource manager does not cascade to switch rows in the DataSet.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            SwitchSoftwareLoad.RelateToSoftwareLoad(dsNew, TableName, Fn(Switch.Fields.SoftwareLoadGUID), Data.Rule.None, Data.Rule.None)
            ResourceManagerMain.RelateToResourceManagerGuid(dsNew, TableName, Fn(Fields.ResourceManagerGUID), Data.Rule.None, Data.Rule.None)
        End Sub


        ''' <summary>
        ''' Needs the DataSet to already hold a table named Switch. Names and GUIDs must each be
        ''' unique, so two switches with the same Switch_Name break the constraint.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Switch_Name))
        End Sub


        ''' <summary>
        ''' The first index is composite, ordered Switch_Type then SoftwareLoadGUID. The second
        ''' covers Switch_Type alone, and the third covers ResourceManagerGUID.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(Fields.Switch_Type), Me.Fn(Fields.SoftwareLoadGUID))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(Fields.Switch_Type))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(Fields.ResourceManagerGUID))
        End Sub

        ''' <summary>
        ''' Creates a foreign key from p_FieldToRelate in p_TableToRelate to Switch.GUID. The
        ''' temporary instance only supplies the table and column names, which builds its field
        ''' collection.
        ''' </summary>
        Public Shared Sub RelateToGroupGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
            Dim pSwitch As New Switch
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, pSwitch.TableName, p_FieldToRelate, pSwitch.Fn(Switch.Fields.GUID),
                DeleteRule, "", UpdateRule)

        End Sub

        ''' <summary>
        ''' The relationship uses GUID as the key and Switch_Name as the display field. In VB,
        ''' Nothing compares equal to String.Empty, so with the default argument no custom
        ''' translated name is set.
        ''' </summary>
        Public Shared Function GUIDRelationship(ByVal Optional p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            Dim aSwitch As New Switch

            Dim retVal = New DBField.SchemaRelationship(aSwitch, Fields.GUID.ToString, {Fields.Switch_Name.ToString})

            If p_customFieldName <> String.Empty Then
                retVal.CustomTranslatedFieldName = p_customFieldName
            End If

            Return retVal
        End Function
        ''' <summary>
        ''' Friend wrapper that returns the relationship without a custom field name.
        ''' </summary>
        Friend Shared Function SwitchGUIDRelationship() As DBField.SchemaRelationship
            Return GUIDRelationship()
        End Function

#Region "Resource Tables"
        ''' <summary>
        ''' Always True; the value is fixed and does not depend on any data.
        ''' </summary>
        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Fixed table description text, separate from the Description column in Fields.
        ''' </summary>
        ReadOnly Property Description() As String
            Get
                Return "Identifies the Switch And the Software Load, And provides the Switch Name And Type.  Also determines whether to Use Routing And provides Trunk Route for DSN calls, Commerical calls, And Messages.  Allow User to input notes describing information relating to the Switch."
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Each of these shared helpers returns a new dropdown manager built over the given enum
        ''' type, so callers never share an instance.
        ''' </summary>
        Public Shared Function DropdownManagerForSwitchType() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(DTO.Table.Switch.SwitchType))
        End Function

        Public Shared Function DropdownManagerForSwitchManufacturer() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(DTO.Table.Switch.SwitchManufacturer))
        End Function

        Public Shared Function DropdownManagerForBillingInterval() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(DTO.Table.Switch.CallBillingInterval))
        End Function

        ''' <summary>
        ''' Lists columns that were removed from the table, none of which appear in Fields any
        ''' longer, each with the date it was deleted.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lstChanges As New List(Of Utility.ChangeSchemaItem)
            lstChanges.Add(Utility.ChangeSchemaItem.DeletedField("Unit_Value", New Date(2013, 6, 17)))
            lstChanges.Add(Utility.ChangeSchemaItem.DeletedField("Billing_Interval", New Date(2013, 6, 17)))
            lstChanges.Add(Utility.ChangeSchemaItem.DeletedField("Round_First_Period", New Date(2013, 6, 17)))
            lstChanges.Add(Utility.ChangeSchemaItem.DeletedField("Round_to_Next_Period", New Date(2013, 6, 17)))
            lstChanges.Add(Utility.ChangeSchemaItem.DeletedField("Sync_Changes_Only", New Date(2020, 11, 5)))

            Return lstChanges
        End Function

        ''' <summary>
        ''' Dropdown manager that builds its rows itself instead of reading an enum type.
        ''' </summary>
        Public Class DropdownManager
            Inherits Unique.Utilities.DBField.DropdownManagerClass
            Public Sub New()
                MyBase.New()
                ' Setting this flag is what marks the manager as having a custom dropdown, which
                ' the CustomDropdown override below supplies.
                m_hasCustomDropdown = True
            End Sub
            Public Overrides Function CustomDropdown(ByVal dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As System.Data.DataTable
                ' The dropdown table's name is derived from the name of the column the dropdown is
                ' for.
                Dim dropdownTableName As String = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
                Dim definition = New DropdownTableStandard(dropdownTableName, GetType(String))
                Dim dt = Helpers.Utility.GetDataTableFromSchema(definition)
                ' NewWithLists is used so that OrderByDefaultList and the search lists already
                ' exist before items are added to them.
                Dim args = Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
                Dim sortOnceFK As New Root.DAOCore.DAODataCommand.SortItem(Switch.Fields.Switch_Name.ToString())
                args.OrderByDefaultList.Add(sortOnceFK)
                ' An Or group, so a switch matches when its Switch_Type equals any one of the
                ' three types below; switches of every other type are left out.
                args.SearchGroup = New Utilities.Search.SearchGroup(Utilities.Search.SearchOperator.Or)
                ' The value is compared as DbType.Byte, which matches the byte storage of the
                ' Switch_Type column.
                args.SearchGroup.Items.Add(New Utilities.Search.Item(Switch.Fields.Switch_Type.ToString(), "=",
                        DTO.Table.Switch.SwitchType.MGC, DbType.Byte))
                args.SearchGroup.Items.Add(New Utilities.Search.Item(Switch.Fields.Switch_Type.ToString(), "=",
                        DTO.Table.Switch.SwitchType.Sonus_AS5400, DbType.Byte))
                args.SearchGroup.Items.Add(New Utilities.Search.Item(Switch.Fields.Switch_Type.ToString(), "=",
                        DTO.Table.Switch.SwitchType.Unified_Communications_Manager, DbType.Byte))
                ' Returns basic Switch records, sorted by Switch_Name through the default ordering
                ' set above.
                Dim results = Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.Switch.DTOBasic).List(args)
                For Each res In results
                    ' Adds one dropdown row per matching switch, using its GUID as the value and
                    ' its SwitchName as the text, in the order returned by the query.
                    definition.AddToTable(dt, res.GUID, res.SwitchName)
                Next
                Return dt
            End Function
        End Class
    End Class
End Namespace
