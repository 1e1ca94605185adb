' Defines the BilledAssignment display configurations: one for the insert/update screen and one
' for the list screen. Each nested class reports its display key. Its Fill builds a per-field
' options dictionary for five header fields and passes it to the inherited Fill_CustomList,
' together with a visible, read-only-for-existing-records default. Both classes sort by item type
' and then by item number or name, and neither skips schema filling. Only the DisplayList variant
' also reports an empty parent GUID field name.
Namespace Display
Partial Public Class Keys

    Partial Public Class BilledAssignment
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Display used when a BilledAssignment record is inserted or updated. Its Fill, ordering
        ''' and skip flag match DisplayList's, so keeping the two screens alike needs edits in both
        ''' classes.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.BilledAssignment)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Keys are the field names returned by SchemaRef.Fn. Dictionary.Add throws an
                ' ArgumentException if two entries resolve to the same name, so each field may
                ' appear only once.
                Dim headerFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' Two option objects are built once and reused for several entries. Both are
                ' visible and pass True as the third option; one carries IsReadonly.Editable and
                ' the other IsReadonly.ForExistingRecords.
                Dim editableHeaderField As New Interfaces.DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True)
                Dim nonEditableHeaderField As New Interfaces.DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True)

                ' Item name, install date and last billed date take the ForExistingRecords option.
                ' Customer code and delete date take the Editable option, so two of the five
                ' header fields differ from the default passed to Fill_CustomList.
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), nonEditableHeaderField)
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Install_Date), nonEditableHeaderField)
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.CustomerCodeGUID), editableHeaderField)
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Delete_Date), editableHeaderField)
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Last_Billed_Date), nonEditableHeaderField)

                ' The default visibility, read-only mode and flag passed here are the same triple
                ' as nonEditableHeaderField. The dictionary carries the per-field choices.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, headerFields)
            End Sub

            ''' <summary>
            ''' Sorts by Item_Type first, then by Item_Number_or_Name within each type.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Type), SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' List screen for BilledAssignment. Unlike DisplayInsertUpdate, it also overrides
        ''' ParentGUIDFieldName.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.BilledAssignment)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim headerFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                Dim editableHeaderField As New Interfaces.DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True)
                Dim nonEditableHeaderField As New Interfaces.DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True)

                ' Same five fields and the same option choices as in DisplayInsertUpdate.Fill.
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), nonEditableHeaderField)
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Install_Date), nonEditableHeaderField)
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.CustomerCodeGUID), editableHeaderField)
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Delete_Date), editableHeaderField)
                headerFields.Add(SchemaRef.Fn(Schema.BilledAssignment.Fields.Last_Billed_Date), nonEditableHeaderField)

                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, headerFields)
            End Sub

            ''' <summary>
            ''' Returns an empty string instead of a field name, so this list names no parent GUID
            ''' column.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Identical to the insert/update ordering: Item_Type, then Item_Number_or_Name.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Type), SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)}
                End Get
            End Property

            ''' <summary>
            ''' False, the same as in the insert/update class.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
