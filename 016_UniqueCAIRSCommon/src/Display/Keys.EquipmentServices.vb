' Describes the display layouts for equipment and service records, one nested class per record
' kind, each keyed by strings formed as ClassName & "." & suffix. A caller passes one of these
' keys to FillDisplaySchema or GetDisplayItemClass on the matching class. EquipmentServiceMain and
' EquipmentServiceSummaryList build their layouts themselves: a dispatcher sets SourceSchema, then
' a per-key routine adds fields through Fill__SingleField and sets the DisplayTable name. The
' other classes hand filling to FillDisplaySchemaDefault and only map keys to item classes. Any
' key a class does not handle goes to the base class.
Imports Unique.Cairs.APIBase.Display

Namespace Display
    Partial Public Class Keys

        Partial Public Class AssignedInventoryReportFuture
            Inherits Interfaces.DisplayClassBase


            ''' <summary>
            ''' Builds no fields here; the whole schema fill goes to the inherited
            ''' FillDisplaySchemaDefault for the given key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Returns the display class name unchanged, so the friendly name and the internal name
            ''' always match.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The key must match the List constant exactly, as a whole string, to get a
            ''' DisplayList; nothing else in this class is matched.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                End Select

                ' Keys not matched above fall through to the base implementation, which decides
                ' the result or failure.
                Return MyBase.GetDisplayItemClass(displayKey)

            End Function

        End Class

        Partial Public Class EquipmentServiceMain
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Every key below is built from this name, so renaming it changes every key string
            ''' callers must pass.
            ''' </summary>
            Public Const ClassName As String = "EquipmentServiceMain"
            ''' <summary>
            ''' Gives "EquipmentServiceMain.InsertUpdate"; Fill_BillableCost compares against these
            ''' exact strings.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & "." & "InsertUpdate"
            Public Const InsertUpdateDynamic As String = ClassName & "." & "InsertUpdateDynamic"
            Public Const List As String = ClassName & "." & "List"
            Public Const ListDynamic As String = ClassName & "." & "ListDynamic"
            Public Const ListRelatedSetType As String = ClassName & "." & "ListRelatedSetType"

            ''' <summary>
            ''' An empty description is returned for this class.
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
            ''' Fills the schema locally through Fill_BillableCost instead of the inherited default
            ''' filling.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_BillableCost(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Dispatcher for this class's five keys. It sets SourceSchema before branching, so
            ''' InsertUpdate and InsertUpdateDynamic keep this instance. The List, ListDynamic and
            ''' ListRelatedSetType routines replace it with their own schema object.
            ''' </summary>
            Private Sub Fill_BillableCost(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Set first so even the branches that never assign SourceSchema leave a schema in
                ' place.
                displaySchema.SourceSchema = New Schema.EquipmentServiceMain
                Select Case displayKey
                    Case InsertUpdate
                        Fill_BillableCost_InsertUpdate(displaySchema, displayKey)
                    Case InsertUpdateDynamic
                        Fill_BillableCost_InsertUpdateDynamic(displaySchema, displayKey)
                    Case List
                        Fill_BillableCost_List(displaySchema, displayKey)
                    Case ListDynamic
                        Fill_BillableCost_ListDynamic(displaySchema, displayKey)
                    Case ListRelatedSetType
                        Fill_BillableCost_ListRelatedSetType(displaySchema, displayKey)
                    ' An unknown key is passed to ThrowDisplayItemClassNotFoundException rather
                    ' than being ignored, so the schema is never left half filled without notice.
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub
            ''' <summary>
            ''' Adds every database column of the table in the order DBFields yields them, so new
            ''' columns appear on the form with no change here.
            ''' </summary>
            Private Sub Fill_BillableCost_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim SourceSchema As New Schema.EquipmentServiceMain
                For Each Field In SourceSchema.DBFields
                    ' Only the column whose PermName is "GUID" gets read-only True and visible
                    ' False; every other column gets the opposite flags, converted by the two
                    ' BooleanToEnum helpers.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, Field, FillReadOnlyBooleanToEnum(Field.PermName = "GUID"), SourceSchema.TableName, FillVisibleBooleanToEnum(Field.PermName <> "GUID"))
                Next
                ' Set after the loop so the display table carries the source table's name.
                displaySchema.DisplayTable.TableName = SourceSchema.TableName
            End Sub
            ''' <summary>
            ''' Like InsertUpdate, but each column's flags are chosen by its name in the view
            ''' instead of its PermName.
            ''' </summary>
            Private Sub Fill_BillableCost_InsertUpdateDynamic(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim SourceSchema As New Schema.EquipmentServiceMain
                For Each Field In SourceSchema.DBFields
                    Dim VisibilityType As Schema.BaseDisplayCustomization.Visibility
                    Dim ReadOnlyType As Schema.BaseDisplayCustomization.IsReadonly
                    ' Matches on NameInView against the names Fn returns, not on PermName as
                    ' InsertUpdate does.
                    Select Case Field.NameInView
                        ' GUID, One_Time_Cost and Recurring_Cost share one branch. For example, a
                        ' field whose NameInView equals Fn(Recurring_Cost) ends up hidden and
                        ' read-only for existing records.
                        Case SourceSchema.Fn(Schema.EquipmentServiceMain.Fields.GUID),
                           SourceSchema.Fn(Schema.EquipmentServiceMain.Fields.One_Time_Cost),
                           SourceSchema.Fn(Schema.EquipmentServiceMain.Fields.Recurring_Cost)

                            VisibilityType = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            ReadOnlyType = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' Every other column is visible and editable.
                        Case Else
                            VisibilityType = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            ReadOnlyType = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    End Select
                    ' The flags set by the Select above are passed together with the table name
                    ' for this column.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, Field, ReadOnlyType, SourceSchema.TableName, VisibilityType)
                Next
                displaySchema.DisplayTable.TableName = SourceSchema.TableName
            End Sub
            ''' <summary>
            ''' Lists a fixed set of nine columns, added one call at a time in this sequence,
            ''' instead of looping over DBFields. A new table column therefore won't appear until a
            ''' line is added here.
            ''' </summary>
            Private Sub Fill_BillableCost_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim SourceSchema As New Schema.EquipmentServiceMain
                ' Replaces the schema instance set by Fill_BillableCost with the one the fields
                ' below are taken from.
                displaySchema.SourceSchema = SourceSchema
                ' GUID is added hidden; the other eight columns below are visible. All nine are
                ' read-only for existing records.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceMain.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceMain.Fields.Part_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceMain.Fields.Part_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceMain.Fields.One_Time_Cost), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceMain.Fields.Recurring_Cost), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceMain.Fields.TypeOfServiceGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceMain.Fields.Category), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceMain.Fields.ReportCategoryGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                ' The display table is named after the base table, unlike ListDynamic, which uses
                ' the view name.
                displaySchema.DisplayTable.TableName = SourceSchema.TableName
            End Sub
            ''' <summary>
            ''' Same nine columns as List, but read from the dynamic view: ViewFieldItem looks them
            ''' up by the EquipmentServiceMain field enum.
            ''' </summary>
            Private Sub Fill_BillableCost_ListDynamic(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim ViewSchema As New Schema.View.EquipmentServiceMainDynamic
                ' Replaces the table schema set by the dispatcher with the view schema.
                displaySchema.SourceSchema = ViewSchema

                ' The source name passed for each field is ViewName, not a table name, so the
                ' fields bind to the view.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ViewSchema.ViewFieldItem(Schema.EquipmentServiceMain.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ViewSchema.ViewFieldItem(Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ViewSchema.ViewFieldItem(Schema.EquipmentServiceMain.Fields.Part_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ViewSchema.ViewFieldItem(Schema.EquipmentServiceMain.Fields.Part_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ViewSchema.ViewFieldItem(Schema.EquipmentServiceMain.Fields.One_Time_Cost), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ViewSchema.ViewFieldItem(Schema.EquipmentServiceMain.Fields.Recurring_Cost), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ViewSchema.ViewFieldItem(Schema.EquipmentServiceMain.Fields.TypeOfServiceGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ViewSchema.ViewFieldItem(Schema.EquipmentServiceMain.Fields.Category), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ViewSchema.ViewFieldItem(Schema.EquipmentServiceMain.Fields.ReportCategoryGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                ' The display table takes the view's name, matching the source name given to each
                ' field.
                displaySchema.DisplayTable.TableName = ViewSchema.ViewName
            End Sub
            ''' <summary>
            ''' Builds its layout from the association schema EquipmentServiceSetTypeAssoc, not from
            ''' the equipment table.
            ''' </summary>
            Private Sub Fill_BillableCost_ListRelatedSetType(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim SourceSchema As New Schema.EquipmentServiceSetTypeAssoc()
                displaySchema.SourceSchema = SourceSchema
                ' The link back to the billable cost row is hidden and read-only for existing
                ' records.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceSetTypeAssoc.Fields.BillableCostGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                ' The set type column is the only visible one here, and it stays editable.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.EquipmentServiceSetTypeAssoc.Fields.SetTypeGUID), Schema.BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                displaySchema.DisplayTable.TableName = SourceSchema.TableName
            End Sub

        End Class

        Partial Public Class EquipmentServicePricingHistory
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Only List and InsertUpdate keys exist here, each ClassName &amp; "." &amp; suffix.
            ''' </summary>
            Public Const ClassName As String = "EquipmentServicePricingHistory"
            Public Const List As String = ClassName & "." & "List"
            Public Const InsertUpdate As String = ClassName & "." & "InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List maps to DisplayList and InsertUpdate to DisplayInsertUpdate; each call returns
            ''' a new instance.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Any other key goes to the base implementation.
                Return MyBase.GetDisplayItemClass(displayKey)

            End Function

        End Class

        Partial Public Class EquipmentServiceType
            Inherits Interfaces.DisplayClassBase

            Public Const ClassName As String = "EquipmentServiceType"
            Public Const List As String = ClassName & "." & "List"
            Public Const InsertUpdate As String = ClassName & "." & "InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same key-to-item-class mapping as EquipmentServicePricingHistory, keyed by this
            ''' class's own strings.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)

            End Function

        End Class

        Partial Public Class EquipmentServiceSummaryList
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' List and ListDynamic are the only keys Fill_BillableCostSummaryList accepts.
            ''' </summary>
            Public Const ClassName As String = "EquipmentServiceSummaryList"
            Public Const List As String = ClassName & "." & "List"
            Public Const ListDynamic As String = ClassName & "." & "ListDynamic"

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
            ''' Fills locally through Fill_BillableCostSummaryList instead of the inherited default.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_BillableCostSummaryList(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Sets a summary-list view schema up front, then branches by key; both branches
            ''' replace it with their own view instance.
            ''' </summary>
            Private Sub Fill_BillableCostSummaryList(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.View.EquipmentServiceSummaryList
                Select Case displayKey
                    Case List
                        Fill_BillableCostSummaryList_List(displaySchema, displayKey)
                    Case ListDynamic
                        Fill_BillableCostSummaryList_ListDynamic(displaySchema, displayKey)
                    Case Else
                        ' Any key other than the two above is handed to
                        ' ThrowDisplayItemClassNotFoundException.
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Takes every view field, so new view columns show up without changes here.
            ''' </summary>
            Private Sub Fill_BillableCostSummaryList_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim ViewSchema As New Schema.View.EquipmentServiceSummaryList
                displaySchema.SourceSchema = ViewSchema

                For Each Field In ViewSchema.ViewFields
                    ' The Is_Service_Type column is checked first, by comparing PermName with the
                    ' name Fn returns. It is hidden and read-only for existing records.
                    If Field.PermName = ViewSchema.Fn(Schema.View.EquipmentServiceSummaryList.Fields.Is_Service_Type) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, Field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        ' Other columns follow the same GUID rule as EquipmentServiceMain
                        ' InsertUpdate: GUID is hidden and read-only, and the rest are visible and
                        ' not read-only.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, Field, FillReadOnlyBooleanToEnum(Field.PermName = "GUID"), ViewSchema.ViewName, FillVisibleBooleanToEnum(Field.PermName <> "GUID"))
                    End If
                Next

                displaySchema.DisplayTable.TableName = ViewSchema.ViewName
                ' Set after the fields are filled so SkipFillSchema marks this schema for the code
                ' that reads it.
                displaySchema.SkipFillSchema = True
            End Sub
            ''' <summary>
            ''' Same field rules as List, applied to the dynamic summary view.
            ''' </summary>
            Private Sub Fill_BillableCostSummaryList_ListDynamic(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim ViewSchema As New Schema.View.EquipmentServiceSummaryListDynamic
                displaySchema.SourceSchema = ViewSchema
                For Each Field In ViewSchema.ViewFields

                    ' The name compared is taken from the EquipmentServiceSummaryList field enum,
                    ' passed to the dynamic view's Fn.
                    If Field.PermName = ViewSchema.Fn(Schema.View.EquipmentServiceSummaryList.Fields.Is_Service_Type) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, Field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, ViewSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, Field, FillReadOnlyBooleanToEnum(Field.PermName = "GUID"), ViewSchema.ViewName, FillVisibleBooleanToEnum(Field.PermName <> "GUID"))
                    End If

                Next
                displaySchema.DisplayTable.TableName = ViewSchema.ViewName
                ' Set after the fields are filled, the same as in the List branch.
                displaySchema.SkipFillSchema = True
            End Sub

        End Class

        Partial Public Class EquipmentServiceFlatList
            Inherits Interfaces.DisplayClassBase

            Public Const ClassName As String = "EquipmentServiceFlatList"
            Public Const List As String = ClassName & "." & "List"
            ''' <summary>
            ''' Gives "EquipmentServiceFlatList.List.ByDynamic". Keys are compared as whole strings,
            ''' so this never matches List even though it starts with it.
            ''' </summary>
            Public Const ListByDynamic As String = ClassName & "." & "List" & "." & "ByDynamic"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List gives a DisplayList and ListByDynamic a DisplayDynamic; other keys go to the
            ''' base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case ListByDynamic
                        Return New DisplayDynamic
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)

            End Function

        End Class
        Partial Public Class EquipmentServiceItem
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Same two keys, List and InsertUpdate, as the pricing-history and service-type
            ''' classes.
            ''' </summary>
            Public Const ClassName As String = "EquipmentServiceItem"
            Public Const List As String = ClassName & "." & "List"
            Public Const InsertUpdate As String = ClassName & "." & "InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List maps to DisplayList and InsertUpdate to DisplayInsertUpdate; anything else
            ''' falls through to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)

            End Function

        End Class
    End Class
End Namespace
