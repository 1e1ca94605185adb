' Defines six display definitions for Schema.CALTETIXStation: one InsertUpdate definition and five
' list definitions. The InsertUpdate definition fills through Fill_CustomList, with SwitchGUID set
' to NewReadOnlyForExisting against a NewEditable general option, and it sorts by GUID. All five
' list classes return the same Keys.CALTETIXStation.List key, fill with ForExistingRecords, return
' True from SkipFillSchema and sort by SwitchGUID then station name. ParentGUIDFieldName is the
' only member that tells them apart: DisplayList and DisplayListByDevice both link through
' CALTETIXDeviceGUID, and the other three link through the pickup group, zone or telephony area
' GUID.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Namespace Display
Partial Public Class Keys

    Partial Public Class CALTETIXStation
        Inherits DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CALTETIXStation)

            ''' <summary>
            ''' Every CALTETIX InsertUpdate definition in these files returns this same unqualified
            ''' InsertUpdate value.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' As in the other CALTETIX InsertUpdate definitions, the override map is rebuilt on
            ''' each call and holds SwitchGUID as its only key.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim rlist As New Dictionary(Of String, CustomListFieldOptions)
                rlist.Add(SchemaRef.Fn(Schema.CALTETIXStation.Fields.SwitchGUID, False), CustomListFieldOptions.NewReadOnlyForExisting())
                MyBase.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), rlist)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' This definition sorts by GUID, while the station lists sort by switch and
                    ' then name.
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXStation.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CALTETIXStation)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.CALTETIXStation.List
                End Get
            End Property

            ''' <summary>
            ''' Fill_SkipGuidDataType with ForExistingRecords is the same call that the device,
            ''' emergency group, pickup group and profile lists make.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            ''' <summary>
            ''' Sort example: Alpha and Beta on one switch and Gamma on another come out with each
            ''' switch's stations together, and each group is ordered by name. Which switch's group
            ''' comes first depends on how the SwitchGUID values compare, not on the names.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXStation.Fields.SwitchGUID, False), SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIX_Station_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Stations are scoped to their parent device through CALTETIXDeviceGUID.
                    Return SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIXDeviceGUID, False)
                End Get
            End Property
        End Class

        Partial Public Class DisplayListByPickup
            Inherits DisplayItemBase(Of Schema.CALTETIXStation)

            ''' <summary>
            ''' Returns the same List key as DisplayList, so the key alone does not tell this class
            ''' apart from DisplayList, DisplayListByZone, DisplayListByDevice or
            ''' DisplayListByTelephonyArea; the ParentGUIDFieldName value does.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.CALTETIXStation.List
                End Get
            End Property

            ''' <summary>
            ''' Fill, the sort fields and SkipFillSchema match DisplayList exactly, so a change made
            ''' to one station list has to be repeated in the others to keep them alike.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            ''' <summary>
            ''' Putting SwitchGUID first keeps the members of one pickup group grouped by switch,
            ''' and then by name within each switch.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXStation.Fields.SwitchGUID, False), SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIX_Station_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Stations are scoped to a pickup group through CALTETIXPickupGroupGUID, so only
                    ' the members of one group are listed.
                    Return SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIXPickupGroupGUID, False)
                End Get
            End Property
        End Class

        Partial Public Class DisplayListByZone
            Inherits DisplayItemBase(Of Schema.CALTETIXStation)

            ''' <summary>
            ''' Returns the shared List key again, so this class differs from DisplayList only by
            ''' its CALTETIXZoneGUID parent field.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.CALTETIXStation.List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Uses the same SwitchGUID-then-name order as the other station lists.
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXStation.Fields.SwitchGUID, False), SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIX_Station_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Stations are scoped to a zone through CALTETIXZoneGUID.
                    Return SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIXZoneGUID, False)
                End Get
            End Property
        End Class

        Partial Public Class DisplayListByDevice
            Inherits DisplayItemBase(Of Schema.CALTETIXStation)

            ''' <summary>
            ''' This returns the same key as the other station lists. The settings are the same as
            ''' DisplayList, including the CALTETIXDeviceGUID parent link.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.CALTETIXStation.List
                End Get
            End Property


            ''' <summary>
            ''' Makes the same Fill call as DisplayList.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXStation.Fields.SwitchGUID, False), SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIX_Station_Name, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIXDeviceGUID, False)
                End Get
            End Property
        End Class

        Partial Public Class DisplayListByTelephonyArea
            Inherits DisplayItemBase(Of Schema.CALTETIXStation)

            ''' <summary>
            ''' Also returns the shared List key; CALTETIXTelephonyAreaGUID in ParentGUIDFieldName
            ''' is its only difference from DisplayList.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.CALTETIXStation.List
                End Get
            End Property


            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Passes ForExistingRecords, like every station list, whereas the station
                ' authorization and line parameter definitions pass Editable.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.CALTETIXStation.Fields.SwitchGUID, False), SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIX_Station_Name, False)}
                End Get
            End Property

            ''' <summary>
            ''' Returns True for all five station lists but False for the InsertUpdate definition
            ''' above.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Stations are scoped to a telephony area through CALTETIXTelephonyAreaGUID.
                    Return SchemaRef.Fn(Schema.CALTETIXStation.Fields.CALTETIXTelephonyAreaGUID, False)
                End Get
            End Property
        End Class

    End Class
End Class
End Namespace
