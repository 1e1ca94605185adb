' Declares display definitions inside the partial Keys class for switch-script, switch-sync,
' auto-number, user-activity conversion, record-reference history, user-certificate, active-user
' and vendor media import records. Each group class inherits DisplayClassBase and nests item
' classes that derive DisplayItemBase(Of T) for one Schema or Schema.View type. Each item supplies
' a DisplayKey, a Fill override that passes the display schema and key to one base fill helper
' with a read-only mode, its sort field names, an optional parent GUID field name and a
' SkipFillSchema flag. Every field name is produced by a Fn call on SchemaRef or m_schema with the
' type's Fields constants. The edit and list items of one entity mostly share fill and sort, so
' changing one usually means changing its sibling.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display
Partial Public Class Keys

#Region " SwitchScriptActionAssoc DisplayClass (SwitchScriptActionAssoc) "
    Partial Public Shadows Class SwitchScriptActionAssoc
        Inherits Interfaces.DisplayClassBase

#Region " SwitchScriptActionAssoc DisplayInsertUpdate (SwitchScriptActionAssoc) "

        Partial Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.SwitchScriptActionAssoc)
            ''' <summary>
            ''' Passes the whole fill to the base helper Fill_SkipGuidWithoutRelationship in
            ''' Editable mode. The switch-script entries call this helper; the other groups call
            ''' Fill_SkipGuidField, Fill_SkipGuidDataType or Fill_CustomList instead. The displayKey
            ''' argument is passed through unchanged, so the caller decides which key is being
            ''' filled.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                MyBase.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Builds a new empty array on each read rather than returning Nothing, so a
                    ' caller that loops over the sort fields runs zero times and this item adds no
                    ' sort column.
                    Return New String() {}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False here, as on every item in this group and most of the others. True is
                    ' returned only by the AutoNumberPeerAssociation and AutoNumberSetup lists,
                    ' both RecordReferenceHistory items, the four UserCertificate lists and the
                    ' ActiveCairsUsers list.
                    Return False
                End Get
            End Property

        End Class
#End Region

#Region " SwitchScriptActionAssoc DisplayList (SwitchScriptActionAssoc) "

        ''' <summary>
        ''' List display of SwitchScriptActionAssoc rows. It uses the same helper, Editable mode and
        ''' empty sort as the edit item above, and adds an explicit List key and an empty parent
        ''' GUID field name.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.SwitchScriptActionAssoc)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    ' DisplayKey picks which display of the entity this item defines: List for the
                    ' list items, InsertUpdate for the edit items, and the ListBy keys for the
                    ' user-certificate views further down.
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                MyBase.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' String.Empty names no parent GUID field, so this list links to no parent
                    ' record. The child lists for switch-sync logs, conversion tasks and import
                    ' templates further down return a real field name instead.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Empty sort again, kept in step with the edit item, so neither
                    ' SwitchScriptActionAssoc display contributes an order.
                    Return New String() {}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region


    End Class
#End Region

#Region " SwitchScriptArgsToParameters DisplayClass (SwitchScriptArgsToParameters) "
    Partial Public Shadows Class SwitchScriptArgsToParameters
        Inherits Interfaces.DisplayClassBase

#Region " SwitchScriptArgsToParameters DisplayInsertUpdate (SwitchScriptArgsToParameters) "

        ''' <summary>
        ''' Edit display for the Schema.View.SwitchScriptArgsToParameters type. The
        ''' action-association group above uses a Schema table type instead; the fill helper and the
        ''' empty sort are the same.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.SwitchScriptArgsToParameters)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Same Fill_SkipGuidWithoutRelationship call and Editable mode as the
                ' action-association items. The two switch-script groups differ in their item
                ' type, not in how they fill.
                MyBase.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' No sort columns: the array is empty but never Nothing.
                    Return New String() {}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " SwitchScriptArgsToParameters DisplayList (SwitchScriptArgsToParameters) "

        ''' <summary>
        ''' List display for the same view type, with the List key and no parent GUID field.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.SwitchScriptArgsToParameters)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Identical to the edit item's Fill body. If one needs a different read-only mode,
                ' the other has to change explicitly too.
                MyBase.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Empty, so the list is not scoped to a parent row by this item.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region


    End Class
#End Region

#Region " SwitchSyncFieldAssociation DisplayClass (SwitchSyncFieldAssociation) "
    Partial Public Shadows Class SwitchSyncFieldAssociation
        Inherits Interfaces.DisplayClassBase

