' Defines display descriptors for toll tickets, conference calls, control number billing, UCE
' records, switch ports, switch features and switch script history. Each outer class inherits
' DisplayClassBase and nests DisplayItemBase(Of T) subclasses, each bound to one schema or view
' type. A descriptor can supply a DisplayKey (InsertUpdate, List or ListDetail), an OrderByFields
' array, a ParentGUIDFieldName and a SkipFillSchema value. Where a descriptor overrides Fill, it
' populates the DisplaySchemaData it is given for the supplied key. Most Fill bodies hand off to
' inherited helpers (Fill_SkipGuidField with a readonly mode, or Fill_CustomList with a dictionary
' of per-field CustomListFieldOptions), while the UCEEvent list walks the schema's fields itself.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.DTO
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.Utilities

Imports Unique.CAIRS.Common.Schema.View

Namespace Display
    Partial Public Class Keys

#Region "Toll Ticket Items"

#Region "TollTicketSingle"
        ''' <summary>
        ''' Groups the display descriptors for TollTicketDetail; only a list descriptor is declared
        ''' under it, and that descriptor overrides nothing but SkipFillSchema.
        ''' </summary>
        Public Class TollTicketSingle

            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "List"
            Partial Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.TollTicketDetail)

                ''' <summary>
                ''' Every SkipFillSchema override in this file returns False, so changing this one
                ''' affects only the TollTicketDetail list descriptor and makes it differ from all
                ''' its siblings.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

        End Class
#End Region


#Region "TollTicketConference"
        ''' <summary>
        ''' Holds two descriptors over ConferenceCallTicketDetail whose Fill bodies and orderings
        ''' are identical; they differ only in the key they return and in ParentGUIDFieldName, which
        ''' names TTMainGUID only on the insert/update side.
        ''' </summary>
        Public Class TollTicketConference

            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "InsertUpdate"
            ''' <summary>
            ''' Insert/update descriptor for ConferenceCallTicketDetail; its field settings must be
            ''' kept in step with DisplayList below, because the same five entries are written out
            ''' separately in each.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ConferenceCallTicketDetail)
                ''' <summary>
                ''' Names the FN value for TTMainGUID, which is the same field that Fill gives
                ''' Visibility.FalseValue options, so the parent link column is named here while it
                ''' is kept out of view on the form.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        'return the fieldname - NOT the guid
                        Return SchemaRef.FN(ConferenceCallTicketDetail.Fields.TTMainGUID)
                    End Get
                End Property

                ''' <summary>
                ''' Fill passes its own displayKey parameter to Fill_CustomList and does not read
                ''' this property, so the two values only agree if the caller passes InsertUpdate.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' Builds a dictionary from field name to CustomListFieldOptions and hands it to
                ''' Fill_CustomList in one call. Two option objects are reused: one visible with
                ''' ForExistingRecords, and one with Visibility.FalseValue for the other four
                ''' entries.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                    'Override the FillInsertUpdate method.
                    Dim customFieldSettings As New Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                    ' These options are used only for Connection_To_Requestor_Made_TimeStamp,
                    ' which pairs Visibility.TrueValue with IsReadonly.ForExistingRecords.
                    Dim custoptVisibleReadonly As CustomListFieldOptions = _
                        New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                    ' This single options object is attached to four different keys below; each of
                    ' them carries Visibility.FalseValue together with ForExistingRecords.
                    Dim custoptInvis As CustomListFieldOptions = _
                        New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                    ' Dictionary.Add throws ArgumentException when a key is already present, so
                    ' each field can be listed only once; two Fields members with the same FN
                    ' value would make this Fill throw before Fill_CustomList runs.
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.Connection_To_Requestor_Made_TimeStamp), _
                                            custoptVisibleReadonly)
                    ' Participants_Call_Record_Status is given the invisible options, so it is not
                    ' shown on this form.
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.Participants_Call_Record_Status), _
                                            custoptInvis)
                    ' CallRecordGUIDForRequestor is also given the invisible options.
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.CallRecordGUIDForRequestor), _
                                            custoptInvis)
                    ' TTMainGUID is given the invisible options; ParentGUIDFieldName above still
                    ' names this field.
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.TTMainGUID), _
                                            custoptInvis)
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.UTC_Connection_To_Requestor_Made_TimeStamp), _
                                            custoptInvis)

                    ' Passes displayKey through unchanged, along with Visibility.TrueValue,
                    ' IsReadonly.Editable, True and the five-entry dictionary. Fields that have no
                    ' dictionary entry get no per-field options from this method.
                    Fill_CustomList(displaySchema, displayKey, _
                            Schema.BaseDisplayCustomization.Visibility.TrueValue, _
                            IsReadonly.Editable, _
                            True, customFieldSettings)
                End Sub

                ''' <summary>
                ''' Uses one ordering column, Scheduled_Date_Time, with no direction suffix, unlike
                ''' the " DESC " entries used for UCEEvent and SwitchScriptHistory further down.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.FN(ConferenceCallTicketDetail.Fields.Scheduled_Date_Time)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

