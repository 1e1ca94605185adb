' Builds per-field display settings and auto-fill rules for a list backed by one table or view.
' Subclasses supply the key, the schema and the ordering, and their Fill calls one of the
' protected Fill helpers. Each helper first writes the schema and table name onto the
' DisplaySchemaData. It then walks every schema field, decides the field's visibility and
' read-only state, and appends one row per kept field to the display table through
' Fill__SingleField. Last, it copies SkipFillSchema across. Most helpers give fixed treatment to
' fields named GUID and VersionStamp and to the field named by ParentGUIDFieldName. The
' AutoFillFields functions separately map each field name to an AutoFillField rule.
Imports Unique.Utilities

Namespace Display.Interfaces
    ''' <summary>
    ''' Subclasses must implement the five MustOverride members. The Optional Overrides region
    ''' defaults to no parent field, an empty auto-fill map, no recent-list fields, no excludable
    ''' fields and no predefined search.
    ''' </summary>
    Public MustInherit Class DisplayItemBase

#Region " Required Overridables "
        ''' <summary>
        ''' Fill_AddFieldExceptionsByDataType reads this property. The other helpers use their
        ''' displayKey argument instead, which Fill__SingleField writes into every row it adds.
        ''' </summary>
        Public MustOverride ReadOnly Property DisplayKey As String
        Public MustOverride Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
        ''' <summary>
        ''' Every Fill helper and AutoFillFields function reads this afresh. The order of its
        ''' DataFields decides the order of the rows and so their Position values.
        ''' </summary>
        Public MustOverride ReadOnly Property GetSchema() As Unique.Utilities.IClsDataDefinition
        Public MustOverride ReadOnly Property OrderByFields As String()
        ''' <summary>
        ''' Joins the subclass fields with commas and pads both ends with a space so the result can
        ''' be appended to query text. For example, {"Name", "Created DESC"} gives " ORDER BY
        ''' Name,Created DESC ". Entries are inserted unchanged.
        ''' </summary>
        Public ReadOnly Property OrderByClause As String
            Get
                Dim lst As String() = Me.OrderByFields
                ' Nothing or an empty array means no ordering.
                If lst Is Nothing OrElse lst.Length = 0 Then Return String.Empty
                Return " ORDER BY " & Join(lst, ",") & " "
            End Get
        End Property
        ''' <summary>
        ''' Each Fill helper copies this onto the DisplaySchemaData as its last step, after all rows
        ''' have been added.
        ''' </summary>
        Public MustOverride ReadOnly Property SkipFillSchema As Boolean

