' Supplies display settings for switch sync requests, schedules and history, config files and
' their data entries, mailboxes and their subscriber, call processor and distribution list
' children, realms or domains, and set types. Each record class nests a DisplayInsertUpdate and a
' DisplayList class derived from DisplayItemBase(Of the schema type). Their overrides answer what
' the base class asks: display key, how Fill marks fields, sort fields, parent link field, whether
' schema filling is skipped and, on some mailbox forms, which fields auto-fill. Fill either calls
' one base helper with a read-only mode or first builds a per-field option map.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Namespace Display
	Partial Public Class Keys

#Region "CALTETIX Set Type"

		Partial Public Class CALTETIXSetType
			Inherits DisplayClassBase

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.CALTETIXSetTypeOrUserAgent)

#Region "Properties"

				''' <summary>
				''' Returns String.Empty rather than Nothing to name no parent field. The child
				''' lists further down, such as the schedule detail and the mailbox children, return
				''' a real GUID field name here instead.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' One sort key, the description field name. SchemaRef.Fn gets False as its
						' second argument here, as it does for every field lookup in this file.
						Return {SchemaRef.Fn(Schema.CALTETIXSetTypeOrUserAgent.Fields.CALTETIX_Set_Type_or_User_Agent_Description, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' This list returns False, like every insert/update form. Only three lists
						' do so: this one, the config file data entry list and the realm or domain
						' list. All other lists return True.
						Return False
					End Get
				End Property

#End Region 'Properties

			End Class

		End Class

#End Region 'CALTETIX Set Type

#Region "Switch Sync Request"

		Partial Public Class SwitchSyncRequest
			Inherits DisplayClassBase



			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchSyncRequest)

				''' <summary>
				''' The inherited InsertUpdate constant ties this class to the insert/update form.
				''' Every DisplayList class in the file returns the List constant instead, so each
				''' record has one class per key.
				''' </summary>
				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				''' <summary>
				''' Builds a field-name-to-option map and hands it to Fill_CustomList with
				''' NewEditable() as the general option. The map carries only the fields that need
				''' different treatment.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' Keys are the field-name strings produced by SchemaRef.Fn, so every later
					' lookup must use the same Fn call to hit the same entry.
					Dim us As Dictionary(Of String, CustomListFieldOptions) = New Dictionary(Of String, CustomListFieldOptions)
					' Seeds the map with every Guid-typed field of this schema marked hidden. This
					' must run before the two assignments below, because they rely on overwriting
					' entries this call may have added.
					FillHelperAddFieldsByDataTypeToDictionary(us, SchemaRef, GetType(Guid), CustomListFieldOptions.NewHidden)
					' The Dictionary indexer replaces an existing entry instead of throwing as Add
					' would. Suppose SwitchGUID was seeded hidden by the line above; after this
					' line it ends up editable, the one GUID a user can set on this form.
					us(SchemaRef.Fn(Schema.SwitchSyncRequest.Fields.SwitchGUID, False)) = CustomListFieldOptions.NewEditable
					' Marks SyncRecordTable hidden whatever its data type. If the seeding step did
					' not add it, the indexer adds it now.
					us(SchemaRef.Fn(Schema.SwitchSyncRequest.Fields.SyncRecordTable, False)) = CustomListFieldOptions.NewHidden()
					'**Description**
					'Fill out the FieldOrder, FieldsToSkip and hide any fields that are hidden
					Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), us)
				End Sub

				''' <summary>
				''' The insert/update form sorts by the record's own GUID, while the list below
				''' sorts by request time.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return {SchemaRef.Fn(Schema.SwitchSyncRequest.Fields.GUID, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' Insert/update forms in this file all return False here.
						Return False
					End Get
				End Property

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchSyncRequest)

#Region "Display Options"

				''' <summary>
				''' The List constant selects this class for the list view of switch sync requests.
				''' </summary>
				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				''' <summary>
				''' Same map-building steps as the insert form but without the SwitchGUID override.
				''' SwitchGUID therefore keeps whatever option the seeding step gave it, hidden if
				''' it is Guid-typed.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Dim us As Dictionary(Of String, CustomListFieldOptions) = New Dictionary(Of String, CustomListFieldOptions)
					FillHelperAddFieldsByDataTypeToDictionary(us, SchemaRef, GetType(Guid), CustomListFieldOptions.NewHidden)
					' SyncRecordTable is hidden on both forms, so it is set after seeding exactly
					' as in the insert form.
					us(SchemaRef.Fn(Schema.SwitchSyncRequest.Fields.SyncRecordTable, False)) = CustomListFieldOptions.NewHidden()
					' The map goes in as the per-field exceptions, with NewEditable() as the
					' option for everything else.
					Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), us)
				End Sub

#End Region 'Display Options

#Region "Properties"

				'Switch Sync Request has no parent
				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						Return String.Empty
					End Get
				End Property

				''' <summary>
				''' " DESC" is appended after Fn returns, so Fn only ever sees the bare field name.
				''' A field named X yields the sort entry "X DESC", which lists the latest request
				''' time first.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						'this query will be stacked with the date added desc
						Return {SchemaRef.Fn(Schema.SwitchSyncRequest.Fields.Request_Date_and_Time, False) & " DESC"}
					End Get
				End Property

				'4/8/2013 - already filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' Unlike its insert form, this list returns True.
						Return True
					End Get
				End Property

#End Region 'Properties

			End Class

		End Class

#End Region 'Switch Sync Request

#Region "Switch Sync Schedule Main"

		Partial Public Class SwitchSyncScheduleMain
			Inherits DisplayClassBase


			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchSyncScheduleMain)

				''' <summary>
				''' InsertUpdate key for the schedule main record.
				''' </summary>
				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				''' <summary>
				''' Delegates to Fill_SkipGuidField with the Editable mode. The list form below
				''' passes ForExistingRecords instead.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Both schedule main forms sort by Description alone.
						Return {SchemaRef.Fn(Schema.SwitchSyncScheduleMain.Fields.Description, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchSyncScheduleMain)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' ForExistingRecords on the list, compared with Editable on the insert form
					' above.
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				''' <summary>
				''' Schedule main is top level. The detail list points back to it through
				''' SwitchSyncScheduleMainGUID.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return {SchemaRef.Fn(Schema.SwitchSyncScheduleMain.Fields.Description, False)}
					End Get
				End Property

				'4/8/2013 - already filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' True on the list form, False on the insert form.
						Return True
					End Get
				End Property

			End Class

		End Class

#End Region 'Switch Sync Schedule Main

#Region "Switch Sync Schedule Detail"

		Partial Public Class SwitchSyncScheduleDetail
			Inherits DisplayClassBase


			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchSyncScheduleDetail)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' Same helper and Editable mode as the schedule main insert form.
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Two sort keys, start date first and GUID second. Two details with the
						' same Initial_Start_Date are then ordered by GUID, giving rows with equal
						' dates a fixed order.
						Return {SchemaRef.Fn(Schema.SwitchSyncScheduleDetail.Fields.Initial_Start_Date, False), SchemaRef.Fn(Schema.SwitchSyncScheduleDetail.Fields.GUID, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchSyncScheduleDetail)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' ForExistingRecords, matching the other schedule list.
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' Names the field that links each detail row to its schedule main record.
						' This is the only parent field in the Switch Sync region.
						Return SchemaRef.Fn(Schema.SwitchSyncScheduleDetail.Fields.SwitchSyncScheduleMainGUID, False)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Same two-key order as the insert form, so both views list details
						' identically.
						Return {SchemaRef.Fn(Schema.SwitchSyncScheduleDetail.Fields.Initial_Start_Date, False), SchemaRef.Fn(Schema.SwitchSyncScheduleDetail.Fields.GUID, False)}
					End Get
				End Property

				'4/8/2013 - already filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property

			End Class

		End Class

#End Region 'Switch Sync Schedule Detail

#Region "Switch Sync History"

		Partial Public Class SwitchSyncHistory
			Inherits DisplayClassBase

			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.SwitchSyncHistory)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' ForExistingRecords on an insert/update form. Only this history form and the
					' config file data entry form pass that mode, where the others pass Editable.
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Start_Date with " DESC" appended, so the most recent history rows come
						' first on both history forms.
						Return {SchemaRef.Fn(Schema.SwitchSyncHistory.Fields.Start_Date, False) & " DESC"}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.SwitchSyncHistory)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' History has no parent field, so the list is not tied to a schedule or
						' request GUID.
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return {SchemaRef.Fn(Schema.SwitchSyncHistory.Fields.Start_Date, False) & " DESC"}
					End Get
				End Property

				'4/8/2013 - already filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' True, as on the other switch sync lists.
						Return True
					End Get
				End Property

			End Class

		End Class