#Region "List"
            ''' <summary>
            ''' List descriptor over the same ConferenceCallTicketDetail type; it matches the
            ''' insert/update one except for its key and its parent field.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ConferenceCallTicketDetail)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Builds the same five entries, with the same options, as
                ''' DisplayInsertUpdate.Fill. A field added to or removed from one of these methods
                ''' is not picked up by the other.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Dim customFieldSettings As New Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                    ' This object is separate from the one in the insert/update Fill but is
                    ' constructed with the same visibility and readonly values.
                    Dim custoptVisibleReadonly As CustomListFieldOptions = _
                        New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                    Dim custoptInvis As CustomListFieldOptions = _
                        New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                    ' The requestor connection timestamp is the only field listed here with
                    ' visible options.
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.Connection_To_Requestor_Made_TimeStamp), _
                                            custoptVisibleReadonly)
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.Participants_Call_Record_Status), _
                                            custoptInvis)
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.CallRecordGUIDForRequestor), _
                                            custoptInvis)
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.TTMainGUID), _
                                            custoptInvis)
                    ' As on the insert/update side, only the UTC copy of the connection timestamp
                    ' is given Visibility.FalseValue.
                    customFieldSettings.Add(SchemaRef.FN(ConferenceCallTicketDetail.Fields.UTC_Connection_To_Requestor_Made_TimeStamp), _
                                            custoptInvis)


                    ' This call is identical in arguments to the insert/update Fill, so both keys
                    ' receive the same column settings.
                    Fill_CustomList(displaySchema, displayKey, _
                            Schema.BaseDisplayCustomization.Visibility.TrueValue, _
                            IsReadonly.Editable, _
                            True, customFieldSettings)
                End Sub

                ''' <summary>
                ''' Returns String.Empty here, whereas the insert/update descriptor names
                ''' TTMainGUID.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                ''' <summary>
                ''' Same single Scheduled_Date_Time ordering as the insert/update descriptor.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.FN(ConferenceCallTicketDetail.Fields.Scheduled_Date_Time)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

        End Class
#End Region

#End Region


#Region "Conference Items"

#Region "ConferenceCallParticipantMaster"
        ''' <summary>
        ''' Both descriptors over ConferenceParticipantMaster fill through Fill_SkipGuidField with
        ''' Editable and order by Name; only DisplayList overrides ParentGUIDFieldName.
        ''' </summary>
        Public Class ConferenceCallParticipantMaster

            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "InsertUpdate"
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ConferenceParticipantMaster)

                ''' <summary>
                ''' Returns the inherited InsertUpdate key; Fill below relies on the displayKey
                ''' argument rather than on this value.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' No dictionary is built here; the whole fill is one Fill_SkipGuidField call that
                ''' takes the key and IsReadonly.Editable.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    'not key value
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                ''' <summary>
                ''' Orders by the FN value for Name, with no direction suffix.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.FN(ConferenceParticipantMaster.Fields.Name)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

