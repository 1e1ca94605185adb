' Builds the Switch field layout inside a caller-supplied DisplaySchemaData, once for
' insert/update and once for select. Each method sets SourceSchema to a fresh Switch schema
' object. It then reads a second, temporary Switch's DBFields and passes each of its 32 field
' definitions to Fill__SingleField, along with the display table, the caller's key, a read-only
' mode, the table name and a visibility flag. Only GUID goes in as ForExistingRecords and hidden;
' the other 31 are Editable and visible. The display table is then named after the Switch schema's
' table. Both methods pass identical arguments, so an edit to one does not reach the other.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.StringHelpers
Imports Unique.CAIRS.Common.Display.Interfaces

Imports Fields = Unique.CAIRS.Common.Schema.Switch.Fields

Namespace Display

    Partial Public Class Keys
        Partial Public Class Switch
            Inherits DisplayClassBase

            ''' <summary>
            ''' Works by writing into displaySchema rather than returning a value. SourceSchema is
            ''' replaced, one Fill__SingleField call is made per Switch field, and
            ''' DisplayTable.TableName is overwritten, so the earlier values of those two members
            ''' are not kept. displaySchema and its DisplayTable are dereferenced with no check, so
            ''' a Nothing there ends the method with a NullReferenceException. displayKey is never
            ''' inspected here; the same value is handed unchanged to every field call.
            ''' </summary>
            Private Sub Fill_Switch_InsertUpdate(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' SourceSchema gets its own Switch instance, separate from the one opened by the
                ' With block below. The schema object left on displaySchema is therefore never the
                ' temporary one whose DBFields are read here.
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.Switch()

                ' This unnamed instance lives only for the With block: it supplies the field
                ' definitions and the table name, then goes out of reach. The type carries its
                ' full namespace because, inside the nested Keys.Switch class, a bare Switch binds
                ' to that enclosing class before any import is considered.
                With New Unique.CAIRS.Common.Schema.Switch()
                    ' Inside this inner With a leading dot means DBFields, so every .Item and
                    ' .TableName below is read from the field collection, not the Switch object;
                    ' .Item looks up one field definition by its Fields member. The 32 calls run
                    ' in written order, GUID first and Switch_Misc_Date_5 last, and the Select
                    ' method repeats that sequence. A new field therefore has to be added at the
                    ' same position in both lists if they are to stay alike. For example, GUID
                    ' passes ForExistingRecords with FalseValue, while Manufacturer, like every
                    ' later call, passes Editable with TrueValue.
                    With .DBFields

                        'GUID
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)

                        'Manufacturer
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Manufacturer), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch Type
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Type), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Software Load GUID
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.SoftwareLoadGUID), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Name
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Name), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Standard_Set_Preference
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Standard_Set_Preference), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'API_Query_Result_Limit
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.API_Query_Result_Limit), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Cache_Behavior_for_API
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Cache_Behavior_for_API), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Use_Routing
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Use_Routing), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'DSN_Trunk_Route
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.DSN_Trunk_Route), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Commercial_Trunk_Route
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Commercial_Trunk_Route), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Message_Trunk_Route
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Message_Trunk_Route), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Description
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Description), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Install_Date
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Install_Date), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Port_HASU_Summary_Prefix_Length
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Port_HASU_Summary_Prefix_Length), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Port_HASU_Summary_Detail_Prefix_Length
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Port_HASU_Summary_Detail_Prefix_Length), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Linked_Association_Set
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Linked_Association_Set), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_1
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_1), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_2
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_2), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_3
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_3), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_4
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_4), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_5
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_5), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_6
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_6), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_7
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_7), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_8
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_8), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_9
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_9), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_10
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Info_10), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_1
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Date_1), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_2
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Date_2), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_3
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Date_3), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_4
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Date_4), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_5
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Misc_Date_5), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                    End With

                    ' Back in the outer With, .TableName reads from the Switch object rather than
                    ' DBFields, so the name given to DisplayTable comes from a different member
                    ' than the table name passed to each Fill__SingleField call above. It is
                    ' assigned only after all 32 fields have been passed, replacing any name the
                    ' table had before.
                    displaySchema.DisplayTable.TableName = .TableName
                End With

            End Sub

            ''' <summary>
            ''' Follows the same contract as Fill_Switch_InsertUpdate and passes the same 32 fields,
            ''' with the same read-only modes and visibility flags, in the same order. The only
            ''' textual difference is the Fields alias. It is imported as
            ''' Unique.CAIRS.Common.Schema.Switch.Fields, so it names exactly the members the other
            ''' method spells out. The two methods thus build identical argument lists and differ
            ''' only in the displaySchema and displayKey their callers supply.
            ''' </summary>
            Private Sub Fill_Switch_Select(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' As in the insert/update path, the schema left on displaySchema is a new Switch
                ' object, distinct from the temporary one read below. Assigning it discards any
                ' SourceSchema the caller set earlier.
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.Switch()

                ' This temporary Switch serves only to reach DBFields and the table name. It is
                ' fully qualified for the same name-binding reason as in the insert/update method,
                ' since a bare Switch here would mean Keys.Switch.
                With New Unique.CAIRS.Common.Schema.Switch()
                    ' Here .Item and .TableName again refer to DBFields. GUID is still written
                    ' with the full path while the other fields use the Fields alias; both forms
                    ' resolve to the same members. Of the 32 calls, only GUID is
                    ' ForExistingRecords with FalseValue, and the remaining 31 are Editable with
                    ' TrueValue.
                    With .DBFields

                        'GUID
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Unique.CAIRS.Common.Schema.Switch.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)

                        'Manufacturer
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Manufacturer), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch Type
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Type), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Software Load GUID
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.SoftwareLoadGUID), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Name
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Name), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Standard_Set_Preference
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Standard_Set_Preference), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'API_Query_Result_Limit
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.API_Query_Result_Limit), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Cache_Behavior_for_API
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Cache_Behavior_for_API), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Use_Routing
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Use_Routing), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'DSN_Trunk_Route
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.DSN_Trunk_Route), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Commercial_Trunk_Route
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Commercial_Trunk_Route), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Message_Trunk_Route
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Message_Trunk_Route), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Description
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Description), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Install_Date
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Install_Date), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Port_HASU_Summary_Prefix_Length
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Port_HASU_Summary_Prefix_Length), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Port_HASU_Summary_Detail_Prefix_Length
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Port_HASU_Summary_Detail_Prefix_Length), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Linked_Association_Set
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Linked_Association_Set), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_1
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_1), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_2
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_2), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_3
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_3), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_4
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_4), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_5
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_5), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_6
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_6), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_7
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_7), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_8
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_8), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_9
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_9), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Info_10
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Info_10), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_1
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Date_1), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_2
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Date_2), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_3
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Date_3), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_4
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Date_4), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                        'Switch_Misc_Date_5
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Fields.Switch_Misc_Date_5), BaseDisplayCustomization.IsReadonly.Editable, .TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                    End With

                    ' This is read from the Switch object, not DBFields, because the inner With
                    ' has closed. It is set last, after every field call, as in the insert/update
                    ' method, and it overwrites any earlier name on DisplayTable.
                    displaySchema.DisplayTable.TableName = .TableName
                End With

            End Sub

        End Class
    End Class
End Namespace
