' Declares the screen settings that the display framework reads for each record type, through
' overrides of DisplayClassBase and DisplayItemBase. Each entity is a nested class holding one
' item per screen, an insert/update item, a list item or both, and each item binds its schema or
' view as the generic argument and returns InsertUpdate or List from DisplayKey. Fill passes the
' incoming display schema and key straight on to one of three base helpers, Fill_SkipGuidDataType,
' Fill_SkipGuidField or Fill_CustomList, along with a read-only option. The other overrides are
' getters that build their value on every call: sort columns, a parent GUID column or
' String.Empty, a SkipFillSchema flag, and sometimes an auto-fill map. No fields are declared
' anywhere, so nothing is shared between items or between calls, and the order in which the
' framework reads them does not matter here.
Imports Unique.CAIRS.Common.Schema

Namespace Display
''' <summary>
''' Acts only as a container for the per-entity classes below. Each one inherits DisplayClassBase
''' and nests DisplayItemBase subclasses named for their screen, such as DisplayInsertUpdate,
''' DisplayList, DisplayListByAddress or DisplayBulkInsertUpdate.
''' </summary>
Public Class Keys
    ''' <summary>
    ''' The insert/update item here overrides GetAutoFillFields and nothing else, so its DisplayKey,
    ''' Fill, OrderByFields and SkipFillSchema are whatever DisplayItemBase supplies. The list item
    ''' sets all of them explicitly.
    ''' </summary>
    Public Class CALTETIXTelephonyArea
        Inherits Interfaces.DisplayClassBase

#Region "Insert Update"
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXTelephonyArea)
            ''' <summary>
            ''' Builds a new dictionary on every call, so no caller can change what a later call
            ''' returns.
            ''' </summary>
            Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
                Dim returnVal As New Dictionary(Of String, AutoFillField)
                ' The area name is the one field marked Never here. Each field may be added only
                ' once, because Dictionary.Add throws ArgumentException on a key it already holds.
                returnVal.Add(Fn(Schema.CALTETIXTelephonyArea.Fields.CALTETIX_Telephony_Area_Name), New AutoFillField(AutoFillField.FillOption.Never))

                ' This call comes after the Never entry. If it ran first and had already put the
                ' area name in, the Add above would throw.
                AutoFillFields_AddMissingFields(returnVal, AutoFillField.FillOption.Always)
                Return returnVal
            End Function
        End Class
