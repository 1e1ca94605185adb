' Declares display keys and display-schema fill logic for cell phone, circuit, connection and
' call-record-archive screens, as nested classes of the partial Keys class that each derive from
' DisplayClassBase. Most classes expose string key constants of the form class name, a dot and a
' suffix. A caller passes one of these keys to GetDisplayItemClass to get a new display item
' object, or to FillDisplaySchema to populate a DisplaySchemaData. Most classes hand filling to
' FillDisplaySchemaDefault, while Segment and CircuitAlternateName build their field lists by hand
' and choose read-only and visibility settings per column. Within the Select Case dispatchers, a
' key that matches no constant falls through to MyBase.GetDisplayItemClass or to
' ThrowDisplayItemClassNotFoundException.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.CacheGroup
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

    ''' <summary>
    ''' Set of Display Keys for the Cairs Product
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class Keys

        Partial Public Class CallRecordArchive
            Inherits DisplayClassBase

            ''' <summary>
            ''' Builds the archive list layout from a Schema.CallRecordArchive instance, indexing it
            ''' with the field enumeration of Schema.CallRecord. SourceSchema is assigned before any
            ''' field is added, and DisplayTable.TableName is set last to the archive table name.
            ''' All fourteen fields are registered as ForExistingRecords read-only. Only the GUID is
            ''' passed FalseValue, so thirteen fields, BACGUID through BilledHistoryGUID, are marked
            ''' visible.
            ''' </summary>
            Private Sub Fill_CallRecordArchive_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim src As New Schema.CallRecordArchive


                'Organize DisplayFields
                displaySchema.SourceSchema = src
                ' The record GUID is still passed to Fill__SingleField rather than skipped; it is
                ' marked hidden instead of being left out.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.GUID), _
                                Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.BACGUID), _
                                 Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.Call_Date), _
                               Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.Extension), _
                               Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.Call_Type), _
                              Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.Auth_Code), _
                               Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.Country), _
                              Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.State), _
                                Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.City), _
                                Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.Called_Number), _
                                Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.Trunk), _
                             Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' Cost and Duration get the same read-only and visible settings as the descriptive
                ' fields; nothing in this method formats or converts their values.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.Cost), _
                             Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.Duration), _
                             Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' Unlike the record GUID, BilledHistoryGUID is passed TrueValue, so this
                ' identifier is marked visible.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, src(Schema.CallRecord.Fields.BilledHistoryGUID), _
                             Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, src.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' Naming the display table after src.TableName ties the filled table to the same
                ' archive schema that was assigned to SourceSchema at the start.
                displaySchema.DisplayTable.TableName = src.TableName
            End Sub

        End Class
        Partial Public Class CellPhone
            Inherits DisplayClassBase

            ''' <summary>
            ''' Friend, so it is visible only inside this assembly. DisplayClassName returns it, and
            ''' FriendlyName returns DisplayClassName, so all three change together.
            ''' </summary>
            Friend Const ClassName As String = "CellPhone"
            ''' <summary>
            ''' The keys below are plain strings. GetDisplayItemClass compares the whole string, so
            ''' a key passed in must equal one of these values to reach its specific display item.
            ''' </summary>
            Public Const List As String = "CellPhone.List"
            ''' <summary>
            ''' Although this key sits under the List prefix, it is dispatched on its own to
            ''' DisplayWorkOrderSelect and never to DisplayList. The prefix has no effect on
            ''' dispatch.
            ''' </summary>
            Public Const WorkOrderSelect As String = "CellPhone.List.WorkOrderSelect"
            Public Const InsertUpdate As String = "CellPhone.InsertUpdate"
            ''' <summary>
            ''' The suffix is upper case while the other keys are mixed case. Callers should pass
            ''' this constant rather than retype the string.
            ''' </summary>
            Public Const ListCellPhoneDetails As String = "CellPhone.List.CELLPHONEDETAILS"
            Public Const ListCellPhoneCustomerCodes As String = "CellPhone.List.CellPhoneCustomerCodes"

            ''' <summary>
            ''' Returns an empty string, so this class supplies no description text.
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
            ''' Adds no custom fill steps and passes both arguments unchanged to
            ''' FillDisplaySchemaDefault. The layout for every CellPhone key therefore comes from
            ''' that routine.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Returns DisplayClassName, which returns ClassName, so the friendly name is exactly
            ''' "CellPhone".
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps each of the five CellPhone keys to its own display item type and creates a new
            ''' instance on every call. Adding a key constant above without adding a Case here sends
            ''' that key to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                '=============================================================================================================================
                'Do not put your custom keys below this line that do not regard the Base name(s) above this line.
                '=============================================================================================================================
                Select Case displayKey
                    Case CellPhone.List : Return New DisplayList()
                    Case CellPhone.InsertUpdate : Return New DisplayInsertUpdate()
                    Case CellPhone.WorkOrderSelect : Return New DisplayWorkOrderSelect()
                    Case CellPhone.ListCellPhoneDetails : Return New DisplayListCellPhoneDetails()
                    Case CellPhone.ListCellPhoneCustomerCodes : Return New DisplayListCellPhoneCustomerCodes()
                    ' Any other key falls through to MyBase.GetDisplayItemClass, which decides how
                    ' to treat it. A Nothing key also lands here, because VB compares Nothing as
                    ' an empty string and none of the constants is empty.
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class 'CellPhone

        Partial Public Class CellPhoneType
            Inherits DisplayClassBase

            Friend Const ClassName As String = "CellPhoneType"
            ''' <summary>
            ''' Only two keys are declared for this type, and they are exactly the two cases handled
            ''' in GetDisplayItemClass below.
            ''' </summary>
            Public Const List As String = "CellPhoneType.List"
            Public Const InsertUpdate As String = "CellPhoneType.InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    ' Empty description, as in the other classes of this file.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Both the list and the insert/update layout for this type come from
            ''' FillDisplaySchemaDefault, chosen by the key passed through.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub


            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Dispatch for CellPhoneType: List and InsertUpdate each get a new display item, and
            ''' anything else goes to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                '=============================================================================================================================
                'Do not put your custom keys below this line that do not regard the Base name(s) above this line.
                '=============================================================================================================================
                Select Case displayKey
                    Case CellPhoneType.List : Return New DisplayList()
                    Case CellPhoneType.InsertUpdate : Return New DisplayInsertUpdate()
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class 'CellPhoneType


        Partial Public Class CellPhoneMenuDetailedView
            Inherits DisplayClassBase
            ''' <summary>
            ''' ClassName matches the type name here, which keeps the key prefixes, DisplayClassName
            ''' and FriendlyName consistent with each other.
            ''' </summary>
            Friend Const ClassName As String = "CellPhoneMenuDetailedView"
            Public Const List As String = "CellPhoneMenuDetailedView.List"
            Public Const InsertUpdate As String = "CellPhoneMenuDetailedView.InsertUpdate"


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
            ''' No custom fill is done for this view; the key is handed straight to
            ''' FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same two-key dispatch pattern as CellPhoneType, with unmatched keys going to
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                '=============================================================================================================================
                'Do not put your custom keys below this line that do not regard the Base name(s) above this line.
                '=============================================================================================================================
                Select Case displayKey
                    Case CellPhoneMenuDetailedView.List : Return New DisplayList()
                    Case CellPhoneMenuDetailedView.InsertUpdate : Return New DisplayInsertUpdate()
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class 'CellPhoneMenuDetailedView

        Partial Public Class CircuitType
            Inherits DisplayClassBase
            ''' <summary>
            ''' Key strings for circuit types follow the same ClassName-dot-suffix pattern, written
            ''' out as literals.
            ''' </summary>
            Friend Const ClassName As String = "CircuitType"
            Public Const List As String = "CircuitType.List"
            Public Const InsertUpdate As String = "CircuitType.InsertUpdate"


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
            ''' Circuit type layouts come entirely from FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List and InsertUpdate are recognised here; other keys go to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                '=============================================================================================================================
                'Do not put your custom keys below this line that do not regard the Base name(s) above this line.
                '=============================================================================================================================
                Select Case displayKey
                    Case CircuitType.List : Return New DisplayList()
                    Case CircuitType.InsertUpdate : Return New DisplayInsertUpdate()
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class 'CircuitType

        Partial Public Class Circuit
            Inherits DisplayClassBase

            Friend Const ClassName As String = "Circuit"
            Public Const List As String = "Circuit.List"
            Public Const InsertUpdate As String = "Circuit.InsertUpdate"
            ''' <summary>
            ''' Unlike CellPhone.WorkOrderSelect, this key is not under the List prefix. Dispatch
            ''' compares whole strings, so either form works as long as the constant is used.
            ''' </summary>
            Public Const WorkOrderSelect As String = "Circuit.WorkOrderSelect"
            ''' <summary>
            ''' The four keys below share the "Circuit.List." prefix, but each maps to a different
            ''' display item type, not to DisplayList.
            ''' </summary>
            Public Const ListCircuitOnly As String = "Circuit.List.CircuitOnly"
            Public Const ListCircuitByActiveAccount As String = "Circuit.List.CircuitByActiveAccount"
            Public Const ListCircuitByLocation As String = "Circuit.List.CircuitByLocation"
            Public Const ListCircuitConnectivity As String = "Circuit.List.CircuitConnectivity"
            ''' <summary>
            ''' ListByOrg sits directly under the class name rather than under ".List".
            ''' </summary>
            Public Const ListByOrg As String = "Circuit.ListByOrg"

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
            ''' Every Circuit key, including the filtered list variants, is filled by
            ''' FillDisplaySchemaDefault. Any difference between those layouts must come from how
            ''' that routine treats the key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Eight keys map to eight display item types, with a new object created per call. A
            ''' key missing from this Select Case falls through to the base class even if it is
            ''' declared above.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                '=============================================================================================================================
                'Do not put your custom keys below this line that do not regard the Base name(s) above this line.
                '=============================================================================================================================
                Select Case displayKey
                    Case Circuit.List : Return New DisplayList()
                    Case Circuit.InsertUpdate : Return New DisplayInsertUpdate()
                    Case Circuit.WorkOrderSelect : Return New DisplayWorkOrderSelect()
                    Case Circuit.ListCircuitOnly : Return New DisplayListCircuitOnly()
                    Case Circuit.ListCircuitByActiveAccount : Return New DisplayListCircuitByActiveAccount()
                    Case Circuit.ListCircuitByLocation : Return New DisplayListCircuitByLocation()
                    Case Circuit.ListCircuitConnectivity : Return New DisplayListCircuitConnectivity()
                    Case Circuit.ListByOrg : Return New DisplayListByOrg()
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class 'Circuit

        Partial Public Class CircuitNameTemplate
            Inherits DisplayClassBase
            ''' <summary>
            ''' Circuit name template keys follow the usual two-key pattern.
            ''' </summary>
            Friend Const ClassName As String = "CircuitNameTemplate"
            Public Const List As String = "CircuitNameTemplate.List"
            Public Const InsertUpdate As String = "CircuitNameTemplate.InsertUpdate"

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
            ''' Layout for both name template keys comes from FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List and InsertUpdate are dispatched here, and any other key goes to the base
            ''' implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                '=============================================================================================================================
                'Do not put your custom keys below this line that do not regard the Base name(s) above this line.
                '=============================================================================================================================
                Select Case displayKey
                    Case CircuitNameTemplate.List : Return New DisplayList()
                    Case CircuitNameTemplate.InsertUpdate : Return New DisplayInsertUpdate()
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class 'CircuitNameTemplate

        Partial Public Class Segment
            Inherits DisplayClassBase
            Friend Const ClassName As String = "Segment"
            ''' <summary>
            ''' Built by concatenating ClassName, so the values are "Segment.List" and
            ''' "Segment.InsertUpdate". Both are still compile-time constants and follow any change
            ''' to ClassName.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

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
            ''' Routes to Fill_Segment instead of FillDisplaySchemaDefault, so the Segment layouts
            ''' are defined in this class and the default fill is not called for them.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call Fill_Segment(displaySchema, displayKey)

            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region "Display Fill Functions"
            ''' <summary>
            ''' Sets a Schema.Segment as the source schema first, then dispatches on the key. The
            ''' List branch replaces it with a view schema, and InsertUpdate replaces it with a
            ''' fresh Schema.Segment, so the schema left in place depends on the key. An unmatched
            ''' key reaches ThrowDisplayItemClassNotFoundException with SourceSchema already set and
            ''' no field added.
            ''' </summary>
            Private Sub Fill_Segment(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.Segment()

                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Select Case displayKey
                    Case Segment.List
                        Fill_Segment_List(displaySchema, displayKey)
                    Case Segment.InsertUpdate
                        Fill_Segment_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' List layout reads from the SegmentList view and walks its ViewFields, matching each
            ''' column by NameInView. Every column is ForExistingRecords read-only, and only
            ''' visibility differs: the GUID, the circuit GUID and the cross-connect GUID are
            ''' hidden, and every other column is shown. The display table takes the view name, not
            ''' the Segment table name.
            ''' </summary>
            Private Sub Fill_Segment_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim src As New Schema.View.SegmentList()

                displaySchema.SourceSchema = src

                For Each dbField As DBField In src.ViewFields
                    ' VB keeps a loop-body local's value across iterations, so every branch below
                    ' sets both variables. A new branch that set only one would inherit the
                    ' previous column's setting.
                    Dim visibilityEnum As Schema.BaseDisplayCustomization.Visibility
                    Dim isReadOnly As Schema.BaseDisplayCustomization.IsReadonly
                    ' Cases are tested top to bottom and the first match wins. For example, a
                    ' column named "GUID" is hidden by the first case even if a later expression
                    ' also yields "GUID". The first case is a literal, while the other two names
                    ' come from src.Fn and src.FnAdditional, so they follow whatever naming the
                    ' view schema applies.
                    Select Case dbField.NameInView
                        Case "GUID"
                            visibilityEnum = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case src.Fn(Schema.Segment.Fields.CircuitGUID)
                            visibilityEnum = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' CrossConnectGUID is looked up through the view's AdditionalFields and
                        ' FnAdditional, not through the Segment table's field list.
                        Case src.FnAdditional(Schema.View.SegmentList.AdditionalFields.CrossConnectGUID)
                            visibilityEnum = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' Every column not named above is visible. The read-only setting is the
                        ' same ForExistingRecords used by the hidden cases.
                        Case Else
                            isReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            visibilityEnum = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End Select

                    ' The view name is passed as the source for every field, matching the table
                    ' name assigned after the loop.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, isReadOnly, src.ViewName, visibilityEnum)
                Next

                displaySchema.DisplayTable.TableName = src.ViewName

            End Sub

            ''' <summary>
            ''' Edit layout built from the Segment table's DBFields, matched by PermName against
            ''' src.Fn with True as its second argument. The GUID is hidden and ForExistingRecords
            ''' read-only, and CircuitGUID is visible but also ForExistingRecords read-only. Every
            ''' other field is Editable, so CircuitGUID is the one field that is visible yet not
            ''' Editable.
            ''' </summary>
            Private Sub Fill_Segment_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim src As New Schema.Segment()

                displaySchema.SourceSchema = src

                For Each displayField As DBField In src.DBFields
                    Dim isReadOnly As Schema.BaseDisplayCustomization.IsReadonly
                    Dim visibilityEnum As Schema.BaseDisplayCustomization.Visibility

                    ' Matches on PermName, whereas the list matches on NameInView. A new special
                    ' case must compare against the property this loop uses, or it will never
                    ' match.
                    Select Case displayField.PermName
                        Case src.Fn(Schema.Segment.Fields.GUID, True)
                            isReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            visibilityEnum = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        Case src.Fn(Schema.Segment.Fields.CircuitGUID, True)
                            isReadOnly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            visibilityEnum = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        ' Editable is used only in this branch; no field in the list layout gets
                        ' it.
                        Case Else
                            isReadOnly = Schema.BaseDisplayCustomization.IsReadonly.Editable
                            visibilityEnum = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End Select

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, displayField, isReadOnly, src.TableName, visibilityEnum)
                Next

                ' The table name is the Segment table rather than a view, unlike the list layout.
                displaySchema.DisplayTable.TableName = src.TableName

            End Sub

