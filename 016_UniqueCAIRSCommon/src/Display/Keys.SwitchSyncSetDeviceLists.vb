' Registers which columns of three switch-sync sources go into a display table for a given display
' key. Each method builds one source schema, attaches it to the display schema, and passes its
' fields one by one to Keys.Fill__SingleField. Each call passes the display table, the key, a
' field descriptor taken from the source, the ALWAYS setting, the source's table or view name and
' a DS visibility value. The methods share no state; all they touch is the DisplaySchemaData they
' receive. Each method assigns the source first and renames the display table after the source
' only once every field has been added.
Imports Unique.CAIRS.Common.Schema.EnumHelper
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly
Imports DS = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
Imports Unique.CAIRS.Common.Interfaces
Imports Unique.Utilities

Namespace Display
    Partial Public Class Keys
        Partial Public Class SwitchSync
            Inherits Interfaces.DisplayClassBase


            ''' <summary>
            ''' Describes set devices from the switch-side table. A new SwitchSync_EWSD_SetDevice
            ''' supplies the field descriptors, read through its indexer with members of its Fields
            ''' list, and also the table name passed with every entry. Of the 27 fields passed, 7
            ''' carry DS.FALSE_VAL and 20 carry DS.TRUE_VAL, so the flag chosen on each line is the
            ''' only thing that sets one column apart from another.
            ''' </summary>
            Private Sub Fill_SwitchSync_SetDeviceSync_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim setDevice = New Schema.SwitchSync_EWSD_SetDevice
                ' The same instance is set as SourceSchema and used for every descriptor below, so
                ' the recorded schema and the registered fields come from one object; swapping it
                ' for only some lines would make them disagree.
                displaySchema.SourceSchema = setDevice

                With setDevice.DBFields

                    ' The row identifier, the owning switch link and DataSame open the list with
                    ' DS.FALSE_VAL.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.GUID), ALWAYS, setDevice.TableName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.SwitchGUID), ALWAYS, setDevice.TableName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.DataSame), ALWAYS, setDevice.TableName, DS.FALSE_VAL)
                    ' Port_Name, Set_Category and Directory_Number are the first fields passed
                    ' with DS.TRUE_VAL.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Port_Name), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Set_Category), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Directory_Number), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    ' SetTypeGUID and SetMainGUID stay DS.FALSE_VAL, but the line class code GUIDs
                    ' further down are passed with DS.TRUE_VAL, so a GUID-style name alone does
                    ' not decide the flag.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.SetTypeGUID), ALWAYS, setDevice.TableName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.SetMainGUID), ALWAYS, setDevice.TableName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Set_Name_In_Switch), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Button_Number), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Call_Appearance_Number), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Manufacturer_Feature_Name), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.LineClassCodeGUID), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.LCCAccessGUID), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.LCCRestrictionGUID), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.DataLineClassCodeGUID), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.DataLCCAccessGUID), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.DataLCCRestrictionGUID), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.FKMName), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Call_Pickup_Group), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Intercom_Group), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.CXGRP), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.RAX), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Ring_Type), ALWAYS, setDevice.TableName, DS.TRUE_VAL)
                    ' The list ends with Set_Manufacturer and Status flagged DS.FALSE_VAL and
                    ' Notes as the last DS.TRUE_VAL field. Adding a field means adding another
                    ' call with the same display key and table name arguments.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Set_Manufacturer), ALWAYS, setDevice.TableName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Status), ALWAYS, setDevice.TableName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, setDevice(setDevice.Fields.Notes), ALWAYS, setDevice.TableName, DS.TRUE_VAL)

                End With

                ' The display table is renamed to the set-device table name only after all fields
                ' are in, and that name then matches the name given with every field above.
                displaySchema.DisplayTable.TableName = setDevice.TableName
            End Sub


            ''' <summary>
            ''' Describes the CAIRS-side set device list through the SwitchSyncNSetDeviceList view
            ''' rather than a table, so descriptors come from ViewFieldItem and the name from
            ''' ViewName. It passes 31 fields, 10 with DS.FALSE_VAL and 21 with DS.TRUE_VAL. It
            ''' covers many of the switch-side columns plus view-only ones such as SiteGUID,
            ''' SetTemplateGUID, Feature_Name and Intercom_Address.
            ''' </summary>
            Private Sub Fill_SwitchSync_CairsSetDeviceInfo_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim setDevice = New Schema.View.SwitchSyncNSetDeviceList
                ' As in the table-based list, one view instance is both the recorded SourceSchema
                ' and the provider of every descriptor below.
                displaySchema.SourceSchema = setDevice

                With setDevice

                    ' Inside the With block the leading dot binds ViewFieldItem to this view
                    ' instance, while each field constant is read through the view type's name, so
                    ' every descriptor pairs this instance with a type-level field name.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.DirectoryLineGUID), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.NumberPlanListingGUID), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    ' SiteGUID is DS.TRUE_VAL here, while the surrounding GUIDs for the directory
                    ' line, listing and switch are DS.FALSE_VAL.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.SiteGUID), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.PrimaryDirectoryLineListingGUID), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.SetGUID), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.SetTypeGUID), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.SetTemplateGUID), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Set_Name_In_Switch), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    ' Set_Category is DS.FALSE_VAL here, though the switch-side list passes it
                    ' with DS.TRUE_VAL. The two lists set their flags independently, so a change
                    ' made to one list must be copied to the other by hand.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Set_Category), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Button_Number), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Call_Appearance_Number), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    ' Feature_Name, Switch_Feature_Text and Category are flagged DS.FALSE_VAL,
                    ' while Manufacturer_Feature_Name between them is DS.TRUE_VAL.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Feature_Name), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Manufacturer_Feature_Name), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Switch_Feature_Text), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Category), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.LineClassCodeGUID), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    ' The view exposes access and restriction as LCC_Access and LCC_Restriction,
                    ' where the table list used LCCAccessGUID and LCCRestrictionGUID; both are
                    ' passed with DS.TRUE_VAL.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.LCC_Access), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.LCC_Restriction), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.DataLineClassCodeGUID), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Data_LCC_Access), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Data_LCC_Restriction), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.FKMName), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.CallPickUp_GroupName), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Intercom_GroupName), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    ' Intercom_Address is the only intercom field here flagged DS.FALSE_VAL; the
                    ' group name just above uses DS.TRUE_VAL.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Intercom_Address), ALWAYS, setDevice.ViewName, DS.FALSE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.CXGRP), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.RAX), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.SwitchSyncNSetDeviceList.Fields.Ring_Type), ALWAYS, setDevice.ViewName, DS.TRUE_VAL)

                End With

                ' The display table is named after the view, not a base table, so its name matches
                ' the view name supplied with each field entry.
                displaySchema.DisplayTable.TableName = setDevice.ViewName
            End Sub

            ''' <summary>
            ''' Describes the feature-to-manufacturer mapping view with four fields, all passed with
            ''' DS.TRUE_VAL, in the same order of steps as the two set device lists: assign the
            ''' source, add the fields, rename the table.
            ''' </summary>
            Private Sub Fill_SwitchSync_CairsFeatureManufacturer_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim fkmView = New Schema.View.FkmFeatureManufacturer()
                displaySchema.SourceSchema = fkmView

                With fkmView

                    ' Switch_Type comes first, so this list carries the switch type next to each
                    ' feature and manufacturer feature name pair.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.FkmFeatureManufacturer.Fields.Switch_Type), ALWAYS, fkmView.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.FkmFeatureManufacturer.Fields.Feature_Name), ALWAYS, fkmView.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.FkmFeatureManufacturer.Fields.Manufacturer_Feature_Name), ALWAYS, fkmView.ViewName, DS.TRUE_VAL)
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.FkmFeatureManufacturer.Fields.Category), ALWAYS, fkmView.ViewName, DS.TRUE_VAL)

                End With
                ' As in the other methods, the rename comes last and uses the view name, the same
                ' value passed with each of the four fields above.
                displaySchema.DisplayTable.TableName = fkmView.ViewName
            End Sub
        End Class
    End Class
End Namespace