#End Region 'Switch Sync History

#Region "CALTETIX Config File"

		Partial Public Class CALTETIXConfigFile
			Inherits DisplayClassBase


			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.CALTETIXConfigFile)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					'**Description**
					'Fill out the FieldOrder, FieldsToSkip and hide any fields that are hidden
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Sorted by the common name field on both config file forms.
						Return {SchemaRef.Fn(Schema.CALTETIXConfigFile.Fields.CALTETIX_Config_File_Common_Name, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.CALTETIXConfigFile)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' The list uses Fill_SkipGuidDataType while the insert form uses
					' Fill_SkipGuidField, so the two forms go through different base helpers.
					Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' Config files are top level. Their data entries name
						' CALTETIXConfigFileGUID as parent.
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return {SchemaRef.Fn(Schema.CALTETIXConfigFile.Fields.CALTETIX_Config_File_Common_Name, False)}
					End Get
				End Property

				'4/8/2013 - already filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' True on the list form only.
						Return True
					End Get
				End Property

			End Class

		End Class

#End Region 'CALTETIX Config File

#Region "CALTETIX Config File Data Entry"

		Partial Public Class CALTETIXConfigFileDataEntry
			Inherits DisplayClassBase


			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.CALTETIXConfigFileDataEntry)

#Region "Display Options"

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' ForExistingRecords on the insert form here, while the matching list below
					' passes Editable. This is the reverse of the pairing most records in the file
					' use.
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