#End Region
        End Class 'Segment

        Partial Public Class CircuitAlternateName
            Inherits DisplayClassBase
            Friend Const ClassName As String = "CircuitAlternateName"
            Public Const List As String = "CircuitAlternateName.List"
            Public Const InsertUpdate As String = "CircuitAlternateName.InsertUpdate"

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
            ''' Routes to Fill_CircuitAlternateName, so FillDisplaySchemaDefault is not called for
            ''' this class.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call Fill_CircuitAlternateName(displaySchema, displayKey)

            End Sub


            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region "Display Fill Functions"

            ''' <summary>
            ''' Dispatches on the key without setting SourceSchema, leaving that to each fill
            ''' routine. An unmatched key goes to ThrowDisplayItemClassNotFoundException before this
            ''' method touches the schema.
            ''' </summary>
            Private Sub Fill_CircuitAlternateName(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Select Case displayKey
                    Case CircuitAlternateName.List
                        Fill_CircuitAlternateName_List(displaySchema, displayKey)
                    Case CircuitAlternateName.InsertUpdate
                        Fill_CircuitAlternateName_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' List layout from the CircuitAlternateNameList view. Each field's flags come from one
            ''' comparison with the literal "GUID". For the GUID column, FillReadOnlyBooleanToEnum
            ''' gets True and FillVisibleBooleanToEnum gets False. For any other column, the two
            ''' booleans are False and True.
            ''' </summary>
            Private Sub Fill_CircuitAlternateName_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim src As New Schema.View.CircuitAlternateNameList()

                displaySchema.SourceSchema = src
                For Each displayField As DBField In src.ViewFields
                    ' The literal "GUID" is compared with PermName here, whereas the insert/update
                    ' layout builds its names through src.Fn.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, displayField, FillReadOnlyBooleanToEnum(displayField.PermName = "GUID"), _
                                      src.ViewName, FillVisibleBooleanToEnum(displayField.PermName <> "GUID"))
                Next
                displaySchema.DisplayTable.TableName = src.ViewName

                ' LimitBySite is set only for this list and only after the fields are filled. The
                ' InsertUpdate layout does not assign it.
                displaySchema.LimitBySite = True
            End Sub

            ''' <summary>
            ''' Edit layout from the CircuitAlternateName table, with both CircuitGUID and GUID
            ''' flagged read-only and hidden. For CircuitGUID, the read-only test is True Or False,
            ''' giving True, and the visible test is False And True, giving False. For any other
            ''' field, the results are False and True.
            ''' </summary>
            Private Sub Fill_CircuitAlternateName_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                Dim src As New Schema.CircuitAlternateName()
                displaySchema.SourceSchema = src

                For Each displayField As DBField In src.DBFields
                    ' Or and And do not short-circuit, so all four src.Fn comparisons run for
                    ' every field. By De Morgan, the visible condition is the exact negation of
                    ' the read-only one, so no field comes out both read-only and visible.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, displayField, FillReadOnlyBooleanToEnum(displayField.PermName = src.Fn(Schema.CircuitAlternateName.Fields.CircuitGUID) _
                                                                                                                     Or displayField.PermName = src.Fn(Schema.CircuitAlternateName.Fields.GUID)), _
                                      src.TableName, FillVisibleBooleanToEnum(displayField.PermName <> src.Fn(Schema.CircuitAlternateName.Fields.CircuitGUID) _
                                                                                                             And displayField.PermName <> src.Fn(Schema.CircuitAlternateName.Fields.GUID)))
                Next
                ' The display table is named after the base table, not a view, and LimitBySite is
                ' left alone.
                displaySchema.DisplayTable.TableName = src.TableName

            End Sub

#End Region



        End Class 'CircuitAlternateName

        Partial Public Class ConnectionGroup
            Inherits DisplayClassBase
            Friend Const ClassName As String = "ConnectionGroup"
            Public Const List As String = "ConnectionGroup.List"
            Public Const InsertUpdate As String = "ConnectionGroup.InsertUpdate"
            ''' <summary>
            ''' This key is dispatched to DisplayListByBuildingService; its ".List" prefix does not
            ''' route it to DisplayList.
            ''' </summary>
            Public Const ListByBuildingService As String = "ConnectionGroup.List.ByBuildingService"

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
            ''' All three connection group keys are filled by FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Three keys map to three display item types, and other keys go to the base
            ''' implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                '=============================================================================================================================
                'Do not put your custom keys below this line that do not regard the Base name(s) above this line.
                '=============================================================================================================================
                Select Case displayKey
                    Case ConnectionGroup.List : Return New DisplayList()
                    Case ConnectionGroup.InsertUpdate : Return New DisplayInsertUpdate()
                    Case ConnectionGroup.ListByBuildingService : Return New DisplayListByBuildingService()
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class 'ConnectionGroup


        Partial Public Class ConnectionType
            Inherits DisplayClassBase
            Friend Const ClassName As String = "ConnectionType"
            ''' <summary>
            ''' Only one key is declared for this type, and GetDisplayItemClass below handles only
            ''' that one.
            ''' </summary>
            Public Const List As String = "ConnectionType.List"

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
            ''' The single list layout comes from FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List gets a display item here; every other key, including an InsertUpdate-style
            ''' key, goes to MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                '=============================================================================================================================
                'Do not put your custom keys below this line that do not regard the Base name(s) above this line.
                '=============================================================================================================================
                Select Case displayKey
                    Case ConnectionType.List : Return New DisplayList()
                    Case Else : Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class 'ConnectionType

        Partial Public Class ConnectionPath
            Inherits DisplayClassBase
            Friend Const ClassName As String = "ConnectionPath"
            Public Const List As String = "ConnectionPath.List"
            ''' <summary>
            ''' Same two-key pattern as the other simple types, written as literal strings.
            ''' </summary>
            Public Const InsertUpdate As String = "ConnectionPath.InsertUpdate"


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
            ''' Both ConnectionPath keys are filled by FillDisplaySchemaDefault with no custom
            ''' steps.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                'Any custom fill options can go here
                '=============================================================================================================================
                'Do not put your custom fill code below this line, see above section.
                '=============================================================================================================================
                Call FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' As elsewhere, the friendly name is the ClassName value "ConnectionPath".
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

        End Class ' ConnectionPath

    End Class
End Namespace
