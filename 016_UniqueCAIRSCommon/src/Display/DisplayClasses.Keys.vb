' Defines display classes nested in Keys. They tell the display layer which database columns to
' show for switch data-sync results, system settings, record locks, user settings and auto-number
' schemas. A caller invokes FillDisplaySchema with a DisplaySchemaData and a display key. The
' class picks a schema object and passes each of its fields to Fill__SingleField with a read-only
' mode, the source table or view name and a visibility flag, then names the DisplayTable after
' that table or view. Several classes branch on their own List and InsertUpdate key constants and
' hand any other key to ThrowDisplayItemClassNotFoundException, while the sync classes fill the
' same columns whatever the key. Identifier columns are hidden by one of three tests: a view name
' containing GUID with no relationship, a PermName match, or a Guid data type.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display

Namespace Display
    Partial Public Class Keys
        Partial Public Class SwitchSpeedDialGroupDataSync
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Each class here returns an empty description. FriendlyName in turn returns
            ''' DisplayClassName, so a class's friendly name is the same text as its ClassName
            ''' constant.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' The key does not change which columns are produced. Every displayKey yields the same
            ''' sync-result fields, and the key is only passed on to each Fill__SingleField call.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Typed as the IClsDataDefinition interface, so Fill_SyncResults can read
                ' DataFields and TableOrViewName without depending on the concrete schema type.
                Dim schemaObj As Unique.Utilities.IClsDataDefinition = New Schema.SwitchSpeedDialGroupDataSync

                ' Fields are filled first. SourceSchema is then given a separate new schema
                ' instance rather than schemaObj itself.
                Fill_SyncResults(displaySchema, displayKey, schemaObj)

                displaySchema.SourceSchema = New Schema.SwitchSpeedDialGroupDataSync
            End Sub

            ''' <summary>
            ''' Applies one rule to each entry in DataFields: every field is read-only for existing
            ''' records, and only a field whose view name contains GUID and has no Relationship is
            ''' hidden. For example, a GUID column with no relationship is hidden, a GUID-named
            ''' column with a Relationship stays visible, and a plain name column is visible.
            ''' </summary>
            Private Sub Fill_SyncResults(displaySchema As Defaults.DisplaySchemaData, displayKey As String, schemaObj As Unique.Utilities.IClsDataDefinition)
                For Each f As DBField In schemaObj.DataFields
                    ' String.Contains is ordinal and case-sensitive, so a view name spelled with
                    ' lowercase guid skips this branch and is shown.
                    If f.NameInView.Contains("GUID") Then
                        If f.Relationship IsNot Nothing Then
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        End If
                    Else
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next f

                ' Set after the loop, so the DisplayTable name matches the TableOrViewName that
                ' each field was given.
                displaySchema.DisplayTable.TableName = schemaObj.TableOrViewName
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Display class for hunt-group member sync results. It reads its field definitions from
        ''' the HiPath hunt-group member schema class rather than a schema of the same name.
        ''' </summary>
        Public Class SwitchHuntGroupMemberDataSync
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Friend, so visible only inside this assembly. DisplayClassName and FriendlyName both
            ''' return this text.
            ''' </summary>
            Friend Const ClassName As String = "SwitchHuntGroupMemberDataSync"
            ''' <summary>
            ''' Display key constants that callers pass as displayKey. This class does not branch on
            ''' them, because its fill treats every key alike.
            ''' </summary>
            Public Const List As String = "SwitchHuntGroupMemberDataSync.List"
            Public Const InsertUpdate As String = "SwitchHuntGroupMemberDataSync.InsertUpdate"
            Public Sub New()
            End Sub
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property
            ''' <summary>
            ''' Same flow as the speed-dial class: build the schema, fill its fields with the GUID
            ''' rule, then attach a new schema instance as SourceSchema.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim schemaObj As Unique.Utilities.IClsDataDefinition = New Schema.SwitchHuntGroupMemberDataSyncHiPath
                Fill_SyncResults(displaySchema, displayKey, schemaObj)
                displaySchema.SourceSchema = New Schema.SwitchHuntGroupMemberDataSyncHiPath
            End Sub
            Private Sub Fill_SyncResults(displaySchema As Defaults.DisplaySchemaData, displayKey As String, schemaObj As Unique.Utilities.IClsDataDefinition)
                For Each f As DBField In schemaObj.DataFields
                    ' Same rule as the speed-dial class. A case-sensitive GUID match in the view
                    ' name hides the field unless it has a Relationship, and every other field is
                    ' shown.
                    If f.NameInView.Contains("GUID") Then
                        If f.Relationship IsNot Nothing Then
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        End If
                    Else
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next f
                ' Named after the HiPath schema's table or view, so it may differ from this
                ' class's ClassName.
                displaySchema.DisplayTable.TableName = schemaObj.TableOrViewName
            End Sub
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Display class for call pickup group sync results, using the CallPickUpGroupDataSync
        ''' schema and the same GUID visibility rule.
        ''' </summary>
        Public Class CallPickUpGroupDataSync
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "CallPickUpGroupDataSync"
            Public Const List As String = "CallPickUpGroupDataSync.List"
            Public Const InsertUpdate As String = "CallPickUpGroupDataSync.InsertUpdate"
            Public Sub New()
            End Sub
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property
            ''' <summary>
            ''' The key is not inspected here, so List and InsertUpdate produce identical columns.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim schemaObj As Unique.Utilities.IClsDataDefinition = New Schema.CallPickUpGroupDataSync

                Fill_SyncResults(displaySchema, displayKey, schemaObj)
                displaySchema.SourceSchema = New Schema.CallPickUpGroupDataSync
            End Sub
            Private Sub Fill_SyncResults(displaySchema As Defaults.DisplaySchemaData, displayKey As String, schemaObj As Unique.Utilities.IClsDataDefinition)
                For Each f As DBField In schemaObj.DataFields
                    ' For instance, a field whose view name contains GUID and has no Relationship
                    ' gets Visibility.FalseValue. All fields get IsReadonly.ForExistingRecords
                    ' either way.
                    If f.NameInView.Contains("GUID") Then
                        If f.Relationship IsNot Nothing Then
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        End If
                    Else
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next f

                displaySchema.DisplayTable.TableName = schemaObj.TableOrViewName
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property
        End Class
        Partial Public Class SwitchSyncRecurrenceMain
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "SwitchSyncRecurrenceMain"
            ''' <summary>
            ''' These key strings are shared by callers and by GetDisplayItemClass below. Changing
            ''' their text changes which item object a caller's key selects.
            ''' </summary>
            Public Const List As String = "SwitchSyncRecurrenceMain.List"
            Public Const InsertUpdate As String = "SwitchSyncRecurrenceMain.InsertUpdate"

            Public Sub New()

            End Sub

