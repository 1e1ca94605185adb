' Two partial classes describe database tables: a CALTETIX station row attached to a standard set
' template, and a UM8700 voicemail mailbox tied to a switch. In each class, DBFields builds the
' column list from the Fields enum on first access and caches it in m_DbFields. Fn turns an enum
' member into the column name that the constraint and index methods pass along. The schema build
' calls CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes with a DataSet that
' is expected to already hold a table named TableName. GetMetaProperties supplies the action class
' and, for mailboxes, the switch-sync settings.
Imports Unique
Imports Unique.Utilities
Imports Unique.CUtil

Namespace Schema

    Partial Public Class StandardSetTemplateCALTETIXStation
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

#Region "Table Properties"

        ''' <summary>
        ''' Registers the parent template's table name as the action class, not this table's own
        ''' name, so actions on these rows are tied to StandardSetTemplate.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim core = New Meta.DBSchema.MetaSchemaProperties()
            core.ActionClass.Add(StandardSetTemplate.TblName)
            Return core
        End Function
        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#End Region

#Region "Fields"

        ''' <summary>
        ''' Each member's ToString is used as the column name, so renaming a member renames the
        ''' column and the key it is looked up by. Every member has a matching DBField in GetFields.
        ''' </summary>
        Public Enum Fields 'Note: Contains CALTETIX related fields 
            GUID
            CALTETIX_Port
            CALTETIX_Profile_Name
            CALTETIX_Zone_Name
            CALTETIX_Pickup_Group_Name
            CALTETIX_Telephony_Area_Name
            CALTETIX_Station_In_Service
            CALTETIX_Station_Drop_Loop_Current
            CALTETIX_Station_Stutter_Dial_Tone
            CALTETIX_Station_Hot_Desk_Enabled
            StandardSetTemplateGUID
        End Enum

        ''' <summary>
        ''' Assigns the new collection straight to m_DbFields as well as returning it, so calling
        ''' this again replaces the cached list. DBFields calls it only when the cache is Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' CALTETIX_Port, Profile_Name, Zone_Name and Pickup_Group_Name pass
            ' DbFieldDefault.NullIfUnassigned, while Telephony_Area_Name leaves that argument
            ' empty. The 200 is the string length used for the name columns.
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Port.ToString, False, GetType(Integer), , DbFieldDefault.NullIfUnassigned, , , , "The port for this station."))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Name.ToString, False, GetType(String), 200, DbFieldDefault.NullIfUnassigned, , , , "The name of the profile associated with the station information on this template."))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Zone_Name.ToString, False, GetType(String), 200, DbFieldDefault.NullIfUnassigned, , , , "The name of the zone."))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Pickup_Group_Name.ToString, False, GetType(String), 200, DbFieldDefault.NullIfUnassigned))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Telephony_Area_Name.ToString, False, GetType(String), 200, , , , , "Relates the CALTETIX Telephony Area Name."))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_In_Service.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_Drop_Loop_Current.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_Stutter_Dial_Tone.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_Hot_Desk_Enabled.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateGUID.ToString, True, GetType(Guid), , , , , , "The related set template."))
            ' The version stamp column is appended with no Fields member, so it is reachable only
            ' through the collection and never through Fn or the default property.
            m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))
            Return m_DbFields
        End Function

#End Region

#Region "helper functions"
        ''' <summary>
        ''' Cache behind DBFields; it stays Nothing until DBFields or GetFields first runs.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
#End Region

#Region "Constraints/Keys/Indexes"

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The row's own GUID must be unique within the table.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' Each set template can own at most one CALTETIX station row, because the template key is
            ' unique here as well as being the foreign key.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.StandardSetTemplateGUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links the template key to the template's GUID with Cascade for both rules, so
            ' deleting or rekeying a template deletes or rekeys its station row as well.
            StandardSetTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' No indexes are added for this table; only the two unique constraints above apply.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

#End Region

