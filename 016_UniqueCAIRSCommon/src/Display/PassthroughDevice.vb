' Describes two displays for passthrough devices: an insert/update form over the PassthroughDevice
' table and a list over the PassthroughDeviceList view. The form builds its schema through
' Fill_CustomList with a default option plus per-field options. The list uses Fill_SkipGuidField
' with IsReadonly.ForExistingRecords and has no parent field. The form sorts on
' Passthrough_Device_Name and the list on the view's Device_Name, and both return False for
' SkipFillSchema.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil

Namespace Display
    Partial Public Class Keys
        Partial Public Class PassthroughDevice
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PassthroughDevice)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' A new map is built on every Fill call, keyed by the names SchemaRef.Fn
                    ' yields for Settings and Commands, each paired with
                    ' CustomListFieldOptions.NewHidden. The collection initializer calls
                    ' Dictionary.Add, so if both keys resolved to the same name, construction
                    ' would throw ArgumentException.
                    Dim hide As New Dictionary(Of String, CustomListFieldOptions) From {
                            {SchemaRef.Fn(Schema.PassthroughDevice.Fields.Settings), CustomListFieldOptions.NewHidden},
                            {SchemaRef.Fn(Schema.PassthroughDevice.Fields.Commands), CustomListFieldOptions.NewHidden}
                        }
                    ' NewEditable is passed as its own argument beside the map, so the two
                    ' NewHidden entries are the only per-field options this form supplies.
                    Me.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable, hide)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.PassthroughDevice.Fields.Passthrough_Device_Name)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.View.PassthroughDeviceList)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty name rather than a field means this list names no parent GUID
                        ' column.
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The sort field comes from the view's field set, which matches the view
                        ' type this list is declared on, not the table the form uses.
                        Return New String() {SchemaRef.Fn(Schema.View.PassthroughDeviceList.Fields.Device_Name)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
        End Class
    End Class
End Namespace