#Region " Overriden properties "

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property


            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Hands field filling to FillDisplaySchemaDefault with the key unchanged. No per-field
            ''' rules are defined in this class.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region


            ''' <summary>
            ''' Maps a display key to an item object. The List key gives a new DisplayList and the
            ''' InsertUpdate key a new DisplayInsertUpdate, with a fresh instance on every call.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                ' Any key other than the two constants, including Nothing, matches no case and
                ' falls through to the base implementation.
                Select Case displayKey
                    Case List : Return New DisplayList
                    Case InsertUpdate : Return New DisplayInsertUpdate

                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class
        Partial Public Class SwitchSyncAdvancedInstance
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "SwitchSyncAdvancedInstance"
            ''' <summary>
            ''' Only a List key is declared here, so GetDisplayItemClass below answers just that one
            ''' key itself.
            ''' </summary>
            Public Const List As String = "SwitchSyncAdvancedInstance.List"

            Public Sub New()
            End Sub

#Region " Overriden members "

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' As in the recurrence class, field selection is left entirely to
            ''' FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ''' <summary>
            ''' Returns a new DisplayList only for the List key. Every other key, including any
            ''' insert/update key, is resolved by the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List : Return New DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class
        ''' <summary>
        ''' Display class for system settings, with separate field rules for the list and the
        ''' insert/update form.
        ''' </summary>
        Public Class SystemSettings
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "SystemSettings"

            Public Const List As String = "SystemSettings.List"
            Public Const InsertUpdate As String = "SystemSettings.InsertUpdate"

            Public Sub New()

            End Sub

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_SystemSettings(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' SourceSchema is set before the key check, so it holds a SystemSettings schema even
            ''' when the key is unknown.
            ''' </summary>
            Private Sub Fill_SystemSettings(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.SystemSettings

                Select Case displayKey
                    Case List : Fill_SystemSettings_List(displaySchema, displayKey)
                    Case InsertUpdate : Fill_SystemSettings_InsertUpdate(displaySchema, displayKey)
                    ' A key other than List or InsertUpdate fills no fields and is passed to
                    ' ThrowDisplayItemClassNotFoundException.
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Builds the list layout from eight named fields, all read-only for existing records.
            ''' Setting name, category, value and description are shown, while data type, min, max
            ''' and GUID are hidden.
            ''' </summary>
            Private Sub Fill_SystemSettings_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim schemaObj As New Schema.SystemSettings

                With schemaObj
                    ' Inside this inner With, leading-dot members such as .Item and .TableName
                    ' resolve against the DBFields collection, not schemaObj. After End With,
                    ' .TableName refers to the schema object again.
                    With .DBFields
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Setting_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Category), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Setting_Value), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.System_Setting_Description), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        ' Data type, min and max are still passed to Fill__SingleField with a
                        ' hidden flag rather than left out.
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Data_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Min_Number_Value), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Max_Number_Value), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    End With

                    ' Here .TableName belongs to schemaObj, because the DBFields With block has
                    ' ended.
                    displaySchema.DisplayTable.TableName = .TableName
                End With
            End Sub

            ''' <summary>
            ''' Uses the same eight fields and visibility as the list. Setting_Value and
            ''' System_Setting_Description are Editable, so they are the only two fields a user can
            ''' change on the form.
            ''' </summary>
            Private Sub Fill_SystemSettings_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim schemaObj As New Schema.SystemSettings

                With schemaObj
                    With .DBFields
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Setting_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Category), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        ' Editable here, unlike the list layout, where this field is read-only for
                        ' existing records.
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Setting_Value), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.System_Setting_Description), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Data_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Min_Number_Value), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.Max_Number_Value), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                        ' The GUID stays hidden and read-only for existing records on the form as
                        ' in the list.
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.SystemSettings.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    End With

                    displaySchema.DisplayTable.TableName = .TableName
                End With
            End Sub
        End Class
        ''' <summary>
        ''' Display class for record locks. The list reads from a view, while insert/update reads
        ''' the RecordLocking table.
        ''' </summary>
        Public Class RecordLocking
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "RecordLocking"

            Public Const List As String = "RecordLocking.List"
            Public Const InsertUpdate As String = "RecordLocking.InsertUpdate"

            Public Sub New()

            End Sub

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_RecordLocking(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Sets SourceSchema to the RecordLocking table, but the List branch then replaces it
            ''' with the RecordLockList view.
            ''' </summary>
            Private Sub Fill_RecordLocking(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.RecordLocking

                Select Case displayKey
                    Case List : Fill_RecordLocking_List(displaySchema, displayKey)
                    Case InsertUpdate : Fill_RecordLocking_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Walks every ViewFields entry of the RecordLockList view. Each field is read-only for
            ''' existing records, and visibility comes from its data type rather than its name.
            ''' </summary>
            Private Sub Fill_RecordLocking_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim schemaObj As New Schema.View.RecordLockList

                ' Replaces the table schema set by Fill_RecordLocking, so for the List key the
                ' source schema is the view.
                displaySchema.SourceSchema = schemaObj

                For Each f As DBField In schemaObj.ViewFields
                    ' Not applies to the whole Is comparison, so a field typed exactly as
                    ' System.Guid is hidden and any other type is shown. A Nullable(Of Guid) type
                    ' is a different Type object and stays visible. For example, a string column
                    ' is visible and a Guid key column is hidden.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.ViewName, Keys.FillVisibleBooleanToEnum(Not f.DataType Is GetType(Guid)))
                Next f

                ' The display table is named after the view, not the underlying table.
                displaySchema.DisplayTable.TableName = schemaObj.ViewName
            End Sub

            ''' <summary>
            ''' Applies the same data-type rule to the table's DBFields. SourceSchema stays the
            ''' table schema set by Fill_RecordLocking.
            ''' </summary>
            Private Sub Fill_RecordLocking_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim schemaObj As New Schema.RecordLocking

                For Each f As DBField In schemaObj.DBFields
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableName, Keys.FillVisibleBooleanToEnum(Not f.DataType Is GetType(Guid)))
                Next f

                displaySchema.DisplayTable.TableName = schemaObj.TableName
            End Sub
        End Class
        ''' <summary>
        ''' Display class for per-user settings. Both keys use the same PermName-based field rules.
        ''' </summary>
        Public Class UserSettings
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "UserSettings"

            Public Const List As String = "UserSettings.List"
            Public Const InsertUpdate As String = "UserSettings.InsertUpdate"

            Public Sub New()

            End Sub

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_UserSettings(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' As in the other dispatchers, SourceSchema is set before the key check, and unknown
            ''' keys go to ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_UserSettings(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.UserSettings

                Select Case displayKey
                    Case List : Fill_UserSettings_List(displaySchema, displayKey)
                    Case InsertUpdate : Fill_UserSettings_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Hides the record's own GUID field and the UserGUID field, keeping both read-only for
            ''' existing records. Every other field is visible and editable.
            ''' </summary>
            Private Sub Fill_UserSettings_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim schemaObj As New Schema.UserSettings

                With schemaObj
                    For Each f As DBField In .DBFields
                        ' Every Select branch assigns both v and ir. That matters because a VB
                        ' local declared in a loop body without an initializer keeps its value
                        ' from the previous iteration.
                        Dim v As BaseDisplayCustomization.Visibility
                        Dim ir As BaseDisplayCustomization.IsReadonly

                        ' Cases are tested top to bottom and the first match wins. The UserGUID
                        ' name is looked up through Fn on each iteration rather than written as a
                        ' literal.
                        Select Case f.PermName
                            Case "GUID"
                                v = BaseDisplayCustomization.Visibility.FalseValue
                                ir = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Case .Fn(Schema.UserSettings.Fields.UserGUID)
                                v = BaseDisplayCustomization.Visibility.FalseValue
                                ir = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Case Else
                                v = BaseDisplayCustomization.Visibility.TrueValue
                                ir = BaseDisplayCustomization.IsReadonly.Editable
                        End Select

                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, ir, .TableName, v)
                    Next f

                    ' Set once after the loop, from the same TableName each field was given.
                    displaySchema.DisplayTable.TableName = .TableName
                End With
            End Sub

            ''' <summary>
            ''' Repeats the list rules exactly, so the insert/update form has the same visible and
            ''' editable fields as the list.
            ''' </summary>
            Private Sub Fill_UserSettings_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim schemaObj As New Schema.UserSettings

                With schemaObj
                    For Each f As DBField In .DBFields
                        Dim v As BaseDisplayCustomization.Visibility
                        Dim ir As BaseDisplayCustomization.IsReadonly

                        ' A field is hidden only when its PermName is exactly GUID or equals the
                        ' name Fn returns for UserGUID.
                        Select Case f.PermName
                            Case "GUID"
                                v = BaseDisplayCustomization.Visibility.FalseValue
                                ir = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Case .Fn(Schema.UserSettings.Fields.UserGUID)
                                v = BaseDisplayCustomization.Visibility.FalseValue
                                ir = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Case Else
                                v = BaseDisplayCustomization.Visibility.TrueValue
                                ir = BaseDisplayCustomization.IsReadonly.Editable
                        End Select

                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, ir, .TableName, v)
                    Next f

                    displaySchema.DisplayTable.TableName = .TableName
                End With
            End Sub
        End Class
        Partial Public Class AutoNumberSchema
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "AutoNumberSchema"

            Public Const InsertUpdate As String = "AutoNumberSchema.InsertUpdate"

            Public Sub New()

            End Sub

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_AutoNumberSchemaMain(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Sets an AutoNumberSchema as SourceSchema, then fills by key. Keys other than the two
            ''' handled here go to ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_AutoNumberSchemaMain(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.AutoNumberSchema

                Select Case displayKey
                    Case List : Fill_AutoNumberSchema_List(displaySchema, displayKey)
                    Case InsertUpdate : Fill_AutoNumberSchema_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Hides only the field whose PermName is exactly GUID, keeping it read-only for
            ''' existing records, and makes every other field visible and editable. For example,
            ''' with a GUID field and a name field, the first is hidden and the second is shown for
            ''' editing.
            ''' </summary>
            Private Sub Fill_AutoNumberSchema_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim schemaObj As New Schema.AutoNumberSchema

                With schemaObj
                    For Each f As DBField In .DBFields
                        Dim v As BaseDisplayCustomization.Visibility
                        Dim ir As BaseDisplayCustomization.IsReadonly

                        Select Case f.PermName
                            Case "GUID"
                                v = BaseDisplayCustomization.Visibility.FalseValue
                                ir = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Case Else
                                v = BaseDisplayCustomization.Visibility.TrueValue
                                ir = BaseDisplayCustomization.IsReadonly.Editable
                        End Select

                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, ir, .TableName, v)
                    Next f

                    ' Named after the schema's table once all fields are added, matching the table
                    ' name each field received.
                    displaySchema.DisplayTable.TableName = .TableName
                End With
            End Sub
        End Class
    End Class


End Namespace
