' Defines the database schema for configured sets. It covers the column list, the history of
' column renames and deletions, unique and foreign key constraints, indexes, a custom control that
' links a set to its assignments and cross-connects, a primary-number lookup query, and custom
' dropdown managers for the lookup columns. Every builder takes column names from the Fields enum
' through Fn, so constraints, indexes, sync lists and dropdown filters all use the same text.
' DBFields builds the field collection on first read and caches it in m_DbFields. The constraint
' and index methods expect a DataSet that already holds a table named TableName. Each dropdown
' manager reads the edit context from dropArgs.ModelState, runs its queries through
' dropArgs.FillTablePointer, and the switch, port, feature key map, set type and site managers
' rename the result columns to ValueKEY and DataVALUE.
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Cairs.APIBase.Interface.Schema
Imports Unique.CoreBase.Generics
Imports Unique.CoreBase.Root
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField
Imports Unique.Utilities.Search
Imports Unique.Remedy
Imports Unique.CAIRS.Common.Display
Imports Unique.DTO.Table.Switch
Imports Unique.CAIRS.Common.Schema.Selection
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
Partial Public Class SetMain
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsChangedSchema, IClsPrimaryRecordInExternalTable

#Region " public DB properties "

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on every call and caches nothing, so each caller gets its
    ''' own lists, including a freshly built connectivity control.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim propList As New MetaSchemaProperties

        ' The action class is a plain string, so renaming it changes the key this schema reports
        ' for its actions.
        propList.ActionClass.Add("SetManagement")

        ' Fn is called without the table flag, so the sync list holds bare column names such as
        ' "SetTypeGUID" and "PortGUID" with no table prefix.
        propList.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SetTypeGUID))
        propList.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.PortGUID))

        ' CreateConnectivityControl builds the set to assignment to cross-connect chain again on
        ' each call.
        propList.CustomControlList.Add(CreateConnectivityControl())

        Return propList

    End Function

    ''' <summary>
    ''' Each entry is stamped with a DateTime built from a raw Int64 tick count. Two-name entries
    ''' pair an earlier column name with the current Fields text. BuildingGUID and Set_Status carry
    ''' only a name and a stamp, and DeletedField marks a column as removed.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changes As New List(Of Utility.ChangeSchemaItem)
        ' Entries that share a tick value share a stamp, so the twenty User_Misc renames below all
        ' carry one stamp.
        changes.Add(New Utility.ChangeSchemaItem("BuildingGUID", New DateTime(633739680000000000)))
        changes.Add(New Utility.ChangeSchemaItem("Set_Status", New DateTime(634055040000000000)))
        ' The target name comes from Fields.Set_Misc_N.ToString, so renaming an enum member also
        ' changes the rename target recorded here.
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_1", Fields.Set_Misc_1.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_2", Fields.Set_Misc_2.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_3", Fields.Set_Misc_3.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_4", Fields.Set_Misc_4.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_5", Fields.Set_Misc_5.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_6", Fields.Set_Misc_6.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_7", Fields.Set_Misc_7.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_8", Fields.Set_Misc_8.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_9", Fields.Set_Misc_9.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_10", Fields.Set_Misc_10.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_11", Fields.Set_Misc_11.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_12", Fields.Set_Misc_12.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_13", Fields.Set_Misc_13.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_14", Fields.Set_Misc_14.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_15", Fields.Set_Misc_15.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_16", Fields.Set_Misc_16.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_17", Fields.Set_Misc_17.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_18", Fields.Set_Misc_18.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_19", Fields.Set_Misc_19.ToString, New DateTime(634341024000000000)))
        changes.Add(New Utility.ChangeSchemaItem("User_Misc_20", Fields.Set_Misc_20.ToString, New DateTime(634341024000000000)))

        ' BillingAccountGUID is recorded through DeletedField rather than the constructor, and
        ' GetFields adds no column by that name.
        changes.Add(Utility.ChangeSchemaItem.DeletedField("BillingAccountGUID", New DateTime(634563072000000000)))

        Return changes
    End Function

    ''' <summary>
    ''' Implements TableOrViewName under a different member name. It returns the shared TblName,
    ''' which the constraint, index and relationship code use to find this table inside a DataSet.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Builds the column list in declaration order and assigns it to m_DbFields before returning
    ''' it, so DBFields and this method hand out the same instance. Each DBField gets this table's
    ''' name, the enum member's text as its column name, a Boolean flag (True only for GUID,
    ''' SiteGUID and Set_Device_Identifier), a .NET type, and optionally a length, default,
    ''' relationship, description, dropdown manager and relationship filter.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

        ' Starts from an empty collection, so calling this again replaces any earlier field list
        ' held in m_DbFields.
        m_DbFields = New DBFieldCollection

        ' Two Primary Keys?
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentGUID, , , , Nothing))

        ' SiteGUID uses SiteDropDownManger as its dropdown manager. That manager returns a list
        ' only when the model state carries the speed dial filter key.
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), , , Site.GUIDRelationship, ,
                                   , "Identifies the Site.", , New SiteDropDownManger, True))
        ' The device identifier is a 100-character string with the same CurrentGUID default as
        ' GUID. Together with the unique constraint on SwitchGUID plus this column, two sets on
        ' one switch cannot share an identifier.
        m_DbFields.Add(New DBField(TableName, Fields.Set_Device_Identifier.ToString, True, GetType(System.String), 100, DbFieldDefault.CurrentGUID, , , , Nothing))
        ' Switch choices use an AllFieldsPresent filter keyed on SiteGUID, in contrast with the
        ' AllFieldsRequired filter used for PortGUID. Its secondary relationship resolves the
        ' value against Switch.
        Dim relJoinToSwitchBySite As DBField.SchemaRelationshipFilter = New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, Fn(Fields.SiteGUID))
        relJoinToSwitchBySite.SecondarySchemaRelationship = Switch.GUIDRelationship
        ' The dropdown source is the SwitchListBySite relationship, while the filter's secondary
        ' relationship points at Switch itself.
        Dim SchemaSwitch As New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeyToList, SwitchListBySite.GUIDRelationship, , ,
                                        "Identifies the Switch.", , , , relJoinToSwitchBySite)
        m_DbFields.Add(SchemaSwitch)

        ' Organization and subscriber both default to KeyToList with their own GUID relationships,
        ' but only the subscriber gets a custom manager (DropdownSubscriber), which lists the
        ' subscribers of the current site.
        m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeyToList, OrgData.GUIDRelationship, , , Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeyToList,
                                   SubscriberMain.GUIDRelationship, , , "Identifies the subscriber responsible for the selected set.", , New DropdownSubscriber))
        ' TCOGuid has no default, relationship or dropdown here. Its foreign key and index are
        ' added by the constraint and index methods.
        m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(System.Guid), , , , , , "Identifies the TCO responsible for the selected set."))
        ' Set template choices are filtered by SwitchGUID and resolved through the SetTemplate
        ' relationship.
        Dim relToSetType As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, Fn(Fields.SwitchGUID))
        relToSetType.SecondarySchemaRelationship = SetTemplate.GUIDRelationShip
        m_DbFields.Add(New DBField(TableName, Fields.SetTemplateGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeyToList, SetTemplate.GUIDRelationShip, , , "Identifies the Set Template.",
                                   , , , relToSetType))
        ' Set type uses two sources, both keyed on SwitchGUID. The list comes from the
        ' SetTypeBySwitchGUID view, and the filter resolves against SetType using its
        ' Set_Type_Name column.
        Dim relToSetTypeBySwBasedOnSwitch As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, Fn(Fields.SwitchGUID))
        relToSetTypeBySwBasedOnSwitch.SecondarySchemaRelationship = SetType.GUIDRelationship("Set_Type_Name")
        m_DbFields.Add(New DBField(TableName, Fields.SetTypeGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeyToList, View.SetTypeBySwitchGUID.GUIDRelationship, , , "Identifies the Set Type.",
                                   , , , relToSetTypeBySwBasedOnSwitch))

        ' AllFieldsRequired ties the port list to both SiteGUID and SwitchGUID, so a port choice depends
        ' on both being set.
        Dim relToPortDetail As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsRequired, Fn(Fields.SiteGUID), Fn(Fields.SwitchGUID))
        ' Port values resolve against PortDetail, but the list is drawn from the
        ' PortBySiteAndSwitch view.
        relToPortDetail.SecondarySchemaRelationship = PortDetail.GUIDRelationship
        Dim field As New DBField(TableName, Fields.PortGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeyToList,
                                                      View.PortBySiteAndSwitch.GUIDRelationship, , , "Identifies the Port.",
                                                     , , , relToPortDetail)
        'set the simple dropdown in the client only.  Server still loads the full dropdown unless we override Dir_data_guid in the core.  In some cases, loading the dropdown in set edits is huge
        field.UseSimpleDropdownInClient = True
        m_DbFields.Add(field)

        ' PortDescription is a free 100-character text column kept beside PortGUID, with no
        ' relationship or dropdown.
        m_DbFields.Add(New DBField(TableName, Fields.PortDescription.ToString(), False, GetType(String), 100, , , , , "Old Port ID"))
        '1/14/09 - All features are currently set with the same guid, so the new feature map entry with the switch guid should be found with the guid of any of the old feature map entries.
        Dim relToFKM As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, New List(Of DBField.FilterField) From {
            New DBField.FilterField With {.EditFieldName = Fn(Fields.SwitchGUID), .DropdownFieldName = FeatureKeyMap.Fields.RelatedSwitchGUID.ToString}})
        ' The filter field maps the edit column SwitchGUID to FeatureKeyMap's RelatedSwitchGUID,
        ' so the two sides of the match have different names.
        relToFKM.SecondarySchemaRelationship = FeatureKeyMap.GUIDRelationShip
        Dim SchemaFeatureKeyMapGUID As New DBField(TableName, Fields.FeatureKeyMapGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeyToList,
                                                    View.FeatureKeyMapBySwitch.GUIDRelationShip, , , , , , , relToFKM)
        m_DbFields.Add(SchemaFeatureKeyMapGUID)

        ' Pending scripts are stored as a SqlBinary value with no length or default.
        m_DbFields.Add(New DBField(TableName, Fields.PendingScripts.ToString, False, GetType(System.Data.SqlTypes.SqlBinary)))
        ' When the set's pending scripts were last updated (the PendingScriptsSets list is sorted by it, newest first).
        m_DbFields.Add(New DBField(TableName, Fields.LastUpdatedActualDate.ToString, False, GetType(DateTime), , , , , , "When the pending scripts of the set were last updated."))

        ' replaces TroubleCodeCode and TroubleCodeSystem.
        m_DbFields.Add(New DBField(TableName, Fields.Trouble_Restoration_Priority.ToString, False, GetType(System.String), 50))

        ' added for IP Phones
        m_DbFields.Add(New DBField(TableName, Fields.IP_Address.ToString, False, GetType(System.String), 128, , , , , "For IP Address for IP Phones"))
        ' The IP and MAC address columns share the same 128-character limit.
        m_DbFields.Add(New DBField(TableName, Fields.MAC_Address.ToString, False, GetType(System.String), 128, , , , , "For Mac_Address for IP Phones"))

        ' Twenty generic 255-character text columns. These are the targets of the User_Misc
        ' renames in GetChanges, so the two lists must stay in step.
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_1.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_2.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_3.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_4.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_5.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_6.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_7.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_8.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_9.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_10.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_11.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_12.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_13.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_14.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_15.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_16.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_17.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_18.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_19.ToString, False, GetType(System.String), 255))
        m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_20.ToString, False, GetType(System.String), 255))
        ' Set_Name_In_Switch is limited to 50 characters.
        m_DbFields.Add(New DBField(TableName, Fields.Set_Name_In_Switch.ToString, False, GetType(System.String), 50))
        m_DbFields.Add(New DBField(TableName, Fields.Hybrid_Digital.ToString, False, GetType(System.Boolean)))
        ' Primary_Number_Button is an Integer that defaults to minus one (DbFieldDefault.MinusOne)
        ' rather than zero.
        m_DbFields.Add(New DBField(TableName, Fields.Primary_Number_Button.ToString, False, GetType(Integer), , DbFieldDefault.MinusOne, , , , "Button assigned to primary DN for this set."))

        ' Two coverage path text columns of 50 characters each.
        m_DbFields.Add(New DBField(TableName, Fields.Coverage_Path_1.ToString(), False, GetType(String), 50))
        m_DbFields.Add(New DBField(TableName, Fields.Coverage_Path_2.ToString(), False, GetType(String), 50))

        ' The emergency response location defaults to KeyToList and relates to
        ' BuildingEmergencyResponseLocation. Its foreign key and index are added later in this
        ' class.
        m_DbFields.Add(New DBField(TableName, Fields.EmergencyResponseLocationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeyToList, BuildingEmergencyResponseLocation.GUIDRelationship, , , "Reference to the Emergency Response Location related to this set."))
        ' The flexibly sequenced WOPR the set's scripts go through (empty: none); the client sends through it only when the switch uses WOPR.
        m_DbFields.Add(New DBField(TableName, Fields.FlexiblySequencedWOPR.ToString, False, GetType(System.Guid), p_fieldDescription:="Flexibly sequenced WOPR of the set."))
        ' Line group, paging group and active port are plain GUID columns. This class gives them
        ' no default, relationship, foreign key or index, and PortGUIDActive is separate from the
        ' PortGUID lookup above.
        m_DbFields.Add(New DBField(TableName, Fields.LineGroupGUID.ToString, False, GetType(Guid), , , , , , "The line group of the set."))
        m_DbFields.Add(New DBField(TableName, Fields.PagingGroupGUID.ToString, False, GetType(Guid), , , , , , "The paging group of the set."))
        m_DbFields.Add(New DBField(TableName, Fields.PortGUIDActive.ToString, False, GetType(Guid), , , , , , "The active port of the set."))
        ' The voice mail pilot number is text limited to 40 characters.
        m_DbFields.Add(New DBField(TableName, Fields.VoiceMailPilotNumber.ToString, False, GetType(String), 40, , , , , "The voice mail pilot number of the set."))

        ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
        m_DbFields.Add(New DBField(TableName, Fields.LastScript.ToString, False, GetType(String), p_fieldDescription:="The Last Script of the set (named by the client's set management)."))
        ' These columns pass named arguments (p_maxLength, p_fieldDescription) instead of empty
        ' commas. There is no PhoneNumber2 here or in Fields.
        m_DbFields.Add(New DBField(TableName, Fields.PhoneNumber1.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Phone Number1 of the set (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.PhoneNumber3.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Phone Number3 of the set (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.PhoneNumber4.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Phone Number4 of the set (named by the client's set management)."))
        ' The two EWSD controller numbers are 40-character text.
        m_DbFields.Add(New DBField(TableName, Fields.LeaderEWSD_ControllerNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Leader EWSD Controller Number of the set (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.MemberEWSD_ControllerNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Member EWSD Controller Number of the set (named by the client's set management)."))
        ' The licence columns are 50-character text.
        m_DbFields.Add(New DBField(TableName, Fields.CxgrpLicence.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Cxgrp Licence of the set (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.RaxLicence.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Rax Licence of the set (named by the client's set management)."))
        ' Set attributes the switch reports, named by the client's ConfiguredSetImport (via SwitchSyncSetDeviceList); nullable, session-8 ruling.
        m_DbFields.Add(New DBField(TableName, Fields.FAC.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The FAC of the set (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.UserProfileClassOfService.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The User Profile Class Of Service of the set (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.CRV.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The CRV of the set (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.SWVER.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The SWVER of the set (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.SYSVER.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The SYSVER of the set (named by the client's set management)."))
        ' StartTn and Tn are Integer columns with no length, while SetSpanId and Platform are
        ' 50-character text.
        m_DbFields.Add(New DBField(TableName, Fields.StartTn.ToString, False, GetType(Integer), p_fieldDescription:="The starting terminal number (offset) of the set's analog port (named by the client's last analog appearance handling)."))
        m_DbFields.Add(New DBField(TableName, Fields.SetSpanId.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The span of the set's analog port (named by the client's last analog appearance handling)."))
        m_DbFields.Add(New DBField(TableName, Fields.Platform.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The platform of the set's analog port (named by the client's last analog appearance handling)."))
        m_DbFields.Add(New DBField(TableName, Fields.Tn.ToString, False, GetType(Integer), p_fieldDescription:="The terminal number of the set's analog port (named by the client's last analog appearance handling)."))
        ' Returns the same instance that was just stored in m_DbFields.
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds a two-level custom control chain. A set's GUID matches Assignment.SetGUID, and that
    ''' assignment's GUID matches CrossConnect.AssignmentGUID, so a selected set leads through its
    ''' assignments to their cross-connects.
    ''' </summary>
    Private Function CreateConnectivityControl() As CustomControlRelationship

        Dim CustomControl = New CustomControlRelationship
        ' GetMetaProperties adds this control to CustomControlList under this fixed key.
        CustomControl.ControlKey = "Configured Set Connectivity"

        Dim CustomControlAssociationParent = New CustomControlAssociation()
        CustomControl.RootRelationship = CustomControlAssociationParent
        CustomControlAssociationParent.ParentTable = TblName
        CustomControlAssociationParent.ParentField = Fields.GUID.ToString()
        CustomControlAssociationParent.ChildTable = "Assignment" 'assignment is the child control that had the selectable GUID
        CustomControlAssociationParent.ChildField = Assignment.Fields.SetGUID.ToString()

        Dim CustomControlAssociationChild = New CustomControlAssociation()
        ' The child association hangs off the root association, so the chain always runs set, then
        ' assignment, then cross-connect.
        CustomControlAssociationParent.ChildAssociation = CustomControlAssociationChild
        CustomControlAssociationChild.ParentTable = "Assignment" 'crossconnect is child being passed the GUID
        CustomControlAssociationChild.ParentField = Assignment.Fields.GUID.ToString()
        CustomControlAssociationChild.ChildTable = "CrossConnect"
        CustomControlAssociationChild.ChildField = CrossConnect.Fields.AssignmentGUID.ToString()

        Return CustomControl

    End Function

    ''' <summary>
    ''' Builds the field collection on the first read and returns the cached instance afterwards.
    ''' Every later reader of this SetMain instance shares that collection, including any changes
    ''' made to it.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Default property, so schema(Fields.PortGUID) returns that column's DBField. The lookup is by
    ''' the enum member's text in the collection GetFields built.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the enum member's text, optionally prefixed with the table name. For example,
    ''' Fn(Fields.SiteGUID) gives "SiteGUID" and Fn(Fields.SiteGUID, True) gives TableName &amp;
    ''' ".SiteGUID". No brackets or quotes are added.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim FinalField As String = WhichField.ToString
            If IncludeTableInName Then FinalField = Me.TableName & "." & FinalField
            Return FinalField
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

#Region " constraints & indexes "
    ''' <summary>
    ''' Adds the unique constraints to this table in dsNew, which must already hold a table under
    ''' TableName.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The GUID constraint goes through BuildConstraintArgs so it can also name the Sets file
        ' group. The other two use the simpler overload with no file group.
        Dim buildArgs = New BuildConstraintArgs() With {.Table = dsNew.Tables(Me.TableName)}
        buildArgs.SetFieldsToIndex({Fn(Fields.GUID)})
        buildArgs.FileGroup = "Sets"
        CreateUNIQUEConstraint(buildArgs)

        ' Within one switch, each Set_Device_Identifier value may appear only once.
        CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.Set_Device_Identifier)})
        ' Declares GUID plus SetTypeGUID as a composite unique key, in addition to the
        ' single-column GUID constraint.
        CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID), Fn(Fields.SetTypeGUID)})

    End Sub
    ''' <summary>
    ''' Adds this table's outgoing foreign keys, each through the partner class's own helper. Only
    ''' the first two calls pass explicit rules; the rest pass none.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The assignment link is created with Rule.None for both delete and update.
        Assignment.ReferenceSpecificAssignmentTypeInTable(dsNew, Me.TableName, Me.Fn(Fields.GUID), Assignment.Fields.SetGUID, Rule.None, Rule.None)
        ' Set type takes no action on delete, but updates to the set type key cascade into this
        ' table.
        SetType.RelateToSetTypeGuid(dsNew, TableName, Fn(Fields.SetTypeGUID), Rule.None, Rule.Cascade)
        PortDetail.RelateToPortDetailGuid(dsNew, TableName, Fn(Fields.PortGUID))
        SetTemplate.RelateToSetTemplateGuid(dsNew, TableName, Fn(Fields.SetTemplateGUID))
        FeatureKeyMap.RelateToFKMGuid(dsNew, TableName, Fn(Fields.FeatureKeyMapGUID))
        ' The switch column is related through Switch.RelateToGroupGUID.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID))
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID))
        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID))
        TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGuid))
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID))
        BuildingEmergencyResponseLocation.RelateToGUID(dsNew, TableName, Fn(Fields.EmergencyResponseLocationGUID))

    End Sub

    ''' <summary>
    ''' Adds ten non-unique single-column indexes, one per lookup column. GUID, LineGroupGUID,
    ''' PagingGroupGUID, PortGUIDActive and FlexiblySequencedWOPR are not listed.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SiteGUID)})
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SwitchGUID)})
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.OrganizationGUID)})
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SubscriberGUID)})
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.TCOGuid)})
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SetTemplateGUID)})
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SetTypeGUID)})
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.PortGUID)})
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.FeatureKeyMapGUID)})
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.EmergencyResponseLocationGUID)})

    End Sub

#End Region

#Region " relationships "

    ''' <summary>
    ''' Lets another table point one of its columns at this table's GUID. A new SetMain is created
    ''' only to supply TableName and the GUID column name, and both rules default to Rule.None.
    ''' </summary>
    Friend Shared Sub RelateToSetMainGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_SetMainGUIDFieldToRelate As String,
                                          Optional ByVal deleteRule As System.Data.Rule = Rule.None, Optional updateRule As System.Data.Rule = Rule.None)
        Dim newClsInstance = New SetMain
        CreateForeignKey(p_dsNew, p_TableToRelate, newClsInstance.TableName, p_SetMainGUIDFieldToRelate, newClsInstance.Fn(Fields.GUID),
                        deleteRule, "", updateRule)

    End Sub

#End Region



#Region " dropdown "

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Always returns an empty string.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The external primary record field is the unqualified Directory_Number column of the
    ''' PrimaryNumberOnSet view.
    ''' </summary>
    Public ReadOnly Property FnExternalPrimaryRecordField() As String Implements IClsPrimaryRecordInExternalTable.FnExternalPrimaryRecordField
        Get
            Return New View.PrimaryNumberOnSet().Fn(View.PrimaryNumberOnSet.Fields.Directory_Number)
        End Get
    End Property

    ''' <summary>
    ''' Builds a query that selects each set's GUID and, through a left outer join on the set's GUID
    ''' equal to the view's GUID, its Directory_Number from PrimaryNumberOnSet. The left join keeps
    ''' sets with no primary number, and their Directory_Number comes back null.
    ''' </summary>
    Public ReadOnly Property PrimaryRecordFieldLookupQuery As QueryConstructor Implements IClsPrimaryRecordInExternalTable.PrimaryRecordFieldLookupQuery
        Get
            ' schSet is just Me, so the TableName and Fn calls below refer to this instance.
            Dim externalQueryTable = New View.PrimaryNumberOnSet
            Dim schSet = Me

            Dim fieldWrappers = New List(Of QueryConstructor.FieldWrapper)
            ' The set GUID is qualified with the set table name. Directory_Number is passed with
            ' no table, so it stays unqualified in the select list.
            fieldWrappers.Add(New QueryConstructor.FieldWrapper(schSet.Fn(SetMain.Fields.GUID), schSet.TableName, Nothing, Nothing))
            fieldWrappers.Add(New QueryConstructor.FieldWrapper(externalQueryTable.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number), Nothing, Nothing, Nothing))

            Dim joins = New List(Of QueryConstructor.JoinWrapper)
            ' The join compares the set table's GUID with the view's GUID, both qualified with
            ' their table or view name, using "=".
            joins.Add(New QueryConstructor.JoinWrapper(QueryConstructor.JoinWrapper.JoinTypeEnum.LEFT_OUTER_JOIN, New QueryConstructor.TableWrapper(externalQueryTable.ViewName, Nothing), New QueryConstructor.FieldWrapper(schSet.Fn(SetMain.Fields.GUID), schSet.TableName, Nothing, Nothing), New QueryConstructor.FieldWrapper(externalQueryTable.Fn(View.PrimaryNumberOnSet.Fields.GUID), externalQueryTable.ViewName, Nothing, Nothing), "="))


            ' The selected fields, the set table as source and the one join are passed in. The
            ' remaining constructor arguments are all Nothing.
            Dim constructor = New QueryConstructor(fieldWrappers, New QueryConstructor.TableWrapper(schSet.TableName, Nothing), joins, Nothing, Nothing, Nothing, Nothing, Nothing)
            Return constructor
        End Get


    End Property

    ''' <summary>
    ''' Returns the unqualified GUID column name used to match records to this table.
    ''' </summary>
    Public ReadOnly Property FnGUIDField() As String Implements IClsPrimaryRecordInExternalTable.FnGUIDField
        Get
            Return Me.Fn(SetMain.Fields.GUID)
        End Get
    End Property


    ''' <summary>
    ''' Custom dropdown that passes its work to the organization dropdown helper, using the
    ''' account-user schema given at construction and the current model state.
    ''' </summary>
    Friend Class DropdownOrganization : Inherits Unique.Utilities.DBField.DropdownManagerClass

        Private m_schAccountUser As IClsAccountUserSchema

        Public Sub New(ByVal p_schAccountUser As IClsAccountUserSchema)
            m_schAccountUser = p_schAccountUser
            ' Every dropdown manager in this class sets this flag in its constructor alongside
            ' overriding CustomDropdown.
            m_hasCustomDropdown = True
        End Sub


        ''' <summary>
        ''' Returns the helper's table as is, with no ValueKEY/DataVALUE renaming here.
        ''' </summary>
        Public Overrides Function CustomDropdown(ByVal dropArgs As CustomDropdownArgs) As DataTable
            Dim helper = New Unique.CAIRS.Common.Helpers.DAOCore.Organization.Dropdown(m_schAccountUser, dropArgs.ModelState)
            Return helper.LoadDropdown()

        End Function


    End Class

    ''' <summary>
    ''' Lists the subscribers of the site being edited from ComponentSubscriberView, sorted by last
    ''' name.
    ''' </summary>
    Friend Class DropdownSubscriber : Inherits DropdownManagerClass

        Public Sub New()
            m_hasCustomDropdown = True

        End Sub


        ''' <summary>
        ''' Finds the site from the primary record table first, then from the model state hash, and
        ''' otherwise uses Guid.Empty. It then queries subscribers of that site and empties the
        ''' result when no site was found or the primary table held several records, so an ambiguous
        ''' or siteless edit shows no subscribers.
        ''' </summary>
        Public Overrides Function CustomDropdown(ByVal dropArgs As CustomDropdownArgs) As DataTable
            Dim fillDropTableArgs As FillTableArgs
            Dim schViewCompsSub As ComponentSubscriberView
            Dim strSql As String
            Dim DTPrimary, DTsubscriber As DataTable
            Dim guidSiteGuid As Guid
            Dim strSiteGuidFn As String
            Dim filterMultiplePrimaryRecordsToKill As Boolean

            ' When the column is hidden, no query runs. Instead it returns a table built from the
            ' standard dropdown schema for the column's dropdown table name.
            If Display.Properties.ColumnVisible(dropArgs.DataColumnForDropdown) = False Then
                Dim dropTable = New Utility.DropdownTableStandard(Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName))

                Return Schema.Helpers.Utility.GetDataTableFromSchema(dropTable)
            End If

            '***************************
            'Get the filters:
            '   -get Sitegroup filter first
            '**************************
            fillDropTableArgs = New FillTableArgs
            schViewCompsSub = New ComponentSubscriberView

            DTsubscriber = Nothing
            strSiteGuidFn = schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.SiteGUID)
            filterMultiplePrimaryRecordsToKill = False
            ' ReturnNothing is the missing-value action, so DTPrimary can be Nothing and is tested
            ' before any row is read.
            DTPrimary = Unique.CAIRS.Common.Helpers.Utility.ModelHelper.GetPrimaryTable(dropArgs.ModelState, Unique.CAIRS.Common.Helpers.Utility.ModelHelper.MissingReturnValueAction.ReturnNothing)
            ' The site is taken from row 0 only when that cell is neither Nothing nor DBNull. With
            ' several primary rows the first row's site is still used for the query, and the flag
            ' set here empties the result afterwards.
            If (DTPrimary IsNot Nothing AndAlso DTPrimary.Rows IsNot Nothing AndAlso DTPrimary.Rows.Count > 0 AndAlso DTPrimary.Rows(0)(strSiteGuidFn) IsNot Nothing AndAlso Not DTPrimary.Rows(0)(strSiteGuidFn) Is DBNull.Value) Then
                If (DTPrimary.Rows.Count > 1) Then
                    filterMultiplePrimaryRecordsToKill = True
                End If
                guidSiteGuid = DTPrimary.Rows(0)(strSiteGuidFn)
            ElseIf (dropArgs.ModelState.HashTable(strSiteGuidFn) IsNot Nothing _
                                AndAlso dropArgs.ModelState.HashTable(strSiteGuidFn) IsNot System.DBNull.Value) Then
                guidSiteGuid = dropArgs.ModelState.HashTable(strSiteGuidFn)

            Else
                guidSiteGuid = Guid.Empty
            End If

            ' Results are sorted by the view's Last_Name column.
            fillDropTableArgs.OrderByClause = " ORDER BY " & schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.Last_Name)

            '***************************
            'Build Search group and other table args
            '**************************
            Dim Searchgroup As Group = New Group(SearchOperator.[And])

            ' The site filter is added even when the site is Guid.Empty. In that case the rows are
            ' cleared after the query.
            Searchgroup.AddItemToSearch(New Search.Item(strSiteGuidFn, "=", guidSiteGuid, DbType.Guid))
            fillDropTableArgs.SearchGroup = Searchgroup


            ' The select list keeps GUID first and Full_Name second, then user name, organization
            ' name, TCO group, organization GUID and TCO GUID, with Rank appended last when
            ' enabled.
            strSql = "SELECT " & schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.GUID)
            strSql &= "," & schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.Full_Name)
            '#1201 User_Name added
            strSql &= "," & schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.User_Name)

            strSql &= "," & schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.Organization_Name)
            strSql &= "," & schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.Telephone_Control_Officer_Group)
            strSql &= "," & schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.OrganizationGUID)

            '10/13/09 Added for Open Incident from Primary Telephone Number dropdown helper form on iFix
            strSql &= "," & schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.TCOGuid)

            Dim includeRankInSubscriberDropdownHelper = New Unique.CAIRS.Common.Helpers.DAOCore.Setting.System.LoadValueByName()
            ' Rank is added only when the system setting Include Rank In Subscriber Dropdown is
            ' true. GetValueOrDefault treats a missing or null setting as false.
            If includeRankInSubscriberDropdownHelper.GetValueAsBoolean("Include Rank In Subscriber Dropdown").GetValueOrDefault Then
                strSql &= "," & schViewCompsSub.Fn(View.ComponentSubscriberView.Fields.Rank)
            End If

            strSql &= " FROM " & schViewCompsSub.ViewName

            '*** end build search subscturn ***
            fillDropTableArgs.SelectFromClause = strSql
            ' SourceTableName is set to the same view name that the FROM clause names.
            fillDropTableArgs.SourceTableName = schViewCompsSub.ViewName

            ' The query runs through the fill delegate the caller supplies in dropArgs, together
            ' with the search group and order clause set above.
            DTsubscriber = dropArgs.FillTablePointer(fillDropTableArgs)

            'clear the table if the ambigious guid was Empty or blank.
            If (guidSiteGuid = Guid.Empty OrElse filterMultiplePrimaryRecordsToKill) Then
                ' DataTable.Clear removes every row but keeps the columns, so the caller still
                ' gets the table's shape.
                DTsubscriber.Clear()
            End If
            Return DTsubscriber

        End Function


    End Class

    ''' <summary>
    ''' Account number dropdown with two paths. During a data import it lists every billing
    ''' account's GUID and number; otherwise it calls the billing account dropdown loader with site,
    ''' organization and subscriber filters.
    ''' </summary>
    Friend Class DropdownAccountNumber : Inherits Unique.Utilities.DBField.DropdownManagerClass

        Private m_schAccountUser As IClsAccountUserSchema

        Public Sub New(ByVal p_schAccountUser As IClsAccountUserSchema)
            m_schAccountUser = p_schAccountUser
            m_hasCustomDropdown = True

        End Sub


        Public Overrides Function CustomDropdown(ByVal dropArgs As CustomDropdownArgs) As DataTable

            Dim dropdownParameters = New AccountDropdownParameters(dropArgs, m_schAccountUser)

            '***************************
            'load account dropdown
            '**************************

            If (Display.Properties.ColumnVisible(dropArgs.DataColumnForDropdown) = False) Then
                ' A hidden column returns a table built from the standard dropdown schema without
                ' running either search.
                Dim dropTable = New Utility.DropdownTableStandard(Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName))

                Return Schema.Helpers.Utility.GetDataTableFromSchema(dropTable)
            End If


            ' The import path is chosen by the presence of the ImportExternalData.ActionType key
            ' alone; its value is not read.
            If (dropArgs.ModelState.HashTable.Contains("ImportExternalData.ActionType")) Then
                Return CustomSearch_ForDataImport(dropArgs)
            Else
                Return CustomSearch_BuildDropdown(dropArgs)
            End If

        End Function

        ''' <summary>
        ''' Selects GUID and Account_Number from the billing account table with no search group, so
        ''' the rows are not limited to a site or organization.
        ''' </summary>
        Private Function CustomSearch_ForDataImport(dropArgs As CustomDropdownArgs) As DataTable
            '***********************
            'test if account is found in site
            '*********************
            Dim fillDropTableArgs As New FillTableArgs

            Dim schAcct = New BillingAccount
            Dim strSql = "SELECT " & schAcct.Fn(BillingAccount.Fields.GUID)
            strSql &= "," & schAcct.Fn(BillingAccount.Fields.Account_Number)
            strSql &= " FROM " & schAcct.TableName
            fillDropTableArgs.SelectFromClause = strSql
            fillDropTableArgs.SourceTableName = schAcct.TableName()

            Dim dropTable As DataTable = dropArgs.FillTablePointer(fillDropTableArgs)
            Return dropTable
        End Function


        ''' <summary>
        ''' Builds fresh parameters from the current model state and returns the table that
        ''' DoLoadDropdown produces from them.
        ''' </summary>
        Private Function CustomSearch_BuildDropdown(dropArgs As CustomDropdownArgs) As DataTable

            'load helper
            Dim params = New AccountDropdownParameters(dropArgs, Me.m_schAccountUser)

            'get results
            Return Unique.CAIRS.Common.Helpers.DAOCore.Billing.AccountDropdown.LoadDropdown.DoLoadDropdown(params)

        End Function

        ''' <summary>
        ''' Collects the loader's filter GUIDs. Organization, site and subscriber come from the
        ''' first primary record row, using the column names the account-user schema reports, and
        ''' any value still empty is then taken from the model state hash.
        ''' </summary>
        Private Class AccountDropdownParameters : Inherits Unique.CAIRS.Common.Helpers.DAOCore.Billing.AccountDropdown.DropdownParametersBase
            Public Sub New(dropArgs As CustomDropdownArgs, p_schAccountUser As IClsAccountUserSchema)

                Dim PrimaryTable As DataTable = Unique.CAIRS.Common.Helpers.Utility.ModelHelper.GetPrimaryTable(dropArgs.ModelState, Unique.CAIRS.Common.Helpers.Utility.ModelHelper.MissingReturnValueAction.ReturnNothing)
                Dim fnSite = p_schAccountUser.FnSiteGUID
                Dim fnSubscriber = p_schAccountUser.FnSubscriberGUID
                Dim fnOrg = p_schAccountUser.FnOrganizationGUID

                '***************************
                'Get the filters:
                '
                '**************************
                If (ADOMod.IsDataTableWithRows(PrimaryTable)) Then

                    ' More than one primary record asks the loader for an empty list, although the
                    ' first row's values are still read below.
                    If (PrimaryTable.Rows.Count > 1) Then
                        ShouldReturnEmptyDropdown = True
                    End If

                    Dim rowPrimaryRecord As DataRow = PrimaryTable.Rows(0)
                    ' GuidHelper.ObjectToGuid turns each cell into a Guid, so the empty checks
                    ' below can compare against Guid.Empty.
                    Me.OrgGuid = GuidHelper.ObjectToGuid(rowPrimaryRecord(fnOrg))
                    Me.SiteGuid = GuidHelper.ObjectToGuid(rowPrimaryRecord(fnSite))
                    Me.SubscriberGuid = GuidHelper.ObjectToGuid(rowPrimaryRecord(fnSubscriber))


                End If

                ' Each fallback applies to one value at a time, so a primary row with a site but
                ' no organization still picks up the organization from the hash.
                If (Me.OrgGuid = Guid.Empty) Then
                    Me.OrgGuid = GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(fnOrg))
                End If

                If (Me.SiteGuid = Guid.Empty) Then
                    Me.SiteGuid = GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(fnSite))
                End If

                If (Me.SubscriberGuid = Guid.Empty) Then
                    Me.SubscriberGuid = GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(fnSubscriber))
                End If

                ' If neither source gave a site, the loader is told to return an empty list.
                If (Me.SiteGuid = Guid.Empty) Then
                    ShouldReturnEmptyDropdown = True
                End If


                ' DropdownTableName is taken from the display properties for the dropdown column.
                Me.DropdownTableName = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown)

            End Sub

        End Class

    End Class

    ''' <summary>
    ''' Lists the switches of a site from the SwitchListBySite view for the SwitchGUID column. Other
    ''' columns, the import insert action and the button details insert action get Nothing.
    ''' </summary>
    Private Class DropDownSwitchManager : Inherits DropdownManagerClass
        Public Sub New()
            m_hasCustomDropdown = True

        End Sub
        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
            Dim schSet As New SetMain
            Dim SwitchTableName As String
            Dim SwitchFieldName As String
            Dim SearchGuid As Guid

            '********************
            'don't want to see the dropdown once they've entered a set type.
            'code will choose from the configured set types guid from the Administration mapping.
            'only on the configured set mappings form will it be okay for them to change the switch guid.
            '*******************
            '/****************
            'suppress listing if this column is not found on the underlying table.
            'App table-based popup code  will handle finding siblings.

            '********************
            If (dropArgs.ModelState.ActionKey = "SetMain.INSERT.BEGIN.Import") Then
                Return Nothing
            End If
            If dropArgs.ModelState.ActionKey = "ConfiguredSetButtonDetails.INSERT.BEGIN" Then
                Return Nothing
            End If

            ' The site comes from the Site_GUID hash entry, or else from SiteGUID on the first row
            ' of a set table stored under DataTable. If neither supplies it, SearchGuid keeps its
            ' default value and the query filters on that.
            Select Case dropArgs.DataColumnForDropdown.ColumnName
                Case Fields.SwitchGUID.ToString
                    ' SwitchTableName is used unbracketed in the FROM clause, and SwitchFieldName
                    ' is the Switch_Name column text taken from Switch.Fields.
                    SwitchTableName = "SwitchListBySite"
                    SwitchFieldName = Switch.Fields.Switch_Name.ToString
                    If dropArgs.ModelState.HashTable.Contains("Site_GUID") Then
                        SearchGuid = dropArgs.ModelState.HashTable("Site_GUID")
                    ElseIf dropArgs.ModelState.HashTable.Contains("DataTable") Then
                        'If params contains a set record
                        Dim DTSet As DataTable = dropArgs.ModelState.HashTable("DataTable")
                        If DTSet.Rows.Count > 0 AndAlso _
                            Not DTSet.Rows(0)(Fields.SiteGUID.ToString) Is DBNull.Value Then
                            'Site GUID is not in the parameter hash table, but the page info has a loaded set and we know which site it belongs to.  Search by the site guid in the set.
                            SearchGuid = DTSet.Rows(0)(Fields.SiteGUID.ToString)
                        End If
                    End If
                Case Else
                    Return Nothing
            End Select

            '** build basic sql search params
            Dim Searchgroup As Group = New Group(SearchOperator.[And])
            'use the Site_Guid that's here to search instead (has to be the old structure).
            Searchgroup.AddItemToSearch(New Search.Item(Replace("Site_GUID", "_", ""), "=", SearchGuid, DbType.Guid))
            ' The filter column above is Replace("Site_GUID", "_", ""), which gives "SiteGUID".
            ' The select names GUID and Switch_Name in brackets from SwitchTableName.
            Dim SearchSwitchSql As String = String.Format("SELECT [{0}], [{1}] FROM {2}", _
                                                          "GUID", SwitchFieldName, SwitchTableName)
            Dim FillTables As New DBField.DropdownManagerClass.FillTableArgs With {
                   .SearchGroup = Searchgroup,
                   .SelectFromClause = SearchSwitchSql}

            Dim SwitchTable As DataTable = dropArgs.FillTablePointer(FillTables)
            ' Renames the two result columns to ValueKEY and DataVALUE. If the query returned
            ' different column names, Columns(name) yields Nothing and the rename throws.
            SwitchTable.Columns("GUID").ColumnName = "ValueKEY"
            SwitchTable.Columns(SwitchFieldName).ColumnName = "DataVALUE"
            Return SwitchTable

        End Function

    End Class

    ''' <summary>
    ''' For the PortGUID column, returns the single PortDetail row whose GUID is the port already
    ''' stored on the first row of the model's DataTable, with Port_Name as the text. It shows the
    ''' current port, not the set of available ports.
    ''' </summary>
    Private Class DropDownPortManager : Inherits DropdownManagerClass
        Public Sub New()
            m_hasCustomDropdown = True

        End Sub
        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable

            '********************
            'don't want to see the dropdown once they've entered a set type.
            'code will choose from the configured set types guid from the Administration mapping.
            'only on the configured set mappings form will it be okay for them to change the switch guid.
            '*******************
            '/****************
            'suppress listing if this column is not found on the underlying table.
            'App table-based popup code  will handle finding siblings.

            '********************
            If (dropArgs.ModelState.ActionKey = "SetMain.INSERT.BEGIN.Import") Then
                Return Nothing
            End If
            If dropArgs.ModelState.ActionKey = "ConfiguredSetButtonDetails.INSERT.BEGIN" Then
                Return Nothing
            End If

            ' With no DataTable in the hash, or one with no rows, returns a new empty table that
            ' still has ValueKEY (Guid) and DataVALUE (String) columns.
            If (Not dropArgs.ModelState.HashTable.Contains("DataTable")) OrElse CType(dropArgs.ModelState.HashTable("DataTable"), DataTable).Rows.Count <= 0 Then
                Dim EMPT As DataTable
                EMPT = New DataTable
                EMPT.Columns.Add("ValueKEY", GetType(Guid))
                EMPT.Columns.Add("DataVALUE", GetType(String))
                Return EMPT
            End If

            ' DT is the record being edited; only its first row is read below.
            Dim DT As DataTable = dropArgs.ModelState.HashTable("DataTable")

            Dim schSet As New SetMain
            Dim TableName As String
            Dim FieldName As String
            Dim SearchGuid As Guid
            Select Case dropArgs.DataColumnForDropdown.ColumnName
                Case Fields.PortGUID.ToString
                    TableName = "PortDetail"
                    FieldName = PortDetail.Fields.Port_Name.ToString
                Case Else
                    Return Nothing
            End Select
            ' A DBNull port leaves SearchGuid at its default value, which the GUID filter below
            ' then uses.
            If Not DT.Rows(0)(Fields.PortGUID.ToString) Is DBNull.Value Then
                SearchGuid = DT.Rows(0)(dropArgs.DataColumnForDropdown.ColumnName)
            End If


            '** build basic sql search params
            Dim Searchgroup As Group = New Group(SearchOperator.[And])

            ' Replace("GUID", "_", "") is just "GUID", so the filter is on the PortDetail key.
            Searchgroup.AddItemToSearch(New Search.Item(Replace("GUID", "_", ""), "=", SearchGuid, DbType.Guid))
            Dim SearchSwitchSql As String = String.Format("SELECT [{0}], [{1}] FROM {2}",
                                                          "GUID", FieldName, TableName)
            Dim FillTables As New DBField.DropdownManagerClass.FillTableArgs With {
                                    .SearchGroup = Searchgroup, .SelectFromClause = SearchSwitchSql}

            Dim PortTable As DataTable = dropArgs.FillTablePointer(FillTables)
            PortTable.Columns("GUID").ColumnName = "ValueKEY"
            PortTable.Columns(FieldName).ColumnName = "DataVALUE"
            Return PortTable

        End Function

    End Class


    ''' <summary>
    ''' Lists feature key maps for the FeatureKeyMapGUID column using two queries. The first
    ''' resolves a switch GUID from the model state and reads that switch's Switch_Type; the second
    ''' selects feature key maps filtered by switch type, or by RelatedSwitchGUID when the switch
    ''' type is Feature.
    ''' </summary>
    Private Class DropDownFkmManager : Inherits DropdownManagerClass
        Public Sub New()
            m_hasCustomDropdown = True

        End Sub
        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable

            '********************
            'don't want to see the dropdown once they've entered a set type.
            'code will choose from the configured set types guid from the Administration mapping.
            'only on the configured set mappings form will it be okay for them to change the switch guid.
            '*******************
            '/****************
            'suppress listing if this column is not found on the underlying table.
            'App table-based popup code  will handle finding siblings.

            '********************
            If (dropArgs.ModelState.ActionKey = "SetMain.INSERT.BEGIN.Import") Then
                Return Nothing
            End If
            'alwasy override for the configured set type mappings form.
            If (dropArgs.ModelState.ActionKey = "ConfiguredSetButtonDetails.INSERT.BEGIN") Then
                Return Nothing
            End If

            Dim schSet As New SetMain
            Dim TableName As String
            Dim FieldName As String
            Select Case dropArgs.DataColumnForDropdown.ColumnName
                Case Fields.FeatureKeyMapGUID.ToString
                    TableName = "FeatureKeyMap"
                    FieldName = FeatureKeyMap.Fields.Feature_Key_Map.ToString
                Case Else
                    Return Nothing
            End Select

            '***************************
            'Get the filters:  need a switch or a set type to give me the switch type.  Only the switch type is filtering.
            '**************************
            Dim SearchGuid As Guid
            ' Switch GUID sources are tried in order: Ambiguous_GUID, then the SwitchGUID hash
            ' entry, then SwitchGUID on the first DataTable row. Each later source is used only
            ' while SearchGuid is still Guid.Empty.
            If (dropArgs.ModelState.HashTable.Contains("Ambiguous_GUID")) Then
                SearchGuid = dropArgs.ModelState.HashTable("Ambiguous_GUID")
            End If

            If (dropArgs.ModelState.HashTable.Contains(Fields.SwitchGUID.ToString) AndAlso SearchGuid = Guid.Empty) Then
                SearchGuid = dropArgs.ModelState.HashTable(Fields.SwitchGUID.ToString)
            End If
            'if only datatable is populated on the new form
            If (dropArgs.ModelState.HashTable.Contains("DataTable") AndAlso SearchGuid = Guid.Empty) Then
                Dim DT As DataTable = dropArgs.ModelState.HashTable("DataTable")
                ' A DataTable without a SwitchGUID column ends the lookup and returns Nothing.
                If (DT.Columns.Contains(Fields.SwitchGUID.ToString)) Then
                    If DT.Rows.Count > 0 AndAlso _
                        Not DT.Rows(0)(Fields.SwitchGUID.ToString) Is DBNull.Value Then
                        SearchGuid = DT.Rows(0)(Fields.SwitchGUID.ToString)
                    End If
                Else
                    Return Nothing
                End If

            End If

            '** build basic sql search params
            Dim Searchgroup As Group = New Group(SearchOperator.[And])

            Searchgroup.AddItemToSearch(New Search.Item("GUID", "=", SearchGuid, DbType.Guid))
            'To change the filter to a Related_Switch_GUID since the feature_key_maps all have the same guid, even if they are for different switches.
            Dim SearchSwitchSql As String = String.Format("SELECT [{0}], [{1}] FROM {2}", _
                                                          "GUID", Switch.Fields.Switch_Type.ToString, Switch.TblName)
            ' First query: read the resolved switch's Switch_Type from the Switch table by GUID.
            Dim FillTables As New DBField.DropdownManagerClass.FillTableArgs With {.SearchGroup = Searchgroup, .SelectFromClause = SearchSwitchSql}
            Dim SwitchTable As DataTable = dropArgs.FillTablePointer(FillTables)
            Dim intSwitchType As SwitchType
            ' With no matching switch row, intSwitchType keeps the enum's default value, and the
            ' SwitchType hash entry is tried next if that default equals Unknown.
            If SwitchTable.Rows.Count > 0 Then
                intSwitchType = CType(SwitchTable.Rows(0)(Switch.Fields.Switch_Type.ToString), SwitchType)
            End If

            'first time, the switch type for the new switch is in the dictionary
            If intSwitchType = SwitchType.Unknown AndAlso dropArgs.ModelState.HashTable.Contains("SwitchType") Then
                intSwitchType = CType(dropArgs.ModelState.HashTable("SwitchType"), SwitchType)

            End If

            ' A new search group replaces the switch query's group, so the GUID filter does not
            ' carry into the feature key map query.
            Searchgroup = New Group(SearchOperator.[And])

            If intSwitchType <> SwitchType.Feature Then
                ' For non-Feature switch types, the filter value is read from the model state's
                ' SwitchType entry through IsItDBNull.GetInteger, not from intSwitchType.
                Searchgroup.AddItemToSearch(New Search.Item(FeatureKeyMap.Fields.Switch_Type.ToString, "=", _
                                IsItDBNull.GetInteger(dropArgs.ModelState.HashTable("SwitchType")), DbType.Int32))
            Else
                'only filter the feature key map by the Related_Switch_GUID for the switches of type Feature
                Searchgroup.AddItemToSearch(New Search.Item(FeatureKeyMap.Fields.RelatedSwitchGUID.ToString, "=", SearchGuid, DbType.Guid))
            End If

            Dim ptSql As String = String.Format("SELECT [{0}], [{1}] FROM {2}",
                                                "GUID", FieldName, TableName)
            Dim ptFillTables As New DBField.DropdownManagerClass.FillTableArgs With {.SearchGroup = Searchgroup, .SelectFromClause = ptSql}

            Dim ptTable As DataTable = dropArgs.FillTablePointer(ptFillTables)
            ' Same ValueKEY/DataVALUE renaming as the other managers, with Feature_Key_Map as the
            ' text column.
            ptTable.Columns("GUID").ColumnName = "ValueKEY"
            ptTable.Columns(FieldName).ColumnName = "DataVALUE"
            Return ptTable

        End Function

    End Class
    ''' <summary>
    ''' Lists set types from the SetsBySwitch view whose switch type matches the switch in context.
    ''' The switch is found as in DropDownFkmManager, except that a DataTable without a SwitchGUID
    ''' column leaves the GUID empty instead of returning Nothing.
    ''' </summary>
    Private Class SetTypeDropDownManager : Inherits DropdownManagerClass
        Public Sub New()
            m_hasCustomDropdown = True

        End Sub

        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
            Dim schSet As New SetMain
            Dim SetTableName As String
            Dim SetFieldName As String
            Dim SearchGuid As Guid
            Dim switchTypeCurrent As SwitchType

            If (dropArgs.ModelState.ActionKey = "SetMain.INSERT.BEGIN.Import") Then
                Return Nothing
            End If
            'alwasy override for the configured set type mappings form.
            If (dropArgs.ModelState.ActionKey = "ConfiguredSetButtonDetails.INSERT.BEGIN") Then
                Return Nothing
            End If
            Select Case dropArgs.DataColumnForDropdown.ColumnName
                Case Fields.SetTypeGUID.ToString
                    ' SetsBySwitch and its Set_Type_Name column supply the listed text.
                    SetTableName = "SetsBySwitch"
                    SetFieldName = View.SetsBySwitch.Fields.Set_Type_Name.ToString()
                Case Else
                    Return Nothing
            End Select

            '***************************
            'Get the filters:
            '   -get Switch filter first
            '   -get SwitchType from the ModelState and then pass in to the SetTypesBySwitch view
            '**************************

            '***************************
            'need a switch or a set type to give me the switch type.  Only the switch type is filtering.
            '**************************

            If (dropArgs.ModelState.HashTable.Contains("Ambiguous_GUID")) Then
                SearchGuid = dropArgs.ModelState.HashTable("Ambiguous_GUID")
            End If

            If (dropArgs.ModelState.HashTable.Contains(Fields.SwitchGUID.ToString) AndAlso SearchGuid = Guid.Empty) Then
                SearchGuid = dropArgs.ModelState.HashTable(Fields.SwitchGUID.ToString)
            End If
            'if only datatable is populated on the new form
            If (dropArgs.ModelState.HashTable.Contains("DataTable") AndAlso SearchGuid = Guid.Empty) Then
                Dim DT As DataTable = dropArgs.ModelState.HashTable("DataTable")
                If (DT.Columns.Contains(Fields.SwitchGUID.ToString)) Then
                    If DT.Rows.Count > 0 AndAlso Not DT.Rows(0)(Fields.SwitchGUID.ToString) Is DBNull.Value Then
                        SearchGuid = DT.Rows(0)(Fields.SwitchGUID.ToString)
                    End If
                End If

            End If


            ' Without a switch GUID, SwitchType.Unknown becomes the filter, so the list holds only
            ' the set types stored under Unknown.
            If SearchGuid = Guid.Empty Then
                switchTypeCurrent = SwitchType.Unknown
            Else
                '***************************
                'do search and get current switch type
                '**************************
                Dim SearchGroupSwitch = New Group(SearchOperator.[And])

                ' Reads Switch_Type for the resolved switch GUID from the Switch table.
                SearchGroupSwitch.AddItemToSearch(New Search.Item("GUID", "=", SearchGuid, DbType.Guid))
                Dim SearchSwitchSql = String.Format("SELECT [{0}], [{1}] FROM {2}",
                                                              "GUID", Switch.Fields.Switch_Type.ToString, Switch.TblName)
                Dim FillTables = New DBField.DropdownManagerClass.FillTableArgs With {.SearchGroup = SearchGroupSwitch, .SelectFromClause = SearchSwitchSql}
                Dim SwitchTable As DataTable = dropArgs.FillTablePointer(FillTables)
                ' If the switch row is missing, or its type is Unknown, the SwitchType hash entry
                ' is used instead.
                If SwitchTable.Rows.Count > 0 Then
                    switchTypeCurrent = CType(SwitchTable.Rows(0)(Switch.Fields.Switch_Type.ToString), SwitchType)
                End If
                'first time, the switch type for the new switch is in the dictionary
                If switchTypeCurrent = SwitchType.Unknown AndAlso dropArgs.ModelState.HashTable.Contains("SwitchType") Then
                    switchTypeCurrent = CType(dropArgs.ModelState.HashTable("SwitchType"), SwitchType)
                End If
            End If


            '***************************
            'Do search and build the Where Clause for the main search
            '**************************

            Dim SearchGroup As Group = New Group(SearchOperator.[And])
            ' The enum is passed as an Int32 parameter against the view's SwitchType column.
            SearchGroup.AddItemToSearch(New Search.Item(View.SetsBySwitch.Fields.SwitchType.ToString, "=", switchTypeCurrent, DbType.Int32))
            Dim SearchSql As String = String.Format("SELECT [{0}], [{1}] FROM {2}",
                                                          "GUID", SetFieldName, SetTableName)
            Dim FillTablesSet = New DBField.DropdownManagerClass.FillTableArgs With {.SearchGroup = SearchGroup, .SelectFromClause = SearchSql}

            ' Renames GUID and Set_Type_Name to ValueKEY and DataVALUE, as the other managers do.
            Dim DropTable As DataTable = dropArgs.FillTablePointer(FillTablesSet)
            DropTable.Columns("GUID").ColumnName = "ValueKEY"
            DropTable.Columns(SetFieldName).ColumnName = "DataVALUE"
            Return DropTable

        End Function


    End Class
    ''' <summary>
    ''' Lists sites only when the model state carries the speed dial filter key. It then returns the
    ''' sites associated with the switch given as Ambiguous_GUID, and otherwise returns Nothing.
    ''' </summary>
    Private Class SiteDropDownManger : Inherits DropdownManagerClass

        ' The model-state key the speed dial group screen sets.
        Private Const FilterForSpeedDial As String = "FilterForSpeedDial"

        Public Sub New()
            m_hasCustomDropdown = True
        End Sub

        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
            Dim schSwitchSiteAssociation As SwitchSiteAssociation
            Dim schSite As Site
            Dim switchguid As Guid
            Dim SearchGroup As Group
            Dim SelectSitesSql As String
            Dim SitesTable As DataTable



            ' Only the presence of the key matters; its value is not read.
            If dropArgs.ModelState.HashTable.ContainsKey(FilterForSpeedDial) Then
                ' GetValueFromHash reads Ambiguous_GUID as a Guid, and that value is used as the
                ' switch GUID.
                switchguid = dropArgs.ModelState.GetValueFromHash(Of Guid)("Ambiguous_GUID")
                schSwitchSiteAssociation = New SwitchSiteAssociation()
                SearchGroup = New Group(SearchOperator.[And])
                ' The association table name is passed with the filter item, so the SwitchGUID
                ' filter refers to the association table's column.
                SearchGroup.AddItemToSearch(New Search.Item(schSwitchSiteAssociation.Fn(SwitchSiteAssociation.Fields.SwitchGUID), "=", switchguid, DbType.Guid, schSwitchSiteAssociation.TableName))
                schSite = New Site()
                ' Joins Site to SwitchSiteAssociation on the site GUID using table-qualified
                ' names, and selects the site GUID and site name.
                SelectSitesSql = String.Format("select {0}, {1} from {2} join {3} on {4} = {5}", schSite.Fn(Site.Fields.GUID, True), schSite.Fn(Site.Fields.Site, True), schSite.TableName, schSwitchSiteAssociation.TableName, schSite.Fn(Site.Fields.GUID, True), schSwitchSiteAssociation.Fn(SwitchSiteAssociation.Fields.SiteGUID, True))
                Dim fillTables As New DBField.DropdownManagerClass.FillTableArgs With {.SearchGroup = SearchGroup, .SelectFromClause = SelectSitesSql}
                SitesTable = dropArgs.FillTablePointer(fillTables)
                ' Columns are renamed by position: position 0 is the site GUID and position 1 the
                ' site name.
                SitesTable.Columns(0).ColumnName = "ValueKEY"
                SitesTable.Columns(1).ColumnName = "DataVALUE"
                Return SitesTable
            End If
            ' Without the speed dial key no query runs and Nothing is returned.
            Return Nothing

        End Function

    End Class

    ''' <summary>
    ''' Each member's text is used as a column name by Fn and by the DBField constructors, so
    ''' renaming a member renames that column in the field list, constraints, indexes, dropdown
    ''' filters and GetChanges targets. Only the members that GetFields adds become columns of the
    ''' table definition.
    ''' </summary>
    Public Enum Fields
        SetTypeGUID
        PortGUID
        Set_Misc_1
        Set_Misc_2
        Set_Misc_3
        Set_Misc_4
        Set_Misc_5
        Set_Misc_6
        Set_Misc_7
        Set_Misc_8
        Set_Misc_9
        Set_Misc_10
        Set_Misc_11
        Set_Misc_12
        Set_Misc_13
        Set_Misc_14
        Set_Misc_15
        Set_Misc_16
        Set_Misc_17
        Set_Misc_18
        Set_Misc_19
        Set_Misc_20
        GUID
        SiteGUID
        Set_Device_Identifier
        SwitchGUID
        OrganizationGUID
        SubscriberGUID
        TCOGuid
        SetTemplateGUID
        PortDescription
        FeatureKeyMapGUID
        PendingScripts
        LastUpdatedActualDate
        Trouble_Restoration_Priority
        IP_Address
        MAC_Address
        Set_Name_In_Switch
        Hybrid_Digital
        Primary_Number_Button
        Coverage_Path_1
        Coverage_Path_2
        EmergencyResponseLocationGUID
        WoprGuid
        Music_On_Hold_ID
        Music_On_Hold_Guid
        Switch_Port_Name
        FKM
        PortKEY
        SETTemplate
        SetType
        SITE
        SWITCH
        SUBSCRIBER
        CUSTOMER
        DevCom
        ComType
        ComIpe
        ComIpeSlot
        CommentID
        CFSetType
        SetNotes
        Recouping
        ButtonNumber
        CREADLanguageID
        Label
        DevPort
        SetName
        CallNumberListingGUID
        SetDeviceIdentifier
        CellPhoneLong
        BA_No
        SerialShort
        SerialLong
        BillingAccount_FK
        Account
        SetSerial
        DeviceName
        SetID
        EmployeeName
        SetHostName
        SetBox
        SetPort
        SetPort_Ip
        DirectoryNumberMain_PK
        SetModel
        InstallerCode
        NAT
        NatExtension
        NATExtensionDefault
        LAN_IPAddress
        SubnetMask
        DefaultGateway
        DNSserver
        NetworkSettingsTCP_Port
        NetworkSettingsUDP_Port
        TFTPserver
        TFTP2
        TFTP3
        ProvisioningServer
        ProvisioningURL
        IPPhoneFeature_Services
        URL
        Radio_Paging_Level
        Ed_Is_Digital
        LineEquipmentNumber
        SwitchPortName
        SetMain_USOC
        S20
        S30
        S40
        S90
        CenterCode
        BillingAccountNumber
        VoiceMailExtentionNumber
        Beeper
        SaHostDevice
        SaPartnerDevice
        M02
        SpeedDial1
        SpeedDial2
        SpeedDial3
        C10
        S70
        S80
        C40
        S3X
        C20
        SetSwitchLocation
        S2X
        OjApplication
        Sfp
        S14
        PilotNumber
        Port
        CrossConnectEditor
        VersionGuid
        EquipmentID
        BuildingGUID
        GlobalPrimaryKey
        Hybrid
        Members
        SetPerformanceCodeGuid
        BTN
        SerialNumber
        InventoryNumber
        AccountingCode
        CustomerCode
        hii
        SubType
        SetMainGUID
        C2KPrimaryKey
        SetGUID
        NewPrimaryNumber
        IsDataRetrived
        FeatureKeyMap
        BuildingEmergencyResponseLocationGuid
        SetMainSwitchGUID
        SetMainLastDownloadDate
        CABLING_ID
        PrimaryNumberButton
        ExtensionType
        DeviceGuid
        ManualInstruments
        appt_fk
        DeviceTypeGUID
        SetButton_CAIRS
        Comment
        FlexiblySequencedWOPR
        LineGroupGUID
        PagingGroupGUID
        PortGUIDActive
        VoiceMailPilotNumber
        ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
        LastScript
        PhoneNumber1
        PhoneNumber3
        PhoneNumber4
        LeaderEWSD_ControllerNumber
        MemberEWSD_ControllerNumber
        CxgrpLicence
        RaxLicence
        ' Set attributes the switch reports, named by the client's ConfiguredSetImport (via SwitchSyncSetDeviceList); nullable, session-8 ruling.
        FAC
        UserProfileClassOfService
        CRV
        SWVER
        SYSVER
        ' Analog port attributes of a set, named by the client's LastAnalogAppearanceManager (copied to the hybrid set's switch fields); nullable, session-8 ruling.
        StartTn
        SetSpanId
        Platform
        Tn
    End Enum
End Class

End Namespace
