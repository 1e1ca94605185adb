' Defines how equipment service assigned items are laid out in several lists: by import project,
' by import project file, by import project group, a general list, and a dynamic list. The import
' project layout adds fourteen view fields by position, and the file-level and group-level classes
' reuse it by filling through a temporary DisplayImportProject. Those two differ from it only in
' display key or parent link column. DisplayList.BaseListFill adds a fixed set of named fields,
' each with its own read-only and visibility setting. It records their names in a set, then adds
' every other source field hidden and read-only. DisplayDynamic reuses BaseListFill, and every
' class here sorts by Install_Date descending.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Namespace Display
Partial Public Class Keys

Partial Public Class EquipmentServiceAssignedItem
    Inherits DisplayClassBase

#Region "Display"

    ''' <summary>
    ''' Builds the import project layout over the EquipmentServiceAssignedViewWithoutSetButton view.
    ''' It implements IDisposable so the file-level and group-level classes can create it inside a
    ''' Using block and fill through it.
    ''' </summary>
    Public Class DisplayImportProject
        Inherits DisplayItemBase(Of View.EquipmentServiceAssignedViewWithoutSetButton)
        Implements IDisposable
        ''' <summary>
        ''' DisplayImportProjectFileLevel returns this same key, so the two classes are told apart
        ''' by their parent link column and not by key.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey As String
            Get
                Return ListByImportProject
            End Get
        End Property

        ''' <summary>
        ''' Fn turns the VendorMediaImportProjectGUID field into its column name. The file-level and
        ''' group-level classes return the file and group GUID columns instead.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
                Return SchemaRef.Fn(CAIRS.Common.Schema.View.EquipmentServiceAssignedViewWithoutSetButton.Fields.VendorMediaImportProjectGUID)
            End Get
        End Property
        ''' <summary>
        ''' Fields are added by position in SchemaRef.ViewFields, not by name. Adding, removing or
        ''' reordering view fields therefore changes which column gets which setting.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            ' Sets SourceSchema to this class's view schema before any field is added to the
            ' display table.
            displaySchema.SourceSchema = SchemaRef

            'Fill Schema From SchemaView
            With SchemaRef.ViewFields
                ' Every one of the fourteen positions is read-only for existing records. Positions
                ' 0 and 11 to 13 are hidden, and positions 1 to 10 are shown.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(0), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(1), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(2), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(3), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(4), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(5), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(6), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(7), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(8), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(9), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(10), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.TrueValue)
                ' Positions 11, 12 and 13 go back to hidden, so only the ten positions from 1 to
                ' 10 appear as visible columns.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(11), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(12), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFields(13), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.ViewName, DisplayCustomization.Visibility.FalseValue)
            End With

            ' The display table is named after the view. BaseListFill, by contrast, leaves the
            ' table name as it finds it.
            displaySchema.DisplayTable.TableName = SchemaRef.ViewName
        End Sub
        Public Overrides ReadOnly Property OrderByFields As String()
            Get
                ' Appends " DESC" to the column name. For example, if Fn returns Install_Date the
                ' entry is "Install_Date DESC", so the newest installs come first.
                Return {SchemaRef.Fn(View.EquipmentServiceAssignedViewWithoutSetButton.Fields.Install_Date) & " DESC"}
            End Get
        End Property
        ''' <summary>
        ''' Returns False. Only BaseListFill copies this flag onto displaySchema, and this class's
        ''' Fill does not touch displaySchema.SkipFillSchema.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
                Return False
            End Get
        End Property

#Region "IDisposable Support"
        ''' <summary>
        ''' Set to True on the first call to Dispose(Boolean), so later calls skip the inner check.
        ''' </summary>
        Private disposedValue As Boolean = False ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            ' Tells the garbage collector not to run a finalizer for this object once Dispose has
            ' run.
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Uses the same columns as DisplayImportProject and the same display key. Only the parent link
    ''' column differs, which here is the import project file GUID.
    ''' </summary>
    Public Class DisplayImportProjectFileLevel
        Inherits DisplayItemBase(Of View.EquipmentServiceAssignedViewWithoutSetButton)
        Public Overrides ReadOnly Property DisplayKey As String
            Get
                Return ListByImportProject
            End Get
        End Property
        Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
                ' This is the only member that separates this class from DisplayImportProject.
                Return SchemaRef.Fn(CAIRS.Common.Schema.View.EquipmentServiceAssignedViewWithoutSetButton.Fields.VendorMediaImportProjectFileGUID)
            End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' The temporary DisplayImportProject fills the caller's displaySchema using its own
            ' SchemaRef. That schema is the same view type as this class, so the result is the
            ' same fourteen columns. The Using block disposes the instance once Fill returns.
            Using importProject As New DisplayImportProject()
                importProject.Fill(displaySchema, displayKey)
            End Using
        End Sub
        Public Overrides ReadOnly Property OrderByFields As String()
            Get
                Return {SchemaRef.Fn(View.EquipmentServiceAssignedViewWithoutSetButton.Fields.Install_Date) & " DESC"}
            End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Same columns as DisplayImportProject, but under its own display key
    ''' ListByImportProjectGroup, with the import project group GUID as the parent link column.
    ''' </summary>
    Public Class DisplayImportProjectGroupLevel
        Inherits DisplayItemBase(Of View.EquipmentServiceAssignedViewWithoutSetButton)
        Public Overrides ReadOnly Property DisplayKey As String
            Get
                Return ListByImportProjectGroup
            End Get
        End Property
        Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
                Return SchemaRef.Fn(CAIRS.Common.Schema.View.EquipmentServiceAssignedViewWithoutSetButton.Fields.VendorMediaImportProjectGroupGUID)
            End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' The columns come from DisplayImportProject.Fill. That Fill ignores this class's key
            ' property and uses the displayKey argument passed in here.
            Using importProject As New DisplayImportProject()
                importProject.Fill(displaySchema, displayKey)
            End Using
        End Sub
        Public Overrides ReadOnly Property OrderByFields As String()
            Get
                Return {SchemaRef.Fn(View.EquipmentServiceAssignedViewWithoutSetButton.Fields.Install_Date) & " DESC"}
            End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
