' Defines the schema and metadata of the standard set device table, whose rows are tied to a
' switch, a set type and an optional template. GetMetaProperties assembles sync rules, a
' relationship to switch sync requests and five custom controls, which the private Create helpers
' build. Fields are built once by GetFields and cached in m_DbFields through DBFields. The
' constraint, foreign key and index methods each find the table in the given DataSet by TableName.
' Fn turns Fields members into column names, and the shared RelateToGUID and GUIDRelationship let
' other tables reference this table's GUID.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class StandardSetDevice
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Result As New Unique.Meta.DBSchema.MetaSchemaProperties()

            Result.ActionClass.Add(TblName)

            ' This relationship exists only as metadata and tells the metadata layer that
            ' SwitchSyncRequest rows point at a device through SyncRecordGUID.
            ' CreateForeignKeyConstraints adds no key for it.
            Dim customRelationship = Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.GUID), "SwitchSyncRequest", SwitchSyncRequest.Fields.SyncRecordGUID.ToString())

            Result.CustomRelationshipList.Add(customRelationship)
            Result.PrimaryDisplayFieldList.Add(Fn(Fields.Set_Device_Identifier))
            ' Sync carries the identifier and the switch. A StandardSetCiscoPhoneAssoc row whose
            ' StandardSetDeviceGUID matches this device's GUID is a required parent.
            Result.SwitchSyncProps.ChildIncluded = True
            Result.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Set_Device_Identifier))
            Result.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SwitchGUID))
            Result.SwitchSyncProps.AddRequiredParent("StandardSetCiscoPhoneAssoc", Fn(Fields.GUID), StandardSetCiscoPhoneAssoc.Fields.StandardSetDeviceGUID.ToString)
            Result.AllowWorkOrderAttachment = True
            ' The five controls are added in this order. Each builder sets a ControlKey, and only
            ' the connectivity and set button builders also attach an association.
            Result.CustomControlList.Add(CreateCrossConnectControlMetadata())
            Result.CustomControlList.Add(CreateSetImageControlMetadata())
            Result.CustomControlList.Add(CreateSetButtonControlMetadata())
            Result.CustomControlList.Add(CreateButtonControl())
            Result.CustomControlList.Add(CreateSwitchInfoControl())
            Return Result
        End Function

        ''' <summary>
        ''' The root association anchors this control at the device's GUID but names no child table
        ''' or field.
        ''' </summary>
        Private Function CreateSetButtonControlMetadata() As Unique.Meta.DBSchema.CustomControlRelationship
            Dim Result As New Unique.Meta.DBSchema.CustomControlRelationship

            Result.ControlKey = "Set Button Control"
            Dim RootAssoc As New Unique.Meta.DBSchema.CustomControlAssociation
            Result.RootRelationship = RootAssoc
            RootAssoc.ParentTable = TblName
            RootAssoc.ParentField = Fields.GUID.ToString
            RootAssoc.ChildTable = ""
            RootAssoc.ChildField = ""

            Return Result
        End Function

        ''' <summary>
        ''' Only the key is set and no association is attached, as in Set Image Control and Button
        ''' Details.
        ''' </summary>
        Private Function CreateSwitchInfoControl() As Unique.Meta.DBSchema.CustomControlRelationship
            Dim Result As New Unique.Meta.DBSchema.CustomControlRelationship

            Result.ControlKey = "Switch Info Control"
            Return Result
        End Function

        Private Function CreateSetImageControlMetadata() As Unique.Meta.DBSchema.CustomControlRelationship
            Dim Result As New Unique.Meta.DBSchema.CustomControlRelationship

            Result.ControlKey = "Set Image Control"

            Return Result
        End Function

        ''' <summary>
        ''' The association chain runs from a device to its cross-connects. The device GUID matches
        ''' Assignment.StandardSetGUID, and Assignment.GUID then matches
        ''' CrossConnect.AssignmentGUID, so the control reaches rows two tables away.
        ''' </summary>
        Private Function CreateCrossConnectControlMetadata() As Unique.Meta.DBSchema.CustomControlRelationship
            Dim Result As New Unique.Meta.DBSchema.CustomControlRelationship

            Result.ControlKey = "Standard Set Connectivity"
            Dim RootAssoc As New Unique.Meta.DBSchema.CustomControlAssociation
            Result.RootRelationship = RootAssoc
            RootAssoc.ParentTable = TblName
            RootAssoc.ParentField = Fields.GUID.ToString
            RootAssoc.ChildTable = "Assignment"
            RootAssoc.ChildField = Assignment.Fields.StandardSetGUID.ToString
            Dim Child As New Unique.Meta.DBSchema.CustomControlAssociation
            RootAssoc.ChildAssociation = Child
            Child.ParentTable = "Assignment"
            Child.ParentField = Assignment.Fields.GUID.ToString
            Child.ChildTable = "CrossConnect"
            Child.ChildField = CrossConnect.Fields.AssignmentGUID.ToString
            Return Result
        End Function

        Private Function CreateButtonControl() As Unique.Meta.DBSchema.CustomControlRelationship
            Dim Result As New Unique.Meta.DBSchema.CustomControlRelationship

            Result.ControlKey = "Button Details"
            Return Result
        End Function


        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Column names are the names of Fields members. This method assigns m_DbFields directly,
        ''' so a second call replaces the cached collection.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0))

            ' SwitchGUID gets its choices from the switch dropdown. It is also named by the
            ' template filter below and forms part of the unique key with Set_Device_Identifier.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Use_flddefault, Switch.GUIDRelationship, Nothing,,
                                 "The switch related to this device.", , New Switch.DropdownManager))
            ' The template relationship carries a filter of type AllFieldsRequired keyed on
            ' SwitchGUID, which ties the template lookup to this row's switch value.
            m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Use_flddefault, StandardSetTemplate.GUIDRelationship,,,
                 "Optional set template reference, used to determine initial properties of the set device.", , New StandardSetTemplate.DropdownManager, True,
                 New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsRequired, Fields.SwitchGUID.ToString)))

            ' The string passed to the set type relationship names the Set_Type_Name column.
            m_DbFields.Add(New DBField(TableName, Fields.SetTypeGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Use_flddefault, SetType.GUIDRelationship("Set_Type_Name"), Nothing,,
                                       "Identifies the type of set.", , New SetType.DropdownManager))

            ' The identifier holds up to 100 characters and only has to be unique within a switch,
            ' as CreateTableConstraints enforces.
            m_DbFields.Add(New DBField(TableName, Fields.Set_Device_Identifier.ToString, True, GetType(String), 100, DbFieldDefault.Use_flddefault, Nothing, Nothing,,
                       "An automatically generated ID for this device."))
            ' The site and organization links have relationships here but get no foreign key
            ' constraint or index in this class.
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Use_flddefault,
                                       Site.GUIDRelationship(, False), Nothing,,
                                       "Site where set device is located.  If the location is not known, this value is empty (null)."))
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Use_flddefault, OrgData.GUIDRelationship))

            ' These are five free-text columns of up to 250 characters each, and they differ only
            ' in name.
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_1.ToString, False, GetType(String), 250, DbFieldDefault.Use_flddefault,, Nothing,,
                                       "Miscellaneous field for standard set."))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_2.ToString, False, GetType(String), 250, DbFieldDefault.Use_flddefault,, Nothing,,
                                       "Miscellaneous field for standard set."))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_3.ToString, False, GetType(String), 250, DbFieldDefault.Use_flddefault,, Nothing,,
                                       "Miscellaneous field for standard set."))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_4.ToString, False, GetType(String), 250, DbFieldDefault.Use_flddefault,, Nothing,,
                                       "Miscellaneous field for standard set."))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_5.ToString, False, GetType(String), 250, DbFieldDefault.Use_flddefault,, Nothing,,
                                       "Miscellaneous field for standard set."))
            ' The version stamp field comes last and has no Fields member, so DBFieldItem cannot
            ' reach it.
            m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first access builds the list, and later accesses reuse the same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' The composite unique key lets two devices share the identifier "1001" on different
            ' switches, but a second "1001" on the same SwitchGUID is rejected.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Set_Device_Identifier))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.None on each of these means that deletes or key changes in set types, switches
            ' or templates take no action on device rows.
            SetType.RelateToSetTypeGuid(dsNew, TableName, Fn(Fields.SetTypeGUID), Rule.None, Rule.None)
            ' The switch link is made through RelateToGroupGUID rather than a RelateToGUID.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
            StandardSetTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateGUID), Rule.None, Rule.None)
            ' This links Assignment.StandardSetGUID to this table's GUID, the same join the
            ' connectivity control walks.
            Assignment.ReferenceSpecificAssignmentTypeInTable(dsNew, TableName, Fn(Fields.GUID),
                                                            Assignment.Fields.StandardSetGUID, Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Each of the three columns that carry a foreign key gets a non-unique index.
            ' SwitchGUID also leads the unique key.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SetTypeGUID))
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardSetTemplateGUID))
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))
        End Sub

        ''' <summary>
        ''' Calling device(Fields.SwitchGUID) returns the DBField named "SwitchGUID".
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.SwitchGUID) gives "SwitchGUID", and Fn(Fields.SwitchGUID, True) gives
        ''' TableName &amp; ".SwitchGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Result As String

                Result = WhichField.ToString
                If IncludeTableInName Then Result = TableName & "." & Result
                Return Result
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Set Device that is independent of any switch-specific implementation."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Other schema classes call this to point a GUID column at this table, for example
        ''' StandardButton's StandardSetDeviceGUID with cascade rules. A throwaway instance supplies
        ''' the table name and the GUID column name.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String,
                                              ByVal p_GUIDFieldToRelate As String,
                                              ByVal DeleteRule As Rule,
                                              ByVal UpdateRule As Rule)
            Dim clsNewOnly As New StandardSetDevice

            CreateForeignKey(p_dsNew, p_TableToRelate, clsNewOnly.TableName, p_GUIDFieldToRelate, clsNewOnly.Fn(Fields.GUID),
                             DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Fields that reference a device use this relationship: GUID is stored and
        ''' Set_Device_Identifier is shown.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim clsNewOnly As New StandardSetDevice
            Return New DBField.SchemaRelationship(clsNewOnly, Fields.GUID.ToString, Fields.Set_Device_Identifier.ToString)
        End Function
        Public Enum Fields
            GUID
            Set_Device_Identifier
            SwitchGUID
            StandardSetTemplateGUID
            SetTypeGUID
            SiteGUID
            OrganizationGUID
            Standard_Set_Miscellaneous_1
            Standard_Set_Miscellaneous_2
            Standard_Set_Miscellaneous_3
            Standard_Set_Miscellaneous_4
            Standard_Set_Miscellaneous_5
            SetName
        End Enum
    End Class

End Namespace
