' Defines the display items for network device types, devices, port types, ports, adapter types,
' portal inventory views, the Remedy interface and its fields, and Cisco phones. Most nested
' classes tie one schema or view type to a display key, a Fill routine, sort columns, an optional
' parent column and a SkipFillSchema flag. Most Fill overrides pass the incoming displaySchema and
' key to a base helper along with one read-only mode. NetworkDevice and CiscoPhone instead build
' per-field option dictionaries for Fill_CustomList, and RemedyInterface walks its data fields
' itself and sets displaySchema.SourceSchema first.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization

Namespace Display
Partial Public Class Keys

#Region "Network Device Type"
    Partial Public Class NetworkDeviceType
        Inherits DisplayClassBase

        ''' <summary>
        ''' Editor item for network device types, bound to Schema.NetworkDeviceType under the
        ''' InsertUpdate key.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.NetworkDeviceType)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' Passes Editable as the read-only mode, the same mode the matching DisplayList
            ''' passes, so the form and the list for this type are set up with identical arguments.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' One sort column, Device_Type_Name, with SchemaRef.Fn supplying the
                    ' field-name string; the DisplayList below returns the same array.
                    Return New String() {SchemaRef.Fn(Schema.NetworkDeviceType.Fields.Device_Type_Name)}
                End Get
            End Property

            ''' <summary>
            ''' Returns False, as most items here do; only NetworkDevice.DisplayList,
            ''' CiscoPhone.DisplayList and CiscoPhone.DisplayAccountingList return True.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List item for network device types, using the same schema type and read-only mode as the
        ''' editor but under the List key.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.NetworkDeviceType)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub
            ''' <summary>
            ''' An empty string gives the list no parent column. Only NetworkDevicePort.DisplayList
            ''' and RemedyInterfaceFields.DisplayList name a GUID column here.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.NetworkDeviceType.Fields.Device_Type_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Network Device"

    Partial Public Class NetworkDevice
        Inherits DisplayClassBase

        ''' <summary>
        ''' Editor item for network devices; unlike the type tables, it builds per-field options and
        ''' also supplies auto-fill rules.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.NetworkDevice)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' Builds a dictionary of per-field options keyed by field name, then calls
            ''' Fill_CustomList with NewEditable as the general option.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Keys come from SchemaRef.Fn, and Dictionary.Add throws ArgumentException on a
                ' repeated key, so each field can appear at most once.
                Dim readonlyCustomizations As New Dictionary(Of String, CustomListFieldOptions)
                ' Both SNMP passwords get NewHiddenReadOnlyForExisting, the only two entries, and
                ' the DisplayList Fill repeats them exactly.
                readonlyCustomizations.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.SNMP_Authentication_Password), CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                readonlyCustomizations.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.SNMP_Privacy_Password), CustomListFieldOptions.NewHiddenReadOnlyForExisting)

                ' This call differs from the DisplayList Fill only in its general option:
                ' NewEditable here, NewReadOnlyForExisting there.
                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable, readonlyCustomizations)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Network_Device_Identifier, the same single key the DisplayList
                    ' uses.
                    Return New String() {SchemaRef.Fn(Schema.NetworkDevice.Fields.Network_Device_Identifier)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

            ''' <summary>
            ''' Builds the auto-fill map. Eight fields are added explicitly with FillOption.Never
            ''' and False: both IP addresses, the identifier, MAC address, name, serial number and
            ''' both SNMP passwords. AutoFillFields_AddMissingFields then runs with
            ''' FillOption.Always.
            ''' </summary>
            Public Overrides Function GetAutoFillFields() As Dictionary(Of String, AutoFillField)
                Dim ret As New Dictionary(Of String, AutoFillField)
                ' Each Add uses a SchemaRef.Fn name as its key; adding the same field twice would
                ' throw ArgumentException and abort the whole call.
                ret.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.IPv6_Address), New AutoFillField(AutoFillField.FillOption.Never, False))
                ret.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.IP_Address), New AutoFillField(AutoFillField.FillOption.Never, False))
                ret.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.Network_Device_Identifier), New AutoFillField(AutoFillField.FillOption.Never, False))
                ret.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.Network_Device_MAC_Address), New AutoFillField(AutoFillField.FillOption.Never, False))
                ret.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.Network_Device_Name), New AutoFillField(AutoFillField.FillOption.Never, False))
                ret.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.Network_Device_Serial_Number), New AutoFillField(AutoFillField.FillOption.Never, False))
                ret.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.SNMP_Authentication_Password), New AutoFillField(AutoFillField.FillOption.Never, False))
                ret.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.SNMP_Privacy_Password), New AutoFillField(AutoFillField.FillOption.Never, False))
                ' Runs after the explicit entries. If it ran first and added any of these same
                ' keys, the later Add calls would throw on the duplicates.
                AutoFillFields_AddMissingFields(ret, AutoFillField.FillOption.Always)
                Return ret
            End Function

        End Class

        ''' <summary>
        ''' List item for network devices under the List key, ordered the same way as the editor.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.NetworkDevice)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>
            ''' Uses the same two hidden password entries as the editor but passes
            ''' NewReadOnlyForExisting rather than NewEditable as the general option.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Dim readonlyCustomizations As New Dictionary(Of String, CustomListFieldOptions)
                readonlyCustomizations.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.SNMP_Authentication_Password), CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                readonlyCustomizations.Add(SchemaRef.Fn(Schema.NetworkDevice.Fields.SNMP_Privacy_Password), CustomListFieldOptions.NewHiddenReadOnlyForExisting)

                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewReadOnlyForExisting, readonlyCustomizations)
            End Sub

            ''' <summary>
            ''' No parent column, so devices are listed on their own rather than under another
            ''' record.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.NetworkDevice.Fields.Network_Device_Identifier)}
                End Get
            End Property

            ''' <summary>
            ''' True here, while the editor for the same schema returns False, even though this
            ''' class still overrides Fill.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Network Device Port Type"

    Partial Public Class NetworkDevicePortType
        Inherits DisplayClassBase

        ''' <summary>
        ''' Editor item for port types. It has the same shape as the device type editor:
        ''' Fill_SkipGuidField with Editable and a single name sort.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.NetworkDevicePortType)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by the Network_Device_Port_Type field alone; the list item below
                    ' returns the same key.
                    Return New String() {SchemaRef.Fn(Schema.NetworkDevicePortType.Fields.Network_Device_Port_Type)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List item for port types under the List key; it has no parent column.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.NetworkDevicePortType)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.NetworkDevicePortType.Fields.Network_Device_Port_Type)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Network Device Port"

    Partial Public Class NetworkDevicePort
        Inherits DisplayClassBase

        ''' <summary>
        ''' Editor item for ports. Fill is Editable, and the item sorts first by owning device, then
        ''' by port number.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.NetworkDevicePort)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The two keys apply in order: ports of the same NetworkDeviceGUID group
                    ' together, then order by Device_Port_Number within that device.
                    Return New String() {SchemaRef.Fn(Schema.NetworkDevicePort.Fields.NetworkDeviceGUID), SchemaRef.Fn(Schema.NetworkDevicePort.Fields.Device_Port_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List item for ports; it is the only network list here that names a parent column.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.NetworkDevicePort)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            ''' <summary>
            ''' Returns the NetworkDeviceGUID field name as the parent column linking each port row
            ''' to its network device. The editor above does not override this property.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return SchemaRef.Fn(Schema.NetworkDevicePort.Fields.NetworkDeviceGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same two-key ordering as the editor, device GUID then port number, so both
                    ' views show ports in the same sequence.
                    Return New String() {SchemaRef.Fn(Schema.NetworkDevicePort.Fields.NetworkDeviceGUID), SchemaRef.Fn(Schema.NetworkDevicePort.Fields.Device_Port_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Network Device Adapter Type"

    Partial Public Class NetworkDeviceAdapterType
        Inherits DisplayClassBase

        ''' <summary>
        ''' Editor item for adapter types. It follows the device type pattern: Editable fill and a
        ''' sort on the adapter type name.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.NetworkDeviceAdapterType)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Single sort on Network_Device_Adapter_Type, shared with the list item below.
                    Return New String() {SchemaRef.Fn(Schema.NetworkDeviceAdapterType.Fields.Network_Device_Adapter_Type)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List item for adapter types, with no parent column.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.NetworkDeviceAdapterType)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.NetworkDeviceAdapterType.Fields.Network_Device_Adapter_Type)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Portal Inventory"
    Partial Public Class PortalInventory
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

        ''' <summary>
        ''' List over the PortalInventoryCellPhone view under the ListCellPhone key. Like the other
        ''' two portal items, it uses Fill_SkipGuidDataType with ForExistingRecords instead of
        ''' Fill_SkipGuidField.
        ''' </summary>
        Public Class DisplayListCellPhone
            Inherits DisplayItemBase(Of Schema.View.PortalInventoryCellPhone)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListCellPhone
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Passes ForExistingRecords rather than Editable and calls the GuidDataType helper
                ' rather than the GuidField helper that the network tables use.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The sort key is the ToString text of
                    ' Schema.CellPhoneMain.Fields.Telephone_Number, not a SchemaRef.Fn lookup on
                    ' the view's own fields. Renaming that CellPhoneMain member changes this key.
                    Return New String() {Schema.CellPhoneMain.Fields.Telephone_Number.ToString}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List over the PortalInventoryCircuitList view under the ListCircuit key, filled the same
        ''' way as the cell phone list.
        ''' </summary>
        Public Class DisplayListCircuits
            Inherits DisplayItemBase(Of Schema.View.PortalInventoryCircuitList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListCircuit
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The sort key is taken from Schema.Circuit.Fields.Circuit_Name via ToString,
                    ' a different type from the view this item binds to.
                    Return New String() {Schema.Circuit.Fields.Circuit_Name.ToString}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' List over the PortalInventoryDSNPhones view under the ListDSNPhones key, filled with
        ''' ForExistingRecords like the other portal lists.
        ''' </summary>
        Public Class DisplayDSNPhones
            Inherits DisplayItemBase(Of Schema.View.PortalInventoryDSNPhones)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListDSNPhones
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Unlike the two lists above, this sort key comes from the view's own Fields
                    ' type, though still through ToString rather than SchemaRef.Fn.
                    Return New String() {Schema.View.PortalInventoryDSNPhones.Fields.Telephone_Number.ToString}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

#End Region
#Region "Remedy Interfact"
    Partial Class RemedyInterface
        Inherits DisplayClassBase

        ''' <summary>
        ''' Editor item for the Remedy interface; its Fill does not call a bulk helper but sets each
        ''' field's mode in its own loop.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.RemedyInterface)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' Calls Fill__SingleField once per data field. Each call gets the display table, the
            ''' key, the field, a read-only value, the table name and a visibility value chosen by
            ''' the Select Case below.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)

                ' A new schema instance serves as SourceSchema, as the target of the Fn lookups
                ' and as the indexer source for the WSDL field.
                Dim remedySchema = New Schema.RemedyInterface
                displaySchema.SourceSchema = remedySchema 'Must set this before calling functions like SchemaRef() and OptionalSchema() and AddAttachementList*()

                ' DataFields is read from SourceSchema, which is remedySchema after the assignment
                ' above, so the loop visits that instance's fields.
                For Each field In displaySchema.SourceSchema.DataFields
                    Select Case field.PermName
                        ' The case expression is recomputed each pass. The first matching case
                        ' wins, so the WSDL template path never reaches Case Else.
                        Case remedySchema.Fn(Schema.RemedyInterface.Fields.WSDL_Template_Client_Path_and_File)
                            ' The WSDL field is passed through remedySchema's indexer rather than
                            ' the loop variable, with ForExistingRecords and Visibility.TrueValue
                            ' fixed regardless of its name.
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, remedySchema(Schema.RemedyInterface.Fields.WSDL_Template_Client_Path_and_File), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, remedySchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        Case Else
                            ' The read-only flag is True only when PermName is the literal "GUID".
                            ' Visibility is False when PermName is "GUID" or equals Fn of the GUID
                            ' field. For example, Remedy_Service_Name gives read-only False and
                            ' visible True, and "GUID" gives read-only True and visible False.
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"),
                              remedySchema.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID" AndAlso field.PermName <> remedySchema.Fn(Schema.RemedyInterface.Fields.GUID))
                          )
                    End Select
                Next

            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts by Remedy_Service_Name, resolving the name through m_schema.Fn instead
                    ' of SchemaRef.Fn as the network items do.
                    Return New String() {m_schema.Fn(Schema.RemedyInterface.Fields.Remedy_Service_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List item for Remedy interfaces, filled through Fill_SkipGuidField with
        ''' ForExistingRecords and not through the per-field loop the editor uses.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.RemedyInterface)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' No parent column, so interfaces list as top-level records.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {m_schema.Fn(Schema.RemedyInterface.Fields.Remedy_Service_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

    Partial Class RemedyInterfaceFields
        Inherits DisplayClassBase

        ''' <summary>
        ''' Editor item for Remedy interface fields, filled with ForExistingRecords and sorted by
        ''' Remedy_Field_Name.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.RemedyInterfaceFields)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                ' ForExistingRecords here, while the list for the same type passes Editable; this
                ' is the reverse of the network types, which pass Editable in both places.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {m_schema.Fn(Schema.RemedyInterfaceFields.Fields.Remedy_Field_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' List item for Remedy interface fields, nested under a parent interface through
        ''' InterfaceGUID.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.RemedyInterfaceFields)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Editable in the list, unlike the editor above, which passes ForExistingRecords.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Returns the InterfaceGUID field name as the parent column, tying each field
                    ' row to its owning Remedy interface.
                    Return SchemaRef.Fn(Schema.RemedyInterfaceFields.Fields.InterfaceGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {m_schema.Fn(Schema.RemedyInterfaceFields.Fields.Remedy_Field_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

#End Region
#Region " Cisco Phone"
    Partial Public Class CiscoPhone
        Inherits DisplayClassBase

        ''' <summary>
        ''' Editor item for Cisco phones. It builds the largest option dictionary in the file and
        ''' sorts by GUID.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CiscoPhone)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' Passes hiddenFields as the general option and overrides 21 fields by name. Nine get
            ''' readonlyFields: switch, phone model, phone template, protocol, description, device
            ''' pool, sync status, status date and IP address. Twelve get editableFields.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Each of the three locals holds the value from one read of its factory member,
                ' and that same value is stored under every key assigned to it below.
                Dim hiddenFields As CustomListFieldOptions = CustomListFieldOptions.NewHiddenReadOnlyForExisting
                Dim readonlyFields As CustomListFieldOptions = CustomListFieldOptions.NewReadOnlyForExisting
                Dim editableFields As CustomListFieldOptions = CustomListFieldOptions.NewEditable

                ' Keys come from SchemaRef.Fn; because Add throws on a repeated key, each field
                ' name may appear only once in this list.
                Dim customOptions As New Dictionary(Of String, CustomListFieldOptions)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.SwitchGUID), readonlyFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.PhoneModelGUID), readonlyFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.PhoneTemplateGUID), readonlyFields)
                ' MAC_Address and Device_Name are the only identifying fields set to editable; the
                ' switch, model and template links are read-only for existing records.
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.MAC_Address), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.Device_Name), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.Protocol), readonlyFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.Description), readonlyFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.Device_Pool), readonlyFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.Sync_Status), readonlyFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.Status_Date), readonlyFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.IP_Address), readonlyFields)
                ' Site, organization, end user, registration status, the five CUCM miscellaneous
                ' fields and Publishing are all editable.
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.SiteGUID), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.OrganizationGUID), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.End_User), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.Registration_Status), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.CUCM_Miscellaneous_1), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.CUCM_Miscellaneous_2), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.CUCM_Miscellaneous_3), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.CUCM_Miscellaneous_4), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.CUCM_Miscellaneous_5), editableFields)
                customOptions.Add(SchemaRef.Fn(Schema.CiscoPhone.Fields.Publishing), editableFields)

                ' hiddenFields is the general option here, whereas NetworkDevice passes
                ' NewEditable or NewReadOnlyForExisting in the same position.
                Fill_CustomList(displaySchema, displayKey, hiddenFields, customOptions)

            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by the phone's GUID.
                    Return New String() {SchemaRef.Fn(Schema.CiscoPhone.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' The list binds to the CiscoMenuList view, not the CiscoPhone schema, and is filled with
        ''' Fill_SkipGuidDataType and ForExistingRecords.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CiscoMenuList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts by MAC_Address, then by Directory_Number within each MAC address.
                    Return New String() {SchemaRef.Fn(Schema.View.CiscoMenuList.Fields.MAC_Address),
                     SchemaRef.Fn(Schema.View.CiscoMenuList.Fields.Directory_Number)
                    }
                End Get
            End Property

            ''' <summary>
            ''' Returns True, one of the three items in this file that do.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Accounting list over the CiscoAccountingView view under the ListAccountingView key,
        ''' configured like the menu list.
        ''' </summary>
        Public Class DisplayAccountingList
            Inherits DisplayItemBase(Of Schema.View.CiscoAccountingView)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListAccountingView
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same two-key order as the menu list: MAC address first, then directory
                    ' number.
                    Return New String() {SchemaRef.Fn(Schema.View.CiscoAccountingView.Fields.MAC_Address),
                     SchemaRef.Fn(Schema.View.CiscoAccountingView.Fields.Directory_Number)
                    }
                End Get
            End Property

            ''' <summary>
            ''' Returns True, matching the menu list.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        Partial Public Class DisplayConnectivityList
            Inherits DisplayItemBase(Of Schema.View.CiscoConnectivityView)

            ''' <summary>
            ''' Binds the CiscoConnectivityView view to the ListConnectivityView key.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListConnectivityView
                End Get
            End Property
        End Class
    End Class

#End Region

End Class
End Namespace