#End Region

#Region "Lists"

    ''' <summary>
    ''' General list over the EquipmentServiceItemAssignedList view. Its BaseListFill also serves
    ''' DisplayDynamic.
    ''' </summary>
    Public Class DisplayList
        Inherits DisplayItemBase(Of View.EquipmentServiceItemAssignedList)

        Public Overrides ReadOnly Property DisplayKey As String
            Get
                Return List
            End Get
        End Property
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' Runs before BaseListFill, which reads displaySchema.SourceSchema and
            ' displaySchema.DisplayTable but never assigns them, so the required values must
            ' already be in place.
            Fill__SetRequiredValues(displaySchema, displayKey)
            BaseListFill(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' Works on whatever source schema displaySchema already holds. Named fields are looked up
        ''' by the names that this instance's SchemaRef produces, so the source's DataFields must
        ''' contain columns with those names. Fields are added in the order written, first the named
        ''' ones and then the leftovers. The closing loop walks the source fields and skips any
        ''' whose NameInView is in displayFieldAdded. Each remaining field is added read-only for
        ''' existing records and hidden, so no source column is left out of the display table.
        ''' </summary>
        Public Sub BaseListFill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim strView = displaySchema.SourceSchema.TableOrViewName
            Dim tbl = displaySchema.DisplayTable
            Dim clnFields As DBFieldCollection = displaySchema.SourceSchema.DataFields
            ' Copies this instance's flag, which is False, onto displaySchema. When DisplayDynamic
            ' calls this method, the value comes from its temporary DisplayList.
            displaySchema.SkipFillSchema = SkipFillSchema
            ' Collects the column names returned by each AddItem call. The closing loop checks it
            ' so a field is not added a second time. HashSet.Add returns False on a repeated name
            ' and does not throw.
            Dim displayFieldAdded As New HashSet(Of String)

            'GUID
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.GUID, DisplayCustomization.IsReadonly.ForExistingRecords, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'Billed Assignment Item GUID
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, DisplayCustomization.IsReadonly.ForExistingRecords, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'Equipment Service Type
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Main Service
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Part Name
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.PartNameGUID, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Site GUID
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.SiteGUID, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Equipment Service Item Guid
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Serial Number
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Serial_Number, DisplayCustomization.IsReadonly.ForExistingRecords, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Property Identifier
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Property_Identifier, DisplayCustomization.IsReadonly.ForExistingRecords, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Item Miscellaneous 1
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_1, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Item Miscellaneous 2
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_2, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Item Miscellaneous 3
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_3, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Item Miscellaneous 4
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_4, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Item Miscellaneous 5
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Item_Miscellaneous_5, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Quantity
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Quantity, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'One_Time_Cost
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.One_Time_Cost, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Recurring_Cost 
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Recurring_Cost, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Total_One_Time_Cost
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Total_One_Time_Cost, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Total_Recurring_Cost        
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Total_Recurring_Cost, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Install Date
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Install_Date, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Delete Date
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Delete_Date, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Technician Guid
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.TechnicianGUID, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Location 
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Location, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Notes
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Notes, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'Adjusted One Time Cost
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'Adjusted_Recurring_Cost 
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'Is_Service_Type
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Is_Service_Type, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'Allow_Cost_Adjustment        
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Allow_Cost_Adjustment, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'Return_Policy
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Return_Policy, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'Inventory_Policy
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Inventory_Policy, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'Last_Recurring_Bill_Date
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(View.EquipmentServiceItemAssignedList.AdditionalFields.Last_Recurring_Bill_Date, DisplayCustomization.IsReadonly.ForExistingRecords, DisplayCustomization.Visibility.TrueValue, clnFields, displaySchema, displayKey))

            'WorkOrder
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.WorkOrderGUID, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'WorkPackage
            displayFieldAdded.Add(Fill_BilledAssignmentItem_List_AddItem(Schema.EquipmentServiceAssignedItem.Fields.WorkPackageGUID, DisplayCustomization.IsReadonly.Editable, DisplayCustomization.Visibility.FalseValue, clnFields, displaySchema, displayKey))

            'Simple loop to pick up other fields from the source schema and add them hidden

            For Each fld In clnFields
                'Skip fields that have already been added
                If displayFieldAdded.Contains(fld.NameInView) Then Continue For
                'READ ONLY, NOT VISIBLE
                Fill__SingleField(displaySchema.DisplayTable, displayKey, clnFields.Item(fld.NameInView), DisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.DisplayTable.TableName, DisplayCustomization.Visibility.FalseValue)
            Next
        End Sub

        ''' <summary>
        ''' Overload for fields defined only on the list view. It resolves the name with
        ''' FnAdditional and returns that name so the caller can record it in displayFieldAdded. The
        ''' overload is chosen at compile time by the enum type of the field argument.
        ''' </summary>
        Private Function Fill_BilledAssignmentItem_List_AddItem(ByVal [field] As View.EquipmentServiceItemAssignedList.AdditionalFields, ByVal isReadOnly As DisplayCustomization.IsReadonly, ByVal isVisible As DisplayCustomization.Visibility, ByVal clnFields As DBFieldCollection, ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String) As String
            Dim nifv = SchemaRef.FnAdditional([field])
            ' The field is looked up by name in the source collection. The table name passed in is
            ' the display table's current name, not the view name that DisplayImportProject uses.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, clnFields.Item(nifv), isReadOnly, displaySchema.DisplayTable.TableName, isVisible)
            Return nifv
        End Function

        ''' <summary>
        ''' Overload for fields of the EquipmentServiceAssignedItem table schema. It resolves the
        ''' name with Fn, adds the field the same way as the other overload, and returns that name.
        ''' </summary>
        Private Function Fill_BilledAssignmentItem_List_AddItem(ByVal [field] As Schema.EquipmentServiceAssignedItem.Fields, ByVal isReadOnly As DisplayCustomization.IsReadonly, ByVal isVisible As DisplayCustomization.Visibility, ByVal clnFields As DBFieldCollection, ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String) As String
            Dim nifv = SchemaRef.Fn([field])
            Fill__SingleField(displaySchema.DisplayTable, displayKey, clnFields.Item(nifv), isReadOnly, displaySchema.DisplayTable.TableName, isVisible)
            Return nifv
        End Function

        Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
                ' An empty name means this list declares no parent link column.
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
            Get
                ' Uses the table schema's Install_Date field with " DESC", so the newest installs
                ' come first.
                Return {SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.Install_Date) & " DESC"}
            End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Dynamic list over EquipmentServiceItemAssignedListDynamic. It declares its own key and sort
    ''' order but takes its whole column layout from DisplayList.BaseListFill.
    ''' </summary>
    Public Class DisplayDynamic
        Inherits DisplayItemBase(Of View.EquipmentServiceItemAssignedListDynamic)

        Public Overrides ReadOnly Property DisplayKey As String
            Get
                Return ListByDynamic
            End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' The DisplayList instance is used only to call BaseListFill. Field names come from
            ' that instance's schema, while the fields themselves come from
            ' displaySchema.SourceSchema. The dynamic source must therefore expose columns under
            ' the list view's names.
            Dim d = New DisplayList

            ' Called on this class, not on d, before BaseListFill reads SourceSchema and
            ' DisplayTable from displaySchema.
            Fill__SetRequiredValues(displaySchema, displayKey)
            d.BaseListFill(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName As String 'Keep this blank
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
            Get
                ' Same sort as DisplayList: Install_Date from the table schema followed by "
                ' DESC".
                Return {SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.Install_Date) & " DESC"}
            End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
                Return False
            End Get
        End Property

    End Class

#End Region

End Class

End Class
End Namespace
