' Maps named display keys onto display schemas for a set of record types. Each nested class owns a
' class name and key constants built as ClassName & "." & an ItemNames member. A caller passes a
' DisplaySchemaData and a key to FillDisplaySchema. Some classes set SourceSchema, pick a per-key
' filler with Select Case, call Fill__SingleField once per field, then name DisplayTable. The
' others hand the work to FillDisplaySchemaDefault and use GetDisplayItemClass only to choose the
' display item type for each key. Keys are matched exactly, so a key built from another class name
' or item name reaches the Case Else branch.
Option Explicit On
Option Strict On

Imports Unique.Cairs.Common.Display.Defaults
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Schema.View.InventoryManagementAddress
Imports Unique.Cairs.Common.Schema.View
Imports Unique.Cairs.Common.Display.Functions
Imports Unique.Utilities
Imports Unique.Cairs.Common.Display.Interfaces
Imports Unique.Cairs.Common.Schema.BaseDisplayCustomization.IsReadonly


Namespace Display

    Partial Public Class Keys

        Partial Public Class UCE_DigitsToAdd
            Inherits DisplayClassBase


            ''' <summary>
            ''' Adds every DBField of a fresh UCE_DigitsToAdd record to the display table, all as
            ''' Editable. Only the field whose NameInView matches the GUID entry is hidden. It does
            ''' not touch SourceSchema, so whatever schema the DisplaySchemaData already holds stays
            ''' in place.
            ''' </summary>
            Private Sub Fill_UCE_DigitsToAdd_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                ' The record is created only to read its field list and table name; none of its
                ' values are used.
                Dim tempRecord As New Cairs.Common.Schema.UCE_DigitsToAdd

                ' There is one Fill__SingleField call per schema field, so adding or removing a
                ' field in UCE_DigitsToAdd changes this display without any edit here.
                For Each fld As DBField In tempRecord.DBFields
                    Dim visible As BaseDisplayCustomization.Visibility
                    ' Matching is on NameInView, so the hidden field is found by its view name.
                    ' Every branch assigns visible, so no value carries over from the previous
                    ' field.
                    Select Case fld.NameInView
                        Case tempRecord.Fn(Cairs.Common.Schema.UCE_DigitsToAdd.Fields.GUID)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case Else
                            visible = BaseDisplayCustomization.Visibility.TrueValue
                    End Select
                    ' Visibility is the only argument that varies per field. The read-only setting
                    ' is fixed at Editable, including for the hidden GUID.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, IsReadonly.Editable, tempRecord.TableName, visible)
                Next fld
                ' The display table is named after the record's table, the same name already
                ' passed with each field.
                displaySchema.DisplayTable.TableName = tempRecord.TableName
            End Sub

        End Class

        ''' <summary>
        ''' Display for UCE_DigitsToAddDetails records with two keys, InsertUpdate and List, both
        ''' routed through Fill_UCE_DigitsToAddDetails.
        ''' </summary>
        Public Class UCE_DigitsToAddDetails
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for the key constants below and the value returned by DisplayClassName and
            ''' FriendlyName; changing it changes every key string callers must pass.
            ''' </summary>
            Friend Const ClassName As String = "UCE_DigitsToAddDetails"
            ''' <summary>
            ''' Compile-time concatenation: the key is "UCE_DigitsToAddDetails." followed by
            ''' ItemNames.InsertUpdate, and Fill_UCE_DigitsToAddDetails compares incoming keys
            ''' against it exactly.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & "." & ItemNames.InsertUpdate
            Public Const List As String = ClassName & "." & ItemNames.List

            ''' <summary>
            ''' Returns an empty string, as in each class here.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' All the work happens in Fill_UCE_DigitsToAddDetails, which decides by key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_UCE_DigitsToAddDetails(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' FriendlyName passes through DisplayClassName, so both return ClassName.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_UCE_DigitsToAddDetails(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                ' SourceSchema is replaced before the key is checked. Even an unknown key leaves
                ' the schema object holding a new UCE_DigitsToAddDetails record when the exception
                ' is raised.
                displaySchema.SourceSchema = New Cairs.Common.Schema.UCE_DigitsToAddDetails

                Select Case displayKey
                    Case InsertUpdate
                        Fill_UCE_DigitsToAddDetails_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_UCE_DigitsToAddDetails_List(displaySchema, displayKey)
                    ' Keys from another class or an unlisted item name land here, such as
                    ' "Address." & ItemNames.List passed to this class.
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub
            ''' <summary>
            ''' Walks every DBField of a fresh details record, hiding the record's own GUID and the
            ''' DigitsToAddGUID field and showing the rest, all as Editable.
            ''' </summary>
            Private Sub Fill_UCE_DigitsToAddDetails_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim tempRecord As New Cairs.Common.Schema.UCE_DigitsToAddDetails

                For Each fld As DBField In tempRecord.DBFields
                    Dim visible As BaseDisplayCustomization.Visibility

                    ' Two cases hide the key columns; a details field whose NameInView equals
                    ' neither goes to Case Else and is shown.
                    Select Case fld.NameInView
                        Case tempRecord.Fn(Cairs.Common.Schema.UCE_DigitsToAddDetails.Fields.GUID)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case tempRecord.Fn(Cairs.Common.Schema.UCE_DigitsToAddDetails.Fields.DigitsToAddGUID)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case Else
                            visible = BaseDisplayCustomization.Visibility.TrueValue
                    End Select
                    ' Editable is passed for the hidden key columns as well as the visible ones.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, IsReadonly.Editable, tempRecord.TableName, visible)
                Next fld
                displaySchema.DisplayTable.TableName = tempRecord.TableName
            End Sub
            ''' <summary>
            ''' Uses the same field walk and visibility choices as the InsertUpdate filler, so both
            ''' keys give identical columns. The two bodies are separate, so a change to one leaves
            ''' the other as it was.
            ''' </summary>
            Private Sub Fill_UCE_DigitsToAddDetails_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim tempRecord As New Cairs.Common.Schema.UCE_DigitsToAddDetails


                ' Editable is passed here too, so the list display marks no field read-only.
                For Each fld As DBField In tempRecord.DBFields
                    Dim visible As BaseDisplayCustomization.Visibility

                    Select Case fld.NameInView
                        Case tempRecord.Fn(Cairs.Common.Schema.UCE_DigitsToAddDetails.Fields.GUID)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case tempRecord.Fn(Cairs.Common.Schema.UCE_DigitsToAddDetails.Fields.DigitsToAddGUID)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case Else
                            visible = BaseDisplayCustomization.Visibility.TrueValue
                    End Select
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, IsReadonly.Editable, tempRecord.TableName, visible)
                Next fld
                displaySchema.DisplayTable.TableName = tempRecord.TableName
            End Sub
        End Class

        Partial Public Class CallRecordRejectedUnbilledDefaultAccount
            Inherits DisplayClassBase

            ''' <summary>
            ''' Key prefix; only a List key is defined, so this class answers to one key.
            ''' </summary>
            Friend Const ClassName As String = "CallRecordRejectedUnbilledDefaultAccount"
            Public Const List As String = ClassName & "." & ItemNames.List

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Delegates the whole schema build to the base class's FillDisplaySchemaDefault,
            ''' passing the key on unchanged.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Chooses the display item type for a key. The List key gets a new DisplayList; any
            ''' other key goes to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        ' Creates a new DisplayList on each call, so callers do not share one
                        ' instance.
                        Return New DisplayList
                    Case Else
                        ' Unlisted keys, including an InsertUpdate-style key built with this class
                        ' name, are left to the base class.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class CallRecordRejectedBilledDefaultAccount
            Inherits DisplayClassBase

            ''' <summary>
            ''' Follows the same pattern as CallRecordRejectedUnbilledDefaultAccount: one List key,
            ''' the default schema fill, and a DisplayList for that key.
            ''' </summary>
            Friend Const ClassName As String = "CallRecordRejectedBilledDefaultAccount"
            Public Const List As String = ClassName & "." & ItemNames.List

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Maps the List key to DisplayList; every other key defers to the base
            ''' GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class ImportedCallRecordUnbilledByAccount
            Inherits DisplayClassBase

            ''' <summary>
            ''' One List key; the schema comes from FillDisplaySchemaDefault rather than from a
            ''' field walk in this class.
            ''' </summary>
            Friend Const ClassName As String = "ImportedCallRecordUnbilledByAccount"
            Public Const List As String = ClassName & "." & ItemNames.List

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Makes the same two-way choice as the other default-filled classes: DisplayList for
            ''' List, the base result otherwise.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class ImportedCallRecordBilledByAccount
            Inherits DisplayClassBase

            ''' <summary>
            ''' List-only class like its Unbilled counterpart above; the two differ only in
            ''' ClassName and therefore in their key strings.
            ''' </summary>
            Friend Const ClassName As String = "ImportedCallRecordBilledByAccount"
            Public Const List As String = ClassName & "." & ItemNames.List

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Returns DisplayList for this class's List key; other keys go to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class


        Partial Public Class DynamicEnhancedUnbilledVendorRejectedCalls
            Inherits DisplayClassBase

            ''' <summary>
            ''' Key prefix for a List-only display that relies on FillDisplaySchemaDefault.
            ''' </summary>
            Friend Const ClassName As String = "DynamicEnhancedUnbilledVendorRejectedCalls"
            Public Const List As String = ClassName & "." & ItemNames.List

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Only the List key is mapped here; the rest go to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class DynamicEnhancedUnbilledVendorRejectedCallCharges
            Inherits DisplayClassBase

            ''' <summary>
            ''' This key string differs from the DynamicEnhancedUnbilledVendorRejectedCalls key only
            ''' by class name, so the two never collide.
            ''' </summary>
            Friend Const ClassName As String = "DynamicEnhancedUnbilledVendorRejectedCallCharges"
            Public Const List As String = ClassName & "." & ItemNames.List

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Returns DisplayList for List and uses base handling for any other key.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class DynamicEnhancedBilledVendorCallRejected
            Inherits DisplayClassBase

            ''' <summary>
            ''' Another List-only class; its display item for that key is chosen in
            ''' GetDisplayItemClass below.
            ''' </summary>
            Friend Const ClassName As String = "DynamicEnhancedBilledVendorCallRejected"
            Public Const List As String = ClassName & "." & ItemNames.List

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Maps List to a new DisplayList; anything else goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class DynamicEnhancedBilledVendorCallChargeRejected
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for the single List key; the schema comes from FillDisplaySchemaDefault.
            ''' </summary>
            Friend Const ClassName As String = "DynamicEnhancedBilledVendorCallChargeRejected"
            Public Const List As String = ClassName & "." & ItemNames.List

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Follows the same mapping as the other List-only classes in this group.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class QTel5000RateData
            Inherits DisplayClassBase

            ''' <summary>
            ''' Unlike the List-only classes, this one defines both a List key and an InsertUpdate
            ''' key.
            ''' </summary>
            Friend Const ClassName As String = "QTel5000RateData"
            Public Const List As String = ClassName & "." & ItemNames.List
            ''' <summary>
            ''' The InsertUpdate key, which GetDisplayItemClass maps to DisplayInsertUpdate.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & "." & ItemNames.InsertUpdate

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Maps two keys: List to a new DisplayList and InsertUpdate to a new
            ''' DisplayInsertUpdate. Any other key falls to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class QTelCallDataRateMapping
            Inherits DisplayClassBase

            ''' <summary>
            ''' Uses the same two-key layout as QTel5000RateData, with its own class name as prefix.
            ''' </summary>
            Friend Const ClassName As String = "QTelCallDataRateMapping"
            Public Const List As String = ClassName & "." & ItemNames.List
            Public Const InsertUpdate As String = ClassName & "." & ItemNames.InsertUpdate

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Follows the same mapping as QTel5000RateData: DisplayList, DisplayInsertUpdate, or
            ''' the base result.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        ''<Summary>
        ''Sourced from Address
        ''</Summary>
        Public Class Address
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for the two keys that Fill_AddressMain checks.
            ''' </summary>
            Friend Const ClassName As String = "Address"
            Public Const List As String = ClassName & "." & ItemNames.List
            Public Const InsertUpdate As String = ClassName & "." & ItemNames.InsertUpdate

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Routes both keys through Fill_AddressMain; this class does not override
            ''' GetDisplayItemClass.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_AddressMain(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Sets SourceSchema to a new Address record, then picks the filler by key. The List
            ''' filler later replaces that SourceSchema with a view.
            ''' </summary>
            Private Sub Fill_AddressMain(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Cairs.Common.Schema.Address
                Select Case displayKey
                    Case InsertUpdate
                        Fill_Address_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_Address_List(displaySchema, displayKey)
                    ' Any other key raises through ThrowDisplayItemClassNotFoundException after
                    ' SourceSchema has already been set.
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub
            ''' <summary>
            ''' Adds every DBField of an Address record, with one GUID test driving both flags. The
            ''' GUID field goes in with read-only True and visible False; every other field goes in
            ''' with read-only False and visible True.
            ''' </summary>
            Private Sub Fill_Address_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)

                Dim tempRecord As New Cairs.Common.Schema.Address
                For Each fld As DBField In tempRecord.DBFields
                    ' Tests PermName against the literal "GUID", while the List filler compares
                    ' with DataModelKey.Record.GUID; each test must match the field's PermName for
                    ' the GUID to be hidden.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, _
                    FillReadOnlyBooleanToEnum(fld.PermName = "GUID"), tempRecord.TableName, _
                    FillVisibleBooleanToEnum(fld.PermName <> "GUID"))
                Next
                displaySchema.DisplayTable.TableName = tempRecord.TableName
            End Sub
            ''' <summary>
            ''' Builds the list from BillingAccountAddressView, not the Address table, walking its
            ''' ViewFields and naming the table after the view.
            ''' </summary>
            Private Sub Fill_Address_List(ByVal displayschema As DisplaySchemaData, ByVal displayKey As String)
                ' Overwrites the Address schema set by Fill_AddressMain, so for the List key the
                ' source schema is the view. This instance and tempRecord below are separate
                ' objects.
                displayschema.SourceSchema = New BillingAccountAddressView()
                Dim tempRecord As New BillingAccountAddressView
                ' Walks ViewFields rather than DBFields, since the source here is a view.
                For Each fld As DBField In tempRecord.ViewFields
                    ' Uses the same flag pairing as InsertUpdate: a field whose PermName equals
                    ' the Record.GUID key gets read-only True and visible False. The view name is
                    ' passed as the table name for each field.
                    Fill__SingleField(displayschema.DisplayTable, displayKey, fld, _
                    FillReadOnlyBooleanToEnum(fld.PermName = Unique.CoreBase.DataModelKey.Record.GUID), tempRecord.ViewName, _
                    FillVisibleBooleanToEnum(fld.PermName <> Unique.CoreBase.DataModelKey.Record.GUID))
                Next
                ' The display table takes the view name, matching the name given to each field.
                displayschema.DisplayTable.TableName = tempRecord.ViewName
            End Sub

        End Class

        Partial Public Class AddressType
            Inherits DisplayClassBase

            ''' <summary>
            ''' Defines List and InsertUpdate keys, both served by FillDisplaySchemaDefault.
            ''' </summary>
            Friend Const ClassName As String = "AddressType"
            Public Const List As String = ClassName & "." & ItemNames.List
            Public Const InsertUpdate As String = ClassName & "." & ItemNames.InsertUpdate

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps List to DisplayList and InsertUpdate to DisplayInsertUpdate; anything else goes
            ''' to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        ''<Summary>
        ''Sourced from ArchiveHistory
        ''</Summary>
        Public Class ArchiveHistory
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for the two keys handled in Fill_ArchiveHistory.
            ''' </summary>
            Friend Const ClassName As String = "ArchiveHistory"
            Public Const List As String = ClassName & "." & ItemNames.List
            Public Const InsertUpdate As String = ClassName & "." & ItemNames.InsertUpdate

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' All schema work is done in Fill_ArchiveHistory.
                Fill_ArchiveHistory(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' Sets SourceSchema to a new ArchiveHistory record, then selects the filler; an
            ''' unknown key throws after that assignment.
            ''' </summary>
            Private Sub Fill_ArchiveHistory(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Cairs.Common.Schema.ArchiveHistory
                Select Case displayKey
                    Case InsertUpdate
                        Fill_ArchiveHistory_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_ArchiveHistory_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub
            ''' <summary>
            ''' Follows the same scheme as the Address InsertUpdate filler: each DBField is added,
            ''' GUID is read-only and hidden by its PermName, and the rest are editable and visible.
            ''' </summary>
            Private Sub Fill_ArchiveHistory_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)

                Dim tempRecord As New Cairs.Common.Schema.ArchiveHistory
                For Each fld As DBField In tempRecord.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, _
                    FillReadOnlyBooleanToEnum(fld.PermName = "GUID"), tempRecord.TableName, _
                    FillVisibleBooleanToEnum(fld.PermName <> "GUID"))
                Next
                displaySchema.DisplayTable.TableName = tempRecord.TableName
            End Sub

            ''' <summary>
            ''' Adds a fixed set of ten fields one by one instead of walking DBFields. A field added
            ''' to the ArchiveHistory schema does not appear in this list until a call is added
            ''' here.
            ''' </summary>
            Private Sub Fill_ArchiveHistory_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)

                Dim tempRecord As New Cairs.Common.Schema.ArchiveHistory
                ' Replaces the record set by Fill_ArchiveHistory with this instance, so
                ' SourceSchema and the record the fields are read from are the same object.
                displaySchema.SourceSchema = tempRecord
                ' Every call passes ForExistingRecords as the read-only setting. The GUID field is
                ' added but hidden; the other nine are visible.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.GUID), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                ' The remaining calls differ only in the Fields member passed to DBFieldItem; to
                ' add a column, copy one of these with another member.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.User_GUID), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.Is_Archive), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.Archive_Date), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.Number_Of_Records), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.Call_Type), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.From_Date), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.To_Date), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.Elapsed_Time), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                ' Status is the last of the ten fields added to this list.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tempRecord.DBFieldItem(Cairs.Common.Schema.ArchiveHistory.Fields.Status), ForExistingRecords, tempRecord.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                ' Named after the ArchiveHistory table, as in the InsertUpdate filler.
                displaySchema.DisplayTable.TableName = tempRecord.TableName
            End Sub

        End Class

        Partial Public Class AssignedInventoryReportFuture
            Inherits DisplayClassBase
            ''' <summary>
            ''' Prefix for the single List key below; this class overrides only Description and
            ''' DisplayClassName.
            ''' </summary>
            Friend Const ClassName As String = "AssignedInventoryReportFuture"

            ''' <summary>
            ''' The key string callers pass for this class's list display.
            ''' </summary>
            Public Const List As String = ClassName & "." & ItemNames.List

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Returns ClassName, the same prefix used to build List.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

        End Class

    End Class

End Namespace