#Region "List"
            ''' <summary>
            ''' List counterpart for ConferenceParticipantMaster; its Fill and ordering repeat those
            ''' of the insert/update descriptor.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ConferenceParticipantMaster)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Identical to the insert/update Fill, so the list and the form are given the same
                ''' readonly mode.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    'not key value
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                ''' <summary>
                ''' Returns String.Empty, not a field taken from ConferenceParticipantMaster.Fields.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        'return the fieldname - NOT the guid
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Same Name ordering as the insert/update descriptor.
                        Return New String() {SchemaRef.FN(ConferenceParticipantMaster.Fields.Name)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

        End Class
#End Region

#Region "ConferenceCallParticipantAssignment"
        ''' <summary>
        ''' Descriptors over ConferenceCallParticipantAssignment. Both give UTC_Connect_Date_Time
        ''' Visibility.FalseValue options, and the list also sends Guid-typed fields through a
        ''' helper with hidden options.
        ''' </summary>
        Public Class ConferenceCallParticipantAssignment

            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "InsertUpdate"
            ''' <summary>
            ''' Insert/update descriptor whose only per-field setting concerns the UTC connect time.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ConferenceCallParticipantAssignment)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' Builds a one-entry dictionary, then calls Fill_CustomList with
                ''' Visibility.TrueValue, Editable and True.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    'not key value
                    Dim customFieldSettings As New Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                    ' The options pair Visibility.FalseValue with ForExistingRecords and are
                    ' attached only to UTC_Connect_Date_Time.
                    Dim custoptInvis As CustomListFieldOptions = _
                    New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                    ' The key is qualified through Schema because this outer class shares its name
                    ' with the schema type Schema.ConferenceCallParticipantAssignment.
                    customFieldSettings.Add(SchemaRef.FN(Schema.ConferenceCallParticipantAssignment.Fields.UTC_Connect_Date_Time), custoptInvis)
                    Fill_CustomList(displaySchema, displayKey, _
                            Schema.BaseDisplayCustomization.Visibility.TrueValue, _
                            IsReadonly.Editable, _
                            True, customFieldSettings)
                End Sub

                ''' <summary>
                ''' Orders by the local Connect_Date_Time field, which has no dictionary entry,
                ''' while its UTC counterpart is given invisible options.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.FN(Schema.ConferenceCallParticipantAssignment.Fields.Connect_Date_Time)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

#Region "List"
            ''' <summary>
            ''' List descriptor; it differs from the insert/update one by also adding Guid-type
            ''' settings before filling.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ConferenceCallParticipantAssignment)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    'they all must be filled to update..
                    Dim customFieldSettings As New Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                    ' Same visibility and readonly values as the options in the insert/update
                    ' Fill.
                    Dim custoptInvis As CustomListFieldOptions = _
                        New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                    ' The UTC entry is added before the helper call, so the helper receives a
                    ' dictionary that already holds this key.
                    customFieldSettings.Add(SchemaRef.FN(Schema.ConferenceCallParticipantAssignment.Fields.UTC_Connect_Date_Time), custoptInvis)
                    ' Receives the dictionary, SchemaRef, GetType(Guid) and a new
                    ' CustomListFieldOptions.NewHidden() value. This call must stay before
                    ' Fill_CustomList so that whatever it adds to the dictionary is passed on.
                    FillHelperAddFieldsByDataTypeToDictionary(customFieldSettings, SchemaRef, GetType(Guid), CustomListFieldOptions.NewHidden())
                    Fill_CustomList(displaySchema, displayKey, _
                            Schema.BaseDisplayCustomization.Visibility.TrueValue, _
                            IsReadonly.Editable, _
                            True, customFieldSettings)
                End Sub

                ''' <summary>
                ''' Returns String.Empty rather than a ConferenceCallParticipantAssignment field.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        'return the fieldname - NOT the guid
                        Return String.Empty
                    End Get
                End Property

                ''' <summary>
                ''' Same Connect_Date_Time ordering as the insert/update descriptor.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.FN(Schema.ConferenceCallParticipantAssignment.Fields.Connect_Date_Time)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

        End Class
#End Region

#End Region