#End Region

        ''' <summary>
        ''' The only screen of this entity with its own DisplayKey, so its settings are the ones the
        ''' list uses.
        ''' </summary>
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXTelephonyArea)
            ''' <summary>
            ''' List and InsertUpdate are inherited members of the base class. Every item in this
            ''' file returns one of the two.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' ForExistingRecords is the option every list item in this file passes, except
                ' CALTETIXStationAddress.DisplayList and CALTETIXSetType.DisplayList, which pass
                ' Editable.
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' String.Empty means no parent column is named. The child lists further down
                    ' return a GUID column of their bound type instead.
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts by the area name alone. The array literal is created on each read, so
                    ' modifying a returned array has no effect on the next read.
                    Return {Fn(Schema.CALTETIXTelephonyArea.Fields.CALTETIX_Telephony_Area_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' Among the lists that return String.Empty as their parent column,
                    ' CALTETIXLan's is the only one that returns False here.
                    Return True
                End Get
            End Property

        End Class

    End Class
    ''' <summary>
    ''' Both screens sort by LAN name and pass ForExistingRecords. Neither overrides
    ''' GetAutoFillFields, so auto-fill for this entity is the base class's.
    ''' </summary>
    Public Class CALTETIXLan
        Inherits Interfaces.DisplayClassBase
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXLan)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The insert/update item uses Fill_SkipGuidField, while the list item below uses
                ' Fill_SkipGuidDataType. The helper is chosen per screen, not per entity.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {Fn(Schema.CALTETIXLan.Fields.CALTETIX_LAN_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False on both screens of this entity, unlike the True that the lists of
                    ' CALTETIXTelephonyArea, CALTETIXAddress and CALTETIXZone return.
                    Return False
                End Get
            End Property
        End Class
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXLan)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' String.Empty, the same as the other lists that are not tied to a parent
                    ' column.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {Fn(Schema.CALTETIXLan.Fields.CALTETIX_LAN_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' CALTETIXZone and CALTETIXUser repeat this layout. Insert/update goes through Fill_CustomList
    ''' with one per-field entry for SwitchGUID, name-like fields are excluded from auto-fill, and
    ''' the insert screen sorts by GUID while the list sorts by a readable field.
    ''' </summary>
    Public Class CALTETIXAddress
        Inherits Interfaces.DisplayClassBase
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXAddress)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The map is keyed by field, so each key may appear only once. A second Add of the
                ' same field throws before Fill_CustomList is reached.
                Dim customOptions As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' SwitchGUID is the only field given its own option. Every other field is left to
                ' whatever Fill_CustomList does with the NewEditable argument passed below.
                customOptions.Add(Fn(Schema.CALTETIXAddress.Fields.SwitchGUID), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting())

                Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable(), customOptions)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Insert/update sorts by GUID, while the list item sorts by address number.
                    ' The two getters are independent, so changing one does not change the other.
                    Return {Fn(Schema.CALTETIXAddress.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
            ''' <summary>
            ''' Three fields are marked Never and all remaining fields are added as Always. Dropping
            ''' one of the three Adds moves that field into the Always group.
            ''' </summary>
            Public Overrides Function GetAutoFillFields() As Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
                Dim returnVal As New Dictionary(Of String, AutoFillField)
                returnVal.Add(Fn(Schema.CALTETIXAddress.Fields.CALTETIX_Address_First_Name), New AutoFillField(AutoFillField.FillOption.Never))
                returnVal.Add(Fn(Schema.CALTETIXAddress.Fields.CALTETIX_Address_Last_Name), New AutoFillField(AutoFillField.FillOption.Never))
                ' The three keys are different fields, so none of the Adds collides with another.
                returnVal.Add(Fn(Schema.CALTETIXAddress.Fields.CALTETIX_Address_Number), New AutoFillField(AutoFillField.FillOption.Never))

                ' Must come after the three Never entries, as in CALTETIXTelephonyArea.
                AutoFillFields_AddMissingFields(returnVal, AutoFillField.FillOption.Always)
                Return returnVal
            End Function
        End Class
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXAddress)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Uses the same helper and option as the lists of CALTETIXTelephonyArea,
                ' CALTETIXLan and CALTETIXZone.
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The list sorts by address number, which is also the sort key of the
                    ' address-linked views further down.
                    Return {Fn(Schema.CALTETIXAddress.Fields.CALTETIX_Address_Number)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True, as in the Zone and TelephonyArea lists.
                    Return True
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Same layout as CALTETIXAddress. The switch is fixed after creation, the zone name is typed, the
    ''' insert screen sorts by GUID and the list sorts by zone name.
    ''' </summary>
    Public Class CALTETIXZone
        Inherits Interfaces.DisplayClassBase
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXZone)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            ''' <summary>
            ''' Same one-entry option map as CALTETIXAddress, keyed through this schema's own
            ''' SwitchGUID field.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim customOptions As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                customOptions.Add(Fn(Schema.CALTETIXZone.Fields.SwitchGUID), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting())

                Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable(), customOptions)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {Fn(Schema.CALTETIXZone.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
            ''' <summary>
            ''' Only the zone name is held back from auto-fill. Every field the helper adds
            ''' afterwards gets Always.
            ''' </summary>
            Public Overrides Function GetAutoFillFields() As Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
                Dim returnVal As New Dictionary(Of String, AutoFillField)
                returnVal.Add(Fn(Schema.CALTETIXZone.Fields.CALTETIX_Zone_Name), New AutoFillField(AutoFillField.FillOption.Never))

                AutoFillFields_AddMissingFields(returnVal, AutoFillField.FillOption.Always)
                Return returnVal
            End Function
        End Class
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXZone)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {Fn(Schema.CALTETIXZone.Fields.CALTETIX_Zone_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Follows the Address and Zone layout, but its list is tied to a parent through
    ''' CALTETIXUserProfileGUID and sorts on two columns.
    ''' </summary>
    Public Class CALTETIXUser
        Inherits Interfaces.DisplayClassBase
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXUser)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim customOptions As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' Again SwitchGUID is the only per-field entry, and it gets
                ' NewReadOnlyForExisting.
                customOptions.Add(Fn(Schema.CALTETIXUser.Fields.SwitchGUID), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting())

                Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable(), customOptions)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {Fn(Schema.CALTETIXUser.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
            Public Overrides Function GetAutoFillFields() As Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
                Dim returnVal As New Dictionary(Of String, AutoFillField)
                ' The domain name is the one field kept out of auto-fill for users. First and last
                ' name are left to the Always entries the helper adds.
                returnVal.Add(Fn(Schema.CALTETIXUser.Fields.CALTETIX_User_Domain_Name), New AutoFillField(AutoFillField.FillOption.Never))

                AutoFillFields_AddMissingFields(returnVal, AutoFillField.FillOption.Always)
                Return returnVal
            End Function
        End Class
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXUser)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The list shows only the users whose CALTETIXUserProfileGUID matches the parent
                    ' record.
                    Return Fn(Schema.CALTETIXUser.Fields.CALTETIXUserProfileGUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Two sort keys, read in array order. Users with the same first name are
                    ' ordered by last name, so (Ann, Lee) comes before (Ann, Moss).
                    ' CALTETIXAddressUsers sorts by first name alone.
                    Return {Fn(Schema.CALTETIXUser.Fields.CALTETIX_User_First_Name), Fn(Schema.CALTETIXUser.Fields.CALTETIX_User_Last_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True, although the insert/update item of this entity returns False.
                    Return True
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' Works on the CALTETIXUserAddressAssoc schema. It has only an insert screen.
    ''' </summary>
    Public Class CALTETIXUserAddressAssocTemplate
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' The class is named ...Template, but this item binds Schema.CALTETIXUserAddressAssoc
        ''' directly.
        ''' </summary>
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXUserAddressAssoc)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Only this item and CALTETIXStationAddress.DisplayBulkInsertUpdate call
                ' Fill_SkipGuidDataType for an insert/update screen. Both pass Editable rather
                ' than ForExistingRecords.
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts by GUID, like the other insert items that have no readable sort field
                    ' of their own.
                    Return {Fn(Schema.CALTETIXUserAddressAssoc.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False, like most insert/update items.
                    Return False
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' List only. It is shown under an address, with rows linked to it through CALTETIXAddressGUID and
    ''' sorted by address number.
    ''' </summary>
    Public Class CALTETIXStationAddressAssocView
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' The class name differs from the usual DisplayList, but DisplayKey still returns List,
        ''' the same value as every other list item.
        ''' </summary>
        Class DisplayListByAddress
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CALTETIXStationAddressAssocView)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' ForExistingRecords, with the helper that skips by data type, as in the other
                ' lists bound to views.
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return Fn(Schema.View.CALTETIXStationAddressAssocView.Fields.CALTETIXAddressGUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {Fn(Schema.View.CALTETIXStationAddressAssocView.Fields.CALTETIX_Address_Number)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True, as in all other view-bound lists in this file.
                    Return True
                End Get
            End Property
        End Class

    End Class
    ''' <summary>
    ''' Three screens over CALTETIXStationAddressAssoc, all using the same two-key sort.
    ''' </summary>
    Public Class CALTETIXStationAddress
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Reports InsertUpdate, the same key as DisplayInsertUpdate below, so the two items are
        ''' told apart by class, not by DisplayKey. They differ in Fill: Fill_SkipGuidDataType with
        ''' Editable here, against Fill_SkipGuidField with ForExistingRecords there.
        ''' </summary>
        Class DisplayBulkInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXStationAddressAssoc)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Each column name has " DESC" appended, so whatever reads this array must
                    ' accept a direction after the name. If the flags sort true above false, rows
                    ' (primary, owner) = (1,0), (0,1), (1,1) come out as (1,1), (1,0), (0,1).
                    Return {Fn(Schema.CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Is_Primary_Address) & " DESC", Fn(Schema.CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Is_Owner) & " DESC"}

                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False on all three items of this entity.
                    Return False
                End Get
            End Property
        End Class
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXStationAddressAssoc)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The only item of this entity that passes ForExistingRecords. The bulk item and
                ' the list both pass Editable.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The same two-key array is written out in all three items, so a change to the
                    ' sort has to be made in each one.
                    Return {Fn(Schema.CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Is_Primary_Address) & " DESC", Fn(Schema.CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Is_Owner) & " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXStationAddressAssoc)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable, combined with Fill_SkipGuidField. This is one of only two list items
                ' in the file that pass Editable, the other being CALTETIXSetType.DisplayList.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Rows are scoped to one station through CALTETIXStationGUID.
                    Return Fn(Schema.CALTETIXStationAddressAssoc.Fields.CALTETIXStationGUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {Fn(Schema.CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Is_Primary_Address) & " DESC", Fn(Schema.CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Is_Owner) & " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False, unlike the True that most other lists tied to a parent return.
                    Return False
                End Get
            End Property
        End Class


    End Class
    ''' <summary>
    ''' Both screens bind the CALTETIXUserAddressAssocView view, use Fill_SkipGuidField, sort by
    ''' address number and return True for SkipFillSchema. They differ only in the read-only option:
    ''' Editable on insert/update, ForExistingRecords on the list.
    ''' </summary>
    Public Class CALTETIXUserAddressAssocView
        Inherits Interfaces.DisplayClassBase

        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CALTETIXUserAddressAssocView)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable, so this insert screen does not take the ForExistingRecords option that
                ' the list item below passes.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts by address number, the same field as the list item.
                    Return {Fn(Schema.View.CALTETIXUserAddressAssocView.Fields.CALTETIX_Address_Number)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' Among the insert/update items that override this, only this one and those of
                    ' CALTETIXAddressStations and CALTETIXAddressUsers return True.
                    Return True
                End Get
            End Property
        End Class
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CALTETIXUserAddressAssocView)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Fill_SkipGuidField, where the other view-bound lists call Fill_SkipGuidDataType.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Rows are scoped to one user through CALTETIXUserGUID.
                    Return Fn(Schema.View.CALTETIXUserAddressAssocView.Fields.CALTETIXUserGUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same sort as the insert/update item of this entity.
                    Return {Fn(Schema.View.CALTETIXUserAddressAssocView.Fields.CALTETIX_Address_Number)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' The insert screen works on CALTETIXUserWithAddressAssoc, while the list works on the
    ''' CALTETIXUserAddresses view.
    ''' </summary>
    Public Class CALTETIXUserAddresses
        Inherits Interfaces.DisplayClassBase
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CALTETIXUserWithAddressAssoc)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' NewHidden is read once, and that result is stored under both GUID keys.
                Dim customHidden As Interfaces.DisplayItemBase.CustomListFieldOptions = Interfaces.DisplayItemBase.CustomListFieldOptions.NewHidden
                Dim customOptions As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' These keys come from CALTETIXUserAddressAssoc.Fields via ToString, not from Fn on the
                ' bound schema. They must therefore match column names of CALTETIXUserWithAddressAssoc.
                customOptions.Add(Schema.CALTETIXUserAddressAssoc.Fields.CALTETIXAddressGUID.ToString, customHidden)
                ' The two keys are different fields, so the Adds cannot collide. Adding either one
                ' a second time would throw.
                customOptions.Add(Schema.CALTETIXUserAddressAssoc.Fields.CALTETIXUserGUID.ToString, customHidden)

                ' Fields other than the two hidden GUIDs are left to Fill_CustomList with the
                ' NewEditable argument.
                Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable(), customOptions)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' A literal "GUID" is used here instead of a Fields member, so it is not
                    ' checked at compile time and must exactly match a column of
                    ' CALTETIXUserWithAddressAssoc.
                    Return {"GUID"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Bound to a different view than the insert/update item above, so the columns named in
        ''' each item must be checked against its own bound type.
        ''' </summary>
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CALTETIXUserAddresses)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' ForExistingRecords, although the insert item of this entity uses
                ' Fill_CustomList.
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Rows are scoped to one user through CALTETIXUserGUID.
                    Return Fn(Schema.View.CALTETIXUserAddresses.Fields.CALTETIXUserGUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts by address number, as do the other address-linked lists.
                    Return {Fn(Schema.View.CALTETIXUserAddresses.Fields.CALTETIX_Address_Number)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' Stations under an address. Both screens sort by station name, and the list is scoped through
    ''' CALTETIXAddressGUID.
    ''' </summary>
    Public Class CALTETIXAddressStations
        Inherits Interfaces.DisplayClassBase
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CALTETIXAddressStations)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Fill_SkipGuidField with ForExistingRecords, the same call that
                ' CALTETIXAddressUsers uses for its insert item.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts by station name, the same key the list item uses.
                    Return {Fn(Schema.View.CALTETIXAddressStations.Fields.CALTETIX_Station_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True on both screens of this entity.
                    Return True
                End Get
            End Property
        End Class
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CALTETIXAddressStations)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The list is tied to a parent through CALTETIXAddressGUID, the same column
                    ' name used by CALTETIXStationAddressAssocView and CALTETIXAddressUsers.
                    Return Fn(Schema.View.CALTETIXAddressStations.Fields.CALTETIXAddressGUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {Fn(Schema.View.CALTETIXAddressStations.Fields.CALTETIX_Station_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' Users under an address, scoped through CALTETIXAddressGUID. Sorting is by first name only, unlike
    ''' the CALTETIXUser list, which also uses last name.
    ''' </summary>
    Public Class CALTETIXAddressUsers
        Inherits Interfaces.DisplayClassBase
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CALTETIXAddressUsers)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The same helper and option as CALTETIXAddressStations' insert item.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' A single sort key, so users who share a first name have no tie-breaker set
                    ' here.
                    Return {Fn(Schema.View.CALTETIXAddressUsers.Fields.CALTETIX_User_First_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CALTETIXAddressUsers)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The list is tied to an address through the view's CALTETIXAddressGUID
                    ' column.
                    Return Fn(Schema.View.CALTETIXAddressUsers.Fields.CALTETIXAddressGUID)
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {Fn(Schema.View.CALTETIXAddressUsers.Fields.CALTETIX_User_First_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True, matching the insert item of this entity.
                    Return True
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' Works on the CALTETIXSetTypeOrUserAgent schema.
    ''' </summary>
    Public Class CALTETIXSetType
        Inherits Interfaces.DisplayClassBase
        Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXSetTypeOrUserAgent)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' ForExistingRecords on this insert screen, while the list item below passes
                ' Editable.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts by GUID, since no name field of CALTETIXSetTypeOrUserAgent is used
                    ' here.
                    Return {Fn(Schema.CALTETIXSetTypeOrUserAgent.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False, like the other insert items that bind a schema instead of a view.
                    Return False
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Overrides only DisplayKey and Fill. ParentGUIDFieldName, OrderByFields and
        ''' SkipFillSchema come from DisplayItemBase as they stand.
        ''' </summary>
        Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CALTETIXSetTypeOrUserAgent)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Editable with Fill_SkipGuidField, the same pair that
                ' CALTETIXStationAddress.DisplayList uses.
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

        End Class
    End Class
End Class
End Namespace
