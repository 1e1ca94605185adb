' Describes the standard directory table to the schema framework: its columns, uniqueness and
' foreign-key constraints, indexes, and metadata for relationships, display, switch sync and a
' custom connectivity control, plus a record of one renamed column. DBFields builds the column
' list once through GetFields and keeps it in m_DbFields, and the indexer and Fn turn Fields enum
' members into column names, so the enum is the single source of those names.
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each look this table up by
' TableName in the DataSet being built, so the table must already be there, and foreign keys also
' need their target tables. The shared RelateToGUID and GUIDRelationship let other schema classes
' point at this table's GUID, as the two association tables do.
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class StandardDirectory
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Member names are the column names, because GetFields, Fn and the indexer all use ToString of
    ''' a member, so renaming a member renames the column; the Y/N flags in the comments match the
    ''' required argument passed in GetFields.
    ''' </summary>
    Enum Fields
        GUID                            'Y   Guid                    Record's unique identifier.
        Standard_Directory_Number       'Y   Text                    The directory number or other address associated with this listing.
        [NumberPlanListingGUID]         'N   Guid                    Relates the directory record to a number plan listing.
        [SiteGUID]                      'N   Guid                    Site where the directory listing is located, or the default location if there are multiple appearances, or the number is unassigned.
        [OrganizationGUID]              'N   Guid                    
        Standard_Directory_Miscellaneous_1  'N   Text                    Miscellaneous field for standard directory.
        Standard_Directory_Miscellaneous_2  'N   Text                    Miscellaneous field for standard directory.
        Standard_Directory_Miscellaneous_3  'N   Text                    Miscellaneous field for standard directory.
        Standard_Directory_Miscellaneous_4  'N   Text                    Miscellaneous field for standard directory.
        Standard_Directory_Miscellaneous_5	'N	 Text	                 Miscellaneous field for standard directory.
        VersionStamp                    'Y   Guid                    Record's version tracking GUID - invisible and used for syncing/tracking purposes.
        ' Named by the client's FrmStandardDirectoryDetail (the entity a new phone book listing of the directory relates to); nullable, session-8 ruling.
        EquipmentGUID                   'N   Guid                    The equipment the directory number belongs to.
    End Enum

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties

        GetMetaProperties.ActionClass.Add(TblName)
        ' These three relationships join on the directory number text rather than on a GUID, so a
        ' listing numbered "4100" relates to call records whose Extension is "4100" and to billed
        ' assignments whose Item_Number_or_Name is "4100".
        GetMetaProperties.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.Standard_Directory_Number), "VendorImportedCallRecord", VendorImportedCallRecord.Fields.Extension.ToString))
        GetMetaProperties.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.Standard_Directory_Number), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString))
        GetMetaProperties.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.Standard_Directory_Number), "CallRecord", CallRecord.Fields.Extension.ToString))

        ' The directory number is the value shown to identify a record.
        GetMetaProperties.PrimaryDisplayFieldList.Add(Fn(Fields.Standard_Directory_Number))

        GetMetaProperties.SwitchSyncProps.AssociationIncluded = True

        'Standard Directory Numbers which are related to number plan listing needs to send Number Plan List with Switch Sync action.
        GetMetaProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Standard_Directory_Number))
        GetMetaProperties.SwitchSyncProps.AddRequiredParent("NumberPlanListing", Fn(Fields.NumberPlanListingGUID), "")

        ' Adds the two-hop path from directory to assignment to cross-connect that
        ' CreateCrossConnectControlMetadata builds.
        GetMetaProperties.CustomControlList.Add(CreateCrossConnectControlMetadata())
    End Function

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Starts a fresh collection on each call and stores it in m_DbFields as well as returning it;
    ''' the order of the Add calls, which follows the enum order, sets the column order, and the
    ''' third argument is True just for the columns flagged Y in the enum.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        ' The directory number is required text of up to 255 characters, while the five
        ' miscellaneous columns below allow 250.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Standard_Directory_Number.ToString, True, GetType(String), 255, Utilities.DBFieldDefault.None, , , , "The directory number or other address associated with this listing."))
        ' Attaching the number plan listing relationship here describes the link for lookups; the
        ' matching DataSet foreign key is made separately in CreateForeignKeyConstraints.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.NumberPlanListingGUID.ToString, False, GetType(Guid), 0, Utilities.DBFieldDefault.None, NumberPlanListing.GUIDRelationship(Nothing), , , "Relates the directory record to a number plan listing."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), 0, Utilities.DBFieldDefault.None, Site.GUIDRelationship(Nothing, False), , , "Site where the directory listing is located, or the default location if there are multiple appearances, or the number is unassigned."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), 0, Utilities.DBFieldDefault.None, OrgData.GUIDRelationship(Nothing)))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Standard_Directory_Miscellaneous_1.ToString, False, GetType(String), 250, Utilities.DBFieldDefault.None, , , , "Miscellaneous field for standard directory."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Standard_Directory_Miscellaneous_2.ToString, False, GetType(String), 250, Utilities.DBFieldDefault.None, , , , "Miscellaneous field for standard directory."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Standard_Directory_Miscellaneous_3.ToString, False, GetType(String), 250, Utilities.DBFieldDefault.None, , , , "Miscellaneous field for standard directory."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Standard_Directory_Miscellaneous_4.ToString, False, GetType(String), 250, Utilities.DBFieldDefault.None, , , , "Miscellaneous field for standard directory."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Standard_Directory_Miscellaneous_5.ToString, False, GetType(String), 250, Utilities.DBFieldDefault.None, , , , "Miscellaneous field for standard directory."))
        ' VersionStamp comes from a shared helper rather than an inline DBField, so its definition
        ' is the same as in other tables that use that helper.
        m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))
        ' Added after VersionStamp, matching its place at the end of the enum.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.EquipmentGUID.ToString, False, GetType(Guid), 0, Utilities.DBFieldDefault.None, , , , "The equipment the directory number belongs to (named by the client's standard directory details)."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the control's path as a chain of parent/child associations: a directory row's GUID
    ''' matches Assignment.StandardDirectoryGUID, then that assignment's GUID matches
    ''' CrossConnect.AssignmentGUID, so one directory can reach cross-connects through each of its
    ''' assignments.
    ''' </summary>
    Private Function CreateCrossConnectControlMetadata() As Meta.DBSchema.CustomControlRelationship
        CreateCrossConnectControlMetadata = New CustomControlRelationship
        CreateCrossConnectControlMetadata.ControlKey = "Standard Directory Connectivity"
        Dim StandardDirectoryAssignmentAssociation As New CustomControlAssociation
        CreateCrossConnectControlMetadata.RootRelationship = StandardDirectoryAssignmentAssociation
        StandardDirectoryAssignmentAssociation.ParentTable = TblName
        StandardDirectoryAssignmentAssociation.ParentField = StandardDirectory.Fields.GUID.ToString
        StandardDirectoryAssignmentAssociation.ChildTable = "Assignment"
        StandardDirectoryAssignmentAssociation.ChildField = Assignment.Fields.StandardDirectoryGUID.ToString

        Dim AssignmentCrossConnectAssociation As New CustomControlAssociation
        ' Hanging the second association on ChildAssociation is what makes it the next hop after
        ' the assignment rows found by the root association.
        StandardDirectoryAssignmentAssociation.ChildAssociation = AssignmentCrossConnectAssociation
        AssignmentCrossConnectAssociation.ParentTable = "Assignment"
        AssignmentCrossConnectAssociation.ParentField = Assignment.Fields.GUID.ToString
        AssignmentCrossConnectAssociation.ChildTable = "CrossConnect"
        AssignmentCrossConnectAssociation.ChildField = CrossConnect.Fields.AssignmentGUID.ToString
    End Function

    ''' <summary>
    ''' Built on first access; later reads return the same cached collection, so changes to the
    ''' returned collection persist for this instance.
    ''' </summary>
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Both GUID and the directory number are constrained as unique on their own, so two
        ' listings may not share one number string.
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.Standard_Directory_Number))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None for delete and update means changes to a number plan listing are not carried
        ' down to the directory rows that refer to it.
        NumberPlanListing.RelateToGuid(dsNew, TableName, Fn(Fields.NumberPlanListingGUID), Data.Rule.None, Data.Rule.None)
        ' Links this table's GUID to Assignment.StandardDirectoryGUID, the same column pair the
        ' connectivity control walks.
        Assignment.ReferenceSpecificAssignmentTypeInTable(dsNew, TableName, Fn(Fields.GUID), Assignment.Fields.StandardDirectoryGUID, Data.Rule.None, Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique because nothing here stops several directories from sharing one number plan
        ' listing.
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.NumberPlanListingGUID))
    End Sub

    ''' <summary>
    ''' Goes through DBFields, so using the indexer first builds the field cache if needed.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.SiteGUID) returns "SiteGUID"; with IncludeTableInName True it returns TableName
    ''' followed by ".SiteGUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Directory Information that is independent of any switch-specific data."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' A shared method cannot use instance members, so a temporary instance supplies TableName and
    ''' Fn; the foreign key runs from the caller's column to this table's GUID using the caller's
    ''' delete and update rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim StdDir As New StandardDirectory
        Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, StdDir.TableName, p_GUIDFieldToRelate, StdDir.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Keys the relationship on GUID and lists the directory number as the column to show, the same
    ''' field used as the primary display field.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        Dim StdDir As New StandardDirectory
        GUIDRelationship = New Utilities.DBField.SchemaRelationship(StdDir, Fields.GUID.ToString, New String() {StandardDirectory.Fields.Standard_Directory_Number.ToString})
    End Function

    ''' <summary>
    ''' Records that the column now named Standard_Directory_Number was once Directory_Number.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        GetChanges = New List(Of Utility.ChangeSchemaItem)
        GetChanges.Add(Utility.ChangeSchemaItem.RenamedField("Directory_Number", Fields.Standard_Directory_Number.ToString, #2018-10-23#))
    End Function
End Class

End Namespace