#Region "CtrlNumBillingAssociation"

        ''' <summary>
        ''' Descriptors over ControlNumberBillingAssoc. Both fill through Fill_SkipGuidField with
        ''' Editable and return empty ordering arrays; only the insert/update one names a parent
        ''' field.
        ''' </summary>
        Public Class CtrlNumBillingAssociation

            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "InsertUpdate"
            ''' <summary>
            ''' Insert/update descriptor linked to its parent through TCOGUID.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ControlNumberBillingAssoc)
                ''' <summary>
                ''' Names the FN value for TCOGUID as the parent field; the list descriptor returns
                ''' String.Empty instead.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        'return the fieldname - NOT the guid
                        Return SchemaRef.FN(ControlNumberBillingAssoc.Fields.TCOGUID)
                    End Get
                End Property

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' One Fill_SkipGuidField call with IsReadonly.Editable; no per-field overrides.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                ''' <summary>
                ''' Returns a zero-length array, so this descriptor supplies no ordering column.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

#Region "List"
            ''' <summary>
            ''' List descriptor for ControlNumberBillingAssoc.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ControlNumberBillingAssoc)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Same call as the insert/update Fill.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                ''' <summary>
                ''' Returns String.Empty, unlike the TCOGUID value on the insert/update side.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                ''' <summary>
                ''' Zero-length array, as on the insert/update side.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

        End Class
#End Region

#Region "UCE Items"

#Region "UCEEvent"

        ''' <summary>
        ''' Descriptors over UCEEvent. The insert/update one uses ForExistingRecords and orders by
        ''' message time descending, while the list builds its own field walk and orders by the same
        ''' field with no suffix.
        ''' </summary>
        Public Class UCEEvent
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "InsertUpdate"
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.UCEEvent)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' Passes ForExistingRecords where most insert/update descriptors in this file pass
                ''' Editable.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Produces one entry made of the FN value for Message_Date_Time followed
                        ' by " DESC ", with a leading and a trailing space; the leading space
                        ' separates the direction word from the field value.
                        Return New String() {String.Concat(SchemaRef.FN(Schema.UCEEvent.Fields.Message_Date_Time), " DESC ")}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

#Region "List"
            ''' <summary>
            ''' List descriptor whose Fill sets each field individually instead of calling a base
            ''' fill helper.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.UCEEvent)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Stores SchemaRef on displaySchema, then makes exactly one Fill__SingleField call
                ''' per DBField, choosing readonly mode and visibility by comparing NameInView with
                ''' three field names.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    ' The source schema is stored before any field row is added, and it is the
                    ' same SchemaRef whose DBFields the loop walks.
                    displaySchema.SourceSchema = SchemaRef
                    Dim f As DBField
                    ' The If/ElseIf/Else chain makes the branches exclusive, so each DBField is
                    ' passed to Fill__SingleField once; a field matching none of the names falls
                    ' to the Else branch.
                    For Each f In SchemaRef.DBFields
                        ' GUID and SwitchGUID are tested first. A field whose NameInView equals
                        ' either value goes to this branch and gets Visibility.FalseValue, even
                        ' though SwitchGUID is also the parent field below.
                        If f.NameInView = SchemaRef.FN(Schema.UCEEvent.Fields.GUID) OrElse f.NameInView = SchemaRef.FN(Schema.UCEEvent.Fields.SwitchGUID) Then
                            ' Called through Keys with the display table, the key, the DBField,
                            ' the readonly mode, SchemaRef.TableName and the visibility, in that
                            ' order.
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, IsReadonly.ForExistingRecords, SchemaRef.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                        ElseIf f.NameInView = SchemaRef.FN(Schema.UCEEvent.Fields.Acknowledged) Then
                            ' Acknowledged is the only field in this loop passed
                            ' IsReadonly.Editable, so it is the one column that stays editable on
                            ' existing rows.
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, IsReadonly.Editable, SchemaRef.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            ' Every remaining field, such as Message_Date_Time, is visible with
                            ' ForExistingRecords.
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, IsReadonly.ForExistingRecords, SchemaRef.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                        End If
                    Next
                End Sub


                ''' <summary>
                ''' Names SwitchGUID as the parent field, the same field the loop above gives
                ''' Visibility.FalseValue.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return SchemaRef.FN(Schema.UCEEvent.Fields.SwitchGUID)
                    End Get
                End Property

                ''' <summary>
                ''' No " DESC " suffix here, while the insert/update descriptor orders the same
                ''' field with " DESC ".
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.FN(Schema.UCEEvent.Fields.Message_Date_Time)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

        End Class
#End Region

