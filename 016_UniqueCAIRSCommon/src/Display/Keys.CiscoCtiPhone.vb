' Defines the edit form and the list for the CiscoCtiPhone key, and both are bound to the
' Schema.CiscoCtiRoutePoint record. Both sort by Device_Name. The edit form builds a map of
' options for individual fields and passes it to Fill_CustomList together with NewEditable. The
' list calls Fill_SkipGuidField with IsReadonly.ForExistingRecords and returns an empty parent
' field name.
Namespace Display
Partial Public Class Keys

    Partial Public Class CiscoCtiPhone
        Inherits Interfaces.DisplayClassBase

#Region "Insert Update"
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoCtiRoutePoint)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The map is keyed by field-name string. Dictionary.Add throws ArgumentException
                ' if two selectors resolve to the same name, so each field may appear only once.
                Dim fieldOptions As New Dictionary(Of String, CustomListFieldOptions)
                ' CUCMGUID is the only field that gets the option combining hidden with read-only
                ' for existing records. The three fields below get only the read-only-for-existing
                ' option.
                fieldOptions.Add(SchemaRef.Fn(Of Schema.CiscoCtiRoutePoint.Fields)(Function(f) f.CUCMGUID), CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                fieldOptions.Add(SchemaRef.Fn(Of Schema.CiscoCtiRoutePoint.Fields)(Function(f) f.IP_Address), CustomListFieldOptions.NewReadOnlyForExisting)
                fieldOptions.Add(SchemaRef.Fn(Of Schema.CiscoCtiRoutePoint.Fields)(Function(f) f.SwitchGUID), CustomListFieldOptions.NewReadOnlyForExisting)
                fieldOptions.Add(SchemaRef.Fn(Of Schema.CiscoCtiRoutePoint.Fields)(Function(f) f.Sync_Status), CustomListFieldOptions.NewReadOnlyForExisting)

                ' NewEditable is passed beside the map. The four fields added above are the only
                ' ones given their own option in this method.
                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable, fieldOptions)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The edit form and the list both sort on the single field Device_Name.
                    Return ({SchemaRef.Fn(Of Schema.CiscoCtiRoutePoint.Fields)(Function(fld) fld.Device_Name)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class
#End Region

#Region "List"
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoCtiRoutePoint)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The list uses the generic helper with ForExistingRecords and does not use a map
                ' of options for individual fields.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Returns an empty string, not a field name, so this list names no parent link
                    ' field.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return ({SchemaRef.Fn(Of Schema.CiscoCtiRoutePoint.Fields)(Function(fld) fld.Device_Name)})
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

End Class
End Namespace