#Region " Helper Functions "
        ''' <summary>
        ''' Must run before anything reads displaySchema.SourceSchema, because every helper takes
        ''' the table or view name from it. The display table is named after the source table or
        ''' view.
        ''' </summary>
        Protected Sub Fill__SetRequiredValues(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            displaySchema.SourceSchema = Me.GetSchema
            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
        End Sub
        ''' <summary>
        ''' GUID, VersionStamp and the AuthCodeGUID field are always hidden and read-only. The
        ''' parent field follows ShowParentGUIDField. Everything else is visible with isReadonly (Editable when omitted).
        ''' </summary>
        Protected Sub Fill_SkipGuidField(displaySchema As Defaults.DisplaySchemaData, displayKey As String, Optional isReadonly As Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable)
            ' Delegates with "GUID" as the key field name, so the field rules themselves live in
            ' the four-argument overload.
            Fill_SkipGuidField(displaySchema, displayKey, "GUID", isReadonly)
        End Sub
        ''' <summary>
        ''' As above, with the key field named by guidFieldName instead of "GUID".
        ''' </summary>
        Protected Sub Fill_SkipGuidField(displaySchema As Defaults.DisplaySchemaData, displayKey As String, guidFieldName As String, isReadonly As Schema.BaseDisplayCustomization.IsReadonly)
            ' Called first, because the next line reads SourceSchema, which this call sets.
            Fill__SetRequiredValues(displaySchema, displayKey)
            Dim tableOrViewName = displaySchema.SourceSchema.TableOrViewName
            With displaySchema
                For Each fld In .SourceSchema.DataFields
                    Dim isVisible As Schema.BaseDisplayCustomization.Visibility
                    Dim isReadOnlyControl As Schema.BaseDisplayCustomization.IsReadonly
                    ' Select Case takes the first matching branch. If ParentGUIDFieldName equals
                    ' guidFieldName, the field is treated as the key field. With the default empty
                    ' ParentGUIDFieldName, the parent branch matches only a field whose name is
                    ' empty.
                    Select Case fld.NameInView
                        Case guidFieldName
                            '' GUID Field always is set to not show and not be editable
                            isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' Visibility follows ShowParentGUIDField, which is hidden by default.
                        ' Editability follows the caller's isReadonly rather than being forced.
                        Case Me.ParentGUIDFieldName
                            '' Parent ID field always is set to not show and editable
                            isVisible = Me.FillVisibleBooleanToEnum(Me.ShowParentGUIDField)
                            isReadOnlyControl = isReadonly
                        Case "VersionStamp"
                            isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' Compared by enum member name, so a field with that name in any view is
                        ' hidden and read-only here too.
                        Case Schema.View.SubscriberBillingAuthCodeView.Fields.AuthCodeGUID.ToString()
                            isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Else
                            isVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            isReadOnlyControl = isReadonly
                    End Select
                    ' This helper drops no field: every schema field yields exactly one row.
                    Fill__SingleField(.DisplayTable, displayKey, fld, isReadOnlyControl, tableOrViewName, isVisible)
                Next
            End With
            ' Set after the loop, so it has no effect on the rows added above.
            displaySchema.SkipFillSchema = Me.SkipFillSchema
        End Sub
        ''' <summary>
        ''' Works like Fill_SkipGuidField, always keyed on "GUID", but also hides Guid-typed fields
        ''' that have no Relationship. Those fields keep the caller's isReadonly.
        ''' </summary>
        Protected Sub Fill_SkipGuidWithoutRelationship(displaySchema As Defaults.DisplaySchemaData, displayKey As String, Optional isReadonly As Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable)
            Fill__SetRequiredValues(displaySchema, displayKey)
            Dim tableOrViewName = displaySchema.SourceSchema.TableOrViewName
            With displaySchema
                For Each fld In .SourceSchema.DataFields
                    Dim isVisible As Schema.BaseDisplayCustomization.Visibility
                    Dim isReadOnlyControl As Schema.BaseDisplayCustomization.IsReadonly
                    If fld.NameInView = "GUID" Then
                        '' GUID Field always is set to not show and not be editable
                        isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    ElseIf fld.NameInView = Me.ParentGUIDFieldName Then
                        '' Parent ID field always is set to not show and editable
                        isVisible = Me.FillVisibleBooleanToEnum(Me.ShowParentGUIDField)
                        isReadOnlyControl = isReadonly
                    ElseIf fld.DataType Is GetType(Guid) AndAlso fld.Relationship Is Nothing Then
                        '' only Hide if a Guid Field that isn't a listed relationship (explicitly hidden fields)
                        isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        isReadOnlyControl = isReadonly
                    ElseIf fld.NameInView = "VersionStamp" Then
                        isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    Else
                        '' All other fields are not hidden, and non-readonly
                        isVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        isReadOnlyControl = isReadonly
                    End If
                    Fill__SingleField(.DisplayTable, displayKey, fld, isReadOnlyControl, tableOrViewName, isVisible)
                Next
            End With
            displaySchema.SkipFillSchema = Me.SkipFillSchema
        End Sub
        ''' <summary>
        ''' Per-field settings for the dictionary form of Fill_CustomList. When IsIncluded is False,
        ''' that helper adds no row for the field at all.
        ''' </summary>
        Protected Class CustomListFieldOptions
            Public IsVisible As Schema.BaseDisplayCustomization.Visibility
            Public IsReadonly As Schema.BaseDisplayCustomization.IsReadonly
            Public IsIncluded As Boolean

            Public Shared Function NewEditable() As CustomListFieldOptions
                Return New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Function
            Public Shared Function NewReadOnlyForExisting() As CustomListFieldOptions
                Return New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Function
            Public Shared Function NewHidden() As CustomListFieldOptions
                Return New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Function
            Public Shared Function NewHiddenReadOnlyForExisting() As CustomListFieldOptions
                Return New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Function
            ''' <summary>
            ''' The only factory that clears IsIncluded. Its visibility and read-only values are
            ''' never read, because the field is skipped before they are used.
            ''' </summary>
            Public Shared Function NewExcluded() As CustomListFieldOptions
                Return New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, False)
            End Function

            ''' <summary>
            ''' IsIncluded starts as True, so options built with two arguments always add their
            ''' field.
            ''' </summary>
            Public Sub New(p_isVisible As Schema.BaseDisplayCustomization.Visibility, p_isReadonly As Schema.BaseDisplayCustomization.IsReadonly)
                Me.IsVisible = p_isVisible
                Me.IsReadonly = p_isReadonly
                Me.IsIncluded = True
            End Sub
            Public Sub New(p_isVisible As Schema.BaseDisplayCustomization.Visibility, p_isReadonly As Schema.BaseDisplayCustomization.IsReadonly, p_isIncluded As Boolean)
                Me.IsVisible = p_isVisible
                Me.IsReadonly = p_isReadonly
                Me.IsIncluded = p_isIncluded
            End Sub
            ''' <summary>
            ''' Leaves every field at its type default, which makes IsIncluded False. An instance
            ''' built this way excludes its field until IsIncluded is set.
            ''' </summary>
            Public Sub New()

            End Sub
        End Class
        ''' <summary>
        ''' Unpacks the default options into the flag-based overload. defaultProperties must not be
        ''' Nothing. If its IsIncluded is False, unlisted ordinary fields are dropped.
        ''' </summary>
        Protected Sub Fill_CustomList(displaySchema As Defaults.DisplaySchemaData, displayKey As String,
                                      defaultProperties As CustomListFieldOptions,
                                      dictFieldException As Dictionary(Of String, CustomListFieldOptions))
            Fill_CustomList(displaySchema, displayKey,
                defaultProperties.IsVisible, defaultProperties.IsReadonly, defaultProperties.IsIncluded,
                dictFieldException)
        End Sub

        ''' <summary>
        ''' Visibility-list form: with showOptionForFieldList TrueValue, lstFields names the fields
        ''' to show; with any other value, it names the fields to hide. Example: lstFields {"Name"}
        ''' with TrueValue shows Name and hides Phone; with FalseValue it hides Name and shows
        ''' Phone. GUID, VersionStamp and the parent field ignore the list.
        ''' </summary>
        Protected Sub Fill_CustomList(displaySchema As Defaults.DisplaySchemaData, displayKey As String, lstFields As List(Of String), showOptionForFieldList As Schema.BaseDisplayCustomization.Visibility, isReadonly As Schema.BaseDisplayCustomization.IsReadonly)
            Fill__SetRequiredValues(displaySchema, displayKey)
            Dim tableOrViewName = displaySchema.SourceSchema.TableOrViewName
            With displaySchema
                For Each fld In .SourceSchema.DataFields
                    Dim isVisible As Schema.BaseDisplayCustomization.Visibility
                    Dim isReadOnlyControl As Schema.BaseDisplayCustomization.IsReadonly
                    Dim fldName = fld.NameInView
                    Select Case fldName
                        Case "GUID"
                            '' GUID Field always is set to not show and not be editable
                            isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Me.ParentGUIDFieldName
                            '' Parent ID field always is set to not show and editable
                            isVisible = Me.FillVisibleBooleanToEnum(Me.ShowParentGUIDField)
                            isReadOnlyControl = isReadonly
                        Case "VersionStamp"
                            isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Else
                            If showOptionForFieldList = Schema.BaseDisplayCustomization.Visibility.TrueValue Then
                                ' List.Contains uses default string equality, so entries must
                                ' match NameInView exactly, including case.
                                isVisible = Me.FillVisibleBooleanToEnum(lstFields.Contains(fldName))
                            Else
                                isVisible = Me.FillVisibleBooleanToEnum(Not lstFields.Contains(fldName))
                            End If
                            isReadOnlyControl = isReadonly
                    End Select

                    Fill__SingleField(.DisplayTable, displayKey, fld, isReadOnlyControl, tableOrViewName, isVisible)
                Next
            End With

            displaySchema.SkipFillSchema = Me.SkipFillSchema
        End Sub

        ''' <summary>
        ''' Follows the Fill_SkipGuidField rules with "GUID", except that fields named in lstExclude
        ''' get no row. The exclusion test comes first, so listing GUID or VersionStamp removes them
        ''' entirely. Skipped fields leave no gap in Position, because rows are numbered by the
        ''' table's row count.
        ''' </summary>
        Protected Sub Fill_SkipGuidFieldAndExcludeList(displaySchema As Defaults.DisplaySchemaData, displayKey As String, isReadonly As Schema.BaseDisplayCustomization.IsReadonly, lstExclude As List(Of String))
            Fill__SetRequiredValues(displaySchema, displayKey)
            Dim tableOrViewName = displaySchema.SourceSchema.TableOrViewName
            With displaySchema
                For Each fld In .SourceSchema.DataFields
                    If lstExclude.Contains(fld.NameInView) Then Continue For
                    Dim isVisible As Schema.BaseDisplayCustomization.Visibility
                    Dim isReadOnlyControl As Schema.BaseDisplayCustomization.IsReadonly
                    Select Case fld.NameInView
                        Case "GUID"
                            '' GUID Field always is set to not show and not be editable
                            isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Me.ParentGUIDFieldName
                            '' Parent ID field always is set to not show and editable
                            isVisible = Me.FillVisibleBooleanToEnum(Me.ShowParentGUIDField)
                            isReadOnlyControl = isReadonly
                        Case "VersionStamp"
                            isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Else
                            isVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            isReadOnlyControl = isReadonly
                    End Select
                    Fill__SingleField(.DisplayTable, displayKey, fld, isReadOnlyControl, tableOrViewName, isVisible)
                Next
            End With

            displaySchema.SkipFillSchema = Me.SkipFillSchema
        End Sub

        ''' <summary>
        ''' Dictionary form: an entry in dictFields overrides every built-in rule, even for GUID,
        ''' VersionStamp and the parent field. Unlisted fields fall back to the fixed GUID, parent
        ''' and VersionStamp handling, then to the defaults. dictFields must not be Nothing.
        ''' </summary>
        Protected Sub Fill_CustomList(displaySchema As Defaults.DisplaySchemaData, displayKey As String,
                                      defaultVisible As Schema.BaseDisplayCustomization.Visibility, defaultReadOnly As Schema.BaseDisplayCustomization.IsReadonly,
                                      defaultInclude As Boolean,
                                      dictFields As Dictionary(Of String, CustomListFieldOptions))
            Fill__SetRequiredValues(displaySchema, displayKey)
            Dim tableOrViewName = displaySchema.SourceSchema.TableOrViewName
            With displaySchema
                For Each fld In .SourceSchema.DataFields
                    ' get field options. If found, handle.
                    Dim oneField As CustomListFieldOptions = Nothing
                    Dim isVisible As Schema.BaseDisplayCustomization.Visibility
                    Dim isReadOnlyControl As Schema.BaseDisplayCustomization.IsReadonly
                    Dim fldName = fld.NameInView
                    ' The lookup uses the dictionary's own comparer. Dictionaries from
                    ' FillHelperCreateCustomListDictionary use the default comparer, which is
                    ' case-sensitive.
                    If dictFields.TryGetValue(fldName, oneField) Then
                        ' An entry with IsIncluded False drops the field, and no row is added for
                        ' it.
                        If oneField.IsIncluded = False Then Continue For
                        isReadOnlyControl = oneField.IsReadonly
                        isVisible = oneField.IsVisible
                    Else
                        '' Not in the list.. default treatment
                        Select Case fldName
                            Case "GUID"
                                '' GUID Field always is set to not show and not be editable
                                isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                                isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Case Me.ParentGUIDFieldName
                                '' Parent ID field always is set to not show and editable
                                isVisible = Me.FillVisibleBooleanToEnum(Me.ShowParentGUIDField)
                                ' Unlike the fixed GUID and VersionStamp handling, an unlisted
                                ' parent field takes defaultReadOnly.
                                isReadOnlyControl = defaultReadOnly
                            Case "VersionStamp"
                                isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                                isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Case Else
                                ' defaultInclude False drops only ordinary unlisted fields; GUID,
                                ' the parent field and VersionStamp above still get rows. Example:
                                ' dictFields {"Name": NewEditable()} with defaultInclude False
                                ' yields rows for GUID, VersionStamp and Name, plus the parent
                                ' field if one is named.
                                If defaultInclude = False Then Continue For
                                isVisible = defaultVisible
                                isReadOnlyControl = defaultReadOnly
                        End Select
                    End If

                    Fill__SingleField(.DisplayTable, displayKey, fld, isReadOnlyControl, tableOrViewName, isVisible)
                Next
            End With

            displaySchema.SkipFillSchema = Me.SkipFillSchema
        End Sub
        ''' <summary>
        ''' Returns an empty dictionary with the default comparer, ready for the dictionary form of
        ''' Fill_CustomList.
        ''' </summary>
        Protected Function FillHelperCreateCustomListDictionary() As Dictionary(Of String, CustomListFieldOptions)
            Return New Dictionary(Of String, CustomListFieldOptions)
        End Function
        ''' <summary>
        ''' Adds one entry for each field whose DataType is exactly dataType. The Is test compares
        ''' Type objects by identity, so a type matches only itself. All added entries share one
        ''' options instance, so changing it changes them all. Add throws ArgumentException for a
        ''' name already present, so call this before adding entries by hand for the same fields.
        ''' </summary>
        Protected Sub FillHelperAddFieldsByDataTypeToDictionary(dictFieldException As Dictionary(Of String, CustomListFieldOptions),
                                                                sch As Unique.Utilities.IClsDataDefinition,
                                                                dataType As Type,
                                                                options As CustomListFieldOptions)
            For Each fld In sch.DataFields
                If fld.DataType Is dataType Then
                    dictFieldException.Add(fld.NameInView, options)
                End If
            Next
        End Sub
        ''' <summary>
        ''' Two-list form: lstFieldVisibility and showOptionForFieldList work as in the
        ''' visibility-list overload. lstFieldEditability and editOptionForFieldList set the
        ''' read-only state of every field except GUID. With skipGuidWithoutRelationship, Guid-typed
        ''' fields without a Relationship are hidden whatever the visibility list says.
        ''' </summary>
        Protected Sub Fill_CustomList(displaySchema As Defaults.DisplaySchemaData, displayKey As String, lstFieldVisibility As List(Of String), showOptionForFieldList As Schema.BaseDisplayCustomization.Visibility,
                                      lstFieldEditability As List(Of String), editOptionForFieldList As Schema.BaseDisplayCustomization.IsReadonly,
                                      Optional skipGuidWithoutRelationship As Boolean = False)
            Fill__SetRequiredValues(displaySchema, displayKey)
            Dim tableOrViewName = displaySchema.SourceSchema.TableOrViewName
            With displaySchema
                For Each fld In .SourceSchema.DataFields
                    Dim fldName = fld.NameInView
                    Dim isVisible As Schema.BaseDisplayCustomization.Visibility
                    Dim isReadOnlyControl As Schema.BaseDisplayCustomization.IsReadonly
                    ' Only the GUID branch clears this flag. The parent field and VersionStamp
                    ' therefore take their read-only state from the editability list below, which
                    ' overwrites VersionStamp's ForExistingRecords.
                    Dim applyEditState = True
                    Select Case fldName
                        Case "GUID"
                            '' GUID Field always is set to not show and not be editable
                            isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            applyEditState = False
                        ' No read-only value is set here; the block after the Select supplies it.
                        Case Me.ParentGUIDFieldName
                            '' Parent ID field always is set to not show and editable
                            isVisible = Me.FillVisibleBooleanToEnum(Me.ShowParentGUIDField)
                        Case "VersionStamp"
                            isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnlyControl = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Else
                            If skipGuidWithoutRelationship Then
                                If fld.DataType Is GetType(Guid) AndAlso fld.Relationship Is Nothing Then
                                    ' Should not show field if hidden guid and not a relationship
                                    ' Note: This has been debated, and decided the System Volume Type field on the device types list should
                                    '       not show, as it's not understandable by the end cairs user making those selections.
                                    isVisible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                                Else
                                    If showOptionForFieldList = Schema.BaseDisplayCustomization.Visibility.TrueValue Then
                                        isVisible = Me.FillVisibleBooleanToEnum(lstFieldVisibility.Contains(fldName))
                                    Else
                                        isVisible = Me.FillVisibleBooleanToEnum(Not lstFieldVisibility.Contains(fldName))
                                    End If
                                End If
                            Else
                                ' not skipping hidden guids/non-relationships
                                If showOptionForFieldList = Schema.BaseDisplayCustomization.Visibility.TrueValue Then
                                    isVisible = Me.FillVisibleBooleanToEnum(lstFieldVisibility.Contains(fldName))
                                Else
                                    isVisible = Me.FillVisibleBooleanToEnum(Not lstFieldVisibility.Contains(fldName))
                                End If
                            End If

                    End Select

                    If applyEditState Then
                        ' With ForExistingRecords, listed fields become Editable and all others
                        ' read-only for existing records. With any other option, listed fields
                        ' become read-only and the rest Editable. Example: lstFieldEditability
                        ' {"Notes"} with ForExistingRecords makes Notes Editable and Name
                        ' read-only; with Editable it makes Notes read-only and Name Editable.
                        If editOptionForFieldList = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords Then
                            '' IsEditable property actually contains the NOT value of this list.. so if it's in the list, set the 
                            ''  list contains the list of things that are read-only not don't show.
                            isReadOnlyControl = Me.FillReadOnlyBooleanToEnum(Not lstFieldEditability.Contains(fldName))
                        Else
                            isReadOnlyControl = Me.FillReadOnlyBooleanToEnum(lstFieldEditability.Contains(fldName))
                        End If
                    End If
                    Fill__SingleField(.DisplayTable, displayKey, fld, isReadOnlyControl, tableOrViewName, isVisible)
                Next
            End With

            displaySchema.SkipFillSchema = Me.SkipFillSchema
        End Sub
        ''' <summary>
        ''' Hides and locks every Guid-typed field, including the GUID key and any Guid parent
        ''' field, without consulting ParentGUIDFieldName or ShowParentGUIDField. VersionStamp is
        ''' hidden and locked by name. All other fields are visible at isReadonly.
        ''' </summary>
        Protected Sub Fill_SkipGuidDataType(displaySchema As Defaults.DisplaySchemaData, displayKey As String, Optional isReadonly As Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable)
            Fill__SetRequiredValues(displaySchema, displayKey)
            Dim tableOrViewName = displaySchema.SourceSchema.TableOrViewName
            With displaySchema
                For Each fld In .SourceSchema.DataFields
                    If fld.DataType Is GetType(Guid) Then
                        '' Explicitly Hidden Fields
                        '' GUID Field always is set to not show and not be editable
                        Fill__SingleField(.DisplayTable, displayKey, fld, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                    ElseIf fld.NameInView = "VersionStamp" Then
                        Fill__SingleField(.DisplayTable, displayKey, fld, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        '' All other fields are not hidden, and non-readonly.. but we will deal with hidden ones later
                        Fill__SingleField(.DisplayTable, displayKey, fld, isReadonly, tableOrViewName)
                    End If
                Next
            End With

            displaySchema.SkipFillSchema = Me.SkipFillSchema
        End Sub

#Region " Fill Helper Functions "
        ''' <summary>
        ''' Appends one row to the display table, storing the enums as Booleans: read-only is True
        ''' only for ForExistingRecords, and visible is True only for TrueValue. Position is the
        ''' table's row count plus one, so rows are numbered 1, 2, 3 in the order fields are added.
        ''' A table that already holds rows continues from its count.
        ''' </summary>
        Private Sub Fill__SingleField(displaySchema As DataTable, displayKey As String, fld As DBField,
                                      isReadOnly As Schema.BaseDisplayCustomization.IsReadonly, tableName As String, Optional isVisible As Schema.BaseDisplayCustomization.Visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Dim dc As New Schema.DisplayCustomization
            Dim dr = displaySchema.NewRow
            dr(dc(Schema.BaseDisplayCustomization.Fields.DisplayKey, False)) = displayKey
            dr(dc(Schema.BaseDisplayCustomization.Fields.Field_Name, False)) = fld.NameInView
            dr(dc.FnReadOnly) = isReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
            dr(dc(Schema.BaseDisplayCustomization.Fields.Visible, False)) = isVisible = Schema.BaseDisplayCustomization.Visibility.TrueValue
            dr(dc(Schema.BaseDisplayCustomization.Fields.Position, False)) = displaySchema.Rows.Count + 1
            dr(dc(Schema.BaseDisplayCustomization.Fields.Table_Name, False)) = tableName
            displaySchema.Rows.Add(dr)
        End Sub
        ''' <summary>
        ''' Maps True to TrueValue and False to FalseValue. It is Shared and reads no instance
        ''' state.
        ''' </summary>
        Private Shared Function FillVisibleBooleanToEnum(isVisible As Boolean) As Schema.BaseDisplayCustomization.Visibility
            If isVisible Then Return Schema.BaseDisplayCustomization.Visibility.TrueValue
            Return Schema.BaseDisplayCustomization.Visibility.FalseValue
        End Function
        ''' <summary>
        ''' Maps True to ForExistingRecords and False to Editable, the reverse sense of "editable"
        ''' used by the two-list form.
        ''' </summary>
        Private Shared Function FillReadOnlyBooleanToEnum(isReadOnly As Boolean) As Schema.BaseDisplayCustomization.IsReadonly
            If isReadOnly Then Return Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
            Return Schema.BaseDisplayCustomization.IsReadonly.Editable
        End Function
        ''' <summary>
        ''' First writes the source schema and table name onto displaySchema, using the DisplayKey
        ''' property. Then it adds every field of exactly dataType to dictExceptions with the shared
        ''' options. Add throws on any name already in the dictionary.
        ''' </summary>
        Protected Sub Fill_AddFieldExceptionsByDataType(displaySchema As Defaults.DisplaySchemaData, options As CustomListFieldOptions, dictExceptions As Dictionary(Of String, CustomListFieldOptions), dataType As Type)
            Fill__SetRequiredValues(displaySchema, DisplayKey)
            For Each fld In displaySchema.SourceSchema.DataFields
                If fld.DataType Is dataType Then dictExceptions.Add(fld.NameInView, options)
            Next
        End Sub
#End Region
#End Region

#End Region

#Region " Optional Overrides "
        ''' <summary>
        ''' This property indicates which field holds the GUID of the parent item on this list.  For example if a subscriber has installments, the 
        ''' subscriber guid should be flagged as the parent guid until we no longer need to keep track of who that parent is for this line.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable ReadOnly Property ParentGUIDFieldName As String
            Get
                ' Empty means no parent field. The parent tests in the Fill and AutoFill helpers
                ' then match only a field whose name is empty.
                Return String.Empty
            End Get
        End Property
        ''' <summary>
        ''' This property should be overridden only if the parent name field is used and needs to show.  Otherwise the field will be hidden.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Overridable ReadOnly Property ShowParentGUIDField As Boolean
            Get
                ' With False, the parent field gets a hidden row from every helper that consults
                ' this property.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' One auto-fill rule: which FillOption applies to a field, whether the field must be empty
        ''' first, and, for IfParentIsBlank, the name of the parent field.
        ''' </summary>
        Public Class AutoFillField
            Public Enum FillOption As Integer
                Never = 0
                Always = 1
                ClearOnly = 2
                IfParentIsBlank = 3
                ' Named by the client's phone book search forms (FrmPhoneBookSearchDetail,
                ' FrmBulkPhoneSearchTagDetail: a copy-add clears the field, the other keeps it); the
                ' next free values.
                CopyAdd = 4
                CopyAddOther = 5
            End Enum

            Private m_allowFill As FillOption
            Private m_fieldMustBeEmpty As Boolean
            Public Sub New(p_AllowFill As FillOption, Optional p_fieldMustBeEmpty As Boolean = False)
                m_allowFill = p_AllowFill
                m_fieldMustBeEmpty = p_fieldMustBeEmpty
            End Sub
            ''' <summary>
            ''' Chains to the first constructor with IfParentIsBlank, then records the parent field
            ''' name. The first constructor leaves ParentField as Nothing.
            ''' </summary>
            Public Sub New(parentFld As String, Optional fieldMustBeEmpty As Boolean = False)
                MyClass.New(FillOption.IfParentIsBlank, fieldMustBeEmpty)
                Me.ParentField = parentFld
            End Sub
            Public Property AllowFill As FillOption
                Get
                    Return Me.m_allowFill
                End Get
                Set(value As FillOption)
                    Me.m_allowFill = value
                End Set
            End Property
            Public Property FieldMustBeEmpty As Boolean
                Get
                    Return Me.m_fieldMustBeEmpty
                End Get
                Set(value As Boolean)
                    Me.m_fieldMustBeEmpty = value
                End Set
            End Property
            ''' <summary>
            ''' Set only by the parent-field constructor or directly by callers; otherwise Nothing.
            ''' </summary>
            Public Property ParentField As String

        End Class

        ''' <summary>
        ''' Returns an empty map by default. Subclasses that return entries set fill rules per field
        ''' name.
        ''' </summary>
        Public Overridable Function GetAutoFillFields() As Dictionary(Of String, AutoFillField)
            Return New Dictionary(Of String, AutoFillField)
        End Function

        ''' <summary>
        ''' Gives every schema field an entry: GUID gets Never, the parent field gets Never when
        ''' alsoSkipParentGuid is True, and everything else gets Always. No entry requires an empty
        ''' field. Duplicate NameInView values would make Add throw.
        ''' </summary>
        Public Function AutoFillFields_SkipGuidField(Optional alsoSkipParentGuid As Boolean = True) As Dictionary(Of String, AutoFillField)
            Dim ret As New Dictionary(Of String, AutoFillField)
            For Each fld In Me.GetSchema.DataFields
                ' GUID is tested first, so a parent field named GUID gets Never whatever
                ' alsoSkipParentGuid is.
                If fld.NameInView = "GUID" Then
                    ret.Add(fld.NameInView, New AutoFillField(AutoFillField.FillOption.Never, False))
                ElseIf fld.NameInView = Me.ParentGUIDFieldName AndAlso alsoSkipParentGuid Then
                    ret.Add(fld.NameInView, New AutoFillField(AutoFillField.FillOption.Never, False))
                Else
                    ret.Add(fld.NameInView, New AutoFillField(AutoFillField.FillOption.Always, False))
                End If
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Marks fields Never by type rather than by name. The key and any other Guid-typed field
        ''' are all excluded from auto-fill.
        ''' </summary>
        Public Function AutoFillFields_SkipGuidDataType() As Dictionary(Of String, AutoFillField)
            Dim ret As New Dictionary(Of String, AutoFillField)
            For Each fld In Me.GetSchema.DataFields
                If fld.DataType Is GetType(Guid) Then
                    ret.Add(fld.NameInView, New AutoFillField(AutoFillField.FillOption.Never, False))
                Else
                    ret.Add(fld.NameInView, New AutoFillField(AutoFillField.FillOption.Always, False))
                End If
            Next
            Return ret
        End Function
        ''' <summary>
        ''' The inverse of the previous function: only fields of exactly typeAllowed get Always, and
        ''' the rest get Never.
        ''' </summary>
        Public Function AutoFillFields_AllowOnlyDataType(typeAllowed As Type) As Dictionary(Of String, AutoFillField)
            Dim ret As New Dictionary(Of String, AutoFillField)
            For Each fld In Me.GetSchema.DataFields
                If fld.DataType Is typeAllowed Then
                    ret.Add(fld.NameInView, New AutoFillField(AutoFillField.FillOption.Always, False))
                Else
                    ret.Add(fld.NameInView, New AutoFillField(AutoFillField.FillOption.Never, False))
                End If
            Next
            Return ret
        End Function
        Public Function AutoFillFields_AllowOnlyStringType(typeAllowed As Type) As Dictionary(Of String, AutoFillField)
            ' Delegates with GetType(String), so only String-typed fields get Always.
            Return Me.AutoFillFields_AllowOnlyDataType(GetType(String))
        End Function

        ''' <summary>
        ''' Fills gaps in lstFill in place. GUID is never added, existing entries are kept
        ''' unchanged, and each other field gets fillOption. Example: lstFill {"Name": Never} over
        ''' fields GUID, Name and Phone leaves Name as Never and adds Phone as Always.
        ''' </summary>
        Public Sub AutoFillFields_AddMissingFields(lstFill As Dictionary(Of String, AutoFillField), Optional fillOption As AutoFillField.FillOption = AutoFillField.FillOption.Always)
            For Each fld In Me.GetSchema.DataFields
                If fld.NameInView = "GUID" Then Continue For
                If lstFill.ContainsKey(fld.NameInView) Then Continue For
                lstFill.Add(fld.NameInView, New AutoFillField(fillOption, False))
            Next
        End Sub

        ''' <summary>
        ''' Allows us to change the fields shown on the Recent Searches drop drop list.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class PrimaryFieldClass
            ''' <summary>
            ''' The list starts empty in the parameterless constructor. FieldList returns this same
            ''' list, so callers add fields through it.
            ''' </summary>
            Private m_FieldList As List(Of String)
            Public Sub New()
                m_FieldList = New List(Of String)
            End Sub
            Public Sub New(primaryField As String)
                ' Chains to the parameterless constructor first, so the list exists before the
                ' field is added.
                Me.New()
                Me.FieldList.Add(primaryField)
            End Sub
            Public ReadOnly Property FieldList As List(Of String)
                Get
                    Return m_FieldList
                End Get
            End Property
        End Class
        Public Overridable Function RecentListPrimaryFields() As PrimaryFieldClass
            ' The default has no fields.
            Return New PrimaryFieldClass
        End Function

        Public Overridable Function GetExcludableFieldList() As List(Of String)
            ' Returns a new empty list on each call, so changes a caller makes don't carry over.
            Return New List(Of String)
        End Function


        Public Overridable Function PredefinedSearch() As Search.Group
            ' Returns Nothing by default, meaning there is no predefined search to apply.
            Return Nothing
        End Function
#End Region

    End Class

End Namespace