#Region "UCEState"

        ''' <summary>
        ''' Descriptors over UCEState: both call Fill_SkipGuidField with ForExistingRecords and
        ''' supply no ordering columns.
        ''' </summary>
        Public Class UCEState
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "InsertUpdate"
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.UCEState)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' Uses ForExistingRecords, the same mode as the list below.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                ''' <summary>
                ''' Zero-length ordering array.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

#Region "List"
            ''' <summary>
            ''' List descriptor for UCEState.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.UCEState)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Same call and readonly mode as the insert/update Fill.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub


                ''' <summary>
                ''' Returns String.Empty rather than a UCEState field.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        'return the fieldname - NOT the guid
                        Return String.Empty
                    End Get
                End Property

                ''' <summary>
                ''' Zero-length ordering array, matching the insert/update side.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

        End Class
#End Region

#Region "UCECollectionMonitor"

        ''' <summary>
        ''' Descriptors over UCECollectionMonitor. The insert/update one passes ForExistingRecords,
        ''' the list passes Editable, and only the list names SwitchGUID as its parent.
        ''' </summary>
        Public Class UCECollectionMonitor
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "InsertUpdate"
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.UCECollectionMonitor)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' ForExistingRecords here, whereas the list Fill below passes Editable.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub

                ''' <summary>
                ''' Zero-length ordering array.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

#Region "List"
            ''' <summary>
            ''' List descriptor for UCECollectionMonitor.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.UCECollectionMonitor)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Editable here, unlike the insert/update Fill, so the two keys are given
                ''' different readonly modes.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' Names SwitchGUID as the parent field; the insert/update descriptor does
                        ' not override this property.
                        Return SchemaRef.FN(Schema.UCECollectionMonitor.Fields.SwitchGUID)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Zero-length ordering array.
                        Return New String() {}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

        End Class
#End Region

#End Region

#Region "Security"

