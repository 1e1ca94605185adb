' Defines the directory line properties table for the schema framework, and the lookup lists its
' editable columns use. GetFields builds the column list once per instance, DBFields caches it in
' m_DbFields, and every name this class hands out through DBFieldItem, Fn and SQLJoin is read from
' that cached list. The IClsDatabaseSchema methods work on a DataSet that already holds the table.
' They add a unique constraint on GUID, foreign keys to the switch, feature package, COS, COR,
' name, line class code and speed dial tables, and four non-unique indexes. GetChanges reports
' columns added later. Three nested dropdown managers answer CustomDropdown calls: they read the
' switch (and, for line class codes, the COS and COR) from the model state hashtable, query
' through FillTablePointer, and rename the key and display columns to ValueKEY and DataVALUE.
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
Partial Public Class DirectoryLineProperties
    Implements Utilities.IClsDataDefinition

    Implements IClsChangedSchema
    Implements IClsDatabaseSchema
    ''' <summary>
    ''' Cached column list for this instance. It is Nothing until DBFields is first read. GetFields
    ''' assigns it itself and returns the same object, so the assignment in DBFields stores that
    ''' object again. Because it is an instance field, each new DirectoryLineProperties builds its
    ''' own copy, including the one RelateToDirLinePropsGUID creates.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Creates a new MetaSchemaProperties on each call, with a single ActionClass entry,
    ''' DirectoryLine. A caller that changes the returned object therefore does not alter what later
    ''' calls return.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim oProps As New Unique.Meta.DBSchema.MetaSchemaProperties
        oProps.ActionClass.Add("DirectoryLine")
        Return oProps
    End Function

    ''' <summary>
    ''' Adds a foreign key from another table's field to this table's GUID column.
    ''' </summary>
    Friend Shared Sub RelateToDirLinePropsGUID(ByVal p_dsNew As DataSet, _
           ByVal p_TableToRelate As String, _
           ByVal p_fieldToRelate As String, _
           Optional ByVal deleteRule As Rule = Rule.None, _
           Optional ByVal updateRule As Rule = Rule.Cascade)

        ' A throwaway instance, used only to read the table name and the GUID column name.
        Dim dirLineProperties As New DirectoryLineProperties

        ' p_TableToRelate and p_fieldToRelate are the referencing side; this table and its GUID
        ' column are the referenced side. Reading dirLineProperties.Fn triggers GetFields on the
        ' throwaway instance, so the whole column list is built just to resolve one column name.
        ' The two System.Data.Rule values are passed straight through. With the defaults, a
        ' changed GUID cascades to referencing rows, while a deleted row takes no action on them.
        ' An empty string fills the argument between the two rules.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, _
                         dirLineProperties.TableName, p_fieldToRelate, _
                         dirLineProperties.Fn(Fields.GUID), deleteRule, "", updateRule)
    End Sub

    ''' <summary>
    ''' Every DBField created in GetFields, every table-qualified name from Fn and every
    ''' dsNew.Tables lookup in the schema methods goes through this property, so all of them use the
    ''' same table name.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the column list and also stores it in m_DbFields. DBFields calls this only on first
    ''' use.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

        ' Created only so its Fn can produce the table-qualified SwitchGUID name of the
        ' ConfiguredSetDevice view for the relationship filter below. Nothing else is read from
        ' it.
        Dim pdVoVpn As New View.ConfiguredSetDevice

        ' A fresh collection is created on every call, so calling GetFields again rebuilds and
        ' replaces the cached list. DBField objects taken from the earlier list are then no longer
        ' the ones the cache holds.
        m_DbFields = New DBFieldCollection
        ' GUID is the only column built with True as the third argument. CreateTableConstraints
        ' puts the unique constraint on it, and RelateToDirLinePropsGUID makes it the target of
        ' foreign keys from other tables.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

        ' The positional pattern used from here on is: table, column name, False, CLR type, an
        ' empty fifth slot, DbFieldDefault.KeySetup, and the description in the tenth slot. The
        ' fifth slot is the maximum length, which Guid columns leave out. The fifth and tenth
        ' slots line up with the p_maxLength and p_fieldDescription names used by the later rows.
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "Identifies the Switch for a selected Directory Line."))
        m_DbFields.Add(New DBField(TableName, Fields.PortGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "Identifies the Port for a selected Directory Line."))

        ' One filter shared by the COS, COR and speed dial fields. Each compares against the
        ' table-qualified SwitchGUID of the ConfiguredSetDevice view.
        Dim flt As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, pdVoVpn.Fn(View.ConfiguredSetDevice.Fields.SwitchGUID, True))
        ' The same flt instance is passed in the fourteenth slot to all eight COS, COR and speed
        ' dial columns. The name and LCC columns further down get no filter.
        Dim odbField As DBField
        ' The plain class of service column uses SwitchClassOfService's GUIDRelationship without
        ' an argument. The Data and Voice columns pass a suffixed name, so the three relationships
        ' to one parent table stay distinct.
        odbField = New DBField(TableName, Fields.ClassOfServiceGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchClassOfService.GUIDRelationship, , , "Identifies the Class of Service for a selected Directory Line.", , , , flt)
        m_DbFields.Add(odbField)

        Dim os2DbField As DBField
        ' The same parent table is referenced three times, so each reference gets its own
        ' relationship name. For example, Class_Of_Service plus "_Data" gives
        ' "Class_Of_Service_Data".
        os2DbField = New DBField(TableName, Fields.ClassOfServiceDataGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchClassOfService.GUIDRelationship(String.Format("{0}_Data", SwitchClassOfService.Fields.Class_Of_Service.ToString)), , , "Identifies the Data Class of Service for a selected Directory Line.", , , , flt)
        m_DbFields.Add(os2DbField)

        Dim os3DbField As DBField
        ' Same construction as the Data column but with the suffix _Voice, giving the relationship
        ' name Class_Of_Service_Voice.
        os3DbField = New DBField(TableName, Fields.ClassOfServiceVoiceGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchClassOfService.GUIDRelationship(String.Format("{0}_Voice", SwitchClassOfService.Fields.Class_Of_Service.ToString)), , , "Identifies the Voice Class of Service for a selected Directory Line.", , , , flt)
        m_DbFields.Add(os3DbField)

        Dim oResDbField As DBField
        ' Class of restriction repeats the class of service pattern. The plain column takes
        ' SwitchClassOfRestriction's default relationship, and the Data and Voice columns add
        ' suffixes.
        oResDbField = New DBField(TableName, Fields.ClassOfRestrictionGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchClassOfRestriction.GUIDRelationship, , , "Identifies the Class of Restrictions for a selected Directory Line.", , , , flt)
        m_DbFields.Add(oResDbField)

        Dim oRes2DbField As DBField
        ' Class_Of_Restriction plus _Data gives the relationship name Class_Of_Restriction_Data.
        oRes2DbField = New DBField(TableName, Fields.ClassOfRestrictionDataGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchClassOfRestriction.GUIDRelationship(String.Format("{0}_Data", SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString)), , , "Identifies the Class of Restrictions for a selected Directory Line.", , , , flt)
        m_DbFields.Add(oRes2DbField)

        Dim oRes3DbField As DBField
        ' Class_Of_Restriction plus _Voice gives the relationship name Class_Of_Restriction_Voice.
        oRes3DbField = New DBField(TableName, Fields.ClassOfRestrictionVoiceGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchClassOfRestriction.GUIDRelationship(String.Format("{0}_Voice", SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString)), , , "Identifies the Class of Restrictions for a selected Directory Line.", , , , flt)
        m_DbFields.Add(oRes3DbField)

        Dim oSpd1DbField As DBField
        ' "Speed_Dial" plus "_1" gives the relationship name "Speed_Dial_1". The second group uses
        ' "Speed_Dial_2".
        oSpd1DbField = New DBField(TableName, Fields.SwitchSpeedDialGroup1GUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchSpeedDialGroup.GUIDRelationship(String.Format("{0}_1", "Speed_Dial".ToString)), , , "Identifies the First switch speed dial group for a selected Directory Line.", , , , flt)
        m_DbFields.Add(oSpd1DbField)

        Dim oSpd2DbField As DBField
        ' Both speed dial columns reference SwitchSpeedDialGroup. Besides these relationship
        ' names, CreateForeignKeyConstraints also gives their foreign keys the separate names
        ' DirectorySpeedDial1 and DirectorySpeedDial2.
        oSpd2DbField = New DBField(TableName, Fields.SwitchSpeedDialGroup2GUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchSpeedDialGroup.GUIDRelationship(String.Format("{0}_2", "Speed_Dial".ToString)), , , "Identifies the Second switch speed dial group for a selected Directory Line.", , , , flt)
        m_DbFields.Add(oSpd2DbField)

        ' Customer_Group allows 20 characters and Customer_SubGroup allows 10.
        m_DbFields.Add(New DBField(TableName, Fields.Customer_Group.ToString, False, GetType(System.String), 20, DbFieldDefault.KeySetup, , , , "Identifies the Customer Group for a selected Directory Line."))
        m_DbFields.Add(New DBField(TableName, Fields.Customer_SubGroup.ToString, False, GetType(System.String), 10, DbFieldDefault.KeySetup, , , , "Identifies the Customer SubGroup for a selected Directory Line."))
        ' Columns such as CXGRP and RAX pass an empty description rather than leaving the tenth
        ' slot out.
        m_DbFields.Add(New DBField(TableName, Fields.CXGRP.ToString, False, GetType(System.String), 20, DbFieldDefault.KeySetup, , , , ""))
        ' RAX is stored as Int32, so like the Guid columns it takes no maximum length.
        m_DbFields.Add(New DBField(TableName, Fields.RAX.ToString, False, GetType(System.Int32), , DbFieldDefault.KeySetup, , , , ""))

        m_DbFields.Add(New DBField(TableName, Fields.Ring_Type.ToString, False, GetType(System.String), 20, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Password.ToString, False, GetType(System.String), 20, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Profile.ToString, False, GetType(System.String), 20, DbFieldDefault.KeySetup, , , , ""))
        ' FeaturePackageGUID is built without a relationship, yet CreateForeignKeyConstraints
        ' still relates it to FeaturePackages, as it does SwitchGUID to Switch. PortGUID gets
        ' neither a relationship nor a foreign key.
        m_DbFields.Add(New DBField(TableName, Fields.FeaturePackageGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.ILNATT.ToString, False, GetType(System.String), 20, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Zone.ToString, False, GetType(System.String), 20, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Key_Dial_Tone_Feature.ToString, False, GetType(System.String), 10, DbFieldDefault.KeySetup, , , , ""))

        ' The COS name column takes ClassOfServiceName's relationship and, unlike the
        ' switch-scoped columns above, no flt filter. It is one of two rows here that pass True in
        ' the thirteenth slot; CORNameGUID below is the other.
        Dim ocNameField As New DBField(TableName, Fields.COSNameGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, ClassOfServiceName.GUIDRelationship, , , "Identifies the common name for a Class of Service for a selected Directory Line.", , , True)
        ' Each name column gets its own CosCorNameDropDownManger instance, whose list covers every
        ' name, not only the names of the line's switch.
        ocNameField.DropdownManager = New CosCorNameDropDownManger

        m_DbFields.Add(ocNameField)

        Dim orNameField As New DBField(TableName, Fields.CORNameGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, ClassOfRestrictionName.GUIDRelationship, , , "Identifies the common name for a Class of Restrictions for a selected Directory Line.", , , True)
        orNameField.DropdownManager = New CosCorNameDropDownManger
        m_DbFields.Add(orNameField)

        ' Hunt holds at most 15 characters, while the SIP, CICM_User and Enterprise strings that
        ' follow each allow 255.
        m_DbFields.Add(New DBField(TableName, Fields.Hunt.ToString, False, GetType(System.String), 15, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_Client_Type.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_EP_Name.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_VMG_Name.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_DN.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_Time_Zone.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_Location.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_Package.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_URI.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_Sub_Domain.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_Group_DN.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SIP_Group_Type.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))

        m_DbFields.Add(New DBField(TableName, Fields.CICM_User.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Enterprise.ToString, False, GetType(System.String), 255, DbFieldDefault.KeySetup, , , , ""))

        ' The description marks the plain LineClassCodeGUID as the voice column. Its
        ' LCCFilteredDropDownManager filters by the plain ClassOfServiceGUID and
        ' ClassOfRestrictionGUID of the ConfiguredSetDevice row.
        Dim oLccField As New DBField(TableName, Fields.LineClassCodeGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchLineClassCode.GUIDRelationship, , , "Voice LCC GUID")
        oLccField.DropdownManager = New LCCFilteredDropDownManager
        m_DbFields.Add(oLccField)


        ' The data LCC column points at the same table as the voice one, so it is given the
        ' separate relationship name "Data_Line_Class_Code".
        Dim oDataField As New DBField(TableName, Fields.DataLineClassCodeGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, SwitchLineClassCode.GUIDRelationship("Data_Line_Class_Code"), , , "Data LCC GUID")
        ' The data column gets its own instance of the same manager class. For this column the
        ' manager filters by ClassOfServiceDataGUID and ClassOfRestrictionDataGUID instead.
        oDataField.DropdownManager = New LCCFilteredDropDownManager
        m_DbFields.Add(oDataField)

        ' Switch_Hunt_Group allows 35 characters, against 15 for LHK, FDN, DES, LNRS and LPK that
        ' follow.
        m_DbFields.Add(New DBField(TableName, Fields.Switch_Hunt_Group.ToString, False, GetType(System.String), 35, DbFieldDefault.KeySetup, , , , "Switch Hunt Group"))
        m_DbFields.Add(New DBField(TableName, Fields.LHK.ToString, False, GetType(System.String), 15, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.FDN.ToString, False, GetType(System.String), 15, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.DES.ToString, False, GetType(System.String), 15, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.LNRS.ToString, False, GetType(System.String), 15, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.LPK.ToString, False, GetType(System.String), 15, DbFieldDefault.KeySetup, , , , ""))
        ' Byte column, so RCO holds 0 to 255. IAPG below is the same.
        m_DbFields.Add(New DBField(TableName, Fields.RCO.ToString, False, GetType(System.Byte), , DbFieldDefault.KeySetup, , , , ""))
        ' AST is the shortest string column here, at 5 characters.
        m_DbFields.Add(New DBField(TableName, Fields.AST.ToString, False, GetType(System.String), 5, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.IAPG.ToString, False, GetType(System.Byte), , DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.VoiceMail.ToString, False, GetType(System.String), 15, DbFieldDefault.KeySetup, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.CallingTechnicologyRestrictionIsActive.ToString, False, GetType(System.Boolean), , DbFieldDefault.KeySetup, , , , "Whether the calling technology restriction is active for the line."))
        ' The Guid columns from CustomTextGUID through SelectedAlertGroupGUID carry no
        ' relationship argument, and CreateForeignKeyConstraints creates no foreign key for them.
        m_DbFields.Add(New DBField(TableName, Fields.CustomTextGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The custom text of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.LanguageGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The language of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.ManualInstrumentText.ToString, False, GetType(System.String), 50, DbFieldDefault.KeySetup, , , , "The manual instrument text of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.NumberPlanListing_GUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The number plan listing of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.PIMValue.ToString, False, GetType(System.String), 50, DbFieldDefault.KeySetup, , , , "The PIM value of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.PimStringUsedFlag.ToString, False, GetType(System.Boolean), , DbFieldDefault.KeySetup, , , , "Whether the PIM string is used."))
        m_DbFields.Add(New DBField(TableName, Fields.ProfileDigit.ToString, False, GetType(System.String), 15, DbFieldDefault.KeySetup, , , , "The profile digits of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.SWITCHPROPERTYCORGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The property class of restriction of the line in the switch."))
        m_DbFields.Add(New DBField(TableName, Fields.SWITCHPROPERTYCOSGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The property class of service of the line in the switch."))
        m_DbFields.Add(New DBField(TableName, Fields.SWITCHPUBLICCORGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The public class of restriction of the line in the switch."))
        m_DbFields.Add(New DBField(TableName, Fields.SWITCHPUBLICCOSGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The public class of service of the line in the switch."))
        m_DbFields.Add(New DBField(TableName, Fields.SWITCHVERIFIEDCORGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The verified class of restriction of the line in the switch."))
        m_DbFields.Add(New DBField(TableName, Fields.SWITCHVERIFIEDCOSGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The verified class of service of the line in the switch."))
        m_DbFields.Add(New DBField(TableName, Fields.TAGGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The tag of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.UnitTypeText.ToString, False, GetType(System.String), 50, DbFieldDefault.KeySetup, , , , "The unit type name of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.UnitType_GUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The unit type of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.AlertGroupGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The alert group of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.AnnouncementMessageGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The announcement message of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.DisplayName.ToString, False, GetType(System.String), 100, DbFieldDefault.KeySetup, , , , "The display name of the line."))
        ' DisplayPosition is another Byte column, so it too holds 0 to 255.
        m_DbFields.Add(New DBField(TableName, Fields.DisplayPosition.ToString, False, GetType(System.Byte), , DbFieldDefault.KeySetup, , , , "The display position of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.RoutingDestination.ToString, False, GetType(System.String), 50, DbFieldDefault.KeySetup, , , , "The routing destination of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.ScheduleProfileGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The schedule profile of the line."))
        m_DbFields.Add(New DBField(TableName, Fields.SelectedAlertGroupGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.KeySetup, , , , "The selected alert group of the line."))

        ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
        m_DbFields.Add(New DBField(TableName, Fields.AtUnits.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The At Units of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.TeN.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Te N of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Remarks.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Remarks of the directory line properties (named by the client's set management)."))
        ' Guid columns in this group, including DirectoryLine_FK and SetMain_FK, have no
        ' relationship and no foreign key in CreateForeignKeyConstraints. Nothing in this class
        ' ties their values to another table.
        m_DbFields.Add(New DBField(TableName, Fields.DirectoryNumberId.ToString, False, GetType(Guid), p_fieldDescription:="The Directory Number Id of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.AccountID.ToString, False, GetType(Guid), p_fieldDescription:="The Account ID of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.LineTypeDevice.ToString, False, GetType(Guid), p_fieldDescription:="The Line Type Device of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.LineTypeLine.ToString, False, GetType(Guid), p_fieldDescription:="The Line Type Line of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.LegType.ToString, False, GetType(Guid), p_fieldDescription:="The Leg Type of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.LineType.ToString, False, GetType(Guid), p_fieldDescription:="The Line Type of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.CallType.ToString, False, GetType(Guid), p_fieldDescription:="The Call Type of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.CallingPartyModifier.ToString, False, GetType(Guid), p_fieldDescription:="The Calling Party Modifier of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.DirectoryLine_FK.ToString, False, GetType(Guid), p_fieldDescription:="The Directory Line FK of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.SetMain_FK.ToString, False, GetType(Guid), p_fieldDescription:="The Set Main FK of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.CallPickupGroupMember_ActivatedLibrary.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Call Pickup Group Member Activated Library of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.TMNCOS.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The TMNCOS of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.TMNCOR.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The TMNCOR of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Location_ID.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Location ID of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Location_Name.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Location Name of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Identification.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Standard Set Identification of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Intercom_Group_Guid.ToString, False, GetType(Guid), p_fieldDescription:="The Intercom Group Guid of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Intercom_Number.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Intercom Number of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Location_Extension.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Location Extension of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Service_Days_Active.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Class Of Service Days Active of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Service_1_Guid.ToString, False, GetType(Guid), p_fieldDescription:="The Class Of Service 1 Guid of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Service_2_Guid.ToString, False, GetType(Guid), p_fieldDescription:="The Class Of Service 2 Guid of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Service_3_Guid.ToString, False, GetType(Guid), p_fieldDescription:="The Class Of Service 3 Guid of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Primary_Directory_Number.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Primary Directory Number of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Directory_Name.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Directory Name of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Destination_Code.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Destination Code of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Access_Code.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Access Code of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Prefix_1.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Prefix 1 of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Prefix_2.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Prefix 2 of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Prefix_3.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Prefix 3 of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Night_Service_Extension.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Night Service Extension of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Interfaces.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Interfaces of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.InterfaceLicence5.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Interface Licence5 of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.ClassMark.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Class Mark of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.MaleficCode.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Malefic Code of the directory line properties (named by the client's set management)."))
        ' IsShortNumberCall is the only Boolean in this group and, like the Guid rows, passes no
        ' maximum length.
        m_DbFields.Add(New DBField(TableName, Fields.IsShortNumberCall.ToString, False, GetType(Boolean), p_fieldDescription:="The Is Short Number Call of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.DirectoryLinePropertyTypeGUID.ToString, False, GetType(Guid), p_fieldDescription:="The Directory Line Property Type GUID of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Name.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Name of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Extension.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Extension of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.ClassOfServiceDescription.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Class Of Service Description of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.NACName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The NACName of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.NAC.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The NAC of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.CPG_.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The CPG  of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Bir.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Bir of the directory line properties (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.Car.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Car of the directory line properties (named by the client's set management)."))
        ' Returns the same object just stored in m_DbFields, so DBFields and any direct caller see
        ' one collection.
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Lists columns added after the table was first defined, each with the date its change
    ''' applies. LTID, Coverage_Path_1 and Coverage_Path_2 are declared in Fields but are tracked
    ''' only here, not in GetFields.
    ''' </summary>
    Public Overloads Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        ' A new list is built on each call. NameOf(Fields.LTID) is the compile-time string LTID,
        ' the same text Fields.LTID.ToString gives elsewhere. Renaming one of these enum members
        ' therefore also changes the name reported here.
        Dim oReturn As New List(Of Utility.ChangeSchemaItem)

        oReturn.Add(New Utility.ChangeSchemaItem(NameOf(Fields.LTID), New DateTime(2011, 1, 18, 0, 0, 0)))

        ' Add Coverage_Path_1 column
        oReturn.Add(New Utility.ChangeSchemaItem(NameOf(Fields.Coverage_Path_1), New DateTime(2014, 9, 2, 0, 0, 0)))

        ' Add Coverage_Path_2 column
        oReturn.Add(New Utility.ChangeSchemaItem(NameOf(Fields.Coverage_Path_2), New DateTime(2014, 9, 2, 0, 0, 0)))

        ' The list always holds three items, in the order LTID, Coverage_Path_1, Coverage_Path_2.
        Return oReturn
    End Function
    ''' <summary>
    ''' Implements DataFields, so framework callers, DBFieldItem and Fn all read the one collection
    ''' cached in m_DbFields.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' Built once per instance on first read, then reused.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' GUID gets a unique constraint placed in the "Sets" file group.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Collects the table, the columns and the file group into one argument object for
        ' CreateUNIQUEConstraint.
        Dim oCr As New BuildConstraintArgs
        ' DataTableCollection returns Nothing for a name it does not hold, so dsNew must already
        ' contain this table under TableName before this method runs.
        oCr.Table = dsNew.Tables(TableName)
        ' Fn builds the field list on first use and returns GUID's stored column name. The
        ' one-element array makes the constraint cover that column alone.
        oCr.SetFieldsToIndex({Fn(Fields.GUID)})
        oCr.FileGroup = "Sets"
        CreateUNIQUEConstraint(oCr)
    End Sub

    ''' <summary>
    ''' COS and COR links also pass SwitchGUID, so each is tied to the line's switch. The two speed
    ''' dial links name their relations explicitly because both point at the same table.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        'Relate the switch GUIDs
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID))

        ' Relate feature package GUID
        FeaturePackages.RelateToFeatPkgGuid(dsNew, TableName, Fn(Fields.FeaturePackageGUID))

        ' Relate ClassOfService GUID
        SwitchClassOfService.RelateToCOSGuid(dsNew, TableName, Fn(Fields.ClassOfServiceGUID), Fn(Fields.SwitchGUID))

        ' Relate ClassOfRestriction GUID
        SwitchClassOfRestriction.RelateToCORGuid(dsNew, TableName, Fn(Fields.ClassOfRestrictionGUID), Fn(Fields.SwitchGUID))

        'ClassOfServiceName
        ClassOfServiceName.RelateToNameGuid(dsNew, TableName, Fn(Fields.COSNameGUID))

        'ClassOfRestrictionName
        ClassOfRestrictionName.RelateToNameGuid(dsNew, TableName, Fn(Fields.CORNameGUID))

        ' Relate Data ClassOfService GUID
        SwitchClassOfService.RelateToCOSGuid(dsNew, TableName, Fn(Fields.ClassOfServiceDataGUID), Fn(Fields.SwitchGUID))

        ' Relate Data ClassOfRestriction GUID
        SwitchClassOfRestriction.RelateToCORGuid(dsNew, TableName, Fn(Fields.ClassOfRestrictionDataGUID), Fn(Fields.SwitchGUID))

        ' Relate LCC GUID
        SwitchLineClassCode.RelateToLCCGuid(dsNew, TableName, Fn(Fields.LineClassCodeGUID))

        ' Relate LCC data GUID
        SwitchLineClassCode.RelateToLCCGuid(dsNew, TableName, Fn(Fields.DataLineClassCodeGUID))

        ' Relate Voice ClassOfService GUID
        SwitchClassOfService.RelateToCOSGuid(dsNew, TableName, Fn(Fields.ClassOfServiceVoiceGUID), Fn(Fields.SwitchGUID))

        ' Relate Voice ClassOfRestriction GUID
        SwitchClassOfRestriction.RelateToCORGuid(dsNew, TableName, Fn(Fields.ClassOfRestrictionVoiceGUID), Fn(Fields.SwitchGUID))

        ' Relate 1st switch speed dial group
        SwitchSpeedDialGroup.RelateToSwitchSpeedDialGroupGuid(dsNew, TableName, Fn(Fields.SwitchSpeedDialGroup1GUID), customFKName:="DirectorySpeedDial1")

        ' Relate 2nd switch speed dial group
        SwitchSpeedDialGroup.RelateToSwitchSpeedDialGroupGuid(dsNew, TableName, Fn(Fields.SwitchSpeedDialGroup2GUID), customFKName:="DirectorySpeedDial2")

    End Sub

    ''' <summary>
    ''' Non-unique indexes cover only the plain COS/COR columns and the two name columns, not the
    ''' Data or Voice variants.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Each call indexes one column on its own. The table is looked up by TableName again on
        ' each call, so the same precondition as in CreateTableConstraints holds: dsNew must
        ' already contain it.
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.ClassOfServiceGUID)})
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.ClassOfRestrictionGUID)})
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.COSNameGUID)})
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.CORNameGUID)})
    End Sub

    ''' <summary>
    ''' Looks fields up by enum member name, so each name must match the name given to its DBField
    ''' in GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The first read builds the whole list through DBFields. The lookup uses the enum
            ' member's name, so Fields members never added in GetFields (LTID, Coverage_Path_1 and
            ' Coverage_Path_2) have no entry to find.
            Return DBFields.Item(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored column name, optionally prefixed with the table, for example TableName
    ''' &amp; "." &amp; PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' PermName is read from the DBField rather than from the enum, so the stored name
            ' comes from whatever GetFields registered.
            Dim sFn As String = DBFieldItem(WhichField).PermName
            ' Only an explicit True adds the prefix. With the default False, Fn(Fields.SwitchGUID)
            ' returns the bare column name; Fn(Fields.SwitchGUID, True) returns TableName, a dot,
            ' then that name.
            If IncludeTableInName = True Then sFn = TableName & "." & sFn
            Return sFn
        End Get
    End Property

    ''' <summary>
    ''' Produces "Table.Field&lt;Operator&gt;Value". Value is appended exactly as passed, so it must already be a
    ''' column reference or a quoted literal.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, _
                                   ByVal [Operator] As String, _
                                   ByVal Value As String) As String

        ' Nothing is inserted between the parts, so any spacing must come with Operator. For
        ' example, SQLJoin(Fields.SwitchGUID, " = ", "Switch.GUID") yields the qualified
        ' SwitchGUID name followed by " = Switch.GUID".
        SQLJoin = Fn(WhichField, True) & _
            [Operator] & Value

    End Function

    ''' <summary>
    ''' A constant: this table always reports itself as visible to the user.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' A constant empty string, so no description is supplied for the table.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Member names double as lookup keys. GetFields registers each DBField under the member's
    ''' ToString, DBFieldItem finds it the same way, and the dropdown managers compare column names
    ''' against these strings. The member order here differs from the order in GetFields and does
    ''' not affect those name lookups.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchGUID
        PortGUID
        Customer_Group
        Customer_SubGroup
        Coverage_Path_1
        CXGRP
        RAX
        Ring_Type
        ClassOfServiceGUID
        ClassOfServiceDataGUID
        ClassOfServiceVoiceGUID
        Password
        ClassOfRestrictionGUID
        ClassOfRestrictionVoiceGUID
        ClassOfRestrictionDataGUID
        SwitchSpeedDialGroup1GUID
        SwitchSpeedDialGroup2GUID
        Profile
        FeaturePackageGUID
        ILNATT
        Zone
        Key_Dial_Tone_Feature
        COSNameGUID
        CORNameGUID
        Hunt
        SIP_Client_Type
        SIP_EP_Name
        SIP_VMG_Name
        SIP_DN
        SIP_Time_Zone
        SIP_Location
        SIP_Package
        SIP_URI
        SIP_Sub_Domain
        SIP_Group_DN
        SIP_Group_Type
        CICM_User
        Enterprise
        LineClassCodeGUID
        DataLineClassCodeGUID
        Switch_Hunt_Group
        LHK
        FDN
        DES
        LNRS
        LPK
        RCO
        AST
        IAPG
        VoiceMail
        LTID
        Coverage_Path_2
        CallingTechnicologyRestrictionIsActive
        CustomTextGUID
        LanguageGUID
        ManualInstrumentText
        NumberPlanListing_GUID
        PIMValue
        PimStringUsedFlag
        ProfileDigit
        SWITCHPROPERTYCORGUID
        SWITCHPROPERTYCOSGUID
        SWITCHPUBLICCORGUID
        SWITCHPUBLICCOSGUID
        SWITCHVERIFIEDCORGUID
        SWITCHVERIFIEDCOSGUID
        TAGGUID
        UnitTypeText
        UnitType_GUID
        AlertGroupGUID
        AnnouncementMessageGUID
        DisplayName
        DisplayPosition
        RoutingDestination
        ScheduleProfileGUID
        SelectedAlertGroupGUID
        ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
        AtUnits
        TeN
        Remarks
        DirectoryNumberId
        AccountID
        LineTypeDevice
        LineTypeLine
        LegType
        LineType
        CallType
        CallingPartyModifier
        DirectoryLine_FK
        SetMain_FK
        CallPickupGroupMember_ActivatedLibrary
        TMNCOS
        TMNCOR
        Location_ID
        Location_Name
        Standard_Set_Identification
        Intercom_Group_Guid
        Intercom_Number
        Location_Extension
        Class_Of_Service_Days_Active
        Class_Of_Service_1_Guid
        Class_Of_Service_2_Guid
        Class_Of_Service_3_Guid
        Primary_Directory_Number
        Directory_Name
        Destination_Code
        Access_Code
        Prefix_1
        Prefix_2
        Prefix_3
        Night_Service_Extension
        Interfaces
        InterfaceLicence5
        ClassMark
        MaleficCode
        IsShortNumberCall
        DirectoryLinePropertyTypeGUID
        Name
        Extension
        ClassOfServiceDescription
        NACName
        NAC
        CPG_
        Bir
        Car
    End Enum

#Region "properties"

    ''' <summary>
    ''' Private to this class, and holds the single member NEW_LINE.
    ''' </summary>
    Private Enum ProfileList
        NEW_LINE
    End Enum

    ''' <summary>
    ''' Builds the class of service or class of restriction list for a line, limited to rows of the
    ''' line's switch. Each row carries the key, the display code and the common name GUID.
    ''' </summary>
    Private Class CosCorFilteredDropDownManager

        Inherits DBField.DropdownManagerClass
        ''' <summary>
        ''' Sets the inherited m_hasCustomDropdown flag. The same one-line constructor appears in
        ''' all three managers here.
        ''' </summary>
        Sub New()
            m_hasCustomDropdown = True
        End Sub


        ''' <summary>
        ''' Returns Nothing for the two skipped action keys and for any column other than
        ''' ClassOfServiceGUID and ClassOfRestrictionGUID, so its caller must accept a Nothing
        ''' table.
        ''' </summary>
        Public Overrides Function CustomDropdown(ByVal dropArgs As Utilities.DBField.CustomDropdownArgs) As DataTable

            ' The lookup query is skipped during these two actions.
            If dropArgs.ModelState.ActionKey = "DirectoryLineProperties.INSERT.BEGIN.InsertBeginImport" Then
                ' Returning here skips both the query and the IgnoreMultiColumn setting further
                ' down.
                Return Nothing
            End If

            ' A second action key with the same effect. Both checks compare the whole ActionKey
            ' string.
            If dropArgs.ModelState.ActionKey = "ConfiguredSetButtonDetails.INSERT.BEGIN" Then
                Return Nothing
            End If

            Dim oSet As New SetMain

            Dim sClassOfServiceTableName As String
            Dim sClassOfServiceFieldName As String
            Dim sClassOfServiceNameGuidField As String

            ' The column being filled picks the source table. Any other column gets no custom
            ' list.
            Select Case dropArgs.DataColumnForDropdown.ColumnName

                ' The table names in both cases are literal strings rather than values taken from
                ' SwitchClassOfService or SwitchClassOfRestriction, so they must be kept matching
                ' those tables' names by hand.
                Case Fields.ClassOfServiceGUID.ToString

                    sClassOfServiceTableName = "SwitchClassOfService"
                    sClassOfServiceFieldName = SwitchClassOfService.Fields.Class_Of_Service.ToString
                    sClassOfServiceNameGuidField = SwitchClassOfService.Fields.NameGuid.ToString

                Case Fields.ClassOfRestrictionGUID.ToString

                    sClassOfServiceTableName = "Switch_Class_Of_Restriction"
                    sClassOfServiceFieldName = SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString
                    sClassOfServiceNameGuidField = SwitchClassOfRestriction.Fields.NameGuid.ToString

                Case Else
                    ' Reached for every other column, including the Data and Voice COS and COR
                    ' columns, which therefore get no list from this manager.
                    Return Nothing
            End Select

            ' The switch is taken from the first source present: Ambiguous_GUID, then SwitchGUID,
            ' then the SwitchGUID of the first row of DataTable. If none is present, or that row
            ' holds DBNull, ambiguousGuid keeps its default value and is still used as the filter
            ' below.
            Dim ambiguousGuid As Guid
            ' Only the first key found is used. An Ambiguous_GUID entry wins even when SwitchGUID
            ' or DataTable entries are also present.
            If (dropArgs.ModelState.HashTable.Contains("Ambiguous_GUID")) Then
                ' CType on a boxed Object only unboxes, so a hashtable entry that is not a Guid
                ' throws InvalidCastException here.
                ambiguousGuid = CType(dropArgs.ModelState.HashTable("Ambiguous_GUID"), Guid)
            ElseIf dropArgs.ModelState.HashTable.Contains("SwitchGUID") Then
                ambiguousGuid = CType(dropArgs.ModelState.HashTable("SwitchGUID"), Guid)
            ElseIf dropArgs.ModelState.HashTable.Contains("DataTable") Then
                ' Assigning the Object entry to a DataTable variable casts it at run time, so an
                ' entry of another type throws InvalidCastException.
                Dim oDt As DataTable = dropArgs.ModelState.HashTable("DataTable")
                ' An empty DataTable leaves ambiguousGuid unchanged.
                If oDt.Rows.Count > 0 Then
                    ' The row is read by the SetMain SwitchGUID column name, and DataRow throws
                    ' ArgumentException if the table has no column of that name. The DBNull check
                    ' keeps the CType below from failing on an empty cell.
                    If Not oDt.Rows(0)(SetMain.Fields.SwitchGUID.ToString) Is DBNull.Value Then
                        ambiguousGuid = CType(oDt.Rows(0)(SetMain.Fields.SwitchGUID.ToString), Guid)
                    End If
                End If
            End If

            ' Set on the column before the query runs. The name manager further down never sets
            ' it.
            Display.Properties.IgnoreMultiColumn(dropArgs.DataColumnForDropdown) = True


            ' An AND group holding a single criterion: the SwitchGUID column of the chosen table
            ' equals ambiguousGuid, typed as DbType.Guid.
            Dim oGroup_FilterCOSBySwitchGuid As New Search.Group(Search.SearchOperator.[AND])
            oGroup_FilterCOSBySwitchGuid.AddItemToSearch(New Search.Item( _
                    Fields.SwitchGUID.ToString, _
                    "=", _
                    ambiguousGuid, _
                    System.Data.DbType.Guid))

            ' Note the field ordering for the ValueVALUE and DisplayVALUE fields
            Dim oSqlCommand As String = String.Format("SELECT DISTINCT [{0}], [{1}], [{2}] FROM {3}", SetMain.Fields.GUID.ToString, sClassOfServiceFieldName, sClassOfServiceNameGuidField, sClassOfServiceTableName)
            ' For ClassOfServiceGUID the format call yields SELECT DISTINCT [GUID],
            ' [Class_Of_Service], [NameGuid] FROM SwitchClassOfService. For ClassOfRestrictionGUID
            ' it selects GUID, Class_Of_Restriction and NameGuid from Switch_Class_Of_Restriction
            ' instead.
            Dim oFillTableArgs As New Utilities.DBField.DropdownManagerClass.FillTableArgs
            oFillTableArgs.SearchGroup = oGroup_FilterCOSBySwitchGuid
            oFillTableArgs.SelectFromClause = oSqlCommand

            ' FillTablePointer receives the SELECT text and the SwitchGUID search group together.
            ' The renames below read its result directly.
            Dim oDt1 As DataTable = dropArgs.FillTablePointer(oFillTableArgs)
            ' The literal "GUID" here must match the first column selected above, which comes from
            ' SetMain.Fields.GUID. Renaming that enum member breaks this lookup. The switch and
            ' restriction tables are assumed to name their key column GUID as well. ValueKEY and
            ' DataVALUE are the key and display column names the returned table is given. The
            ' NameGuid column keeps its own name.
            oDt1.Columns("GUID").ColumnName = "ValueKEY"
            ' In the restriction case the column renamed here is Class_Of_Restriction. The result
            ' then has ValueKEY, DataVALUE and NameGuid, in that order.
            oDt1.Columns(sClassOfServiceFieldName).ColumnName = "DataVALUE"
            Return oDt1
        End Function


    End Class

    ''' <summary>
    ''' Lists every class of service or class of restriction common name, with no switch filter.
    ''' </summary>
    Private Class CosCorNameDropDownManger
        Inherits DBField.DropdownManagerClass

        Sub New()
            m_hasCustomDropdown = True
        End Sub

        ''' <summary>
        ''' Returns Nothing for its two skipped action keys and for any column other than
        ''' COSNameGUID and CORNameGUID.
        ''' </summary>
        Public Overrides Function CustomDropdown(ByVal dropArgs As Utilities.DBField.CustomDropdownArgs) As DataTable

            ' The import action key checked here differs from the one the other two managers
            ' check.
            If dropArgs.ModelState.ActionKey = "SetMain.INSERT.BEGIN.Import" Then
                Return Nothing
            End If

            If dropArgs.ModelState.ActionKey = "ConfiguredSetButtonDetails.INSERT.BEGIN" Then
                Return Nothing
            End If

            Dim oSet As New SetMain
            Dim sClassOfServiceTableName As String
            Dim sClassOfServiceFieldName As String

            ' Only the two name columns map to a table here, and both name columns in GetFields
            ' use this manager.
            Select Case dropArgs.DataColumnForDropdown.ColumnName

                Case Fields.COSNameGUID.ToString

                    ' Literal table names again: ClassOfServiceName for the COS names, and
                    ' Class_Of_Restriction_Name for the COR names in the next case.
                    sClassOfServiceTableName = "ClassOfServiceName"
                    sClassOfServiceFieldName = ClassOfServiceName.Fields.Class_Of_Service_Name.ToString


                Case Fields.CORNameGUID.ToString

                    sClassOfServiceTableName = "Class_Of_Restriction_Name"
                    sClassOfServiceFieldName = ClassOfRestrictionName.Fields.Class_Of_Restriction_Name.ToString


                Case Else
                    Return Nothing
            End Select

            ' Note the field ordering for the ValueVALUE and DisplayVALUE fields
            Dim oSqlCommand As String = String.Format("SELECT DISTINCT [{0}], [{1}] FROM {2}", SetMain.Fields.GUID.ToString, sClassOfServiceFieldName, sClassOfServiceTableName)
            ' No SearchGroup is set, so the list is not limited by switch. For COSNameGUID the
            ' clause is SELECT DISTINCT [GUID], [Class_Of_Service_Name] FROM ClassOfServiceName.
            Dim oFillTableArgs As New Utilities.DBField.DropdownManagerClass.FillTableArgs
            oFillTableArgs.SelectFromClause = oSqlCommand

            Dim oDt1 As DataTable = dropArgs.FillTablePointer(oFillTableArgs)
            ' As in the other managers, the key column must come back named GUID. The result has
            ' just ValueKEY and DataVALUE.
            oDt1.Columns("GUID").ColumnName = "ValueKEY"
            oDt1.Columns(sClassOfServiceFieldName).ColumnName = "DataVALUE"
            Return oDt1
        End Function

    End Class

    ''' <summary>
    ''' Lists line class codes for the voice and data LCC columns. It restricts them to the line's
    ''' switch and, when known, to its class of service and class of restriction.
    ''' </summary>
    Private Class LCCFilteredDropDownManager
        Inherits DBField.DropdownManagerClass

        Sub New()
            m_hasCustomDropdown = True
        End Sub

        ''' <summary>
        ''' Unlike the other two managers, this one builds a filter of up to three criteria. The
        ''' switch criterion is always added; the COS and COR criteria are added when a
        ''' ConfiguredSetDevice row supplies them.
        ''' </summary>
        Public Overrides Function CustomDropdown(ByVal dropArgs As Utilities.DBField.CustomDropdownArgs) As DataTable

            ' The lookup query is skipped during import and during button detail inserts.
            If dropArgs.ModelState.ActionKey = "DirectoryLineProperties.INSERT.BEGIN.InsertBeginImport" Then
                ' These two action keys are the same ones CosCorFilteredDropDownManager checks.
                Return Nothing
            End If

            If dropArgs.ModelState.ActionKey = "ConfiguredSetButtonDetails.INSERT.BEGIN" Then
                Return Nothing
            End If



            Dim oSet As New SetMain

            Dim sLCCTableName As String
            Dim sLCCLCCFieldName As String

            ' Both cases set the same table and display field, so the query text is identical for
            ' voice and data. Only the COS and COR filter values differ.
            Select Case dropArgs.DataColumnForDropdown.ColumnName

                ' Both LCC columns read the same table and display field. The column name only
                ' matters again when choosing the COS/COR filter below.
                Case Fields.LineClassCodeGUID.ToString
                    sLCCTableName = "Switch_Line_Class_Code"
                    sLCCLCCFieldName = SwitchLineClassCode.Fields.Line_Class_Code.ToString

                Case Fields.DataLineClassCodeGUID.ToString
                    sLCCTableName = "Switch_Line_Class_Code"
                    sLCCLCCFieldName = SwitchLineClassCode.Fields.Line_Class_Code.ToString

                ' Any other column gets Nothing.
                Case Else
                    Return Nothing

            End Select

            Dim ambiguousGuid As Guid


            ' Same switch lookup order as the class of service manager, plus a fourth source: the
            ' first ConfiguredSetDevice row of a DataSet entry.
            If (dropArgs.ModelState.HashTable.Contains("Ambiguous_GUID")) Then
                ' As in CosCorFilteredDropDownManager, these CType calls unbox, so a non-Guid
                ' entry throws InvalidCastException.
                ambiguousGuid = CType(dropArgs.ModelState.HashTable("Ambiguous_GUID"), Guid)
            ElseIf dropArgs.ModelState.HashTable.Contains("SwitchGUID") Then
                ambiguousGuid = CType(dropArgs.ModelState.HashTable("SwitchGUID"), Guid)
            ElseIf dropArgs.ModelState.HashTable.Contains("DataTable") Then
                Dim oDt As DataTable = dropArgs.ModelState.HashTable("DataTable")
                If oDt.Rows.Count > 0 Then
                    If Not oDt.Rows(0)(SetMain.Fields.SwitchGUID.ToString) Is DBNull.Value Then
                        ambiguousGuid = CType(oDt.Rows(0)(SetMain.Fields.SwitchGUID.ToString), Guid)
                    End If
                End If
            ElseIf dropArgs.ModelState.HashTable.Contains("DataSet") Then
                ' The DataSet entry is consulted for the switch only when none of the three
                ' earlier keys is present. The COS and COR block below reads it regardless.
                Dim oDs As DataSet = dropArgs.ModelState.HashTable("DataSet")
                ' Tables.Contains guards the lookup, and an empty ConfiguredSetDevice table leaves
                ' ambiguousGuid unchanged.
                If oDs.Tables.Contains("ConfiguredSetDevice") Then
                    If oDs.Tables("ConfiguredSetDevice").Rows.Count > 0 Then
                        ' Unlike the CType casts above, this reads the value through
                        ' GuidHelper.ObjectToGuid.
                        ambiguousGuid = GuidHelper.ObjectToGuid(oDs.Tables("ConfiguredSetDevice").Rows(0)("SwitchGUID"))
                    End If
                End If
            End If

            ' cos and cor keep their default value unless the DataSet block below assigns them.
            ' The checks further down add a criterion only when a value differs from
            ' System.Guid.Empty.
            Dim cos As Guid
            Dim cor As Guid

            ' Read independently of the switch lookup. A DataSet entry can supply COS and COR even
            ' when the switch came from Ambiguous_GUID or SwitchGUID.
            If dropArgs.ModelState.HashTable.Contains("DataSet") Then
                Dim oDs As DataSet = dropArgs.ModelState.HashTable("DataSet")
                If oDs.Tables.Contains("ConfiguredSetDevice") Then
                    If oDs.Tables("ConfiguredSetDevice").Rows.Count > 0 Then

                        ' Voice and data line class codes are filtered by different parents.
                        ' LineClassCodeGUID uses the plain COS/COR columns, and
                        ' DataLineClassCodeGUID uses their Data counterparts. Any other column
                        ' leaves cos and cor at their defaults.
                        If dropArgs.DataColumnForDropdown.ColumnName = Fields.LineClassCodeGUID.ToString Then
                            ' Values go through GuidHelper.ObjectToGuid rather than CType. The row
                            ' must contain the named COS and COR columns, or DataRow throws
                            ' ArgumentException.
                            cos = GuidHelper.ObjectToGuid(oDs.Tables("ConfiguredSetDevice").Rows(0)(Fields.ClassOfServiceGUID.ToString))
                            cor = GuidHelper.ObjectToGuid(oDs.Tables("ConfiguredSetDevice").Rows(0)(Fields.ClassOfRestrictionGUID.ToString))
                        ElseIf dropArgs.DataColumnForDropdown.ColumnName = Fields.DataLineClassCodeGUID.ToString Then
                            ' Example: for DataLineClassCodeGUID, with a row whose
                            ' ClassOfServiceDataGUID holds X, cos becomes X. The criterion below
                            ' then compares the line class code table's ClassOfServiceGUID column
                            ' against X, not a Data column.
                            cos = GuidHelper.ObjectToGuid(oDs.Tables("ConfiguredSetDevice").Rows(0)(Fields.ClassOfServiceDataGUID.ToString))
                            cor = GuidHelper.ObjectToGuid(oDs.Tables("ConfiguredSetDevice").Rows(0)(Fields.ClassOfRestrictionDataGUID.ToString))
                        End If

                    End If
                End If
            End If
            'CO_CR GUID's
            Display.Properties.IgnoreMultiColumn(dropArgs.DataColumnForDropdown) = True


            ' The switch criterion is always added, whichever source, if any, supplied
            ' ambiguousGuid.
            Dim oGroup_FilterCOSBySwitchGuid As New Search.Group(Search.SearchOperator.[AND])
            oGroup_FilterCOSBySwitchGuid.AddItemToSearch(New Search.Item( _
                    Fields.SwitchGUID.ToString, _
                    "=", _
                    ambiguousGuid, _
                    System.Data.DbType.Guid))

            ' Criteria are added only for a known COS or COR. Without a DataSet holding a
            ' ConfiguredSetDevice row, the list is filtered by switch alone.
            If cos <> System.Guid.Empty Then
                ' The criterion column names come from this class's Fields enum, so
                ' SwitchLineClassCode must expose columns named ClassOfServiceGUID and
                ' ClassOfRestrictionGUID.
                oGroup_FilterCOSBySwitchGuid.AddItemToSearch(New Search.Item( _
                    Fields.ClassOfServiceGUID.ToString, _
                    "=", _
                    cos, _
                    System.Data.DbType.Guid))
            End If

            ' Same rule for cor: the ClassOfRestrictionGUID criterion is joined with AND only when
            ' cor differs from System.Guid.Empty. cos and cor can therefore each be present alone.
            If cor <> System.Guid.Empty Then
                oGroup_FilterCOSBySwitchGuid.AddItemToSearch(New Search.Item( _
                    Fields.ClassOfRestrictionGUID.ToString, _
                    "=", _
                    cor, _
                    System.Data.DbType.Guid))
            End If

            ' Note the field ordering for the ValueVALUE and DisplayVALUE fields
            Dim oSqlCommand As String = String.Format("SELECT DISTINCT [{0}], [{1}] FROM {2}", SetMain.Fields.GUID.ToString, sLCCLCCFieldName, sLCCTableName)
            ' For either LCC column the clause is SELECT DISTINCT [GUID], [Line_Class_Code] FROM
            ' Switch_Line_Class_Code, filtered by the group built above.
            Dim oFillTableArgs As New Utilities.DBField.DropdownManagerClass.FillTableArgs
            oFillTableArgs.SearchGroup = oGroup_FilterCOSBySwitchGuid

            oFillTableArgs.SelectFromClause = oSqlCommand

            Dim oDt1 As DataTable = dropArgs.FillTablePointer(oFillTableArgs)
            ' The result has two columns, ValueKEY and DataVALUE, the same shape the name manager
            ' returns.
            oDt1.Columns("GUID").ColumnName = "ValueKEY"
            oDt1.Columns(sLCCLCCFieldName).ColumnName = "DataVALUE"
            Return oDt1

        End Function

    End Class

#End Region

End Class
End Namespace