#End Region 'Display Options

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Parent GUID first, then Position. Entries for one config file stay
						' together, ordered by Position. With positions 3 and 1 under the same
						' file, position 1 sorts first.
						Return {SchemaRef.Fn(Schema.CALTETIXConfigFileDataEntry.Fields.CALTETIXConfigFileGUID, False), SchemaRef.Fn(Schema.CALTETIXConfigFileDataEntry.Fields.Position, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.CALTETIXConfigFileDataEntry)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' Editable on the list form.
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' CALTETIXConfigFileGUID is both the parent link and the first sort key.
						Return SchemaRef.Fn(Schema.CALTETIXConfigFileDataEntry.Fields.CALTETIXConfigFileGUID, False)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return {SchemaRef.Fn(Schema.CALTETIXConfigFileDataEntry.Fields.CALTETIXConfigFileGUID, False), SchemaRef.Fn(Schema.CALTETIXConfigFileDataEntry.Fields.Position, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' This list returns False, one of the three lists that do.
						Return False
					End Get
				End Property

			End Class

		End Class

#End Region 'CALTETIX Config File Data Entry

#Region "UM8700 Mailbox"

		Partial Public Class UM8700Mailbox
			Inherits DisplayClassBase


			'For UM8700 Mailbox
			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.UM8700Mailbox)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				''' <summary>
				''' Uses a field map like the switch sync request forms, but seeds it through
				''' Fill_AddFieldExceptionsByDataType, which takes displaySchema rather than
				''' SchemaRef.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					'**Description**
					'Fill out the FieldOrder, FieldsToSkip and hide any fields that are hidden

					'retrieve our list of guid fields
					'or add any exception datatypes here
					Dim gs As Dictionary(Of String, CustomListFieldOptions) = New Dictionary(Of String, CustomListFieldOptions)
					' Adds the Guid-typed fields as hidden entries in gs. It has to run first so
					' the two overrides below replace those entries rather than being replaced by
					' them.
					Fill_AddFieldExceptionsByDataType(displaySchema, CustomListFieldOptions.NewHidden, gs, GetType(Guid))

					' SwitchGUID moves from hidden to NewReadOnlyForExisting through the indexer,
					' so a new mailbox can take a switch but an existing one shows it without
					' allowing edits.
					gs(SchemaRef.Fn(Schema.UM8700Mailbox.Fields.SwitchGUID, False)) = CustomListFieldOptions.NewReadOnlyForExisting
					' Mailbox_Type gets the same option. The indexer adds it if the Guid seeding
					' step did not.
					gs(SchemaRef.Fn(Schema.UM8700Mailbox.Fields.Mailbox_Type, False)) = CustomListFieldOptions.NewReadOnlyForExisting


					' gs carries the three kinds of exception (hidden GUIDs, two
					' read-only-for-existing fields), with NewEditable as the general option.
					Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable, gs)
				End Sub

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Both mailbox forms sort by Mailbox_Number.
						Return {SchemaRef.Fn(Schema.UM8700Mailbox.Fields.Mailbox_Number, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property


				''' <summary>
				''' Builds a field-name-to-AutoFillField map. The name fields get FillOption.Never,
				''' and the map then goes to AutoFillFields_AddMissingFields with FillOption.Always.
				''' </summary>
				Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, AutoFillField)

					Dim us As Dictionary(Of String, AutoFillField) = New Dictionary(Of String, AutoFillField)
					' Dictionary.Add throws ArgumentException on a repeated key. Each field may be
					' listed only once in these five lines.
					us.Add(SchemaRef.Fn(Schema.UM8700Mailbox.Fields.Display_Name, False), New AutoFillField(AutoFillField.FillOption.Never, False))
					us.Add(SchemaRef.Fn(Schema.UM8700Mailbox.Fields.First_Name, False), New AutoFillField(AutoFillField.FillOption.Never, False))
					us.Add(SchemaRef.Fn(Schema.UM8700Mailbox.Fields.Last_Name, False), New AutoFillField(AutoFillField.FillOption.Never, False))
					us.Add(SchemaRef.Fn(Schema.UM8700Mailbox.Fields.Middle_Name, False), New AutoFillField(AutoFillField.FillOption.Never, False))
					us.Add(SchemaRef.Fn(Schema.UM8700Mailbox.Fields.TTS_Name_Alias, False), New AutoFillField(AutoFillField.FillOption.Never, False))
					' Called after the explicit entries, with the same map and FillOption.Always.
					AutoFillFields_AddMissingFields(us, AutoFillField.FillOption.Always)

					' Returns a new dictionary on each call. A caller changing it affects no later
					' call.
					Return us

				End Function

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.UM8700Mailbox)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				''' <summary>
				''' The list uses Fill_SkipGuidWithoutRelationship with ForExistingRecords. The
				''' insert form instead builds its own map.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					'**Description**
					'Fill out the FieldOrder, FieldsToSkip and hide any fields that are hidden

					Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' The mailbox list is top level. Subscriber, call processor and
						' distribution list all point back through UM8700MailboxGUID.
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return {SchemaRef.Fn(Schema.UM8700Mailbox.Fields.Mailbox_Number, False)}
					End Get
				End Property

				'4/8/2013 - already filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' True on the list form.
						Return True
					End Get
				End Property

			End Class

		End Class

#End Region 'UM8700 Mailbox

#Region "UM8700 Mailbox Subscriber"

		Partial Public Class UM8700MailboxSubscriber
			Inherits DisplayClassBase


			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.UM8700MailboxSubscriber)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					'**Description**
					'Fill out the FieldOrder, FieldsToSkip and hide any fields that are hidden

					Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

#Region "Parent Options"

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' UM8700MailboxGUID links each subscriber to its mailbox on both
						' subscriber forms.
						Return SchemaRef.Fn(Schema.UM8700MailboxSubscriber.Fields.UM8700MailboxGUID, False)
					End Get

				End Property

#End Region 'Parent Options

#Region "Properties"

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' The insert form sorts by the parent GUID, while the subscriber list
						' sorts by Email_Address.
						Return {SchemaRef.Fn(Schema.UM8700MailboxSubscriber.Fields.UM8700MailboxGUID, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

#End Region 'Properties

				''' <summary>
				''' Only Email_Address is set to FillOption.Never before the helper receives the map
				''' with FillOption.Always.
				''' </summary>
				Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, AutoFillField)

					Dim us As Dictionary(Of String, AutoFillField) = New Dictionary(Of String, AutoFillField)
					us.Add(SchemaRef.Fn(Schema.UM8700MailboxSubscriber.Fields.Email_Address, False), New AutoFillField(AutoFillField.FillOption.Never, False))
					AutoFillFields_AddMissingFields(us, AutoFillField.FillOption.Always)

					Return us
				End Function
			End Class


			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.UM8700MailboxSubscriber)

#Region "Display Options"

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' The list switches helpers to Fill_SkipGuidDataType, as the call processor
					' and distribution list lists do.
					Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

#End Region 'Display Options

#Region "Parent Options"

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						Return SchemaRef.Fn(Schema.UM8700MailboxSubscriber.Fields.UM8700MailboxGUID, False)
					End Get
				End Property

#End Region 'Parent Options

#Region "Properties"

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' A different sort from the insert form: subscribers in a list are ordered
						' by address.
						Return {SchemaRef.Fn(Schema.UM8700MailboxSubscriber.Fields.Email_Address, False)}
					End Get
				End Property

				'4/8/2013 - already filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' True on the list form.
						Return True
					End Get
				End Property

#End Region 'Properties

			End Class

		End Class

#End Region 'UM8700 Mailbox Subscriber

#Region "UM8700 Mailbox Call Processor"

		Partial Public Class UM8700MailboxCallProcessor
			Inherits DisplayClassBase


			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.UM8700MailboxCallProcessor)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					'**Description**
					'Fill out the FieldOrder, FieldsToSkip and hide any fields that are hidden

					Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' Parent is the owning mailbox.
						Return SchemaRef.Fn(Schema.UM8700MailboxCallProcessor.Fields.UM8700MailboxGUID, False)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' The only sort key is the parent GUID, so rows under one mailbox have no
						' further ordering given here.
						Return {SchemaRef.Fn(Schema.UM8700MailboxCallProcessor.Fields.UM8700MailboxGUID, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

				''' <summary>
				''' No field is set to Never here. AutoFillFields_AddMissingFields receives an empty
				''' map with FillOption.Always.
				''' </summary>
				Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, AutoFillField)

					Dim us As Dictionary(Of String, AutoFillField) = New Dictionary(Of String, AutoFillField)
					AutoFillFields_AddMissingFields(us, AutoFillField.FillOption.Always)

					Return us

				End Function

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.UM8700MailboxCallProcessor)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

					' Fill_SkipGuidDataType with ForExistingRecords, as on the subscriber list.
					Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' Same parent field as the insert form.
						Return SchemaRef.Fn(Schema.UM8700MailboxCallProcessor.Fields.UM8700MailboxGUID, False)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return {SchemaRef.Fn(Schema.UM8700MailboxCallProcessor.Fields.UM8700MailboxGUID, False)}
					End Get
				End Property

				'4/8/2013 - already filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' True on the list form.
						Return True
					End Get
				End Property

			End Class

		End Class

#End Region 'UM8700 Mailbox Call Processor

#Region "UM8700 Mailbox Distribution List"

		Partial Public Class UM8700MailboxDistributionList
			Inherits DisplayClassBase


			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.UM8700MailboxDistributionList)

#Region "Display Options"

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					'**Description**
					'Fill out the FieldOrder, FieldsToSkip and hide any fields that are hidden

					Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

#End Region 'Display Options

#Region "Parent Options"

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' UM8700MailboxGUID ties each distribution list to its mailbox.
						Return SchemaRef.Fn(Schema.UM8700MailboxDistributionList.Fields.UM8700MailboxGUID, False)
					End Get
				End Property

#End Region 'Parent Options

#Region "Properties"

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Sorted only by the parent GUID on both distribution list forms.
						Return {SchemaRef.Fn(Schema.UM8700MailboxDistributionList.Fields.UM8700MailboxGUID, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

#End Region 'Properties

				''' <summary>
				''' Like the call processor form, the helper starts from an empty map with
				''' FillOption.Always and no Never entries.
				''' </summary>
				Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, AutoFillField)
					Dim us As Dictionary(Of String, AutoFillField) = New Dictionary(Of String, AutoFillField)
					AutoFillFields_AddMissingFields(us, AutoFillField.FillOption.Always)

					Return us
				End Function

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.UM8700MailboxDistributionList)

#Region "Display Options"


				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

#End Region 'Display Options

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' Fill_SkipGuidDataType with ForExistingRecords, matching the other mailbox
					' child lists.
					Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)

				End Sub

#Region "Parent Options"

				''' <summary>
				''' The list names UM8700MailboxGUID as its parent field, as the insert/update
				''' form above does.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						Return SchemaRef.Fn(Schema.UM8700MailboxDistributionList.Fields.UM8700MailboxGUID, False)
					End Get
				End Property

#End Region 'Parent Options

#Region "Properties"

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Same single sort key as the insert form.
						Return {SchemaRef.Fn(Schema.UM8700MailboxDistributionList.Fields.UM8700MailboxGUID, False)}
					End Get
				End Property

				'4/8/2013 - already filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' True on the list form.
						Return True
					End Get
				End Property

#End Region 'Properties

			End Class

		End Class

#End Region 'UM8700 Mailbox Distribution List

#Region "CALTETIX Realm or Domain"

		'File Modified 08/16/2012
		Partial Public Class CALTETIXRealmOrDomain
			Inherits DisplayClassBase


			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.CALTETIXRealmOrDomain)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					'**Description**
					'Fill out the FieldOrder, FieldsToSkip and hide any fields that are hidden
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Sorted by the realm or domain value itself on both forms.
						Return {SchemaRef.Fn(Schema.CALTETIXRealmOrDomain.Fields.CALTETIX_Realm_or_Domain, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

			End Class


			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.CALTETIXRealmOrDomain)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' Editable on the list as well, so this record uses the same Fill call on both
					' keys.
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						' Realm or domain has no parent field.
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return {SchemaRef.Fn(Schema.CALTETIXRealmOrDomain.Fields.CALTETIX_Realm_or_Domain, False)}
					End Get
				End Property

				'4/8/2013 - not required, but should be filled out
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						' Returns False like its insert form. This list and the set type and
						' config file data entry lists are the only lists not returning True.
						Return False
					End Get
				End Property

			End Class

		End Class


#End Region 'CALTETIX Realm or Domain

	End Class

End Namespace