#Region "PortDetailBySwitchAndUsage"

        ''' <summary>
        ''' Holds one list descriptor over the view type PortDetailBySwitchAndUsage, which is
        ''' reached through the Schema.View import.
        ''' </summary>
        Public Class PortDetailBySwitchAndUsage

            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "List"
            ''' <summary>
            ''' List descriptor over the port detail view.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.PortDetailBySwitchAndUsage)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Builds a one-entry dictionary for the Bad field, then calls Fill_CustomList with
                ''' Visibility.TrueValue, ForExistingRecords and True.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Dim customFieldSettings As New Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                    ' Uses the parameterless constructor, not the visibility/readonly constructor
                    ' used elsewhere in this file, so only the property set on the next line is
                    ' chosen here.
                    Dim custoptInvis As CustomListFieldOptions = _
                    New CustomListFieldOptions
                    ' Bad is excluded through IsIncluded = False rather than through
                    ' Visibility.FalseValue; it is the only entry that uses this switch.
                    custoptInvis.IsIncluded = False
                    customFieldSettings.Add(SchemaRef.FN(Schema.View.PortDetailBySwitchAndUsage.Fields.Bad), custoptInvis)
                    ' Passes ForExistingRecords where the conference list descriptors pass
                    ' Editable.
                    Fill_CustomList(displaySchema, displayKey, _
                            Schema.BaseDisplayCustomization.Visibility.TrueValue, _
                            IsReadonly.ForExistingRecords, True, customFieldSettings)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' Names the view's SwitchGUID as the parent field.
                        Return SchemaRef.FN(Schema.View.PortDetailBySwitchAndUsage.Fields.SwitchGUID)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Orders ports by Port_Name with no direction suffix.
                        Return New String() {SchemaRef.FN(Schema.View.PortDetailBySwitchAndUsage.Fields.Port_Name)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region


        End Class
#End Region

#Region "SwitchFeatureSoftwareAssociation"

        ''' <summary>
        ''' Named SwitchFeatureSoftwareAssoc while its schema type is
        ''' SwitchFeatureSoftwareAssociation. It holds three descriptors, two of which return the
        ''' List key.
        ''' </summary>
        Public Class SwitchFeatureSoftwareAssoc

            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "InsertUpdate"
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' One Fill_SkipGuidField call with Editable.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Orders by Code_GUID.
                        Return New String() {SchemaRef.FN(Schema.SwitchFeatureSoftwareAssociation.Fields.Code_GUID)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

#Region "List"
            ''' <summary>
            ''' List descriptor whose Fill passes Visibility.FalseValue to Fill_CustomList and gives
            ''' editable options to a single field.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' The dictionary holds one entry: Software_Load_GUID with
                ''' CustomListFieldOptions.NewEditable.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Dim customFieldSettings As New Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)

                    customFieldSettings.Add(SchemaRef.FN(Schema.SwitchFeatureSoftwareAssociation.Fields.Software_Load_GUID), CustomListFieldOptions.NewEditable)

                    ' The only Fill_CustomList call in this file that passes
                    ' Visibility.FalseValue; all others pass TrueValue.
                    Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.FalseValue, IsReadonly.Editable, True, customFieldSettings)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' Returns String.Empty; DisplayListByFeatureCode below names Code_GUID
                        ' instead.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Fn and FN resolve to the same member because VB identifiers are
                        ' case-insensitive.
                        Return New String() {SchemaRef.Fn(Schema.SwitchFeatureSoftwareAssociation.Fields.Code_GUID)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

            ''' <summary>
            ''' Shares the List key with DisplayList above, so the key alone does not tell the two
            ''' apart; they differ in Fill and in ParentGUIDFieldName.
            ''' </summary>
            Public Class DisplayListByFeatureCode
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Uses Fill_SkipGuidField with Editable instead of the custom dictionary used by
                ''' DisplayList.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' Names Code_GUID as the parent field, the same field used for ordering
                        ' below.
                        Return SchemaRef.Fn(Schema.SwitchFeatureSoftwareAssociation.Fields.Code_GUID)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Same Code_GUID ordering as the other two descriptors in this class.
                        Return New String() {SchemaRef.Fn(Schema.SwitchFeatureSoftwareAssociation.Fields.Code_GUID)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
        End Class
#End Region


#Region "SwitchFeatureSection"

        ''' <summary>
        ''' Descriptors over SwitchFeatureSection: both use Fill_SkipGuidField with Editable and
        ''' order by section name.
        ''' </summary>
        Public Class SwitchFeatureSection

            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "InsertUpdate"
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.SwitchFeatureSection)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                ''' <summary>
                ''' One Fill_SkipGuidField call with Editable.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Orders by Switch_Feature_Section_Name with no direction suffix.
                        Return New String() {SchemaRef.FN(Schema.SwitchFeatureSection.Fields.Switch_Feature_Section_Name)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

#Region "List"
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.SwitchFeatureSection)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Same call as the insert/update Fill.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' Returns String.Empty rather than a SwitchFeatureSection field.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        Return New String() {SchemaRef.FN(Schema.SwitchFeatureSection.Fields.Switch_Feature_Section_Name)}
                    End Get
                End Property


                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class
#End Region

        End Class
#End Region
#End Region

#Region "Switch Script"

#Region "SwitchScriptHistory"

        ''' <summary>
        ''' Descriptors over two view types: a history list filled read-only for existing rows, and
        ''' a detail descriptor that only overrides its key.
        ''' </summary>
        Public Class SwitchScriptHistory

            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "List"
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.SwitchScriptHistory)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property

                ''' <summary>
                ''' Fill_SkipGuidField with ForExistingRecords.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub


                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' Names the view's SwitchGUID as the parent field, which is also the first
                        ' ordering column.
                        Return SchemaRef.FN(Schema.View.SwitchScriptHistory.Fields.SwitchGUID)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Returns two entries, SwitchGUID first and then Request_Date with " DESC"
                        ' appended. Rows are therefore grouped by switch, and within one switch
                        ' the latest Request_Date comes first.
                        Return New String() {SchemaRef.FN(Schema.View.SwitchScriptHistory.Fields.SwitchGUID), _
                         String.Concat(SchemaRef.FN(Schema.View.SwitchScriptHistory.Fields.Request_Date), " DESC")}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
#End Region

#Region "ListDetail"
            Partial Public Class DisplayListDetail
                Inherits Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.SwitchScriptHistoryDetail)

                ''' <summary>
                ''' Returns ListDetail, the only use of that key in this file; the descriptor is
                ''' bound to SwitchScriptHistoryDetail rather than SwitchScriptHistory.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return ListDetail
                    End Get
                End Property


            End Class
#End Region

        End Class
#End Region

#End Region

    End Class
End Namespace