#Region " SwitchSyncFieldAssociation DisplayInsertUpdate (SwitchSyncFieldAssociation) "

        ''' <summary>
        ''' Edit display for SwitchSyncFieldAssociation rows. Unlike the switch-script entries
        ''' above, it fills through Fill_SkipGuidField.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.SwitchSyncFieldAssociation)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode with Fill_SkipGuidField. The same helper and mode are used by the
                ' list item below.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' A single sort column, ExternalColumnName. No direction suffix is appended,
                    ' unlike the " DESC" entries on VendorMediaImportProject, so it sorts in the
                    ' consumer's default direction. Rows that share an ExternalColumnName have no
                    ' second sort key here.
                    Return New String() {SchemaRef.Fn(Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " SwitchSyncFieldAssociation DisplayList (SwitchSyncFieldAssociation) "

        ''' <summary>
        ''' List display of SwitchSyncFieldAssociation rows, with the same helper, mode and sort as
        ''' the edit item.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.SwitchSyncFieldAssociation)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Mirrors the edit item's fill exactly.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' No parent GUID field. Of the switch-sync lists, only
                    ' SwitchSyncAdvancedInstance names one.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same expression as the edit item's sort; change both together to keep the
                    ' two displays in one order.
                    Return New String() {SchemaRef.Fn(Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " SwitchSyncRecurrenceMain DisplayClass (SwitchSyncRecurrenceMain) "
    Partial Public Shadows Class SwitchSyncRecurrenceMain
        Inherits Interfaces.DisplayClassBase

#Region " SwitchSyncRecurrenceMain DisplayInsertUpdate (SwitchSyncRecurrenceMain) "

        ''' <summary>
        ''' Edit display for SwitchSyncRecurrenceMain rows, filled with Fill_SkipGuidField in
        ''' Editable mode.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.SwitchSyncRecurrenceMain)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Same helper and mode as the list item below.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Two sort columns, applied in array order: StartDate decides first, and
                    ' StartTime only breaks ties. Example: rows (D1, 09:00), (D2, 08:00) and (D1,
                    ' 07:00), with D1 sorting before D2, come out as (D1, 07:00), (D1, 09:00),
                    ' (D2, 08:00). Swapping the two entries would sort by time of day across all
                    ' dates.
                    Return New String() {SchemaRef.Fn(Schema.SwitchSyncRecurrenceMain.Fields.StartDate, False),
                                         SchemaRef.Fn(Schema.SwitchSyncRecurrenceMain.Fields.StartTime, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " SwitchSyncRecurrenceMain DisplayList (SwitchSyncRecurrenceMain) "

        ''' <summary>
        ''' List display of recurrence rows, with the same fill and the same two-column sort as the
        ''' edit item.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.SwitchSyncRecurrenceMain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Empty, so recurrence rows in this list are not narrowed by a parent field
                    ' from this item.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Identical to the edit item's two-column sort. Both arrays must keep
                    ' StartDate ahead of StartTime for the tie-breaking to stay the same.
                    Return New String() {SchemaRef.Fn(Schema.SwitchSyncRecurrenceMain.Fields.StartDate, False),
                                         SchemaRef.Fn(Schema.SwitchSyncRecurrenceMain.Fields.StartTime, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " SwitchSyncAdvancedInstance DisplayClass (SwitchSyncAdvancedInstance) "
    Partial Public Shadows Class SwitchSyncAdvancedInstance
        Inherits Interfaces.DisplayClassBase

#Region " SwitchSyncAdvancedInstance DisplayList (SwitchSyncAdvancedInstance) "

        ''' <summary>
        ''' Only a list display is declared for SwitchSyncAdvancedInstance; no edit item appears in
        ''' this group.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.SwitchSyncAdvancedInstance)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Uses Fill_SkipGuidDataType rather than the Fill_SkipGuidField call of the other
                ' switch-sync items, still in Editable mode.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Names SwitchSyncLogGUID as the parent GUID field. This makes it the one
                    ' switch-sync list here with a non-empty parent field name.
                    Return SchemaRef.Fn(Schema.SwitchSyncAdvancedInstance.Fields.SwitchSyncLogGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Advanced_Sync_Option alone; rows with the same option have no
                    ' further order set here.
                    Return New String() {SchemaRef.Fn(Schema.SwitchSyncAdvancedInstance.Fields.Advanced_Sync_Option, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " AutoNumberPeerAssociation DisplayClass (AutoNumberPeerAssociation) "
    Partial Public Shadows Class AutoNumberPeerAssociation
        Inherits Interfaces.DisplayClassBase

#Region " AutoNumberPeerAssociation DisplayInsertUpdate (AutoNumberPeerAssociation) "

        ''' <summary>
        ''' Edit display for AutoNumberPeerAssociation. It fills through Fill_CustomList with a
        ''' per-field option map instead of a single read-only mode.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.AutoNumberPeerAssociation)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Maps field names, produced by Fn, to options objects. This map is the fourth
                ' argument to Fill_CustomList.
                Dim __options As New Dictionary(Of String, CustomListFieldOptions)

                ' A single editable options value is created once and used for the map entry
                ' below.
                Dim _editable As CustomListFieldOptions = CustomListFieldOptions.NewEditable
                ' To_Component is the only field given an entry. From_Component and every other
                ' field get no entry, and are governed only by how Fill_CustomList treats the
                ' NewReadOnlyForExisting argument. Dictionary.Add throws ArgumentException if the
                ' same field name is added twice.
                __options.Add(SchemaRef.Fn(Schema.AutoNumberPeerAssociation.Fields.To_Component, False), _editable)
                ' Called through MyBase, so the base class's Fill_CustomList runs even if a
                ' derived class overrides it. NewReadOnlyForExisting goes in as the general
                ' options and the map as the per-field ones.
                MyBase.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, __options)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by From_Component, the one field that has no editable entry in the
                    ' map.
                    Return New String() {SchemaRef.Fn(Schema.AutoNumberPeerAssociation.Fields.From_Component, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " AutoNumberPeerAssociation DisplayList (AutoNumberPeerAssociation) "

        ''' <summary>
        ''' List display of AutoNumberPeerAssociation. It builds the same option map as the edit
        ''' item but returns True from SkipFillSchema.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.AutoNumberPeerAssociation)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Same map construction as the edit item: one editable entry for To_Component, and
                ' NewReadOnlyForExisting as the general option. The two Fill bodies are copies and
                ' have to be kept in step by hand.
                Dim __options As New Dictionary(Of String, CustomListFieldOptions)

                Dim _editable As CustomListFieldOptions = CustomListFieldOptions.NewEditable
                __options.Add(SchemaRef.Fn(Schema.AutoNumberPeerAssociation.Fields.To_Component, False), _editable)
                ' MyBase call again, with arguments identical to the edit item's.
                MyBase.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, __options)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' No parent GUID field for this list.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same From_Component sort as the edit item.
                    Return New String() {SchemaRef.Fn(Schema.AutoNumberPeerAssociation.Fields.From_Component, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True here but False on the edit item, even though both Fill bodies build the
                    ' same option map. The two displays differ only in this flag and in their
                    ' keys.
                    Return True
                End Get
            End Property

        End Class
#End Region

    End Class
#End Region

#Region " AutoNumberSetup DisplayClass "
    Partial Public Shadows Class AutoNumberSetup
        Inherits Interfaces.DisplayClassBase

#Region " AutoNumberSetup DisplayInsertUpdate "
        ''' <summary>
        ''' Edit display for the AutoNumberSetup group. Its item type is Schema.AutoNumberSchema,
        ''' not a type named after the group.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.AutoNumberSchema)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Per-field option map for Fill_CustomList, keyed by Fn field names.
                Dim __options As New Dictionary(Of String, CustomListFieldOptions)

                ' A single editable options value is shared by the three entries below.
                Dim _editable As CustomListFieldOptions = CustomListFieldOptions.NewEditable
                ' Enabled, ResetIncrementValue and UseFiscalYear are the three fields given the
                ' editable entry. Any other AutoNumberSchema field has no entry and is left to the
                ' NewReadOnlyForExisting argument. To make another field editable, add one more
                ' Add line; repeating an existing key throws ArgumentException.
                __options.Add(SchemaRef.Fn(Schema.AutoNumberSchema.Fields.Enabled, False), _editable)
                __options.Add(SchemaRef.Fn(Schema.AutoNumberSchema.Fields.ResetIncrementValue, False), _editable)
                __options.Add(SchemaRef.Fn(Schema.AutoNumberSchema.Fields.UseFiscalYear, False), _editable)
                ' MyBase call with NewReadOnlyForExisting as the general option, the same pattern
                ' as the peer-association items.
                MyBase.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, __options)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The edit item sorts by GUID, while the list below sorts by Component, so the
                    ' two displays do not share an order.
                    Return New String() {SchemaRef.Fn(Schema.AutoNumberSchema.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " AutoNumberSetup DisplayList "
        ''' <summary>
        ''' List display of AutoNumberSchema rows. It does not use the custom option map; it fills
        ''' with Fill_SkipGuidField instead.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.AutoNumberSchema)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property


            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' ForExistingRecords mode through Fill_SkipGuidField. The per-field editable
                ' entries for Enabled, ResetIncrementValue and UseFiscalYear from the edit item
                ' are not passed here.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Component, unlike the GUID sort of the edit item.
                    Return New String() {SchemaRef.Fn(Schema.AutoNumberSchema.Fields.Component, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True, while the edit item returns False.
                    Return True
                End Get
            End Property

        End Class
#End Region

    End Class
#End Region

#Region " UserActivityLogConversionTask "
    Partial Public Shadows Class UserActivityLogConversionTask
        Inherits Interfaces.DisplayClassBase

#Region " UserActivityLogConversionTask DisplayInsertUpdate "

        ''' <summary>
        ''' Edit display for UserActivityLogConversionTask rows.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.UserActivityLogConversionTask)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Called through Me rather than MyBase. If Fill_SkipGuidField is overridable and a
                ' derived class overrides it, that override runs here. The unqualified and
                ' Me-qualified fill calls further down bind the same way.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Task_Name; the list item below uses the same key.
                    Return New String() {SchemaRef.Fn(Schema.UserActivityLogConversionTask.Fields.Task_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " UserActivityLogConversionTask DisplayList "

        ''' <summary>
        ''' List display of conversion tasks, with the same helper and sort as the edit item but a
        ''' different read-only mode.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.UserActivityLogConversionTask)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' ForExistingRecords here, against Editable on the edit item, so the two screens
                ' pass different modes to the same helper.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Empty: conversion tasks are listed without a parent field, unlike their
                    ' detail rows below.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same Task_Name sort as the edit item.
                    Return New String() {SchemaRef.Fn(Schema.UserActivityLogConversionTask.Fields.Task_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " UserActivityLogConversionTaskDetail "
    Partial Public Shadows Class UserActivityLogConversionTaskDetail
        Inherits Interfaces.DisplayClassBase

#Region " UserActivityLogConversionTaskDetail DisplayList "

        ''' <summary>
        ''' Only a list display is declared for UserActivityLogConversionTaskDetail.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.UserActivityLogConversionTaskDetail)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' ForExistingRecords mode, matching the task list above.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Names UserActivityLogConversionTaskGUID as the parent GUID field. This is
                    ' the one item in the two conversion groups that returns a non-empty parent
                    ' field.
                    Return SchemaRef.Fn(Schema.UserActivityLogConversionTaskDetail.Fields.UserActivityLogConversionTaskGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Detail rows are sorted by Process_Start_Date alone; rows with equal start
                    ' values have no second key here.
                    Return New String() {SchemaRef.Fn(Schema.UserActivityLogConversionTaskDetail.Fields.Process_Start_Date, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " RecordReferenceHistory "
    Partial Public Shadows Class RecordReferenceHistory
        Inherits Interfaces.DisplayClassBase

#Region " RecordReferenceHistory DisplayInsertUpdate "

        ''' <summary>
        ''' The group is named RecordReferenceHistory, but both of its items display
        ''' Schema.SystemRecordReference rows.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.SystemRecordReference)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Fill_SkipGuidDataType with ForExistingRecords. The list item below uses the same
                ' call, and this is the only edit item in the file that pairs that helper with
                ' that mode.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by CreateDateTime, with no direction suffix.
                    Return New String() {SchemaRef.Fn(Schema.SystemRecordReference.Fields.CreateDateTime, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True on both RecordReferenceHistory items, making this the only edit item in
                    ' the file that returns True.
                    Return True
                End Get
            End Property
        End Class
#End Region

#Region " RecordReferenceHistory DisplayList "

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.SystemRecordReference)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>
            ''' Same helper and mode as the edit item.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same CreateDateTime sort as the edit item.
                    Return New String() {SchemaRef.Fn(Schema.SystemRecordReference.Fields.CreateDateTime, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
#End Region


    End Class
#End Region

#Region " Class UserCertificate"
    Partial Public Shadows Class UserCertificate
        Inherits Interfaces.DisplayClassBase

#Region " DisplayInsertUpdate"

        ''' <summary>
        ''' Edit display for UserCertificate. It fills through Fill_CustomList with a large
        ''' per-field option map.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.UserCertificate)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Maps Fn field names to options for the Fill_CustomList call at the end of this
                ' method.
                Dim _customization As New Dictionary(Of String, CustomListFieldOptions)
                ' CertificateBytes is the first entry and the only one in this map given
                ' NewExcluded, not an editable or read-only option.
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.CertificateBytes, False), CustomListFieldOptions.NewExcluded)
                ' A single editable options value is shared by all the entries added below.
                Dim _editable As CustomListFieldOptions = CustomListFieldOptions.NewEditable

                ' Fourteen fields follow, each mapped to the same editable value. A
                ' UserCertificate field not named here gets no per-field entry and falls to the
                ' NewReadOnlyForExisting argument. Each key must be distinct: Dictionary.Add
                ' throws ArgumentException on a repeated field name, so a field cannot carry two
                ' options.
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.User_Status, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.SubscriberManagerGUID, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.ResourceManagerGUID, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.Is_System_Administrator, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.Limit_By_Site, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.Window_Service_Account, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.UCE_Notifications, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.Exclude_From_Work_Order_Assignments, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.EmailAddress, False), _editable)
                ' Two of the fourteen Add calls are split across lines; they add entries the same
                ' way as the others.
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.Manage_Global_Reports, False),
                                   _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.Manage_Record_Layouts, False),
                                    _editable)
                ' The three permission fields close the editable set, bringing the count to
                ' fourteen, with CertificateBytes as the fifteenth, excluded entry.
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.Note_Permission, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.Note_Category_Permission, False), _editable)
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.File_Attachment_Permission, False), _editable)

                ' An unqualified call, which binds through the instance as Me would.
                ' NewReadOnlyForExisting is the general option, and the map supplies the excluded
                ' and editable overrides.
                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, _customization)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The edit item sorts by GUID; the lists below sort by UserName.
                    Return New String() {SchemaRef.Fn(Schema.UserCertificate.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " DisplayList "

        ''' <summary>
        ''' List display of UserCertificate rows, with a much smaller option map than the edit item.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.UserCertificate)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim _customization As New Dictionary(Of String, CustomListFieldOptions)
                ' Only the CertificateBytes exclusion is carried over from the edit map. None of
                ' the fourteen editable entries are added, so the list has no per-field editable
                ' overrides.
                _customization.Add(SchemaRef.Fn(Schema.UserCertificate.Fields.CertificateBytes, False), CustomListFieldOptions.NewExcluded)
                ' Same general option as the edit item.
                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, _customization)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by UserName through the two-argument Fn call.
                    Return New String() {SchemaRef.Fn(Schema.UserCertificate.Fields.UserName, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True for this list and for all three filtered user-certificate lists below.
                    Return True
                End Get
            End Property

        End Class
#End Region

#Region " DisplayListByProfile "

        ''' <summary>
        ''' List display over the Schema.View.UserCertListByProfile type, under the ListByProfile
        ''' key. It uses Fill_SkipGuidField in Editable mode rather than the custom option map.
        ''' </summary>
        Public Class DisplayListByProfile
            Inherits Interfaces.DisplayItemBase(Of Schema.View.UserCertListByProfile)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListByProfile
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The CertificateBytes exclusion from the UserCertificate lists above is not
                ' passed here; this view goes through the plain Fill_SkipGuidField call.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The sort name comes from the UserCertificate field set through the
                    ' one-argument Fn overload, not from the view type's own fields. The by-site
                    ' and by-site-and-profile lists use the same expression.
                    Return New String() {SchemaRef.Fn(Schema.UserCertificate.Fields.UserName)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
#End Region

#Region " DisplayListBySite "

        ''' <summary>
        ''' List display over Schema.View.UserCertListBySite under the ListBySite key, configured
        ''' the same way as the by-profile list.
        ''' </summary>
        Public Class DisplayListBySite
            Inherits Interfaces.DisplayItemBase(Of Schema.View.UserCertListBySite)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListBySite
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode, matching the other two filtered lists.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same one-argument UserCertificate UserName sort as the by-profile list.
                    Return New String() {SchemaRef.Fn(Schema.UserCertificate.Fields.UserName)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
#End Region

#Region " DisplayListBySiteAndProfile "

        ''' <summary>
        ''' List display over Schema.View.UserCertListBySiteAndProfile under the
        ''' ListBySiteAndProfile key. Its fill, parent and sort settings match the by-site and
        ''' by-profile lists.
        ''' </summary>
        Public Class DisplayListBySiteAndProfile
            Inherits Interfaces.DisplayItemBase(Of Schema.View.UserCertListBySiteAndProfile)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListBySiteAndProfile
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Same fill call as the other filtered lists.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same UserName sort expression again; a change to one of the three filtered
                    ' lists' sort usually belongs in all three.
                    Return New String() {SchemaRef.Fn(Schema.UserCertificate.Fields.UserName)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
#End Region


    End Class
#End Region

#Region " ActiveCairsUsers DisplayClass (ActiveCairsUsers) "
    Partial Public Shadows Class ActiveCairsUsers
        Inherits Interfaces.DisplayClassBase

#Region " ActiveCairsUsers DisplayList (ActiveCairsUsers) "

        ''' <summary>
        ''' List display over the Schema.View.ActiveCairsUsers type; no edit item is declared for
        ''' this group.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.ActiveCairsUsers)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' ForExistingRecords mode with Fill_SkipGuidField.
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by First_Name alone, so users with the same first name have no
                    ' further order set here.
                    Return New String() {SchemaRef.Fn(Schema.View.ActiveCairsUsers.Fields.First_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " VendorMediaImportDelimeter DisplayClass (VendorMediaImportDelimeter) "
    Partial Public Shadows Class VendorMediaImportDelimeter
        Inherits Interfaces.DisplayClassBase

#Region " VendorMediaImportDelimeter DisplayInsertUpdate (VendorMediaImportDelimeter) "

        ''' <summary>
        ''' Edit display for delimiter rows. From here to the end, field names are produced by
        ''' m_schema.Fn instead of SchemaRef.Fn.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportDelimeter)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Called through Me in Editable mode; the vendor media items below all share this
                ' helper, mode and call form.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Delimiter_Name; the list item uses the same expression.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportDelimeter.Fields.Delimiter_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " VendorMediaImportDelimeter DisplayList (VendorMediaImportDelimeter) "

        ''' <summary>
        ''' List display of delimiter rows, with the same fill and sort as the edit item.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportDelimeter)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same Delimiter_Name sort as the edit item.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportDelimeter.Fields.Delimiter_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " VendorMediaImportTemplate DisplayClass (VendorMediaImportTemplate) "
    Partial Public Shadows Class VendorMediaImportTemplate
        Inherits Interfaces.DisplayClassBase

#Region " VendorMediaImportTemplate DisplayInsertUpdate (VendorMediaImportTemplate) "

        ''' <summary>
        ''' Edit display for import templates. It shares its fill, Editable mode and Template_Name
        ''' sort with the list below and with both VendorMediaImportTemplateMenu items.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplate)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Template_Name. This same expression appears in all four template
                    ' items, so they list templates in one order.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplate.Fields.Template_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " VendorMediaImportTemplate DisplayList (VendorMediaImportTemplate) "

        ''' <summary>
        ''' This is the list of import templates, using the same Editable fill and Template_Name
        ''' sort key as the edit screen.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplate)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same expression as the edit item's sort; change it in every template item
                    ' together.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplate.Fields.Template_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " VendorMediaImportTemplateMenu DisplayClass (VendorMediaImportTemplate) "
    Partial Public Class VendorMediaImportTemplateMenu
        Inherits Interfaces.DisplayClassBase

#Region " VendorMediaImportTemplateMenu DisplayInsertUpdate (VendorMediaImportTemplate) "

        ''' <summary>
        ''' This is the edit screen for the import templates as listed from the template menu.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplate)
            ''' <summary>
            ''' The group class is declared without Shadows, unlike the groups above. Its items
            ''' display the same Schema.VendorMediaImportTemplate type as the
            ''' VendorMediaImportTemplate group.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Same Fill body as the non-menu template items.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same Template_Name sort as the other template items.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplate.Fields.Template_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " VendorMediaImportTemplateMenu DisplayList (VendorMediaImportTemplate) "

        ''' <summary>
        ''' This is the list of the import templates as listed from the template menu, using the same Editable fill and sort as the edit screen.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplate)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Matches the menu edit item's sort.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplate.Fields.Template_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " VendorMediaImportTemplateColumns DisplayClass (VendorMediaImportTemplateColumn) "
    Partial Public Class VendorMediaImportTemplateColumns
        Inherits Interfaces.DisplayClassBase

#Region " VendorMediaImportTemplateColumns DisplayInsertUpdate (VendorMediaImportTemplateColumn) "

        ''' <summary>
        ''' This is the edit screen for the columns of one import template, in file column order.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplateColumn)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode for the column rows.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Unlike the top-level edit items above, this edit item also names a parent
                    ' GUID field, VendorMediaImportTemplateGUID. The row filter, alternate
                    ' mapping, call type and project group edit items below do the same.
                    Return m_schema.Fn(Schema.VendorMediaImportTemplateColumn.Fields.VendorMediaImportTemplateGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Import_Column_Index. For example, rows with indexes 3, 1 and 2
                    ' display as 1, 2, 3.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Import_Column_Index, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " VendorMediaImportTemplateColumns DisplayList (VendorMediaImportTemplateColumn) "

        ''' <summary>
        ''' This is the list of the columns of one import template, in file column order, using the same Editable fill and sort as the edit screen.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplateColumn)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Same parent field as the column edit item.
                    Return m_schema.Fn(Schema.VendorMediaImportTemplateColumn.Fields.VendorMediaImportTemplateGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same Import_Column_Index sort as the edit item.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Import_Column_Index, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " VendorMediaImportTemplateRowFilter DisplayClass (VendorMediaImportTemplateRowFilter) "
    Partial Public Class VendorMediaImportTemplateRowFilter
        Inherits Interfaces.DisplayClassBase

#Region " VendorMediaImportTemplateRowFilter DisplayInsertUpdate (VendorMediaImportTemplateRowFilter) "

        ''' <summary>
        ''' This is the edit screen for the row filters of one template column, in the order they run.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplateRowFilter)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode for row filters.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent here is a template column, through
                    ' VendorMediaImportTemplateColumnGUID, not the template itself.
                    Return m_schema.Fn(Schema.VendorMediaImportTemplateRowFilter.Fields.VendorMediaImportTemplateColumnGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Order_Of_Execution alone; filters with the same value have no
                    ' second sort key here.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplateRowFilter.Fields.Order_Of_Execution, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " VendorMediaImportTemplateRowFilter DisplayList (VendorMediaImportTemplateRowFilter) "

        ''' <summary>
        ''' This is the list of the row filters of one template column, in the order they run, using the same Editable fill and sort as the edit screen.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplateRowFilter)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Same column-level parent field as the row filter edit item.
                    Return m_schema.Fn(Schema.VendorMediaImportTemplateRowFilter.Fields.VendorMediaImportTemplateColumnGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same Order_Of_Execution sort as the edit item.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplateRowFilter.Fields.Order_Of_Execution, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " VendorMediaImportTemplateRowFilterAlternateMapping DisplayClass (VendorMediaImportTemplateRowFilterAlternateMapping) "
    Partial Public Class VendorMediaImportTemplateRowFilterAlternateMapping
        Inherits Interfaces.DisplayClassBase

#Region " VendorMediaImportTemplateRowFilterAlternateMapping DisplayInsertUpdate (VendorMediaImportTemplateRowFilterAlternateMapping) "

        ''' <summary>
        ''' This is the edit screen for the alternate column mappings of one row filter.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplateRowFilterAlternateMapping)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode for alternate mappings.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent is a row filter, through VendorMediaImportTemplateRowFilterGUID.
                    ' This continues the template, column, row filter, alternate mapping nesting
                    ' expressed by these parent field names.
                    Return m_schema.Fn(Schema.VendorMediaImportTemplateRowFilterAlternateMapping.Fields.VendorMediaImportTemplateRowFilterGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Related_Column_Name.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplateRowFilterAlternateMapping.Fields.Related_Column_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " VendorMediaImportTemplateRowFilterAlternateMapping DisplayList (VendorMediaImportTemplateRowFilterAlternateMapping) "

        ''' <summary>
        ''' This is the list of the alternate column mappings of one row filter, using the same Editable fill and sort as the edit screen.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplateRowFilterAlternateMapping)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Same row-filter parent field as the edit item.
                    Return m_schema.Fn(Schema.VendorMediaImportTemplateRowFilterAlternateMapping.Fields.VendorMediaImportTemplateRowFilterGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same Related_Column_Name sort as the edit item.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplateRowFilterAlternateMapping.Fields.Related_Column_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " VendorMediaImportTemplateCallTypes DisplayClass (VendorMediaImportTemplateCallType) "
    Partial Public Class VendorMediaImportTemplateCallTypes
        Inherits Interfaces.DisplayClassBase

#Region " VendorMediaImportTemplateCallTypes DisplayInsertUpdate (VendorMediaImportTemplateCallType) "

        ''' <summary>
        ''' This is the edit screen for the imported call types of one import template.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplateCallType)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode for call types.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent is the template, through VendorMediaImportTemplateGUID, the same
                    ' parent field the template column items use.
                    Return m_schema.Fn(Schema.VendorMediaImportTemplateCallType.Fields.VendorMediaImportTemplateGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Imported_Call_Type.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplateCallType.Fields.Imported_Call_Type, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " VendorMediaImportTemplateCallTypes DisplayList (VendorMediaImportTemplateCallType) "

        ''' <summary>
        ''' This is the list of the imported call types of one import template, using the same Editable fill and sort as the edit screen.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplateCallType)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Same template parent field as the call type edit item.
                    Return m_schema.Fn(Schema.VendorMediaImportTemplateCallType.Fields.VendorMediaImportTemplateGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same Imported_Call_Type sort as the edit item.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportTemplateCallType.Fields.Imported_Call_Type, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " VendorMediaImportProject DisplayClass (VendorMediaImportProject) "
    Partial Public Class VendorMediaImportProject
        Inherits Interfaces.DisplayClassBase

#Region " VendorMediaImportProject DisplayInsertUpdate (VendorMediaImportProject) "

        ''' <summary>
        ''' This is the edit screen for the import projects, newest fiscal year and month first.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProject)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode. No parent GUID field is named for projects, so they are listed as
                ' top-level rows.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Three sort entries, applied in order: Fiscal_Year with " DESC" appended,
                    ' Month with " DESC" appended, then Import_Name with no suffix. For example,
                    ' (year 5, month 2, "B"), (year 4, month 12, "A") and (year 5, month 10, "C")
                    ' come out as (5, 10), (5, 2), (4, 12). Two projects with the same year and
                    ' month fall back to Import_Name.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportProject.Fields.Fiscal_Year, False) & " DESC", m_schema.Fn(Schema.VendorMediaImportProject.Fields.Month, False) & " DESC", m_schema.Fn(Schema.VendorMediaImportProject.Fields.Import_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " VendorMediaImportProject DisplayList (VendorMediaImportProject) "

        ''' <summary>
        ''' This is the list of the import projects, newest fiscal year and month first, using the same Editable fill and sort as the edit screen.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProject)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same three-entry sort, with the DESC suffixes, as the edit item. Drop a
                    ' suffix in one and the two displays disagree on order.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportProject.Fields.Fiscal_Year, False) & " DESC", m_schema.Fn(Schema.VendorMediaImportProject.Fields.Month, False) & " DESC", m_schema.Fn(Schema.VendorMediaImportProject.Fields.Import_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

#Region " VendorMediaImportProjectGroup DisplayClass (VendorMediaImportProjectGroup) "
    Partial Public Class VendorMediaImportProjectGroup
        Inherits Interfaces.DisplayClassBase

#Region " VendorMediaImportProjectGroup DisplayInsertUpdate (VendorMediaImportProjectGroup) "

        ''' <summary>
        ''' This is the edit screen for the template groups of one import project.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProjectGroup)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable mode for project groups.
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent is the project, through VendorMediaImportProjectGUID.
                    Return m_schema.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Groups are sorted by the VendorMediaImportTemplateGUID value, not by a
                    ' template name. Entries for one template sit together, and the order across
                    ' templates follows GUID values.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportTemplateGUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

#Region " VendorMediaImportProjectGroup DisplayList (VendorMediaImportProjectGroup) "

        ''' <summary>
        ''' This is the list of the template groups of one import project, using the same Editable fill and sort as the edit screen.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProjectGroup)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Same project parent field as the edit item.
                    Return m_schema.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID, False)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same template GUID sort as the edit item.
                    Return New String() {m_schema.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportTemplateGUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

    End Class
#End Region

End Class
End Namespace