#Region "GetFieldNameandDBField methods"
        ''' <summary>Returns the DBField of the field with the specified index.</summary>
        ''' <param name="WhichField">The field name to identify by index.</param>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Looks the field up by the enum member's name, which forces the lazy build
                ' through DBFields; every Fields value has a column with that name.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.CALTETIX_Port) returns "CALTETIX_Port", and Fn(Fields.CALTETIX_Port, True) returns TableName
        ''' &amp; ".CALTETIX_Port".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strFN As String = WhichField.ToString
                ' With the flag set, the name is qualified with the table name and a dot, for use
                ' where columns of several tables meet.
                If IncludeTableInName Then strFN = TableName & "." & strFN
                Return strFN
            End Get
        End Property
        Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' Built on first access and reused after, so all callers share one collection
                ' instance per object.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region

#Region "Attributes"

        Public ReadOnly Property Description As String
            Get
                ' Free text shown to users; it names InsideLine as the related CALTETIX table.
                Return "Holds the set template information for the CALTETIX station.  CALTETIX related table: InsideLine"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
#End Region

    End Class

    Partial Public Class UM8700Mailbox
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition


#Region "Table Properties"

        ''' <summary>
        ''' Unlike the station table, this one opts into switch sync for itself and its child
        ''' tables. Sync is told it needs Mailbox_Number and SwitchGUID, the same pair that forms
        ''' the unique key in CreateTableConstraints.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim core = New Meta.DBSchema.MetaSchemaProperties()

            core.ActionClass.Add("CALTETIXAddress")
            core.SwitchSyncProps.Included = True
            core.SwitchSyncProps.ChildIncluded = True
            core.SwitchSyncProps.FieldsNeededBySync.Add(Fields.Mailbox_Number.ToString)
            core.SwitchSyncProps.FieldsNeededBySync.Add(Fields.SwitchGUID.ToString)

            Return core

        End Function

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region

#Region "Fields"

        ''' <summary>
        ''' Member names double as column names. There is no version stamp member, and GetFields
        ''' adds no version stamp column for this table.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Mailbox_Number
            Mailbox_Type
            Display_Name
            First_Name
            Middle_Name
            Last_Name
            Allow_ICA
            UM8700PromptLanguageGUID
            Sponsor_Mailbox_Number
            UM8700SwitchSectionGUID
            TTS_Name_Alias
            Include_In_Voicemail_Directory
            Was_Propagated
            Propagate
            UM8700LanguagePackGUID
        End Enum


        ''' <summary>
        ''' Builds the full column list in enum order; the descriptions record the matching UM8700
        ''' API field for each column.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Carries Switch.GUIDRelationship() as field metadata. The DataSet foreign key for
            ' this column is added separately in CreateForeignKeyConstraints through
            ' Switch.RelateToGroupGUID.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , Switch.GUIDRelationship(), , , "Needed to link cairs.net to the UM8700 through a switch record."))
            ' Kept as a 10-character string, not a number, so leading zeros survive. On a 4-digit
            ' system, "0042" is stored as is and stays distinct from "42".
            m_DbFields.Add(New DBField(TableName, Fields.Mailbox_Number.ToString, True, GetType(String), 10, , , , , "Relates to MBID in the UM8700 Voicemail System.  API Description:  Mailboxes must be of the system mailbox length, with leading zeros if necessary. Use CXMailboxDefaults to determine the system mailbox length (returned as MailboxIDLength). System mailbox length is always between 2 and 10 digits."))
            ' Stored as a Byte, but edited through a dropdown built from the DTO MailboxType enum,
            ' so the stored byte is that enum's underlying value.
            m_DbFields.Add(New DBField(TableName, Fields.Mailbox_Type.ToString, True, GetType(Byte), , , , , , "Relates to MBType in the UM8700 Voicemail System.  API Description:  The mailbox type.", , New Utilities.DBField.EnumDropdownManagerClass(Of DTO.Table.UM8700Mailbox.MailboxType)))
            m_DbFields.Add(New DBField(TableName, Fields.Display_Name.ToString, False, GetType(String), 45, , , , , "Relates to DisplayName in the UM8700 Voicemail System.  API Description:  The display name associated with the mailbox. Can be up to 45 characters."))
            m_DbFields.Add(New DBField(TableName, Fields.First_Name.ToString, False, GetType(String), 25, , , , , "Relates to FirstName in the UM8700 Voicemail System.  API Description:  The first name associated with the mailbox. Can be up to 25 characters."))
            m_DbFields.Add(New DBField(TableName, Fields.Middle_Name.ToString, False, GetType(String), 25, , , , , "Relates to MiddleName in the UM8700 Voicemail System.  API Description:  The middle name associated with the mailbox. Can be up to 25 characters."))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Name.ToString, False, GetType(String), 25, , , , , "Relates to LastName in the UM8700 Voicemail System.  API Description:  The last name associated with the mailbox. Can be up to 25 characters."))
            m_DbFields.Add(New DBField(TableName, Fields.Allow_ICA.ToString, True, GetType(Boolean), , , , , , "Relates to AllowICA in the UM8700 Voicemail System.  API Description:  Whether the subscriber has ICA or WPM message access enabled."))
            ' The literal spans three source lines, so the description itself contains those line
            ' breaks and the leading indentation.
            m_DbFields.Add(New DBField(TableName, Fields.UM8700PromptLanguageGUID.ToString, False, GetType(Guid), , , , , , "Relates to PromptLangID in the UM8700 Voicemail System.  (If null, the system default of 255 will be used).
                    API Description:  Identifies the prompt language.  This is a read-only field. The value of this field is derived from the LanguagePackID field. 
                    A default value of 255 specifies that the system default Prompt Language is used."))
            ' Same 10-character width as Mailbox_Number, but nothing here constrains it to name an
            ' existing mailbox.
            m_DbFields.Add(New DBField(TableName, Fields.Sponsor_Mailbox_Number.ToString, False, GetType(String), 10, , , , , "Relates to SponsorMBID in the UM8700 Voicemail System.  API Description:  The mailbox number of the sponsor mailbox."))
            m_DbFields.Add(New DBField(TableName, Fields.UM8700SwitchSectionGUID.ToString, False, GetType(Guid), , , , , , "Relates to SwitchSectionID in the UM8700 Voicemail System.  API Description:  The ID of the Switch Section to which this mailbox is associated."))
            m_DbFields.Add(New DBField(TableName, Fields.TTS_Name_Alias.ToString, False, GetType(String), 45, , , , , "Relates to TTSNameAlias in the UM8700 Voicemail System.  API Description:  Text to speech name. Can be up to 45 characters."))
            ' The only column in this table given DbFieldDefault.UseDefault.
            m_DbFields.Add(New DBField(TableName, Fields.Include_In_Voicemail_Directory.ToString, True, GetType(Boolean), , Utilities.DbFieldDefault.UseDefault, , , , "Relates to VMDir in the UM8700 Voicemail System.  API Description:  When set, Subscriber is listed in the voice mail directory."))
            m_DbFields.Add(New DBField(TableName, Fields.Was_Propagated.ToString, True, GetType(Boolean), , , , , , "Relates to WasPropagated in the UM8700 Voicemail System.  API Description:  Whether the mailbox was propagated from a remote correspondent. This only applies to Subscriber and Distribution List mailboxes."))
            m_DbFields.Add(New DBField(TableName, Fields.Propagate.ToString, True, GetType(Boolean), , , , , , "Relates to Propagate in the UM8700 Voicemail System.  API Description:  When set, mailbox is propagated to the network directory. This only applies to Subscriber and Distribution List mailboxes."))
            m_DbFields.Add(New DBField(TableName, Fields.UM8700LanguagePackGUID.ToString, False, GetType(Guid), , , , , , "Relates to LanguagePackID in the UM8700 Voicemail System.  API Description:  Identifies the language pack that is to be used for this mailbox."))

            Return m_DbFields
        End Function

#End Region

#Region "helper functions"
        Private m_DbFields As DBFieldCollection
#End Region

#Region "Constraints/Keys/Indexes"

        ''' <summary>
        ''' Lets another table add a foreign key to this table's GUID. A temporary instance is
        ''' created because TableName and Fn are instance members. The caller chooses both rules.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
            Dim obj As New UM8700Mailbox
            CreateForeignKey(p_dsNew, p_TableToRelate, obj.TableName, p_GUIDFieldToRelate, obj.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub
        ''' <summary>
        ''' Builds a relationship keyed on this table's GUID and paired with Mailbox_Number;
        ''' Switch.GUIDRelationship plays the same part for SwitchGUID above.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim obj As New UM8700Mailbox
            Return New Utilities.DBField.SchemaRelationship(obj, UM8700Mailbox.Fields.GUID.ToString, Fields.Mailbox_Number.ToString)
        End Function
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' The composite key lets the same number exist on different switches but not twice on
            ' one. Mailbox "1001" on switch A and "1001" on switch B are both accepted, while a
            ' second "1001" on switch A breaks the constraint.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Mailbox_Number),
                                   Fn(Fields.SwitchGUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Uses Rule.None for delete and update, unlike the cascading template link, so changes
            ' to the switch row are not carried down to its mailboxes.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique index on SwitchGUID alone, for finding all mailboxes of one switch; the
            ' unique constraint above covers the number and switch pair.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))
        End Sub

#End Region

#Region "GetFieldNameandDBField methods"
        ''' <summary>Returns the DBField of the field with the specified index.</summary>
        ''' <param name="WhichField">The field name to identify by index.</param>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Same lookup as in the station class; each Fields member has a matching column,
                ' so any value resolves.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.Mailbox_Number) gives "Mailbox_Number", and Fn(Fields.Mailbox_Number, True)
        ''' gives TableName &amp; ".Mailbox_Number".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strFN As String = WhichField.ToString
                If IncludeTableInName Then strFN = TableName & "." & strFN
                Return strFN
            End Get
        End Property
        Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' First access runs GetFields, which fills m_DbFields; later calls return that
                ' same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region

#Region "Attributes"

        Public ReadOnly Property Description As String
            Get
                ' Free text shown to users for this table.
                Return "Primary table for managing UM8700 voicemail systems."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
#End Region

    End Class

End Namespace
